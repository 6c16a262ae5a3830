Imports System.IO
Imports AppConfig

' Tests share the program's static state (connections, the main window), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gives a test the data files the build makes, fresh: each is made again from the schema script
''' with the sqlite3 command, as the build does, after the program's connections are closed.
''' </summary>
Friend Module TestSession

    Private ReadOnly DataFiles As String() = {"Data/Sample.efd", "Data/CashFlow.mdb", "Data/ef_data.mdb", "Data/SM_New_template.mdb", "UserDataFile.mdb", "UserDataFile/TemplateSolleVik.mdb", "Resource/FinanceDataTemplet9.eft"}

    Public ReadOnly Property ProgramFolder As String
        Get
            Return Application.StartupPath
        End Get
    End Property

    ' An exception inside a window message (a paint, a timer) would otherwise open Mono's exception
    ' dialog and stop the run; the tests keep it here instead.
    Public ReadOnly UiErrors As New List(Of Exception)
    Private _guarded As Boolean

    ' Every function panel made starts its licence timer, which opens the registration nag three
    ' seconds later; in a test that runs longer the nag would wait for a user. A nag still open at
    ' two ticks of this timer is closed, as the user closes it (the tests that look at the nag take
    ' it at once).
    Private ReadOnly NagCloser As New Timer With {.Interval = 500}
    Private _nagSeen As Form

    Public Sub FreshData()
        If Not _guarded Then
            AddHandler Application.ThreadException, Sub(sender, e) UiErrors.Add(e.Exception)
            AddHandler NagCloser.Tick, Sub()
                                           Dim nag As Form = Application.OpenForms.OfType(Of SolleVik.frmSMRegisterPay)().FirstOrDefault(Function(f) f.Modal)
                                           If nag IsNot Nothing AndAlso nag Is _nagSeen Then nag.Close() Else _nagSeen = nag
                                       End Sub
            NagCloser.Start()
            _guarded = True
        End If
        If DatabaseModule.conn IsNot Nothing Then DatabaseModule.conn.Close()
        If DatabaseModule.sysconn IsNot Nothing Then DatabaseModule.sysconn.Close()
        DatabaseModule.conn = Nothing
        DatabaseModule.sysconn = Nothing
        Dim schema As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(TestSession).Assembly.Location), "../../../../src/Data/schema.sql"))
        For Each name As String In DataFiles
            Dim file As String = Path.Combine(ProgramFolder, name)
            Directory.CreateDirectory(Path.GetDirectoryName(file))
            If IO.File.Exists(file) Then IO.File.Delete(file)
            Dim p As Process = Process.Start(New ProcessStartInfo("sqlite3", "-bail """ & file & """ "".read '" & schema & "'""") With {.UseShellExecute = False})
            p.WaitForExit()
            Assert.Equal(0, p.ExitCode)
        Next
    End Sub

    ''' <summary>Opens the data file and the system file as the program's start does.</summary>
    Public Sub OpenData()
        FreshData()
        Assert.True(DatabaseModule.GetCommonToolInformation())
        Assert.True(DatabaseModule.GetSystemSetting())
    End Sub

    ''' <summary>
    ''' Starts the program as the user does, on fresh data files: a new main window
    ''' (My.Forms.frmMDI) is shown, whose Load runs the first run (its message box is answered) and
    ''' shows the login, where the user name and password are typed and OK pressed. Returns once the
    ''' login has closed: with the owner ("Owner", "1") on the set-up sample account set, the function
    ''' panel (WorkspaceHelpers.NavigationForm) is then open in the main window. Only for a login that
    ''' succeeds: a refused one keeps the login open.
    ''' </summary>
    Public Sub LogIn(ByVal user As String, ByVal password As String)
        FreshData()
        Security.RecordLookup.FilterValue = ""
        SolleVik.My.MyProject.Forms.frmMDI = Nothing
        Dim typed As Boolean
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If open.GetType().Name = "MessageBoxForm" Then
                                           open.DialogResult = DialogResult.OK
                                       ElseIf TypeOf open Is SolleVik.frmSMLogin AndAlso open.Visible AndAlso Not typed Then
                                           typed = True
                                           Dim login As SolleVik.frmSMLogin = CType(open, SolleVik.frmSMLogin)
                                           login.txtUserName.Text = user
                                           login.txtPassword.Text = password
                                           login.BeginInvoke(New MethodInvoker(AddressOf login.btnOK.PerformClick))
                                       End If
                                   Next
                               End Sub
        timer.Start()
        SolleVik.My.MyProject.Forms.frmMDI.Show()
        timer.Dispose()
    End Sub

    ''' <summary>Runs SQL on the open data file through the program's own SqlExecutor.</summary>
    Public Sub Execute(ByVal sql As String)
        Assert.True(FinanceCommands.SqlExecutor.SqlAction(sql, DatabaseModule.OpenUseConn()), sql)
    End Sub

    Public Function Query(ByVal sql As String) As DataTable
        Return FinanceCommands.SqlExecutor.gSelectData_toDatatable(sql, DatabaseModule.OpenUseConn())
    End Function

    ''' <summary>Runs SQL on a data file with the sqlite3 command; the rows come back one a line.</summary>
    Public Function Query(ByVal file As String, ByVal sql As String) As String()
        Dim start As New ProcessStartInfo("sqlite3", "-bail """ & file & """ """ & sql & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim p As Process = Process.Start(start)
        Dim output As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
        Return output.Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
    End Function
End Module
