Public Class frmAccountBook_trialBalance
    Inherits System.Windows.Forms.Form

    Public Sub CalcShowResult(ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object)
    End Sub
End Class
