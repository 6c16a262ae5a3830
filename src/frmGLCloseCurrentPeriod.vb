' Closes the ledger's current accounting period, which DateRangeStore's start and end dates define
' and which every query here filters on. Load counts the period's numbered and unposted vouchers
' into labels and shows whether the carry-forward close has run. OK first runs CheckDataOK, which
' reads the unposted count that Load wrote, so Load must run first. Inside one transaction it then
' adds AccountingPeriod rows built from the period's GLVoucher rows and flags reclose_forward.
' After the commit it refreshes the shared application views and closes the form.
Option Compare Text
Imports System.Data.OleDb
Imports AppConfig
Imports AppData
Imports AppData2
Imports Configuration
Imports DataConversion
Imports Helpers
Imports Logging
Imports PermissionGuard
Imports Status

Public Class frmGLCloseCurrentPeriod

    ''' <summary>
    ''' The button and its caption label share every click handler, so either one acts as the
    ''' control.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each check shows its own message and returns False, so btnOK_Click stops before it writes
    ''' anything; any exception also returns False after logging.
    ''' </summary>
    Private Function CheckDataOK() As Boolean
        Dim strSQL As String
        Dim da As OleDbDataAdapter
        Dim dt As DataTable
        Try
            ' Reads the count that Load wrote into the label. Text that is not numeric throws, and
            ' the Catch turns that into False.
            If CType(strUnpostVoucher.Text, Integer) > 0 Then
                MsgBox(AuditLog.FormatRecordText(187, "Tồn tại chứng từ chưa ghi sổ, cần kiểm tra", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.ApplicationModal, DatabaseModule.Title)
                Return False
            End If
            ' Scans the whole GLVoucher table, not just the current period, and fails only when no
            ' voucher anywhere has a number.
            strSQL = "select * from GLVoucher where voucher_number <> '' "
            da = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            dt = New DataTable
            da.Fill(dt)
            If dt.Rows.Count = 0 Then
                MsgBox(AuditLog.FormatRecordText(266, "Tồn tại chứng từ chưa được đánh số", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.ApplicationModal, DatabaseModule.Title)
                Return False
            End If
            ' Any voucher of the current period that still has an empty voucher_number blocks the
            ' close.
            strSQL = "select * from GLVoucher where (voucher_number = '' AND account_period_uid = " & DateRangeStore.StartDate & ")"
            da = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            dt = New DataTable
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                MsgBox(AuditLog.FormatRecordText(459, "Tồn tại chứng từ chưa đánh số, cần kiểm tra", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.ApplicationModal, DatabaseModule.Title)
                Return False
            End If
            strSQL = "SELECT free_forward_close FROM FMConfig"
            da = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            dt = New DataTable
            da.Fill(dt)
            ' Takes the first FMConfig row. An empty table throws here and ends in the Catch.
            Dim dtEndDate As DateTime = CType(dt.Rows(0)("free_forward_close"), Date)
            ' Picks the most recent non-current period that ended before the database server's
            ' current date (GETDATE).
            strSQL = "SELECT Top 1 end_date FROM AccountingPeriod WHERE is_current = False and [end_date] < GETDATE() ORDER BY start_date DESC"
            da = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            dt = New DataTable
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                Dim dtmClosingForwardBefore As DateTime = CDate(ImeHelper.ToNumberOrDefault(dt.Rows(0)("end_date"), CDate("")))
                'Kiểm tra phải đến ngày khoá sổ chuyển tiếp
                If dtmClosingForwardBefore.ToOADate + 1 < dtEndDate.ToOADate() Then
                    MsgBox(AuditLog.FormatRecordText(503, "Cần làm khoá sổ chuyển tiếp tháng trước rồi mới có thể làm khoá sổ tháng sau", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.ApplicationModal, DatabaseModule.Title)
                    Return False
                End If
            End If
            Return True
        Catch
            ' Any failure, such as a missing config row, is logged and treated as not OK.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".Check Data", MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function
    Private Sub frmGLCloseCurrentPeriod_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Undoes the registration that Load makes in frmMDI.mFormList.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub
    Private Sub frmGLCloseCurrentPeriod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSQL As String
        Try
            ' Icons load from the Images folder under the startup path. A missing file only skips
            ' the rest of this block, including centring the buttons.
            pbWindow.Image = Image.FromFile(Application.StartupPath & "\Images\Add.ico")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\Images\Exit.ico")
            btnOK.Image = Image.FromFile(Application.StartupPath & "\Images\Save.ico")

            WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnOK, btnCancel})
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelOK, labelCancel})
        Catch
            'Do not display since form design is running it can find path in designer 
        End Try
        Try
            strAccountPeriod.Text = DateRangeStore.StartDate.ToString("") & ", bắt đầu " & DateRangeStore.EndDate.ToString("")
            'Kiểm tra chứng từ chưa đánh số và chưa ghi sổ
            strSQL = "select * from GLVoucher where voucher_number <> '' AND account_period_uid = " & DateRangeStore.StartDate.ToString("") & ""
            Dim da As New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            Dim dt As New DataTable
            da.Fill(dt)
            ' Every numbered voucher of the period adds one to strVoucherNumber. Only rows with
            ' post = False also add one to strUnpostVoucher and turn it red.
            For Each dr As DataRow In dt.Rows
                If dr("post") = False Then
                    ' The late-bound + converts the label text to a number and adds one, so the
                    ' label must start out holding numeric text.
                    strUnpostVoucher.Text = strUnpostVoucher.Text + 1
                    strUnpostVoucher.BackColor = Color.Red 'Chứng từ chưa ghi sẽ màu đỏ
                End If
                strVoucherNumber.Text = strVoucherNumber.Text + 1
            Next
            'Kiểm tra khoá sổ chuyển tiếp đã thực hiện hay chưa

            strSQL = "SELECT * FROM GLVoucher WHERE reclose_forward = True AND account_period_uid = " & DateRangeStore.StartDate.ToString("") & ""
            da = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            dt = New DataTable
            da.Fill(dt)
            ' A voucher flagged reclose_forward in this period means the carry-forward close has
            ' already been done, and btnOK_Click sets that flag.
            If dt.Rows.Count > 0 Then
                txtAlreadyCloseForwardProfit.Text = AuditLog.FormatRecordText(188, "Đã làm khóa sổ chuyển tiếp", "")
            Else
                txtAlreadyCloseForwardProfit.Text = AuditLog.FormatRecordText(189, "Chưa làm khóa sổ chuyển tiếp", "")
                txtAlreadyCloseForwardProfit.BackColor = Color.Yellow
            End If
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".Load", MessageBoxIcon.Error, False)
            ' If the counts could not be loaded, OK stays disabled, because CheckDataOK would
            ' otherwise rely on stale label values.
            btnOK.Enabled = False
        End Try

        ShowOtherInfo()

        ChangeInterfaceLanguage()

        WorkspaceHelpers.HideWaiting()

        ' Registers the form with the MDI list; FormClosing removes it.
        My.Forms.frmMDI.mFormList.Add(Me)

        WorkspaceHelpers.CloseFormByName("")
        WorkspaceHelpers.CloseFormByName("")
        WorkspaceHelpers.CloseFormByName("")

    End Sub
    Private Sub ShowOtherInfo()
        Dim strMessage As String
        'Label khoá sổ có hộ trợ giúp hay không
        strMessage = VoucherDb.FindAvailableVoucherNumbers()
        ' The warning label appears only when FindAvailableVoucherNumbers returns a non-empty
        ' message, and then the message goes through FormatRecordText.
        If strMessage.Length > 0 Then
            labelOtherInfo.Visible = True
            Try
                labelOtherInfo.Image = Image.FromFile(Application.StartupPath & "\Images\Warning.ico")
            Catch
                'Do not display since form design is running it can find path in designer 
            End Try
            labelOtherInfo.Text = "   " & AuditLog.FormatRecordText(421, strMessage, "")
        Else
            labelOtherInfo.Visible = False
        End If
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click
        Dim cnn As OleDbConnection
        Dim strSQL As String
        Dim da As OleDbDataAdapter
        Dim dt As DataTable
        Dim dtAdd As DataTable
        Dim drAdd As DataTable
        Dim dtmClosingForward As DateTime
        Dim intVoucherForward As Long = 0
        ' Validation runs before the waiting indicator appears, so a rejected close shows only
        ' CheckDataOK's message.
        If CheckDataOK() = False Then
            Exit Sub
        End If
        WorkspaceHelpers.ShowWaiting("")
        DateRangeStore.TryAddNextPeriod()
        'Lấy ngày khoá sổ cuối kỳ
        strSQL = "SELECT free_forward_close FROM FMConfig"
        da = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        dt = New DataTable
        da.Fill(dt)
        ' The free_forward_close date becomes the start_date of every new AccountingPeriod row.
        If dt.Rows.Count > 0 Then
            dtmClosingForward = CType(dt.Rows(0)("free_forward_close"), Date)
        Else
            WorkspaceHelpers.HideWaiting()
            MsgBox(AuditLog.FormatRecordText(191, "Chưa thiết lập khoá sổ cuối kỳ", ""), MsgBoxStyle.Critical, DatabaseModule.Title)
            Exit Sub
        End If
        strSQL = "SELECT * FROM GLVoucher WHERE account_period_uid = " & DateRangeStore.StartDate.ToString("") & ""
        da = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        dtAdd = New DataTable
        da.Fill(dtAdd)
        strSQL = "SELECT * FROM AccountingPeriod"
        da = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        drAdd = New DataTable
        da.Fill(drAdd)
        ' If periods exist but the current period has no vouchers, the user must first run Account
        ' Period to create opening balances. Nothing has been written at this point.
        If drAdd.Rows.Count > 0 And dtAdd.Rows.Count = 0 Then
            WorkspaceHelpers.HideWaiting()
            MsgBox("Danh sách nối sổ kỳ... " & vbCrLf & vbCrLf & "Hãy chạy chức năng danh sách""Account Period"" trong FC để tạo số dư đầu kỳ" & vbCrLf & vbCrLf & "Sau đó mới có thể thực hiện tính năng này"" ", MsgBoxStyle.Critical, DatabaseModule.Title)
            Exit Sub
        End If
        Dim trn As OleDbTransaction
        Try
            ' The transaction is opened on the connection from OpenUseConn. If that fails, the
            ' method exits before any write.
            cnn = DatabaseModule.OpenUseConn()
            trn = cnn.BeginTransaction()
        Catch
            WorkspaceHelpers.HideWaiting()
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".Create account period", MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try

        Try
            strSQL = "Select * From AccountingPeriod"
            Dim da1 As OleDbDataAdapter = New OleDbDataAdapter(strSQL, cnn)
            ' The adapter receives the same transaction that is committed at the end or rolled
            ' back in the Catch.
            ImeHelper.ConfigureAdapterCommands(da1, strSQL, cnn, trn)
            Dim dt1 As DataTable = New DataTable

            da1.Fill(dt1)
            ' Each GLVoucher row of the current period yields one new AccountingPeriod row. The
            ' rows are buffered in dt1 and inserted by the single Update that follows the loop.
            For Each dr1 As DataRow In dtAdd.Rows
                Dim dr As DataRow = dt1.NewRow
                dr("start_date") = dtmClosingForward
                dr("name") = dr1("name")
                dr("create_date") = Now()
                dr("exchange_rate") = Math.Round(ImeHelper.ToDoubleOrZero(dr1("exchange_rate")), 4)
                dr("exchange_rate_VHD") = Math.Round(ImeHelper.ToDoubleOrZero(dr1("exchange_rate_VHD")), 4)
                ' The bank rate is zeroed when the rounded exchange rate is effectively zero. For
                ' example, 0.00004 rounds to 0.0 at four places, so bank_rate becomes 0.
                If Math.Abs(dr("exchange_rate")) < DatabaseModule.ZERO_PRECISION Then
                    dr("bank_rate") = 0
                Else
                    dr("bank_rate") = Math.Round(ImeHelper.ToDoubleOrZero(dr1("bank_rate")), 7)
                End If
                ' The rounded bank rate is copied into all three VHD rate columns.
                dr("bank_rate_VHD") = dr("bank_rate")
                dr("fix_rate_VHD_button") = dr("bank_rate_vhd")
                dr("fix_rate_vhd") = dr("bank_rate_vhd")

                dr("close") = 0
                ' Not applies only to the year comparison, so the carry-over fields are zeroed
                ' only when the years differ, the period starts in month 12 and the close date
                ' falls in month 1. In every other case they are copied, rounded to four or seven
                ' places.
                If Not (Year(DateRangeStore.StartDate) = Year(dtmClosingForward)) And (Month(DateRangeStore.StartDate) = 12 And Month(dtmClosingForward) = 1) Then
                    dr("accrual_kb") = 0
                    dr("ccdc_inc_kb") = 0
                    dr("asset_depreciation_inc_kb") = 0
                    dr("hosting_kb") = 0
                    dr("transfer_pay_kb") = 0
                    dr("end_of_month_exchange_kb") = 0
                    dr("difference_exchange_kb") = 0
                Else
                    dr("accrual_kb") = Math.Round(ImeHelper.ToDoubleOrZero(dr1("accrual_kb")), 4)
                    dr("ccdc_inc_kb") = Math.Round(ImeHelper.ToDoubleOrZero(dr1("ccdc_inc_kb")), 4)
                    dr("asset_depreciation_inc_kb") = Math.Round(ImeHelper.ToDoubleOrZero(dr1("asset_depreciation_inc_kb")), 4)
                    dr("hosting_kb") = Math.Round(ImeHelper.ToDoubleOrZero(dr1("hosting_kb")), 4)
                    dr("transfer_pay_kb") = Math.Round(ImeHelper.ToDoubleOrZero(dr1("transfer_pay_kb")), 4)
                    dr("end_of_month_exchange_kb") = Math.Round(ImeHelper.ToDoubleOrZero(dr1("end_of_month_exchange_kb")), 7)
                    dr("difference_exchange_kb") = Math.Round(ImeHelper.ToDoubleOrZero(dr1("difference_exchange_kb")), 7)
                End If
                dt1.Rows.Add(dr)
                intVoucherForward = intVoucherForward + 1
            Next
            da1.Update(dt1)

            'đánh dấu khoá sổ cuối kỳ
            strSQL = "SELECT * FROM GLVoucher WHERE account_period_uid = " & DateRangeStore.StartDate.ToString("") & ""
            da = New OleDbDataAdapter(strSQL, cnn)
            ImeHelper.ConfigureAdapterCommands(da, strSQL, cnn, trn)
            Dim dt2 As DataTable = New DataTable
            da.Fill(dt2)
            ' Only the first voucher row of the period gets reclose_forward set. With no rows this
            ' throws, and the Catch rolls back the inserted periods.
            dt2.Rows(0)("reclose_forward") = True
            da.Update(dt2)
            ' The commit covers both the period inserts and the flag update. The refresh calls
            ' after it run only once both writes have succeeded.
            trn.Commit()
            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(303, DateRangeStore.StartDate.ToString(""), ""))
            DatabaseService.RunStartupChecks()
            WorkspaceHelpers.NavigationForm.SetCompanyNamePeriodOnTitle()
            CacheRefresher.ShowAllChildInfoOnMyQue()
            WorkspaceHelpers.HideWaiting()
            MsgBox(AuditLog.FormatRecordText(192, DateRangeStore.StartDate.ToString("") & " - " & DateRangeStore.EndDate.ToString(""), ""), MsgBoxStyle.Information, DatabaseModule.Title)
            Me.Close()
        Catch
            Try
                ' Rollback sits in its own Try because it throws if the failure came after Commit
                ' or if the transaction is already unusable.
                trn.Rollback()
            Catch

            End Try
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".Create account period", MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try
        WorkspaceHelpers.HideWaiting()
    End Sub


    Private Sub frmGLCloseCurrentPeriod_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the HTML help file. F2 toggles the report type and closes forms through
        ' WorkspaceHelpers.
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            ' Any language-switch failure is ignored, so a missing translation never stops the
            ' form from loading.
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

End Class
