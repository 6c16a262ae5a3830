' Stand-in for System.Data.OleDb.OleDbDataAdapter and OleDbCommandBuilder (Jet through OLE DB, not to
' be had here): Fill and Update run through Mono.Data.Sqlite's adapter and command builder on the
' SQLite file. As with OleDb, a builder takes effect by being made on the adapter, and Fill and
' Update open a closed connection and close it again afterwards.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbDataAdapter

        Public Property SelectCommand As OleDbCommand
        Public Property InsertCommand As OleDbCommand
        Public Property UpdateCommand As OleDbCommand
        Public Property DeleteCommand As OleDbCommand

        Friend Builder As OleDbCommandBuilder

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            SelectCommand = New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            If SelectCommand IsNot Nothing AndAlso SelectCommand.RunsNothing Then Return 0
            Return Run(Function(adapter) adapter.Fill(dataTable), False)
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            If SelectCommand IsNot Nothing AndAlso SelectCommand.RunsNothing Then Return 0
            Return Run(Function(adapter) adapter.Fill(dataSet, srcTable), False)
        End Function

        Public Function Update(ByVal dataTable As DataTable) As Integer
            ' As with OleDb, a table with no changed row sends nothing.
            If dataTable.GetChanges() Is Nothing Then Return 0
            Return Run(Function(adapter) adapter.Update(dataTable), True)
        End Function

        Public Function Update(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Run(Function(adapter) adapter.Update(dataSet, srcTable), True)
        End Function

        Public Function Update(ByVal dataRows() As DataRow) As Integer
            Return Run(Function(adapter) adapter.Update(dataRows), True)
        End Function

        Private Function Run(ByVal work As Func(Of SqliteDataAdapter, Integer), ByVal writing As Boolean) As Integer
            If SelectCommand Is Nothing Then Throw New InvalidOperationException("The SelectCommand property has not been initialized.")
            Dim commands As OleDbCommand() = If(writing, {SelectCommand, InsertCommand, UpdateCommand, DeleteCommand}, {SelectCommand})
            Dim opened As New Collections.Generic.List(Of OleDbConnection)
            Dim made As New Collections.Generic.List(Of SqliteCommand)
            Dim sqliteBuilder As SqliteCommandBuilder = Nothing
            Dim make As Func(Of OleDbCommand, SqliteCommand) =
                Function(command)
                    Dim result As SqliteCommand = command.ToSqlite()
                    If result IsNot command.Generated Then made.Add(result)
                    Return result
                End Function
            Try
                For Each command As OleDbCommand In commands
                    If command IsNot Nothing AndAlso command.Connection IsNot Nothing AndAlso
                       command.Connection.State = ConnectionState.Closed AndAlso Not opened.Contains(command.Connection) Then
                        command.Connection.Open()
                        opened.Add(command.Connection)
                    End If
                Next
                Dim adapter As New SqliteDataAdapter(make(SelectCommand))
                If writing Then
                    If InsertCommand IsNot Nothing Then adapter.InsertCommand = make(InsertCommand)
                    If UpdateCommand IsNot Nothing Then adapter.UpdateCommand = make(UpdateCommand)
                    If DeleteCommand IsNot Nothing Then adapter.DeleteCommand = make(DeleteCommand)
                    If Builder IsNot Nothing AndAlso (InsertCommand Is Nothing OrElse UpdateCommand Is Nothing OrElse DeleteCommand Is Nothing) Then
                        sqliteBuilder = New SqliteCommandBuilder(adapter)
                        ' Generated commands here find a row by its key alone. OleDb's builder by
                        ' default (CompareAllSearchableValues) also compares each searchable
                        ' original value, so a row changed elsewhere since Fill gives a
                        ' concurrency error there but is overwritten here.
                        sqliteBuilder.ConflictOption = ConflictOption.OverwriteChanges
                    End If
                End If
                Return work(adapter)
            Finally
                If sqliteBuilder IsNot Nothing Then sqliteBuilder.Dispose()
                For Each command As SqliteCommand In made
                    command.Dispose()
                Next
                For Each connection As OleDbConnection In opened
                    connection.Close()
                Next
            End Try
        End Function

    End Class

    Public Class OleDbCommandBuilder
        Implements IDisposable

        Private ReadOnly _adapter As OleDbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            _adapter = adapter
            adapter.Builder = Me
        End Sub

        Public Function GetInsertCommand() As OleDbCommand
            Return Generate(Function(builder) builder.GetInsertCommand())
        End Function

        Public Function GetUpdateCommand() As OleDbCommand
            Return Generate(Function(builder) builder.GetUpdateCommand())
        End Function

        Public Function GetDeleteCommand() As OleDbCommand
            Return Generate(Function(builder) builder.GetDeleteCommand())
        End Function

        ' The command is built from the adapter's SelectCommand as it stands now; Update and Delete
        ' need the selected table's key among the columns, or SQLite's builder throws as OleDb's does.
        Private Function Generate(ByVal pick As Func(Of SqliteCommandBuilder, SqliteCommand)) As OleDbCommand
            Dim selectCommand As OleDbCommand = _adapter.SelectCommand
            Dim connection As OleDbConnection = selectCommand.Connection
            Dim opened As Boolean = connection IsNot Nothing AndAlso connection.State = ConnectionState.Closed
            If opened Then connection.Open()
            Try
                Dim adapter As New SqliteDataAdapter(selectCommand.ToSqlite())
                Dim builder As New SqliteCommandBuilder(adapter)
                builder.ConflictOption = ConflictOption.OverwriteChanges
                Dim command As New OleDbCommand(Nothing, connection, selectCommand.Transaction)
                command.Generated = pick(builder)
                Return command
            Finally
                If opened Then connection.Close()
            End Try
        End Function

        ''' <summary>The name in Jet's brackets, for pasting into SQL.</summary>
        Public Function QuoteIdentifier(ByVal unquotedIdentifier As String, ByVal connection As OleDbConnection) As String
            ' The connection argument is ignored here and the brackets are fixed. OleDb's builder
            ' uses its QuotePrefix and QuoteSuffix, and when they are unset it asks the provider
            ' through the connection.
            Return "[" & unquotedIdentifier & "]"
        End Function

        ''' <summary>
        ''' Disposing does nothing here, so the adapter keeps using this builder on later Updates.
        ''' OleDb's builder detaches itself from its adapter when disposed.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
