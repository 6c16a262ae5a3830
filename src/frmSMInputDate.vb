Public Class frmSMInputDate
    Inherits System.Windows.Forms.Form

    Public Sub New()
    End Sub

    Public Sub New(ByVal target As Control)
    End Sub
End Class
