' Localizes and formats the account-book grid, and routes its repaint and export events.
' ChangeInterfaceLanguage applies the form language, relabels the toolbar buttons and named
' columns from report values, and sets widths, alignment and number formats. It looks columns up
' by name, so it only takes effect once the grid's columns exist. The scroll and resize handlers
' force repaints that run through the CellPainting handler. The export menu either sends the grid
' straight to Excel or picks one of three export routines by _currentIndex. Option Compare Text
' makes the "CtrDr"/"CtrCr" prefix tests case-insensitive.
Option Compare Text
Imports Helpers
Imports Text2
Imports Tracking

Partial Public Class frmAccountBook_multiColumnAccount
    Inherits Form

    Public Sub ChangeInterfaceLanguage()

        ' Any exception, such as a named column that is absent (Columns returns Nothing), falls
        ' into the empty Catch, so every setting after the failing line is silently skipped.
        Try
            'Thay doi Ngon ngu
            Call WorkspaceHelpers.ApplyFormLanguage(Me)

            'Set Text theo ngon ngu
            btnFilter.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnFilter.Name)
            btnRefresh.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnRefresh.Name)
            btnVoucher.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnVoucher.Name)
            btnPrint.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnPrint.Name)
            btnExport.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExport.Name)
            btnExportError.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExportError.Name)

            For Each col As DataGridViewColumn In dgvDataList.Columns
                ' For prefixed columns, the text after the first five characters is the lookup key
                ' for the header, e.g. "CtrDr641" gives "641".
                If TextHelper.Left(col.Name, 5) = "CtrDr" Then
                    ' Tag gets the shared caption for the prefix group, while HeaderText gets the
                    ' individual lookup description.
                    col.Tag = WorkspaceHelpers.GetReportValue(Me.Name, "CtrDr")
                    col.HeaderText = DatabaseHelper.GetLookupDescription(TextHelper.Right(col.Name, col.Name.Length - 5))
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ' With "#,0.#0", 1234.5 is shown as "1,234.50".
                    col.DefaultCellStyle.Format = "#,0.#0"
                    col.Width = 90
                ElseIf TextHelper.Left(col.Name, 5) = "CtrCr" Then
                    col.Tag = WorkspaceHelpers.GetReportValue(Me.Name, "CtrCr")
                    col.HeaderText = DatabaseHelper.GetLookupDescription(TextHelper.Right(col.Name, col.Name.Length - 5))
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    col.DefaultCellStyle.Format = "#,0.#0"
                    col.Width = 90
                End If
            Next

            ' These headers come from report values keyed by the column name itself rather than by
            ' the prefix lookup used above.
            dgvDataList.Columns("Rankingtt").HeaderText = WorkspaceHelpers.GetReportValue(Me.Name, "Rankingtt")
            dgvDataList.Columns("Ngayct").HeaderText = WorkspaceHelpers.GetReportValue(Me.Name, "Ngayct")
            dgvDataList.Columns("Sochungtu").HeaderText = WorkspaceHelpers.GetReportValue(Me.Name, "Sochungtu")
            dgvDataList.Columns("Soseri").HeaderText = WorkspaceHelpers.GetReportValue(Me.Name, "Soseri")
            dgvDataList.Columns("Sctu").HeaderText = WorkspaceHelpers.GetReportValue(Me.Name, "Sctu")
            dgvDataList.Columns("Mahd").HeaderText = WorkspaceHelpers.GetReportValue(Me.Name, "Mahd")
            dgvDataList.Columns("Mactkh").HeaderText = WorkspaceHelpers.GetReportValue(Me.Name, "Mactkh")
            dgvDataList.Columns("Madt").HeaderText = WorkspaceHelpers.GetReportValue(Me.Name, "Madt")
            dgvDataList.Columns("Mccphi").HeaderText = WorkspaceHelpers.GetReportValue(Me.Name, "Mccphi")

            dgvDataList.Columns("ftNgayCT").Width = 90
            dgvDataList.Columns("ftNgayHT").Width = 90
            dgvDataList.Columns("ftDienGiai").Width = 160
            dgvDataList.Columns("ftTkKetChuyen").Width = 90
            dgvDataList.Columns("ftTKDu").Width = 90
            dgvDataList.Columns("STT").Width = 40
            dgvDataList.Columns("ftNgayCT").Width = 90

            dgvDataList.Columns("ftNgayCT").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvDataList.Columns("ftNgayHT").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvDataList.Columns("ftDienGiai").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvDataList.Columns("ftTkKetChuyen").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            dgvDataList.Columns("ftTongCongDT").DefaultCellStyle.Format = "#,0.#0"
            dgvDataList.Columns("ftTongCongDT").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvDataList.Columns("ftTongCongChietKhauDT").DefaultCellStyle.Format = "#,0.#0"

            dgvDataList.Columns("ftLoaiTien").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvDataList.Columns("ftTyGia").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvDataList.Columns("ftTyGia").DefaultCellStyle.Format = "#,0.#0"

            ' Both columns stay in the grid for code to read but are hidden from the user.
            dgvDataList.Columns("ftKey").Visible = False
            dgvDataList.Columns("ftAddNew").Visible = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnDataGridCellPainting(ByVal sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        Call WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    ''' <summary>
    ''' Redrawing the whole form after a scroll makes every visible cell pass through the
    ''' CellPainting handler again.
    ''' </summary>
    Private Sub OnGridScrolled(sender As Object, e As ScrollEventArgs) Handles dgvDataList.Scroll
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' The repaint runs only once the user finishes resizing, not on every intermediate size.
    ''' </summary>
    Private Sub OnFormRefresh(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Clicking the main part of the split button only opens its menu, so every export goes through
    ''' a menu item.
    ''' </summary>
    Private Sub OnExportButtonClick(sender As Object, e As EventArgs) Handles btnExport.ButtonClick
        btnExport.ShowDropDown()
    End Sub

    Private Sub btnExportDirect_Click(sender As Object, e As EventArgs) Handles btnExportDirect.Click
        ' Exports the grid as displayed, using the form caption as the title argument.
        Call WorkspaceHelpers.ExportGridToExcel(dgvDataList, Me.Text, 1)
    End Sub

    Private Sub btnExportGroup_Click(sender As Object, e As EventArgs) Handles btnExportGroup.Click
        ' _currentIndex picks the export routine, and any value other than 0, 1 or 2 exports
        ' nothing.
        If _currentIndex = 0 Then
            ExportAllColumnsToExcel()
        ElseIf _currentIndex = 1 Then
            OutputToExcel()
        ElseIf _currentIndex = 2 Then
            ExportAccountBookToExcel()
        End If
    End Sub
End Class
