' Handles the general ledger form's lifecycle, toolbar and grid events. Loading restores the saved
' position, sets toolbar images and captions, then registers the form in the MDI parent's form
' list. Closing removes it from that list and saves grid edits and layout. Filter, refresh and
' drill-down all reuse the stored criteria fields (_accountFrom through _includeUnposted).
' Drill-downs go to one shared subsidiary ledger form. Right-clicking a column header builds a
' visibility menu from a shared item table. Option Compare Text makes string comparisons here,
' such as the ID match in SelectMatchingRows, case-insensitive.
Option Compare Text

Partial Public Class frmAccountBook_generalLedger
    Inherits System.Windows.Forms.Form

    Private Sub OnLedgerFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pairs with the Add at the end of OnFormLoad, so the MDI form list stops referencing this
        ' instance once it closes.
        My.Forms.frmMDI.mFormList.Remove(Me)

        '------ Save User Layout ---------------------------------------------
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
        '----------------------------------------------------------------------

        'Save Current User Form Layout
        If (Me.WindowState = FormWindowState.Normal) Then Helpers.WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)

        ' Pumps pending window messages so the restored position can be processed before the image
        ' files are read from disk.
        Application.DoEvents()
        ' A missing or unreadable file stops this block silently: buttons after the failing one
        ' get no new image, and loading carries on.
        Try
            btnFilter.Image = Drawing.Image.FromFile(Application.StartupPath & "\Resources\Images\Data.png")
            btnRefresh.Image = Drawing.Image.FromFile(Application.StartupPath & "\Resources\Images\Help.png")
            btnSubsidiaryLedger.Image = Drawing.Image.FromFile(Application.StartupPath & "\Resources\Images\Delete.png")
            btnPrint.Image = Drawing.Image.FromFile(Application.StartupPath & "\Resources\Images\Print.png")
            btnExport.Image = Drawing.Image.FromFile(Application.StartupPath & "\Resources\Images\Sosanh.png")
            btnExportError.Image = Drawing.Image.FromFile(Application.StartupPath & "\Resources\Images\Sosanh.png")
        Catch

        End Try

        ' Captions are applied before the form is added to the list, after images, so a caption
        ' failure does not affect toolbar images.
        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub OnFilterClick(sender As Object, e As EventArgs) Handles btnFilter.Click
        ' The dialog is built from the criteria currently stored on this form and shown modally.
        ' It is disposed explicitly because ShowDialog does not dispose a form when it closes.
        Dim newform As New frmAccountBook_generalLedger_filter(_accountFrom, _accountTo, _cachedText, _fiscalYear, _dateTo, _accountCode, _includeUnposted)
        newform.ShowDialog()
        newform.Dispose()
    End Sub

    Private Sub OnRefreshClick(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' Re-runs the report with the criteria last stored on the form, wrapped in the waiting
        ' indicator.
        Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(107870))
        CalcShowResult(_accountFrom, _accountTo, _cachedText, _fiscalYear, _dateTo, _accountCode, _includeUnposted)
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub OnSubsidiaryLedgerClick(sender As Object, e As EventArgs) Handles btnSubsidiaryLedger.Click
        ' Without the "10109" entry in the lookup, the user gets a warning and no subsidiary
        ' ledger opens.
        If Not Security.RecordLookup.ContainsValue("10109") Then
            ' The waiting indicator is hidden first so it does not remain over the warning box.
            Helpers.WorkspaceHelpers.HideWaiting()
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4L, StringTable.StringTable.GetString(107966), StringTable.StringTable.GetString(107976)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' An empty grid has no current row to drill into.
        If dgvDataList.RowCount = 0 Then Exit Sub
        Dim curRow As DataGridViewRow = dgvDataList.CurrentRow
        ' Reuses an open subsidiary ledger child if one can be activated. Otherwise it creates
        ' one, stores it in the shared SubsidiaryLedgerForm so later drill-downs find it, and
        ' shows it inside the MDI parent.
        If Not DataConversion.ImeHelper.ActivateMdiChildByName("10109") Then
            Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(108052))
            Helpers.WorkspaceHelpers.SubsidiaryLedgerForm = New frmAccountBook_subsidiaryLedger()
            Helpers.WorkspaceHelpers.SubsidiaryLedgerForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.SubsidiaryLedgerForm.Show()
        End If
        ' Passes the stored account range and cached text, plus the row's SoHieuTaiKhoanTo and
        ' Column4 cells, with all five trailing flags False. The fiscal year, date and unposted
        ' option stored here are not passed on.
        Helpers.WorkspaceHelpers.SubsidiaryLedgerForm.CalcShowResult(_accountFrom, _accountTo, _cachedText, curRow.Cells("SoHieuTaiKhoanTo").Value, curRow.Cells("Column4").Value, False, False, False, False, False)
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub
    ''' <summary>
    ''' Same drill-down as the toolbar button but for the double-clicked row. Double-clicking a
    ''' header gives RowIndex -1, so Rows(-1) throws; the Catch then skips straight to HideWaiting.
    ''' </summary>
    Private Sub OnCellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick
        If Not Security.RecordLookup.ContainsValue("10109") Then
            Helpers.WorkspaceHelpers.HideWaiting()
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4L, StringTable.StringTable.GetString(108228), StringTable.StringTable.GetString(108238)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If dgvDataList.RowCount = 0 Then Exit Sub
        Dim curRow As DataGridViewRow
        Try
            curRow = dgvDataList.Rows(e.RowIndex)

            If Not DataConversion.ImeHelper.ActivateMdiChildByName("10109") Then
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(108314))
                Helpers.WorkspaceHelpers.SubsidiaryLedgerForm = New frmAccountBook_subsidiaryLedger()
                Helpers.WorkspaceHelpers.SubsidiaryLedgerForm.MdiParent = My.Forms.frmMDI
                Helpers.WorkspaceHelpers.SubsidiaryLedgerForm.Show()
            End If
            Helpers.WorkspaceHelpers.SubsidiaryLedgerForm.CalcShowResult(_accountFrom, _accountTo, _cachedText, curRow.Cells("SoHieuTaiKhoanTo").Value, curRow.Cells("Column4").Value, False, False, False, False, False)

        Catch
        End Try
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub


    ''' <summary>
    ''' Runs on RowEnter and passes the entered row's col_HachToanID value to ShowBalanceDialog; any
    ''' error is ignored.
    ''' </summary>
    Private Sub OnCellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.RowEnter
        Try
            Tracking.DatabaseHelper.ShowBalanceDialog(dgvDataList.Rows(e.RowIndex).Cells("col_HachToanID").Value)
        Catch
        End Try
    End Sub
    Private Sub OnDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        ' Cancelling suppresses the grid's default error dialog for values that fail to format or
        ' parse.
        e.Cancel = True
    End Sub

