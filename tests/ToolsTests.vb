Imports System.IO
Imports System.Reflection
Imports FinanceCommands
Imports SolleVik

''' <summary>
''' The tool windows (date picker, calculator, notepad, operation log, journal fix, number keypad,
''' close all windows), each opened from the panel, the toolbar or the date button that opens it.
''' </summary>
Public Class ToolsTests

    Private Shared ReadOnly Property Mdi As frmMDI
        Get
            Return SolleVik.My.MyProject.Forms.frmMDI
        End Get
    End Property

    Private Shared Function Rows(ByVal sql As String) As DataTable
        Return SqlExecutor.gSelectData_toDatatable(sql, AppConfig.DatabaseModule.OpenUseConn())
    End Function

    Private Shared Function Values(ByVal sql As String) As String()
        Return Rows(sql).Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()).ToArray()
    End Function

    Private Shared Sub Run(ByVal sql As String)
        Assert.True(SqlExecutor.SqlAction(sql, AppConfig.DatabaseModule.OpenUseConn()), sql)
    End Sub

    ''' <summary>
    ''' Fresh data, the main window up as after login (shown without its Load, which would start the
    ''' login; Mono shows no window inside a hidden one), and the user holding the given rights.
    ''' </summary>
    Private Shared Sub Start(ByVal ParamArray rights As String())
        For Each left As Form In Mdi.MdiChildren
            left.Close()
        Next
        TestSession.OpenData()
        Mdi.mFormList = New ArrayList()
        If Not Mdi.Visible Then
            RemoveHandler Mdi.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), Mdi, GetType(frmMDI).GetMethod("frmMDI_Load", BindingFlags.NonPublic Or BindingFlags.Instance)), EventHandler)
            Mdi.Show()
        End If
        Helpers.WorkspaceHelpers.LoadThemeColors()
        AppData2.DatabaseService.RunStartupChecks()
        Security.RecordLookup.FilterValue = "Owner"
        For Each right As String In rights
            Run("INSERT INTO TB10004 (A0001, A0002, A0003) VALUES ('Owner', '" & right & "', 1)")
        Next
        Security.RecordLookup.LoadRows()
    End Sub

    ''' <summary>Raises the Click of a button, label or toolbar item, as the user's click does.</summary>
    Private Shared Sub UserClick(ByVal item As Object)
        item.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(EventArgs)}, Nothing).Invoke(item, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Clicks an item of the function panel. The panel is let go afterwards, so that its licence
    ''' timer does not bring up the registration dialog in the middle of a test.
    ''' </summary>
    Private Shared Sub PanelClick(ByVal item As Func(Of frmSMNavigation, Object))
        Using nav As New frmSMNavigation
            UserClick(item(nav))
        End Using
    End Sub

    ''' <summary>Runs a form's click handler, as its button does.</summary>
    Private Shared Sub RunHandler(ByVal form As Object, ByVal name As String)
        form.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>Once a window of type T is up (a modal one included), hands it to act.</summary>
    Private Shared Sub WhenShown(Of T As Form)(ByVal act As Action(Of T))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If TypeOf f Is T AndAlso f.Visible Then
                                           timer.Stop()
                                           act(CType(f, T))
                                           Exit Sub
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers the next message box with the given button.</summary>
    Private Shared Sub AnswerMessageBox(ByVal answer As DialogResult)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.GetType().Name.Contains("MessageBox") Then
                                           timer.Stop()
                                           f.DialogResult = answer
                                           Exit Sub
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    Private Shared Sub Pick(ByVal day As Date)
        WhenShown(Of frmSMInputDate)(Sub(d)
                                         d.dtpDate.Value = day
                                         UserClick(d.btnOK)
                                     End Sub)
    End Sub

    <Fact>
    Public Sub PickedDateGoesIntoEachCallersField()
        Start()
        Configuration.DateRangeStore.StartDate = #1/1/2024#
        Configuration.DateRangeStore.EndDate = #12/31/2024#
        Helpers.WorkspaceHelpers.GlJournalForm = New frmGLJournal With {.mOperation = frmGLJournal.sInsert}
        Dim filter As New frmGLJournal_filter
        Dim edit As New frmGLJournal_edit
        Dim asset As New frmAsset_delete
        Dim summary As New frmAccountBook_voucherSummary_filter
        Dim callers As Object(,) = {{filter, "SelectStartDate", filter.dtmStartDate}, {edit, "btnInputDate_Click", edit.dtmDate},
                                    {asset, "btnInputReduceDate_Click", asset.dtmReduceDate}, {summary, "btnFindStartDate_Click", summary.txtStartDate}}
        For i As Integer = 0 To callers.GetUpperBound(0)
            Pick(#3/15/2024#)
            RunHandler(callers(i, 0), callers(i, 1))
            Assert.Equal("2024-03-15", CType(callers(i, 2), Control).Text)
            ' What the callers' IsDate/CDate checks read back.
            Assert.Equal(#3/15/2024#, CDate(CType(callers(i, 2), Control).Text))
        Next
        ' The voucher entry checked the date as it came in and found it inside the period.
        Assert.Equal(Color.White, edit.dtmDate.BackColor)
    End Sub

    <Fact>
    Public Sub VoucherEntryRefusesAnInvalidOrEmptyDate()
        Start()
        Helpers.WorkspaceHelpers.GlJournalForm = New frmGLJournal With {.mOperation = frmGLJournal.sInsert}
        Dim edit As New frmGLJournal_edit
        edit.dtmDate.Text = "2024-13-45"
        Assert.Equal(Color.Pink, edit.dtmDate.BackColor)
        ' The picker opens on a date it cannot read, and Cancel leaves the box as it was.
        WhenShown(Of frmSMInputDate)(Sub(d) UserClick(d.btnCancel))
        RunHandler(edit, "btnInputDate_Click")
        Assert.Equal("2024-13-45", edit.dtmDate.Text)
        edit.dtmDate.Text = ""
        Assert.Equal(Color.Pink, edit.dtmDate.BackColor)
    End Sub

    <Fact>
    Public Sub PanelSetsTheWorkingDate()
        Start()
        Configuration.DateRangeStore.EndDate = #12/31/2024#
        PanelClick(Function(n) n.FunctionText0703)
        Dim picker As frmSMInputDate = Mdi.MdiChildren.OfType(Of frmSMInputDate)().Single()
        Assert.Equal(#12/31/2024#, picker.dtpDate.Value)
        picker.dtpDate.Value = #6/28/2024#
        UserClick(picker.btnOK)
        Assert.Equal(#6/28/2024#, Configuration.DateRangeStore.EndDate)
        Assert.Empty(Mdi.MdiChildren)
    End Sub

    <Fact>
    Public Sub CalculatorWorksOutTheFormula()
        Start()
        UserClick(Mdi.ToolButton_Calculator)
        Dim calc As frmSMCalc = Helpers.WorkspaceHelpers.CalculatorForm
        For Each key As Button In {calc.btn1, calc.btnAdd, calc.btn2, calc.btnMulti, calc.btn3}
            UserClick(key)
        Next
        Assert.Equal("1+2*3", calc.txtFormula.Text)
        Assert.Equal("7", calc.txtValue.Text)
        UserClick(calc.btnEquals)
        Assert.Equal("7", calc.txtFormula.Text)
        calc.Close()
    End Sub

    <Fact>
    Public Sub NoteIsKeptWhenClosedAndReopened()
        Start("AccessNotepad")
        UserClick(Mdi.ToolButton_NotePad)
        Helpers.WorkspaceHelpers.NoteForm.txtNote.Text = "Call the bank on Monday"
        Helpers.WorkspaceHelpers.NoteForm.Close()
        Assert.Equal("Call the bank on Monday", Rows("select [option] from TblSetupOption where type='general' and [index]='note'").Rows(0)(0))
        UserClick(Mdi.ToolButton_NotePad)
        Assert.Equal("Call the bank on Monday", Helpers.WorkspaceHelpers.NoteForm.txtNote.Text)
        Helpers.WorkspaceHelpers.NoteForm.Close()
    End Sub

    <Fact>
    Public Sub OperationLogIsShownExportedAndCleared()
        Start("0804")
        Status.UsageTelemetry.LogUsage("Opened the ledger")
        PanelClick(Function(n) n.FunctionText0804)
        Dim log As frmSMOperationLog = Helpers.WorkspaceHelpers.OperationLogForm
        Assert.Equal("Opened the ledger", log.dgvDBList.Rows(0).Cells("MEMO1").Value)

        Dim started As Date = Now.AddSeconds(-1)
        UserClick(log.btnExport)
        Application.RaiseIdle(EventArgs.Empty)
        Dim file As FileInfo = New DirectoryInfo(Application.StartupPath).GetFiles(log.Text & "_*.csv", SearchOption.AllDirectories).
            Where(Function(f) f.LastWriteTime >= started).Single()
        Assert.Contains("Opened the ledger", IO.File.ReadAllText(file.FullName))

        ' Clear asks first; the user answers Yes.
        AnswerMessageBox(DialogResult.Yes)
        UserClick(log.btnClear)
        Assert.Equal(0, Rows("select * from TB_MENSAGENS_BOX").Rows.Count)
        Assert.Equal(0, log.dgvDBList.RowCount)
        log.Close()
    End Sub

    ''' <summary>At 10000 log rows the trim keeps the newest: those from the highest BOX_ID less 5000.</summary>
    <Fact>
    Public Sub OperationLogTrimKeepsTheNewestRows()
        Start()
        Run("WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 10000) INSERT INTO TB_MENSAGENS_BOX (MEMO1) SELECT 'm' FROM n")
        Status.UsageTelemetry.NotifyHighVolume()
        Assert.Equal("5001", Values("select count(*) from TB_MENSAGENS_BOX")(0))
    End Sub

    <Fact>
    Public Sub JournalFixClosesTheGapsInTheVoucherNumbers()
        Start(SolleVik.My.Resources.Resource.ModuloGL0202)
        Configuration.DateRangeStore.StartDate = #1/1/2024#
        Configuration.DateRangeStore.EndDate = #1/31/2024#
        Run("INSERT INTO GLJournal (凭证编号, 凭证日期) VALUES ('GJE24010001', '2024-01-03 00:00:00'), ('GJE24010003', '2024-01-10 00:00:00'), ('GJE24010007', '2024-01-20 00:00:00')")
        Run("UPDATE GLJournal SET VoucherNo = 凭证编号, strJournalID = 凭证编号, journalid = 凭证编号, CodeID = 凭证编号")
        Run("INSERT INTO FXJOURD (journalid, accountid) VALUES ('GJE24010003', '1001'), ('GJE24010007', '1002')")
        Run("INSERT INTO tblVouchers (strVoucherID, Journal) VALUES ('V7', 'GJE24010007')")
        Run("INSERT INTO tblVouchersSub (Journal, strAccountCode) VALUES ('GJE24010003', '1001'), ('GJE24010007', '1002')")
        WhenShown(Of frmGLJournal_fix)(Sub(f)
                                           UserClick(f.btnOK)
                                           UserClick(f.btnCancel)
                                       End Sub)
        PanelClick(Function(n) n.FunctionText0106)
        Assert.Equal({"GJE24010001", "GJE24010002", "GJE24010003"}, Values("select 凭证编号 from GLJournal order by 凭证日期"))
        For Each column As String In {"VoucherNo", "strJournalID", "journalid", "CodeID"}
            Assert.Equal({"GJE24010001", "GJE24010002", "GJE24010003"}, Values("select " & column & " from GLJournal order by 凭证日期"))
        Next
        Assert.Equal({"GJE24010002", "GJE24010003"}, Values("select journalid from FXJOURD order by accountid"))
        Assert.Equal("GJE24010003", Rows("select Journal from tblVouchers where strVoucherID = 'V7'").Rows(0)(0))
        Assert.Equal({"GJE24010002", "GJE24010003"}, Values("select Journal from tblVouchersSub order by strAccountCode"))
    End Sub

    <Fact>
    Public Sub NumberKeypadWorksOutTheFormula()
        Start()
        PanelClick(Function(n) n.btnTestCode)
        Dim keypad As frmSMInputNumber = Application.OpenForms.OfType(Of frmSMInputNumber)().Single()
        ' The first key replaces the text the keypad was opened with.
        For Each key As Button In {keypad.btn1, keypad.btn2, keypad.btnDivide, keypad.btn4}
            UserClick(key)
        Next
        Assert.Equal("12/4", keypad.txtFormula.Text)
        Assert.Equal("3", keypad.txtValue.Text)
        UserClick(keypad.btnEnter)
        Assert.False(keypad.Visible)
    End Sub

    <Fact>
    Public Sub CheckDataPassesACorrectDocumentAndReportsEachFault()
        Start("0705")
        ' No job writes documents or entries. Documents 1 and 2 (an earlier year, active, account 1)
        ' each with an entry are correct; each later run adds one fault: a document whose account is
        ' missing, one after a gap in the numbers, an entry whose document is missing.
        Dim faults As String() = {"", "INSERT INTO Document VALUES (3, '2000-06-30 00:00:00', 1, 7)", "INSERT INTO Document VALUES (5, '2000-06-30 00:00:00', 1, 1)", "INSERT INTO Entry (entry_document_id) VALUES (99)"}
        Dim results As New List(Of String)
        Dim kept As String = Nothing, waiting As Boolean = True
        Run("INSERT INTO Account (account_id) VALUES (1)")
        Run("INSERT INTO Document VALUES (1, '2000-06-30 00:00:00', 1, 1), (2, '2000-06-30 00:00:00', 1, 1)")
        WhenShown(Of frmSMCheckAccountData)(Sub(f)
                                                ' First a run with repair off that stops at the last box: it keeps an
                                                ' entry as it is and hides its waiting window.
                                                Run("INSERT INTO Entry (entry_account_id, entry_account_id_len, entry_item_id, entry_item_id_len, entry_item_valid, entry_document_id) VALUES (1001, 2, 1001, 'Cash', 1, 1)")
                                                f.labelAutoRepair.Checked = False
                                                f.labelLocalData.Checked = False
                                                UserClick(f.btnStart)
                                                kept = Values("select entry_item_id_len from Entry")(0)
                                                waiting = Helpers.WorkspaceHelpers.WaitingForm.Visible
                                                f.labelLocalData.Checked = True
                                                For Each fault As String In faults
                                                    If fault <> "" Then Run(fault)
                                                    Run("INSERT INTO Entry (entry_document_id) SELECT document_id FROM Document")
                                                    UserClick(f.btnStart)
                                                    results.Add(f.txtResult.Text)
                                                Next
                                                f.Close()
                                            End Sub)
        PanelClick(Function(n) n.FunctionText0705)
        Assert.Equal("Cash", kept)
        Assert.False(waiting)
        Assert.Contains("Принадлежность в учетных периодахПроверка объекта учета и счета", results(0))
        Assert.Contains("Принадлежность в учетных периодах - ы в документе.Проверка", results(1))
        Assert.Contains("Ошибка последовательности документов", results(2))
        Assert.Contains("за документом5", results(2))
        Assert.Contains("Принадлежность в учетных периодах - ошибка.", results(3))
    End Sub

    ' The panel, open as after login, closes the job windows and stays open.
    <Fact>
    Public Sub PanelClosesAllWindows()
        Start()
        Using nav As New frmSMNavigation With {.MdiParent = Mdi}
            nav.Show()
            UserClick(Mdi.ToolButton_Calculator)
            UserClick(nav.FunctionText0703)
            Assert.Contains(Mdi.MdiChildren, Function(f) TypeOf f Is frmSMCalc)
            UserClick(nav.labelHelpFile)
            Assert.Equal({nav}, Mdi.MdiChildren)
            Assert.Equal({nav}, Mdi.mFormList.ToArray())
        End Using
    End Sub
End Class
