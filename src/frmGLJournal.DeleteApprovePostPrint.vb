' Runs the journal form's voucher actions: deleting a voucher with its lines, approving and
' unapproving it, posting and unposting it, and opening print previews of selected vouchers. The
' action handlers take the journal code from the current grid row and check access through
' Security.RecordLookup. For approval and posting, the database write is left to
' AppData2.DatabaseService, and its Boolean result decides whether the matching mDT_voucherMain
' row is updated. Deletion writes to the database itself, through data adapters sharing one
' transaction. The print handlers build a quoted list of selected codes and pass it with a report
' table name to frmFRVoucher_preview.
Option Compare Text
Imports System.Data.OleDb

Partial Public Class frmGLJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletion runs a fixed chain of guards before anything is written: the access check, an empty
    ''' grid, then the two VoucherDb checks on the journal code, where a True from either stops with
    ''' its own message, and finally a Yes/No confirmation. The waiting indicator appears only after
    ''' all of these pass.
    ''' </summary>
    Private Sub DeleteJournal(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteVoucher.Click
        If Not Security.RecordLookup.ContainsValue(494810729) Then MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
        If dgvVoucherList.RowCount = 0 Then Exit Sub
        Dim strJournalCode As String = dgvVoucherList.CurrentRow.Cells("").Value
        If AppData.VoucherDb.ReadBooleanByCode(strJournalCode) Then
            MsgBox(Logging.AuditLog.FormatRecordText(88, "", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            Exit Sub
        End If
        If AppData.VoucherDb.HasNonEmptyValue(strJournalCode) Then
            MsgBox(Logging.AuditLog.FormatRecordText(167, "", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            Exit Sub
        End If
        If MsgBox(Logging.AuditLog.FormatRecordText(94, strJournalID.Text, ""), MsgBoxStyle.YesNo + MsgBoxStyle.Question, AppConfig.DatabaseModule.Title) = MsgBoxResult.No Then Exit Sub
        Helpers.WorkspaceHelpers.ShowWaiting("Delete voucher start")
        Dim MySQL As String
        Dim allDr As DataRow
        Dim DT As New DataTable
        Dim cmdBD As OleDbCommandBuilder
        Dim DA As OleDbDataAdapter
        Dim Trans As OleDbTransaction = Nothing
        Try
            MySQL = "select * from tblVouchers where Journal=?"
            DA = New OleDbDataAdapter(MySQL, AppConfig.DatabaseModule.OpenUseConn())
            ' Both deletes run on this transaction, so the header and its lines go together or
            ' not at all.
            Trans = DA.SelectCommand.Connection.BeginTransaction
            DA.SelectCommand.Transaction = Trans
            DA.SelectCommand.Parameters.AddWithValue("@Journal", If(strJournalCode, String.Empty))
            cmdBD = New OleDbCommandBuilder(DA)
            ' Fill leaves every loaded row Unchanged, so Delete only marks each row Deleted
            ' instead of removing it, which keeps DT.Rows stable while the loop walks it.
            DA.Fill(DT)
            For Each allDr In DT.Rows
                allDr.Delete()
            Next
            ' Update sends one DELETE per marked row, using the command generated by the
            ' OleDbCommandBuilder. The builder can only produce that command when the selected
            ' table exposes a primary key or unique column.
            DA.Update(DT)

            ' The second pass repeats the same fill, mark and update steps on the lines table,
            ' filtered by the same Journal value.
            MySQL = "select * from tblVouchersSub where Journal=?"
            DA = New OleDbDataAdapter(MySQL, AppConfig.DatabaseModule.OpenUseConn())
            DA.SelectCommand.Transaction = Trans
            DA.SelectCommand.Parameters.AddWithValue("@Journal", If(strJournalCode, String.Empty))
            cmdBD = New OleDbCommandBuilder(DA)
            DA.Fill(DT)
            For Each allDr In DT.Rows
                allDr.Delete()
            Next
            DA.Update(DT)
            ' Commit is reached only after both Update calls succeed. Any exception before it goes
            ' to the handler below.
            Trans.Commit()
        Catch ex As Exception
            ' On failure the header delete is rolled back with the lines' delete, and the handler
            ' returns before the grid and local tables are touched.
            Try
                If Trans IsNot Nothing Then Trans.Rollback()
            Catch
            End Try
            Logging.AuditLog.WriteAuditEntry(Err.Number(), Err.Description(), Me.Name & "->btnDeleteVoucher_Click", MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try

        ' These steps run only after a successful commit. The usage entry records the deleted code
        ' through text template 318.
        Helpers.WorkspaceHelpers.PlaySound(Application.StartupPath & "")
        Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(318, strJournalCode, ""))
        Helpers.WorkspaceHelpers.HideWaiting()

        ' Local state is brought in line with the database: the line table is emptied, the grid
        ' row is removed, and AcceptChanges settles mDT_voucherMain so no pending row state is
        ' left in it.
        mDT_voucherSub.Rows.Clear()
        dgvVoucherList.Rows.Remove(dgvVoucherList.CurrentRow)
        mDT_voucherMain.AcceptChanges()
    End Sub

    ''' <summary>
    ''' After the access check and the empty-grid exit, ActivateRecord makes the database change.
    ''' The matching mDT_voucherMain row is updated only when it returns True, so a failed call
    ''' leaves the local data as it was.
    ''' </summary>
    Private Sub ApproveVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAudit.Click
        If Not Security.RecordLookup.ContainsValue(577738874) Then MsgBox(Logging.AuditLog.FormatRecordText(4, "", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title) : Exit Sub
        If dgvVoucherList.RowCount = 0 Then Exit Sub
        Dim strJournalCode As String = dgvVoucherList.CurrentRow.Cells("").Value
        Helpers.WorkspaceHelpers.ShowWaiting("Audit start")
        Dim allDR_all() As DataRow
        If AppData2.DatabaseService.ActivateRecord(strJournalCode) Then
            ' The filter is built by concatenation, so code J01 gives CodeID='J01'. Element 0 is
            ' used directly, so the row for the selected code must be present in mDT_voucherMain.
            allDR_all = mDT_voucherMain.Select("CodeID='" & strJournalCode & "'")
            ' Audit takes Security.RecordLookup.FilterValue. AcceptChanges then marks the edit as
            ' already saved, because the service has written it.
            allDR_all(0).Item("Audit") = Security.RecordLookup.FilterValue
            mDT_voucherMain.AcceptChanges()
            Helpers.WorkspaceHelpers.PlaySound(Application.StartupPath & "")
            Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(316, strJournalCode, ""))
        End If
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' Reverse of ApproveVoucher: DeactivateRecord does the database side, and on success Audit is
    ''' reset to DBNull locally.
    ''' </summary>
    Private Sub UnapproveVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnAudit.Click
        If Not Security.RecordLookup.ContainsValue(727638363) Then MsgBox(Logging.AuditLog.FormatRecordText(4, "", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title) : Exit Sub
        If dgvVoucherList.RowCount = 0 Then Exit Sub
        Dim strJournalCode As String = dgvVoucherList.CurrentRow.Cells("").Value
        Helpers.WorkspaceHelpers.ShowWaiting("UnAudit start")
        Dim allDR_all() As DataRow
        If AppData2.DatabaseService.DeactivateRecord(strJournalCode) Then
            allDR_all = mDT_voucherMain.Select("CodeID='" & strJournalCode & "'")
            allDR_all(0).Item("Audit") = DBNull.Value
            mDT_voucherMain.AcceptChanges()
            Helpers.WorkspaceHelpers.PlaySound(Application.StartupPath & "")
            Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(317, strJournalCode, ""))
        End If
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' Posting demands fPasswordValidate before the access check, so a failed password exits
    ''' without any message from this handler.
    ''' </summary>
    Private Sub PostVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.Click
        If Not PermissionGuard.CacheRefresher.fPasswordValidate() Then Exit Sub

        If Not Security.RecordLookup.ContainsValue(332745239) Then MsgBox(Logging.AuditLog.FormatRecordText(4, "", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title) : Exit Sub
        If dgvVoucherList.RowCount = 0 Then Exit Sub
        Dim strJournalCode As String = dgvVoucherList.CurrentRow.Cells("").Value

        ' The dtmDate value is checked against the configured range inclusively at both ends. A
        ' date equal to StartDate or EndDate passes, while a date one day outside either bound
        ' shows message 102 and stops.
        If CDate(dtmDate.Text) > Configuration.DateRangeStore.EndDate OrElse CDate(dtmDate.Text) < Configuration.DateRangeStore.StartDate Then
            MsgBox(Logging.AuditLog.FormatRecordText(102, "", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title) : Exit Sub
        End If
        Helpers.WorkspaceHelpers.ShowWaiting("Post start")
        Dim allDR_all() As DataRow
        ' RebuildRecordLedger performs the posting. On True, the local row gets the FilterValue,
        ' the current time and IsPosted True, all accepted as saved.
        If AppData2.DatabaseService.RebuildRecordLedger(strJournalCode) Then
            allDR_all = mDT_voucherMain.Select("CodeID='" & strJournalCode & "'")
            allDR_all(0).Item("Posted") = Security.RecordLookup.FilterValue
            allDR_all(0).Item("PostedDate") = Now
            allDR_all(0).Item("IsPosted") = True
            mDT_voucherMain.AcceptChanges()
            Helpers.WorkspaceHelpers.PlaySound(Application.StartupPath & "")
            Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(319, strJournalCode, ""))
        End If
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' Mirror of PostVoucher using ClearRecordLedger, with the same password, access and date-range
    ''' gates (message 150 on an out-of-range date). On success, Posted and PostedDate become DBNull
    ''' and IsPosted becomes False.
    ''' </summary>
    Private Sub UnpostVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnPost.Click
        If Not PermissionGuard.CacheRefresher.fPasswordValidate() Then Exit Sub

        If Not Security.RecordLookup.ContainsValue(11793543) Then MsgBox(Logging.AuditLog.FormatRecordText(4, "", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title) : Exit Sub
        If dgvVoucherList.RowCount = 0 Then Exit Sub
        Dim strJournalCode As String = dgvVoucherList.CurrentRow.Cells("").Value
        If CDate(dtmDate.Text) > Configuration.DateRangeStore.EndDate OrElse CDate(dtmDate.Text) < Configuration.DateRangeStore.StartDate Then MsgBox(Logging.AuditLog.FormatRecordText(150, "", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title) : Exit Sub
        Helpers.WorkspaceHelpers.ShowWaiting("UnPost start")
        Dim allDR_all() As DataRow
        If AppData2.DatabaseService.ClearRecordLedger(strJournalCode) Then
            allDR_all = mDT_voucherMain.Select("CodeID='" & strJournalCode & "'")
            allDR_all(0).Item("Posted") = DBNull.Value
            allDR_all(0).Item("PostedDate") = DBNull.Value
            allDR_all(0).Item("IsPosted") = False
            mDT_voucherMain.AcceptChanges()
            Helpers.WorkspaceHelpers.PlaySound(Application.StartupPath & "")
            Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(320, strJournalCode, ""))
        End If
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub ShowPrintMenu(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' This handler only opens the drop-down; printing happens in the handlers of the other
        ' print buttons.
        btnPrint.ShowDropDown()
    End Sub

    Private Sub PrintDefaultVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLastPrintFormat.Click
        ' A non-empty PendingRemark is passed as the preview's report name. When it is empty, the
        ' fixed default name is passed instead.
        If AppData.VoucherDb.PendingRemark.Length > 0 Then
            ShowVoucherPreview(AppData.VoucherDb.PendingRemark)
        Else
            ShowVoucherPreview("Chung tu nhat ky chung")
        End If
    End Sub

    ''' <summary>
    ''' The code list is built from every selected grid row, not only the current one.
    ''' </summary>
    Private Sub PreviewSelectedVouchers(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint_general.Click
        Try
            If dgvVoucherList.RowCount = 0 Then Exit Sub
            Dim strCodeID As String = ""
            Dim dRow As DataGridViewRow
            For Each dRow In dgvVoucherList.SelectedRows
                ' Each code is followed by the separator "','", so selecting A and B yields
                ' "A','B','". ShowVoucher receives the string with its trailing separator
                ' unchanged.
                strCodeID = strCodeID & dRow.Cells("").Value & "','"
            Next
            Dim fFRVoucher_preview As New frmFRVoucher_preview
            fFRVoucher_preview.MdiParent = My.Forms.frmMDI
            fFRVoucher_preview.Show()
            ' Under Option Compare Text these Case tests ignore letter case. Any ReportType other
            ' than the two names falls through to the third table.
            Select Case Helpers.WorkspaceHelpers.ReportType
                Case "Vietnamese"
                    fFRVoucher_preview.ShowVoucher("tblVouchers", strCodeID)
                Case "English"
                    fFRVoucher_preview.ShowVoucher("tblVouchersAnh", strCodeID)
                Case Else
                    fFRVoucher_preview.ShowVoucher("tblVouchersPhap", strCodeID)
            End Select
        Catch excep As Exception
            ' Error number 53 gets its own message box. Every other error is written to the audit
            ' log under the btnPrint_Click context.
            If Err.Number = 53 Then
                MessageBox.Show("Mẫu báo cáo chưa được cập nhật" & vbCrLf & "Vui lòng hãy liên lạc và gửi mẫu báo cáo cho nhân viên MELTETRA", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Logging.AuditLog.WriteAuditEntry(Err.Number(), "Error: " & Err.Description(), Me.Name & "->btnPrint_Click", MessageBoxIcon.Error, False)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as PreviewSelectedVouchers, but the three table names are the MCD variants, chosen
    ''' by the same ReportType rule. Errors are logged under the same btnPrint_Click context name.
    ''' </summary>
    Private Sub PrintSelectedVouchers(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint_X1.Click
        Try
            If dgvVoucherList.RowCount = 0 Then Exit Sub
            Dim strCodeID As String = ""
            Dim dRow As DataGridViewRow
            For Each dRow In dgvVoucherList.SelectedRows
                strCodeID = strCodeID & dRow.Cells("").Value & "','"
            Next
            Dim fFRVoucher_preview As New frmFRVoucher_preview
            fFRVoucher_preview.MdiParent = My.Forms.frmMDI
            fFRVoucher_preview.Show()
            Select Case Helpers.WorkspaceHelpers.ReportType
                Case "Vietnamese"
                    fFRVoucher_preview.ShowVoucher("tblVouchersMCD", strCodeID)
                Case "English"
                    fFRVoucher_preview.ShowVoucher("tblVouchersMCDAnh", strCodeID)
                Case Else
                    fFRVoucher_preview.ShowVoucher("tblVouchersMCDPhap", strCodeID)
            End Select
        Catch excep As Exception
            If Err.Number = 53 Then
                MessageBox.Show("Mẫu báo cáo chưa được cập nhật" & vbCrLf & "Vui lòng hãy liên lạc và gửi mẫu báo cáo cho nhân viên MELTETRA", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Logging.AuditLog.WriteAuditEntry(Err.Number(), "Error: " & Err.Description(), Me.Name & "->btnPrint_Click", MessageBoxIcon.Error, False)
            End If
        End Try
    End Sub
End Class
