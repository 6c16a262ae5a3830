' Saves a user-defined report in stages: the grid writes its design to a file, the file's bytes
' and a model count go into the report's row in UserDefineReportList, and then 99 rows of formula
' text go into that report's own table. Any failure goes to a single Catch, which hides the
' waiting indicator and shows an error. Two button handlers also live here. One opens the formula
' wizard and marks the form modified. The other copies the grid into the formula table and then
' recalculates.
Imports System.Data.OleDb
Imports Helpers
Imports AppConfig
Imports FileTextHelpers
Imports OleDbLookups
Imports DataConversion
Imports Logging

Partial Public Class frmUserDefineReport
    Inherits System.Windows.Forms.Form

    Private Sub SaveReport()
        Try
            WorkspaceHelpers.ShowWaiting("Processing...")
            Grid1.EndCurrentEdit()
            If Not Grid1.SaveFile(_filePath) = True Then
                WorkspaceHelpers.HideWaiting()
                MsgBox("Report design is not saved!")
                Exit Sub
            End If

            'if using cell formula then process all formula cells and put formula as string into DB
            If rbFormula.Checked Then
                Grid1.EndCurrentEdit()
                CopyGridToTable()
            End If

            Dim cb As OleDbCommandBuilder
            Dim adp As OleDbDataAdapter
            Dim rs As DataTable
            Dim sSQL As String

            'save design report file and model
            sSQL = "SELECT FileContent, NumberOfModels FROM UserDefineReportList WHERE ReportID =" & mintReportID
            adp = New OleDbDataAdapter(sSQL, DatabaseModule.OpenUseConn())
            ' The builder attaches itself to the adapter and supplies the UPDATE command that
            ' adp.Update needs, so it must exist even though cb is never read.
            cb = New OleDbCommandBuilder(adp)
            rs = New DataTable

            adp.Fill(rs)
            ' Takes the first row only, so a ReportID with no row raises an exception that ends in
            ' the Catch.
            rs.Rows(0).Item("FileContent") = FileHelper.ReadAllBytesFromFile(_filePath)    'save grid cells file
            ' The stored count has a floor of 10: a CellLimit of 4 saves 10, and 25 saves 25.
            rs.Rows(0).Item("NumberOfModels") = IIf(CellLimit < 10, 10, CellLimit)
            ' This update is committed before the model cells are written, so a later failure
            ' leaves the new design saved with the old cell rows.
            adp.Update(rs)

            'Update model cells
            sSQL = "SELECT * FROM [UserDefineReport" & mintReportID & "]"
            adp = New OleDbDataAdapter(sSQL, DatabaseModule.OpenUseConn())
            cb = New OleDbCommandBuilder(adp)
            rs = New DataTable

            adp.Fill(rs)
            Dim i As Integer
            ' Writes rows 0 to 98, which is 99 rows, so both _formulaTable and the per-report
            ' table need at least 99 rows. Each of the 26 columns C0 to C25 goes through
            ' ToStringOrEmpty and then ExtractMatchingTerms before it is stored.
            For i = 0 To 98
                rs.Rows(i).Item("C0") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C0")))
                rs.Rows(i).Item("C1") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C1")))
                rs.Rows(i).Item("C2") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C2")))
                rs.Rows(i).Item("C3") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C3")))
                rs.Rows(i).Item("C4") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C4")))
                rs.Rows(i).Item("C5") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C5")))
                rs.Rows(i).Item("C6") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C6")))
                rs.Rows(i).Item("C7") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C7")))
                rs.Rows(i).Item("C8") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C8")))
                rs.Rows(i).Item("C9") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C9")))
                rs.Rows(i).Item("C10") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C10")))
                rs.Rows(i).Item("C11") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C11")))
                rs.Rows(i).Item("C12") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C12")))
                rs.Rows(i).Item("C13") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C13")))
                rs.Rows(i).Item("C14") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C14")))
                rs.Rows(i).Item("C15") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C15")))
                rs.Rows(i).Item("C16") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C16")))
                rs.Rows(i).Item("C17") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C17")))
                rs.Rows(i).Item("C18") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C18")))
                rs.Rows(i).Item("C19") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C19")))
                rs.Rows(i).Item("C20") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C20")))
                rs.Rows(i).Item("C21") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C21")))
                rs.Rows(i).Item("C22") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C22")))
                rs.Rows(i).Item("C23") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C23")))
                rs.Rows(i).Item("C24") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C24")))
                rs.Rows(i).Item("C25") = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(_formulaTable.Rows(i).Item("C25")))
            Next
            adp.Update(rs)

            WorkspaceHelpers.HideWaiting()
        Catch
            WorkspaceHelpers.HideWaiting()
            MessageBox.Show("Saving User Defined Report has error!", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub OnModified(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCellFormulaWizard.Click
        OpenFormulaWizard()
        mfModified = True
    End Sub

    Private Sub OpenFormulaWizard()
        ' The wizard is offered only in cell-formula mode; otherwise the user is told to select
        ' that option.
        If rbFormula.Checked Then
            Dim objfrm As New frmUserDefineReport_formulaWizard()
            objfrm.ShowDialog()
        Else
            MsgBox(AuditLog.FormatRecordText(238, "MSG", "You need to check option <Cell formula> before using formula wizard!"), vbInformation, DatabaseModule.Title)
        End If
    End Sub

    Private Sub HandleSave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        ' Commits the grid edit and copies it into the table first, so the recalculation sees the
        ' latest formulas.
        If rbFormula.Checked Then
            Grid1.EndCurrentEdit()
            CopyGridToTable()
        End If

        RecalculateReportFormulas()
    End Sub

End Class
