Partial Class frmAccountBook_generalLedger
    Inherits System.Windows.Forms.Form

End Class
