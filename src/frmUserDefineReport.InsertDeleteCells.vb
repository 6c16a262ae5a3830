' Implements the structural edits of the report grid: shifting one row's cells right or left, and
' inserting or deleting a whole row or column at the active cell. Each handler first refuses the
' edit while rbResult is checked or when the selection is too wide. It then ends the current cell
' edit, collects the addresses of every cell that will move, changes the grid, and passes that
' list to a reference-rewriting routine so formulas in other cells follow the moved cells. A
' successful edit calls CopyGridToTable and sets mfModified, and column edits also refill the
' headers. Option Compare Text makes this file's string comparisons case-insensitive.
Option Compare Text

Partial Public Class frmUserDefineReport
    Inherits System.Windows.Forms.Form

    ' Dịch các ô của dòng hiện hành sang phải, để trống ô hiện hành
    Private Sub ShiftCellsRight(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Every handler in this file starts with this same guard: while rbResult is checked, the
        ' grid is left untouched and only an informational message appears.
        If rbResult.Checked Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(640, StringTable.StringTable.cIIrRZpXY(676770), StringTable.StringTable.cIIrRZpXY(676780)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' Shifting works on exactly one cell, so a selection spanning more than one row or column
        ' is refused.
        If ((Grid1.Selection.FirstRow <> Grid1.Selection.LastRow) Or (Grid1.Selection.FirstCol <> Grid1.Selection.LastCol)) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(641, StringTable.StringTable.cIIrRZpXY(676790), StringTable.StringTable.cIIrRZpXY(676800)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Try
            Grid1.EndCurrentEdit()
            ' Cập nhật vùng bị ảnh hưởng vào Array
            Dim sList As New List(Of String)
            Dim sAdd As String
            ' Lists the cells from the active column to the second-to-last column, because each of
            ' them moves one column right. The last column's old text is pushed off the row, so it
            ' is not listed. Example: with Cols = 6 (data columns 1 to 5) and the active cell in
            ' column 2, columns 2, 3 and 4 are listed.
            For i As Int16 = Grid1.ActiveCell.Col To Grid1.Cols - 2
                sAdd = DataConversion.ImeHelper.ColumnNumberToLetters(i) & Grid1.ActiveCell.Row
                sList.Add(sAdd)
            Next

            ' Copies from right to left so that each source cell is read before it is overwritten.
            ' The last pass (i equal to the active column) copies the left neighbour into the
            ' active cell, which the next line blanks.
            For i As Int16 = Grid1.Cols - 1 To Grid1.ActiveCell.Col Step -1
                Grid1.Cell(Grid1.ActiveCell.Row, i).Text = Grid1.Cell(Grid1.ActiveCell.Row, i - 1).Text
            Next
            Grid1.ActiveCell.Text = ""

            ' Runs after the texts have moved, so formulas that pointed at a listed address are
            ' redirected to the cell one column to the right.
            ShiftColumnReferencesRight(sList)

            CopyGridToTable()

            mfModified = True

            Helpers.WorkspaceHelpers.HideWaiting()
        Catch ex As Exception
            Helpers.WorkspaceHelpers.HideWaiting()
            ' Logs the Err object's number and description, tagged with the form name plus a
            ' suffix that identifies this handler.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + StringTable.StringTable.cIIrRZpXY(676810), MessageBoxIcon.Exclamation, False)

            MessageBox.Show(StringTable.StringTable.cIIrRZpXY(676882), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ' Dịch các ô phía sau ô hiện hành sang trái
    Private Sub ShiftCellsLeft(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If rbResult.Checked Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(640, StringTable.StringTable.cIIrRZpXY(676932), StringTable.StringTable.cIIrRZpXY(676942)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If ((Grid1.Selection.FirstRow <> Grid1.Selection.LastRow) Or (Grid1.Selection.FirstCol <> Grid1.Selection.LastCol)) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(641, StringTable.StringTable.cIIrRZpXY(676952), StringTable.StringTable.cIIrRZpXY(676962)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Try
            Grid1.EndCurrentEdit()
            ' Cập nhật vùng bị ảnh hưởng vào Array
            Dim sList As New List(Of String)
            Dim sAdd As String
            ' Lists only the cells to the right of the active one, since each moves one column
            ' left. The active cell's own text is overwritten and is not listed.
            For i As Int16 = Grid1.ActiveCell.Col + 1 To Grid1.Cols - 1
                sAdd = DataConversion.ImeHelper.ColumnNumberToLetters(i) & Grid1.ActiveCell.Row
                sList.Add(sAdd)
            Next

            ' Going left to right, each target cell was already read on the previous step, so no
            ' text is lost before it is copied.
            For i As Int16 = Grid1.ActiveCell.Col + 1 To Grid1.Cols - 1
                Grid1.Cell(Grid1.ActiveCell.Row, i - 1).Text = Grid1.Cell(Grid1.ActiveCell.Row, i).Text
            Next
            ' The last column has no right neighbour to take text from, so it is emptied.
            Grid1.Cell(Grid1.ActiveCell.Row, Grid1.Cols - 1).Text = ""

            ShiftColumnReferencesLeft(sList)

            CopyGridToTable()

            mfModified = True

            Helpers.WorkspaceHelpers.HideWaiting()
        Catch ex As Exception
            Helpers.WorkspaceHelpers.HideWaiting()
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + StringTable.StringTable.cIIrRZpXY(676972), MessageBoxIcon.Exclamation, False)

            MessageBox.Show(StringTable.StringTable.cIIrRZpXY(677038), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ' Insert Row
    Private Sub InsertRowAtSelection(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbtnRow_insert.Click
        If rbResult.Checked Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(640, StringTable.StringTable.cIIrRZpXY(677088), StringTable.StringTable.cIIrRZpXY(677098)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' Insertion works on a single row. Several selected columns are allowed, but several rows
        ' are not.
        If Not (Grid1.Selection.FirstRow = Grid1.Selection.LastRow) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(642, StringTable.StringTable.cIIrRZpXY(677108), StringTable.StringTable.cIIrRZpXY(677118)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' Caps the grid at 99 data rows, not counting row 0. With 99 rows already present,
        ' insertion is refused.
        If (Grid1.Rows - 1) >= 99 Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(643, StringTable.StringTable.cIIrRZpXY(677128), StringTable.StringTable.cIIrRZpXY(677138)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Try
            Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.cIIrRZpXY(677148))

            Grid1.EndCurrentEdit()

            ' Cập nhật vùng bị ảnh hưởng vào Array
            Dim sList As New List(Of String)
            Dim sAdd As String
            ' Lists every data cell from the active row downward, across all columns, as the cells
            ' that move one row down. Example: Cols = 4, Rows = 11 and active row 8 give columns 1
            ' to 3 times rows 8 to 10, which is nine addresses.
            For i As Int16 = 1 To Grid1.Cols - 1
                For j As Int16 = Grid1.ActiveCell.Row To Grid1.Rows - 1
                    sAdd = DataConversion.ImeHelper.ColumnNumberToLetters(i) & j
                    sList.Add(sAdd)
                Next
            Next

            Grid1.Selection.InsertRows()
            ' UpdateFormulaReferences rewrites each listed address in every cell's text to the
            ' same column with the row number plus one.
            UpdateFormulaReferences(sList)

            CopyGridToTable()

            mfModified = True

            Helpers.WorkspaceHelpers.HideWaiting()

        Catch ex As Exception
            Helpers.WorkspaceHelpers.HideWaiting()
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + StringTable.StringTable.cIIrRZpXY(677180), MessageBoxIcon.Exclamation, False)

            MessageBox.Show(StringTable.StringTable.cIIrRZpXY(677224), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ' Insert Column
    Private Sub InsertColumnAtSelection(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbtnColumn_insert.Click
        If rbResult.Checked Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(640, StringTable.StringTable.cIIrRZpXY(677274), StringTable.StringTable.cIIrRZpXY(677284)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If (Grid1.Selection.FirstCol <> Grid1.Selection.LastCol) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(644, StringTable.StringTable.cIIrRZpXY(677294), StringTable.StringTable.cIIrRZpXY(677304)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' Caps the grid at 26 data columns, so inserting is refused once 26 exist.
        If (Grid1.Cols - 1) >= 26 Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(645, StringTable.StringTable.cIIrRZpXY(677314), StringTable.StringTable.cIIrRZpXY(677324)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Try
            Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.cIIrRZpXY(677334))
            Grid1.EndCurrentEdit()

            ' Cập nhật vùng bị ảnh hưởng vào Array
            Dim sList As New List(Of String)
            Dim sAdd As String
            For i As Int16 = 1 To Grid1.Rows - 1
                ' Lists every row's cells from the active column rightward, which are treated as
                ' moving one column right after InsertCols.
                For j As Int16 = Grid1.ActiveCell.Col To Grid1.Cols - 1
                    sAdd = DataConversion.ImeHelper.ColumnNumberToLetters(j) & i
                    sList.Add(sAdd)
                Next
            Next

            Grid1.Selection.InsertCols()
            ShiftColumnReferencesRight(sList)

            CopyGridToTable()

            mfModified = True

            ' Headers are refilled because every column from the insertion point onward has
            ' changed position.
            FillColumnHeaders()
            Helpers.WorkspaceHelpers.HideWaiting()

        Catch ex As Exception
            Helpers.WorkspaceHelpers.HideWaiting()
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + StringTable.StringTable.cIIrRZpXY(677372), MessageBoxIcon.Exclamation, False)

            MessageBox.Show(StringTable.StringTable.cIIrRZpXY(677416), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ' Delete Row
    Private Sub DeleteRowAtSelection(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbtnRow_delete.Click
        If rbResult.Checked Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(640, StringTable.StringTable.cIIrRZpXY(677466), StringTable.StringTable.cIIrRZpXY(677476)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If Not (Grid1.Selection.FirstRow = Grid1.Selection.LastRow) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(646, StringTable.StringTable.cIIrRZpXY(677486), StringTable.StringTable.cIIrRZpXY(677496)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' Refuses when only two or fewer data rows exist, so a deletion always leaves at least
        ' two.
        If (Grid1.Rows - 1) <= 2 Then
            MessageBox.Show(StringTable.StringTable.cIIrRZpXY(677506), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Cảnh báo nếu dòng bị xóa có dữ liệu
        Dim sSumBefore As String = ""
        ' Concatenates the trimmed text of every data cell in the active row. A non-empty result
        ' means the row holds data and the user must confirm.
        For i As Int16 = 1 To Grid1.Cols - 1
            sSumBefore = sSumBefore + Trim(Grid1.Cell(Grid1.ActiveCell.Row, i).Text)
        Next

        If Trim(sSumBefore).Length > 0 Then
            ' Answering No returns before the Try block, so nothing has been changed and nothing
            ' needs undoing.
            If MessageBox.Show(StringTable.StringTable.cIIrRZpXY(677528), AppConfig.DatabaseModule.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Return
            End If
        End If

        Try
            Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.cIIrRZpXY(677568))

            Grid1.EndCurrentEdit()

            ' Cập nhật vùng bị ảnh hưởng vào Array
            Dim sList As New List(Of String)
            Dim sAdd As String
            For i As Int16 = 1 To Grid1.Cols - 1
                ' Only the rows below the active one are listed, since they move up by one. The
                ' deleted row's own addresses are not passed on.
                For j As Int16 = Grid1.ActiveCell.Row + 1 To Grid1.Rows - 1
                    sAdd = DataConversion.ImeHelper.ColumnNumberToLetters(i) & j
                    sList.Add(sAdd)
                Next
            Next

            Grid1.Selection.DeleteByRow()

            ' Receives the list after the row is already gone, with addresses as they were before
            ' the deletion.
            DecrementRowReferences(sList)

            CopyGridToTable()

            mfModified = True

            Helpers.WorkspaceHelpers.HideWaiting()
        Catch ex As Exception
            Helpers.WorkspaceHelpers.HideWaiting()
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + StringTable.StringTable.cIIrRZpXY(677600), MessageBoxIcon.Exclamation, False)

            MessageBox.Show(StringTable.StringTable.cIIrRZpXY(677644), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ' Delete Column
    Private Sub DeleteColumnAtSelection(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbtnColumn_delete.Click
        If rbResult.Checked Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(640, StringTable.StringTable.cIIrRZpXY(677694), StringTable.StringTable.cIIrRZpXY(677704)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If Not (Grid1.Selection.FirstCol = Grid1.Selection.LastCol) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(647, StringTable.StringTable.cIIrRZpXY(677714), StringTable.StringTable.cIIrRZpXY(677724)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' At least one data column must remain, so deletion is refused when only one exists.
        If (Grid1.Cols - 1) <= 1 Then
            MessageBox.Show(StringTable.StringTable.cIIrRZpXY(677734), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Cảnh báo nếu cột bị xóa có dữ liệu
        Dim sSumBefore As String = ""
        ' Runs the same emptiness check as row deletion, but down the active column across all
        ' data rows.
        For i As Int16 = 1 To Grid1.Rows - 1
            sSumBefore = sSumBefore + Trim(Grid1.Cell(i, Grid1.ActiveCell.Col).Text)
        Next

        If Trim(sSumBefore).Length > 0 Then
            If MessageBox.Show(StringTable.StringTable.cIIrRZpXY(677756), AppConfig.DatabaseModule.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Return
            End If
        End If

        Try
            Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.cIIrRZpXY(677796))

            Grid1.EndCurrentEdit()

            ' Cập nhật vùng bị ảnh hưởng vào Array
            Dim sList As New List(Of String)
            Dim sAdd As String
            For i As Int16 = 1 To Grid1.Rows - 1
                ' Columns to the right of the deleted one move one column left, so their addresses
                ' in every row are listed for ShiftColumnReferencesLeft.
                For j As Int16 = Grid1.ActiveCell.Col + 1 To Grid1.Cols - 1
                    sAdd = DataConversion.ImeHelper.ColumnNumberToLetters(j) & i
                    sList.Add(sAdd)
                Next
            Next

            Grid1.Selection.DeleteByCol()

            ShiftColumnReferencesLeft(sList)

            CopyGridToTable()

            mfModified = True

            ' Refills the headers because the later columns now sit one position to the left.
            FillColumnHeaders()

            Helpers.WorkspaceHelpers.HideWaiting()
        Catch ex As Exception
            Helpers.WorkspaceHelpers.HideWaiting()
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + StringTable.StringTable.cIIrRZpXY(677834), MessageBoxIcon.Exclamation, False)

            MessageBox.Show(StringTable.StringTable.cIIrRZpXY(677878), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ' Giá trị thay đổi
    Private Sub UpdateFormulaReferences(ByVal aCellList As List(Of String))
        ' sTmp is marker text placed between a rewritten address's column letter and its new row
        ' number. It is removed again by the final loop.
        Dim sTmp As String = StringTable.StringTable.cIIrRZpXY(677928)
        Dim sTemplate As String = ""

        Dim iRow As Int16
        Dim iCol As Char
        For Each sTemplate In aCellList
            ' Splits each address into its first character as the column and the remainder as the
            ' row number. A non-numeric remainder makes CInt throw, which lands in the calling
            ' handler's Catch.
            iRow = CInt(Text2.TextHelper.Right(sTemplate, sTemplate.Length - 1))
            iCol = Text2.TextHelper.Left(sTemplate, 1)

            For i As Int16 = 1 To Grid1.Rows - 1
                For j As Int16 = 1 To Grid1.Cols - 1
                    ' Nếu địa chỉ ô bị thay đổi có hiệu lực trong tính toán của dòng đó thì thay vào
                    If iRow < Grid1.Rows - 1 Then
                        ' The marker keeps a reference that was already moved from being matched
                        ' by a later address in the list. For example, row 3 is rewritten as the
                        ' column, the marker, then 4, so the entry for row 4 cannot push it on to
                        ' row 5.
                        Grid1.Cell(i, j).Text = ReplaceCellInFormula(Grid1.Cell(i, j).Text, sTemplate, iCol & sTmp & (iRow + 1))
                    End If
                Next
            Next
        Next

        ' Second pass over all data cells: every marker is stripped, leaving plain addresses whose
        ' row numbers are now one higher.
        For i As Int16 = 1 To Grid1.Rows - 1
            For j As Int16 = 1 To Grid1.Cols - 1
                ' Xóa đi các ký tự đánh dấu
                Grid1.Cell(i, j).Text = Replace(Grid1.Cell(i, j).Text, sTmp, "", 1, -1, CompareMethod.Text)
            Next
        Next
    End Sub
End Class
