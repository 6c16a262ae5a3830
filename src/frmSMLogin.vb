Option Compare Text

Imports System.Data.OleDb
Imports AppConfig
Imports DataConversion
Imports FileTextHelpers
Imports Helpers
Imports Logging
Imports Security

''' <summary>
''' The login, shown by frmMDI at the start and again by File > Open Datafile and ReLogin. The user
''' name and password are checked against the users of the chosen data file; then the data file
''' and the base system are opened through DatabaseModule, the user's rights are loaded and the
''' account set opens: the setup wizard until its last step is recorded in GLSetup, then the
''' function panel.
''' </summary>
Public Class frmSMLogin

    Private Sub frmSMLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtUserName.Text = RecordLookup.FilterValue
        txtDataFile.Text = DatabaseModule.DBName
        ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' Closing the login while nobody is logged in (the start) closes the main window, which then
    ''' ends the program (DatabaseModule.xmSysExit is still True).
    ''' </summary>
    Private Sub frmSMLogin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If RecordLookup.FilterValue = "" Then My.Forms.frmMDI.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnBrowseDataFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseDataFile.Click
        Dim xFileDialog As New OpenFileDialog
        xFileDialog.Filter = "DataFile(*.efd;*.mdb)|*.efd;*.mdb"
        xFileDialog.FileName = txtDataFile.Text
        If xFileDialog.ShowDialog(Me) = DialogResult.OK Then
            txtDataFile.Text = xFileDialog.FileName
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        txtUserName.Text = Trim(txtUserName.Text)
        If txtUserName.TextLength = 0 Then
            MsgBox(AuditLog.FormatRecordText(14, "", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
            txtUserName.Focus()
            Exit Sub
        End If

        If Not FileHelper.FileExists(txtDataFile.Text) Then
            MsgBox(AuditLog.FormatRecordText(20, "", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
            txtDataFile.Focus()
            Exit Sub
        End If

        If Not IsValidUser(txtDataFile.Text, txtUserName.Text, txtPassword.Text) Then
            MsgBox(AuditLog.FormatRecordText(16, "", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
            txtPassword.Focus()
            Exit Sub
        End If

        ' The settings of another data file are read again, as frmMDI reads them at the start.
        Dim otherFile As Boolean = (txtDataFile.Text <> DatabaseModule.DBName)
        If Not OpenDataFile(txtDataFile.Text) Then Exit Sub
        If otherFile Then
            AuditLog.LoadTable()
            PermissionGuard.CacheRefresher.LoadApplicationSettings()
        End If
        ' The account set's state, period and code lengths, which the function panel shows.
        AppData2.DatabaseService.RunStartupChecks()

        RecordLookup.FilterValue = txtUserName.Text
        RecordLookup.LoadRows()
        ' From now on closing the main window asks through frmSMExit.
        DatabaseModule.xmSysExit = False
        Me.Close()
        OpenAccountSet()
    End Sub

    ''' <summary>
    ''' The password of tblUserCreation's user (hashed as frmSMChangePassword keeps it), of
    ''' USERLOGIN's user (the owner that frmMDI's first run adds, stored as typed), of
    ''' the owner frmSMUserDataFile_new gives a new data file (hashed in UserInfo) or of a user added
    ''' in frmSMUserPermission_newUser (hashed in tbSMUserPermission), read from the chosen file before
    ''' anything is switched to it. Passwords match case-sensitively. The password prompt
    ''' (PermissionGuard.CacheRefresher.fPasswordValidate) checks here too.
    ''' </summary>
    Friend Shared Function IsValidUser(ByVal dataFile As String, ByVal userName As String, ByVal password As String) As Boolean
        Try
            Dim user As String() = Nothing
            Dim row As DataRow = StoredPassword(dataFile, userName, user)
            Return row IsNot Nothing AndAlso String.Equals(ImeHelper.ToStringOrEmpty(row(user(1))), Hashed(password, user(2)))
        Catch
            Return False
        End Try
    End Function

    ' The four user tables in the order the login reads them: the user's row, its password column
    ' and the key the password is hashed with (Nothing: kept as typed).
    Private Shared ReadOnly UserTables As String()() = {
        New String() {"SELECT * FROM [tblUserCreation] where [UserName] = ?", "UserPassword", "YOUR_ENCRYPTION_KEY"},
        New String() {"SELECT * FROM USERLOGIN WHERE USERNAME = ?", "PASSWORD", Nothing},
        New String() {"SELECT * FROM UserInfo WHERE UserName = ?", "UserPassword", "YOUR_PASSWORD_KEY"},
        New String() {"SELECT * FROM tbSMUserPermission WHERE mUserName = ?", "mUserPassword", "P_"}}

    ''' <summary>
    ''' The user's row in the first of the four user tables that holds the user, or Nothing when none
    ''' does; user is that table's entry, and adapter (with its command builder) writes a changed
    ''' password back, as frmSMChangePassword does.
    ''' </summary>
    Friend Shared Function StoredPassword(ByVal dataFile As String, ByVal userName As String, ByRef user As String(), Optional ByRef adapter As OleDbDataAdapter = Nothing) As DataRow
        For Each user In UserTables
            Dim table As New DataTable
            adapter = New OleDbDataAdapter(user(0), "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & dataFile)
            adapter.SelectCommand.Parameters.AddWithValue("@UserName", userName)
            Dim builder As New OleDbCommandBuilder(adapter)
            adapter.Fill(table)
            If table.Rows.Count > 0 Then Return table.Rows(0)
        Next
        Return Nothing
    End Function

    ''' <summary>The password as the user table whose key is given keeps it.</summary>
    Friend Shared Function Hashed(ByVal password As String, ByVal key As String) As String
        If key Is Nothing Then Return password
        Return CryptoHelpers.PasswordHasher.HashPassword(password, key)
    End Function

    ''' <summary>
    ''' Opens the data file and the base system beside the program through DatabaseModule, closing
    ''' the connections of the data file used before.
    ''' </summary>
    Private Function OpenDataFile(ByVal dataFile As String) As Boolean
        If DatabaseModule.conn IsNot Nothing Then DatabaseModule.conn.Close()
        If DatabaseModule.sysconn IsNot Nothing Then DatabaseModule.sysconn.Close()
        If Not DatabaseModule.ReadMsgBoxCaption(dataFile) OrElse Not DatabaseModule.InitConn() Then Return False
        DatabaseModule.DBName = dataFile
        If Not DatabaseModule.SetSysPath(Application.StartupPath) OrElse Not DatabaseModule.InitSysConn() Then Return False
        Return True
    End Function

    ''' <summary>
    ''' The windows of the session before are closed; the account set opens in the setup wizard
    ''' until its last step (7, which opens the function panel) is recorded in GLSetup, then in the
    ''' function panel.
    ''' </summary>
    Private Sub OpenAccountSet()
        DatabaseModule.CloseAllBars()
        Try
            Dim adapter As New OleDbDataAdapter("SELECT * FROM GLSetup WHERE Stepnumber = 7", DatabaseModule.OpenUseConn())
            Dim table As New DataTable
            adapter.Fill(table)
            If table.Rows.Count = 0 OrElse IsDBNull(table.Rows(0).Item("stepdoneon")) Then
                WorkspaceHelpers.GlSetupForm = New frmGLSetup
                WorkspaceHelpers.GlSetupForm.MdiParent = My.Forms.frmMDI
                WorkspaceHelpers.GlSetupForm.Show()
            Else
                WorkspaceHelpers.NavigationForm = New frmSMNavigation
                WorkspaceHelpers.NavigationForm.MdiParent = My.Forms.frmMDI
                WorkspaceHelpers.NavigationForm.Show()
            End If
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & " - OpenAccountSet", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

End Class
