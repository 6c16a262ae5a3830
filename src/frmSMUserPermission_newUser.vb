' Adds a new application user. Load fits the buttons and interface language and registers the form
' in the main window's form list, and FormClosing takes it out again. Save first runs isValidValue
' and stops if it fails. It then inserts the user row with a hashed password, and copies each
' template permission ID for the current company into tbSMPermission for the new user. If the
' permission step fails after the user row was committed, RemoveNewUser deletes the user row and
' its permission rows again.
Option Compare Text

Public Class frmSMUserPermission_newUser

#Region "Form - Event"

    ''' <summary>
    ''' Pairs with the Add at the end of Load, so a closed form does not stay in the main window's
    ''' list.
    ''' </summary>
    Private Sub frmSMUserPermission_newUser_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub
    Private Sub frmSMUserPermission_newUser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' If an icon file is missing under the startup folder or centering fails, the error is
        ' ignored and the form still opens with its language applied.
        Try
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\button\icon_cancel.gif")
            btnSave.Image = Image.FromFile(Application.StartupPath & "\button\icon_save.gif")

            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnSave, btnCancel})
            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelSave, labelCancel})
        Catch
        End Try
        ChangeInterfaceLanguage()
        Helpers.WorkspaceHelpers.HideWaiting()
        ' Registration runs last, after the language is set and the waiting indicator is hidden.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub
    Private Sub frmSMUserPermission_newUser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Call Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Call Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

#End Region

#Region "Form - Feture"

    ''' <summary>
    ''' Any error while applying the language is ignored, and the controls keep their designer text.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Call Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

#End Region

