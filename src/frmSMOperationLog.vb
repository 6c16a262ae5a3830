Public Class frmSMOperationLog
    Inherits System.Windows.Forms.Form
End Class
