Option Compare Text

''' <summary>
''' Journal fix (panel 01-06): closes the gaps in the voucher numbers of the current period, the
''' gaps that batch audit, batch post and period close warn of. Within each month's prefix (GJE,
''' year, month, as VoucherDb.GenerateVoucherNumber gives) the vouchers keep their order and are
''' numbered 0001, 0002, ... The new number goes to every column that holds the voucher's number:
''' the voucher list (GLJournal), the filter's lines (FXJOURD) and the voucher headers and lines
''' (tblVouchers, tblVouchersSub).
''' </summary>
Public Class frmGLJournal_fix

    ''' <summary>Table and column pairs that hold a voucher number.</summary>
    Private Shared ReadOnly NumberColumns As String(,) = {{"GLJournal", "凭证编号"}, {"GLJournal", "VoucherNo"}, {"GLJournal", "strJournalID"}, {"GLJournal", "journalid"}, {"GLJournal", "CodeID"}, {"FXJOURD", "journalid"}, {"tblVouchers", "Journal"}, {"tblVouchersSub", "Journal"}}

    Private mDT_voucher As DataTable

    Private Sub frmGLJournal_fix_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Helpers.WorkspaceHelpers.SaveFormLocation(Me)
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmGLJournal_fix_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        ' Missing image files leave the buttons without icons.
        Try
            btnOK.Image = Image.FromFile(Application.StartupPath & "\images\icon_ok.gif")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\images\icon_cancel.gif")
        Catch
        End Try
        ShowVouchers()
        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    ''' <summary>
    ''' The vouchers dated in the current period, in number order.
    ''' </summary>
    Private Sub ShowVouchers()
        Dim da As New OleDb.OleDbDataAdapter("SELECT 凭证日期, 凭证编号, Summary FROM GLJournal WHERE 凭证日期 >= ? AND 凭证日期 <= ? ORDER BY 凭证编号", AppConfig.DatabaseModule.OpenUseConn())
        da.SelectCommand.Parameters.AddWithValue("@StartDate", Configuration.DateRangeStore.StartDate)
        da.SelectCommand.Parameters.AddWithValue("@EndDate", Configuration.DateRangeStore.EndDate)
        mDT_voucher = New DataTable
        da.Fill(mDT_voucher)
        Helpers.WorkspaceHelpers.StyleGridDefault(dgvVoucherList)
        dgvVoucherList.DataSource = mDT_voucher
    End Sub

    ''' <summary>
    ''' Numbers are handed out in ascending order, so a new number is never above the old one and
    ''' never meets a number still waiting to be changed. Numbers shorter than a prefix and four
    ''' digits are left alone.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click
        Dim cn As OleDb.OleDbConnection = AppConfig.DatabaseModule.OpenUseConn()
        Dim strPrefix As String = ""
        Dim intNumber As Integer = 0
        For Each row As DataRow In mDT_voucher.Rows
            Dim strOld As String = DataConversion.ImeHelper.ToStringOrEmpty(row("凭证编号"))
            If strOld.Length <= 4 Then Continue For
            If strOld.Substring(0, strOld.Length - 4) <> strPrefix Then
                strPrefix = strOld.Substring(0, strOld.Length - 4)
                intNumber = 0
            End If
            intNumber += 1
            Dim strNew As String = strPrefix & Format(intNumber, "0000")
            If strNew = strOld Then Continue For
            For i As Integer = 0 To NumberColumns.GetUpperBound(0)
                Dim cmd As New OleDb.OleDbCommand("UPDATE [" & NumberColumns(i, 0) & "] SET [" & NumberColumns(i, 1) & "] = ? WHERE [" & NumberColumns(i, 1) & "] = ?", cn)
                cmd.Parameters.AddWithValue("@New", strNew)
                cmd.Parameters.AddWithValue("@Old", strOld)
                cmd.ExecuteNonQuery()
            Next
        Next
        ShowVouchers()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub frmGLJournal_fix_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvVoucherList)
        Catch
        End Try
    End Sub
End Class
