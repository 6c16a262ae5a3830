Imports System.IO
Imports System.Reflection
Imports AppConfig

''' <summary>
''' Fixed assets (the register frmAsset, the card frmAsset_edit, frmAsset_delete) and the cash-flow
''' distribution (frmCashFlow_distributeVoucher, frmCashFlow_setup): each job runs through the
''' program's forms, its modal dialogs answered as a user would while they show, and reads back the
''' data file.
''' </summary>
Public Class AssetsTests

    ''' <summary>
    ''' Drives the fixed-asset register with its card and reduce/delete dialogs, and the cash-flow
    ''' distribution screens, through their own buttons and the function panel, then checks the
    ''' tables and grids they leave behind. Each test calls Start first for fresh data and
    ''' permissions, then seeds rows with raw INSERTs. Where the code under test opens a modal
    ''' dialog, the test arms WhenShown or AnswerMessageBox before the click, so a timer answers the
    ''' dialog while the click is still blocked inside it. Windows opened inside the main window are
    ''' finished by Loaded. CARD_COLUMNS is the head of the nine-column insert that InsertCard
    ''' completes.
    ''' </summary>
    Private Const CARD_COLUMNS As String = "INSERT INTO tblAssetList (资产编号, 资产名称, 资产类型, 入账日期, 使用年限, 资产原值, 净残值, 折旧方式, [permission reduced]) VALUES "

    ' Fresh data opened as the start does, the main window's list of open forms, and the user (no
    ' name) holding the permissions the openers check, the panel's hidden key ('') among them.
    Private Shared Sub Start()
        TestSession.OpenData()
        ' The empty user here pairs with the A0001 value '' written into each permission row
        ' below.
        Security.RecordLookup.FilterValue = ""
        ' A new, empty list, so forms left by an earlier test are not counted as open.
        SolleVik.My.MyProject.Forms.frmMDI.mFormList = New ArrayList()
        Helpers.WorkspaceHelpers.LoadThemeColors()
        ' Each key gets its own row with A0003 = 1, and the list must be complete before LoadRows
        ' below reads the table.
        For Each key As String In {"0506", "", "GLJOURNAL_DISTRI_VOUCHER"}
            Execute("INSERT INTO TB10004 (A0001, A0002, A0003) VALUES ('', '" & key & "', 1)")
        Next
        ' Read only after all three inserts, so the lookup holds every key the openers check.
        Security.RecordLookup.LoadRows()
    End Sub

    ' A card booked three months ago: 1200 over 12 months, no salvage, so 100 a month.
    Private Shared Sub InsertCard(ByVal code As String)
        ' The date is written as yyyy-MM-dd 00:00:00, three calendar months before today, so the
        ' register counts three months of depreciation: 3 × 100 = 300 accumulated, 900 net. The
        ' last column, [permission reduced], starts at 0.
        Execute(CARD_COLUMNS & "('" & code & "', '电脑', '办公设备', '" & Today.AddMonths(-3).ToString("yyyy-MM-dd") & " 00:00:00', 12, 1200, 0, '', 0)")
    End Sub

    ' Runs the action on the dialog of type T the code under test opens, once it shows.
    Private Shared Sub WhenShown(Of T As Form)(ByVal action As Action(Of T))
        ' The timer runs on the UI thread. While the click that opens the dialog blocks in the
        ' dialog's modal loop, that loop keeps pumping messages, so the tick still fires every 100
        ' ms. Call this before the click; called after it, the click would not return until the
        ' dialog was closed by hand.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms
                                       ' Only a visible instance counts, so an instance of T that
                                       ' exists but is not yet shown is passed over until it
                                       ' shows.
                                       If TypeOf open Is T AndAlso open.Visible Then
                                           ' Stopped before the action runs, so the action runs
                                           ' once even when it opens further dialogs whose loops
                                           ' keep the timer's messages flowing.
                                           timer.Stop()
                                           action(CType(open, T))
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ' Answers the next message box with the given button.
    Private Shared Sub AnswerMessageBox(ByVal answer As DialogResult)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms
                                       ' Matched by type name: the first open form whose type name
                                       ' contains MessageBox is taken.
                                       If open.GetType().Name.Contains("MessageBox") Then
                                           timer.Stop()
                                           ' Setting DialogResult on a modal form closes it, so
                                           ' the call in the code under test that showed the box
                                           ' returns this answer.
                                           open.DialogResult = answer
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ' A window the code opened inside the main window, which the tests do not show (its Load
    ' would log in), so the window stays hidden: its Load handler is run as showing it would.
    Private Shared Function Loaded(Of T As Form)(ByVal window As T, ByVal loadHandler As String) As T
        ' Fails unless the code opened the window as a child of frmMDI, the main window.
        Assert.Same(SolleVik.My.MyProject.Forms.frmMDI, window.MdiParent)
        ' The handler is looked up by name among non-public instance methods and called with the
        ' window as sender and EventArgs.Empty. A wrong name makes GetMethod return Nothing and
        ' Invoke throw.
        GetType(T).GetMethod(loadHandler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(window, New Object() {window, EventArgs.Empty})
        Return window
    End Function

    ' The function panel's entry (or a button) as the user clicks it.
    Private Shared Sub ClickPanelItem(ByVal item As Control)
        ' Raises Click through Control's protected OnClick, which every control has. Panel entries
        ' that are not buttons can be clicked this way, and no visible window is needed.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(item, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Shown so that its Load runs and fills the register grid before a test reads the grid or
    ''' clicks its buttons.
    ''' </summary>
    Private Shared Function OpenRegister() As SolleVik.frmAsset
        Dim register As New SolleVik.frmAsset
        register.Show()
        Return register
    End Function

    <Fact>
    Public Sub PanelOpensRegisterWithDepreciation()
        Start()
        InsertCard("A001")
        Using navigation As New SolleVik.frmSMNavigation
            ' The panel opens the register inside the main window and keeps it in
            ' WorkspaceHelpers.AssetForm, which is read below after the panel is disposed.
            ClickPanelItem(navigation.FunctionIcon0506)
        End Using
        Dim register As SolleVik.frmAsset = Loaded(Helpers.WorkspaceHelpers.AssetForm, "frmAsset_Load")
        Dim row As DataGridViewRow = register.dgvDataList.Rows(0)
        Assert.Equal("A001", row.Cells("资产编号").Value)
        ' From InsertCard: 1200 over 12 months with 0 salvage is 100 a month. Three months give
        ' 300 accumulated and 1200 − 300 = 900 net.
        Assert.Equal(100.0, row.Cells("月折旧额").Value)
        Assert.Equal(300.0, row.Cells("累计折旧").Value)
        Assert.Equal(900.0, row.Cells("资产净值").Value)
        register.Close()
    End Sub

    <Fact>
    Public Sub AddCard()
        Start()
        Dim register As SolleVik.frmAsset = OpenRegister()
        WhenShown(Of SolleVik.frmAsset_edit)(Sub(card)
                                                 card.strAssetID.Text = "A001"
                                                 card.strAssetName.Text = "电脑"
                                                 card.strAssetType.Text = "办公设备"
                                                 ' Price 600 times quantity 2 gives the original
                                                 ' value of 1200 checked below. A salvage rate of 5
                                                 ' then gives 5% of 1200 = 60 in 净残值.
                                                 card.dblPrice.Text = "600"
                                                 card.dblQuantity.Text = "2"
                                                 card.dblSalvageRate.Text = "5"
                                                 card.btnSave_exit.PerformClick()
                                             End Sub)
        ' Returns only once the card's save has closed it; by then the row is written and the
        ' register's grid shows it.
        register.btnAdd.PerformClick()
        Dim saved As DataTable = Query("SELECT * FROM tblAssetList")
        Assert.Equal(1, saved.Rows.Count)
        Assert.Equal("电脑", saved.Rows(0)("资产名称"))
        Assert.Equal(1200.0, saved.Rows(0)("资产原值"))
        Assert.Equal(60.0, saved.Rows(0)("净残值"))
        Assert.Equal(1, register.dgvDataList.RowCount)
        register.Close()
    End Sub

    <Fact>
    Public Sub CardRefusesEmptyName()
        Start()
        Dim register As SolleVik.frmAsset = OpenRegister()
        WhenShown(Of SolleVik.frmAsset_edit)(Sub(card)
                                                 card.strAssetID.Text = "A001"
                                                 card.strAssetType.Text = "办公设备"
                                                 ' Armed before the save, so the message shown by the
                                                 ' refusal is answered OK and the save click returns.
                                                 AnswerMessageBox(DialogResult.OK)
                                                 card.btnSave_exit.PerformClick()
                                                 ' A refused save leaves the card open; closing it
                                                 ' here lets register.btnAdd return.
                                                 Assert.True(card.Visible)
                                                 card.Close()
                                             End Sub)
        register.btnAdd.PerformClick()
        Assert.Equal(0, Query("SELECT * FROM tblAssetList").Rows.Count)
        register.Close()
    End Sub

    <Fact>
    Public Sub CardRefusesValueThatIsNoNumber()
        Start()
        Dim register As SolleVik.frmAsset = OpenRegister()
        WhenShown(Of SolleVik.frmAsset_edit)(Sub(card)
                                                 card.strAssetID.Text = "A001"
                                                 card.strAssetName.Text = "电脑"
                                                 card.strAssetType.Text = "办公设备"
                                                 ' 12a cannot be read as a number, so the save is
                                                 ' refused just as it is for an empty name.
                                                 card.dblOriginValue.Text = "12a"
                                                 AnswerMessageBox(DialogResult.OK)
                                                 card.btnSave_exit.PerformClick()
                                                 Assert.True(card.Visible)
                                                 card.Close()
                                             End Sub)
        register.btnAdd.PerformClick()
        Assert.Equal(0, Query("SELECT * FROM tblAssetList").Rows.Count)
        register.Close()
    End Sub

    <Fact>
    Public Sub EditCard()
        Start()
        InsertCard("A001")
        InsertCard("A002")
        Dim register As SolleVik.frmAsset = OpenRegister()
        ' Selects the second row, which btnEdit then opens; the assertion below expects it to be
        ' A002.
        register.dgvDataList.CurrentCell = register.dgvDataList.Rows(1).Cells(0)
        Dim opened As String = ""
        WhenShown(Of SolleVik.frmAsset_edit)(Sub(card)
                                                 ' The selected card, its code fixed.
                                                 opened = card.strAssetID.Text & "|" & card.strAssetName.Text & "|" & card.dblOriginValue.Text & "|" & card.strAssetID.Enabled
                                                 card.strAssetName.Text = "打印机"
                                                 card.dblOriginValue.Text = "2400"
                                                 card.btnSave_exit.PerformClick()
                                             End Sub)
        register.btnEdit.PerformClick()
        ' The trailing False is strAssetID.Enabled. The first row, A001, keeps its name below, so
        ' only the selected card is rewritten.
        Assert.Equal("A002|电脑|1200|False", opened)
        Dim saved As DataTable = Query("SELECT * FROM tblAssetList ORDER BY 资产编号")
        Assert.Equal(2, saved.Rows.Count)
        Assert.Equal("电脑", saved.Rows(0)("资产名称"))
        Assert.Equal("打印机", saved.Rows(1)("资产名称"))
        Assert.Equal(2400.0, saved.Rows(1)("资产原值"))
        register.Close()
    End Sub

    <Fact>
    Public Sub ReduceCard()
        Start()
        InsertCard("A001")
        Dim register As SolleVik.frmAsset = OpenRegister()
        WhenShown(Of SolleVik.frmAsset_delete)(Sub(dialog)
                                                   ' Ticking fReduced, giving a reduce type and saving
                                                   ' keeps the row instead of deleting it: [permission
                                                   ' reduced] becomes true, Reduce date today and
                                                   ' Reduce type the given text.
                                                   dialog.fReduced.Checked = True
                                                   dialog.strReduceType.Text = "出售"
                                                   dialog.btnSave.PerformClick()
                                               End Sub)
        register.btnDelete.PerformClick()
        Dim saved As DataRow = Query("SELECT * FROM tblAssetList").Rows(0)
        Assert.True(CBool(saved("permission reduced")))
        Assert.Equal(Today, CDate(saved("Reduce date")))
        Assert.Equal("出售", saved("Reduce type"))
        ' The register's grid is refreshed after the dialog closes and shows the flag in 是否已经减少.
        Assert.True(CBool(register.dgvDataList.Rows(0).Cells("是否已经减少").Value))
        register.Close()
    End Sub

    <Fact>
    Public Sub DeleteCard()
        Start()
        InsertCard("A001")
        Dim register As SolleVik.frmAsset = OpenRegister()
        WhenShown(Of SolleVik.frmAsset_delete)(Sub(dialog)
                                                   ' btnDelete asks for confirmation first; Yes lets
                                                   ' the row go from both tblAssetList and the grid.
                                                   AnswerMessageBox(DialogResult.Yes)
                                                   dialog.btnDelete.PerformClick()
                                               End Sub)
        register.btnDelete.PerformClick()
        Assert.Equal(0, Query("SELECT * FROM tblAssetList").Rows.Count)
        Assert.Equal(0, register.dgvDataList.RowCount)
        register.Close()
    End Sub

    <Fact>
    Public Sub ExportRegister()
        Start()
        AppData2.DatabaseService.RunStartupChecks()
        InsertCard("A001")
        ' The export writes its CSV into this folder under the startup path. The files already
        ' there are listed first, so only the new file is checked and leftovers from earlier runs
        ' do not count.
        Dim folder As String = Path.Combine(Application.StartupPath, "ouTPutDATa")
        Directory.CreateDirectory(folder)
        Dim before As String() = Directory.GetFiles(folder, "*.csv")
        Dim register As SolleVik.frmAsset = OpenRegister()
        register.btnExportToExcel.PerformClick()
        ' Raises Idle once so that any Idle handler has run before the folder is listed again.
        Application.RaiseIdle(EventArgs.Empty)
        Dim made As New List(Of String)(Directory.GetFiles(folder, "*.csv"))
        made.RemoveAll(Function(f) Array.IndexOf(before, f) >= 0)
        Assert.Equal(1, made.Count)
        Dim lines As String() = File.ReadAllLines(made(0))
        ' 300 is the accumulated depreciation of InsertCard's card after three months.
        Assert.Contains(lines, Function(l) l.Contains("A001") AndAlso l.Contains("电脑") AndAlso l.Contains("300"))
        register.Close()
    End Sub

    ' The current period, January 2024, and two vouchers: V1 takes 500 of sales in cash (1101),
    ' V2 pays 200 out; and V3, of February.
    Private Shared Sub AddVoucherLines()
        ' Emptied first so that only the one range written next is loaded: 2024-01-01 to
        ' 2024-01-31.
        Execute("DELETE FROM TB10001")
        Execute("INSERT INTO TB10001 (A0001, A0004) VALUES ('2024-01-01 00:00:00', '2024-01-31 00:00:00')")
        ' LoadDateRange takes the current period from the row just written, so it must follow the
        ' insert.
        Configuration.DateRangeStore.LoadDateRange()
        Execute("INSERT INTO tblVouchers (strVoucherID, Journal, dtmDate) VALUES ('V1', 'V1', '2024-01-05 00:00:00'), ('V2', 'V2', '2024-01-09 00:00:00'), ('V3', 'V3', '2024-02-01 00:00:00')")
        ' The 1101 lines are V1 debit 500, V2 credit 200 and V3 credit 50, which lies in February,
        ' outside the period. 4101 is V1's other side.
        Execute("INSERT INTO tblVouchersSub (Journal, strAccountCode, dblDebitMoney, dblCreditMoney) VALUES ('V1', '1101', 500, 0), ('V1', '4101', 0, 500), ('V2', '1101', 0, 200), ('V3', '1101', 0, 50)")
    End Sub

    <Fact>
    Public Sub ChooseCashAccounts()
        Start()
        AddVoucherLines()
        Dim distribute As New SolleVik.frmCashFlow_distributeVoucher
        distribute.Show()
        ' With no account marked in 現金流量 yet, the list is empty. After 1101 is marked it holds
        ' V1's and V2's 1101 lines, 2 rows, and V3 stays out.
        distribute.LoadCurrentPeriodData()
        Assert.Equal(0, distribute.dgvDataList.RowCount)
        WhenShown(Of SolleVik.frmCashFlow_setup)(Sub(setup)
                                                     ' A double-click on the account's cell marks it; the save
                                                     ' button takes the focus from the grid.
                                                     For Each row As DataGridViewRow In setup.dgvDataList.Rows
                                                         If row.Cells("會計科目代號").Value = "1101" Then
                                                             ' OnCellDoubleClick is protected, so it is called by
                                                             ' reflection with the 現金流量匯類科目 column and the 1101
                                                             ' row's index.
                                                             GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(setup.dgvDataList, New Object() {New DataGridViewCellEventArgs(setup.dgvDataList.Columns("現金流量匯類科目").Index, row.Index)})
                                                         End If
                                                     Next
                                                     ' Commits the grid's pending edit to its data
                                                     ' source, so the save writes the mark although no
                                                     ' focus change has happened.
                                                     setup.BindingContext(setup.dgvDataList.DataSource).EndCurrentEdit()
                                                     setup.btnSave.PerformClick()
                                                 End Sub)
        ' Opens the setup dialog; after its save the distribution list shows the lines of the
        ' newly marked account.
        distribute.btnCashAccount.PerformClick()
        Assert.Equal(1, Query("SELECT * FROM 現金流量 WHERE 會計科目代號 = '1101' AND 現金流量匯類科目 = 1").Rows.Count)
        Assert.Equal(2, distribute.dgvDataList.RowCount)
        distribute.Close()
    End Sub

    ' F1, as the label 確定(F1) under the save button says, saves the marks.
    <Fact>
    Public Sub CashAccountsAreSavedByF1()
        Start()
        ' Starts with 1101 listed but unmarked (0), so a 1 afterwards can only come from the
        ' double-click and F1. Row 0 below is this single row.
        Execute("INSERT INTO 現金流量 (會計科目代號, 判別欄位, 現金流量匯類科目) VALUES ('1101', 1, 0)")
        Using setup As New SolleVik.frmCashFlow_setup
            setup.Show()
            GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(setup.dgvDataList, New Object() {New DataGridViewCellEventArgs(setup.dgvDataList.Columns("現金流量匯類科目").Index, 0)})
            MasterTests.Answer(DialogResult.OK, Sub() MasterTests.PressKey(setup, Keys.F1), 0)
        End Using
        Assert.Equal(1, Query("SELECT * FROM 現金流量 WHERE 會計科目代號 = '1101' AND 現金流量匯類科目 = 1").Rows.Count)
    End Sub

    <Fact>
    Public Sub PanelAssignsCashLinesToItems()
        Start()
        AddVoucherLines()
        ' 1101 is already marked (現金流量匯類科目 = 1), so the distribution lists V1's and V2's 1101
        ' lines.
        Execute("INSERT INTO 現金流量 (會計科目代號, 判別欄位, 現金流量匯類科目) VALUES ('1101', 1, 1)")
        Using navigation As New SolleVik.frmSMNavigation
            ClickPanelItem(navigation.FunctionIcon0307)
        End Using
        Dim distribute As SolleVik.frmCashFlow_distributeVoucher = Loaded(Helpers.WorkspaceHelpers.CashFlowDistributeVoucherForm, "frmCashFlow_distributeVoucher_Load")
        Assert.Equal(2, distribute.dgvDataList.RowCount)
        ' Picked from the list as Mono's grid takes it, by the item's name; and by its code.
        distribute.dgvDataList.Rows(0).Cells("CFCO").Value = "營業活動之現金流入"
        ' Row 1 is V2's 200 credit. Given code 12, it yields CFCOAMT −200 in CashFlow, the money
        ' paid out counted negative.
        distribute.dgvDataList.Rows(1).Cells("CFCO").Value = "12"
        distribute.btnSave.PerformClick()
        ' The name given to row 0 is stored as code 11 on V1's 1101 line.
        Assert.Equal("11", Query("SELECT CFCO FROM tblVouchersSub WHERE Journal = 'V1' AND strAccountCode = '1101'").Rows(0)(0))
        Assert.Equal(-200.0, Query("SELECT CFCOAMT FROM CashFlow WHERE CFCO = '12'").Rows(0)(0))
        distribute.Close()
    End Sub

    <Fact>
    Public Sub VoucherListAssignsOneVouchersCashLines()
        Start()
        AddVoucherLines()
        Execute("INSERT INTO 現金流量 (會計科目代號, 判別欄位, 現金流量匯類科目) VALUES ('1101', 1, 1)")
        Using journal As New SolleVik.frmGLJournal
            journal.strJournalID.Text = "V2"
            ' The journal form carries V2 in strJournalID, so the distribution it opens lists only
            ' V2's cash line: one row.
            ClickPanelItem(journal.btnDistributeCashFlow)
        End Using
        Dim distribute As SolleVik.frmCashFlow_distributeVoucher = Loaded(Helpers.WorkspaceHelpers.CashFlowDistributeVoucherForm, "frmCashFlow_distributeVoucher_Load")
        Assert.Equal(1, distribute.dgvDataList.RowCount)
        distribute.dgvDataList.Rows(0).Cells("CFCO").Value = "22"
        distribute.btnSave.PerformClick()
        ' V2 has only one line, its 1101 credit, and it now carries CFCO 22.
        Assert.Equal("22", Query("SELECT CFCO FROM tblVouchersSub WHERE Journal = 'V2'").Rows(0)(0))
        distribute.Close()
    End Sub

End Class
