Option Compare Text

Imports System.Data.OleDb

''' <summary>
''' Assigns the cash lines of the current period's vouchers to cash-flow items (function 03-07, and
''' the voucher list's btnDistributeCashFlow for one voucher). The lines are the voucher lines
''' (tblVouchersSub) of the vouchers (tblVouchers) dated in the period of DateRangeStore, on the
''' accounts frmCashFlow_setup marks as cash accounts (現金流量匯類科目 = 1); each takes a CashFlow
''' item code in CFCO. Saving also totals each item's lines of the period, debit less credit, into
''' its CFCOAMT, the amount the report formula wizard offers.
''' </summary>
Public Class frmCashFlow_distributeVoucher
    Private mLines As DataTable
    Private mItems As DataTable

    Private Sub frmCashFlow_distributeVoucher_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
        If Me.WindowState = FormWindowState.Normal Then Helpers.WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub frmCashFlow_distributeVoucher_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        Helpers.WorkspaceHelpers.StyleGridEditable(dgvDataList)
        dgvDataList.AllowUserToAddRows = False
        dgvDataList.AllowUserToDeleteRows = False
        ChangeInterfaceLanguage()
        Helpers.WorkspaceHelpers.HideWaiting()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    ''' <summary>
    ''' Lists the period's cash lines; only the cash-flow item can be changed, chosen from the
    ''' CashFlow items by name.
    ''' </summary>
    Public Sub LoadCurrentPeriodData()
        Dim adapter As New OleDbDataAdapter("SELECT s.ID, s.Journal, v.dtmDate, s.strAccountCode, s.strDigest, s.dblDebitMoney, s.dblCreditMoney, s.CFCO FROM tblVouchersSub AS s INNER JOIN tblVouchers AS v ON s.Journal = v.Journal WHERE v.dtmDate >= ? AND v.dtmDate <= ? AND s.strAccountCode IN (SELECT 會計科目代號 FROM 現金流量 WHERE 現金流量匯類科目 = 1) ORDER BY v.dtmDate, s.Journal, s.ID", AppConfig.DatabaseModule.OpenUseConn())
        adapter.SelectCommand.Parameters.AddWithValue("@StartDate", Configuration.DateRangeStore.StartDate)
        adapter.SelectCommand.Parameters.AddWithValue("@EndDate", Configuration.DateRangeStore.EndDate)
        mLines = New DataTable
        adapter.Fill(mLines)
        mItems = New DataTable
        Dim itemAdapter As New OleDbDataAdapter("SELECT CFCO, CFND FROM CashFlow ORDER BY CFCO", AppConfig.DatabaseModule.OpenUseConn())
        itemAdapter.Fill(mItems)

        dgvDataList.DataSource = Nothing
        dgvDataList.Columns.Clear()
        dgvDataList.DataSource = mLines
        For Each column As DataGridViewColumn In dgvDataList.Columns
            column.ReadOnly = True
        Next
        Dim itemColumn As New DataGridViewComboBoxColumn
        itemColumn.Name = "CFCO"
        itemColumn.DataPropertyName = "CFCO"
        itemColumn.HeaderText = "CFCO"
        itemColumn.DataSource = mItems
        itemColumn.ValueMember = "CFCO"
        itemColumn.DisplayMember = "CFND"
        itemColumn.Width = 200
        Dim index As Integer = dgvDataList.Columns("CFCO").Index
        dgvDataList.Columns.RemoveAt(index)
        dgvDataList.Columns.Insert(index, itemColumn)
        dgvDataList.Columns("ID").Visible = False
        Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
    End Sub

    ''' <summary>
    ''' Shows only the lines of one voucher, by its number (Journal).
    ''' </summary>
    Public Sub SetCurrentVoucher(ByVal voucher As Object)
        mLines.DefaultView.RowFilter = "Journal = '" & Replace(DataConversion.ImeHelper.ToStringOrEmpty(voucher), "'", "''") & "'"
    End Sub

    ''' <summary>
    ''' Writes the items of the changed lines, then each item's total for the period.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        dgvDataList.EndEdit()
        Me.BindingContext(mLines).EndCurrentEdit()
        For Each row As DataRow In mLines.Rows
            If row.RowState = DataRowState.Modified Then
                Dim command As New OleDbCommand("UPDATE tblVouchersSub SET CFCO = ? WHERE ID = ?", AppConfig.DatabaseModule.OpenUseConn())
                command.Parameters.AddWithValue("@CFCO", row("CFCO"))
                command.Parameters.AddWithValue("@ID", row("ID"))
                command.ExecuteNonQuery()
            End If
        Next
        mLines.AcceptChanges()
        Dim total As New OleDbCommand("UPDATE CashFlow SET CFCOAMT = (SELECT SUM(s.dblDebitMoney) - SUM(s.dblCreditMoney) FROM tblVouchersSub AS s INNER JOIN tblVouchers AS v ON s.Journal = v.Journal WHERE s.CFCO = CashFlow.CFCO AND v.dtmDate >= ? AND v.dtmDate <= ?)", AppConfig.DatabaseModule.OpenUseConn())
        total.Parameters.AddWithValue("@StartDate", Configuration.DateRangeStore.StartDate)
        total.Parameters.AddWithValue("@EndDate", Configuration.DateRangeStore.EndDate)
        total.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Opens frmCashFlow_setup to choose the cash accounts. The accounts the voucher lines use that
    ''' it does not list yet are added first, not marked; the lines are listed again afterwards.
    ''' </summary>
    Private Sub btnCashAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCashAccount.Click
        Dim command As New OleDbCommand("INSERT INTO 現金流量 (會計科目代號, 會計科目名稱, 判別欄位, 現金流量匯類科目) SELECT DISTINCT strAccountCode, (SELECT MAX(cName) FROM GLCode WHERE cCode = tblVouchersSub.strAccountCode), 1, 0 FROM tblVouchersSub WHERE strAccountCode IS NOT NULL AND strAccountCode NOT IN (SELECT 會計科目代號 FROM 現金流量)", AppConfig.DatabaseModule.OpenUseConn())
        command.ExecuteNonQuery()
        Dim frm As New frmCashFlow_setup
        frm.ShowDialog(Me)
        Dim filter As String = mLines.DefaultView.RowFilter
        LoadCurrentPeriodData()
        mLines.DefaultView.RowFilter = filter
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The item picked in the list is kept as its code: where the grid takes the name
    ''' shown, the name is turned into its item's code.
    ''' </summary>
    Private Sub dgvDataList_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellValueChanged
        If e.RowIndex < 0 OrElse dgvDataList.Columns(e.ColumnIndex).Name <> "CFCO" Then Return
        Dim cell As DataGridViewCell = dgvDataList(e.ColumnIndex, e.RowIndex)
        For Each item As DataRow In mItems.Rows
            If DataConversion.ImeHelper.ToStringOrEmpty(item("CFND")) = DataConversion.ImeHelper.ToStringOrEmpty(cell.Value) Then
                cell.Value = item("CFCO")
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' A line whose item is no longer among the CashFlow items shows no item instead of an error.
    ''' </summary>
    Private Sub dgvDataList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        e.ThrowException = False
    End Sub

    Private Sub frmCashFlow_distributeVoucher_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
        Catch
        End Try
    End Sub

End Class
