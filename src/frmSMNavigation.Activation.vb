' Declares controls for the navigation form, brings it to the front on request, removes it from
' the MDI parent's form list on closing, and logs usage for navigation actions.
Partial Public Class frmSMNavigation
    Inherits System.Windows.Forms.Form

    Friend WithEvents labelContactUs As System.Windows.Forms.Label
    Friend WithEvents btnTestCode As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0208 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0208 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0108 As System.Windows.Forms.Button
    Friend WithEvents FunctionIcon0506 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0506 As System.Windows.Forms.Label

    ''' <summary>
    ''' Matches the EventHandler signature, so any control event can be pointed here to focus this
    ''' form.
    ''' </summary>
    Private Sub ActivateNavigation(ByVal sender As Object, ByVal e As System.EventArgs)

        Activate()

    End Sub

    Private Sub UnregisterOpenForm(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Removing the form as it closes keeps the MDI parent's list from holding a closed form.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub HandleNavigationAction(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Logs a usage record built from code 264 and two string-table entries.
        Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(264L, StringTable.StringTable.GetString(498182), StringTable.StringTable.GetString(498192)))
    End Sub

End Class