#Region "Show/hide columns"
    ''' <summary>
    ''' Rebuilds ContextMenuDGV from the LoadedItemTable rows matching KeyFind and strValue, which
    ''' are the form and grid names. Each matching row adds one checkable item with its stored
    ''' visibility, a caption for the current ReportType, and a lookup key in Tag.
    ''' </summary>
    Private Sub BuildColumnMenu(ByVal KeyFind As String, _
                                ByVal strValue As String)
        Try
            'Remove old Contex menu
            For idx As Int16 = 0 To ContextMenuDGV.Items.Count - 1
                ' Removing index 0 Count times empties the menu even though the remaining items
                ' shift down after each removal.
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            'Create new ContextMenu 
            Dim dtSourceData As DataTable = Helpers.WorkspaceHelpers.LoadedItemTable
            Dim drResult As DataRow() = dtSourceData.Select(StringTable.StringTable.GetString(108458) & KeyFind & StringTable.StringTable.GetString(108488) & strValue & StringTable.StringTable.GetString(108536))
            Dim newMenuItem As ToolStripMenuItem
            For idx As Int16 = 0 To drResult.Length - 1
                newMenuItem = New ToolStripMenuItem()
                newMenuItem.Name = drResult(idx)(StringTable.StringTable.GetString(108594))
                newMenuItem.CheckOnClick = True
                newMenuItem.Checked = CBool(drResult(idx)(StringTable.StringTable.GetString(108624)))
                'Get Caption follow language Code
                Select Case Helpers.WorkspaceHelpers.ReportType
                    ' VIE and ENG each read their own caption column; any other ReportType falls
                    ' back to a third column.
                    Case "VIE" : newMenuItem.Text = drResult(idx)(StringTable.StringTable.GetString(108662))
                    Case "ENG" : newMenuItem.Text = drResult(idx)(StringTable.StringTable.GetString(108724))
                    Case Else : newMenuItem.Text = drResult(idx)(StringTable.StringTable.GetString(108760))
                End Select
                ' Tag carries the key that OnColumnMenuItemChecked uses to find this row again.
                newMenuItem.Tag = drResult(idx)(StringTable.StringTable.GetString(108796))
                ' The handler is attached only after Checked is set, so building the menu does not
                ' trigger a database write.
                AddHandler newMenuItem.CheckedChanged, AddressOf OnColumnMenuItemChecked
                ContextMenuDGV.Items.Add(newMenuItem)
            Next
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Writes the toggled visibility to the first matching LoadedItemTable row and saves it through
    ''' ItemAdapter. The grid column is shown or hidden only once that save succeeds.
    ''' </summary>
    Private Sub OnColumnMenuItemChecked(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim mnuitem As ToolStripMenuItem = sender
            Dim drResult As DataRow() = Helpers.WorkspaceHelpers.LoadedItemTable.Select(StringTable.StringTable.GetString(108812) & mnuitem.Tag)
            drResult(0)(StringTable.StringTable.GetString(108830)) = mnuitem.Checked
            Try
                Helpers.WorkspaceHelpers.ItemAdapter.Update(Helpers.WorkspaceHelpers.LoadedItemTable)
            Catch ex As Exception
                ' On a failed save, the row change is rolled back and the tick is flipped back.
                ' The handler is detached during the flip so reverting does not re-enter this
                ' method and attempt another save.
                drResult(0).RejectChanges()
                RemoveHandler mnuitem.CheckedChanged, AddressOf OnColumnMenuItemChecked
                mnuitem.Checked = Not mnuitem.Checked
                AddHandler mnuitem.CheckedChanged, AddressOf OnColumnMenuItemChecked
                MessageBox.Show(ex.Message, AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
            ' Marks the row unchanged so a later Update does not resend this edit.
            drResult(0).AcceptChanges()
            'Thực hiện ẩn/hiện Cột trên Datagridview
            _activeGrid.Columns(mnuitem.Name).Visible = mnuitem.Checked
        Catch
        End Try
    End Sub

#End Region
#Region "Contex Menu Control"
    ''' <summary>
    ''' Only right-clicks on a column header open the menu. _activeGrid records which grid the menu
    ''' items will act on.
    ''' </summary>
    Private Sub OnCellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            _activeGrid = CType(sender, DataGridView)
            ' The click location is relative to the header cell, so the column's left edge is
            ' added. For example, a column drawn from x=120 clicked at x=15 puts the menu at 137.
            Dim xLeftLocation As Long = _activeGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            BuildColumnMenu(Me.Name, _activeGrid.Name)
            ContextMenuDGV.Show(_activeGrid, xLeftLocation + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub
#End Region

#Region "HotKey Control"
    Private Sub OnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help file; F2 calls ToggleReportTypeAndCloseForms.
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Captions are looked up by form name plus control name. An error leaves the remaining
    ''' captions unchanged and is discarded.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)

            btnFilter.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnFilter.Name)
            btnRefresh.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnRefresh.Name)
            btnSubsidiaryLedger.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnSubsidiaryLedger.Name)

            btnPrint.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnPrint.Name)
            btnPrint_nopagebreak.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnPrint_nopagebreak.Name)
            btnPrint_pagebreak.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnPrint_pagebreak.Name)

            btnExport.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnExport.Name)
            btnExportDirect.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnExportDirect.Name)
            btnExportGroup.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnExportGroup.Name)
            btnExportGroupPageBreak.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnExportGroupPageBreak.Name)

            btnExportError.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnExportError.Name)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Selects every row sharing the clicked row's col_HachToanID and deselects all others, so all
    ''' lines of one entry highlight together. A header click (RowIndex -1) throws and is ignored.
    ''' </summary>
    Private Sub SelectMatchingRows(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDataList.CellClick
        Try
            Dim sHachToanID As String = dgvDataList.Rows(e.RowIndex).Cells("col_HachToanID").Value
            For Each item As DataGridViewRow In dgvDataList.Rows
                'focus chọn dòng thuộc đối tượng trong grid
                If (sHachToanID = Convert.ToString(item.Cells("col_HachToanID").Value)) Then
                    item.Selected = True
                Else
                    item.Selected = False
                End If
            Next
        Catch
        End Try
    End Sub

    Private Sub OnCellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvDataList.CellFormatting
        Try

            ' Col_ThangNam is shown as year, slash, two-digit month, so a March value displays as
            ' YYYY/03. Values that are not dates throw and keep their original text.
            If dgvDataList.Columns(e.ColumnIndex).Name = "Col_ThangNam" Then
                'Định dạng giá trị cho ô
                Dim strDate As String = Year(CDate(e.Value)) & "/" & Format(Month(e.Value), "00")
                e.Value = strDate
            End If
        Catch
        End Try
    End Sub

    Private Sub OnCellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        ' Cell painting, including headers, is delegated to the shared PaintGridHeader routine.
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub OnScroll(sender As Object, e As ScrollEventArgs) Handles dgvDataList.Scroll
        ' Forces a full repaint so custom-painted cells are redrawn after scrolling.
        Me.Refresh()
    End Sub
    Private Sub OnResizeRefresh(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        ' Same repaint after a resize finishes, rather than on every intermediate size.
        Me.Refresh()
    End Sub

    Private Sub OnExportDropDown(sender As Object, e As EventArgs) Handles btnExport.ButtonClick
        ' Clicking the main part of the split button opens its drop-down instead of running a
        ' default export.
        btnExport.ShowDropDown()
    End Sub

    Private Sub btnExportDirect_Click(sender As Object, e As EventArgs) Handles btnExportDirect.Click
        ' Exports the grid as shown, using the form caption as title and mode 1.
        Helpers.WorkspaceHelpers.ExportGridToExcel(dgvDataList, Me.Text, 1)
    End Sub
    Private Sub btnExportGroup_Click(sender As Object, e As EventArgs) Handles btnExportGroup.Click
        ' The two grouped exports differ only in the Boolean passed to ExportGeneralLedger; the
        ' page-break item passes True.
        Call ExportGeneralLedger(False)
    End Sub

    Private Sub btnExportGroupPageBreak_Click(sender As Object, e As EventArgs) Handles btnExportGroupPageBreak.Click
        Call ExportGeneralLedger(True)
    End Sub

End Class
