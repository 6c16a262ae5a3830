' Turns toolbar, menu and combo-box actions into formatting changes on the current selection of
' the FlexCell grid Grid1, and raises the form's mfModified flag after each edit so the changes
' are known to be unsaved. Toolbar1 and Toolbar2 report only a button index, and their handlers
' route each index to the menu handlers or apply the change directly, passing Me and empty event
' args so those handlers must not depend on sender. Clearing and merging are refused with a
' message while rbResult is checked, but wrap, printable, font, border, alignment and colour
' changes apply in either mode. Moving the active cell pushes its font, address and value back
' into the toolbar controls, and one tooltip object is shared by both toolbars.
Partial Public Class frmUserDefineReport
    Inherits System.Windows.Forms.Form


    Private Sub ClearBackColorClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbtnClear_bkc.Click
        If rbResult.Checked Then
            ' The result view blocks clearing, so only a message is shown and mfModified stays
            ' unchanged.
            MessageBox.Show(Logging.AuditLog.FormatRecordText(640L, "APBCc1", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Grid1.Selection.ClearBackColor()
            Me.mfModified = True
        End If
    End Sub

    Private Sub ClearAllClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbtnClear_all.Click
        If rbResult.Checked Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(640L, "APBCc1", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Grid1.Selection.ClearAll()
            ' Setting the flag here marks the report as edited so later code can tell it has
            ' unsaved changes.
            Me.mfModified = True
        End If
    End Sub

    '合并单元格
    Private Sub MergeCellsClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbtnMerge.Click
        ' Merging uses its own message key, which is different from the one used for clearing.
        If rbResult.Checked Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(640L, "APBCc2", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Try
                Grid1.Selection.Merge()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            ' This line comes after the Try block, so the flag is raised even when Merge threw and
            ' only the error box was shown.
            Me.mfModified = True
        End If
    End Sub

    '合并单元格撤消
    Private Sub UnmergeCellsClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbtnMerge_undo.Click
        If rbResult.Checked Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(640L, "APBCc2", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Try
                ' Unmerging works by switching MergeCells off for the selection, not by calling a
                ' separate method.
                Grid1.Selection.MergeCells = False
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            Me.mfModified = True
        End If
    End Sub

    '这个是自动折行
    Private Sub WrapTextOnClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbtnAutoWrap.Click
        ' The wrap and printable handlers do not check rbResult, so they apply whichever view is
        ' selected.
        Grid1.Selection.WrapText = True
        Me.mfModified = True
    End Sub

    '这个是不自动折行
    Private Sub WrapTextOffClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbtnNoAutoWrap.Click
        Grid1.Selection.WrapText = False
        Me.mfModified = True
    End Sub

    '这个是可打印
    Private Sub PrintableOnClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbtnPrintable.Click
        Grid1.Selection.Printable = True
        Me.mfModified = True
    End Sub

    '这个是不可打印
    Private Sub PrintableOffClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbtnUnPrintable.Click
        Grid1.Selection.Printable = False
        Me.mfModified = True
    End Sub

    '这部分是根据相应的ComboBpx项目来进精度调整
    Private Sub NumberRoundChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncboNumberRound.SelectedIndexChanged
        ' The caption places the selected index between two fixed strings, so a list with more
        ' items would change the caption without further code.
        mnbtnNumberRound.Text = "APBCc4" & CType(Me.mncboNumberRound.SelectedIndex, String) & "APBCc48"
        ' RoundMode keeps the raw zero-based index. For example, selecting the third entry stores
        ' 2.
        RoundMode = CShort(mncboNumberRound.SelectedIndex)
    End Sub

    Private Sub Toolbar1ButtonClicked(ByVal sender As Object, ByVal e As ToolBarControl.ButtonClickEventArgs) Handles Toolbar1.ButtonClick
        ' Clearing the shared tooltip first stops a hint from staying visible once its button has
        ' been pressed.
        _toolTip2.SetToolTip(Toolbar1, "")

        Select Case e.Index
            Case 0
                HandleSaveClick(Me, New System.EventArgs())
            Case 1
                ShowPrintPreview(Me, New System.EventArgs())
            Case 2
                ' Indexes 2, 6, 9, 14 and 19 return without acting, and any index above 21 matches
                ' no case and also does nothing.
                Return
            Case 3
                CutSelection(Me, New System.EventArgs())
            Case 4
                CopySelection(Me, New System.EventArgs())
            Case 5
                PasteSelection(Me, New System.EventArgs())
            Case 6
                Return
            Case 7
                '合并单元格
                MergeCellsClicked(Me, New System.EventArgs())
            Case 8
                '合并单元格撤消
                UnmergeCellsClicked(Me, New System.EventArgs())
            Case 9
                Return
            Case 10
                InsertRowAbove(Me, New System.EventArgs())
            Case 11
                InsertRowBelow(Me, New System.EventArgs())
            Case 12
                ShiftCellsRight(Me, New System.EventArgs())
            Case 13
                ShiftCellsLeft(Me, New System.EventArgs())
            Case 14
                Return
            Case 15
                InsertRowAtSelection(Me, New System.EventArgs())
            Case 16
                InsertColumnAtSelection(Me, New System.EventArgs())
            Case 17
                DeleteRowAtSelection(Me, New System.EventArgs())
            Case 18
                DeleteColumnAtSelection(Me, New System.EventArgs())
            Case 19
                Return
            Case 20
                ' The message is eight fixed strings joined with no separator, shown in an
                ' information box.
                Dim smsg As String = ""
                smsg = smsg & "APBCc42"
                smsg = smsg & "APBCc47"
                smsg = smsg & "APBCc43"
                smsg = smsg & "APBCc40"
                smsg = smsg & "APBCc13"
                smsg = smsg & "APBCc18"
                smsg = smsg & "APBCc50"
                smsg = smsg & "APBCc46"

                MessageBox.Show(smsg, AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case 21
                '打印
                PrintGrid(Me, New System.EventArgs())
        End Select
    End Sub

    Private Sub Toolbar2ButtonClicked(ByVal sender As Object, ByVal e As ToolBarControl.ButtonClickEventArgs) Handles Toolbar2.ButtonClick
        ' Index 0 matches no case, so only indexes 1 to 3 change any formatting.
        _toolTip2.SetToolTip(Toolbar2, "")

        Select Case e.Index
            Case 1
                '粗
                Grid1.Selection.FontBold = Not Grid1.ActiveCell.Font.Bold
                Me.mfModified = True
            Case 2
                '斜
                Grid1.Selection.FontItalic = Not Grid1.ActiveCell.Font.Italic
                Me.mfModified = True
            Case 3
                '下划线
                Grid1.Selection.FontUnderline = Not Grid1.ActiveCell.Font.Underline
                Me.mfModified = True
        End Select
    End Sub


    Private Sub BorderButtonClicked(ByVal sender As Object, ByVal e As BorderButton.ClickEventArgs) Handles btnBorder.Click
        Select Case e.Value
            Case 0
                ' Value 0 removes every edge, including both diagonals, by setting the combined
                ' edge flags to None.
                Grid1.Selection.Borders(FlexCell.EdgeEnum.Outside Or FlexCell.EdgeEnum.Inside Or FlexCell.EdgeEnum.DiagonalUp Or FlexCell.EdgeEnum.DiagonalDown) = FlexCell.LineStyleEnum.None
                Me.mfModified = True
            Case 1
                Grid1.Selection.Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
                Me.mfModified = True
            Case 2
                Grid1.Selection.Borders(FlexCell.EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
                Me.mfModified = True
            Case 3
                Grid1.Selection.Borders(FlexCell.EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
                Me.mfModified = True
            Case 4
                Grid1.Selection.Borders(FlexCell.EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
                Me.mfModified = True
            Case 5
                Grid1.Selection.Borders(FlexCell.EdgeEnum.DiagonalUp) = FlexCell.LineStyleEnum.Thin
                Me.mfModified = True
            Case 6
                Grid1.Selection.Borders(FlexCell.EdgeEnum.DiagonalDown) = FlexCell.LineStyleEnum.Thin
                Me.mfModified = True
            Case 7
                Grid1.Selection.Borders(FlexCell.EdgeEnum.Inside) = FlexCell.LineStyleEnum.Thin
                Me.mfModified = True
            Case 8
                Grid1.Selection.Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
                Me.mfModified = True
            Case 9
                Grid1.Selection.Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thick
                Me.mfModified = True
            Case 10
                Grid1.Selection.Borders(FlexCell.EdgeEnum.Outside Or FlexCell.EdgeEnum.Inside) = FlexCell.LineStyleEnum.Thin
                Me.mfModified = True
            Case 11
                ' Redraw is switched off so the two border settings paint once, and the Refresh
                ' call is then needed to show the result.
                Grid1.AutoRedraw = False
                With Grid1.Selection
                    .Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thick
                    .Borders(FlexCell.EdgeEnum.Inside) = FlexCell.LineStyleEnum.Thin
                End With
                Grid1.AutoRedraw = True
                Grid1.Refresh()
                Me.mfModified = True
        End Select
    End Sub

    Private Sub AlignButtonClicked(ByVal sender As Object, ByVal e As AlignButton.ClickEventArgs) Handles btnAlign.Click
        ' The values follow a 3x3 grid in row order: value mod 3 gives left, center or right, and
        ' value \ 3 gives top, center or bottom. For example, 5 mod 3 = 2 gives right and 5 \ 3 =
        ' 1 gives center, so 5 maps to RightCenter. Values outside 0 to 8 leave the grid and the
        ' flag unchanged.
        Select Case e.Value
            Case 0
                Grid1.Selection.Alignment = FlexCell.AlignmentEnum.LeftTop
                Me.mfModified = True
            Case 1
                Grid1.Selection.Alignment = FlexCell.AlignmentEnum.CenterTop
                Me.mfModified = True
            Case 2
                Grid1.Selection.Alignment = FlexCell.AlignmentEnum.RightTop
                Me.mfModified = True
            Case 3
                Grid1.Selection.Alignment = FlexCell.AlignmentEnum.LeftCenter
                Me.mfModified = True
            Case 4
                Grid1.Selection.Alignment = FlexCell.AlignmentEnum.CenterCenter
                Me.mfModified = True
            Case 5
                Grid1.Selection.Alignment = FlexCell.AlignmentEnum.RightCenter
                Me.mfModified = True
            Case 6
                Grid1.Selection.Alignment = FlexCell.AlignmentEnum.LeftBottom
                Me.mfModified = True
            Case 7
                Grid1.Selection.Alignment = FlexCell.AlignmentEnum.CenterBottom
                Me.mfModified = True
            Case 8
                Grid1.Selection.Alignment = FlexCell.AlignmentEnum.RightBottom
                Me.mfModified = True
        End Select
    End Sub

    Private Shadows Sub BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackColor.Click
        ' The button's Value is read as a Win32 COLORREF and converted to a .NET Color before it
        ' is applied.
        Grid1.Selection.BackColor = System.Drawing.ColorTranslator.FromWin32(btnBackColor.Value)
        Me.mfModified = True
    End Sub

    Private Shadows Sub ForeColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnForeColor.Click
        Grid1.Selection.ForeColor = System.Drawing.ColorTranslator.FromWin32(btnForeColor.Value)
        Me.mfModified = True
    End Sub

    Private Sub Toolbar1ToolTipRequested(ByVal sender As Object, ByVal e As ToolBarControl.ToolTipEventArgs) Handles Toolbar1.SetToolTip
        ' Both toolbars share _toolTip2, and each one sets the text against its own control.
        _toolTip2.SetToolTip(Toolbar1, e.Text)
    End Sub

    Private Sub Toolbar2ToolTipRequested(ByVal sender As Object, ByVal e As ToolBarControl.ToolTipEventArgs) Handles Toolbar2.SetToolTip
        _toolTip2.SetToolTip(Toolbar2, e.Text)
    End Sub

    Private Sub FontNameChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFontName.Click
        Try
            ' Errors from the grid are swallowed, and because mfModified is inside the Try block
            ' it is set only when the font change succeeds.
            Grid1.Selection.FontName = cboFontName.Text
            Me.mfModified = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FontSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFontSize.Click
        Try
            ' Val reads leading digits, so "12pt" gives 12 and text that is not a number gives 0.
            ' Any exception from the grid is swallowed and leaves the flag unset.
            Grid1.Selection.FontSize = CSng(Val(cboFontSize.Text))
            Me.mfModified = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub GridKeyPressed(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Grid1.KeyPress
        ' Keystrokes count as edits only while the grid is editable.
        If Not Grid1.Locked Then
            Me.mfModified = True
        End If
    End Sub

    Private Sub ColWidthChanged(ByVal sender As Object, ByVal e As FlexCell.Grid.ColWidthChangeEventArgs) Handles Grid1.ColWidthChange
        Me.mfModified = True
    End Sub

    Private Sub RowHeightChanged(ByVal sender As Object, ByVal e As FlexCell.Grid.RowHeightChangeEventArgs) Handles Grid1.RowHeightChange
        Me.mfModified = True
    End Sub

    ''' <summary>
    ''' This keeps the font combos, address box and value box in step with the cell that has just
    ''' become active.
    ''' </summary>
    Private Sub RowColChanged(ByVal sender As Object, ByVal e As FlexCell.Grid.RowColChangeEventArgs) Handles Grid1.RowColChange
        Try
            cboFontName.Text = Grid1.Cell(e.Row, e.Col).Font.Name
            cboFontSize.Text = CType(Grid1.Cell(e.Row, e.Col).Font.Size, String)
            ' The address is the column converted by ColumnNumberToLetters followed by the row
            ' number written in digits.
            txtActiveCell.Text = DataConversion.ImeHelper.ColumnNumberToLetters(e.Col) & CStr(e.Row)
            If rbFormula.Checked Then
                txtCellValue.Text = Grid1.ActiveCell.Text
            Else
                ' The table index is offset from the grid position: grid row r maps to table row
                ' r-1 and grid column c maps to table column c+1. For example, cell (1,1) reads
                ' table row 0, column 2. An index or conversion error is swallowed, which can
                ' leave the combos updated but the value box unchanged.
                txtCellValue.Text = CStr(_formulaTable.Rows(e.Row - 1)(e.Col + 1))
            End If
        Catch ex As Exception
            'No action
        End Try
    End Sub

    ''' <summary>
    ''' Labels header row 0 of each data column, leaving column 0 as it is.
    ''' </summary>
    Private Sub FillColumnHeaders()
        Dim colLoop As Short
        ' Nothing is written when Cols is 1 or less. The Short counter limits this loop to column
        ' numbers that fit in 16 bits.
        For colLoop = 1 To Grid1.Cols - 1
            Grid1.Cell(0, colLoop).Text = DataConversion.ImeHelper.ColumnNumberToLetters(colLoop)
        Next
    End Sub

End Class
