' Builds a foreign-exchange adjustment voucher from a per-currency rate grid. Load fills the grid
' from the table named by NumberSpeller.LastStatus, and only its "Running" column can be edited.
' On OK, CheckValid runs first, then per-currency differences are computed and netted into one
' balancing line, and the voucher header and ledger lines are written in a single transaction.
' After the commit, the voucher is optionally posted, the adjustment account is saved to
' GLAdjustExcSys, and GLOriginalFinanceReport is optionally rewritten. GetExchangeRateByID reads
' the live grid, so it only works while the form and its rows are loaded. Option Compare Text
' makes every string comparison here case-insensitive, including the currency-ID match and the
' "Running" column-name checks.
Option Compare Text

Imports System.Data.OleDb
Imports AppConfig
Imports AppData
Imports AppData2
Imports Configuration
Imports DataConversion
Imports Helpers
Imports Logging
Imports NumberSpelling
Imports Security
Imports Status
Imports Text2
Imports Tracking

Public Class frmGLAdjustExchange

    ' Table and column names of the exchange-adjustment voucher, named as they are called.
    Private Class gc_TableName
        Public Const AccountMaster As String = "AccountMaster"
        Public Const GLAdjustExcSys As String = "GLAdjustExcSys"
        Public Const GLOriginalFinanceReport As String = "GLOriginalFinanceReport"
        Public Const GLTemp As String = "GLTemp"
        Public Const GeneralLedger As String = "GeneralLedger"
    End Class
    ''' <summary>
    ''' Columns of the voucher header table; the in-memory header row and the row inserted inside
    ''' the transaction both use these names.
    ''' </summary>
    Private Class gc_AccountMaster
        Public Const BillNo As String = "BillNo"
        Public Const CreatedDate As String = "CreatedDate"
        Public Const Forex As String = "Forex"
        Public Const OutStandingStatus As String = "OutStandingStatus"
        Public Const Posted As String = "Posted"
        Public Const PostedDate As String = "PostedDate"
        Public Const PostedType As String = "PostedType"
        Public Const Rate As String = "Rate"
        Public Const ReasonCode As String = "ReasonCode"
        Public Const Transfered As String = "Transfered"
        Public Const VoucherNo As String = "VoucherNo"
    End Class
    Private Class gc_GeneralLedger
        Public Const Amount As String = "Amount"
        Public Const AmountMapCredit As String = "AmountMapCredit"
        Public Const AmountMapDebit As String = "AmountMapDebit"
        Public Const BillNo As String = "BillNo"
        Public Const ColumnOrder As String = "ColumnOrder"
        Public Const CreatedDate As String = "CreatedDate"
        Public Const CreditAccount As String = "CreditAccount"
        Public Const CreditObjectID As String = "CreditObjectID"
        Public Const DebitAccount As String = "DebitAccount"
        Public Const DebitObjectID As String = "DebitObjectID"
        Public Const ExchangeRate3 As String = "ExchangeRate3"
        Public Const StrDigest As String = "StrDigest"
    End Class
    ''' <summary>
    ''' The ExchangeRate1 and AmountCurrency names are only read from rows of the revaluation query.
    ''' The other names describe the staging table built from GLTemp's schema, which is never saved
    ''' back to GLTemp.
    ''' </summary>
    Private Class gc_GLTemp
        Public Const Amount As String = "Amount"
        Public Const AmountCurrency As String = "AmountCurrency"
        Public Const AmountMapCredit As String = "AmountMapCredit"
        Public Const AmountMapDebit As String = "AmountMapDebit"
        Public Const BillNo As String = "BillNo"
        Public Const ColumnOrder As String = "ColumnOrder"
        Public Const CreditAccount As String = "CreditAccount"
        Public Const CreditObjectID As String = "CreditObjectID"
        Public Const DebitAccount As String = "DebitAccount"
        Public Const DebitObjectID As String = "DebitObjectID"
        Public Const ExchangeRate1 As String = "ExchangeRate1"
        Public Const ExchangeRate3 As String = "ExchangeRate3"
        Public Const StrDigest As String = "StrDigest"
    End Class
    ''' <summary>
    ''' InsertOriginalTable overwrites this column of every report row with the rate that
    ''' GetExchangeRateByID returns for it.
    ''' </summary>
    Private Class gc_GLOriginalFinanceReport
        Public Const CurrencyID As String = "CurrencyID"
    End Class
    Private Class gc_GLAdjustExcSys
        Public Const AdjustCodeExchange As String = "AdjustCodeExchange"
    End Class

    ''' <summary>
    ''' The grid edits are saved on every close, including the one after a successful OK.
    ''' </summary>
    Private Sub frmGLAdjustExchange_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
        WorkspaceHelpers.SaveGridEdits(Me, Me.dgvDataList)
    End Sub

    ''' <summary>
    ''' Errors while loading the button images or centering the buttons are ignored, so the form
    ''' still opens. If one image file is missing, the centering calls after it are skipped as well.
    ''' This form is added to frmMDI.mFormList only at the very end of Load.
    ''' </summary>
    Private Sub frmGLAdjustExchange_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.btnCancel.Image = Image.FromFile(Application.StartupPath & "/Resources/Images/Button/btnCancel.ico")
            Me.btnOK.Image = Image.FromFile(Application.StartupPath & "/Resources/Images/Button/btnOK.ico")
            Me.btnChangeCode.Image = Image.FromFile(Application.StartupPath & "/Resources/Images/Button/btnChange.bmp")
            Me.pbWindow.Image = Image.FromFile(Application.StartupPath & "/Resources/Images/Icon/iconGLMapping.bmp")
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {Me.btnOK, Me.btnCancel})
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {Me.labelOK, Me.labelCancel})
        Catch
        End Try
        'Doi voi tung khoan muc
        Dim strSQL As String
        ' The same NumberSpeller.LastStatus value that names this table becomes the credit account
        ' of the balancing line in btnOK_Click.
        strSQL = "SELECT * FROM " & NumberSpeller.LastStatus & ""
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(strSQL, DatabaseModule.OpenSysConn())
        Dim dt As New DataTable
        da.Fill(dt)
        Me.dgvDataList.DataSource = dt
        WorkspaceHelpers.StyleGridEditable(Me.dgvDataList)
        WorkspaceHelpers.FormatGridColumns(Me, Me.dgvDataList)
        ' Users cannot add rows, so every grid row comes from the loaded table, and CheckValid and
        ' GetExchangeRateByID only ever see those rows.
        Me.dgvDataList.AllowUserToAddRows = False
        Me.dgvDataList.AllowUserToOrderColumns = False
        Me.dgvDataList.AlternatingRowsDefaultCellStyle = Nothing
        For Each dc As DataGridViewColumn In Me.dgvDataList.Columns
            ' Only "Running" stays editable; it holds the rate for each currency, which CheckValid
            ' checks and GetExchangeRateByID returns.
            If dc.Name <> "Running" Then
                dc.ReadOnly = True
            Else
                dc.ReadOnly = False
            End If
        Next

        ' The text ends with the year and month of the start date; the month is not zero-padded,
        ' so month 3 gives "3", not "03". This text becomes the Forex of the header and the
        ' StrDigest of every ledger line.
        Me.strDigest.Text = AuditLog.FormatRecordText(441, "", "") & " " & Year(DateRangeStore.StartDate) & " - " & Month(DateRangeStore.StartDate)
        'Cac muc khac deu dang su dung chung
        strSQL = ""
        da = New OleDbDataAdapter(strSQL, DatabaseModule.OpenSysConn())
        dt = New DataTable
        da.Fill(dt)
        ' Only the first row prefills the account code. With no rows the box stays empty, and
        ' CheckValid stops at its empty-code check.
        If dt.Rows.Count > 0 Then
            Me.txtGLAdjustExchangeCode.Text = ImeHelper.ToStringOrEmpty(dt.Rows(0)(""))
        End If
        Call ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()
        ' Registration happens last, so the form is listed only after the grid and texts are
        ' ready.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub frmGLAdjustExchange_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Call WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        ' Language or grid-format errors are ignored, so a relabel attempt never blocks the form.
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
            WorkspaceHelpers.FormatGridColumns(Me, Me.dgvDataList)
        Catch
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The steps run in this order: validate, get a voucher number, stage the header and lines in
    ''' memory, write both in one transaction, then do the follow-up work that is not part of the
    ''' transaction. Nothing reaches the database before the transaction starts.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click
        If Not CheckValid() Then
            Call WorkspaceHelpers.HideWaiting()
            Exit Sub
        End If
        Call WorkspaceHelpers.ShowWaiting("MsgProc")
        Call WorkspaceHelpers.ShowWaiting("")

        Dim strBillNo As String = VoucherDb.GenerateVoucherNumber(DateRangeStore.StartDate)
        ' An empty voucher number shows message 143 and stops before any data is staged or
        ' written.
        If Len(strBillNo) = 0 Then
            Call WorkspaceHelpers.HideWaiting()
            MsgBox(AuditLog.FormatRecordText(143, "", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
            Exit Sub
        End If
        Call WorkspaceHelpers.ShowWaiting("MsgCreateBill")
        '0. Them bo phieu
        Dim strSQL As String = "SELECT * FROM " & gc_TableName.AccountMaster & " WHERE 1=2"
        Dim daBill As OleDbDataAdapter = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        Dim dtBill As New DataTable
        daBill.Fill(dtBill)
        'Them bo phieu
        dtBill.Clear()
        Dim dr As DataRow = dtBill.NewRow
        dr(gc_AccountMaster.BillNo) = strBillNo
        dr("") = DateRangeStore.EndDate
        dr(gc_AccountMaster.PostedDate) = DateRangeStore.StartDate
        dr(gc_AccountMaster.Forex) = Me.strDigest.Text
        dr(gc_AccountMaster.Rate) = 0
        dr(gc_AccountMaster.Transfered) = False
        dr(gc_AccountMaster.Posted) = True
        dr(gc_AccountMaster.OutStandingStatus) = False
        ' ReasonCode, VoucherNo and PostedType are not set on this row, so the copy inside the
        ' transaction carries whatever a new row holds by default.
        dr(gc_AccountMaster.CreatedDate) = RecordLookup.FilterValue
        dtBill.Rows.Add(dr)
        ' The header row lives only in dtBill until the transaction copies it into a fresh table;
        ' CreatedDate is replaced with Now at that point.
        dtBill.AcceptChanges()
        '1. Them chi tiet so cai
        Call WorkspaceHelpers.ShowWaiting("MsgCreateGLTransaction")
        Dim strUpdateSQL As String = ""
        ' Joins the CurrencyID of every grid row into one list for the revaluation query.
        ' CheckValid has already ensured that at least one row exists.
        For Each row As DataGridViewRow In dgvDataList.Rows
            strUpdateSQL = strUpdateSQL & "" & row.Cells("CurrencyID").Value & ""
        Next
        ' Drops the final character of the joined list.
        strUpdateSQL = TextHelper.Left(strUpdateSQL, Len(strUpdateSQL) - 1)
        Dim BillExchange As Double = 0
        'sua phan hach toan chenh lech thanh 1 but toan
        Dim daBillRate As OleDbDataAdapter = New OleDbDataAdapter("SELECT * FROM " & gc_TableName.GLTemp & " WHERE 1=2", DatabaseModule.OpenUseConn())
        Dim dtBillRate As New DataTable
        daBillRate.Fill(dtBillRate)
        dtBillRate.Clear()
        ' Runs on the system connection with the currency list and start date. Each result row
        ' supplies the accounts, ExchangeRate1 and AmountCurrency used below.
        Dim daKQDanhGia As OleDbDataAdapter = New OleDbDataAdapter("" & strUpdateSQL & "" & DateRangeStore.StartDate.ToString("") & "", DatabaseModule.OpenSysConn())
        Dim dtKQDanhGia As New DataTable
        daKQDanhGia.Fill(dtKQDanhGia)
        For Each row As DataRow In dtKQDanhGia.Rows
            Dim drTMP As DataRow = dtBillRate.NewRow
            drTMP(gc_GLTemp.BillNo) = strBillNo
            drTMP(gc_GLTemp.StrDigest) = Me.strDigest.Text
            drTMP(gc_GLTemp.DebitAccount) = row(gc_GLTemp.DebitAccount)
            drTMP(gc_GLTemp.CreditAccount) = row(gc_GLTemp.CreditAccount)
            drTMP(gc_GLTemp.DebitObjectID) = DBNull.Value
            drTMP(gc_GLTemp.CreditObjectID) = DBNull.Value
            ' The rate comes from the grid, or is 1 when the currency is not listed there.
            drTMP(gc_GLTemp.ExchangeRate3) = GetExchangeRateByID(CStr(row!CurrencyID))
            ' For example, ExchangeRate1 100 at grid rate 23.5 against AmountCurrency 2300 gives
            ' 2350 - 2300 = 50, a debit of 50. With AmountCurrency 2400 the result is -50, a
            ' credit of 50. BillExchange accumulates the signed values.
            Dim NewAmount As Double = Math.Round((ImeHelper.ToDoubleOrZero(row(gc_GLTemp.ExchangeRate1)) * drTMP.Item(gc_GLTemp.ExchangeRate3)) - ImeHelper.ToDoubleOrZero(row(gc_GLTemp.AmountCurrency)), 2)
            BillExchange = BillExchange + NewAmount
            ' A difference of exactly zero takes the credit branch with a credit of 0, and the
            ' cleanup loop then removes that row.
            If NewAmount > 0 Then
                drTMP(gc_GLTemp.AmountMapDebit) = NewAmount
                drTMP(gc_GLTemp.AmountMapCredit) = DBNull.Value
            Else
                drTMP(gc_GLTemp.AmountMapDebit) = DBNull.Value
                drTMP(gc_GLTemp.AmountMapCredit) = (0 - NewAmount)
            End If
            drTMP(gc_GLTemp.ColumnOrder) = 0
            dtBillRate.Rows.Add(drTMP)
        Next
        ' Accepting first leaves every row Unchanged, so Delete in the next loop only marks rows
        ' as deleted instead of removing them from the collection being enumerated.
        dtBillRate.AcceptChanges()

        For Each row As DataRow In dtBillRate.Rows
            ' A row whose absolute debit plus credit is below ZERO_PRECISION has nothing to post
            ' and is dropped.
            If Math.Abs(ImeHelper.ToDoubleOrZero(row(gc_GLTemp.AmountMapDebit))) + Math.Abs(ImeHelper.ToDoubleOrZero(row(gc_GLTemp.AmountMapCredit))) < DatabaseModule.ZERO_PRECISION Then
                row.Delete()
            Else
                ' Every remaining line is moved to one side, and the sign now shows the direction.
                ' For example, lines +50 and -20 net to +30, so the debit 50 becomes a credit of
                ' -50 and the credit 20 stays. With -50 and +20 the net is -30, so the credit 50
                ' becomes a debit of -50.
                If BillExchange > 0 Then
                    If ImeHelper.ToDoubleOrZero(row(gc_GLTemp.AmountMapDebit)) <> 0 Then
                        row(gc_GLTemp.AmountMapCredit) = 0 - row(gc_GLTemp.AmountMapDebit)
                        row(gc_GLTemp.AmountMapDebit) = DBNull.Value
                    End If
                Else
                    If ImeHelper.ToDoubleOrZero(row(gc_GLTemp.AmountMapCredit)) <> 0 Then
                        row(gc_GLTemp.AmountMapDebit) = 0 - row(gc_GLTemp.AmountMapCredit)
                        row(gc_GLTemp.AmountMapCredit) = DBNull.Value

                    End If
                End If
            End If

        Next
        ' This drops the rows marked deleted, so only lines to post remain.
        dtBillRate.AcceptChanges()
        ' If every difference was below precision, message 450 is shown and nothing is written;
        ' the staged header is discarded.
        If dtBillRate.Rows.Count = 0 Then
            Call WorkspaceHelpers.HideWaiting()
            MsgBox(AuditLog.FormatRecordText(450, "", ""), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, DatabaseModule.Title)
            Exit Sub
        End If
        ' The balancing line debits the account code from the text box and credits
        ' NumberSpeller.LastStatus. Its ColumnOrder is 1, against 0 for the detail lines.
        Dim drBill As DataRow = dtBillRate.NewRow
        drBill(gc_GLTemp.BillNo) = strBillNo
        drBill(gc_GLTemp.StrDigest) = Me.strDigest.Text
        drBill(gc_GLTemp.DebitAccount) = Me.txtGLAdjustExchangeCode.Text
        drBill(gc_GLTemp.CreditAccount) = NumberSpeller.LastStatus
        drBill(gc_GLTemp.ColumnOrder) = 1
        ' A net of +30 puts 30 in both AmountMapDebit and AmountMapCredit. A net of -30, or a net
        ' of zero, puts the negated net in both ObjectID columns and leaves the amount maps null.
        ' Amount holds the absolute net in both cases.
        If BillExchange > 0 Then
            drBill(gc_GLTemp.DebitObjectID) = DBNull.Value
            drBill(gc_GLTemp.CreditObjectID) = DBNull.Value
            drBill(gc_GLTemp.AmountMapDebit) = BillExchange
            drBill(gc_GLTemp.AmountMapCredit) = BillExchange
        Else
            drBill(gc_GLTemp.DebitObjectID) = (0 - BillExchange)
            drBill(gc_GLTemp.CreditObjectID) = (0 - BillExchange)
            drBill(gc_GLTemp.AmountMapDebit) = DBNull.Value
            drBill(gc_GLTemp.AmountMapCredit) = DBNull.Value
        End If
        drBill(gc_GLTemp.Amount) = Math.Abs(BillExchange)
        dtBillRate.Rows.Add(drBill)
        dtBillRate.AcceptChanges()
        '2. Cap nhat bang gia
        Call WorkspaceHelpers.ShowWaiting("MsgUpdatePriceTable")
        Dim cn As OleDbConnection
        Dim trn As OleDbTransaction
        Try
            ' If the connection or the transaction cannot be opened, the error is logged and the
            ' method returns with nothing written.
            cn = DatabaseModule.OpenSysConn()
            trn = cn.BeginTransaction
        Catch
            Call WorkspaceHelpers.HideWaiting()
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ": btnOK_Click()", MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try
        Try
            '1. Them chung tu
            Dim strBillSQL As String = "SELECT * FROM " & gc_TableName.AccountMaster & " WHERE 1=2"
            Dim daB As OleDbDataAdapter = New OleDbDataAdapter(strBillSQL, cn)
            ' The adapter is given both cn and trn; OleDb rejects commands on a connection with a
            ' pending transaction unless they are enlisted in that transaction.
            Call ImeHelper.ConfigureAdapterCommands(daB, strBillSQL, cn, trn)
            Dim dtB As New DataTable
            daB.Fill(dtB)
            Dim drAddBill As DataRow = dtBill.Rows(0)
            Dim drB As DataRow = dtB.NewRow
            drB(gc_AccountMaster.BillNo) = drAddBill(gc_AccountMaster.BillNo)
            drB(gc_AccountMaster.PostedDate) = drAddBill(gc_AccountMaster.PostedDate)
            drB(gc_AccountMaster.Forex) = drAddBill(gc_AccountMaster.Forex)
            drB(gc_AccountMaster.Rate) = drAddBill(gc_AccountMaster.Rate)
            drB(gc_AccountMaster.Transfered) = drAddBill(gc_AccountMaster.Transfered)
            drB(gc_AccountMaster.Posted) = drAddBill(gc_AccountMaster.Posted)
            drB(gc_AccountMaster.OutStandingStatus) = drAddBill(gc_AccountMaster.OutStandingStatus)
            drB(gc_AccountMaster.CreatedDate) = Now
            drB(gc_AccountMaster.ReasonCode) = drAddBill(gc_AccountMaster.ReasonCode)
            drB(gc_AccountMaster.VoucherNo) = drAddBill(gc_AccountMaster.VoucherNo)
            drB(gc_AccountMaster.PostedType) = drAddBill(gc_AccountMaster.PostedType)
            dtB.Rows.Add(drB)
            ' The header is inserted before the ledger lines. Both are committed together, and any
            ' exception before the commit rolls both back in the outer Catch.
            daB.Update(dtB)

            '2. Them GLTransaction
            Dim strDetailSQL As String = "SELECT * FROM " & gc_TableName.GeneralLedger & " WHERE 1=2"
            Dim daD As OleDbDataAdapter = New OleDbDataAdapter(strDetailSQL, cn)
            Call ImeHelper.ConfigureAdapterCommands(daD, strDetailSQL, cn, trn)
            Dim dtD As New DataTable
            daD.Fill(dtD)
            ' Reuses dr from the header step; the rows here are the surviving staged lines plus
            ' the balancing line.
            For Each dr In dtBillRate.Rows
                Dim drD As DataRow = dtD.NewRow
                drD(gc_GeneralLedger.BillNo) = dr.Item(gc_GLTemp.BillNo)
                drD(gc_GeneralLedger.StrDigest) = dr.Item(gc_GLTemp.StrDigest)
                drD(gc_GeneralLedger.DebitAccount) = dr.Item(gc_GLTemp.DebitAccount)
                drD(gc_GeneralLedger.CreditAccount) = dr.Item(gc_GLTemp.CreditAccount)
                drD(gc_GeneralLedger.DebitObjectID) = dr.Item(gc_GLTemp.DebitObjectID)
                drD(gc_GeneralLedger.CreditObjectID) = dr.Item(gc_GLTemp.CreditObjectID)
                drD(gc_GeneralLedger.AmountMapDebit) = dr.Item(gc_GLTemp.AmountMapDebit)
                drD(gc_GeneralLedger.AmountMapCredit) = dr.Item(gc_GLTemp.AmountMapCredit)
                drD(gc_GeneralLedger.ExchangeRate3) = dr.Item(gc_GLTemp.ExchangeRate3)
                drD(gc_GeneralLedger.Amount) = dr.Item(gc_GLTemp.Amount)
                ' ColumnOrder from the staging rows is not copied, so every ledger line is written
                ' with 0, including the balancing line.
                drD(gc_GeneralLedger.ColumnOrder) = 0
                drD("") = 0
                drD(gc_GeneralLedger.CreatedDate) = Now
                dtD.Rows.Add(drD)
            Next
            daD.Update(dtD)
            trn.Commit()
            '3. Bang gia
            Try
                ' Posting runs only when the box is checked and RecordLookup contains
                ' GeneralLedger. The ledger is rebuilt only after activation succeeds, and either
                ' failure shows a message without stopping the later steps.
                If Me.labelAutoPost.Checked AndAlso RecordLookup.ContainsValue(gc_TableName.GeneralLedger) Then
                    Call WorkspaceHelpers.ShowWaiting("MsgPostBill")
                    If Not DatabaseService.ActivateRecord(strBillNo) Then
                        Call WorkspaceHelpers.HideWaiting()
                        MsgBox(AuditLog.FormatRecordText(204, strBillNo, ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                    ElseIf Not DatabaseService.RebuildRecordLedger(strBillNo) Then
                        Call WorkspaceHelpers.HideWaiting()
                        MsgBox(AuditLog.FormatRecordText(145, strBillNo, ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                    End If
                End If
                Call WorkspaceHelpers.ShowWaiting("MsgUpdateAdjustCurrencyName")
                strSQL = "SELECT * FROM " & gc_TableName.GLAdjustExcSys & ""
                Dim daSys As OleDbDataAdapter = New OleDbDataAdapter(strSQL, DatabaseModule.OpenSysConn())
                ' The command builder derives the UPDATE from the SELECT, so the table needs a key
                ' for the save to work.
                Dim cb As New OleDbCommandBuilder(daSys)
                Dim dtSys As New DataTable
                daSys.Fill(dtSys)
                ' Only the first row stores the account code, and Load reads it back the same way.
                ' With no rows, Update has nothing to write.
                If dtSys.Rows.Count > 0 Then
                    dtSys.Rows(0)(gc_GLAdjustExcSys.AdjustCodeExchange) = Me.txtGLAdjustExchangeCode.Text
                End If
                daSys.Update(dtSys)
                'active adjust original report
                If labelAdjustOriginalTable.Checked Then
                    Call WorkspaceHelpers.ShowWaiting("MsgUpdateGLOriginalReport")
                    ' Its Boolean result is not checked, and it logs its own errors.
                    Call InsertOriginalTable()
                End If
                'Cac nghiep vu tac dong lien quan
                Call UsageTelemetry.LogUsage(AuditLog.FormatRecordText(440, CStr(DateRangeStore.StartDate) & " - " & CStr(DateRangeStore.EndDate), ""))
                Call WorkspaceHelpers.HideWaiting()
                MsgBox(AuditLog.FormatRecordText(451, strBillNo, ""), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                ' Closing runs FormClosing, which saves the grid edits and removes the form from
                ' mFormList.
                Me.Close()
            Catch
            End Try
        Catch
            ' A failed rollback is ignored so that the logging below still runs.
            Try
                trn.Rollback()
            Catch
            End Try
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ": btnOK_Click()", MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try
        Call WorkspaceHelpers.HideWaiting()
    End Sub

    ' Purpose      : Update original report
    ' 
    ' Inputs       : None
    ' Outputs      : None
    Private Function InsertOriginalTable() As Boolean
        Try
            Dim strSQL As String
            strSQL = "SELECT * FROM " & gc_TableName.GLOriginalFinanceReport & ""
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(strSQL, DatabaseModule.OpenSysConn())
            Dim cb As New OleDbCommandBuilder(da)
            Dim dt As New DataTable
            da.Fill(dt)
            ' Each report row's CurrencyID value is looked up in the grid and replaced by the rate
            ' found, or by 1 when it is not listed.
            For Each dr As DataRow In dt.Rows
                dr(gc_GLOriginalFinanceReport.CurrencyID) = GetExchangeRateByID(CStr(dr.Item(gc_GLOriginalFinanceReport.CurrencyID)))
            Next
            da.Update(dt)
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ": InsertOriginalTable()", MessageBoxIcon.Exclamation, False)
        End Try
    End Function

    ' Purpose      : Active exchange rate
    ' 
    ' Inputs       : currency id
    ' Outputs      : rate entered in the grid, or 1 if the currency is not listed
    Private Function GetExchangeRateByID(ByVal strCurrencyID As String) As Double
        Try
            ' This is a linear scan that returns the first matching row; the match ignores case
            ' because of Option Compare Text.
            For Each row As DataGridViewRow In dgvDataList.Rows
                If strCurrencyID = row.Cells("CurrencyID").Value Then
                    ' The cell value is converted to Double on return. A value that cannot be
                    ' converted throws, which is logged and gives 1.
                    Return row.Cells("Running").Value
                End If
            Next
            Return 1
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ": GetExchangeRateByID", MessageBoxIcon.Exclamation, False)
            Return 1
        End Try
    End Function

    Private Function CheckValid() As Boolean
        Try
            Try
                ' Committing the pending cell edit first ensures a rate still being typed is
                ' included in the cell values checked below. Any failure rejects silently.
                Me.dgvDataList.EndEdit()
                Me.Validate()
            Catch
                Return False
            End Try
            'Kiem tra so tai khoan truoc
            If txtGLAdjustExchangeCode.TextLength = 0 Then
                MsgBox(AuditLog.FormatRecordText(481, "", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                Me.btnChangeCode.Focus()
                Return False
            ElseIf Not DatabaseHelper.CodeExists(Me.txtGLAdjustExchangeCode.Text) Then
                MsgBox(AuditLog.FormatRecordText(82, Me.txtGLAdjustExchangeCode.Text, ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                Me.txtGLAdjustExchangeCode.Focus()
                Return False
            ElseIf Not DatabaseHelper.IsDetailCode(Me.txtGLAdjustExchangeCode.Text) Then
                MsgBox(AuditLog.FormatRecordText(80, Me.txtGLAdjustExchangeCode.Text, ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                Me.txtGLAdjustExchangeCode.Focus()
                Return False
            End If
            If Me.dgvDataList.RowCount = 0 Then
                MsgBox(AuditLog.FormatRecordText(59, "", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                Me.btnCancel.Focus()
                Return False
            End If
            'Gan gia tri
            Dim strImportantColumnName As String = ""
            For Each row As DataGridViewRow In Me.dgvDataList.Rows
                ' The first row with a non-positive rate stops validation.
                If ImeHelper.ToDoubleOrZero(row.Cells("Running").Value) <= 0 Then
                    MessageBox.Show("Tỷ lệ ngoại tệ phải là số dương", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
                ' Collects the IDs of rows whose CurrencyID cell differs from their Running cell.
                ' When none differ, message 452 asks whether to continue.
                If row.Cells("CurrencyID").Value <> row.Cells("Running").Value Then
                    strImportantColumnName = strImportantColumnName & "" & row.Cells("CurrencyID").Value & ", "
                End If
            Next
            If Len(strImportantColumnName) = 0 Then
                If MsgBox(AuditLog.FormatRecordText(452, "", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo, DatabaseModule.Title) = MsgBoxResult.No Then Return False
            End If

            ' If DatabaseService reports an existing record for today, message 453 asks for
            ' confirmation; answering No cancels the OK.
            If DatabaseService.RecordExistsForToday() Then
                If MsgBox(AuditLog.FormatRecordText(453, "", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo, DatabaseModule.Title) = MsgBoxResult.No Then Return False
            End If
            Return True
        Catch
            AuditLog.FormatRecordText(Err.Number, Err.Description, Me.Name & "")
            Return False
        End Try
    End Function

    Private Sub btnChangeCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeCode.Click
        ' An empty result leaves the current code unchanged.
        Dim strCode As String = DatabaseHelper.PromptForGlCode(Me.txtGLAdjustExchangeCode.Text, Me)
        If strCode.Length > 0 Then Me.txtGLAdjustExchangeCode.Text = strCode
    End Sub
    Private Sub dgvDataList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvDataList.CellFormatting
        ' White marks the only editable column, matching the ReadOnly settings made in Load.
        If Me.dgvDataList.Columns(e.ColumnIndex).Name = "Running" Then
            e.CellStyle.BackColor = Color.White
        Else
            e.CellStyle.BackColor = Color.LightGray
        End If
    End Sub

    Private Sub dgvDataList_CellPainting(ByVal sender As Object, ByVal ev As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        Call WorkspaceHelpers.PaintGridHeader(sender, ev)
    End Sub

    ''' <summary>
    ''' One numeric-only filter is shared by the description box and the account code box.
    ''' </summary>
    Private Sub Decimal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strDigest.KeyPress, txtGLAdjustExchangeCode.KeyPress
        Call WorkspaceHelpers.OnlyNumericKeyPress(e)
    End Sub

    Private Sub dgvDataList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        ' Handling the event suppresses the grid's default error dialog. Cancel keeps the invalid
        ' value from being committed, so a bad rate entry never reaches the cell.
        e.Cancel = True
    End Sub

    Private Sub txtGLAdjustExchangeCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGLAdjustExchangeCode.TextChanged
        ' The description shows the code, " - ", and the name that GetLookupName returns; an empty
        ' code clears it.
        If Me.txtGLAdjustExchangeCode.TextLength > 0 Then
            Me.txtCodeDescription.Text = Me.txtGLAdjustExchangeCode.Text & " - " & DatabaseHelper.GetLookupName(Me.txtGLAdjustExchangeCode.Text)
        Else
            Me.txtCodeDescription.Text = ""
        End If
    End Sub
End Class
