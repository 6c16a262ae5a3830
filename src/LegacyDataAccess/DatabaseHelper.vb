Option Compare Text

Imports SolleVik
Imports AppConfig
Imports DataConversion
Imports Logging

Namespace Global.LegacyDataAccess
Module DatabaseHelper

    ''-----------------------------------------------------------------------------------------
    '' Function Name 			: HasQualifyingRecord
    '' Purpose Of Function		: To Check Valid Login ID or Not
    '' Parameters / Arguments	: loginId: Login ID
    '' Returns				    : True if Valid Login ID, False If Invalid Login ID
    ''-----------------------------------------------------------------------------------------
    Public Function HasQualifyingRecord(ByVal loginId As String) As Boolean

        Try

            Dim l_sSQL As String
            Dim l_adpAdapter As OleDb.OleDbDataAdapter
            Dim l_dtTable As DataTable

            Dim l_blnLoan As Boolean
            Dim l_blnDeposit As Boolean

            l_sSQL = "SELECT * FROM PP_UserRights WHERE upper(LoginId) = ? ;"

            l_adpAdapter = New OleDb.OleDbDataAdapter(l_sSQL, DatabaseModule.OpenUseConn())
            l_adpAdapter.SelectCommand.Parameters.AddWithValue("?", If(loginId, ""))
            l_dtTable = New DataTable
            l_adpAdapter.Fill(l_dtTable)

            l_blnLoan = False : l_blnDeposit = False

            ' Rows are checked separately, so the two flags may come from different rows.
            For Each l_dRow As DataRow In l_dtTable.Rows

                If (ImeHelper.ToDoubleOrZero(l_dRow("LoanRights")) = 1 Or ImeHelper.ToDoubleOrZero(l_dRow("LoanRights")) = 2) Then
                    l_blnLoan = True
                End If

                If ImeHelper.ToDoubleOrZero(l_dRow("DepositRights")) = 1 Or ImeHelper.ToDoubleOrZero(l_dRow("DepositRights")) = 2 Then
                    l_blnDeposit = True
                End If
            Next

            ' True only when both flags are set; no matching row, or any error, gives False
            ' without logging.
            If l_blnLoan And l_blnDeposit Then
                Return True
            End If

            HasQualifyingRecord = False

        Catch ex As Exception
            HasQualifyingRecord = False
        End Try
    End Function
    ''-----------------------------------------------------------------------------------------
    '' Function Name 			: LookupFirstValue
    '' Purpose Of Function		: To Get Login ID assigned to a Computer
    '' Parameters / Arguments	: computerName: Computer Name
    '' Returns				    : LoginId
    ''-----------------------------------------------------------------------------------------
    Public Function LookupFirstValue(ByVal computerName As String) As String

        Try

            Dim l_sSQL As String
            Dim l_adpAdapter As OleDb.OleDbDataAdapter
            Dim l_dtTable As DataTable

            l_sSQL = "SELECT LoginId FROM PP_UserRights WHERE upper(ComputerName) = ? ;"

            l_adpAdapter = New OleDb.OleDbDataAdapter(l_sSQL, DatabaseModule.OpenUseConn())
            l_adpAdapter.SelectCommand.Parameters.AddWithValue("?", If(computerName, ""))
            l_dtTable = New DataTable
            l_adpAdapter.Fill(l_dtTable)

            ' When several rows match, the query sets no order, so which login is returned is not
            ' fixed.
            If l_dtTable.Rows.Count > 0 Then
                Return ImeHelper.ToStringOrEmpty(l_dtTable.Rows(0)("LoginId"))
            End If

            LookupFirstValue = ""

        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, "R252637", _
                        MessageBoxIcon.Exclamation, False)
            LookupFirstValue = ""
        End Try
    End Function

    ''-----------------------------------------------------------------------------------------
    '' Function Name 			: ExtractNumericField
    '' Purpose Of Function		: To Get Value Of Field Specified From Data Packet
    '' Parameters / Arguments	: packet: Packet, fieldName : Field To Get
    '' Returns				    : Value Of Field
    ''-----------------------------------------------------------------------------------------
    Public Function ExtractNumericField _
    ( _
         ByVal packet As String, ByVal fieldName As String _
     ) As Object

        fieldName &= "="

        Dim lPos, lColonPos As Integer

        ' Text compare, so the field name matches in any case; only the first occurrence is
        ' tested.
        lPos = InStr(1, packet, fieldName, vbTextCompare)
        If (lPos > 0) Then

            ' The name must start a line (the packet's first line too); if the first match does
            ' not, the result is DBNull even when a later line holds the field.
            If lPos > 1 AndAlso Mid(packet, lPos - 1, 1) <> vbLf Then
                Return DBNull.Value
            End If

            ' The value starts right after "=". For vbLf & "Qty=12" & vbLf and "Qty": found at 2,
            ' lPos = 7, line feed at 8, Mid(packet, 6, 2) = "12". The line feed is sought from the
            ' value's start, so an empty value ends at its own line.
            lPos = lPos + Len(fieldName) + 1
            lColonPos = InStr(lPos - 1, packet, vbLf, vbTextCompare)
            ' A value with no line feed after it, as on an unterminated last line, gives DBNull.
            If (lColonPos > 0) Then

                ExtractNumericField = Mid(packet, lPos - 1, lColonPos - lPos + 1)
                If (Len(Trim(CStr(ExtractNumericField))) = 0) Then
                    ExtractNumericField = DBNull.Value
                Else
                    ' CDbl throws on non-numeric text, and nothing here catches it.
                    ExtractNumericField = CDbl(ExtractNumericField)
                End If

            Else
                ExtractNumericField = DBNull.Value
            End If

        Else
            ExtractNumericField = DBNull.Value
        End If

    End Function

    ''-----------------------------------------------------------------------------------------
    '' Function Name 			: UpdateFirstRecordValue
    '' Purpose Of Function		: To Update Opening Balance of the first row of a Table
    '' Parameters / Arguments	: tableName: Source Table Name; openingBalance : Opening Balance
    '' Returns				    : None
    ''-----------------------------------------------------------------------------------------
    Public Sub UpdateFirstRecordValue _
    ( _
         ByVal tableName As String, _
         ByVal openingBalance As String _
     )
        Try
            Dim l_sSQL As String
            Dim l_cbbBuild As OleDb.OleDbCommandBuilder
            Dim l_adpAdapter As OleDb.OleDbDataAdapter
            Dim l_dtTable As DataTable

            l_sSQL = "SELECT * FROM " & tableName & ";"

            l_adpAdapter = New OleDb.OleDbDataAdapter(l_sSQL, DatabaseModule.OpenUseConn())
            ' The command builder creates the UPDATE from this SELECT, which needs a primary key
            ' or unique column in the table.
            l_cbbBuild = New OleDb.OleDbCommandBuilder(l_adpAdapter)
            l_dtTable = New DataTable

            l_adpAdapter.Fill(l_dtTable)
            ' With no ORDER BY, the row treated as first is whichever the database returns first;
            ' an empty table is left unchanged.
            If l_dtTable.Rows.Count > 0 Then
                l_dtTable.Rows(0)("OpeningBal") = openingBalance

                l_adpAdapter.Update(l_dtTable)
            End If

        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, "R348187", _
                        MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

End Module
End Namespace
