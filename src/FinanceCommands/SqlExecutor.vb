Option Explicit On
Imports SolleVik
Imports vb = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports fastReport.Report

Namespace Global.FinanceCommands
Module SqlExecutor

    ''' <summary>
    ''' Any exception, including a closed dbconn, yields False; the affected row count is not
    ''' returned.
    ''' </summary>
    Public Function SqlAction(ByVal sqlstr As String, ByVal dbconn As OleDbConnection) As Boolean  '简单执行
        Dim cmdsql As OleDbCommand
        Try
            cmdsql = New OleDbCommand
            cmdsql.Connection = dbconn
            cmdsql.CommandText = sqlstr
            cmdsql.ExecuteNonQuery()
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the select and hands back its rows; a failing select (a missing table or view)
    ''' raises its error to the caller.
    ''' </summary>
    Public Function gSelectData_toDatatable(ByVal sqlstr As String, ByVal dbconn As OleDbConnection) As DataTable
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter(sqlstr, dbconn)
        da.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' Empties the named table; False when the delete fails, as with SqlAction.
    ''' </summary>
    Public Function ClearTable(ByVal tableName As String, ByVal dbconn As OleDbConnection) As Boolean
        Return SqlAction("DELETE FROM " & tableName, dbconn)
    End Function

    ''' <summary>
    ''' Writes one row to the error log (错误日志记录表, shown by frmSMSysError): the time, the
    ''' message and the user logged in. A failure to write is ignored.
    ''' </summary>
    Public Sub ErrLog(ByVal message As String, ByVal dbconn As OleDbConnection)
        Try
            Dim cmdsql As New OleDbCommand("INSERT INTO 错误日志记录表 (事件发生时间, 功能细节描述, 操作员) VALUES (?, ?, ?)", dbconn)
            cmdsql.Parameters.AddWithValue("?", Now)
            cmdsql.Parameters.AddWithValue("?", message)
            cmdsql.Parameters.AddWithValue("?", Security.RecordLookup.FilterValue)
            cmdsql.ExecuteNonQuery()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Readies the connection for the work the caller (named by procName) begins: a closed
    ''' connection is opened. When it cannot be opened, the caller's name goes to the error log
    ''' and False is returned.
    ''' </summary>
    Public Function BeginTrans(ByVal procName As String, ByVal dbconn As OleDbConnection) As Boolean
        Try
            If dbconn.State = ConnectionState.Closed Then dbconn.Open()
            Return True
        Catch
            ErrLog(procName, dbconn)
            Return False
        End Try
    End Function

End Module
End Namespace
