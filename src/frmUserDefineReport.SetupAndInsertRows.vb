' Sets up this form's grid, toolbars and font controls, restores its position and report-period
' list on load, asks about saving on close, and moves one grid column's text down to open an empty
' cell above or below the active cell. The constructor fixes the layout once and then calls the
' Resize handler so Grid1 fills the space under the toolbars. LoadForm adds the form to
' frmMDI.mFormList as its last step, and ConfirmSaveOnClose removes it on every path except
' Cancel. Both insert handlers commit the pending edit, move the text, pass the moved cells' old
' addresses to UpdateFormulaReferences, call CopyGridToTable and set mfModified, which is what
' makes the close prompt appear. Option Compare Text makes string comparisons in this file ignore
' case.
Option Compare Text

Imports FlexCell
Imports Helpers
Imports Logging
Imports AppConfig
Imports DataConversion

Partial Public Class frmUserDefineReport
    Inherits System.Windows.Forms.Form

    Private CellLimit As Long = 10000
    Private RoundMode As Short = 2

    ''' <summary>
    ''' Runs after InitializeComponent so the controls exist before they are configured; the grid
    ''' starts with one fixed header row and one fixed header column around a single editable cell
    ''' at (1, 1).
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Grid1.DisplayRowNumber = True
        Grid1.DisplayRowArrow = True
        Grid1.Rows = 2
        Grid1.Cols = 2
        Grid1.FixedRows = 1
        Grid1.FixedCols = 1
        Grid1.ShowResizeTip = True
        _toolTip2 = New ToolTip()
        ' ShowAlways lets these tooltips appear even when the form is not the active window.
        _toolTip2.ShowAlways = True
        _toolTip2.SetToolTip(btnBorder, StringTable.StringTable.GetString(674524))
        _toolTip2.SetToolTip(btnAlign, StringTable.StringTable.GetString(674532))
        _toolTip2.SetToolTip(btnBackColor, StringTable.StringTable.GetString(674544))
        _toolTip2.SetToolTip(btnForeColor, StringTable.StringTable.GetString(674554))
        _toolTip2.SetToolTip(cboFontName, StringTable.StringTable.GetString(674566))
        _toolTip2.SetToolTip(cboFontSize, StringTable.StringTable.GetString(674578))
        ' Each icon is read from a resource stream embedded in this form's assembly, named by a
        ' string-table entry, and each caption also comes from the string table; icon-less entries
        ' with True as the last argument go between the button groups.
        Toolbar1.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(674590))), StringTable.StringTable.GetString(674634), 23, False)
        Toolbar1.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(674642))), StringTable.StringTable.GetString(674702), 23, False)
        Toolbar1.AddButton(Nothing, "", 5, True)
        Toolbar1.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(674714))), StringTable.StringTable.GetString(674756), 23, False)
        Toolbar1.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(674764))), StringTable.StringTable.GetString(674808), 23, False)
        Toolbar1.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(674816))), StringTable.StringTable.GetString(674862), 23, False)
        Toolbar1.AddButton(Nothing, "", 5, True)
        Toolbar1.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(674870))), StringTable.StringTable.GetString(674916), 23, False)
        Toolbar1.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(674930))), StringTable.StringTable.GetString(674980), 23, False)
        Toolbar1.AddButton(Nothing, "", 5, True)
        Toolbar1.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(674998))), StringTable.StringTable.GetString(675074), 23, False)
        Toolbar1.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(675110))), StringTable.StringTable.GetString(675180), 23, False)
        Toolbar1.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(675210))), StringTable.StringTable.GetString(675294), 23, False)
        Toolbar1.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(675330))), StringTable.StringTable.GetString(675408), 23, False)
        Toolbar1.AddButton(Nothing, "", 5, True)
        Toolbar1.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(675438))), StringTable.StringTable.GetString(675492), 23, False)
        Toolbar1.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(675502))), StringTable.StringTable.GetString(675556), 23, False)
        Toolbar1.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(675566))), StringTable.StringTable.GetString(675620), 23, False)
        Toolbar1.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(675630))), StringTable.StringTable.GetString(675684), 23, False)
        Toolbar1.AddButton(Nothing, "", 5, True)
        Toolbar1.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(675694))), StringTable.StringTable.GetString(675738), 23, False)
        Toolbar1.Refresh()
        ' Toolbar2 starts with an icon-less entry of 182; the font combos placed later at x 8 to
        ' 185 sit over that stretch of the toolbar.
        Toolbar2.AddButton(Nothing, "", 182, False)
        Toolbar2.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(675746))), StringTable.StringTable.GetString(675784), 23, False)
        Toolbar2.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(675792))), StringTable.StringTable.GetString(675830), 23, False)
        Toolbar2.AddButton(New System.Drawing.Icon(Me.GetType().Assembly.GetManifestResourceStream(StringTable.StringTable.GetString(675838))), StringTable.StringTable.GetString(675876), 23, False)
        Toolbar2.AddButton(Nothing, "", 5, True)
        Toolbar2.Refresh()
        ' ToWin32 turns White into the integer Win32 colour form held by btnBackColor.Value, so
        ' the background-colour button starts on white.
        btnBackColor.Value = System.Drawing.ColorTranslator.ToWin32(System.Drawing.Color.White)
        ' Gives Selection and ActiveCell a single defined cell before any handler, such as the
        ' insert handlers, reads them.
        Grid1.Range(1, 1, 1, 1).SelectCells()
        Dim family As System.Drawing.FontFamily
        Dim toolbarTop As Integer
        ' Lists the name of each installed font family, then shows the grid's default font so the
        ' box and the grid agree at start.
        For Each family In System.Drawing.FontFamily.Families
            cboFontName.Items.Add(family.Name)
        Next
        cboFontName.Text = Grid1.DefaultFont.Name
        With cboFontSize.Items
            .Add(StringTable.StringTable.GetString(675886))
            .Add(StringTable.StringTable.GetString(675892))
            .Add(StringTable.StringTable.GetString(675898))
            .Add(StringTable.StringTable.GetString(675904))
            .Add(StringTable.StringTable.GetString(675912))
            .Add(StringTable.StringTable.GetString(675920))
            .Add(StringTable.StringTable.GetString(675928))
            .Add(StringTable.StringTable.GetString(675936))
            .Add(StringTable.StringTable.GetString(675944))
            .Add(StringTable.StringTable.GetString(675952))
            .Add(StringTable.StringTable.GetString(675960))
            .Add(StringTable.StringTable.GetString(675968))
            .Add(StringTable.StringTable.GetString(675976))
            .Add(StringTable.StringTable.GetString(675984))
            .Add(StringTable.StringTable.GetString(675992))
            .Add(StringTable.StringTable.GetString(676000))
            .Add(StringTable.StringTable.GetString(676008))
        End With
        ' CStr of the default font size, for example a size of 9 gives "9", so the box matches the
        ' grid's current font.
        cboFontSize.Text = CStr(Grid1.DefaultFont.Size)
        ' Stacks from the top: ToolStrip1, panelCalc, Toolbar1 one pixel lower, Toolbar2 one pixel
        ' below Toolbar1, then Grid1. With Toolbar1 24 high, Toolbar2 starts at toolbarTop + 25,
        ' so the combos at toolbarTop + 28 and the buttons at toolbarTop + 26 lie inside
        ' Toolbar2's row.
        panelCalc.Top = ToolStrip1.Height
        toolbarTop = ToolStrip1.Height + panelCalc.Height + 1
        Toolbar1.Top = toolbarTop
        Toolbar1.Size = New System.Drawing.Size(403, 24)
        Toolbar2.Top = Toolbar1.Top + Toolbar1.Height + 1
        Toolbar2.Size = New System.Drawing.Size(403, 24)
        cboFontName.Location = New System.Drawing.Point(8, 28 + toolbarTop)
        cboFontName.Size = New System.Drawing.Size(120, 18)
        cboFontSize.Location = New System.Drawing.Point(130, 28 + toolbarTop)
        cboFontSize.Size = New System.Drawing.Size(55, 18)
        ' The four buttons are spaced 35 apart (262, 297, 332, 367) along Toolbar2.
        btnBorder.Location = New System.Drawing.Point(262, 26 + toolbarTop)
        btnAlign.Location = New System.Drawing.Point(297, 26 + toolbarTop)
        btnBackColor.Location = New System.Drawing.Point(332, 26 + toolbarTop)
        btnForeColor.Location = New System.Drawing.Point(367, 26 + toolbarTop)
        Grid1.Top = Toolbar2.Top + Toolbar2.Height
        mncboNumberRound.SelectedIndex = 2
        ' Called directly because Grid1.Top was moved after any Resize raised during
        ' InitializeComponent, so the grid is sized to its new top before the first real resize.
        frmUserDefineReport_Resize(Me, New System.EventArgs())
    End Sub

    ' Grid1 fills the client area to the right of its left edge and below the toolbars.
    Private Sub frmUserDefineReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Math.Max clamps at zero: when the client area is smaller than Grid1's left or top
        ' offset, for example while minimized, the raw difference would be negative.
        Grid1.Width = Math.Max(0, Me.ClientSize.Width - Grid1.Left)
        Grid1.Height = Math.Max(0, Me.ClientSize.Height - Grid1.Top)
    End Sub

    ''' <summary>
    ''' Only unsaved changes (mfModified) trigger the Yes/No/Cancel prompt; Yes runs SaveReport
    ''' before the form leaves frmMDI.mFormList.
    ''' </summary>
    Private Sub ConfirmSaveOnClose(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mfModified Then
            Dim dr As DialogResult = MessageBox.Show(AuditLog.FormatRecordText(218, StringTable.StringTable.GetString(676016), StringTable.StringTable.GetString(676026)), DatabaseModule.Title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If dr = System.Windows.Forms.DialogResult.Yes Then
                SaveReport()
                My.Forms.frmMDI.mFormList.Remove(Me)
            ElseIf dr = System.Windows.Forms.DialogResult.No Then
                My.Forms.frmMDI.mFormList.Remove(Me)
            ElseIf dr = System.Windows.Forms.DialogResult.Cancel Then
                ' Cancel keeps the form open and still registered in frmMDI.mFormList, while Yes and No
                ' both unregister it. Closing the message box with its close button also returns
                ' Cancel.
                e.Cancel = True
            End If
        Else
            My.Forms.frmMDI.mFormList.Remove(Me)
        End If
        ' The position is stored only from the Normal state, so maximized or minimized bounds are
        ' never saved; this step runs even when Cancel keeps the form open.
        If Me.WindowState = FormWindowState.Normal Then
            WorkspaceHelpers.SaveFormLocation(Me)
        End If

    End Sub

    Private Sub LoadForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            btnCellFormulaWizard.Image = Image.FromFile(Application.StartupPath + "\Graphic\灵活公式.bmp")
            btnCalculate.Image = Image.FromFile(Application.StartupPath + "\Graphic\计算公式.bmp")
        Catch
            '主要是灵活公式和计算公式两个按钮的图片加载有问题时，不要影响主界面的正常显示
        End Try
        ' Restores the position that ConfirmSaveOnClose stored through SaveFormLocation.
        WorkspaceHelpers.RestoreFormLocation(Me)

        Try
            ' The reference table is emptied each time this form loads; any error from clearing it
            ' is ignored.
            OleDbLookups.LookupHelpers.ReferenceTable.Clear()
        Catch
        End Try

        Try
            Dim sSQL As String
            ' Ascending ReportDate order makes the combo list periods oldest first.
            sSQL = "Select * From SMSCompanyReportPeriod Order By ReportDate Asc"
            Dim oleDbDataAdapter1 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(sSQL, DatabaseModule.OpenSysConn())
            Dim t As DataTable
            t = New DataTable
            oleDbDataAdapter1.Fill(t)
            Dim dr As DataRow
            For Each dr In t.Rows
                ' Builds the display text as the year, 年 and a two-digit month, so month 3 becomes
                ' 03. The query must return a ReportDateString column; if it does not, this
                ' assignment throws and the empty Catch leaves the combo unbound.
                dr.Item("ReportDateString") = CStr(Year(CDate(dr.Item("ReportDate")))) + "年" + Format(Month(CDate(dr.Item("ReportDate"))), "00")
            Next
            ' AcceptChanges marks the rewritten rows unchanged, so the computed text is not held
            ' in the table as pending edits.
            t.AcceptChanges()
            comboReportPeriod.DataSource = t
            comboReportPeriod.DisplayMember = "ReportDateString"
            comboReportPeriod.ValueMember = "ReportDate"
            ' Selects the period whose ReportDate equals the configured start date, since
            ' ReportDate is the combo's value column.
            comboReportPeriod.SelectedValue = Configuration.DateRangeStore.StartDate
        Catch
        End Try
        ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()
        ' Registered last; ConfirmSaveOnClose removes it again on every close path except Cancel.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    ''' <summary>
    ''' Only the active column moves and the row count stays the same, so the text in the last row,
    ''' Rows - 1, is overwritten and lost.
    ''' </summary>
    Private Sub InsertRowAbove(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '右击菜单上的插入行(前插入行，也叫上插入行)

        If rbResult.Checked Then
            ' Inserting is refused while rbResult is checked.
            MessageBox.Show(AuditLog.FormatRecordText(640, StringTable.StringTable.GetString(676464), StringTable.StringTable.GetString(676474)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' VB evaluates the comparisons left to right, so each half reads as (First = Last) =
        ' False, that is First <> Last; any selection wider or taller than one cell is refused.
        If Grid1.Selection.FirstRow = Grid1.Selection.LastRow = False Or Grid1.Selection.FirstCol = Grid1.Selection.LastCol = False Then
            MessageBox.Show(AuditLog.FormatRecordText(641, StringTable.StringTable.GetString(676484), StringTable.StringTable.GetString(676494)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Try
            ' Commits an in-progress edit so the text being moved includes what the user just
            ' typed.
            Grid1.EndCurrentEdit()
            Dim arrayOfCellIndex As New List(Of String)
            Dim CellIndex As String
            Dim i As Short
            ' The grid row index is used as the row number of the reference. Example: Rows = 6,
            ' active cell at row 2 of column 3 gives C2, C3, C4; row 5 drops off and is not
            ' listed.
            For i = Grid1.ActiveCell.Row To Grid1.Rows - 2
                CellIndex = ImeHelper.ColumnNumberToLetters(Grid1.ActiveCell.Col) + CStr(i)
                arrayOfCellIndex.Add(CellIndex)
            Next
            ' Runs bottom-up so each row is copied before it is overwritten. The last pass copies
            ' the row above into the active row, which the next line blanks.
            For i = Grid1.Rows - 1 To Grid1.ActiveCell.Row Step -1
                Grid1.Cell(i, Grid1.ActiveCell.Col).Text = Grid1.Cell(i - 1, Grid1.ActiveCell.Col).Text
            Next
            Grid1.ActiveCell.Text = ""


            ' Receives the old addresses of every cell that moved down one row.
            UpdateFormulaReferences(arrayOfCellIndex)

            CopyGridToTable()
            ' Makes ConfirmSaveOnClose ask about saving.
            mfModified = True
            WorkspaceHelpers.HideWaiting()
        Catch
            WorkspaceHelpers.HideWaiting()
            ' Logged under the form name plus InsertRow, which tells this handler apart from
            ' InsertRowBelow.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + "InsertRow", MessageBoxIcon.Exclamation, False)
            MessageBox.Show(StringTable.StringTable.GetString(676568), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub

    ''' <summary>
    ''' Leaves the active cell in place and opens an empty cell directly below it in the active
    ''' column only; text in the last row is overwritten, as the row count does not change.
    ''' </summary>
    Private Sub InsertRowBelow(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '右击菜单上的插入行(后插入行，也叫下插入行)

        If rbResult.Checked Then
            MessageBox.Show(AuditLog.FormatRecordText(640, StringTable.StringTable.GetString(676618), StringTable.StringTable.GetString(676628)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' Same single-cell check as in InsertRowAbove.
        If Grid1.Selection.FirstRow = Grid1.Selection.LastRow = False Or Grid1.Selection.FirstCol = Grid1.Selection.LastCol = False Then
            MessageBox.Show(AuditLog.FormatRecordText(641, StringTable.StringTable.GetString(676638), StringTable.StringTable.GetString(676648)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Try
            Grid1.EndCurrentEdit()
            Dim arrayOfCellIndex As New List(Of String)
            Dim CellIndex As String
            Dim i As Short
            ' Lists, in old row numbering, the cells below the active one in its column that move
            ' down one row.
            For i = Grid1.ActiveCell.Row + 1 To Grid1.Rows - 2
                ' Example: Rows = 6 with the active cell at C2 lists C3 and C4.
                CellIndex = ImeHelper.ColumnNumberToLetters(Grid1.ActiveCell.Col) + CStr(i)
                arrayOfCellIndex.Add(CellIndex)
            Next
            ' Runs bottom-up so each row is copied before it is itself overwritten. The row below
            ' the active one is blanked afterwards.
            For i = Grid1.Rows - 1 To Grid1.ActiveCell.Row + 2 Step -1
                Grid1.Cell(i, Grid1.ActiveCell.Col).Text = Grid1.Cell(i - 1, Grid1.ActiveCell.Col).Text
            Next
            ' When the active cell is already in the last row, both loops are empty and this guard
            ' skips the blanking, so only the reference update and CopyGridToTable run. When it is
            ' in row Rows - 2, only the last row is blanked.
            If Grid1.ActiveCell.Row + 1 < Grid1.Rows Then
                Grid1.Cell(Grid1.ActiveCell.Row + 1, Grid1.ActiveCell.Col).Text = ""
            End If
            UpdateFormulaReferences(arrayOfCellIndex)

            CopyGridToTable()
            mfModified = True
            WorkspaceHelpers.HideWaiting()
        Catch
            WorkspaceHelpers.HideWaiting()
            ' Logged as InsertRow1, which tells this handler apart from InsertRowAbove.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + "InsertRow1", MessageBoxIcon.Exclamation, False)
            MessageBox.Show(StringTable.StringTable.GetString(676720), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub
End Class
