Public Class frmAccountBook_generalLedger_filter
    Inherits System.Windows.Forms.Form

    Public Sub New()
    End Sub

    Public Sub New(ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object, ByVal a4 As Object, ByVal a5 As Object, ByVal a6 As Object, ByVal a7 As Object)
    End Sub
End Class
