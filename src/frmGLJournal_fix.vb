Public Class frmGLJournal_fix
    Inherits System.Windows.Forms.Form
End Class
