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

End Module
End Namespace
