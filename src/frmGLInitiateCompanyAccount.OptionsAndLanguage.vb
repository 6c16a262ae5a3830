' Handles the language and data-source options of the company account setup form, as part of its
' partial class. ChangeInterfaceLanguage relabels the form, stores the tip text on labelTip.Tag
' for ShowTip to display, and runs one of three groups of six SQL actions chosen by
' WorkspaceHelpers.ReportType. The template check box switches between two input modes. In the
' first, the user picks a business template, and choosing one loads grade lengths and template
' rows into dgvCodeList. In the second, the user browses for an existing MDB file, whose path goes
' into txtExistDataFile. Option Compare Text makes the string comparisons here case-insensitive,
' including the Select Case on the report type.
Option Compare Text

Imports System.IO
Imports FlexCell
Imports Microsoft.Office.Interop
Imports Helpers
Imports AppConfig
Imports FinanceCommands
Imports Logging


Partial Public Class frmGLInitiateCompanyAccount
    Inherits System.Windows.Forms.Form

    Sub ChangeInterfaceLanguage()
        Try
            ' The form is relabelled first, so a failure in any later SQL action still leaves the
            ' new captions in place; the error is shown in a message box.
            WorkspaceHelpers.ApplyFormLanguage(Me)

            ' The tip text is kept on the Tag rather than shown, and ShowTip reads it when the
            ' label is clicked.
            labelTip.Tag = WorkspaceHelpers.GetReportValue(Me.Name, "msgGLAccountTipIinfo")

            ' Any ReportType that matches neither code falls to Case Else, so exactly one group of
            ' six statements runs, in the listed order. If one throws, the rest of its group is
            ' skipped.
            Select Case WorkspaceHelpers.ReportType
                Case "LANGUAGE_CODE_1"
                    SqlExecutor.SqlAction("SQL_STATEMENT_1_1", DatabaseModule.OpenUseConn())
                    SqlExecutor.SqlAction("SQL_STATEMENT_1_2", DatabaseModule.OpenUseConn())
                    SqlExecutor.SqlAction("SQL_STATEMENT_1_3", DatabaseModule.OpenUseConn())
                    SqlExecutor.SqlAction("SQL_STATEMENT_1_4", DatabaseModule.OpenUseConn())
                    SqlExecutor.SqlAction("SQL_STATEMENT_1_5", DatabaseModule.OpenUseConn())
                    SqlExecutor.SqlAction("SQL_STATEMENT_1_6", DatabaseModule.OpenUseConn())

                Case "LANGUAGE_CODE_2"
                    SqlExecutor.SqlAction("SQL_STATEMENT_2_1", DatabaseModule.OpenUseConn())
                    SqlExecutor.SqlAction("SQL_STATEMENT_2_2", DatabaseModule.OpenUseConn())
                    SqlExecutor.SqlAction("SQL_STATEMENT_2_3", DatabaseModule.OpenUseConn())
                    SqlExecutor.SqlAction("SQL_STATEMENT_2_4", DatabaseModule.OpenUseConn())
                    SqlExecutor.SqlAction("SQL_STATEMENT_2_5", DatabaseModule.OpenUseConn())
                    SqlExecutor.SqlAction("SQL_STATEMENT_2_6", DatabaseModule.OpenUseConn())

                Case Else
                    SqlExecutor.SqlAction("SQL_STATEMENT_3_1", DatabaseModule.OpenUseConn())
                    SqlExecutor.SqlAction("SQL_STATEMENT_3_2", DatabaseModule.OpenUseConn())
                    SqlExecutor.SqlAction("SQL_STATEMENT_3_3", DatabaseModule.OpenUseConn())
                    SqlExecutor.SqlAction("SQL_STATEMENT_3_4", DatabaseModule.OpenUseConn())
                    SqlExecutor.SqlAction("SQL_STATEMENT_3_5", DatabaseModule.OpenUseConn())
                    SqlExecutor.SqlAction("SQL_STATEMENT_3_6", DatabaseModule.OpenUseConn())

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Import Data from Exist Data File"
    Private Sub btnBrowseFile_Click(ByVal e As Object, ByVal m As System.EventArgs) Handles btnBrowseFile.Click
        Dim ofd As New OpenFileDialog
        Dim strFileName As String
        Try
            ' The dialog opens in the Import_Data\GL_account folder under the application's
            ' startup folder.
            ofd.InitialDirectory = Application.StartupPath & "\Import_Data\GL_account"
            ofd.Filter = "MDB File|*.MDB"
            ofd.Title = AuditLog.FormatRecordText(110, "OpenFile", "Open File")

            ' The text box changes only when the user confirms with OK; cancelling keeps the path
            ' chosen earlier.
            If ofd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                strFileName = ofd.FileName
                txtExistDataFile.Text = strFileName
            End If
        Catch ex As Exception
        Finally
            ' Placed in Finally so the dialog is disposed whether or not showing it throws.
            ofd.Dispose()
        End Try
    End Sub
#End Region

