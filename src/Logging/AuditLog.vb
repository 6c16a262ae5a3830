' Holds a shared table of coded texts, formats one of them for the current report language, and
' appends entries to TB_MENSAGENS_BOX. LoadTable must fill LoadedTable before FormatRecordText
' runs; until then every lookup ends in the catch and returns "Function Error". LoadTable reports
' its own failures through WriteAuditEntry, which shows message boxes unless asked not to. Option
' Compare Text makes the language Select Case comparisons case-insensitive.
Option Compare Text

Imports SolleVik
Imports AppConfig
Imports Helpers
Imports Security
Imports Text2

Namespace Global.Logging
Module AuditLog
    Public LoadedTable As DataTable
    Public Sub LoadTable()
        ' Failures are written to the error log. If Fill fails, LoadedTable is left as a new empty table, so
        ' lookups return the "does not exist" text.
        Try
            ' The adapter is built before LoadedTable is replaced, so if the connection or adapter
            ' fails, the previous table, or Nothing, stays in place.
            Dim _SQL As New OleDb.OleDbDataAdapter(My.Resources.cls, DatabaseModule.OpenUseConn())
            LoadedTable = New DataTable
            _SQL.Fill(LoadedTable)
        Catch
            WriteAuditEntry(Err.Number, Err.Description, "LoadTable", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Public Function FormatRecordText(ByVal p_Codigo As Long, Optional ByVal p_SepCond As String = " | ", Optional ByVal p_SepPos As String = " | ") As String
        Try
            Dim _InicioValor As Long
            Dim _Pedaço As String = ""
            Dim _PedaçoTemp As String = ""
            Dim _PedaçoTemp2 As String = ""
            Dim _Cod() As DataRow

            _Cod = LoadedTable.Select("Codigo = " & CStr(p_Codigo))

            ' If ReportType matches none of the three languages, nothing is returned here, the
            ' _Cod(0) access below throws, and the result is "Function Error".
            If _Cod.Length = 0 Then
                Select Case WorkspaceHelpers.ReportType
                    Case My.Resources.English : Return "Don't exist"
                    Case My.Resources.Spanish : Return "No existe"
                    Case My.Resources.Portuguese : Return "Não existe"
                End Select
            End If

            ' A DBNull in the chosen column cannot convert to String, so that also ends in
            ' "Function Error".
            Select Case WorkspaceHelpers.ReportType
                Case My.Resources.English : _Pedaço = _Cod(0).Item("Descricao")
                Case My.Resources.Spanish : _Pedaço = _Cod(0).Item("Descri_2")
                Case My.Resources.Portuguese : _Pedaço = _Cod(0).Item("Descri_3")
            End Select

            ' Example with the default separators: "Stock low #Min;Max" becomes "Stock low |
            ' Min;Max", then "Stock low | Min | Max".
            _InicioValor = InStr(1, _Pedaço, " #", CompareMethod.Text)
            If _InicioValor > 0 Then
                _PedaçoTemp = Replace(_Pedaço, " #", p_SepCond, 1, 1, CompareMethod.Text)
                _PedaçoTemp2 = _PedaçoTemp

                ' The ";" test reads the original text while the replace works on the changed one,
                ' and a ";" is only replaced when " #" was found, so "A;B" comes back unchanged.
                _InicioValor = InStr(1, _Pedaço, ";", CompareMethod.Text)
                If _InicioValor > 0 Then _PedaçoTemp2 = Replace(_PedaçoTemp, ";", p_SepPos, 1, 1, CompareMethod.Text)

            Else
                _PedaçoTemp2 = _Pedaço
            End If

            Return _PedaçoTemp2

        Catch
            Return "Function Error"
        End Try
    End Function

    Public Sub WriteAuditEntry(ByVal p_CodMsgHist As Long, ByVal p_MsgOrigem As String, ByVal p_MsgDestino As String, Optional ByVal p_IconeDaMsgBox As MessageBoxIcon = MessageBoxIcon.Warning, Optional ByVal p_NaoExibeerro As Boolean = False)
        Dim _TabelaMsgBox As New DataTable
        Dim _Gravou As Boolean = False
        Try
            WorkspaceHelpers.HideWaiting()
            ' The filter only supplies the schema and any matching rows; Update sends just the
            ' added row, as an insert generated by the command builder.
            Dim _Sql As String = "Select * from TB_MENSAGENS_BOX where BOX_TEXTO=110"
            Dim _SQL_AD As New OleDb.OleDbDataAdapter(_Sql, DatabaseModule.OpenUseConn())
            Dim _Cx_BD As New OleDb.OleDbCommandBuilder(_SQL_AD)

            _SQL_AD.Fill(_TabelaMsgBox)

            Dim _NewRow_Msgbox As DataRow = _TabelaMsgBox.NewRow
            _NewRow_Msgbox.Item("BOX_TEXTO") = p_CodMsgHist
            _NewRow_Msgbox.Item("MEMO1") = TextHelper.Left(p_MsgOrigem, 250)
            _NewRow_Msgbox.Item("MEMO2") = p_MsgDestino
            _NewRow_Msgbox.Item("MEMO3") = Environment.UserName & " em " & Environment.MachineName
            _NewRow_Msgbox.Item("USUARIO") = RecordLookup.FilterValue
            _NewRow_Msgbox.Item("DATA") = Now()

            _TabelaMsgBox.Rows.Add(_NewRow_Msgbox)
            _SQL_AD.Update(_TabelaMsgBox)
            ' Set only after Update returns, so Finally can tell a finished write from a failed
            ' one.
            _Gravou = True

        Catch ex As Exception
            If Not p_NaoExibeerro Then
                WorkspaceHelpers.HideWaiting()
                MessageBox.Show("Erro ao criar uma Msgbox do tipo Transferencia entre bancos." + Err.Description, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Finally
            ' On a failure with errors shown, the user sees two boxes: first the Catch box with
            ' the error text, then this one with the entry's values.
            If Not p_NaoExibeerro AndAlso Not _Gravou Then
                WorkspaceHelpers.HideWaiting()
                MessageBox.Show("Não foi possivel criar uma Msgbox do tipo Transferencia entre bancos." & CStr(p_CodMsgHist) & " / " & p_MsgOrigem & " / " & p_MsgDestino, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub


End Module
End Namespace
