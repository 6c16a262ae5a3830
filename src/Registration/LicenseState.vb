Imports SolleVik

Namespace Global.Registration
''' <summary>
''' Licence check: there is no registration key, so this copy is never registered.
''' </summary>
Public NotInheritable Class LicenseState

    Private Sub New()
    End Sub

    Public Shared Function IsRegistered() As Boolean
        Return False
    End Function

End Class
End Namespace
