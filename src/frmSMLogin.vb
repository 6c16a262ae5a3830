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
        Dim fileConnstr As String = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & dataFile
        Try
            Dim stored As String
            stored = StoredPassword("SELECT UserPassword FROM tblUserCreation WHERE UserName = ?", fileConnstr, userName)
            If stored IsNot Nothing Then Return String.Equals(stored, CryptoHelpers.PasswordHasher.HashPassword(password, "YOUR_ENCRYPTION_KEY"))
            stored = StoredPassword("SELECT PASSWORD FROM USERLOGIN WHERE USERNAME = ?", fileConnstr, userName)
            If stored IsNot Nothing Then Return String.Equals(stored, password)
            stored = StoredPassword("SELECT UserPassword FROM UserInfo WHERE UserName = ?", fileConnstr, userName)
            If stored IsNot Nothing Then Return String.Equals(stored, CryptoHelpers.PasswordHasher.HashPassword(password, "YOUR_PASSWORD_KEY"))
            stored = StoredPassword("SELECT mUserPassword FROM tbSMUserPermission WHERE mUserName = ?", fileConnstr, userName)
            Return stored IsNot Nothing AndAlso String.Equals(stored, CryptoHelpers.PasswordHasher.HashPassword(password, "P_"))
        Catch
            Return False
        End Try
    End Function

    ''' <summary>The user's stored password in the first row, or Nothing when the table has no such user.</summary>
    Private Shared Function StoredPassword(ByVal sql As String, ByVal fileConnstr As String, ByVal userName As String) As String
        Dim table As New DataTable
        Dim adapter As New OleDbDataAdapter(sql, fileConnstr)
        adapter.SelectCommand.Parameters.AddWithValue("@UserName", userName)
        adapter.Fill(table)
        If table.Rows.Count = 0 Then Return Nothing
        Return ImeHelper.ToStringOrEmpty(table.Rows(0).Item(0))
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
