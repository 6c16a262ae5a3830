' Caches SetupTable and LookupTable, each filled by its own Fill method and started on a
' thread-pool thread by the matching Load method. The module also answers setup queries directly
' against the database. HasDefinedCode and HasEmployeeRecord test whether a quoted code returns
' any row. GetSetupValue and GetSecondSetupValue read one column of the first row and fall back to
' formatted messages. EditUserDefine1 and EditUserDefine2 hand a code to an input dialog and back
' through a one-element array.
Option Compare Text

Imports SolleVik
Imports System.Data.OleDb
Imports AppConfig
Imports DataConversion
Imports Logging

Namespace Global.App.Setup
Module SetupData
    Public SetupTable As DataTable
    Private Delegate Sub SetupFillAction()
    Public Sub LoadSetupTableAsync()
        Dim m As New SetupFillAction(AddressOf FillSetupTable)
        ' No callback is given, so nothing here waits for the fill or sees its outcome. SetupTable
        ' stays Nothing until FillSetupTable first assigns it.
        m.BeginInvoke(Nothing, Nothing)
    End Sub
    Public Sub FillSetupTable()
        Dim sql As String = StringTable.StringTable.GetTable(760404)
        Dim adapter As New OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
        ' The new table is assigned before Fill, so readers during a fill see it partly filled.
        SetupTable = New DataTable
        adapter.Fill(SetupTable)
    End Sub
    Public LookupTable As DataTable
    Private Delegate Sub LookupFillAction()
    Public Sub LoadLookupTableAsync()
        Dim m As New LookupFillAction(AddressOf FillLookupTable)
        ' LookupTable loads independently of SetupTable, so the two may finish in either order.
        m.BeginInvoke(Nothing, Nothing)
    End Sub
    Public Sub FillLookupTable()
        Dim sql As String = StringTable.StringTable.GetTable(760610)
        Dim adapter As New OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
        LookupTable = New DataTable
        adapter.Fill(LookupTable)
    End Sub
    Public Function HasDefinedCode(ByVal code As String) As Boolean
        Try
            ' Apostrophes are doubled so the code stays inside the quoted SQL literal formed by
            ' the two string-table pieces.
            Dim sql As String = StringTable.StringTable.GetTable(760816) + Replace(code, "'", "''") + StringTable.StringTable.GetTable(760940)
            Dim adapter As New OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
            Dim table As New DataTable
            adapter.Fill(table)
            ' False comes back both when no row matches and, from the Catch, when the query fails.
            If table.Rows.Count = 0 Then
                Return False
            End If
            Return True
        Catch
            AuditLog.WriteAuditEntry(Err.Number, AuditLog.FormatRecordText(151, StringTable.StringTable.GetTable(760946), StringTable.StringTable.GetTable(760956)) & StringTable.StringTable.GetTable(760966) & Err.Description, StringTable.StringTable.GetTable(760972), MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function
    Public Function HasEmployeeRecord(ByVal code As String) As Boolean
        Try
            Dim sql As String = StringTable.StringTable.GetTable(761076) + Replace(code, "'", "''") + StringTable.StringTable.GetTable(761200)
            Dim adapter As New OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
            Dim table As New DataTable
            adapter.Fill(table)
            If table.Rows.Count = 0 Then
                Return False
            End If
            Return True
        Catch
            AuditLog.WriteAuditEntry(Err.Number, AuditLog.FormatRecordText(151, StringTable.StringTable.GetTable(761206), StringTable.StringTable.GetTable(761216)) & StringTable.StringTable.GetTable(761226) & Err.Description, StringTable.StringTable.GetTable(761232), MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function
    Public Function GetSetupValue() As String
        Try
            Dim sql As String = StringTable.StringTable.GetTable(761336)
            Dim adapter As New OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
            Dim table As New DataTable
            adapter.Fill(table)
            If table.Rows.Count = 0 Then
                ' When there are no rows, the caller gets a message from AuditLog.FormatRecordText
                ' built with 276, not an empty string.
                Return AuditLog.FormatRecordText(276, StringTable.StringTable.GetTable(761386), StringTable.StringTable.GetTable(761396))
            End If
            ' A blank value gets its own formatted message. The column tested here and the column
            ' returned below are looked up through separate string-table entries.
            If ImeHelper.ToStringOrEmpty(table.Rows(0).Item(StringTable.StringTable.GetTable(761406))).Length = 0 Then
                Return AuditLog.FormatRecordText(276, StringTable.StringTable.GetTable(761446), StringTable.StringTable.GetTable(761456))
            End If
            ' The cell is an Object and is converted to String on return. A conversion failure
            ' lands in the Catch.
            Return table.Rows(0).Item(StringTable.StringTable.GetTable(761466))
        Catch
            ' Unlike the existence checks, failures here are not written to the audit log.
            Return StringTable.StringTable.GetTable(761506)
        End Try
    End Function
    Public Function GetSecondSetupValue() As String
        Try
            Dim sql As String = StringTable.StringTable.GetTable(761522)
            Dim adapter As New OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
            Dim table As New DataTable
            adapter.Fill(table)
            If table.Rows.Count = 0 Then
                ' Follows the same sequence as GetSetupValue, with 277 in place of 276 for both
                ' fallback messages.
                Return AuditLog.FormatRecordText(277, StringTable.StringTable.GetTable(761572), StringTable.StringTable.GetTable(761582))
            End If
            If ImeHelper.ToStringOrEmpty(table.Rows(0).Item(StringTable.StringTable.GetTable(761592))).Length = 0 Then
                Return AuditLog.FormatRecordText(277, StringTable.StringTable.GetTable(761632), StringTable.StringTable.GetTable(761642))
            End If
            Return table.Rows(0).Item(StringTable.StringTable.GetTable(761652))
        Catch
            Return StringTable.StringTable.GetTable(761692)
        End Try
    End Function
    Public Function EditUserDefine1(ByVal code As String) As String
        Try
            Dim args(0) As String
            args(0) = code
            ' The form gets the array itself, so whatever it writes into args(0) is returned after
            ' the dialog closes. An exception returns an empty string.
            Using frmSMInputUserDefine1Class As New frmSMInputUserDefine1(args)
                frmSMInputUserDefine1Class.ShowDialog()
            End Using
            Return args(0)
        Catch
            Return ""
        End Try
    End Function
    Public Function EditUserDefine2(ByVal code As String) As String
        Try
            Dim args(0) As String
            args(0) = code
            ' Follows the same contract as EditUserDefine1, using the second input form.
            Using frmSMInputUserDefine2Class As New frmSMInputUserDefine2(args)
                frmSMInputUserDefine2Class.ShowDialog()
            End Using
            Return args(0)
        Catch
            Return ""
        End Try
    End Function
End Module
End Namespace
