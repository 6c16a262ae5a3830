Imports System.IO
Imports System.Reflection
Imports AppConfig
Imports SolleVik

''' <summary>The program's main window, as the start makes it.</summary>
Friend Module LoginSession

    Public ReadOnly Property Main As frmMDI
        Get
            Return SolleVik.My.MyProject.Forms.frmMDI
        End Get
    End Property
End Module

''' <summary>
''' Answers what the code shows while a test waits on it: message boxes are counted and closed;
''' each time the login is up, the next of the given actions runs on it (posted, so that a box it
''' opens is answered in turn).
''' </summary>
Friend NotInheritable Class LoginAnswerer
    Implements IDisposable

    Public Boxes As Integer
    Private ReadOnly _actions As New Queue(Of Action(Of frmSMLogin))
    Private ReadOnly _seen As New HashSet(Of Form)
    Private _busy As Boolean
    Private WithEvents _timer As New Timer With {.Interval = 100}

    Public Sub New(ByVal ParamArray actions As Action(Of frmSMLogin)())
        For Each act As Action(Of frmSMLogin) In actions
            _actions.Enqueue(act)
        Next
        _timer.Start()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If open.GetType().Name = "MessageBoxForm" Then
                If _seen.Add(open) Then Boxes += 1
                open.DialogResult = DialogResult.OK
                Return
            End If
        Next
        If _busy OrElse _actions.Count = 0 Then Return
        For Each login As frmSMLogin In Application.OpenForms.OfType(Of frmSMLogin)().ToList()
            If login.Visible Then
                _busy = True
                Dim act As Action(Of frmSMLogin) = _actions.Dequeue()
                login.BeginInvoke(New MethodInvoker(Sub()
                                                        act(login)
                                                        _busy = False
                                                    End Sub))
                Return
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub
End Class

''' <summary>
''' The start (first run, login), re-login with another data file, the setup wizard's first step,
''' the function panel's groups, the data folder and the exit dialog, each run as the user runs it;
''' what they write is read back from the data files with sqlite3.
''' </summary>
Public Class LoginTests

    Private Shared ReadOnly Property MainFile As String
        Get
            Return Path.Combine(TestSession.ProgramFolder, "Data/Sample.efd")
        End Get
    End Property

    ''' <summary>Shows the login again through the toolbar's ReLogin and answers it.</summary>
    Private Shared Function ReLogin(ByVal ParamArray actions As Action(Of frmSMLogin)()) As Integer
        Using answer As New LoginAnswerer(actions)
            Main.btnReLogin.PerformClick()
            Return answer.Boxes
        End Using
    End Function

    ''' <summary>
    ''' Logs the owner in on the sample account set, which ships set up: the function panel opens,
    ''' and is closed before its registration timer would show the nag.
    ''' </summary>
    Private Shared Sub LogIn()
        TestSession.LogIn("Owner", "1")
        Helpers.WorkspaceHelpers.NavigationForm.Close()
    End Sub

    ''' <summary>
    ''' Logs the owner in, then again into a new data file as File > New Datafile makes it: a copy
    ''' of the template ef_data.mdb (not set up) whose first UserInfo row holds the owner. The setup
    ''' wizard opens on it; returns the file.
    ''' </summary>
    Private Shared Function LogInToNewDataFile() As String
        TestSession.LogIn("Owner", "1")
        Dim file As String = Path.Combine(Path.GetTempPath(), "login_" & Guid.NewGuid().ToString("N") & ".efd")
        IO.File.Copy(Path.Combine(TestSession.ProgramFolder, "Data/ef_data.mdb"), file)
        Query(file, "UPDATE UserInfo SET UserName = 'Owner', UserPassword = '" & CryptoHelpers.PasswordHasher.HashPassword("1", "YOUR_PASSWORD_KEY") & "' WHERE ID = 1")
        ReLogin(Sub(login)
                    login.txtPassword.Text = "1"
                    login.txtDataFile.Text = file
                    login.btnOK.PerformClick()
                End Sub)
        Return file
    End Function

    <Fact>
    Public Sub FirstRunAddsTheOwner()
        LogIn()
        Assert.Equal({"Owner|1"}, Query(MainFile, "SELECT USERNAME || '|' || PASSWORD FROM USERLOGIN"))
        Assert.Equal({"0"}, Query(MainFile, "SELECT FIRSTRUN FROM SYSTEMSETTING"))
    End Sub

    <Fact>
    Public Sub LogInOpensTheSetupWizardWithTheOwnersRights()
        Dim file As String = LogInToNewDataFile()
        Assert.Equal("Owner", Security.RecordLookup.FilterValue)
        Assert.True(Security.RecordLookup.ContainsValue("0802"))
        Assert.False(DatabaseModule.xmSysExit)
        Assert.Same(Main, Helpers.WorkspaceHelpers.GlSetupForm.MdiParent)
        Assert.True(Helpers.WorkspaceHelpers.GlSetupForm.Visible)
        ' The wizard logs its use under the logged-in user.
        Assert.NotEmpty(Query(file, "SELECT BOX_ID FROM TB_MENSAGENS_BOX WHERE MEMO2 = 'Owner'"))
    End Sub

    ''' <summary>A login id is valid with loan rights 1 or 2 and deposit rights 1 or 2.</summary>
    <Fact>
    Public Sub LoginIdNeedsLoanAndDepositRights()
        TestSession.OpenData()
        TestSession.Execute("INSERT INTO PP_UserRights (LoginId, LoanRights, DepositRights) VALUES ('CLERK', 1, 2), ('TELLER', 0, 1)")
        Assert.True(LegacyDataAccess.DatabaseHelper.HasQualifyingRecord("CLERK"))
        Assert.False(LegacyDataAccess.DatabaseHelper.HasQualifyingRecord("TELLER"))
    End Sub

    <Fact>
    Public Sub WrongPasswordShowsAMessageAndTheLoginStays()
        LogIn()
        Dim stayed As Boolean
        Dim boxes As Integer = ReLogin(Sub(login)
                                           login.txtPassword.Text = "2"
                                           login.btnOK.PerformClick()
                                       End Sub,
                                       Sub(login)
                                           stayed = login.Visible
                                           login.btnCancel.PerformClick()
                                       End Sub)
        Assert.Equal(1, boxes)
        Assert.True(stayed)
        Assert.Equal("Owner", Security.RecordLookup.FilterValue)
    End Sub

    <Fact>
    Public Sub EmptyUserNameShowsAMessageAndTheLoginStays()
        LogIn()
        Dim stayed As Boolean
        Dim boxes As Integer = ReLogin(Sub(login)
                                           login.txtUserName.Text = "  "
                                           login.txtPassword.Text = "1"
                                           login.btnOK.PerformClick()
                                       End Sub,
                                       Sub(login)
                                           stayed = login.Visible
                                           login.btnCancel.PerformClick()
                                       End Sub)
        Assert.Equal(1, boxes)
        Assert.True(stayed)
    End Sub

    <Fact>
    Public Sub ReLoginOpensAnotherDataFile()
        LogInToNewDataFile()
        ReLogin(Sub(login)
                    login.txtPassword.Text = "1"
                    login.txtDataFile.Text = MainFile
                    login.btnOK.PerformClick()
                End Sub)
        ' Back on the sample, which is set up: the panel opens there and the new file's wizard is closed.
        Assert.Equal(MainFile, DatabaseModule.DBName.Replace("\", "/"))
        Assert.False(Helpers.WorkspaceHelpers.GlSetupForm.Visible)
        Assert.True(Helpers.WorkspaceHelpers.NavigationForm.Visible)
        Helpers.WorkspaceHelpers.NavigationForm.Close()
    End Sub

    ''' <summary>
    ''' The setup wizard as the user runs it, each dialog answered once: the company (step 1), the
    ''' account set from the first business type with the default currency (step 2), the period
    ''' from the default year and month (step 3), the currency list closed (step 5) and the
    ''' registration dialog closed (step 6), each box with Yes: each step keeps what its dialog
    ''' took and is recorded done.
    ''' </summary>
    <Fact>
    Public Sub SetupWizardRecordsItsSteps()
        Dim file As String = LogInToNewDataFile()
        Dim wizard As frmGLSetup = Helpers.WorkspaceHelpers.GlSetupForm
        Dim timer As Timer = AnswerWizardDialogs()
        wizard.btn1.PerformClick()
        wizard.TabControl1.SelectedTab = wizard.pageStep2
        wizard.btn2.PerformClick()
        wizard.btn3.PerformClick()
        wizard.TabControl1.SelectedTab = wizard.pageStep3
        wizard.btn5.PerformClick()
        wizard.btn6.PerformClick()
        timer.Dispose()
        Assert.Equal({"Acme Ltd"}, Query(Path.Combine(TestSession.ProgramFolder, "Data/CashFlow.mdb"), "SELECT CompanyName FROM PrintCheckSetup"))
        Assert.Equal({"VND|1"}, Query(file, "SELECT CurrencyCode || '|' || CurrencyStatus FROM SysCurrencyTB"))
        Assert.Equal({"1|4|2|2|2"}, Query(file, "SELECT BusinessTypeCode || '|' || FirstGradeLength || '|' || SecondGradeLength || '|' || ThirdGradeLength || '|' || ForthGradeLength FROM ParameterSetupTB"))
        Assert.Equal({Year(Today) & "-01-01"}, Query(file, "SELECT date(YearStartDate) FROM DateDefault"))
        Assert.Equal({"1", "2", "3", "5", "6"}, Query(file, "SELECT stepnumber FROM GLSetup WHERE stepdoneon IS NOT NULL"))
    End Sub

    ''' <summary>
    ''' Step 2 with three accounts, one of them operating, as its message asks: the step is
    ''' recorded. The step's dialog writes the operating account; the two others no job writes.
    ''' </summary>
    <Fact>
    Public Sub SetupWizardsStep2TakesThreeAccountsWithOneOperating()
        Dim file As String = LogInToNewDataFile()
        Query(file, "INSERT INTO SysCurrencyTB (CurrencyCode, CurrencyStatus) VALUES ('USD', 0), ('EUR', 0)")
        Dim wizard As frmGLSetup = Helpers.WorkspaceHelpers.GlSetupForm
        Dim timer As Timer = AnswerWizardDialogs()
        wizard.btn1.PerformClick()
        wizard.TabControl1.SelectedTab = wizard.pageStep2
        wizard.btn2.PerformClick()
        timer.Dispose()
        Assert.Equal({"1", "2"}, Query(file, "SELECT stepnumber FROM GLSetup WHERE stepdoneon IS NOT NULL"))
    End Sub

    ''' <summary>
    ''' The account set from a business template with the default currency VND: the template's
    ''' child group (template rows no job writes) is copied into the new file.
    ''' </summary>
    <Fact>
    Public Sub AccountSetFromATemplateCopiesItsChildGroups()
        Dim file As String = LogInToNewDataFile()
        Query(Path.Combine(TestSession.ProgramFolder, "Data/CashFlow.mdb"), "INSERT INTO GL_MainGroupsTB VALUES (1, 1, 'Assets'); INSERT INTO GL_GroupsTB (intGLGroupCode_pk, intMainGroup_FK) VALUES (2, 1); INSERT INTO GL_SubGroupTB (intGLGroup_FK) VALUES (2); INSERT INTO GL_SubMainGroup_TB (intSubGroupId_FK, intSubGroupCode_pk) VALUES (3, 3); INSERT INTO GL_ChildGroup_TB (intChildGroup_pk, strChildGroupName, intSubMainGroup_FK, intSubMainGroup_pk, bolChildGroupIsUsed) VALUES (4, 'Cash', 3, 3, 1)")
        Using answer As New LoginAnswerer(), account As New frmGLInitiateCompanyAccount
            account.Show()
            account.comboBusinessType.SelectedIndex = 0
            account.btnSave.PerformClick()
        End Using
        Assert.Equal({"Cash|1"}, Query(file, "SELECT strChildGroupName || '|' || intLineNum FROM StdGL_ChildGroup_TB WHERE intLineNum = 1"))
        Helpers.WorkspaceHelpers.GlSetupForm.Close()
    End Sub

    ''' <summary>Answers each setup wizard dialog once, as the user would (every box with Yes).</summary>
    Private Shared Function AnswerWizardDialogs() As Timer
        Dim answered As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If Not open.Visible OrElse Not answered.Add(open) Then Continue For
                                       If open.GetType().Name = "MessageBoxForm" Then
                                           open.DialogResult = DialogResult.Yes
                                       ElseIf TypeOf open Is frmSMCompanySetup Then
                                           CType(open, frmSMCompanySetup).strCompanyName.Text = "Acme Ltd"
                                           open.BeginInvoke(New MethodInvoker(AddressOf CType(open, frmSMCompanySetup).btnSave.PerformClick))
                                       ElseIf TypeOf open Is frmGLInitiateCompanyAccount Then
                                           CType(open, frmGLInitiateCompanyAccount).comboBusinessType.SelectedIndex = 0
                                           open.BeginInvoke(New MethodInvoker(AddressOf CType(open, frmGLInitiateCompanyAccount).btnSave.PerformClick))
                                       ElseIf TypeOf open Is frmGLPeriod Then
                                           open.BeginInvoke(New MethodInvoker(AddressOf CType(open, frmGLPeriod).btnOK.PerformClick))
                                       ElseIf TypeOf open Is frmSMCurrency OrElse TypeOf open Is frmSMRegisterPay Then
                                           open.BeginInvoke(New MethodInvoker(AddressOf open.Close))
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>Whether the control itself is set visible (its window need not be shown).</summary>
    Private Shared Function SetVisible(ByVal control As Control) As Boolean
        Return CBool(GetType(Control).GetField("is_visible", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(control))
    End Function

    ''' <summary>
    ''' The sample account set ships set up (its finish, step 7, recorded), so the login opens the
    ''' function panel in the main window; each of its 8 group links then shows that group's items
    ''' only. The panel is closed before its registration timer would show the nag.
    ''' </summary>
    <Fact>
    Public Sub EachPanelGroupShowsItsItems()
        TestSession.LogIn("Owner", "1")
        Using panel As frmSMNavigation = Helpers.WorkspaceHelpers.NavigationForm
            Assert.Same(Main, panel.MdiParent)
            Assert.True(panel.Visible)
            For group As Integer = 1 To 8
                Dim link As Label = CType(panel.Controls("MMT0" & group), Label)
                GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
                Assert.Equal(Color.FromArgb(255, 0, 255), link.ForeColor)
                For other As Integer = 1 To 8
                    Dim items As Control = panel.Controls("FunctionGroup0" & other)
                    Assert.Equal(other = group, SetVisible(items))
                    Assert.Equal(New Rectangle(214, 9, 440, 380), items.Bounds)
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub OpenDataFolderKeepsTheSession()
        LogIn()
        ' An explorer on the path notes what it is given: the file to select in its folder.
        Dim bin As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "explorer_" & Guid.NewGuid().ToString("N"))).FullName
        IO.File.WriteAllText(Path.Combine(bin, "explorer"), "#!/bin/sh" & vbLf & "echo ""$*"" > """ & bin & "/args.tmp"" && mv """ & bin & "/args.tmp"" """ & bin & "/args""" & vbLf)
        Process.Start("chmod", "+x """ & bin & "/explorer""").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Main.btnOpenDataFileFolder.PerformClick()
        Assert.True(Main.Visible)
        Assert.Equal(Path.Combine(TestSession.ProgramFolder, "Data/Sample.efd"), DatabaseModule.DBName.Replace("\", "/"))
        For i As Integer = 1 To 50
            If IO.File.Exists(Path.Combine(bin, "args")) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("/select," & DatabaseModule.DBName, IO.File.ReadAllText(Path.Combine(bin, "args")).Trim())
    End Sub

    <Fact>
    Public Sub ExitAsksThroughTheExitDialog()
        LogIn()
        Dim asked As Boolean
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each dialog As frmSMExit In Application.OpenForms.OfType(Of frmSMExit)().ToList()
                                       If dialog.Visible Then
                                           timer.Stop()
                                           asked = True
                                           dialog.btnCancel.PerformClick()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Main.Menu_Exit.PerformClick()
        timer.Dispose()
        Assert.True(asked)
        Assert.True(Main.Visible)
        Assert.False(DatabaseModule.xmSysExit)
    End Sub

    <Fact>
    Public Sub ExitDialogsExitEndsTheProgramOnClosing()
        LogIn()
        Using dialog As New frmSMExit()
            dialog.Show()
            dialog.btnExit.PerformClick()
            ' The main window's closing now saves the settings and ends the program.
            Assert.True(DatabaseModule.xmSysExit)
        End Using
        DatabaseModule.xmSysExit = False
    End Sub
End Class
