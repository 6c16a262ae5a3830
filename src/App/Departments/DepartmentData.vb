' Caches the department rows in the shared DepartmentTable, checks by query whether a department
' code exists, and opens the department input dialog. LoadDepartmentTableAsync runs
' FillDepartmentTable on a thread-pool thread, and EndDepartmentFill completes that call.
Option Compare Text

Imports SolleVik
Imports System.Data.OleDb
Imports AppConfig
Imports Logging

Namespace Global.App.Departments
Module DepartmentData
    Public DepartmentTable As DataTable
    Private Delegate Sub DepartmentFillAction()
    Public Sub LoadDepartmentTableAsync()
        Dim m As New DepartmentFillAction(AddressOf FillDepartmentTable)
        m.BeginInvoke(AddressOf EndDepartmentFill, m)
    End Sub
    Private Sub EndDepartmentFill(ByVal ar As IAsyncResult)
        Try
            ' EndInvoke rethrows any exception raised inside FillDepartmentTable on the worker
            ' thread, and catching it here sends it to the trace output.
            CType(ar.AsyncState, DepartmentFillAction).EndInvoke(ar)
        Catch ex As System.Exception
            System.Diagnostics.Trace.TraceError(ex.ToString())
        End Try
    End Sub
    Public Sub FillDepartmentTable()
        Dim sql As String = StringTable.StringTable.GetTable(761768)
        Dim adapter As New OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
        ' The new, empty table is published before Fill runs, so code reading DepartmentTable
        ' during a fill sees rows still being added.
        DepartmentTable = New DataTable
        adapter.Fill(DepartmentTable)
    End Sub
    Public Function HasDepartmentCode(ByVal code As String) As Boolean
        Try
            ' Doubling each apostrophe keeps a code such as A'1 (sent as A''1) inside the quoted
            ' SQL literal built from the two string-table pieces.
            Dim sql As String = StringTable.StringTable.GetTable(761968) + Replace(code, "'", "''") + StringTable.StringTable.GetTable(762080)
            Dim adapter As New OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
            Dim table As New DataTable
            adapter.Fill(table)
            If table.Rows.Count = 0 Then
                Return False
            End If
            Return True
        Catch
            AuditLog.WriteAuditEntry(Err.Number, AuditLog.FormatRecordText(151, StringTable.StringTable.GetTable(762086), StringTable.StringTable.GetTable(762096)) & StringTable.StringTable.GetTable(762106) & Err.Description, StringTable.StringTable.GetTable(762112), MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function
    Public Function EditDepartment(ByVal code As String) As String
        Try
            Dim args(0) As String
            args(0) = code
            ' The form receives the array itself, so whatever it stores in args(0) is returned. If
            ' it stores nothing, the original code comes back.
            Using frmSMInputDepartmentClass As New frmSMInputDepartment(args)
                frmSMInputDepartmentClass.ShowDialog()
            End Using
            Return args(0)
        Catch
            Return ""
        End Try
    End Function
End Module
End Namespace
