Namespace Controls2
    ' Panel that holds the extra information of the picker forms.
    Public Class ExtraInfoPanel
        Inherits Panel
    End Class
End Namespace
