' Writes usage text into TB_MENSAGENS_BOX and prunes that table once it holds MAXREGISTROS rows.
' Both routines swallow every exception, so a failed write or prune is silent to the caller.
Imports SolleVik
Imports AppConfig
Imports DataConversion
Imports FinanceCommands
Imports Security
Imports Text2

Namespace Global.Status
Module UsageTelemetry
    Private Const MAXREGISTROS As Long = 10000

    Public Sub LogUsage(ByVal varDescMsgbox As String)
        Try
            Dim TabelaMsgBox As New DataTable
            Dim varSQL_Msgbox As String
            Dim varSQLAdapter_Msgbox As OleDb.OleDbDataAdapter
            Dim vardataBaseCommand_Msgbox As OleDb.OleDbCommandBuilder
            Dim varNewRow_Msgbox As DataRow

            ' Existing rows are loaded only to give the adapter the table schema; the new row sets
            ' neither BOX_TEXTO nor USUARIO, unlike WriteAuditEntry.
            varSQL_Msgbox = "Select * from TB_MENSAGENS_BOX where BOX_TEXTO=1"
            varSQLAdapter_Msgbox = New OleDb.OleDbDataAdapter(varSQL_Msgbox, DatabaseModule.OpenUseConn())
            varSQLAdapter_Msgbox.Fill(TabelaMsgBox)
            vardataBaseCommand_Msgbox = New OleDb.OleDbCommandBuilder(varSQLAdapter_Msgbox)
            varNewRow_Msgbox = TabelaMsgBox.NewRow

            varNewRow_Msgbox.Item("MEMO1") = TextHelper.Left(varDescMsgbox, 250)
            ' IIf evaluates both branches before choosing; when RecordLookup.FilterValue is empty,
            ' My.Resources.lancamento is stored instead.
            varNewRow_Msgbox.Item("MEMO2") = IIf(ImeHelper.IsEmptyValue(RecordLookup.FilterValue), My.Resources.lancamento, RecordLookup.FilterValue)
            varNewRow_Msgbox.Item("MEMO3") = Environment.UserName & " em " & Environment.MachineName
            varNewRow_Msgbox.Item("DATA") = Now()
            TabelaMsgBox.Rows.Add(varNewRow_Msgbox)
            ' The command builder created after Fill supplies the insert command used here.
            varSQLAdapter_Msgbox.Update(TabelaMsgBox)

        Catch
        End Try


    End Sub

    Public Sub NotifyHighVolume()
        Try
            Dim TabelaMsgBox As New DataTable
            Dim varSQL_Msgbox As String
            Dim varSQLAdapter_Msgbox As OleDb.OleDbDataAdapter

            varSQL_Msgbox = "Select * from TB_MENSAGENS_BOX order by BOX_ID desc"
            varSQLAdapter_Msgbox = New OleDb.OleDbDataAdapter(varSQL_Msgbox, DatabaseModule.OpenUseConn())
            varSQLAdapter_Msgbox.Fill(TabelaMsgBox)

            ' The whole table is loaded just to count its rows. At 10000 rows or more, rows below
            ' the first (highest) BOX_ID minus 5000 are deleted. Example: if that row has BOX_ID
            ' 12000, every row under 7000 is removed.
            If TabelaMsgBox.Rows.Count >= MAXREGISTROS Then
                ' The descending order puts the highest BOX_ID in row 0. The cut goes by id
                ' distance, not by row count, so gaps in BOX_ID leave fewer than 5000 newer rows.
                varSQL_Msgbox = "Delete * FROM TB_MENSAGENS_BOX where BOX_ID < " & (TabelaMsgBox.Rows(0).Item("BOX_ID") - 5000L)
                SqlExecutor.SqlAction(varSQL_Msgbox, DatabaseModule.OpenUseConn())
            End If

        Catch
        End Try


    End Sub
End Module
End Namespace
