Public Class frmSMNote
    Inherits System.Windows.Forms.Form
End Class
