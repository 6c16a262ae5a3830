' Holds the page rows in the shared PageTable and answers page lookups. GetPageText reads only
' that cached table, so it depends on FillPageTable having finished. GetFirstPageValue and
' HasPageRecord each run their own query through DatabaseModule.OpenUseConn. ShowEmployeeInput
' opens the employee input dialog for a code and returns the value the dialog leaves behind.
Option Compare Text

Imports SolleVik
Imports System.Data.OleDb
Imports AppConfig
Imports DataConversion
Imports Logging
Imports Text2

Namespace Global.App.Pages
Module PageData
    Public PageTable As DataTable
    Private Delegate Sub PageLoadAction()
    ''' <summary>
    ''' Runs FillPageTable on a thread-pool thread and returns at once. PageTable is Nothing until
    ''' that fill finishes, and no caller waits for it to finish.
    ''' </summary>
    Public Sub LoadPagesAsync()
        Dim m As New PageLoadAction(AddressOf FillPageTable)
        m.BeginInvoke(Nothing, Nothing)
    End Sub
    Public Sub FillPageTable()
        Dim sql As String = StringTable.StringTable.GetTable(759466)
        Dim adapter As New OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
        ' The new table is filled first and published only once Fill has completed.
        Dim table As New DataTable
        adapter.Fill(table)
        PageTable = table
    End Sub
    Public Function GetFirstPageValue() As String
        Try
            Dim sql As String = StringTable.StringTable.GetTable(759746)
            Dim adapter As New OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
            Dim table As New DataTable
            adapter.Fill(table)
            If table.Rows.Count = 0 Then
                ' A result with no rows gives a fixed string-table value, while a failure below
                ' gives an empty string, so the two cases can be told apart.
                Return StringTable.StringTable.GetTable(759888)
            End If
            Return ImeHelper.ToStringOrEmpty(table.Rows(0).Item(StringTable.StringTable.GetTable(759910)))
        Catch
            AuditLog.WriteAuditEntry(Err.Number, AuditLog.FormatRecordText(151, StringTable.StringTable.GetTable(759940), StringTable.StringTable.GetTable(759950)) + StringTable.StringTable.GetTable(759960) + Err.Description, StringTable.StringTable.GetTable(759966), MessageBoxIcon.Exclamation, False)
            Return ""
        End Try
    End Function
    Public Function GetPageText(ByVal code As String) As String
        Try
            ' DataTable.Select also quotes with doubled apostrophes, so escaping keeps the code
            ' inside the filter literal. If PageTable is still Nothing, this throws and the Catch
            ' handles it.
            Dim dr() As DataRow = PageTable.Select(StringTable.StringTable.GetTable(760026) & Replace(code, "'", "''") & StringTable.StringTable.GetTable(760062))
            If dr.Length > 0 Then
                ' Only the first matching row is used, and the result is two of its columns joined
                ' with no separator.
                Return ImeHelper.ToStringOrEmpty(dr(0).Item(StringTable.StringTable.GetTable(760068))) & ImeHelper.ToStringOrEmpty(dr(0).Item(StringTable.StringTable.GetTable(760094)))
            Else
                Return ""
            End If
        Catch
            AuditLog.WriteAuditEntry(Err.Number, AuditLog.FormatRecordText(151, StringTable.StringTable.GetTable(760122), StringTable.StringTable.GetTable(760132)) & StringTable.StringTable.GetTable(760142) & Err.Description, StringTable.StringTable.GetTable(760148), MessageBoxIcon.Exclamation, False)
            ' On failure the caller gets a fixed string-table value rather than the empty string
            ' used when nothing matches.
            Return StringTable.StringTable.GetTable(760212)
        End Try
    End Function
    Public Function HasPageRecord(ByVal code As String) As Boolean
        Try
            Dim sql As String = StringTable.StringTable.GetTable(760222) + Replace(code, "'", "''") + StringTable.StringTable.GetTable(760318)
            Dim adapter As New OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
            Dim table As New DataTable
            adapter.Fill(table)
            ' Any returned row counts as a match. Because the Catch also returns False, False
            ' means either no record or a failed query.
            If table.Rows.Count = 0 Then
                Return False
            End If
            Return True
        Catch
            AuditLog.WriteAuditEntry(Err.Number, AuditLog.FormatRecordText(151, StringTable.StringTable.GetTable(760324), StringTable.StringTable.GetTable(760334)) & StringTable.StringTable.GetTable(760344) & Err.Description, StringTable.StringTable.GetTable(760350), MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function
    Public Function ShowEmployeeInput(ByVal code As String) As String
        Try
            Dim args(0) As String
            args(0) = code
            ' The dialog receives the array itself, so a value it writes to args(0) is returned.
            ' If it writes nothing, the original code comes back. Using disposes the form after
            ' the modal dialog closes.
            Using frmSMInputEmployeeClass As New frmSMInputEmployee(args)
                frmSMInputEmployeeClass.ShowDialog()
            End Using
            Return args(0)
        Catch
            Return ""
        End Try
    End Function
End Module
End Namespace
