Option Compare Text
Imports System.Data.OleDb
Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging
Imports Tracking

''' <summary>
''' The daily account of a cash or bank account (panel 0203): the opening balance, then every
''' voucher line of the account (and the codes under it) in date order with the running balance,
''' and the period's totals, in home currency.
''' </summary>
Public Class frmAccountBook_dailyAccount

    ''' <summary>
    ''' The last query is kept here so Filter and Refresh can repeat it; the fields stay empty until
    ''' CalcShowResult first runs.
    ''' </summary>
    Private strStartDate As String = ""
    Private strEndDate As String = ""
    Private strCode As String = ""

    ''' <summary>
    ''' Each call rebuilds the grid from scratch: an opening row, one row per voucher line carrying
    ''' the running balance, and a totals row, all in one DataTable bound to dgvDataList.
    ''' </summary>
    Public Sub CalcShowResult(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strCode As String)
        Me.strStartDate = strStartDate
        Me.strEndDate = strEndDate
        Me.strCode = strCode
        txtPeriod.Text = strStartDate & " - " & strEndDate
        txtCode.Text = strCode
        Try
            WorkspaceHelpers.StyleGridDefault(dgvDataList)
        Catch
        End Try

        ' The end bound is the day after the end date at midnight and is used with < in the query,
        ' so lines at any time on the end date are included; an end date of D gives dates from the
        ' start up to, but not including, D+1.
        Dim dateFrom As Date = CDate(strStartDate).Date
        Dim dateTo As Date = CDate(strEndDate).Date.AddDays(1)
        Dim table As New DataTable
        table.Columns.Add("Date", GetType(Date))
        table.Columns.Add("Journal", GetType(String))
        table.Columns.Add("Digest", GetType(String))
        table.Columns.Add("Debit", GetType(Double))
        table.Columns.Add("Credit", GetType(Double))
        table.Columns.Add("Direction", GetType(String))
        table.Columns.Add("Balance", GetType(Double))

        ' The running balance begins from DatabaseHelper.GetOpeningBalance for the code and start
        ' date and appears as the first row, labelled with message 181.
        Dim balance As Double = DatabaseHelper.GetOpeningBalance(strCode, dateFrom, True)
        Dim row As DataRow = table.NewRow
        row("Date") = dateFrom
        row("Digest") = AuditLog.FormatRecordText(181, "", "")
        row("Direction") = Direction(balance)
        ' The grid shows the size of the balance while Direction carries its side; a balance of
        ' -250 shows as 250 with the credit word.
        row("Balance") = Math.Abs(balance)
        table.Rows.Add(row)

        ' The LIKE pattern is the code plus %, so codes that begin with it are included. Sorting
        ' by date, journal and line ID keeps the running balance in a stable order. OleDb binds
        ' the ? markers by position, so the three values must be added in this order.
        Dim adapter As New OleDbDataAdapter("SELECT v.dtmDate, v.Journal, s.strDigest, s.dblDebitMoney, s.dblCreditMoney" & _
            " FROM tblVouchersSub AS s INNER JOIN tblVouchers AS v ON s.Journal = v.Journal" & _
            " WHERE s.strAccountCode LIKE ? AND v.dtmDate >= ? AND v.dtmDate < ? ORDER BY v.dtmDate, v.Journal, s.ID", DatabaseModule.OpenUseConn())
        adapter.SelectCommand.Parameters.AddWithValue("?", strCode & "%")
        adapter.SelectCommand.Parameters.AddWithValue("?", dateFrom)
        adapter.SelectCommand.Parameters.AddWithValue("?", dateTo)
        Dim lines As New DataTable
        adapter.Fill(lines)
        Dim debitTotal As Double = 0
        Dim creditTotal As Double = 0
        For Each line As DataRow In lines.Rows
            row = table.NewRow
            row("Date") = line("dtmDate")
            row("Journal") = line("Journal")
            row("Digest") = line("strDigest")
            row("Debit") = ImeHelper.ToDoubleOrZero(line("dblDebitMoney"))
            row("Credit") = ImeHelper.ToDoubleOrZero(line("dblCreditMoney"))
            debitTotal = debitTotal + row("Debit")
            creditTotal = creditTotal + row("Credit")
            ' Debits raise the balance and credits lower it: from 100, a debit of 30 gives 130,
            ' and a credit of 200 after that gives -70, shown as 70 with the credit word.
            balance = balance + row("Debit") - row("Credit")
            row("Direction") = Direction(balance)
            row("Balance") = Math.Abs(balance)
            table.Rows.Add(row)
        Next

        ' The totals row has no date or journal; its balance is the closing one, equal to the
        ' opening balance plus the debit total minus the credit total.
        row = table.NewRow
        row("Digest") = AuditLog.FormatRecordText(182, "", "")
        row("Debit") = debitTotal
        row("Credit") = creditTotal
        row("Direction") = Direction(balance)
        row("Balance") = Math.Abs(balance)
        table.Rows.Add(row)

        ' Binding and formatting errors are logged, and HideWaiting still runs afterwards.
        Try
            dgvDataList.DataSource = table
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".CalcShowResult", MessageBoxIcon.Exclamation, False)
        End Try
        WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' The side of a balance, in the words of messages 184 (debit), 185 (credit) and 186 (flat).
    ''' </summary>
    Private Function Direction(ByVal balance As Double) As String
        ' Values within ZERO_PRECISION of zero count as flat, so small remainders from Double sums
        ' are not shown as debit or credit.
        If balance > DatabaseModule.ZERO_PRECISION Then Return AuditLog.FormatRecordText(184, "", "")
        If balance < -DatabaseModule.ZERO_PRECISION Then Return AuditLog.FormatRecordText(185, "", "")
        Return AuditLog.FormatRecordText(186, "", "")
    End Function

    Private Sub frmAccountBook_dailyAccount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WorkspaceHelpers.RestoreFormLocation(Me)
        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub frmAccountBook_dailyAccount_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
        ' The location is saved only in the Normal state, so minimized or maximized bounds are not
        ' stored.
        If Me.WindowState = FormWindowState.Normal Then WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        ' The filter dialog opens with the current period and code and is modal.
        Dim frm As New frmAccountBook_dailyAccount_filter(strStartDate, strEndDate, strCode)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Refresh repeats the last query from the stored fields.
        WorkspaceHelpers.ShowWaiting("")
        CalcShowResult(strStartDate, strEndDate, strCode)
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub dgvDataList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        ' Cancelling the event stops the grid from showing its default error dialog for values it
        ' cannot display.
        e.Cancel = True
    End Sub

    Private Sub frmAccountBook_dailyAccount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

End Class
