''' <summary>
''' Shows a read-only summary of this machine: the value of
''' Global.Security.RecordLookup.FilterValue, the computer and Windows user names, and the primary
''' screen resolution, with a warning for screens below 1200x800. Load fills the fields, logs usage,
''' applies the interface language and then adds the form to frmMDI.mFormList. FormClosing removes
''' it again, so the form is in that list only while it is open.
''' </summary>
Public Class frmSMSystemInformation

    Private Sub frmSMSystemInformation_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmSMSystemInformation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim iWidth As Short
        Dim iHeight As Short

        ' Any failure while loading the bitmaps or centering the controls is swallowed, so a
        ' missing image file still leaves the form usable.
        Try
            btnExit.Image = Image.FromFile(Application.StartupPath & "\Bitmap\Exit(ESC).bmp")
            pbWindow.Image = Image.FromFile(Application.StartupPath & "\Bitmap\System_Information.bmp")
            Global.Helpers.WorkspaceHelpers.CenterControlsHorizontally((New Control() {btnExit}))
            Global.Helpers.WorkspaceHelpers.CenterControlsHorizontally((New Control() {labelExit}))
        Catch
        End Try

        txtCurrentUser.Text = Global.Security.RecordLookup.FilterValue
        txtComputerName.Text = Environment.MachineName
        txtWindowUser.Text = Environment.UserName

        ' For example, a 1366 x 768 screen is shown as "1366 x 768", and because its height is
        ' under 800 the suggestion label becomes visible.
        iWidth = Screen.PrimaryScreen.Bounds.Width
        iHeight = Screen.PrimaryScreen.Bounds.Height
        txtResolution.Text = iWidth & " x " & iHeight
        '檢查顯示器，以建議最低分辨率1200x800
        If iWidth < 1200 OrElse iHeight < 800 Then
            labelSuggestion.Visible = True
        Else
            labelSuggestion.Visible = False
        End If
        Global.Status.UsageTelemetry.LogUsage(Global.Logging.AuditLog.FormatRecordText(348L, "Form", "[frmSMSystemInformation跟記程式登入記錄]"))

        ChangeInterfaceLanguage()
        Global.Helpers.WorkspaceHelpers.HideWaiting()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub frmSMSystemInformation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Call Global.Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Call Global.Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            Global.Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The exit button and its caption label share this handler, and closing the form raises
    ''' FormClosing.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click, labelExit.Click
        Me.Close()
    End Sub
End Class
