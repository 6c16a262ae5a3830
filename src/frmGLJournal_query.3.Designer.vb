Partial Class frmGLJournal_query
    Inherits System.Windows.Forms.Form

End Class
