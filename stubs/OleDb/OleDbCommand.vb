' Stand-in for System.Data.OleDb.OleDbCommand, OleDbParameter and OleDbParameterCollection (Jet
' through OLE DB, not to be had here): the Jet SQL is rewritten for SQLite (JetSql) and run on the
' connection's SQLite file; "?" markers take the parameters by position, whatever their names.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        ' A command made by OleDbCommandBuilder: SQLite's own SQL, with parameters taken from the row.
        Friend Generated As SqliteCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction)
            Me.New(cmdText, connection)
            Me.Transaction = transaction
        End Sub

        ''' <summary>
        ''' An empty statement runs nothing, as SQLite's own sqlite3_exec takes it: Fill gives no rows
        ''' and ExecuteNonQuery changes none.
        ''' </summary>
        Friend ReadOnly Property RunsNothing As Boolean
            Get
                Return Generated Is Nothing AndAlso Connection IsNot Nothing AndAlso String.IsNullOrWhiteSpace(CommandText)
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            If RunsNothing Then Return 0
            Dim command As SqliteCommand = ToSqlite()
            Try
                Return command.ExecuteNonQuery()
            Finally
                If command IsNot Generated Then command.Dispose()
            End Try
        End Function

        ''' <summary>The SQLite command to run on the open connection's file.</summary>
        Friend Function ToSqlite() As SqliteCommand
            If Connection Is Nothing Then Throw New InvalidOperationException("The command's Connection property has not been initialized.")
            Dim file As JetFile = Connection.File
            If Generated IsNot Nothing Then
                Generated.Connection = file.Connection
                Return Generated
            End If
            If String.IsNullOrEmpty(CommandText) Then Throw New InvalidOperationException("The command's CommandText property has not been initialized.")
            Dim command As New SqliteCommand(JetSql.Translate(CommandText), file.Connection)
            For Each parameter As OleDbParameter In Parameters.Items
                Dim value As Object = parameter.Value
                If value Is Nothing Then
                    value = DBNull.Value
                ElseIf parameter.OleDbType = OleDbType.Date AndAlso Not IsDBNull(value) Then
                    value = CDate(value)
                End If
                command.Parameters.Add(New SqliteParameter With {.Value = value})
            Next
            Return command
        End Function

    End Class

    Public Class OleDbParameter

        Public Property ParameterName As String
        Public Property OleDbType As OleDbType
        Public Property Value As Object

    End Class

    Public Class OleDbParameterCollection

        Friend ReadOnly Items As New Collections.Generic.List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim parameter As New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            Items.Add(parameter)
            Return parameter
        End Function

        Public Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType) As OleDbParameter
            Dim parameter As New OleDbParameter With {.ParameterName = parameterName, .OleDbType = oleDbType}
            Items.Add(parameter)
            Return parameter
        End Function

    End Class

End Namespace
