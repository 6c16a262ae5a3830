' Makes the form visible, shows a notice chosen by the workspace report type, then shows the
' caller's job description.
Option Compare Text

Public Class frmSMWaiting

    Public Overloads Sub ShowJob(ByVal JobDesc As String)
        Me.Visible = True

        ' Option Compare Text makes these matches case-insensitive, so "mpf" also selects the
        ' first notice.
        Select Case Helpers.WorkspaceHelpers.ReportType
            Case "MPF"
                labelNotice.Text = "Anda tidak dapat menggunakan fitur ini" & vbCrLf & "pada saat sekarang"
            Case "YPMI"
                labelNotice.Text = "Sistem sedang izin tidak dapat digunakan"
            ' Any other report type gets the generic notice.
            Case Else
                labelNotice.Text = "Processing"
        End Select
        labelJob.Text = JobDesc
    End Sub

End Class
