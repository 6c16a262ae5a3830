' An About window that shows a picture, applies the interface language and sits in the MDI form's
' list from load until closing; it closes on OK or a form click, opens the website and answers
' F1/F2.
Option Compare Text
Imports Helpers

Public Class frmSMAbout

    Private Sub frmSMAbout_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Matches the Add at the end of Load, so the list holds this form only while it is open.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub
    Private Sub frmSMAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            pbWindow.Image = Bitmap.FromFile(System.Windows.Forms.Application.StartupPath() & "/Bin/pbsmaller.gif")
            ' Shares the Try with the image load, so a missing image also skips centering the
            ' button.
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnOK})
        Catch
        End Try
        ' Runs outside the Try, so language still applies when the image fails.
        Me.ChangeInterfaceLanguage()

        Call WorkspaceHelpers.HideWaiting()

        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub
    ''' <summary>
    ''' Handling Me.Click too makes a click anywhere on the form close it.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, Me.Click
        Me.Close()
    End Sub

    Private Sub labelWebSiteValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labelWebSiteValue.Click
        Try
            System.Diagnostics.Process.Start("http://www.software.example")
        Catch
        End Try
    End Sub
    Private Sub frmSMAbout_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'Deschide Help-ul daca se apasa tasta F1
        If e.KeyCode = Keys.F1 Then
            Call WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf (e.KeyCode = Keys.F2) Then
            Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub
    Sub ChangeInterfaceLanguage()
        Try
            ' A failure here is swallowed, leaving the designer's text.
            Call WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub
End Class
