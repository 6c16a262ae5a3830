Imports System.IO
Imports AppConfig
Imports SolleVik

''' <summary>
''' The period-end and account-set jobs of the function panel's groups 04 and 05 and the tools 0704
''' and 0705, each run through the program's own forms as far as their visible code reaches, then
''' read back from the data file or the forms. Message boxes are answered as a user would.
''' </summary>
Public Class AccountsTests
    Implements IDisposable

    ' Fresh data opened as the start does, with what the start and the login leave behind: the
    ' main window's list of open forms, the grid colours, the owner logged in with the owner's
    ' rights, the current period the data file holds (January of this year) and the base currency
    ' (none set up: "").
    Private Shared Sub Start()
        TestSession.OpenData()
        SolleVik.My.MyProject.Forms.frmMDI.mFormList = New ArrayList()
        Helpers.WorkspaceHelpers.LoadThemeColors()
        Helpers.WorkspaceHelpers.LoadItemTable()
        Security.RecordLookup.FilterValue = "Owner"
        Security.RecordLookup.LoadRows()
        AppData2.DatabaseService.RunStartupChecks()
        NumberSpelling.NumberSpeller.LastStatus = NumberSpelling.NumberSpeller.QueryString()
    End Sub

    ' The segment lengths (read at the start through hidden SQL) and the base currency, which some
    ' tests set as a set-up account set would hold them, go back to what the start leaves.
    Public Sub Dispose() Implements IDisposable.Dispose
        Tracking.DatabaseHelper.FirstSegmentLength = 0 : Tracking.DatabaseHelper.SecondSegmentLength = 0
        Tracking.DatabaseHelper.ThirdSegmentLength = 0 : Tracking.DatabaseHelper.FourthSegmentLength = 0
        NumberSpelling.NumberSpeller.LastStatus = Nothing
        Helpers.WorkspaceHelpers.GlCodeForm = Nothing
    End Sub

    ' Answers every message box that shows, with the given button, and counts them.
    Private NotInheritable Class BoxAnswerer
        Implements IDisposable
        Public Boxes As Integer
        Private ReadOnly _answer As DialogResult
        Private WithEvents _timer As New Timer With {.Interval = 100}

        Public Sub New(Optional ByVal answer As DialogResult = DialogResult.OK)
            _answer = answer
            _timer.Start()
        End Sub

        Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
            For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                If open.GetType().Name = "MessageBoxForm" AndAlso open.Visible Then
                    Boxes += 1
                    open.DialogResult = _answer
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Dispose()
        End Sub
    End Class

    ' Runs a click whose job goes on into a hidden SQL text: any other exception fails the test.
    Private Shared Sub HiddenSqlStop(ByVal click As Action)
        Dim stopped As Exception = Record.Exception(click)
        If stopped IsNot Nothing Then Assert.IsAssignableFrom(Of Data.Common.DbException)(stopped)
    End Sub

    Private Shared Function CsvFiles() As String()
        Dim folder As String = Path.Combine(Application.StartupPath, "ouTPutDATa")
        Directory.CreateDirectory(folder)
        Return Directory.GetFiles(folder, "*.csv")
    End Function

    ' The export hands the workbook over when the program is next idle: the lines of the one
    ' CSV file it made.
    Private Shared Function ExportedLines(ByVal before As String()) As String()
        Application.RaiseIdle(EventArgs.Empty)
        Dim made As New List(Of String)(CsvFiles())
        made.RemoveAll(Function(f) Array.IndexOf(before, f) >= 0)
        Assert.Equal(1, made.Count)
        Return File.ReadAllLines(made(0))
    End Function

    ' 0402: with no revenue-and-expense class on file the carry-forward dialog opens empty and
    ' refuses OK until a class is chosen; no voucher is written.
    <Fact>
    Public Sub CarryForwardIsRefusedWithoutAClass()
        Start()
        Using carry As New frmGLCloseForwardProfit, boxes As New BoxAnswerer()
            carry.Show()
            Assert.True(carry.Visible)
            Assert.EndsWith(" " & Today.Year & " M1", carry.strDigest.Text)
            carry.btnOK.PerformClick()
            Assert.Equal(1, boxes.Boxes)
        End Using
        Assert.Equal(0, Query("SELECT * FROM GeneralF").Rows.Count)
    End Sub

    ' 0403: the close dialog shows the current period (January of this year), its first and last
    ' day; the count of its vouchers is keyed by a hidden date format.
    <Fact>
    Public Sub PeriodCloseShowsTheCurrentPeriod()
        Start()
        Using close As New frmGLCloseCurrentPeriod
            close.Show()
            Assert.StartsWith(New Date(Today.Year, 1, 1).ToString(""), close.strAccountPeriod.Text)
            Assert.EndsWith(New Date(Today.Year, 1, 31).ToString(""), close.strAccountPeriod.Text)
        End Using
    End Sub

    ' 0404: with no closed period on file the undo offers the reset to the initial period; its
    ' check of posted entries is keyed by a hidden date format, so OK leaves the ledger as it is.
    <Fact>
    Public Sub UndoCloseOffersTheInitialPeriodAndKeepsTheLedger()
        Start()
        Execute("INSERT INTO tblGLGeneralLedgerMaster (lngFPID, blnPosted) VALUES (1, 0)")
        Execute("INSERT INTO tblGSCompany (lngFPID, dtmDateLastMonthEnd, blnCanReOpen) VALUES (1, '2023-12-31 00:00:00', 1)")
        Using undo As New frmGLCloseCurrentPeriod_undo, boxes As New BoxAnswerer(DialogResult.No)
            undo.Show()
            Assert.True(undo.Visible)
            Assert.True(undo.labelBackInitial.Visible)
            undo.btnOK.PerformClick()
            Assert.Equal(0, boxes.Boxes)
        End Using
        Assert.Equal(1, Query("SELECT * FROM tblGLGeneralLedgerMaster").Rows.Count)
        Assert.Equal(1, Query("SELECT * FROM tblGSCompany WHERE dtmDateLastMonthEnd IS NOT NULL").Rows.Count)
    End Sub

    ' 0504: two currencies on file; the user adds EUR, changes the USD rate and saves. 0302: the
    ' trial balance offers the saved currencies and computes the book in the one chosen.
    <Fact>
    Public Sub CurrenciesAndRatesAreSavedAndOfferedToTheTrialBalance()
        Start()
        Execute("INSERT INTO SM_Currency (CurrencyID, CurrencyName, ExchangeRate, IsBaseCurrency) VALUES ('TWD', 'New Taiwan dollar', 1, 1), ('USD', 'US dollar', 30.5, 0)")
        Using currency As New frmSMCurrency
            currency.Show()
            Assert.True(currency.Visible)
            Assert.Equal(2, currency.dgvDataList.RowCount - 1)
            Dim list As DataTable = DirectCast(currency.dgvDataList.DataSource, DataTable)
            list.Rows.Add(list.NewRow())
            list.Rows(2)("CurrencyID") = " eur"
            list.Rows(2)("CurrencyName") = "Euro"
            list.Rows(2)("ExchangeRate") = 33.2
            currency.dgvDataList.Rows(1).Cells("ExchangeRate").Value = 31.25
            currency.btnSave.PerformClick()
        End Using
        Dim saved As DataTable = Query("SELECT CurrencyID, ExchangeRate FROM SM_Currency ORDER BY CurrencyID")
        Assert.Equal(New String() {"EUR", "TWD", "USD"}, (From r As DataRow In saved.Rows Select CStr(r(0))).ToArray())
        Assert.Equal(33.2, CDbl(saved.Rows(0)(1)))
        Assert.Equal(31.25, CDbl(saved.Rows(2)(1)))
        Using filter As New frmAccountBook_trialBalance_filter()
            filter.Show()
            Assert.Equal(4, filter.comboCurrency.Items.Count)
            filter.comboCurrency.SelectedValue = "EUR"
            filter.comboCodeGrade.Text = "1"
            filter.btnFilter.PerformClick()
        End Using
        Assert.Equal("EUR", Helpers.WorkspaceHelpers.TrialBalanceForm.txtCurrency.Text)
        Helpers.WorkspaceHelpers.TrialBalanceForm.Close()
    End Sub

    ' A right click on the currency list's heading offers its column settings.
    <Fact>
    Public Sub CurrencyHeaderMenuOffersTheColumnSettings()
        Start()
        Execute("INSERT INTO TblSetupOption (FormName, GridName, ColumnName, ColumnEName, ShowFlag, ColumnSeq) VALUES ('frmSMCurrency', 'dgvDataList', 'CurrencyName', 'Name', 1, '1')")
        Helpers.WorkspaceHelpers.LoadItemTable()
        Using currency As New frmSMCurrency
            currency.Show()
            GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(currency.dgvDataList, {New DataGridViewCellMouseEventArgs(0, -1, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))})
            Assert.Equal("Name", currency.ContextMenuDGV.Items("CurrencyName").Text)
            currency.ContextMenuDGV.Close()
        End Using
    End Sub

    ' A rate of zero is refused with a message, and nothing is saved.
    <Fact>
    Public Sub CurrencyWithoutARateIsRefused()
        Start()
        Execute("INSERT INTO SM_Currency (CurrencyID, CurrencyName, ExchangeRate) VALUES ('USD', 'US dollar', 30.5)")
        Using currency As New frmSMCurrency, boxes As New BoxAnswerer()
            currency.Show()
            Assert.True(currency.Visible)
            DirectCast(currency.dgvDataList.DataSource, DataTable).Rows(0)("ExchangeRate") = 0
            currency.btnSave.PerformClick()
            Assert.Equal(1, boxes.Boxes)
        End Using
        Assert.Equal(30.5, CDbl(Query("SELECT ExchangeRate FROM SM_Currency").Rows(0)(0)))
    End Sub

    ' 0501: the period the sample set up and one kept through the setup wizard's period dialog
    ' (step 3) are listed, exported, and the general ledger of the chosen one opens.
    <Fact>
    Public Sub PeriodsBrowseExportAndOpenTheirLedger()
        Start()
        Using period As New frmGLPeriod, boxes As New BoxAnswerer(DialogResult.Yes)
            period.Show()
            period.txtStartYear.Text = "2024"
            period.txtStartMonth.SelectedItem = "02"
            period.btnOK.PerformClick()
        End Using
        Dim before As String() = CsvFiles()
        Using periods As New frmGLPeriod_browse
            periods.Show()
            Assert.True(periods.Visible)
            Assert.Equal(2, periods.dgvPeriodList.RowCount)
            periods.btnExportToExcel.PerformClick()
            Assert.Contains(ExportedLines(before), Function(l) l.StartsWith("2,") AndAlso l.Contains("2024"))
            periods.dgvPeriodList.CurrentCell = periods.dgvPeriodList.Rows(1).Cells(0)
            ' The ledger opens on the period; its own reading stops at its hidden SQL, whose
            ' data error alone the click may hand on.
            HiddenSqlStop(Sub() periods.btnOpenGL.PerformClick())
            Dim ledger As frmAccountBook_generalLedger = Helpers.WorkspaceHelpers.GeneralLedgerForm
            Assert.StartsWith("2024/02/01", ledger.txtPeriod.Text)
            Assert.EndsWith("2024/02/29", ledger.txtPeriod.Text)
            ledger.Close()
        End Using
    End Sub

    ' 0505: the account set's start (its first period, January of this year in the sample), code
    ' structure (the wizard's step 2 lengths, 4-2-2-2 in the sample, the first level's 4 as the root
    ' level), vouchers and accounts in use; no job writes the last two.
    <Fact>
    Public Sub AccountSetInformationIsShown()
        Start()
        Execute("INSERT INTO acc_Detail (id) VALUES (1001), (6602)")
        Execute("INSERT INTO acc_General (accountID, assignDate, documentID, UnPost, Creator) VALUES (1001, '2024-01-05 00:00:00', 1, 0, 'Owner'), (6602, '2024-01-09 00:00:00', 2, 1, 'Owner')")
        Using info As New frmGLInformation
            info.Show()
            Assert.True(info.Visible)
            Assert.Equal(Today.Year & "-01-01", info.txtGLStartTime.Text)
            Assert.Equal(DatabaseModule.DBName, info.txtDataFilePath.Text)
            Assert.Equal({"4", "2", "2", "2", "10", "4"}, {info.txtCode_1.Text, info.txtCode_2.Text, info.txtCode_3.Text, info.txtCode_4.Text, info.txtCode_all.Text, info.txtCode_end.Text})
            Assert.Equal("2", info.txtCode_used.Text)
            ' Two vouchers, one of them with UnPost False.
            Assert.Equal({"2", "1"}, {info.strVoucherNumber.Text, info.strUnpostVoucher.Text})
        End Using
    End Sub

    ' 0705: with segments 2-2-2-2 entry 7 books account 1001, a second-level code, but is marked
    ' first level; the check reports it and the repair writes the level back.
    <Fact>
    Public Sub CheckDataFindsAndRepairsAnEntrysAccountLevel()
        Start()
        Tracking.DatabaseHelper.FirstSegmentLength = 2 : Tracking.DatabaseHelper.SecondSegmentLength = 2
        Tracking.DatabaseHelper.ThirdSegmentLength = 2 : Tracking.DatabaseHelper.FourthSegmentLength = 2
        Execute("INSERT INTO Entry (entry_id, entry_account_id, entry_account_id_len, entry_item_id, entry_item_valid, entry_document_id) VALUES (7, 1001, 1, 100101, 1, 3), (8, 6602, 2, 66, 1, 3)")
        Using check As New frmSMCheckAccountData
            check.Show()
            Assert.True(check.Visible)
            check.labelAutoRepair.Checked = True
            check.btnStart.PerformClick()
            Assert.Contains("ID - 7 ", check.txtResult.Text)
            Assert.DoesNotContain("ID - 8 ", check.txtResult.Text)
        End Using
        Assert.Equal(2L, CLng(Query("SELECT entry_account_id_len FROM Entry WHERE entry_id = 7").Rows(0)(0)))
    End Sub

    ' 0405/0503: the revenue-and-expense classes of the data file (4 and 5; an asset class is not
    ' offered) are listed; the chosen one is kept for the carry-forward.
    <Fact>
    Public Sub DefaultAccountsKeepTheChosenClass()
        Start()
        Execute("INSERT INTO Account_Class (intClassPKey, intClassType, strClassCode, strClassName) VALUES (1, 1, '1', 'Assets')")
        Using defaults As New frmGLCode_default
            defaults.Show()
            Assert.True(defaults.Visible)
            Assert.Equal(2, defaults.intGLCloseRevenueExpenseCodeClass.Items.Count)
            defaults.intGLCloseRevenueExpenseCodeClass.SelectedValue = 5
            defaults.btnSave.PerformClick()
        End Using
        Assert.Equal(5L, CLng(Query("SELECT intAccountClassPKey FROM System_Default").Rows(0)(0)))
        Using defaults As New frmGLCode_default
            defaults.Show()
            Assert.True(defaults.Visible)
            Assert.Equal(5L, CLng(defaults.intGLCloseRevenueExpenseCodeClass.SelectedValue))
        End Using
    End Sub

    ' With no revenue-and-expense class on file the default accounts still open, offering none.
    <Fact>
    Public Sub DefaultAccountsOpenWithoutAnyClass()
        Start()
        Execute("DELETE FROM Account_Class")
        Using defaults As New frmGLCode_default
            defaults.Show()
            Assert.True(defaults.Visible)
            Assert.Equal(0, defaults.intGLCloseRevenueExpenseCodeClass.Items.Count)
            ' Load ran to its end, which puts the form on the main window's list.
            Assert.Contains(defaults, SolleVik.My.MyProject.Forms.frmMDI.mFormList.Cast(Of Form)())
        End Using
    End Sub

    ' 0502: an account of the chart opens in the code editor (frmGLCode sets the code and opens it).
    <Fact>
    Public Sub AccountOpensInTheCodeEditor()
        Start()
        Execute("INSERT INTO 會計科目設定 (No, 科目, type, Class, DebitOrCredit, 幣別, AdjustExchange, QuantityPrice, 單位, Company, Dept, Employ, Custom1, Custom2, Locked) VALUES ('1001', 'Cash', '1', '1', 1, '', 0, 0, '', 0, 1, 0, 0, 0, 1)")
        Dim chart As New frmGLCode
        Helpers.WorkspaceHelpers.GlCodeForm = chart
        chart.mstrCode = "1001"
        Using editor As New frmGLCode_edit
            editor.Show()
            Assert.True(editor.Visible)
            Assert.Equal("1001", editor.strCode.Text)
            Assert.True(editor.checkDebit.Checked)
            Assert.True(editor.checkOriginalCurrency.Checked)
            Assert.True(editor.fDepartmentID.Checked)
            Assert.False(editor.btnSave.Enabled)
        End Using
        chart.Dispose()
    End Sub

    ' 0704: with segments 2-2-2-2, the third level grows to 3 digits: the sub-account 10010101 is
    ' renumbered 100100101.
    <Fact>
    Public Sub CodeStructureRenumbersSubAccounts()
        Start()
        Tracking.DatabaseHelper.FirstSegmentLength = 2 : Tracking.DatabaseHelper.SecondSegmentLength = 2
        Tracking.DatabaseHelper.ThirdSegmentLength = 2 : Tracking.DatabaseHelper.FourthSegmentLength = 2
        Execute("INSERT INTO JOURN_ENTRY_SUBACCS (JOURN_ENTRY_SUBACCS_ID, JOURN_ENTRY_SUBACCS_NO_1, JOURN_ENTRY_SUBACCS_NO_2, JOURN_ENTRY_SUBACCS_NO_3, JOURN_ENTRY_SUBACCS_NO_4) VALUES ('10010101', 1, 2, 3, 4)")
        Using codes As New frmSMAdjustCodeStructure, boxes As New BoxAnswerer(DialogResult.No)
            codes.Show()
            Assert.True(codes.Visible)
            Assert.Equal("2", codes.txtThirdGradeLength_old.Text)
            codes.txtThirdGradeLength_new.Text = "3"
            ' The renumbered ids are saved first; none of them repeats, so the check of them
            ' passes and the change is offered for confirmation (answered No).
            codes.btnOK.PerformClick()
            Assert.Equal(1, boxes.Boxes)
        End Using
        Assert.Equal("100100101", CStr(Query("SELECT JOURN_ENTRY_SUBACCS_ID FROM JOURN_ENTRY_SUBACCS").Rows(0)(0)))
    End Sub

    ' An unchanged code structure is refused.
    <Fact>
    Public Sub UnchangedCodeStructureIsRefused()
        Start()
        Tracking.DatabaseHelper.SecondSegmentLength = 2
        Execute("INSERT INTO JOURN_ENTRY_SUBACCS (JOURN_ENTRY_SUBACCS_ID, JOURN_ENTRY_SUBACCS_NO_1) VALUES ('1001', 1)")
        Using codes As New frmSMAdjustCodeStructure, boxes As New BoxAnswerer()
            codes.Show()
            Assert.True(codes.Visible)
            codes.btnOK.PerformClick()
            Assert.Equal(1, boxes.Boxes)
        End Using
        Assert.Equal("1001", CStr(Query("SELECT JOURN_ENTRY_SUBACCS_ID FROM JOURN_ENTRY_SUBACCS").Rows(0)(0)))
    End Sub

    ' 0504: a deleted currency leaves the file, and a rate then typed into the current row is
    ' saved as the only change.
    <Fact>
    Public Sub TypedRateAndDeletedCurrencyReachTheFile()
        Start()
        Execute("INSERT INTO SM_Currency (CurrencyID, CurrencyName, ExchangeRate, IsBaseCurrency) VALUES ('EUR', 'Euro', 33.2, 0), ('USD', 'US dollar', 30.5, 0)")
        Using currency As New frmSMCurrency
            currency.Show()
            Dim grid As DataGridView = currency.dgvDataList
            grid.CurrentCell = grid.Rows(1).Cells("ExchangeRate")
            currency.btnDelete.PerformClick()
            ' The last currency deleted, the current cell moves to the remaining one, then Save.
            grid.CurrentCell = grid.Rows(0).Cells("ExchangeRate")
            currency.btnSave.PerformClick()
            grid.CurrentCell = grid.Rows(0).Cells("ExchangeRate")
            grid.BeginEdit(True)
            grid.EditingControl.Text = "31.25"
            currency.btnSave.PerformClick()
        End Using
        Assert.Equal("EUR|31.25", CStr(Query("SELECT group_concat(CurrencyID || '|' || ExchangeRate) FROM SM_Currency").Rows(0)(0)))
    End Sub
End Class
