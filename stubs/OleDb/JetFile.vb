' Stand-in for the Microsoft Jet database file behind System.Data.OleDb (Jet cannot be had here):
' each data file the code names is a SQLite file, opened through Mono.Data.Sqlite. All
' OleDbConnections to one file share one SqliteConnection, so a second connection used inside
' another connection's transaction writes into that transaction instead of failing with
' "database is locked".
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetFile

        Private Shared ReadOnly OpenFiles As New Collections.Generic.Dictionary(Of String, JetFile)(StringComparer.Ordinal)

        Public ReadOnly FilePath As String
        Public ReadOnly Connection As SqliteConnection
        Private _users As Integer
        Private _transactionDepth As Integer

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(JetYearFunction))
            SqliteFunction.RegisterFunction(GetType(JetMonthFunction))
            SqliteFunction.RegisterFunction(GetType(JetDateSerialFunction))
            SqliteFunction.RegisterFunction(GetType(JetCDateFunction))
            SqliteFunction.RegisterFunction(GetType(JetLeftFunction))
            SqliteFunction.RegisterFunction(GetType(JetIsNullFunction))
        End Sub

        Private Sub New(ByVal path As String)
            FilePath = path
            Connection = New SqliteConnection("Data Source=" & path)
            Connection.Open()
            Using pragma As New SqliteCommand("PRAGMA busy_timeout = 5000", Connection)
                pragma.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>The shared connection of the file named by the connection string's Data Source.</summary>
        Public Shared Function Acquire(ByVal connectionString As String) As JetFile
            Dim path As String = PathFrom(connectionString)
            SyncLock OpenFiles
                Dim file As JetFile = Nothing
                If Not OpenFiles.TryGetValue(path, file) Then
                    If Not IO.File.Exists(path) Then
                        Throw New IO.FileNotFoundException("Could not find file '" & path & "'.", path)
                    End If
                    file = New JetFile(path)
                    OpenFiles.Add(path, file)
                End If
                file._users += 1
                Return file
            End SyncLock
        End Function

        ''' <summary>Closes the shared connection once no OleDbConnection holds it open.</summary>
        Public Sub Release()
            SyncLock OpenFiles
                _users -= 1
                If _users <= 0 Then
                    OpenFiles.Remove(FilePath)
                    _transactionDepth = 0
                    Connection.Close()
                End If
            End SyncLock
        End Sub

        Public Sub BeginTransaction()
            If _transactionDepth = 0 Then Execute("BEGIN")
            _transactionDepth += 1
        End Sub

        Public Sub CommitTransaction()
            If _transactionDepth = 0 Then Return
            _transactionDepth -= 1
            If _transactionDepth = 0 Then Execute("COMMIT")
        End Sub

        Public Sub RollbackTransaction()
            If _transactionDepth = 0 Then Return
            _transactionDepth = 0
            Execute("ROLLBACK")
        End Sub

        Private Sub Execute(ByVal sql As String)
            Using command As New SqliteCommand(sql, Connection)
                command.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>
        ''' The file of "...;Data Source = C:\x\Data\Sample.efd;...": backslashes become slashes, a
        ''' relative path is taken from the program folder, and each part of the path is spelt as
        ''' the disk has it (the code writes "DATA" where the folder is "Data").
        ''' </summary>
        Public Shared Function PathFrom(ByVal connectionString As String) As String
            Dim source As String = Nothing
            For Each part As String In If(connectionString, "").Split(";"c)
                Dim equals As Integer = part.IndexOf("="c)
                If equals > 0 AndAlso String.Equals(part.Substring(0, equals).Replace(" ", ""), "DataSource", StringComparison.OrdinalIgnoreCase) Then
                    source = part.Substring(equals + 1).Trim().Trim(""""c, "'"c)
                End If
            Next
            If String.IsNullOrEmpty(source) Then
                Throw New ArgumentException("The connection string names no Data Source: " & connectionString)
            End If
            source = source.Replace("\"c, "/"c)
            If Not IO.Path.IsPathRooted(source) Then
                source = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, source)
            End If
            Return DiskCase(IO.Path.GetFullPath(source))
        End Function

        Private Shared Function DiskCase(ByVal path As String) As String
            Dim current As String = "/"
            For Each name As String In path.Split("/"c)
                If name.Length = 0 Then Continue For
                Dim found As String = IO.Path.Combine(current, name)
                If IO.Directory.Exists(current) Then
                    Dim sameSpelling As Boolean = False
                    Dim otherCase As String = Nothing
                    For Each entry As String In IO.Directory.GetFileSystemEntries(current)
                        Dim entryName As String = IO.Path.GetFileName(entry)
                        If String.Equals(entryName, name, StringComparison.Ordinal) Then
                            sameSpelling = True
                            Exit For
                        ElseIf otherCase Is Nothing AndAlso String.Equals(entryName, name, StringComparison.OrdinalIgnoreCase) Then
                            otherCase = entry
                        End If
                    Next
                    If Not sameSpelling AndAlso otherCase IsNot Nothing Then found = otherCase
                End If
                current = found
            Next
            Return current
        End Function

    End Class

End Namespace
