Option Compare Text
Imports System.Data.OleDb
Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging

''' <summary>
''' The foreign-currency account book (panel 0208): for one account (and the codes under it) and
''' one currency, the opening balance, every voucher line in that currency in date order with its
''' foreign and home amounts and the running balances in both, and the period's totals.
''' </summary>
Public Class frmAccountBook_BiCurrencyAccount

    ''' <summary>
    ''' The criteria of the last run, kept so Refresh and the filter dialog can reuse them;
    ''' ReadLines reads strCode and strCurrency from here, not from its arguments.
    ''' </summary>
    Private strStartDate As String = ""
    Private strEndDate As String = ""
    Private strCode As String = ""
    Private strCurrency As String = ""

    ''' <summary>
    ''' The four ? marks are positional OleDb parameters, filled by ReadLines in this order: the
    ''' code pattern, the currency, the first date (inclusive) and the bound date (exclusive).
    ''' </summary>
    Private Const LineSelect As String = "SELECT v.dtmDate, v.Journal, s.strDigest, s.dblDebitForeignMoney, s.dblDebitMoney, s.dblCreditForeignMoney, s.dblCreditMoney" & _
        " FROM tblVouchersSub AS s INNER JOIN tblVouchers AS v ON s.Journal = v.Journal" & _
        " WHERE s.strAccountCode LIKE ? AND s.strCurrencyID = ? AND v.dtmDate >= ? AND v.dtmDate < ?"

    Public Sub CalcShowResult(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strCode As String, ByVal strCurrency As String)
        ' The fields are stored before any query runs because ReadLines takes the code and
        ' currency from them.
        Me.strStartDate = strStartDate
        Me.strEndDate = strEndDate
        Me.strCode = strCode
        Me.strCurrency = strCurrency
        txtPeriod.Text = strStartDate & " - " & strEndDate
        txtCode.Text = strCode
        txtCurrency.Text = strCurrency
        Try
            WorkspaceHelpers.StyleGridDefault(dgvDataList)
        Catch
        End Try

        Dim dateFrom As Date = CDate(strStartDate).Date
        ' The end bound is the day after the end date, so the strict "v.dtmDate < ?" still takes
        ' entries on the end date at any time of day. For example, an end date of the 30th gives a
        ' bound of the 1st of the next day.
        Dim dateTo As Date = CDate(strEndDate).Date.AddDays(1)
        Dim table As New DataTable
        table.Columns.Add("Date", GetType(Date))
        table.Columns.Add("Journal", GetType(String))
        table.Columns.Add("Digest", GetType(String))
        For Each column As String In New String() {"DebitForeign", "Debit", "CreditForeign", "Credit"}
            table.Columns.Add(column, GetType(Double))
        Next
        table.Columns.Add("Direction", GetType(String))
        table.Columns.Add("BalanceForeign", GetType(Double))
        table.Columns.Add("Balance", GetType(Double))

        ' Opening balances: the lines of the currency dated before the period.
        Dim balanceForeign As Double = 0
        Dim balance As Double = 0
        ' Opening balances sum every earlier line from Date.MinValue up to dateFrom: a debit adds
        ' and a credit subtracts. For example, foreign debits of 100 and credits of 30 open at 70.
        For Each line As DataRow In ReadLines(Date.MinValue, dateFrom).Rows
            balanceForeign = balanceForeign + ImeHelper.ToDoubleOrZero(line("dblDebitForeignMoney")) - ImeHelper.ToDoubleOrZero(line("dblCreditForeignMoney"))
            balance = balance + ImeHelper.ToDoubleOrZero(line("dblDebitMoney")) - ImeHelper.ToDoubleOrZero(line("dblCreditMoney"))
        Next
        ' The opening row has no Journal and no amounts; only its date, caption, side and balances
        ' are set.
        Dim row As DataRow = table.NewRow
        row("Date") = dateFrom
        row("Digest") = AuditLog.FormatRecordText(181, "", "")
        SetBalance(row, balanceForeign, balance)
        table.Rows.Add(row)

        ' The totals row gets zeros first so the sums below start from 0 rather than DBNull. It is
        ' added only after all lines, so it ends the grid.
        Dim total As DataRow = table.NewRow
        For Each column As String In New String() {"DebitForeign", "Debit", "CreditForeign", "Credit"}
            total(column) = 0
        Next
        ' Each line in the period is added in query order, and the running balances carry on from
        ' the opening values.
        For Each line As DataRow In ReadLines(dateFrom, dateTo).Rows
            row = table.NewRow
            row("Date") = line("dtmDate")
            row("Journal") = line("Journal")
            row("Digest") = line("strDigest")
            row("DebitForeign") = ImeHelper.ToDoubleOrZero(line("dblDebitForeignMoney"))
            row("Debit") = ImeHelper.ToDoubleOrZero(line("dblDebitMoney"))
            row("CreditForeign") = ImeHelper.ToDoubleOrZero(line("dblCreditForeignMoney"))
            row("Credit") = ImeHelper.ToDoubleOrZero(line("dblCreditMoney"))
            For Each column As String In New String() {"DebitForeign", "Debit", "CreditForeign", "Credit"}
                total(column) = total(column) + row(column)
            Next
            balanceForeign = balanceForeign + row("DebitForeign") - row("CreditForeign")
            balance = balance + row("Debit") - row("Credit")
            SetBalance(row, balanceForeign, balance)
            table.Rows.Add(row)
        Next
        ' The totals row shows the period's sums beside the closing balances, which are the
        ' running balances after the last line.
        total("Digest") = AuditLog.FormatRecordText(182, "", "")
        SetBalance(total, balanceForeign, balance)
        table.Rows.Add(total)

        ' A failure while binding or formatting the grid is logged instead of being raised to the
        ' caller.
        Try
            dgvDataList.DataSource = table
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".CalcShowResult", MessageBoxIcon.Exclamation, False)
        End Try
        WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' The voucher lines of the account and currency dated from dateFrom up to (not including) dateTo.
    ''' </summary>
    Private Function ReadLines(ByVal dateFrom As Date, ByVal dateTo As Date) As DataTable
        ' Ordering by date, then voucher, then line ID makes the running balance follow entry
        ' order within a day and within a voucher.
        Dim adapter As New OleDbDataAdapter(LineSelect & " ORDER BY v.dtmDate, v.Journal, s.ID", DatabaseModule.OpenUseConn())
        ' The trailing "%" turns the code into a prefix, so lines on codes under the account are
        ' counted too.
        adapter.SelectCommand.Parameters.AddWithValue("?", strCode & "%")
        adapter.SelectCommand.Parameters.AddWithValue("?", strCurrency)
        adapter.SelectCommand.Parameters.AddWithValue("?", dateFrom)
        adapter.SelectCommand.Parameters.AddWithValue("?", dateTo)
        Dim lines As New DataTable
        adapter.Fill(lines)
        Return lines
    End Function

    ''' <summary>
    ''' Puts both balances on a row, their side in the words of messages 184 (debit), 185 (credit)
    ''' and 186 (flat), taken from the home-currency balance.
    ''' </summary>
    Private Sub SetBalance(ByVal row As DataRow, ByVal balanceForeign As Double, ByVal balance As Double)
        ' The side comes only from the home-currency balance, and anything within ZERO_PRECISION
        ' of zero counts as flat. Both balances are stored as absolute values, so the sign lives
        ' only in Direction. For example, a home balance of -50 gives the credit word and 50.
        If balance > DatabaseModule.ZERO_PRECISION Then
            row("Direction") = AuditLog.FormatRecordText(184, "", "")
        ElseIf balance < -DatabaseModule.ZERO_PRECISION Then
            row("Direction") = AuditLog.FormatRecordText(185, "", "")
        Else
            row("Direction") = AuditLog.FormatRecordText(186, "", "")
        End If
        row("BalanceForeign") = Math.Abs(balanceForeign)
        row("Balance") = Math.Abs(balance)
    End Sub

    Private Sub frmAccountBook_BiCurrencyAccount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WorkspaceHelpers.RestoreFormLocation(Me)
        ChangeInterfaceLanguage()
        ' The form registers itself with frmMDI.mFormList here, and FormClosing removes it again.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub frmAccountBook_BiCurrencyAccount_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
        ' The location is saved only in the normal window state, so maximised or minimised bounds
        ' are not stored.
        If Me.WindowState = FormWindowState.Normal Then WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        ' The filter dialog opens with the current criteria and is disposed once its modal run
        ' ends.
        Dim frm As New frmAccountBook_BiCurrencyAccount_filter(strStartDate, strEndDate, strCode, strCurrency)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        WorkspaceHelpers.ShowWaiting("")
        CalcShowResult(strStartDate, strEndDate, strCode, strCurrency)
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub dgvDataList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        ' Cancelling the event stops the grid from showing its default error dialog for a cell
        ' value it cannot display.
        e.Cancel = True
    End Sub

    Private Sub frmAccountBook_BiCurrencyAccount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help file; F2 switches the report language and closes the open forms.
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        ' Errors while applying the language are ignored, so loading the form does not stop
        ' because of them.
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

End Class
