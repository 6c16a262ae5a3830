' Caches TB90004 in the shared Codes table, loading it either directly or in the background
' through a delegate, and maps a C0002 code to its C0004 text with C0003 as the fallback.
' GetFirstCode and CodeExists query TB20016 on each call and count only rows whose A0002 is 1.
' Errors are logged and mapped to "", "####-###" or False. GetNameByCode depends on a finished
' load.
Imports SolleVik
Imports System.Data.OleDb
Imports AppConfig
Imports Logging
Imports Text2
Imports DataConversion

Namespace Global.CodeTableLoaderAlt
Module CodeTableLoaderAlt
Private Delegate Sub LoadCodesAltHandler()
    Public Codes As DataTable


    ''' <summary>
    ''' LoadCodes runs on a thread-pool thread, so Codes may be read before it has been
    ''' loaded.
    ''' </summary>
    Public Sub BeginLoadCodes()
        Dim d As New LoadCodesAltHandler(AddressOf LoadCodes)
        ' The delegate instance rides along as the async state so that LoadCodesCompleted can call
        ' EndInvoke on it and see errors from LoadCodes.
        d.BeginInvoke(AddressOf LoadCodesCompleted, d)
    End Sub
    Private Sub LoadCodesCompleted(ByVal ar As IAsyncResult)
        Try
            CType(ar.AsyncState, LoadCodesAltHandler).EndInvoke(ar)
        Catch
            AuditLog.WriteAuditEntry(Err.Number, AuditLog.FormatRecordText(151, "Lỗi truy xuất dữ liệu", "") & ":" & vbCrLf & Err.Description, "TB90004", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    Public Sub LoadCodes()
        Dim strSQl = "SELECT * FROM TB90004"
        Dim dadChihu As OleDbDataAdapter = New OleDbDataAdapter(strSQl, DatabaseModule.OpenUseConn())
        ' The table is filled locally and only then assigned to Codes, so a reader sees either the
        ' previous table or a complete new one.
        Dim tbl As New DataTable
        dadChihu.Fill(tbl)
        Codes = tbl
    End Sub
    Public Function GetFirstCode() As String
        Try
            Dim strSQL As String = "Select Top (1) A0001 From TB20016 where A0002 =1"
            Dim da As New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            Dim dt As New DataTable
            da.Fill(dt)
            ' "####-###" means no row has A0002 = 1, and "" from the Catch means the query failed.
            If dt.Rows.Count = 0 Then
                Return "####-###"
            Else
                Return TextHelper.TrimAll(CStr(dt.Rows(0).Item("A0001")))
            End If
        Catch
            AuditLog.WriteAuditEntry(Err.Number, AuditLog.FormatRecordText(151, "Lỗi truy xuất dữ liệu", "") & ":" & vbCrLf & Err.Description, "TB90004", MessageBoxIcon.Exclamation, False)
            Return ""
        End Try
    End Function
    Public Function GetNameByCode(ByVal C0002 As String) As String
        Try
            ' The code is concatenated unquoted, so "12" becomes "C0002= 12". A code containing
            ' letters is read as a column name, Select throws, and the Catch returns "####-###".
            Dim dr() As DataRow = Codes.Select("C0002= " & C0002)
            If dr.Length > 0 Then
                GetNameByCode = ImeHelper.ToStringOrEmpty(dr(0).Item("C0004"))
                ' The C0003 value is used only when C0004 comes back empty.
                If GetNameByCode.Length = 0 Then GetNameByCode = ImeHelper.ToStringOrEmpty(dr(0).Item("C0003"))
            Else
                GetNameByCode = ""
            End If
        Catch
            AuditLog.WriteAuditEntry(Err.Number, AuditLog.FormatRecordText(151, "Lỗi truy xuất dữ liệu", "") & ":" & vbCrLf & Err.Description, "TB90004", MessageBoxIcon.Exclamation, False)
            GetNameByCode = "####-###"
        End Try
    End Function
    Public Function CodeExists(ByVal A0001 As String) As Boolean
        Try
            ' A code that exists with another A0002 value returns False, the same as a missing
            ' code.
            Dim strSQL As String = "select * from TB20016 where A0001 = ? and A0002 =1"
            Dim da As New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            da.SelectCommand.Parameters.AddWithValue("@A0001", A0001)
            Dim dt As New DataTable
            da.Fill(dt)
            If dt.Rows.Count = 0 Then
                CodeExists = False
            Else
                CodeExists = True
            End If
        Catch
            AuditLog.WriteAuditEntry(Err.Number, AuditLog.FormatRecordText(151, "Lỗi truy xuất dữ liệu", "") & ":" & vbCrLf & Err.Description, "TB90004", MessageBoxIcon.Exclamation, False)
            CodeExists = False
        End Try
    End Function
    Public Function SelectCompany(ByVal A0001 As String) As String
        Try
            Dim arrItem(0) As String
            arrItem(0) = A0001
            ' The input is returned through arrItem(0) after the dialog closes, so an untouched
            ' array gives back the original code.
            Using companyDialog As New SolleVik.frmSMInputRelateCompany(arrItem)
                companyDialog.ShowDialog()
            End Using
            Return arrItem(0)
        Catch
            AuditLog.WriteAuditEntry(Err.Number, AuditLog.FormatRecordText(151, "Lỗi truy xuất dữ liệu", "") & ":" & vbCrLf & Err.Description, "TB90004", MessageBoxIcon.Exclamation, False)
            Return ""
        End Try
    End Function
End Module
End Namespace
