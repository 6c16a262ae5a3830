Public Class frmAccountBook_dailyAccount
    Inherits System.Windows.Forms.Form
End Class
