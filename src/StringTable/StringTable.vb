Namespace Global.StringTable

    ''' <summary>
    ''' The program's table of its own texts, looked up by an integer id (captions, messages, SQL
    ''' text, column and file names). Every look-up returns an empty string.
    ''' </summary>
    Public Module StringTable

        Public Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function

        Public Function cIIrRZpXY(ByVal id As Integer) As String
            Return String.Empty
        End Function

        Public Function GetTable(ByVal id As Integer) As String
            Return String.Empty
        End Function

        Public Function ConfigDescription(ByVal id As Integer) As String
            Return String.Empty
        End Function

        Public Function GetResourceString(ByVal id As Integer) As String
            Return String.Empty
        End Function

    End Module

End Namespace
