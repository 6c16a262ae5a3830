Namespace Controls2
    ' Text box used by the entry forms' designers.
    Public Class InputTextBox
        Inherits TextBox
    End Class
End Namespace
