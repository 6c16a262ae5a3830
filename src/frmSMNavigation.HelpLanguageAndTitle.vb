' Handles the navigation form's contact, web-link, help-key and registration-check events, and
' refreshes its title and captions when the interface language changes. ChangeInterfaceLanguage
' applies the form language, rebuilds the title and the two user-defined captions, then forwards
' the change to the MDI form. Any exception in that chain is swallowed, so the remaining steps are
' skipped silently. Option Compare Text makes string equality case-insensitive, so "yes" also
' passes the registration check.
Option Compare Text

Partial Public Class frmSMNavigation
    Inherits System.Windows.Forms.Form

    Private Sub OnConfirmOpenLinkClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContactUs.Click, labelContactUs.Click
        Dim caption As String = ""
        caption = "Are you want to send email to us?"
        ' Only a Yes answer launches the mail client.
        Dim partResult As DialogResult = MessageBox.Show(caption, AppConfig.DatabaseModule.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If partResult = Windows.Forms.DialogResult.Yes Then
            ' If no handler for the mail link exists, the exception is ignored and the user gets
            ' no feedback.
            Try
                Process.Start("mailto:support@vendor.example")
            Catch
            End Try
        End If
    End Sub

    Private Sub OnOpenHelpClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelWebLink.Click
        Try
            Process.Start("http://www.vendor.example/eng")
        Catch
        End Try
    End Sub

    Private Sub OnLoadCheckRegistration(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerSetRegisterPayStatus.Tick
        If SessionState.PathHelper.AutoCheckRegisterStatus = "Yes" Then
            ' The timer is disabled before the modal dialog can open, so later ticks cannot show
            ' it again.
            timerSetRegisterPayStatus.Enabled = False
            ' Customer info is set before it is read, so the status check uses refreshed data.
            PermissionGuard.CacheRefresher.SetCustomerInfo()
            PermissionGuard.CacheRefresher.GetCustomerInfo()
            ' The stored status is a hash and is compared with the hash of "IsPaid". Any other
            ' value, including an empty one, opens the payment dialog.
            If PermissionGuard.CacheRefresher.GetRegisterStatus() <> CryptoHelpers.PasswordHasher.Hash("IsPaid") Then
                Dim frmSmRegister As New frmSMRegisterPay
                frmSmRegister.ShowDialog()
            End If
        End If
    End Sub

    Private Sub frmSMNavigation_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            SetCompanyNamePeriodOnTitle()
            SetUserDefineItemName()
            My.Forms.frmMDI.ChangeInterfaceLanguage()
        Catch
        End Try

    End Sub

    Public Sub SetCompanyNamePeriodOnTitle()
        ' The title is the loaded value, the fixed label 當年度 (current year), and the date range
        ' text.
        Me.Text = AppData2.DatabaseService.GetLoadedValue() & " 當年度 " & Configuration.DateRangeStore.BuildDateRangeText()
    End Sub

    Public Sub SetUserDefineItemName()
        FunctionText0605.Text = App.Setup.SetupData.GetSetupValue()
        FunctionText0606.Text = App.Setup.SetupData.GetSecondSetupValue()
    End Sub

    Private Sub OnShowInputNumberClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestCode.Click
        ' A one-element array holding a file-dialog filter string is passed to the input form.
        Dim variables As String() = New String(0) {"Microsoft Office Excel.XLS|*.xls"}
        Dim frmTestCode As New frmSMInputNumber(variables)
        frmTestCode.Show()
    End Sub

    Private Sub OnApplyLanguageClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Helpers.WorkspaceHelpers.SnapFormToEdges(Me)
    End Sub
End Class
