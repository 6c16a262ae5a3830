Public Class frmCashFlow_distributeVoucher
    Inherits System.Windows.Forms.Form

    Public Sub LoadCurrentPeriodData()
    End Sub

    Public Sub SetCurrentVoucher(ByVal voucher As Object)
    End Sub
End Class
