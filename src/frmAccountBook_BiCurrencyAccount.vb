Public Class frmAccountBook_BiCurrencyAccount
    Inherits System.Windows.Forms.Form
End Class
