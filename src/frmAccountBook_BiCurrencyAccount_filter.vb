Public Class frmAccountBook_BiCurrencyAccount_filter
    Inherits System.Windows.Forms.Form
End Class