#Region " checkImportBusinessTemplat Checked Changed "
    Private Sub ImportTemplateCheckedChanged(ByVal e As Object, ByVal m As System.EventArgs) Handles checkImportBusinessTemplat.CheckedChanged
        ' Template mode and existing-file mode are exclusive: each branch enables one group of
        ' controls and disables the other.
        If checkImportBusinessTemplat.Checked = True Then

            comboBusinessType.Enabled = True
            intFirstGradeLength.Enabled = True
            intSecondGradeLength.Enabled = True
            intThirdGradeLength.Enabled = True
            intForthGradeLength.Enabled = True
            dgvCodeList.Visible = True

            txtExistDataFile.Enabled = False
            btnBrowseFile.Enabled = False
        Else
            comboBusinessType.Enabled = False
            intFirstGradeLength.Enabled = False
            intSecondGradeLength.Enabled = False
            intThirdGradeLength.Enabled = False
            intForthGradeLength.Enabled = False
            dgvCodeList.Visible = False

            txtExistDataFile.Enabled = True
            btnBrowseFile.Enabled = True
        End If
    End Sub
#End Region

#Region " comboBusinessType Selected Index Changed "
    Private Sub LoadGradeLengths(ByVal e As Object, ByVal m As System.EventArgs) Handles comboBusinessType.SelectedIndexChanged
        Try
            If comboBusinessType.SelectedValue Is Nothing Then
                ' With no business selected, every grade length shows 1; the integer is converted
                ' implicitly to the text "1".
                intFirstGradeLength.Text = 1
                intSecondGradeLength.Text = 1
                intThirdGradeLength.Text = 1
                intForthGradeLength.Text = 1
            Else
                Dim strSQL As String = "SELECT * FROM tlbGLBusinessTemplate WHERE intBusinessCode=?"
                Dim dtaGLChartAccount As New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
                ' OleDb binds parameters by their position against the ? markers, so the order of
                ' Add calls matters, not the name.
                dtaGLChartAccount.SelectCommand.Parameters.AddWithValue("@intBusinessCode", CInt(comboBusinessType.SelectedValue))
                Dim dtbGLChartAccount As New DataTable
                dtaGLChartAccount.Fill(dtbGLChartAccount)

                ' Only the first template row is read. If the business has no template row, the
                ' length boxes keep their previous values.
                If dtbGLChartAccount.Rows.Count > 0 Then
                    intFirstGradeLength.Text = dtbGLChartAccount.Rows(0)("intFirstLength")
                    intSecondGradeLength.Text = dtbGLChartAccount.Rows(0)("intSecondLength")
                    intSecondGradeLength_default.Text = dtbGLChartAccount.Rows(0)("intSecondLength_Default")
                    intThirdGradeLength.Text = dtbGLChartAccount.Rows(0)("intThirdLength")
                    intThirdGradeLength_default.Text = dtbGLChartAccount.Rows(0)("intThirdLength_Default")
                    ' The fourth grade length is not read from the template and is set to 2
                    ' whenever a template row exists.
                    intForthGradeLength.Text = 2
                End If

                ' The join keeps only detail rows whose first-level code has a matching category,
                ' so a row without one does not appear in the grid.
                strSQL = "SELECT tlbGLBusinessTemplate_Detail.*, tlbGLCategory.strCategoryName_L, tlbGLCategory.strCategoryName_EN FROM tlbGLBusinessTemplate_Detail INNER JOIN tlbGLCategory ON tlbGLBusinessTemplate_Detail.intFirstLevelCode = tlbGLCategory.intCategoryID WHERE tlbGLBusinessTemplate_Detail.intBusinessCode =?" & " ORDER BY tlbGLBusinessTemplate_Detail.intBusinessCode"
                dtaGLChartAccount = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
                dtaGLChartAccount.SelectCommand.Parameters.AddWithValue("@intBusinessCode", CInt(comboBusinessType.SelectedValue))
                dtbGLChartAccount = New DataTable
                dtaGLChartAccount.Fill(dtbGLChartAccount)

                dgvCodeList.RowTemplate.Height = 20
                dgvCodeList.DataSource = dtbGLChartAccount
                WorkspaceHelpers.StyleGridCompact(dgvCodeList)

                dgvCodeList.ColumnHeadersVisible = False

                ' These columns are looked up by name in the bound result. If either name is
                ' missing, an exception is raised and is caught below.
                dgvCodeList.Columns("intBusinessCode").Width = 50
                dgvCodeList.Columns("strFirstLevelLongName").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

    Private Sub OnCodeListScrolled(ByVal e As Object, ByVal m As System.Windows.Forms.ScrollEventArgs) Handles dgvCodeList.Scroll
        ' The grid is repainted on every scroll, so rows drawn by the compact styling stay
        ' correct.
        dgvCodeList.Refresh()
    End Sub

    Private Sub ShowTip(ByVal e As Object, ByVal m As System.EventArgs) Handles labelTip.Click
        ' Before ChangeInterfaceLanguage has run, the Tag may still be Nothing.
        MessageBox.Show(labelTip.Tag, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
