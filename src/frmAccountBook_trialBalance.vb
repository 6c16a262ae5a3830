Option Compare Text
Imports System.Data.OleDb
Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging
Imports Tracking

''' <summary>
''' The trial balance of one month (panel 0302, from frmAccountBook_trialBalance_filter): for each
''' account of the chart (會計科目設定) down to the chosen code level, the opening balance, the
''' debits and credits of the month's voucher lines and the closing balance, each balance on its
''' debit or credit side; the last row totals the top-level accounts, so on balanced vouchers its
''' debit and credit columns agree.
''' </summary>
Public Class frmAccountBook_trialBalance

    ''' <summary>
    ''' Remembered settings that the Filter and Refresh buttons reuse; strStartDate stays "" until
    ''' CalcShowResult first runs.
    ''' </summary>
    Private strStartDate As String = ""
    Private intCodeGrade As Integer = 1
    Private strCurrency As String = frmAccountBook_generalLedger_filter.HomeCurrency

    ''' <summary>
    ''' strStartDate is the month as the filter lists it ("yyyy-MM"); strCurrency is the filter's
    ''' currency key, its home-currency key taking the home amounts of all lines.
    ''' </summary>
    Public Sub CalcShowResult(ByVal strStartDate As String, ByVal intCodeGrade As Integer, ByVal strCurrency As String)
        ' The settings are stored before computing, and SumLines reads strCurrency from the field,
        ' so this assignment must come first.
        Me.strStartDate = strStartDate
        Me.intCodeGrade = intCodeGrade
        Me.strCurrency = strCurrency
        txtPeriod.Text = strStartDate
        ' The home currency is shown as the text of record 180; any other currency is shown as its
        ' key.
        txtCurrency.Text = IIf(strCurrency = frmAccountBook_generalLedger_filter.HomeCurrency, AuditLog.FormatRecordText(180, "", ""), strCurrency)
        Try
            WorkspaceHelpers.StyleGridDefault(dgvDataList)
        Catch
        End Try

        ' Appending "-01" gives the first day of the month. dateTo is the first day of the next
        ' month and is excluded by SumLines, so lines dated on the month's last day still count,
        ' and December rolls over into January of the next year.
        Dim dateFrom As Date = CDate(strStartDate & "-01")
        Dim dateTo As Date = dateFrom.AddMonths(1)
        Dim table As New DataTable
        table.Columns.Add("Code", GetType(String))
        table.Columns.Add("Name", GetType(String))
        For Each column As String In New String() {"OpeningDebit", "OpeningCredit", "Debit", "Credit", "ClosingDebit", "ClosingCredit"}
            table.Columns.Add(column, GetType(Double))
        Next

        ' Reads chart accounts whose Class is at most the chosen grade, in code order. Grade 1
        ' therefore lists only the level-1 accounts.
        Dim adapter As New OleDbDataAdapter("SELECT [No], [科目] FROM 會計科目設定 WHERE [Class] <= ? ORDER BY [No]", DatabaseModule.OpenUseConn())
        adapter.SelectCommand.Parameters.AddWithValue("?", intCodeGrade)
        Dim accounts As New DataTable
        adapter.Fill(accounts)
        For Each account As DataRow In accounts.Rows
            Dim code As String = CStr(account("No"))
            Dim opening As Double
            ' For the home currency the opening balance comes from GetOpeningBalance. For another
            ' currency it is that currency's debits minus credits over all lines before dateFrom,
            ' starting from Date.MinValue.
            If strCurrency = frmAccountBook_generalLedger_filter.HomeCurrency Then
                opening = DatabaseHelper.GetOpeningBalance(code, dateFrom, True)
            Else
                Dim before() As Double = SumLines(code, Date.MinValue, dateFrom)
                opening = before(0) - before(1)
            End If
            Dim period() As Double = SumLines(code, dateFrom, dateTo)
            ' Signed balance with debit positive: an opening of 100, a debit of 30 and a credit of
            ' 50 give a closing of 80.
            Dim closing As Double = opening + period(0) - period(1)
            ' An account with no opening balance and no movement in the month is left out. Its
            ' closing balance is then also within the precision, so no balance is lost.
            If Math.Abs(opening) < DatabaseModule.ZERO_PRECISION And Math.Abs(period(0)) < DatabaseModule.ZERO_PRECISION And Math.Abs(period(1)) < DatabaseModule.ZERO_PRECISION Then Continue For

            Dim row As DataRow = table.NewRow
            row("Code") = code
            row("Name") = ImeHelper.ToStringOrEmpty(account("科目"))
            ' Each signed balance is split by sign. A closing of -80 gives ClosingDebit 0 and
            ' ClosingCredit 80; a balance of exactly 0 puts 0 in both columns.
            row("OpeningDebit") = IIf(opening > 0, opening, 0)
            row("OpeningCredit") = IIf(opening < 0, -opening, 0)
            row("Debit") = period(0)
            row("Credit") = period(1)
            row("ClosingDebit") = IIf(closing > 0, closing, 0)
            row("ClosingCredit") = IIf(closing < 0, -closing, 0)
            table.Rows.Add(row)
        Next

        ' An account lying under another listed account is already in that account's sums.
        Dim total As DataRow = table.NewRow
        ' The total row takes its name from text record 246 and leaves Code null.
        total("Name") = AuditLog.FormatRecordText(246, "", "")
        For Each column As String In New String() {"OpeningDebit", "OpeningCredit", "Debit", "Credit", "ClosingDebit", "ClosingCredit"}
            ' All six columns are set to 0 so the additions below start from a number rather than
            ' DBNull.
            total(column) = 0
        Next
        For Each row As DataRow In table.Rows
            Dim topLevel As Boolean = True
            ' Each row is compared with every other row. A row is top-level when no other listed
            ' code is a prefix of its code, so with 1101 and 110101 listed, only 1101 is added to
            ' the total.
            For Each other As DataRow In table.Rows
                If other IsNot row AndAlso CStr(row("Code")).StartsWith(CStr(other("Code"))) Then topLevel = False
            Next
            If Not topLevel Then Continue For
            For Each column As String In New String() {"OpeningDebit", "OpeningCredit", "Debit", "Credit", "ClosingDebit", "ClosingCredit"}
                total(column) = total(column) + row(column)
            Next
        Next
        ' The total row is added after the loop, so the prefix checks never see it.
        table.Rows.Add(total)

        ' Only grid binding and formatting errors are caught and logged here. Database errors
        ' raised above reach the caller, and HideWaiting is called after a caught error too.
        Try
            dgvDataList.DataSource = table
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".CalcShowResult", MessageBoxIcon.Exclamation, False)
        End Try
        WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' The debits and credits of the voucher lines of a code and the codes under it, dated from
    ''' dateFrom up to (not including) dateTo: home amounts, or for another currency that
    ''' currency's lines in their own amounts.
    ''' </summary>
    Private Function SumLines(ByVal code As String, ByVal dateFrom As Date, ByVal dateTo As Date) As Double()
        ' The home currency sums the home amounts of all lines with no currency condition. Any
        ' other currency sums the foreign amounts of that currency's lines only.
        Dim home As Boolean = (strCurrency = frmAccountBook_generalLedger_filter.HomeCurrency)
        Dim sql As String
        If home Then
            sql = "SELECT SUM(s.dblDebitMoney) AS DebitTotal, SUM(s.dblCreditMoney) AS CreditTotal"
        Else
            sql = "SELECT SUM(s.dblDebitForeignMoney) AS DebitTotal, SUM(s.dblCreditForeignMoney) AS CreditTotal"
        End If
        ' The join brings in the voucher date. The range includes dateFrom and excludes dateTo.
        sql = sql & " FROM tblVouchersSub AS s INNER JOIN tblVouchers AS v ON s.Journal = v.Journal" & _
                    " WHERE s.strAccountCode LIKE ? AND v.dtmDate >= ? AND v.dtmDate < ?"
        ' OleDb parameters are positional, so the AddWithValue calls below must match the order of
        ' the ? marks: code pattern, from, to, then currency.
        If Not home Then sql = sql & " AND s.strCurrencyID = ?"
        Dim adapter As New OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
        ' The LIKE pattern code & "%" matches the code and every code under it: "1101%" matches
        ' both 1101 and 110101.
        adapter.SelectCommand.Parameters.AddWithValue("?", code & "%")
        adapter.SelectCommand.Parameters.AddWithValue("?", dateFrom)
        adapter.SelectCommand.Parameters.AddWithValue("?", dateTo)
        If Not home Then adapter.SelectCommand.Parameters.AddWithValue("?", strCurrency)
        Dim sums As New DataTable
        adapter.Fill(sums)
        Return New Double() {ImeHelper.ToDoubleOrZero(sums.Rows(0)("DebitTotal")), ImeHelper.ToDoubleOrZero(sums.Rows(0)("CreditTotal"))}
    End Function

    Private Sub frmAccountBook_trialBalance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WorkspaceHelpers.RestoreFormLocation(Me)
        ChangeInterfaceLanguage()
        ' The form joins mFormList once loaded; FormClosing removes it again.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub frmAccountBook_trialBalance_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
        ' The location is saved only in the Normal window state, so a maximized or minimized size
        ' is never stored.
        If Me.WindowState = FormWindowState.Normal Then WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        ' The filter opens modally with the current settings so the user starts from them.
        Dim frm As New frmAccountBook_trialBalance_filter(strStartDate, intCodeGrade, strCurrency)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        WorkspaceHelpers.ShowWaiting("")
        ' Recomputes with the stored settings, between showing and hiding the waiting indicator.
        CalcShowResult(strStartDate, intCodeGrade, strCurrency)
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub dgvDataList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        ' Handling the event keeps the grid's default data-error dialog from appearing.
        e.Cancel = True
    End Sub

    Private Sub frmAccountBook_trialBalance_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help file and F2 calls ToggleReportTypeAndCloseForms.
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        ' Translation errors are ignored so loading the form does not fail.
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

End Class
