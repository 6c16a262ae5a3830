Option Compare Text

Imports System.Data

Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Imports AppConfig
Imports CryptoHelpers
Imports Helpers
Imports Logging
Imports Security
Imports Status


''' <summary>
''' Changes a user's stored password hash after checking the old password. The password row is read
''' and written through the login form's shared helpers.
''' </summary>
Public Class frmSMChangePassword

    Private Sub frmSMChangePassword_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Undoes the registration made at the end of Load, so the parent form's list does not keep
        ' a closed form.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmSMChangePassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The empty Catch lets a missing image file skip the rest of this block, including button
        ' centering, while loading continues.
        Try
            btnSave.Image = Image.FromFile(Application.StartupPath & "\Resources\shortcutsave.png")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\Resources\shortcutcancel.png")
            pbWindow.Image = Image.FromFile(Application.StartupPath & "\Resources\windows.png")
            WorkspaceHelpers.CenterControlsHorizontally(btnSave, btnCancel)
            WorkspaceHelpers.CenterControlsHorizontally(labelSave, labelCancel)
        Catch
        End Try
        ' The user name is prefilled from the current lookup filter value rather than typed in.
        txtUserName.Text = RecordLookup.FilterValue
        ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()
        ' The form is added to the parent's list only after setup finishes; FormClosing removes it
        ' again.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            'Old Password
            If txtOldPassword.TextLength = 0 Then
                MsgBox(AuditLog.FormatRecordText(11, "Please type Old Password.", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                txtOldPassword.Focus()
                Exit Sub
            End If

            'New Password
            If txtNewPassword.TextLength = 0 Then
                MsgBox(AuditLog.FormatRecordText(12, "Please type New Password.", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                txtNewPassword.Focus()
                Exit Sub
            End If

            'Confirm Password
            If txtConfirmPassword.TextLength = 0 Then
                MsgBox(AuditLog.FormatRecordText(13, ".Please type Confirm Password.", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                txtConfirmPassword.Focus()
                Exit Sub
            End If

            'User Name
            If txtUserName.TextLength = 0 Then
                MsgBox(AuditLog.FormatRecordText(14, "Please type User Name.", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                btnCancel.Focus()
                Exit Sub
            End If

            ' Under Option Compare Text this comparison ignores case, so "Secret" and "secret"
            ' count as matching here.
            If txtNewPassword.Text <> txtConfirmPassword.Text Then
                MsgBox(AuditLog.FormatRecordText(15, "New Password and Confirm Password does not match.", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                txtConfirmPassword.Focus()
                Exit Sub
            End If

            Dim sUser As String() = Nothing
            Dim daOle As OleDbDataAdapter = Nothing
            ' sUser and daOle start as Nothing and are filled by StoredPassword. Afterwards
            ' sUser(1) names the password column, sUser(2) is the second argument to Hashed, and
            ' daOle writes the row back.
            Dim drUser As DataRow = frmSMLogin.StoredPassword(DatabaseModule.DBName, txtUserName.Text, sUser, daOle)
            If drUser Is Nothing Then
                Windows.Forms.MessageBox.Show("User Name does not exist.", DatabaseModule.Title, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
                Exit Sub
            Else
                ' The typed old password is hashed with the same second argument as the stored
                ' value, then compared to the column's current content.
                If frmSMLogin.Hashed(txtOldPassword.Text, sUser(2)) <> drUser(sUser(1)) Then
                    MsgBox(AuditLog.FormatRecordText(16, "Old Password does not match.Can not complete.", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                    txtOldPassword.Focus()
                    Exit Sub
                End If
            End If

            ' The new hash goes into the same column. Update then saves the row's table, and the
            ' success message and usage log only run if it returns without error.
            drUser(sUser(1)) = frmSMLogin.Hashed(txtNewPassword.Text, sUser(2))
            daOle.Update(drUser.Table)

            MsgBox(AuditLog.FormatRecordText(18, "Change Password Successfully.", ""), MsgBoxStyle.Information, DatabaseModule.Title)
            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(329, "Change Password", ""))

            Me.Close()
        Catch
            ' Any exception, including one from Update, is logged with Err's number and
            ' description, and the form stays open.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & " - btnSave_Click", MessageBoxIcon.Warning, False)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all four text boxes, despite its name, so every field gets the same
    ''' keystroke filtering.
    ''' </summary>
    Private Sub txtNewPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOldPassword.KeyPress, txtNewPassword.KeyPress, txtConfirmPassword.KeyPress, txtUserName.KeyPress
        WorkspaceHelpers.CheckIsExcludeChar(e)
    End Sub

    ''' <summary>
    ''' F1 and F2 reuse the click handlers, passing the key event arguments as plain EventArgs.
    ''' </summary>
    Private Sub frmSMChangePassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            btnSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Then
            btnCancel_Click(sender, e)
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        ' Language errors are swallowed, so a failed translation leaves the designer text in
        ' place.
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

End Class
