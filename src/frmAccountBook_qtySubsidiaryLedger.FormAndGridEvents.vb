' Drives a ledger window that shows account codes in one grid and the matching detail rows in
' another. On load it restores the saved layout, sets button icons and captions, and adds itself
' to the main window's open-form list; on closing it removes itself and saves grid edits, widths
' and location. Filter and Refresh hand the stored account range, dates and flag to the filter
' dialog or to CalcShowResult. Right-clicking a column header records the grid in _activeGrid and
' rebuilds a column menu whose toggles persist visibility. Entering a code row filters the detail
' rows by that code prefix, and voucher buttons, printing and Excel export act on the detail grid.
Option Compare Text

Imports AppConfig
Imports AppData
Imports DataConversion
Imports Helpers
Imports Logging

Partial Public Class frmAccountBook_qtySubsidiaryLedger
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Always returns True. A row is appended to dtMain only when the code has no Account row with
    ''' AccountDateOrder before beginLastYear but has at least one on or after it.
    ''' </summary>
    Private Function AppendSummaryRow(ByVal dtMain As DataTable, ByVal drCode As DataRow, _
                               ByVal beginLastYear As Date, ByVal fromDate As Date, ByVal calDate As Boolean) As Boolean
        'Them gia tri trong truong hop khong phat sinh so his
        'có chi tiết tai khoan hay ko
        Dim valCode As String = CStr(drCode("AccountCode"))
        Dim valSql As String
        valSql = "select top 1 * from Account where AccountDateOrder < ? and AccountCode = ? order by AccountDateOrder Desc,Accountdate Desc"

        ' The date parameter is bound as a string, so the comparison depends on how CStr formats
        ' beginLastYear.
        Dim daData As New OleDb.OleDbDataAdapter(valSql, DatabaseModule.OpenUseConn())
        daData.SelectCommand.Parameters.AddWithValue("?", CStr(beginLastYear))
        daData.SelectCommand.Parameters.AddWithValue("?", valCode)
        Dim dtH As New DataTable
        daData.Fill(dtH)
        ' Any earlier row means the code already has history before the period, so no summary row
        ' is added.
        If dtH.Rows.Count > 0 Then
            Return True
        End If
        'kiem tra xem co phan sinh trong ky hay khong
        valSql = "select * from Account where AccountDateOrder >= ? and AccountCode = ? order by AccountDateOrder Desc,Accountdate  Desc"
        daData = New OleDb.OleDbDataAdapter(valSql, DatabaseModule.OpenUseConn())
        daData.SelectCommand.Parameters.AddWithValue("?", CStr(beginLastYear))
        daData.SelectCommand.Parameters.AddWithValue("?", valCode)
        dtH = New DataTable
        daData.Fill(dtH)
        ' With no rows in either query the code has no data at all, and nothing is added.
        If dtH.Rows.Count = 0 Then
            Return True
        End If
        ' dtH is sorted newest first, so Rows(0) is the latest entry by AccountDateOrder, then
        ' Accountdate.
        Dim drNew As DataRow = dtMain.NewRow
        drNew("AccountCode") = valCode
        drNew("ProductDateOrder") = fromDate
        drNew("CloseBalance") = DBNull.Value
        drNew("ProductNameHeader") = _currencyName
        ' calDate picks money or quantity: when True the amount columns are read, otherwise
        ' DebitQty and CreditQty, with missing values read as zero.
        drNew("ProductName") = IIf(calDate, ImeHelper.ToDoubleOrZero(dtH.Rows(0)("DebitAmount")), ImeHelper.ToDoubleOrZero(dtH.Rows(0)("DebitQty")))
        drNew("DebitAmount") = dtH.Rows(0)("DebitAmount")
        ' DataTable column names ignore case by default, so this sets the same column as the
        ' previous line and its value is the one kept.
        drNew("debitAmount") = IIf(calDate, ImeHelper.ToDoubleOrZero(dtH.Rows(0)("DebitAmount")), ImeHelper.ToDoubleOrZero(dtH.Rows(0)("DebitQty")))
        drNew("creditamount") = IIf(calDate, ImeHelper.ToDoubleOrZero(dtH.Rows(0)("CreditAmount")), ImeHelper.ToDoubleOrZero(dtH.Rows(0)("CreditQty")))
        drNew("OpenBalanceDebit") = dtH.Rows(0)("OpenBalanceDebit")
        drNew("OpenBalanceCredit") = dtH.Rows(0)("OpenBalanceCredit")
        dtMain.Rows.Add(drNew)
        Return True
    End Function
    ''' <summary>
    ''' The location is saved only in the Normal state, so maximized or minimized bounds never
    ''' replace the stored position.
    ''' </summary>
    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
        WorkspaceHelpers.SaveGridEdits(Me, dgvCodeList)
        WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
        WorkspaceHelpers.SaveControlWidths(Me)
        If Me.WindowState = FormWindowState.Normal Then
            WorkspaceHelpers.SaveFormLocation(Me)
        End If
    End Sub
    Private Sub HandleFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        WorkspaceHelpers.RestoreFormLocation(Me)
        WorkspaceHelpers.ApplyControlWidths(Me)
        ' Lets the restored size and widths paint before the icon files are read.
        Application.DoEvents()
        ' A missing or unreadable icon file is ignored so the form still opens; any icons after
        ' the failing one stay unset.
        Try
            Me.btnFilter.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icon\search.png")
            Me.btnRefresh.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icon\refresh.gif")
            Me.btnVoucher.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icon\details3.png")
            Me.btnPrint.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icon\printer.gif")
            Me.btnExport.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icon\excel-xls-icon.gif")
        Catch
        End Try
        ' Captions are applied before the form joins the open-form list.
        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub
    Private Sub ShowFilterDialog(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        ' The dialog gets the current account range, dates and flag; it is modal and disposed once
        ' closed.
        Dim f As frmAccountBook_qtySubsidiaryLedger_filter = New frmAccountBook_qtySubsidiaryLedger_filter(_startAccount, _endAccount, _startDate, _endDate, _flagState)
        f.ShowDialog()
        f.Dispose()
    End Sub
    Private Sub HandleRefreshClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' The waiting indicator stays up for the whole CalcShowResult run.
        WorkspaceHelpers.ShowWaiting("ChuaMoKhoa")
        CalcShowResult(_startAccount, _endAccount, _startDate, _endDate, _flagState)
        WorkspaceHelpers.HideWaiting()
    End Sub
    ''' <summary>
    ''' Shared by both grids. Loading e.Exception into Err lets AuditLog read its number and
    ''' description, and setting Cancel stops the grid raising its own error dialog.
    ''' </summary>
    Private Sub dgvDataList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError, dgvCodeList.DataError
        Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(e.Exception)
        AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".", MessageBoxIcon.Exclamation, True)
        Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError()
        e.Cancel = True
    End Sub

    Private Sub HandleVoucherClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVoucher.Click
        Try
            ' With no current row the lookup throws and the click is silently ignored.
            Dim VoucherTypeCode As String = CStr(dgvDataList.Rows(dgvDataList.CurrentRow.Index).Cells("VoucherTypeCode").Value)
            VoucherDb.OpenVoucher(VoucherTypeCode)
        Catch
        End Try
    End Sub

    Private Sub HandleCellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick
        Try
            ' A double-click on the header has RowIndex -1, which throws and is ignored.
            Dim VoucherTypeCode As String = CStr(dgvDataList.Rows(e.RowIndex).Cells("VoucherTypeCode").Value)
            VoucherDb.OpenVoucher(VoucherTypeCode)
        Catch
        End Try
    End Sub
    Private Sub RebuildColumnMenu(ByVal formName As String, ByVal dataGridViewName As String)
        Try
            ' The end is fixed when the loop starts, and each pass removes the first item, so the
            ' menu ends empty.
            For i As Int16 = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            Dim temp1 As DataTable = WorkspaceHelpers.LoadedItemTable
            Dim tempXml As System.Data.DataRow()
            ' Column rows are matched on both form and grid name, so each grid gets its own menu.
            tempXml = temp1.Select("FormName = '" & formName & "' AND DataGridViewName = '" & dataGridViewName & "'")
            For i As Int16 = 0 To tempXml.Length - 1
                Dim tempItem As New ToolStripMenuItem
                tempItem.Name = tempXml(i)("DataGridViewColumnName")
                tempItem.CheckOnClick = True
                tempItem.Checked = tempXml(i)("ColumnVisible")
                ' ReportType "0" selects the Vietnamese header, "1" the English one, and any other
                ' value the user-defined text.
                Select Case WorkspaceHelpers.ReportType
                    Case "0"
                        tempItem.Text = tempXml(i)("HeaderTextVietNamese")
                    Case "1"
                        tempItem.Text = tempXml(i)("HeaderTextEnglish")
                    Case Else
                        tempItem.Text = tempXml(i)("HeaderTextUserDefine")
                End Select
                tempItem.Tag = tempXml(i)("DataGridViewColumnName")
                ' Each new item gets the handler, so toggling it writes the new visibility back.
                AddHandler tempItem.CheckedChanged, AddressOf HandleColumnToggled
                ContextMenuDGV.Items.Add(tempItem)
            Next

        Catch
        End Try
    End Sub

    Private Sub HandleColumnToggled(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim tempItem As ToolStripMenuItem = sender
            Dim dr As DataRow()
            ' The lookup uses the column name alone and changes the first match, whichever form or
            ' grid it belongs to.
            dr = WorkspaceHelpers.LoadedItemTable.Select("DataGridViewColumnName = '" & tempItem.Tag & "'")
            dr(0)("ColumnVisible") = tempItem.Checked
            ' The table is saved through ItemAdapter first, then the row is marked unchanged.
            WorkspaceHelpers.ItemAdapter.Update(WorkspaceHelpers.LoadedItemTable)
            dr(0).AcceptChanges()
            ' _activeGrid is the grid last right-clicked in HandleCellMouseDown, which must run
            ' before this handler.
            _activeGrid.Columns(tempItem.Name).Visible = tempItem.Checked
        Catch
            ' A failed save or a missing column is logged without stopping the form.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".HandleColumnToggled", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub HandleCellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick, dgvCodeList.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            _activeGrid = sender
            Dim x As Long
            ' The click location is relative to the header cell, so the column's left edge is
            ' added: a column at 120 clicked at X 15 opens the menu at 137.
            x = _activeGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            RebuildColumnMenu(Me.Name, _activeGrid.Name)
            ContextMenuDGV.Show(_activeGrid, x + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub
    ''' <summary>
    ''' F2 changes the report type through WorkspaceHelpers, which also closes forms.
    ''' </summary>
    Private Sub HandleKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub
    ' Use this function when changing interface Language
    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
            ' Only the detail grid's columns are formatted here.
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
            Me.btnFilter.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnFilter.Name)
            Me.btnRefresh.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnRefresh.Name)
            Me.btnVoucher.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnVoucher.Name)
            Me.btnPrint.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnPrint.Name)
            Me.btnPrint_nopagebreak.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnPrint_nopagebreak.Name)
            Me.btnPrint_pagebreak.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnPrint_pagebreak.Name)
            Me.btnExport.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExport.Name)
            Me.btnExportDirect.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExportDirect.Name)
            Me.btnExportGroup.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExportGroup.Name)
            Me.btnExportGroupPageBreak.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExportGroupPageBreak.Name)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs on RowEnter, so moving by keyboard also refilters the detail grid.
    ''' </summary>
    Private Sub HandleCodeCellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCodeList.RowEnter
        Try
            Dim AccountCode As Object
            AccountCode = dgvCodeList.Rows(e.RowIndex).Cells("AccountCode").Value
            ' The LIKE pattern matches by prefix, so code 152 also shows rows for 1521 and 1522.
            _bindingSource.Filter = "AccountCode like '" & AccountCode & "%'"
        Catch
        End Try
    End Sub

    Private Sub HandleCellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting, dgvCodeList.CellPainting
        WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    ''' <summary>
    ''' Redraws the whole form after scrolling so the headers drawn by PaintGridHeader stay correct.
    ''' </summary>
    Private Sub HandleScroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList.Scroll, dgvCodeList.Scroll
        Me.Refresh()
    End Sub
    Private Sub HandleRepaint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Me.Refresh()
    End Sub
    Private Sub HandleExportClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.ButtonClick
        ' Clicking the main part of the split button only opens its drop-down; each export runs
        ' from its own item.
        Me.btnExport.ShowDropDown()
    End Sub

    Private Sub btnExportDirect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportDirect.Click
        WorkspaceHelpers.ExportGridToExcel(dgvDataList, Me.Text, 1)
    End Sub
    Private Sub btnExportGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportGroup.Click
        ' Grouped export without page breaks; the page-break item calls the same routine with
        ' True.
        ExportLedgerToExcel(False)
    End Sub


    Private Sub btnExportGroupPageBreak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportGroupPageBreak.Click
        ExportLedgerToExcel(True)
    End Sub
End Class
