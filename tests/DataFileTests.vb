Imports System.IO
Imports SolleVik

''' <summary>
''' The data-file jobs of the File menu (new, repair, upgrade) and the opening balances of the
''' function panel, each driven through its form; the data files are read back with sqlite3.
''' </summary>
Public Class DataFileTests

    ''' <summary>
    ''' Answers the modal boxes and dialogs the code shows while a test waits on it: message boxes
    ''' are counted and answered Yes; a dialog whose type name is given gets its action run, and is
    ''' closed on the next tick (the program idles in between).
    ''' </summary>
    Private NotInheritable Class ModalAnswerer
        Implements IDisposable
        Public Boxes As Integer
        Private ReadOnly _dialog As String
        Private ReadOnly _action As Action(Of Form)
        Private ReadOnly _done As New List(Of Form)
        Private _busy As Boolean
        Private WithEvents _timer As New Timer With {.Interval = 200}

        Public Sub New(Optional ByVal dialog As String = "MessageBoxForm", Optional ByVal action As Action(Of Form) = Nothing)
            _dialog = dialog
            _action = action
            _timer.Start()
        End Sub

        Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
            For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                Dim name As String = open.GetType().Name
                If name = "MessageBoxForm" Then
                    Boxes += 1
                    open.DialogResult = DialogResult.Yes
                ElseIf name = _dialog AndAlso Not _done.Contains(open) Then
                    _done.Add(open)
                    _busy = True
                    _action(open)
                    _busy = False
                ElseIf name = _dialog AndAlso Not _busy Then
                    open.DialogResult = DialogResult.Yes
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Dispose()
        End Sub
    End Class

    Private Shared ReadOnly Property MainFile As String
        Get
            Return Path.Combine(TestSession.ProgramFolder, "Data/Sample.efd")
        End Get
    End Property

    ' The data files a test makes, in a folder beside the program that each test empties first.
    Private Shared ReadOnly Property TestFolder As String
        Get
            Return Path.Combine(TestSession.ProgramFolder, "DataFileTests")
        End Get
    End Property

    Private Shared Function NewPath(ByVal name As String) As String
        Return Path.Combine(TestFolder, name & "_" & Guid.NewGuid().ToString("N") & ".mdb")
    End Function

    Private Shared Function CopyOfTemplate(ByVal name As String) As String
        Dim file As String = NewPath(name)
        IO.File.Copy(Path.Combine(TestSession.ProgramFolder, "Data/ef_data.mdb"), file)
        Return file
    End Function

    Private Shared Sub OpenSession()
        TestSession.OpenData()
        If Directory.Exists(TestFolder) Then Directory.Delete(TestFolder, True)
        Directory.CreateDirectory(TestFolder)
        Global.SolleVik.My.MyProject.Forms.frmMDI.mFormList = New ArrayList
        ' As the start and the setup wizard's last step leave them: grid colours, the period.
        Helpers.WorkspaceHelpers.LoadThemeColors()
        AppData2.DatabaseService.RunStartupChecks()
    End Sub

    Private Shared Function NewDataFileForm(ByVal file As String, ByVal user As String, ByVal password As String) As frmSMUserDataFile_new
        Dim form As New frmSMUserDataFile_new
        ' With the path already set, the form opens without its save dialog.
        form.txtDataFile.Text = file
        form.txtFileName.Text = Path.GetFileNameWithoutExtension(file)
        form.txtUserName.Text = user
        form.txtPassword.Text = password
        form.txtConfirmPassword.Text = password
        form.Show()
        Return form
    End Function

    <Fact>
    Public Sub NewDataFileGetsItsOwnerAndPassword()
        OpenSession()
        ' As the login leaves it: the job is reached by the logged-in owner.
        Security.RecordLookup.FilterValue = "Owner"
        Dim file As String = NewPath("ef_new")
        Dim form As frmSMUserDataFile_new = NewDataFileForm(file, "Owner", "s3cret")
        ' Single-line, so the boxes show the mask and not the password.
        Assert.False(form.txtPassword.Multiline OrElse form.txtConfirmPassword.Multiline)
        form.btnOK.PerformClick()

        Assert.Equal({"Owner|" & CryptoHelpers.PasswordHasher.HashPassword("s3cret", "YOUR_PASSWORD_KEY")}, Query(file, "SELECT UserName, UserPassword FROM UserInfo"))
        ' The administrator rights row goes to the logged-in user, as the code takes it.
        Assert.Equal({"Owner"}, Query(file, "SELECT UserID FROM SysUserPopedom"))
        form.Close()
        ' The owner logs in to the new file: a wrong password is refused, the right one opens it.
        Using login As New frmSMLogin, answer As New ModalAnswerer
            login.Show()
            login.txtDataFile.Text = file
            login.txtUserName.Text = "Owner"
            login.txtPassword.Text = "wrong"
            login.btnOK.PerformClick()
            Assert.Equal(1, answer.Boxes)
            login.txtPassword.Text = "s3cret"
            login.btnOK.PerformClick()
        End Using
        Assert.Equal(file, AppConfig.DatabaseModule.DBName)
        Helpers.WorkspaceHelpers.GlSetupForm.Close()
    End Sub

    <Fact>
    Public Sub NewDataFileRefusesAnEmptyOrQuotedUserName()
        OpenSession()
        For Each user As String In {"", "o'neil"}
            Dim file As String = NewPath("ef_refused")
            Dim form As frmSMUserDataFile_new = NewDataFileForm(file, user, "pw")
            Using answerer As New ModalAnswerer()
                form.btnOK.PerformClick()
                Assert.Equal(1, answerer.Boxes)
            End Using
            Assert.False(IO.File.Exists(file))
            form.Close()
        Next
    End Sub

    <Fact>
    Public Sub RepairFromItsButtonFindsTheSetupFileAndCopies()
        OpenSession()
        ' The build ships the setup file beside the program; the tests run from the SDK's test host.
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(frmSMUserDataFile_repair).Assembly.Location), "setup"), Path.Combine(TestSession.ProgramFolder, "setup"), True)
        ' The extension a source must have is a hidden text (""), which a name without one matches.
        Dim damaged As String = Path.Combine(TestFolder, "damaged")
        IO.File.Copy(Path.Combine(TestSession.ProgramFolder, "Data/ef_data.mdb"), damaged)
        Query(damaged, "INSERT INTO tbl_returnInfo (ReportID, ReportInfo, ReportValue) VALUES (1, 'info', 'value')")
        Dim repaired As String = NewPath("ef_repaired")
        Dim form As New frmSMUserDataFile_repair
        form.txtOldDataFile.Text = damaged
        form.txtNewDataFile.Text = repaired
        form.Show()
        ' The question and the done message.
        Using answerer As New ModalAnswerer()
            form.btnOK.PerformClick()
            Assert.Equal(2, answerer.Boxes)
        End Using
        Assert.Equal("", form.txtOldDataFile.Text)
        ' The new file is the template with the columns the visible ALTER TABLEs change (the hidden
        ' statements run nothing), its fresh parameters row and the rows of the damaged file's tables.
        Dim columns As String() = Query(repaired, "SELECT name FROM pragma_table_info('tbl_AccountsParameters')")
        Assert.Contains("FieldFont3", columns)
        Assert.DoesNotContain("FieldWidth1", columns)
        Assert.Contains("ExpenseID", Query(repaired, "SELECT name FROM pragma_table_info('tbl_employee_Worked_Days')"))
        Assert.Equal({"0"}, Query(repaired, "SELECT SelectedFilter FROM tbl_AccountsParameters"))
        Assert.Equal({"1|info|value"}, Query(repaired, "SELECT ReportID, ReportInfo, ReportValue FROM tbl_returnInfo"))
        form.Close()
    End Sub

    <Fact>
    Public Sub UpgradeOfAVersion5FileCopiesItsRegisterLogInTheFirstStep()
        OpenSession()
        Dim older As String = CopyOfTemplate("ef_old")
        Query(older, "UPDATE SYSTEMSETTING SET DATAVERSION = '5'")
        Query(older, "INSERT INTO User_Register_Log (USER_REGISTER_LOG_NEW_USER) VALUES ('bob')")
        Assert.Equal("5", AppConfig.DatabaseModule.GetDataVersion(older))
        Dim upgraded As String = NewPath("ef_upgraded")
        Dim temporary As String = Path.Combine(TestSession.ProgramFolder, "finance")
        Dim before As Integer = If(Directory.Exists(temporary), Directory.GetFiles(temporary).Length, 0)
        Dim form As New frmSMUserDataFile_upgrade
        form.txtOldDataFile.Text = older
        form.txtNewDataFile.Text = upgraded
        form.Show()
        Using answerer As New ModalAnswerer()
            form.btnOK.PerformClick()
        End Using
        ' The first step (5 to 6) copied its template to a temporary file and the register log into
        ' it.
        Dim made As String() = Directory.GetFiles(temporary)
        Assert.Equal(before + 1, made.Length)
        Assert.Equal({"bob"}, Query(made.OrderBy(Function(f) IO.File.GetLastWriteTime(f)).Last(), "SELECT LOG_METHOD FROM User_Register_Log"))
        form.Close()
    End Sub

    ' 18: in the sample (a January file) an opening is entered through the dialog a double-click on
    ' a last-level row's pink cell opens (quantity times rate); the check saves it and names the
    ' first account still without an opening, then shows the openings on their sides in the trial
    ' balance and exports it, and the reopened grid shows them.
    <Fact>
    Public Sub OpeningBalancesAreEnteredCheckedAndExported()
        OpenSession()
        Dim form As frmGLInitialData = Global.SolleVik.My.MyProject.Forms.frmGLInitialData
        form.Show()
        Assert.Equal(6, form.dgvDataList.RowCount)
        Dim enter As Action(Of String, String) =
            Sub(code, rate)
                Dim row As DataGridViewRow = form.dgvDataList.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("subj_code").Value) = code)
                form.dgvDataList.CurrentCell = row.Cells("d_yy")
                ' Painted, as on screen: the formatting marks the pink cell for the dialog.
                Application.DoEvents()
                Using answerer As New ModalAnswerer("frmGLInitialData_auditItem",
                                                    Sub(dialog)
                                                        Dim item As frmGLInitialData_auditItem = CType(dialog, frmGLInitialData_auditItem)
                                                        item.sumInitialQty.Text = "2"
                                                        item.sumInitialRate.Text = rate
                                                        item.btnOK.PerformClick()
                                                    End Sub)
                    GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.dgvDataList, {New DataGridViewCellEventArgs(row.Cells("d_yy").ColumnIndex, row.Index)})
                End Using
            End Sub
        enter("1111", "250")
        enter("3311", "150")
        Dim exports As String = Directory.CreateDirectory(Path.Combine(TestSession.ProgramFolder, "ouTPutDATa")).FullName
        Dim shown As New List(Of String)
        Dim check As Action(Of Form) =
            Sub(dialog)
                Dim trial As frmGLInitialData_TrialBalance = CType(dialog, frmGLInitialData_TrialBalance)
                For Each row As DataRow In CType(trial.dgvDataList.DataSource, DataTable).Rows
                    shown.Add(row("subj_code") & "|" & row("debit").ToString() & "|" & row("credit").ToString())
                Next
                trial.btnExportExcel.PerformClick()
            End Sub
        ' The check saves first (the form's Save button is hidden); 1121 has no opening yet, so it
        ' is named in a box and the check goes no further.
        Using answerer As New ModalAnswerer("frmGLInitialData_TrialBalance", check)
            form.btnCheck.PerformClick()
            Assert.Equal(1, answerer.Boxes)
        End Using
        Assert.Empty(shown)
        Assert.Equal({"1111|True|500.0|500|2|250|VND", "3311|False|300.0|300|2|150|VND"}, Query(MainFile, "SELECT subj_code, d_c, g_year1period1, g_year1period2, initial_qty, initial_rate, currency FROM t_gl_initial_data WHERE g_year1period1 > 0 ORDER BY subj_code"))
        For Each code As String In {"1121", "4111", "5111", "6421"}
            enter(code, "50")
        Next
        Using answerer As New ModalAnswerer("frmGLInitialData_TrialBalance", check)
            form.btnCheck.PerformClick()
        End Using
        Assert.Equal({"1111|500|", "1121|100|", "3311||300", "4111||100", "5111||100", "6421|100|"}, shown)
        Dim sheet As String = IO.File.ReadAllText(Directory.GetFiles(exports, "*.csv").OrderBy(Function(f) IO.File.GetLastWriteTime(f)).Last())
        Assert.Contains("Payables", sheet)
        form.Close()
        form = Global.SolleVik.My.MyProject.Forms.frmGLInitialData
        form.Show()
        Assert.Equal({"500", "300"}, {"1111", "3311"}.Select(Function(code) CStr(form.dgvDataList.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("subj_code").Value) = code).Cells("g_year1period1").Value)))
        form.Close()
    End Sub

    ' The check's recalculation sums the period detail (D_) by account: an account kept in local
    ' currency gets its local amounts.
    <Fact>
    Public Sub RecalculationTakesTheLocalAmountsOfALocalCurrencyAccount()
        OpenSession()
        TestSession.Execute("INSERT INTO D_ (FACTURA, rfccuenta, rfccodigo, debito, credito, tipo_de_cambio) VALUES ('A1', '1', '1111', 100, 100, 1)")
        Assert.True(AppData2.DatabaseService.RecalculateAccounts())
        Assert.Equal({"1111|100.0|100.0"}, Query(MainFile, "SELECT codigo, debito, credito FROM calculosaldosiniciales WHERE codigo = '1111'"))
    End Sub

    ' The dialog's OK caption (a label, which takes no focus) works out the year-end values as
    ' leaving a field does: 2 at 250 gives a year-end rate of 250.
    <Fact>
    Public Sub OpeningEnteredThroughTheOkCaptionGetsItsYearEnd()
        OpenSession()
        Dim form As frmGLInitialData = Global.SolleVik.My.MyProject.Forms.frmGLInitialData
        form.Show()
        Dim row As DataGridViewRow = form.dgvDataList.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("subj_code").Value) = "1111")
        form.dgvDataList.CurrentCell = row.Cells("d_yy")
        Application.DoEvents()
        Using answerer As New ModalAnswerer("frmGLInitialData_auditItem",
                                            Sub(dialog)
                                                Dim item As frmGLInitialData_auditItem = CType(dialog, frmGLInitialData_auditItem)
                                                item.sumInitialQty.Text = "2"
                                                item.sumInitialRate.Text = "250"
                                                GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(item.labelOK, {EventArgs.Empty})
                                            End Sub)
            GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.dgvDataList, {New DataGridViewCellEventArgs(row.Cells("d_yy").ColumnIndex, row.Index)})
        End Using
        Assert.Equal("250", CStr(row.Cells("year_rate").Value))
        form.Close()
    End Sub

    ' A new file's owner other than Owner holds the template owner's rights: logged in to the new
    ' file, the currency list (the setup wizard's step 5) saves a currency.
    <Fact>
    Public Sub NewDataFilesOwnerSavesTheWizardsCurrencies()
        OpenSession()
        Dim file As String = NewPath("ef_boss")
        Dim form As frmSMUserDataFile_new = NewDataFileForm(file, "boss", "pw")
        form.btnOK.PerformClick()
        form.Close()
        Using login As New frmSMLogin
            login.Show()
            login.txtDataFile.Text = file
            login.txtUserName.Text = "boss"
            login.txtPassword.Text = "pw"
            login.btnOK.PerformClick()
        End Using
        Using currency As New frmSMCurrency, answer As New ModalAnswerer
            currency.Show()
            Dim list As DataTable = CType(currency.dgvDataList.DataSource, DataTable)
            list.Rows.Add(list.NewRow())
            list.Rows(0)("CurrencyID") = "EUR"
            list.Rows(0)("CurrencyName") = "Euro"
            list.Rows(0)("ExchangeRate") = 33.2
            currency.btnSave.PerformClick()
        End Using
        Assert.Equal({"EUR|33.2"}, Query(file, "SELECT CurrencyID || '|' || ExchangeRate FROM SM_Currency"))
        Helpers.WorkspaceHelpers.GlSetupForm.Close()
    End Sub
End Class
