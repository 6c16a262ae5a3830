' Stand-in for System.Data.OleDb.OleDbConnection (Microsoft Jet through OLE DB; Mono's OleDb throws
' NotImplementedException and Jet cannot be had): opens the SQLite file that the connection
' string's Data Source names (see JetFile).

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection

        Private ReadOnly _connectionString As String
        Private _file As JetFile

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            _connectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(_file Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Sub Open()
            If _file IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            _file = JetFile.Acquire(_connectionString)
        End Sub

        Public Sub Close()
            If _file Is Nothing Then Return
            _file.Release()
            _file = Nothing
        End Sub

        Public Sub Dispose()
            Close()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(File)
        End Function

        ''' <summary>The open file; an OleDb call on a closed connection fails as it does with Jet.</summary>
        Friend ReadOnly Property File As JetFile
            Get
                If _file Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
                Return _file
            End Get
        End Property

    End Class

    ' Stand-in for System.Data.OleDb.OleDbTransaction: a transaction on the connection's SQLite file.
    ' Commands need not carry it: every command on the file takes part.
    Public Class OleDbTransaction

        Private ReadOnly _file As JetFile
        Private _done As Boolean

        Friend Sub New(ByVal file As JetFile)
            _file = file
            _file.BeginTransaction()
        End Sub

        Public Sub Commit()
            Finish()
            _file.CommitTransaction()
        End Sub

        Public Sub Rollback()
            Finish()
            _file.RollbackTransaction()
        End Sub

        Private Sub Finish()
            If _done Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            _done = True
        End Sub

    End Class

End Namespace
