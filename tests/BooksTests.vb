Imports AppConfig
Imports Helpers
Imports SolleVik

''' <summary>
''' The account books, each opened through its filter form as the function panel does, on a data
''' file with four posted vouchers (lines in tblVouchersSub):
''' J003 2024-02-20 Dr 1001 200 / Cr 4001 200; J001 2024-03-05 Dr 1001 1000 / Cr 4001 1000;
''' J002 2024-03-10 Dr 100201 500 / Cr 1001 500; J004 2024-03-12 Dr 100201 USD 10 (250) / Cr 4001 250.
''' </summary>
Public Class BooksTests

    ''' <summary>
    ''' An OleDb command or adapter of the program's own OleDb stand-in (its type names are also the
    ''' framework's, so they are taken from the program's assembly).
    ''' </summary>
    Private Shared Function Make(ByVal typeName As String, ByVal sql As String) As Object
        ' Opens each account book through its filter form on posted sample data and checks the
        ' period boxes, grids and drill-downs. PostVouchers runs first in every test: it opens
        ' fresh data, writes accounts, vouchers, lines, a currency and permissions through
        ' Execute, and resets the main window's form list and the shared subsidiary-ledger
        ' reference. Execute builds its commands with Make, which takes the OleDb types from the
        ' connection's own assembly, and binds values by position. Books opened by a filter are
        ' reached through WorkspaceHelpers, and grids are read back as DataTables through Rows.
        Dim connection As Object = DatabaseModule.OpenUseConn()
        ' The connection supplies both the assembly and the constructor's second argument, so
        ' Activator picks the (sql, connection) constructor. An unknown typeName makes GetType
        ' return Nothing and CreateInstance throw.
        Return Activator.CreateInstance(connection.GetType().Assembly.GetType("System.Data.OleDb." & typeName), sql, connection)
    End Function

    Private Shared Sub Execute(ByVal sql As String, ParamArray values() As Object)
        Dim command As Object = Make("OleDbCommand", sql)
        For Each value As Object In values
            ' Every placeholder is ?, so values bind by order: the i-th value fills the i-th ?.
            command.Parameters.AddWithValue("?", value)
        Next
        command.ExecuteNonQuery()
    End Sub

    Private Shared Sub Line(ByVal journal As String, ByVal code As String, ByVal debit As Double, ByVal credit As Double, Optional ByVal currency As String = "", Optional ByVal foreign As Double = 0)
        ' The foreign amount goes only to the side that holds money: J004's debit line of 250 gets
        ' dblDebitForeignMoney 10 and 0 on credit, and its credit line the reverse. Lines given no
        ' foreign amount hold 0 in both columns.
        Execute("INSERT INTO tblVouchersSub (Journal, strAccountCode, strDigest, strCurrencyID, dblDebitMoney, dblCreditMoney, dblDebitForeignMoney, dblCreditForeignMoney) VALUES (?, ?, ?, ?, ?, ?, ?, ?)",
                journal, code, "line of " & journal, currency, debit, credit, IIf(debit > 0, foreign, 0), IIf(credit > 0, foreign, 0))
    End Sub

    Private Shared Sub PostVouchers()
        TestSession.OpenData()
        ' Each pair is an account number and its Class, and only 100201 has Class 2. 5001 gets no
        ' lines, which the daily account test relies on.
        For Each account As String() In {New String() {"1001", "1"}, New String() {"1002", "1"}, New String() {"100201", "2"}, New String() {"4001", "1"}, New String() {"5001", "1"}}
            Execute("INSERT INTO 會計科目設定 ([No], [科目], [Class]) VALUES (?, ?, ?)", CLng(account(0)), "account " & account(0), account(1))
        Next
        ' Dates are VB date literals in month/day order: J003 falls on 20 February, the other
        ' three in March.
        For Each voucher As Object() In {New Object() {"J003", #2/20/2024#}, New Object() {"J001", #3/5/2024#}, New Object() {"J002", #3/10/2024#}, New Object() {"J004", #3/12/2024#}}
            Execute("INSERT INTO tblVouchers (strVoucherID, Journal, dtmDate, blnIsDeleted) VALUES (?, ?, ?, 0)", voucher(0), voucher(0), voucher(1))
        Next
        ' A rate of 25 agrees with J004: 10 USD × 25 = 250 in base currency.
        Execute("INSERT INTO SM_Currency (CurrencyID, CurrencyName, ExchangeRate, IsBaseCurrency) VALUES (?, ?, ?, ?)", "USD", "US dollar", 25, False)
        Line("J003", "1001", 200, 0) : Line("J003", "4001", 0, 200)
        Line("J001", "1001", 1000, 0) : Line("J001", "4001", 0, 1000)
        Line("J002", "100201", 500, 0) : Line("J002", "1001", 0, 500)
        Line("J004", "100201", 250, 0, "USD", 10) : Line("J004", "4001", 0, 250, "USD", 10)
        ' The user may open the subsidiary ledger from the general ledger (10109) and the balance table (505020).
        For Each permission As String In {"10109", "505020"}
            ' Rows are keyed by the user Owner, which FilterValue matches below; LoadRows reads
            ' them only after they are written.
            Execute("INSERT INTO TB10004 (A0001, A0002, A0003) VALUES (?, ?, ?)", "Owner", permission, True)
        Next
        Security.RecordLookup.FilterValue = "Owner"
        Security.RecordLookup.LoadRows()
        ' The list of open windows and the grid colours, which the main window sets when it loads.
        Global.SolleVik.My.MyProject.Forms.frmMDI.mFormList = New ArrayList
        WorkspaceHelpers.LoadThemeColors()
        ' Cleared so a test that reads SubsidiaryLedgerForm sees the window it opened itself, not
        ' one left by an earlier test.
        WorkspaceHelpers.SubsidiaryLedgerForm = Nothing
    End Sub

    ''' <summary>The book's period box shows the filter's first and last day.</summary>
    Private Shared Sub ShowsMarch(ByVal period As TextBox)
        ' Only the start and end are checked, so whatever separates the two dates in txtPeriod
        ' does not matter.
        Assert.StartsWith("2024-03-01", period.Text)
        Assert.EndsWith("2024-03-31", period.Text)
    End Sub

    Private Shared Function Rows(ByVal grid As DataGridView) As DataRowCollection
        ' Works only while the grid is bound directly to a DataTable; any other source makes CType
        ' throw.
        Return CType(grid.DataSource, DataTable).Rows
    End Function

    <Fact>
    Public Sub GeneralLedgerOpensWithTheFiltersPeriod()
        PostVouchers()
        Using filter As New frmAccountBook_generalLedger_filter()
            filter.Show()
            filter.txtStartDate.Text = "2024-03-01"
            filter.txtEndDate.Text = "2024-03-31"
            filter.comboCodeGrade.Text = "2"
            filter.btnFilter.PerformClick()
            ShowsMarch(WorkspaceHelpers.GeneralLedgerForm.txtPeriod)
            WorkspaceHelpers.GeneralLedgerForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub GeneralLedgerClickSelectsTheEntrysRowsPastARowWithoutAnId()
        PostVouchers()
        Using filter As New frmAccountBook_generalLedger_filter()
            filter.Show()
            filter.txtStartDate.Text = "2024-03-01"
            filter.txtEndDate.Text = "2024-03-31"
            filter.comboCodeGrade.Text = "2"
            filter.btnFilter.PerformClick()
        End Using
        Dim book As frmAccountBook_generalLedger = WorkspaceHelpers.GeneralLedgerForm
        Dim table As New DataTable
        table.Columns.Add("col_HachToanID")
        table.Rows.Add("J001") : table.Rows.Add(DBNull.Value) : table.Rows.Add("J001")
        ' The book's grid is rebound to three rows: J001, a row without an id, and J001 again.
        book.dgvDataList.DataSource = table
        ' A click on row 0 selects every row with the same id, J001, and leaves the row without an
        ' id unselected: True, False, True.
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(book.dgvDataList, {New DataGridViewCellEventArgs(0, 0)})
        Assert.Equal(New Boolean() {True, False, True}, (From r As DataGridViewRow In book.dgvDataList.Rows Select r.Selected).ToArray())
        book.Close()
    End Sub

    <Fact>
    Public Sub SubsidiaryLedgerOpensWithTheFiltersAccountAndPeriod()
        PostVouchers()
        ' The account 1001 is passed as both start and end code, after the period and currency and
        ' before the five flags, and the filter shows the start code as soon as it is shown.
        Using filter As New frmAccountBook_subsidiaryLedger_filter("2024-03-01", "2024-03-31", frmAccountBook_generalLedger_filter.HomeCurrency, "1001", "1001", True, False, False, False, False)
            filter.Show()
            Assert.Equal("1001", filter.txtStartCode.Text)
            filter.btnFilter.PerformClick()
            ShowsMarch(WorkspaceHelpers.SubsidiaryLedgerForm.txtPeriod)
            WorkspaceHelpers.SubsidiaryLedgerForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SubsidiaryLedgerAddsNoOpeningRowForAnAccountWithEarlierEntries()
        PostVouchers()
        Execute("INSERT INTO 傳票帳 (會計科目, 日期, 金額) VALUES (?, ?, ?)", "1001", #2/20/2024#, 200)
        Dim account As New DataTable
        account.Columns.Add("會計科目")
        Dim ledger As New DataTable
        ' The account's February entry lies before March, so its March month gets no opening row.
        Using book As New frmAccountBook_subsidiaryLedger()
            ' AddLedgerRow is private, so it is reached by reflection with the target table, the
            ' account row, the March bounds and True; any rows it adds land in ledger.
            GetType(frmAccountBook_subsidiaryLedger).GetMethod("AddLedgerRow", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(book, {ledger, account.Rows.Add("1001"), #3/1/2024#, #3/31/2024#, True})
        End Using
        Assert.Empty(ledger.Rows)
    End Sub

    <Fact>
    Public Sub DailyReportOpensWithTheFiltersDate()
        PostVouchers()
        Using filter As New frmAccountBook_dailyReport_filter()
            filter.Show()
            filter.txtDate.Text = "2024-03-05"
            filter.btnFilter.PerformClick()
            ' The daily report's period box holds the single date, not a range as in ShowsMarch.
            Assert.Equal("2024-03-05", WorkspaceHelpers.DailyReportForm.txtPeriod.Text)
            WorkspaceHelpers.DailyReportForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TrialBalanceDebitsEqualCreditsAndAnEmptyMonthTotalsZero()
        PostVouchers()
        Using filter As New frmAccountBook_trialBalance_filter()
            filter.Show()
            ' Selected by value: the year-month 2024-03.
            filter.comboStartDate.SelectedValue = "2024-03"
            filter.comboCodeGrade.Text = "2"
            filter.btnFilter.PerformClick()
        End Using
        Dim book As frmAccountBook_trialBalance = WorkspaceHelpers.TrialBalanceForm
        Dim table As DataRowCollection = Rows(book.dgvDataList)
        ' Only rows with a code are compared, sorted as text. 5001, which has no lines, is not
        ' listed, and the total row, taken as the last row below, has no code.
        Assert.Equal(New String() {"1001", "1002", "100201", "4001"}, (From r As DataRow In table Where Not IsDBNull(r("Code")) Order By CStr(r("Code")) Select CStr(r("Code"))).ToArray())
        Dim total As DataRow = table(table.Count - 1)
        ' The opening 200 on each side is J003's February entry.
        Assert.Equal(200.0, total("OpeningDebit")) : Assert.Equal(200.0, total("OpeningCredit"))
        ' March movement on each side: 1000 (J001) + 500 (J002) + 250 (J004) = 1750.
        Assert.Equal(1750.0, total("Debit")) : Assert.Equal(1750.0, total("Credit"))
        ' On the debit side, 1001 closes at 200 + 1000 − 500 = 700 and 100201 at 500 + 250 = 750,
        ' 1450 in all. On the credit side, 4001 closes at 200 + 1000 + 250 = 1450.
        Assert.Equal(1450.0, total("ClosingDebit")) : Assert.Equal(1450.0, total("ClosingCredit"))

        ' January has no entries, so the recalculation leaves a single row, all zero.
        book.CalcShowResult("2024-01", 2, frmAccountBook_generalLedger_filter.HomeCurrency)
        table = Rows(book.dgvDataList)
        Assert.Equal(1, table.Count)
        Assert.Equal(0.0, table(0)("Debit")) : Assert.Equal(0.0, table(0)("ClosingCredit"))
        book.Close()
    End Sub

    <Fact>
    Public Sub TrialBalanceFilterListsEachCurrencyWithItsName()
        PostVouchers()
        Using filter As New frmAccountBook_trialBalance_filter()
            filter.Show()
            ' Each currency item's text joins its code and name as code - (name).
            Assert.Contains("USD - (US dollar)", From item As Object In filter.comboCurrency.Items Select filter.comboCurrency.GetItemText(item))
        End Using
    End Sub

    <Fact>
    Public Sub DailyAccountRunsTheBalanceAndAnAccountWithoutLinesShowsOnlyTotals()
        PostVouchers()
        Using filter As New frmAccountBook_dailyAccount_filter("2024-03-01", "2024-03-31", "1001")
            filter.Show()
            filter.btnFilter.PerformClick()
        End Using
        Dim book As frmAccountBook_dailyAccount = WorkspaceHelpers.DailyAccountForm
        Dim table As DataRowCollection = Rows(book.dgvDataList)
        ' The balance of 1001 starts at 200 from February, rises to 1200 after J001's +1000 and
        ' falls to 700 after J002's −500; the total row repeats 700. The opening and total rows
        ' carry no journal.
        Assert.Equal(New Object() {200.0, 1200.0, 700.0, 700.0}, (From r As DataRow In table Select r("Balance")).ToArray())
        Assert.Equal(New Object() {DBNull.Value, "J001", "J002", DBNull.Value}, (From r As DataRow In table Select r("Journal")).ToArray())
        ' The total row sums March: debit 1000, credit 500.
        Assert.Equal(1000.0, table(3)("Debit")) : Assert.Equal(500.0, table(3)("Credit"))

        ' 5001 has no lines, so the book holds only two rows, the second with Debit 0.
        book.CalcShowResult("2024-03-01", "2024-03-31", "5001")
        Assert.Equal(2, Rows(book.dgvDataList).Count)
        Assert.Equal(0.0, Rows(book.dgvDataList)(1)("Debit"))
        book.Close()
    End Sub

    <Fact>
    Public Sub BiCurrencyAccountShowsBothAmountsAndAnotherCurrencyShowsOnlyTotals()
        PostVouchers()
        ' J004 is posted on 100201, yet it shows in the book for 1002 below, so the book for 1002
        ' takes in 100201's lines.
        Using filter As New frmAccountBook_BiCurrencyAccount_filter("2024-03-01", "2024-03-31", "1002", "USD")
            filter.Show()
            filter.btnFilter.PerformClick()
        End Using
        Dim book As frmAccountBook_BiCurrencyAccount = WorkspaceHelpers.BiCurrencyAccountForm
        Dim table As DataRowCollection = Rows(book.dgvDataList)
        Assert.Equal(3, table.Count)
        Assert.Equal("J004", table(1)("Journal"))
        ' J004 in both currencies: 10 USD and 250 base.
        Assert.Equal(10.0, table(1)("DebitForeign")) : Assert.Equal(250.0, table(1)("Debit"))
        ' Row 2 carries the balance after J004: 10 foreign, 250 base.
        Assert.Equal(10.0, table(2)("BalanceForeign")) : Assert.Equal(250.0, table(2)("Balance"))

        ' No EUR lines exist, so only two rows remain, with Debit 0.
        book.CalcShowResult("2024-03-01", "2024-03-31", "1002", "EUR")
        Assert.Equal(2, Rows(book.dgvDataList).Count)
        Assert.Equal(0.0, Rows(book.dgvDataList)(1)("Debit"))
        book.Close()
    End Sub

    <Fact>
    Public Sub QuantityGeneralLedgerOpensWithThePeriodPickedFromItsList()
        PostVouchers()
        ' The dates the filter offers (no job writes them).
        Execute("INSERT INTO conSelectRangeDate (conRangeDate) VALUES ('2024-03-01 00:00:00'), ('2024-03-31 00:00:00')")
        Using filter As New frmAccountBook_qtyGeneralLedger_filter()
            filter.Show()
            ' ShowsMarch below relies on index 0 being 1 March and index 1 being 31 March.
            filter.comboStartDate.SelectedIndex = 0
            filter.comboEndDate.SelectedIndex = 1
            filter.btnFilter.PerformClick()
            ShowsMarch(WorkspaceHelpers.QuantityGeneralLedgerForm.txtPeriod)
            WorkspaceHelpers.QuantityGeneralLedgerForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub MultiColumnLedgerFilterRefusesAnEmptyAccount()
        PostVouchers()
        Using filter As New frmAccountBook_multiColumnAccount_filter()
            filter.Show()
            filter.txtStartCode.Text = ""
            ' The refusal's message is answered OK; the filter then stays visible and no
            ' multi-column book becomes a child of the main window.
            MasterTests.Answer(DialogResult.OK, AddressOf filter.btnFilter.PerformClick)
            Assert.True(filter.Visible)
            Assert.Empty(Global.SolleVik.My.MyProject.Forms.frmMDI.MdiChildren.OfType(Of frmAccountBook_multiColumnAccount)())
        End Using
    End Sub

    <Fact>
    Public Sub UserDefinedItemAnalysisFilterOffersTheSixItemTypes()
        PostVouchers()
        Using filter As New frmAccountBook_userDefineItem_filter("2024-03-01", "2024-03-31", 1, False)
            filter.Show()
            Assert.Equal(6, filter.comboItemType.Items.Count)
        End Using
    End Sub

    ' A refresh works the summary out afresh: the rows an earlier run left are gone (the summary's
    ' own query is hidden text, so the refresh stops there).
    <Fact>
    Public Sub UserDefinedItemAnalysisRefreshStartsFromAnEmptySummary()
        PostVouchers()
        ' A leftover row that the refresh must remove before anything else.
        Execute("INSERT INTO tbySortChildStatistics (Code, Content) VALUES (?, ?)", "1001", "an earlier run")
        Using book As New frmAccountBook_userDefineItem
            book.Show()
            Try
                ' The refresh throws where it stops; the exception is caught so that the emptied
                ' table can still be checked.
                book.btnRefresh.PerformClick()
            Catch
            End Try
            ' Called because the refresh did not reach its end, so no waiting display stays up.
            WorkspaceHelpers.HideWaiting()
        End Using
        Assert.Empty(TestSession.Query("SELECT * FROM tbySortChildStatistics").Rows)
    End Sub

    ' A right click on the summary's heading offers the grid's column settings.
    <Fact>
    Public Sub VoucherSummaryHeaderMenuOffersTheColumnSettings()
        PostVouchers()
        ' A column setting for this form's dgvDataList: column Conid with 列权限 True. LoadItemTable
        ' loads the settings before the form is built.
        Execute("INSERT INTO TblSetupOption (窗体名称, 列表名称, 列英文名, 列中文名, 列权限) VALUES (?, ?, ?, ?, ?)", "frmAccountBook_voucherSummary", "dgvDataList", "Conid", "Conid", True)
        WorkspaceHelpers.LoadItemTable()
        Using book As New frmAccountBook_voucherSummary
            book.Show()
            ' The grid gets the Conid column that the setting names.
            book.dgvDataList.Columns.Add("Conid", "Conid")
            ' Column 0's header (row −1) is right-clicked at 5,5; OnColumnHeaderMouseClick is
            ' protected, so it is called by reflection.
            GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(book.dgvDataList, {New DataGridViewCellMouseEventArgs(0, -1, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))})
            ' One menu item, for the one configured column.
            Assert.Equal(1, book.ContextMenuDGV.Items.Count)
            ' Closed so that the menu does not stay open after the form is disposed.
            book.ContextMenuDGV.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CodeBalanceDoubleClickDrillsToTheSubsidiaryLedger()
        PostVouchers()
        Using filter As New frmAccountBook_codeBalance_filter()
            filter.Show()
            filter.txtStartDate.Text = "2024-03-01"
            filter.txtEndDate.Text = "2024-03-31"
            filter.btnFilter.PerformClick()
            Dim balance As frmAccountBook_codeBalance = WorkspaceHelpers.CodeBalanceForm
            ShowsMarch(balance.txtPeriod)
            ' Its calculation stops at hidden SQL, so no job fills the grid: it gets one account row
            ' with the two cells the double-click hands the ledger (COL_ASSET_CODE, COL_ASSET_NAME).
            Dim table As New DataTable
            table.Columns.Add("COL_ASSET_CODE") : table.Columns.Add("COL_ASSET_NAME")
            table.Rows.Add("1001", "1001")
            balance.dgvDataList.DataSource = table
            ' A double-click on row 0 opens the subsidiary ledger for that row's code.
            GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(balance.dgvDataList, {New DataGridViewCellEventArgs(0, 0)})
            ' The ledger is worked out for that account over the balance table's period.
            ShowsMarch(WorkspaceHelpers.SubsidiaryLedgerForm.txtPeriod)
            WorkspaceHelpers.SubsidiaryLedgerForm.Close()
            balance.Close()
        End Using
    End Sub

    <Fact>
    Public Sub QuantitySubsidiaryLedgerOpensAndItsFilterReopensWithTheChosenCodes()
        PostVouchers()
        ' The period, start code 1001, an empty end code and False are passed; the filter shows
        ' the start code's description from the start.
        Using filter As New frmAccountBook_qtySubsidiaryLedger_filter("2024-03-01", "2024-03-31", "1001", "", False)
            filter.Show()
            Assert.StartsWith("1001", filter.txtStartCodeDesc.Text)
            ' Only the end code is chosen by hand; 1001-4001 must come back when the book reopens
            ' its filter.
            filter.txtEndCode.Text = "4001"
            filter.btnFilter.PerformClick()
        End Using
        Dim book As frmAccountBook_qtySubsidiaryLedger = WorkspaceHelpers.QuantitySubsidiaryLedgerForm
        Assert.Same(Global.SolleVik.My.MyProject.Forms.frmMDI, book.MdiParent)
        Dim codes As String = ""
        ' Polls every 50 ms while the book's filter button blocks in the reopened filter's modal
        ' loop.
        Dim timer As New Timer With {.Interval = 50}
        ' The filter's Load runs DoEvents before it sets the codes; it lists itself in mFormList at its end.
        AddHandler timer.Tick, Sub()
                                   ' A filter that is both visible and listed has its codes set,
                                   ' so each one found is read and then closed, which lets
                                   ' btnFilter return.
                                   For Each reopened As frmAccountBook_qtySubsidiaryLedger_filter In Application.OpenForms.OfType(Of frmAccountBook_qtySubsidiaryLedger_filter)().Where(Function(f) f.Visible AndAlso Global.SolleVik.My.MyProject.Forms.frmMDI.mFormList.Contains(f)).ToList()
                                       codes = reopened.txtStartCode.Text & "-" & reopened.txtEndCode.Text
                                       reopened.Close()
                                   Next
                               End Sub
        timer.Start()
        book.btnFilter.PerformClick()
        ' Disposed once the click returns, so the timer cannot fire during later tests.
        timer.Dispose()
        Assert.Equal("1001-4001", codes)
        book.Close()
    End Sub

End Class
