' Builds a closing voucher that moves the balances of one class of revenue and expense accounts
' into a single target account. Load prefills the account class and the target account from the
' code table, and it adds the form to the MDI parent's form list; FormClosing removes it again. OK
' (the button, its label or F1) first runs ChecknewRecord. It then gathers the nonzero balances
' for the chosen class into an in-memory table, adds balancing rows for the target account,
' assigns every row to debit or credit, and writes a GeneralF header plus GeneralD lines in one
' transaction. Auto-posting may follow only after the commit, and Option Compare Text makes string
' tests such as the CodeNo match case-insensitive.
Option Compare Text

Imports System.Data.OleDb

''' <summary>
''' 關閉損益的分錄
''' </summary>
Public Class frmGLCloseForwardProfit

    ''' <summary>
    ''' Undoes the Add at the end of Load, so the MDI parent's list holds only open forms.
    ''' </summary>
    Private Sub frmGLCloseForwardProfit_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmGLCloseForwardProfit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Image loading and centering share one empty Catch, so a missing image file also skips
        ' the centering steps after it, while the rest of Load still runs.
        Try
            btnExit.Image = Image.FromFile(Application.StartupPath & "\Images\cancel.bmp")
            btnOK.Image = Image.FromFile(Application.StartupPath & "\Images\ok.bmp")
            pbWindow.Image = Image.FromFile(Application.StartupPath & "\Images\General.png")

            Dim btnControls() As Control
            ReDim btnControls(1)
            btnControls(0) = btnOK
            btnControls(1) = btnExit
            Helpers.WorkspaceHelpers.CenterControlsHorizontally(btnControls)

            ' Buttons and their caption labels are centered as two separate groups; ReDim gives a
            ' fresh two-element array for the labels.
            ReDim btnControls(1)
            btnControls(0) = labelOK
            btnControls(1) = labelExit
            Helpers.WorkspaceHelpers.CenterControlsHorizontally(btnControls)

        Catch
        End Try

        ' The default digest is record text 137, then the year, then "M" and the month of the
        ' range start date; ChecknewRecord rebuilds the same text if the user clears the box.
        strDigest.Text = Logging.AuditLog.FormatRecordText(137, "Closing", "Closing") & " " & Year(Configuration.DateRangeStore.StartDate) & " M" & Month(Configuration.DateRangeStore.StartDate)


        Dim adap As OleDbDataAdapter
        Dim tb As DataTable
        Dim sql As String

        ' Only the first matching row prefills the boxes. With no match, focus goes to the class
        ' box so the user must fill it in.
        sql = "select * from GeneralCodeF, TableInfo where GeneralCodeF.CodeClass = TableInfo.CodeClass and Left(codetype, 7) = '收支科目'"
        adap = New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
        tb = New DataTable
        adap.Fill(tb)

        If tb.Rows.Count > 0 Then
            txtCodeClass.Text = DataConversion.ImeHelper.ToStringOrEmpty(tb.Rows(0)("CodeClass"))
            txtGLCloseRevenueCostCode.Text = DataConversion.ImeHelper.ToStringOrEmpty(tb.Rows(0)("GLCloseRevenueCostCode"))
            btnOK.Focus()
        Else
            txtCodeClass.Focus()
        End If


        ChangeInterfaceLanguage()
        Helpers.WorkspaceHelpers.HideWaiting()
        My.Forms.frmMDI.mFormList.Add(Me)

    End Sub

    ''' <summary>
    ''' F1 and F2 call the same handlers as OK and Exit, so the F1 path also goes through the full
    ''' validation.
    ''' </summary>
    Private Sub frmGLCloseForwardProfit_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.F1 Then
            btnOKClick(sender, e)
        ElseIf e.KeyCode = Keys.F2 Then
            btnExitClick(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Errors while applying the language are swallowed, so they never stop the form from loading.
    ''' </summary>
    Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, moving focus to the box at fault. The
    ''' target account must be non-empty, must exist and must be a detail account, not a header or
    ''' footer one. Any exception is logged and counts as failure, so OK then does nothing.
    ''' </summary>
    Private Function ChecknewRecord() As Boolean

        Try

            If strDigest.TextLength = 0 Then
                strDigest.Text = Logging.AuditLog.FormatRecordText(137, "Closing", "Closing") & " " & Year(Configuration.DateRangeStore.StartDate) & " M" & Month(Configuration.DateRangeStore.StartDate)
            End If

            If txtCodeClass.TextLength = 0 Then
                MsgBox(Logging.AuditLog.FormatRecordText(141, "請選擇關閉收支科目類別", "請選擇關閉收支科目類別"), vbExclamation, AppConfig.DatabaseModule.Title)
                txtCodeClass.Focus()
                Return False
            End If

            If DataConversion.ImeHelper.IsEmptyValue(txtGLCloseRevenueCostCode.Text) Then
                MsgBox(Logging.AuditLog.FormatRecordText(138, "請選擇代轉科目", "請選擇代轉科目"), vbExclamation, AppConfig.DatabaseModule.Title)
                txtGLCloseRevenueCostCode.Focus()
                Return False
            End If

            ' 檢查是否存在於數據庫內
            If Not Tracking.DatabaseHelper.CodeExists(txtGLCloseRevenueCostCode.Text) Then
                MsgBox(Logging.AuditLog.FormatRecordText(139, txtGLCloseRevenueCostCode.Text, "科目' in database. Please check again"), vbExclamation, AppConfig.DatabaseModule.Title)
                txtGLCloseRevenueCostCode.Focus()
                Return False
            End If

            If Not Tracking.DatabaseHelper.IsDetailCode(txtGLCloseRevenueCostCode.Text) Then
                MsgBox(Logging.AuditLog.FormatRecordText(140, txtGLCloseRevenueCostCode.Text, "科目' 錯誤, 該科目為表頭或表尾科目"), vbExclamation, AppConfig.DatabaseModule.Title)
                txtGLCloseRevenueCostCode.Focus()
                Return False
            End If

            ' The last gate refuses when RecordExistsForToday is true; its message says the page
            ' is only for the last month of the prior year.
            If AppData2.DatabaseService.RecordExistsForToday() Then
                MsgBox(Logging.AuditLog.FormatRecordText(133, "現屬新一年度開始期, 這頁只在前一年度的最後月份使用。", _
                             "Now is the beginning of new year. This page is only used in the end of last year."), _
                             MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Return False
            End If

            Return True
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & " ChecknewRecord()", MessageBoxIcon.Exclamation, False)
            Return False
        End Try

    End Function

    Private Sub btnExitClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit.Click, labelExit.Click
        Me.Close()
    End Sub

    Private Sub btnOKClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click, labelOK.Click

        Dim sql As String
        Dim tb As DataTable

        Dim adap As OleDbDataAdapter
        Dim adap2 As OleDbDataAdapter

        Dim sqlconn As OleDbConnection
        Dim trans As OleDbTransaction

        Dim accumRevenue As Double = 0
        Dim accumRevenuePositive As Double = 0
        Dim accumRevenueNegative As Double = 0

        Dim row As DataRow

        Dim tb2 As DataTable
        Dim WithDetail As Integer = 0

        If Not ChecknewRecord() Then Exit Sub

        Helpers.WorkspaceHelpers.ShowWaiting("正在搜查資料...")

        ' GeneralTemp is emptied, so the select below returns no rows and only gives tb2 its
        ' columns. tb2 is never written back and serves as scratch space in memory.
        sql = "delete * from GeneralTemp"
        FinanceCommands.SqlExecutor.SqlAction(sql, AppConfig.DatabaseModule.OpenUseConn())

        Helpers.WorkspaceHelpers.ShowWaiting("正在計算科目結餘...")

        accumRevenue = 0
        accumRevenuePositive = 0
        accumRevenueNegative = 0
        WithDetail = 0

        sql = "select * from GeneralTemp"
        adap2 = New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
        tb2 = New DataTable
        adap2.Fill(tb2)

        ' Accounts are picked by a ClosingDate equal to the range start date, written as a
        ' yyyy/MM/dd date literal.
        sql = "select * from GeneralCodeF where ClosingDate = #" & Configuration.DateRangeStore.StartDate.ToString("yyyy/MM/dd") & "#"
        adap = New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
        tb = New DataTable
        adap.Fill(tb)

        ' 定義 科目分類
        For Each row In tb.Rows
            ' An account belongs to the chosen class when the lookup number of its CodeClass
            ' equals the number in txtCodeClass.
            If Tracking.DatabaseHelper.GetLookupNumber(CStr(row("CodeClass"))) = CInt(txtCodeClass.Text) Then
                ' Balances within ZERO_PRECISION are skipped and add neither a line nor a count.
                If Math.Abs(row("CLBal")) > AppConfig.DatabaseModule.ZERO_PRECISION Then
                    Dim r As DataRow = tb2.NewRow
                    r("CodeNo") = row("CodeNo")
                    ' Each line reverses the account's balance so the voucher brings it to zero: a
                    ' CLBal of 500 becomes -500, and one of -200 becomes 200.
                    r("CLBal") = -1 * DataConversion.ImeHelper.ToDoubleOrZero(row("CLBal"))
                    ' LastBal here is minus the absolute reversed balance times the source
                    ' LastBal; it later sets the Period ratio of the GeneralD line.
                    r("LastBal") = -1 * Math.Abs(r("CLBal")) * row("LastBal")
                    ' Accounts with a display text use it as the currency, take the rate from
                    ' QueryNumber and set TCLAmount to CLBal divided by that rate. Others get
                    ' LastStatus as the currency at rate 1, so TCLAmount equals CLBal. Each
                    ' balancing row below repeats this pattern.
                    If Tracking.DatabaseHelper.GetDisplayText(CStr(r("CodeNo"))) <> "" Then
                        r("Currency") = Tracking.DatabaseHelper.GetDisplayText(CStr(r("CodeNo")))
                        r("ExchangeRate") = NumberSpelling.NumberSpeller.QueryNumber(CStr(r("Currency")))
                        r("TCLAmount") = r("CLBal") / r("ExchangeRate")
                    Else
                        r("Currency") = NumberSpelling.NumberSpeller.LastStatus
                        r("ExchangeRate") = 1
                        r("TCLAmount") = r("CLBal")
                    End If

                    ' Totals are kept in CLBal, not TCLAmount. A zero CLBal still adds to the
                    ' count but to neither signed total.
                    accumRevenue += r("CLBal")

                    If r("CLBal") > 0 Then
                        accumRevenuePositive += r("CLBal")

                    ElseIf r("CLBal") < 0 Then
                        accumRevenueNegative += r("CLBal")
                    End If

                    WithDetail += 1
                    tb2.Rows.Add(r)
                End If
            End If
        Next

        tb2.AcceptChanges()

        ' With no qualifying account the run stops before a voucher number is taken or anything is
        ' written.
        If WithDetail = 0 Then
            Helpers.WorkspaceHelpers.HideWaiting()
            MsgBox(Logging.AuditLog.FormatRecordText(142, "現時無虧損科目可以倒轉過來, 所以不用記帳", "現時無虧損科目可以倒轉過來, 所以不用記帳"), vbInformation, AppConfig.DatabaseModule.Title)
            Exit Sub
        End If

        ' Continuing the example, lines of -500 and 200 give a positive total of 200, a negative
        ' total of -500 and a net of -300. Split mode adds target rows of -200 and 500; otherwise
        ' a single row of 300 is added. Either way CLBal sums to zero. Totals are rounded to 2
        ' places before negation, and a total within ZERO_PRECISION adds no row.
        If checkRevenueExpenseInDifferentRecord.Checked Then
            If Math.Abs(accumRevenuePositive) < AppConfig.DatabaseModule.ZERO_PRECISION Then
                ' do nothing
            Else
                Dim r As DataRow = tb2.NewRow
                r("CodeNo") = txtGLCloseRevenueCostCode.Text
                r("CLBal") = -1 * Math.Round(accumRevenuePositive, 2)
                If Tracking.DatabaseHelper.GetDisplayText(CStr(r("CodeNo"))) <> "" Then
                    r("Currency") = Tracking.DatabaseHelper.GetDisplayText(CStr(r("CodeNo")))
                    r("ExchangeRate") = NumberSpelling.NumberSpeller.QueryNumber(CStr(r("Currency")))
                    r("TCLAmount") = r("CLBal") / r("ExchangeRate")
                Else
                    r("Currency") = NumberSpelling.NumberSpeller.LastStatus
                    r("ExchangeRate") = 1
                    r("TCLAmount") = r("CLBal")
                End If

                ' InsertAt 0 puts the balancing rows first. The negative-total row is inserted
                ' later, so it ends up ahead of this one.
                tb2.Rows.InsertAt(r, 0)
            End If

            If Math.Abs(accumRevenueNegative) < AppConfig.DatabaseModule.ZERO_PRECISION Then
                ' do nothing
            Else
                Dim r As DataRow = tb2.NewRow
                r("CodeNo") = txtGLCloseRevenueCostCode.Text
                r("CLBal") = -1 * Math.Round(accumRevenueNegative, 2)
                If Tracking.DatabaseHelper.GetDisplayText(CStr(r("CodeNo"))) <> "" Then
                    r("Currency") = Tracking.DatabaseHelper.GetDisplayText(CStr(r("CodeNo")))
                    r("ExchangeRate") = NumberSpelling.NumberSpeller.QueryNumber(CStr(r("Currency")))
                    r("TCLAmount") = r("CLBal") / r("ExchangeRate")
                Else
                    r("Currency") = NumberSpelling.NumberSpeller.LastStatus
                    r("ExchangeRate") = 1
                    r("TCLAmount") = r("CLBal")
                End If

                tb2.Rows.InsertAt(r, 0)
            End If
        ElseIf Math.Abs(accumRevenue) < AppConfig.DatabaseModule.ZERO_PRECISION Then
            'do nothing
        Else
            Dim r As DataRow = tb2.NewRow
            r("CodeNo") = txtGLCloseRevenueCostCode.Text
            r("CLBal") = -1 * Math.Round(accumRevenue, 2)
            If Tracking.DatabaseHelper.GetDisplayText(CStr(r("CodeNo"))) <> "" Then
                r("Currency") = Tracking.DatabaseHelper.GetDisplayText(CStr(r("CodeNo")))
                r("ExchangeRate") = NumberSpelling.NumberSpeller.QueryNumber(CStr(r("Currency")))
                r("TCLAmount") = r("CLBal") / r("ExchangeRate")
            Else
                r("Currency") = NumberSpelling.NumberSpeller.LastStatus
                r("ExchangeRate") = 1
                r("TCLAmount") = r("CLBal")
            End If

            tb2.Rows.InsertAt(r, 0)
        End If

        tb2.AcceptChanges()
        Helpers.WorkspaceHelpers.ShowWaiting("正在製作關閉科目的分錄...")

        ' 定義 科目內的正負
        For Each row In tb2.Rows

            ' This matches any row with the target code, including a closed account that has that
            ' same code. The side follows the sign of TCLAmount: positive goes to debit, otherwise
            ' the negated amounts go to credit, so both sides hold non-negative values.
            If row("CodeNo") = txtGLCloseRevenueCostCode.Text Then
                ' 所有都變成減去
                If row("TCLAmount") > 0 Then
                    row("DRAmount") = row("CLBal")
                    row("TDRAmount") = row("TCLAmount")
                    row("CRAmount") = 0
                    row("TCRAmount") = 0
                Else
                    row("DRAmount") = 0
                    row("TDRAmount") = 0
                    row("CRAmount") = -1 * row("CLBal")
                    row("TCRAmount") = -1 * row("TCLAmount")
                End If

            ElseIf labelSameAsCode.Checked Then

                ' 跟關閉科目的正負相同
                If Tracking.DatabaseHelper.IsLookupEnabled(CStr(row("CodeNo"))) Then
                    ' In this mode the side follows IsLookupEnabled for the account, not the sign.
                    ' Enabled accounts put the negated amount in credit and others put the amount
                    ' in debit, so one side can hold a negative value.
                    row("DRAmount") = 0
                    row("TDRAmount") = 0
                    row("CRAmount") = -1 * row("CLBal")
                    row("TCRAmount") = -1 * row("TCLAmount")
                Else
                    row("DRAmount") = row("CLBal")
                    row("TDRAmount") = row("TCLAmount")
                    row("CRAmount") = 0
                    row("TCRAmount") = 0
                End If

            ElseIf labelAlwaysPositive.Checked Then

                ' The side follows the sign of CLBal, and the amount is negated when it goes to
                ' credit, so both columns stay non-negative.
                If row("CLBal") > 0 Then
                    row("DRAmount") = row("CLBal")
                    row("TDRAmount") = row("TCLAmount")
                    row("CRAmount") = 0
                    row("TCRAmount") = 0
                Else
                    row("DRAmount") = 0
                    row("TDRAmount") = 0
                    row("CRAmount") = -1 * row("CLBal")
                    row("TCRAmount") = -1 * row("TCLAmount")
                End If

            End If

        Next

        tb2.AcceptChanges()

        ' The voucher number is taken only after all amounts are computed. An empty number aborts
        ' the run with nothing written.
        Dim Vnumber As String = AppData.VoucherDb.GenerateVoucherNumber(Configuration.DateRangeStore.StartDate)
        If Len(Vnumber) = 0 Then
            Helpers.WorkspaceHelpers.HideWaiting()
            MsgBox(Logging.AuditLog.FormatRecordText(143, "數據有誤, 未能創建備單", "System is not able to create the voucher"), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            Exit Sub
        End If

        ' A failure to open the connection or begin the transaction is logged and ends the run
        ' before any insert.
        Try
            sqlconn = AppConfig.DatabaseModule.OpenUseConn()
            trans = sqlconn.BeginTransaction()
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & " btnOKClick()", MessageBoxIcon.Exclamation, False)
            Helpers.WorkspaceHelpers.HideWaiting()
            Exit Sub
        End Try

        Try

            'insert GeneralF
            sql = "select * from GeneralF where Vnumber = ''"
            ' The filter Vnumber = '' is there to load the table's columns for the new row;
            ' ConfigureAdapterCommands is given the transaction so that Update runs inside it.
            Dim adptGeneralF As New OleDbDataAdapter(sql, sqlconn)
            DataConversion.ImeHelper.ConfigureAdapterCommands(adptGeneralF, sql, sqlconn, trans)
            Dim tbGeneralF As New DataTable
            adptGeneralF.Fill(tbGeneralF)
            row = tbGeneralF.NewRow
            row("Vnumber") = Vnumber

            ' The header is dated at the range end, while CreationDate holds the range start. It
            ' is saved as audited and posted, with PostID from FilterValue and the current time as
            ' PostDate.
            row("GeneralDate") = Configuration.DateRangeStore.EndDate
            row("CreationDate") = Configuration.DateRangeStore.StartDate
            row("strDigest") = strDigest.Text
            row("TCLAmount") = 0
            row("Supervisor") = False
            row("Auditor") = True
            row("Posted") = True
            row("PostID") = Security.RecordLookup.FilterValue
            row("PostDate") = Now
            tbGeneralF.Rows.Add(row)
            adptGeneralF.Update(tbGeneralF)

            'insert GeneralD
            sql = "select * from GeneralD where Vnumber = ''"
            Dim adptGeneralD As New OleDbDataAdapter(sql, sqlconn)
            DataConversion.ImeHelper.ConfigureAdapterCommands(adptGeneralD, sql, sqlconn, trans)
            Dim tbGeneralD As New DataTable
            adptGeneralD.Fill(tbGeneralD)
            For Each rowx As DataRow In tb2.Rows
                row = tbGeneralD.NewRow
                row("Vnumber") = Vnumber
                row("strDigest") = strDigest.Text
                row("CodeNo") = rowx("CodeNo")
                row("Currency") = rowx("Currency")
                row("ExchangeRate") = rowx("ExchangeRate")
                ' Zero amounts are stored as DBNull, and transaction-currency amounts are rounded
                ' to 2 places.
                row("DRAmount") = DataConversion.ImeHelper.ZeroToDbNull(rowx("DRAmount"))
                row("TDRAmount") = DataConversion.ImeHelper.ZeroToDbNull(Math.Round(rowx("TDRAmount"), 2))
                row("CRAmount") = DataConversion.ImeHelper.ZeroToDbNull(rowx("CRAmount"))
                row("TCRAmount") = DataConversion.ImeHelper.ZeroToDbNull(Math.Round(rowx("TCRAmount"), 2))
                ' Each line's CLBal is the rounded sum of TDRAmount and TCRAmount. Only one of the
                ' two holds a nonzero value, so the sum equals that side's amount.
                row("CLBal") = Math.Round(DataConversion.ImeHelper.ToDoubleOrZero(row("TDRAmount")) + DataConversion.ImeHelper.ToDoubleOrZero(row("TCRAmount")), 2)
                row("LastBal") = DataConversion.ImeHelper.ToDoubleOrZero(rowx("LastBal"))

                ' Period is |(TDR + TCR) / LastBal| to 6 places; for example, TDR 300 with LastBal
                ' -150 gives 2. Balancing rows never set LastBal in tb2, and a LastBal within
                ' 0.000001 gives a Period of 0.
                If Math.Abs(row("LastBal")) > 0.000001 Then
                    row("Period") = Math.Round(Math.Abs((DataConversion.ImeHelper.ToNumberOrDefault(row("TDRAmount"), 0) + DataConversion.ImeHelper.ToNumberOrDefault(row("TCRAmount"), 0)) / row("LastBal")), 6)
                Else
                    row("Period") = 0
                End If

                row("CreationDate") = Now
                tbGeneralD.Rows.Add(row)
            Next
            adptGeneralD.Update(tbGeneralD)
            ' The commit comes before posting, so a later posting failure cannot undo the voucher.
            trans.Commit()

            ' Automatic post the record
            Try
                ' Posting needs the option checked and "GeneralJournalsPost" present in
                ' RecordLookup. RebuildRecordLedger runs only if ActivateRecord succeeds. A
                ' failure shows a message, but the flow still goes on to the usage log, the
                ' completion message and the close.
                If labelAutoPost.Checked Then
                    If Security.RecordLookup.ContainsValue("GeneralJournalsPost") Then
                        If Not AppData2.DatabaseService.ActivateRecord(Vnumber) Then
                            Helpers.WorkspaceHelpers.HideWaiting()
                            MsgBox(Logging.AuditLog.FormatRecordText(204, Vnumber, "Posting failure: the voucher cannot be posted because of authorization"), vbExclamation, AppConfig.DatabaseModule.Title)
                        ElseIf Not AppData2.DatabaseService.RebuildRecordLedger(Vnumber) Then
                            Helpers.WorkspaceHelpers.HideWaiting()
                            MsgBox(Logging.AuditLog.FormatRecordText(145, Vnumber, "Posting failure: the voucher cannot be posted because of authorization"), vbExclamation, AppConfig.DatabaseModule.Title)
                        End If
                    End If
                End If

                Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(305, CStr(Configuration.DateRangeStore.StartDate), "Adding general journal items in closing account entry, date:"))
                Helpers.WorkspaceHelpers.HideWaiting()
                MsgBox(Logging.AuditLog.FormatRecordText(144, Vnumber, "Completed creating entry."), vbInformation, AppConfig.DatabaseModule.Title)

                ' Any exception in this block is logged, and the voucher stays committed.
                Me.Close()
            Catch
                Helpers.WorkspaceHelpers.HideWaiting()
                Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & " btnOKClick()", MessageBoxIcon.Exclamation, False)
            End Try

        Catch
            ' Rollback has its own Try so that a failing rollback does not stop the logging below;
            ' the form stays open for another try.
            Try
                trans.Rollback()
            Catch
            End Try
            Helpers.WorkspaceHelpers.HideWaiting()
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & " btnOKClick() BeginTransaction()", MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try

        ' This is reached after the inner block ends, including after Me.Close on success.
        Helpers.WorkspaceHelpers.HideWaiting()

    End Sub

    Private Sub txtCodeClass_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodeClass.TextChanged
        ' The description shows the class number, then ", " and the name from GetValueByNumber;
        ' clearing the box clears it.
        If txtCodeClass.TextLength > 0 Then txtCodeClass_desc.Text = txtCodeClass.Text & ", " & Tracking.DatabaseHelper.GetValueByNumber(CInt(txtCodeClass.Text)) Else txtCodeClass_desc.Text = ""
    End Sub


    Private Sub txtGLCloseRevenueCostCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGLCloseRevenueCostCode.TextChanged
        ' The description shows the account code, then ", " and the name from GetLookupName;
        ' clearing the box clears it.
        If txtGLCloseRevenueCostCode.TextLength > 0 Then txtGLCloseRevenueCostCode_desc.Text = txtGLCloseRevenueCostCode.Text & ", " & Tracking.DatabaseHelper.GetLookupName(txtGLCloseRevenueCostCode.Text) Else txtGLCloseRevenueCostCode_desc.Text = ""
    End Sub

End Class
