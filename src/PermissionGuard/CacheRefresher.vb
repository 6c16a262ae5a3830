Imports SolleVik
Imports System.Data.OleDb

Namespace Global.PermissionGuard
''' <summary>
''' The logged-in user's permission and password checks, the refresh of cached tables, and the
''' licence checks. Licence: no registration server can be reached and no key exists, so
''' registration is always refused and the program runs unregistered.
''' </summary>
Public NotInheritable Class CacheRefresher

    Private Sub New()
    End Sub

#Region " Permission and password of the logged-in user "
    ''' <summary>
    ''' The user's right to change data (permission "CanEditData" in TB10004, as loaded by
    ''' Security.RecordLookup). Without it message 4 is shown and False returned.
    ''' </summary>
    Public Shared Function CheckAccess() As Boolean
        If Security.RecordLookup.ContainsValue("CanEditData") Then Return True
        MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return False
    End Function

    ''' <summary>
    ''' Asks the logged-in user (Security.RecordLookup.FilterValue) for the password again and
    ''' checks it as the login does (frmSMLogin.IsValidUser), on the data file in use.
    ''' Cancel or a wrong password gives False; a wrong one also shows message 16.
    ''' </summary>
    Public Shared Function fPasswordValidate() As Boolean
        Dim userName As String = Security.RecordLookup.FilterValue
        Dim typed As String = AskPassword(userName)
        If typed Is Nothing Then Return False

        Dim valid As Boolean = frmSMLogin.IsValidUser(AppConfig.DatabaseModule.DBName, userName, typed)
        If Not valid Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(16, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Return valid
    End Function

    ''' <summary>
    ''' A small modal box with the user name and a masked password field. Nothing on Cancel.
    ''' </summary>
    Private Shared Function AskPassword(ByVal userName As String) As String
        Using box As New Form, nameLabel As New Label, passwordBox As New TextBox, okButton As New Button, cancelButton As New Button
            box.Text = AppConfig.DatabaseModule.Title
            box.FormBorderStyle = FormBorderStyle.FixedDialog
            box.StartPosition = FormStartPosition.CenterParent
            box.MinimizeBox = False
            box.MaximizeBox = False
            box.ShowInTaskbar = False
            box.ClientSize = New Size(260, 95)
            nameLabel.Text = userName
            nameLabel.SetBounds(12, 12, 236, 20)
            passwordBox.UseSystemPasswordChar = True
            passwordBox.SetBounds(12, 34, 236, 20)
            okButton.Text = "OK"
            okButton.DialogResult = DialogResult.OK
            okButton.SetBounds(92, 62, 75, 23)
            cancelButton.Text = "Cancel"
            cancelButton.DialogResult = DialogResult.Cancel
            cancelButton.SetBounds(173, 62, 75, 23)
            box.Controls.AddRange(New Control() {nameLabel, passwordBox, okButton, cancelButton})
            box.AcceptButton = okButton
            box.CancelButton = cancelButton
            If box.ShowDialog() <> DialogResult.OK Then Return Nothing
            Return passwordBox.Text
        End Using
    End Function
#End Region

#Region " Cached tables "
    ''' <summary>
    ''' After a period is closed: reloads the account lookup table and the user's permissions.
    ''' </summary>
    Public Shared Sub ShowAllChildInfoOnMyQue()
        Tracking.DatabaseHelper.RefreshLookupTable()
        Security.RecordLookup.LoadRows()
    End Sub

    ''' <summary>
    ''' After a period is reopened: reloads the settings tables that frmMDI loads at start.
    ''' </summary>
    Public Shared Sub LoadApplicationSettings()
        Helpers.WorkspaceHelpers.LoadSettingsData()
        Helpers.WorkspaceHelpers.LoadControlLayout()
        Helpers.WorkspaceHelpers.LoadReportTable()
        Helpers.WorkspaceHelpers.LoadItemTable()
    End Sub
#End Region

#Region " Licence (always unregistered) "
    ''' <summary>
    ''' Saves tried in frmSMRegisterPay during this run; at 5 the program ends.
    ''' </summary>
    Public Shared RegisterAttemptCount As Integer = 0

    Private Shared registerId As String = ""
    Private Shared verifyStatus As String = "NO_VERSION"
    Private Shared customerMachineId As String = ""
    Private Shared registerStatus As String = ""

    ''' <summary>
    ''' A code for this computer: the first 16 hex digits of the SHA-256 of its name.
    ''' </summary>
    Public Shared Function GetMachineId() As String
        Return CryptoHelpers.PasswordHasher.Hash(Environment.MachineName).Substring(0, 16).ToUpperInvariant()
    End Function

    ''' <summary>
    ''' A check code for the machine code shown beside it, so a mistyped machine code is seen.
    ''' </summary>
    Public Shared Function GetVerifyCode(ByVal machineId As String) As String
        Return CryptoHelpers.PasswordHasher.Hash(machineId).Substring(0, 8).ToUpperInvariant()
    End Function

    ''' <summary>
    ''' The customer whose registration is asked for: this computer.
    ''' </summary>
    Public Shared Sub SetCustomerInfo()
        customerMachineId = GetMachineId()
    End Sub

    ''' <summary>
    ''' Asks for the payment status of the customer. There is no registration server, so the
    ''' answer is always "not paid" (an empty status).
    ''' </summary>
    Public Shared Sub GetCustomerInfo()
        registerStatus = ""
    End Sub

    ''' <summary>
    ''' The payment status; the program counts as paid only when it equals
    ''' PasswordHasher.Hash("IsPaid"), which never happens here.
    ''' </summary>
    Public Shared Function GetRegisterStatus() As String
        Return registerStatus
    End Function

    ''' <summary>
    ''' Reads the stored order number from t_register_pay_info ("" when there is none).
    ''' </summary>
    Public Shared Sub ReloadRegistration()
        registerId = ""
        Try
            Dim table As New DataTable
            Dim adapter As New OleDbDataAdapter("select c_register_id from t_register_pay_info", AppConfig.DatabaseModule.OpenUseConn())
            adapter.Fill(table)
            If table.Rows.Count > 0 Then registerId = DataConversion.ImeHelper.ToStringOrEmpty(table.Rows(0).Item(0))
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, "t_register_pay_info", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Verifies the stored order. Without a registration server no order can be found, so the
    ''' status is NO_VERSION without an order and NO_FOUND_DATA with one.
    ''' </summary>
    Public Shared Sub VerifyRegistration()
        If registerId.Length = 0 Then
            verifyStatus = "NO_VERSION"
        Else
            verifyStatus = "NO_FOUND_DATA"
        End If
    End Sub

    Public Shared Function GetVerifyStatus() As String
        Return verifyStatus
    End Function
#End Region

End Class
End Namespace
