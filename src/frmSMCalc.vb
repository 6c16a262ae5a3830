Public Class frmSMCalc
    Inherits System.Windows.Forms.Form
End Class
