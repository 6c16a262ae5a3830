' Handles the report designer's menu commands: Save As, which stores the designed grid as a new
' report, plus export, page setup, preview, print and the cut, copy, paste and clear commands.
' Save As writes Grid1 to _filePath, stores those file bytes in a new Report row, then adds 99
' Column rows keyed by the same new ReportID, so the grid file must be written before the Report
' row is built. The editing commands that change cells refuse to run while rbResult is checked,
' and otherwise set mfModified. Option Compare Text makes string comparisons with = and Like in
' this file ignore case.
Option Compare Text

Imports FlexCell
Imports System.Data.OleDb

Partial Public Class frmUserDefineReport
    Inherits System.Windows.Forms.Form


    '-----------------------------------------------------------------------------------------------------------------------------
    ' #Save As
    '-----------------------------------------------------------------------------------------------------------------------------
    Private Sub mnbtnSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnbtnSaveAs.Click
        ' Every step of the save shares this one handler, which hides the waiting indicator and
        ' writes an audit entry. A failure in the Column step comes after da.Update has already
        ' sent the Report row.
        Try
            Dim cdb As OleDbCommandBuilder
            Dim da As OleDbDataAdapter
            Dim tbl, tblFormula As DataTable
            Dim lngRank As Long
            Dim rowNew As DataRow
            Dim strReportName As String

            ' The suggested name is the value FetchFirstValue returns for mintReportID, plus a
            ' suffix in parentheses. In formula mode the suffix is "(Formula)"; otherwise it is
            ' the period combo text, so a base of "Summary" with period "Q1" gives "Summary(Q1)".
            If rbFormula.Checked = True Then
                strReportName = OleDbLookups.LookupHelpers.FetchFirstValue(mintReportID) & "(Formula)"
            Else
                strReportName = OleDbLookups.LookupHelpers.FetchFirstValue(mintReportID) & "(" & comboReportPeriod.Text & ")"
            End If

            ' InputBox returns an empty string when the user cancels, so the length check below
            ' ends the save before anything is written.
            strReportName = InputBox(Logging.AuditLog.FormatRecordText(205, "New user report name:", "New user report name:"), AppConfig.DatabaseModule.Title, strReportName)
            ' The name is cut to 250 characters before the empty check, and the same string later
            ' fills four Report columns.
            strReportName = Text2.TextHelper.Left(strReportName, 250)
            If strReportName.Length = 0 Then Exit Sub

            Helpers.WorkspaceHelpers.ShowWaiting("Saving designed report to file...")
            ' Any cell still being edited is committed first, so that SaveFile writes its value.
            Grid1.EndCurrentEdit()

            ' If the grid file cannot be written, the handler stops before the database is
            ' touched, so no Report or Column rows are created.
            If Grid1.SaveFile(_filePath) = False Then
                Helpers.WorkspaceHelpers.HideWaiting()
                MsgBox("Save designed report failed.")
                Exit Sub
            End If

            ' Runs after the file save and before the Column rows are built from _formulaTable or
            ' ReferenceTable.
            CopyGridToTable()
            Dim strSQL As String

            '-------------------------------
            ' Insert entry into "Report"
            '-------------------------------
            strSQL = "SELECT * FROM Report"
            ' The command builder gives the adapter an INSERT command based on the SELECT *
            ' schema. Without it, da.Update would throw on the added row.
            da = New OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            cdb = New OleDbCommandBuilder(da)
            tbl = New DataTable()

            ' The whole table is loaded to get its schema for NewRow and the rows used for the
            ' rank.
            da.Fill(tbl)

            If tbl.Rows.Count = 0 Then
                lngRank = 1
            Else
                ' The new ReportID is the highest Rank Fill returned plus one, and an
                ' empty Report table starts at 1. For example, a highest Rank of 7 gives
                ' ReportID 8. The same value keys every Column row written below.
                lngRank = CLng(tbl.Compute("MAX([Rank])", String.Empty)) + 1
            End If

            'Add Row
            Helpers.WorkspaceHelpers.ShowWaiting("Saving changes...")

            ' The new row takes its columns from the schema Fill loaded, and da.Update sends only
            ' this added row, not the rows that were filled.
            rowNew = tbl.NewRow()
            rowNew("ReportID") = lngRank
            ' ReportCode, ReportName, ReportNameChi and Description all receive the entered name,
            ' so all four fields match for a newly saved report.
            rowNew("ReportCode") = strReportName
            rowNew("ReportName") = strReportName
            rowNew("ReportNameChi") = strReportName
            rowNew("Description") = strReportName
            ' This column holds the contents of the file just saved at _filePath, not the path
            ' string.
            rowNew("FilePath") = FileTextHelpers.FileHelper.ReadAllBytesFromFile(_filePath)
            rowNew("GroupID") = CellLimit
            ' Now is local machine time.
            rowNew("LastModifyTime") = Now
            rowNew("IsDeleted") = False

            tbl.Rows.Add(rowNew)

            'Update DataSet
            da.Update(tbl)

            '-------------------------------
            ' Insert entries into "Column"
            '-------------------------------
            strSQL = "SELECT * FROM Column"
            ' A fresh adapter and command builder are needed because the first pair was built for
            ' the Report query. The Column table is filled only for its schema, and Update inserts
            ' only the rows added below.
            da = New OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            cdb = New OleDbCommandBuilder(da)
            tbl = New DataTable()

            da.Fill(tbl)
            tblFormula = New DataTable()
            ' The column definitions come from the formula table in formula mode and from the
            ' shared reference table otherwise. Both are copied, so the loop below reads a
            ' snapshot. The empty table made on the line above is always replaced.
            If rbFormula.Checked = True Then
                tblFormula = _formulaTable.Copy()
            Else
                tblFormula = OleDbLookups.LookupHelpers.ReferenceTable.Copy()
            End If

            Dim i As Int16

            ' Exactly 99 rows are written, at indexes 0 to 98. A source table with fewer rows
            ' makes Rows(i) throw, and the Catch handles it after the Report row has been sent.
            For i = 0 To 98
                rowNew = tbl.NewRow()
                rowNew("ReportID") = lngRank
                ' ColumnCode is copied as is, while every text field below first goes through
                ' ToStringOrEmpty and then ExtractMatchingTerms.
                rowNew("ColumnCode") = tblFormula.Rows(i).Item("ColumnCode")
                ' The three name columns (Eng, Chi and Chn) all come from the same source
                ' Description, so they hold the same text.
                rowNew("ColumnNameEng") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("Description")))
                rowNew("ColumnNameChi") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("Description")))
                rowNew("ColumnNameChn") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("Description")))
                rowNew("DebitFormula") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("DebitFormula")))
                rowNew("DebitFromDay") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("DebitFromDay")))
                rowNew("DebitEndDay") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("DebitEndDay")))
                rowNew("CreditFormula") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("CreditFormula")))
                rowNew("CreditFromDay") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("CreditFromDay")))
                rowNew("CreditEndDay") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("CreditEndDay")))
                ' The source columns BalanceFormula, BalanceFromDay and BalanceEndDay map to the
                ' shorter Bal names in the Column table.
                rowNew("BalFormula") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("BalanceFormula")))
                rowNew("BalFromDay") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("BalanceFromDay")))
                rowNew("BalEndDay") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("BalanceEndDay")))
                rowNew("Description1") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("Description1")))
                rowNew("Description2") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("Description2")))
                rowNew("Description3") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("Description3")))
                rowNew("Description4") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("Description4")))
                rowNew("Description5") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("Description5")))
                rowNew("Description6") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("Description6")))
                rowNew("Description7") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("Description7")))
                rowNew("Description8") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("Description8")))
                rowNew("Description9") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("Description9")))
                rowNew("Description10") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("Description10")))
                rowNew("DCRFormula1") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("DCRFormula1")))
                rowNew("DCRFormula2") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("DCRFormula2")))
                rowNew("DCRFormula3") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("DCRFormula3")))
                rowNew("DCRFormula4") = OleDbLookups.LookupHelpers.ExtractMatchingTerms(DataConversion.ImeHelper.ToStringOrEmpty(tblFormula.Rows(i).Item("DCRFormula4")))

                tbl.Rows.Add(rowNew)
            Next i

            'Update DataSet
            da.Update(tbl)

            ' The success message appears only after both updates have returned.
            Helpers.WorkspaceHelpers.HideWaiting()
            MsgBox(Logging.AuditLog.FormatRecordText(212, "Changes for current report saved.", "Changes for current report saved."), MsgBoxStyle.Information, AppConfig.DatabaseModule.Title)

            ' The master list reloads only when ActivateMdiChildByName reports a form of that
            ' name, so an open list shows the new report without being reopened.
            If DataConversion.ImeHelper.ActivateMdiChildByName("frmUserDefineReportMasterList") = True Then
                Helpers.WorkspaceHelpers.UserDefineReportManageForm.LoadReportList()
            End If

        Catch ex As Exception
            Helpers.WorkspaceHelpers.HideWaiting()
            ' VB sets the Err object when the Catch is entered, so Err.Number and Err.Description
            ' describe ex. The source text names this form and handler.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".mnbtnSaveAs_Click(): ", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    ''' <summary>
    ''' The export handlers run in both formula and result mode and have no Try, so an exception
    ''' from the grid's exporter is not caught here.
    ''' </summary>
    Private Sub ExportExcel(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnbtnExport_Excel.Click
        Grid1.ExportToExcel("", False, False)
    End Sub
    Private Sub ExportHtml(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnbtnExport_HTML.Click
        Grid1.ExportToHTML("")
    End Sub
    Private Sub ExportPdf(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnbtnExport_PDF.Click
        Grid1.ExportToPDF("")
    End Sub
    Private Sub ExportCsv(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnbtnExport_CSV.Click
        Grid1.ExportToCSV("", False, False)
    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------
    ' #Open "Page Setup" dialog.
    ' #Open "Print Preview" dialog.
    ' #Print current report.
    '-----------------------------------------------------------------------------------------------------------------------------
    Private Sub ShowPageSetup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnbtnPageSetup.Click
        ' Page setup, preview and print show only the exception message in a critical box and
        ' write no audit entry, unlike Save As.
        Try
            Grid1.ShowPageSetupDialog()
        Catch ex As Exception
            Dim ex2 As Exception
            ex2 = ex
            MsgBox(ex2.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub ShowPrintPreview(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnbtnPreview.Click
        Try
            Grid1.PrintPreview()
        Catch ex As Exception
            Dim ex2 As Exception
            ex2 = ex
            MsgBox(ex2.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub PrintGrid(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnbtnPrint.Click
        Try
            Grid1.Print()
        Catch ex As Exception
            Dim ex2 As Exception
            ex2 = ex
            MsgBox(ex2.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------
    ' #Cut, Copy, Paste current data 
    '-----------------------------------------------------------------------------------------------------------------------------
    Private Sub CutSelection(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnbtnCut.Click
        ' Cut is refused while the result view is selected. Only formula mode lets the commands
        ' that change cells run.
        If rbResult.Checked = True Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(640, "Cut function only available in formula mode.", "Cut function only available in formula mode."), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Grid1.Selection.CutData()
        ' Marks the report as changed after the cut. The flag is set whether or not the selection
        ' held any data.
        mfModified = True
    End Sub
    ''' <summary>
    ''' Copy has no mode check and leaves mfModified unchanged because it does not alter the grid.
    ''' </summary>
    Private Sub CopySelection(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnbtnCopy.Click
        Grid1.Selection.CopyData()
    End Sub
    Private Sub PasteSelection(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnbtnPaste.Click
        ' Paste uses the same result-mode guard as Cut and shows its own message text.
        If rbResult.Checked = True Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(640, "Paste function only available in formula mode.", "Paste function only available in formula mode."), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Grid1.Selection.PasteData()
        ' A paste marks the report as changed, just as a cut does.
        mfModified = True
    End Sub
    Private Sub ClearSelectionText(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnbtnClear_content.Click
        ' Clearing text is blocked in result mode in the same way.
        If rbResult.Checked = True Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(640, "Clear content function only available in formula mode.", "Clear content function only available in formula mode."), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Grid1.Selection.ClearText()
        mfModified = True
    End Sub
    Private Sub ClearSelectionFormat(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnbtnClear_format.Click
        ' Clearing formats follows the same guard and sets mfModified the same way as clearing
        ' text.
        If rbResult.Checked = True Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(640, "Clear format function only available in formula mode.", "Clear format function only available in formula mode."), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Grid1.Selection.ClearFormat()
        mfModified = True
    End Sub

End Class
