Public Class frmSMLogin
    Inherits System.Windows.Forms.Form
End Class