#Region " User - Event"

    ''' <summary>
    ''' The caption label is wired to the same handler, so clicking the text also closes the form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, labelSave.Click
        Dim strSql As String
        ' Tells the Catch whether a committed user row must be removed.
        Dim userSaved As Boolean = False
        Try
            ' isValidValue shows its own message, so nothing is written and no waiting indicator
            ' appears.
            If isValidValue() = False Then Exit Sub
            Call Helpers.WorkspaceHelpers.ShowWaiting("Saving...")
            Dim OleDbDataAdapter As OleDb.OleDbDataAdapter
            Dim cb As OleDb.OleDbCommandBuilder
            Dim DataTable As DataTable
            Dim DataRow As DataRow

            ' The whole table is loaded so the command builder can derive an INSERT. Update sends
            ' only the one added row.
            strSql = "SELECT * FROM tbSMUserPermission"
            OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.OpenUseConn())
            cb = New OleDb.OleDbCommandBuilder(OleDbDataAdapter)
            DataTable = New DataTable
            OleDbDataAdapter.Fill(DataTable)
            DataRow = DataTable.NewRow
            DataRow("mUserName") = strUserName.Text
            ' Only the hash, made with the "P_" argument, is stored, never the typed password.
            DataRow("mUserPassword") = CryptoHelpers.PasswordHasher.HashPassword(strPassword.Text, "P_")
            DataTable.Rows.Add(DataRow)
            ' The user row is committed here, on its own. An exception in the permission steps
            ' below goes to the Catch, which removes this row and its permission rows again.
            OleDbDataAdapter.Update(DataTable)
            userSaved = True

            ' Template rows are those for the current company filter whose user name equals the
            ' fixed literal in the query. Only their mPermissionID is used.
            strSql = "SELECT * FROM tbSMUserCompany WHERE mCompanyId = ? AND mUserName ='****'"
            OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.OpenUseConn())
            OleDbDataAdapter.SelectCommand.Parameters.AddWithValue("@mCompanyId", Security.RecordLookup.FilterValue)
            cb = New OleDb.OleDbCommandBuilder(OleDbDataAdapter)
            DataTable = New DataTable
            OleDbDataAdapter.Fill(DataTable)

            strSql = "SELECT * FROM tbSMPermission"
            Dim xOleDbDataAdapter As OleDb.OleDbDataAdapter
            xOleDbDataAdapter = New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.OpenUseConn())
            cb = New OleDb.OleDbCommandBuilder(xOleDbDataAdapter)
            Dim xDataTable As DataTable
            xDataTable = New DataTable
            xOleDbDataAdapter.Fill(xDataTable)

            ' For example, three template rows give three new rows, all with mLock False. With no
            ' template rows, the user is saved without permissions and this Update writes nothing.
            For Each DataRowUC As DataRow In DataTable.Rows
                DataRow = xDataTable.NewRow
                DataRow("mUserName") = strUserName.Text
                DataRow("mPermissionID") = DataRowUC("mPermissionID")
                DataRow("mLock") = False
                xDataTable.Rows.Add(DataRow)
            Next
            xOleDbDataAdapter.Update(xDataTable)

            ' Logged only after both updates succeed.
            Call Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(482, strUserName.Text, "User"))
            Helpers.WorkspaceHelpers.HideWaiting()
            Me.Close()
        Catch ex As Exception
            ' The form stays open after the error, so once the rollback frees the name the user
            ' can press Save again.
            Call Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnSave_Click", MessageBoxIcon.Exclamation, False)
            If userSaved Then
                Try
                    RemoveNewUser(strUserName.Text)
                Catch
                End Try
            End If
            Helpers.WorkspaceHelpers.HideWaiting()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Permission rows are deleted before the user row, each through a parameter rather than text
    ''' concatenation.
    ''' </summary>
    Private Sub RemoveNewUser(ByVal userName As String)
        For Each strTable As String In New String() {"tbSMPermission", "tbSMUserPermission"}
            Dim cmd As New OleDb.OleDbCommand("DELETE FROM " & strTable & " WHERE mUserName = ?", AppConfig.DatabaseModule.OpenUseConn())
            cmd.Parameters.AddWithValue("@mUserName", userName)
            cmd.ExecuteNonQuery()
        Next
    End Sub

    Private Function isValidValue() As Boolean
        Try
            ' The normalized name is written back to the textbox, so this trimmed name without
            ' doubled quotes is what gets checked and saved.
            strUserName.Text = Trim(strUserName.Text)
            strUserName.Text = Replace(strUserName.Text, "''", "")

            If strUserName.TextLength = 0 Then
                MsgBox(Logging.AuditLog.FormatRecordText(255, "User Name", "ชื่อผู้ใช้ระบบ"), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                strUserName.Focus()
                Return False
            End If
            If strPassword.TextLength = 0 Then
                MsgBox(Logging.AuditLog.FormatRecordText(256, "Password", "รหัสผ่าน"), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                strPassword.Focus()
                Return False
            End If
            ' String.Equals is ordinal, so the password comparison stays case-sensitive despite
            ' Option Compare Text.
            If Not String.Equals(strPassword.Text, strConfirmPassword.Text) Then
                MsgBox(Logging.AuditLog.FormatRecordText(257, "Password", "รหัสผ่าน"), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                strConfirmPassword.Focus()
                Return False
            End If

            ' The duplicate check runs in SQL, so the database's own comparison rules decide
            ' whether names differing only in case clash.
            Dim strSql = "SELECT * FROM tbSMUserPermission WHERE mUserName = ?"
            Dim OleDbDataAdapter As New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.OpenUseConn())
            OleDbDataAdapter.SelectCommand.Parameters.AddWithValue("@mUserName", strUserName.Text)
            Dim DataTable As New DataTable
            OleDbDataAdapter.Fill(DataTable)

            If DataTable.Rows.Count > 0 Then
                MsgBox(Logging.AuditLog.FormatRecordText(258, strUserName.Text, "User"), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                strUserName.Focus()
                Return False
            End If
            Return True
        Catch ex As Exception
            Call Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".isValidValue", MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Enter in any of the three text boxes moves focus onward like Tab.
    ''' </summary>
    Private Sub Button_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strPassword.KeyPress, strConfirmPassword.KeyPress, strUserName.KeyPress
        Call Helpers.WorkspaceHelpers.EnterKeyToTab(e)
    End Sub

#End Region
End Class
