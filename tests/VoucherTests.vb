Imports FinanceCommands

Public Class VoucherTests

    Private Shared Function Rows(ByVal sql As String) As DataTable
        Return SqlExecutor.gSelectData_toDatatable(sql, AppConfig.DatabaseModule.OpenUseConn())
    End Function

    Private Shared Sub Run(ByVal sql As String)
        Assert.True(SqlExecutor.SqlAction(sql, AppConfig.DatabaseModule.OpenUseConn()), sql)
    End Sub

    <Fact>
    Public Sub Probe()
        TestSession.OpenData()
        Helpers.WorkspaceHelpers.LoadItemTable()
        Run("INSERT INTO GLJournal (ID, 凭证ID, 凭证编号, 凭证日期, VoucherDate) VALUES (1, 1, 'GJE24010001', '2024-01-05 00:00:00', '2024-01-05 00:00:00')")
        Dim f As New SolleVik.frmGLJournal
        Helpers.WorkspaceHelpers.GlJournalForm = f
        f.Show()
        f.LoadParameterVoucher("1 = 1")
        Console.WriteLine("rows=" & f.dgvVoucherList.RowCount)
        For Each r As DataRow In Rows("select * from TB_MENSAGENS_BOX").Rows
            Console.WriteLine("LOG: " & r("MEMO1").ToString() & " | " & r("MEMO2").ToString())
        Next
        f.Close()
    End Sub
End Class
