Public Class frmAccountBook_dailyAccount_filter
    Inherits System.Windows.Forms.Form
End Class
