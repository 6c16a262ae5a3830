' Drives the code-balance account book form: its load and close bookkeeping, its toolbar buttons
' and its data grid. Filter, refresh and the subsidiary-ledger drill-down all pass the same
' StartDate, EndDate, BalanceType, grade and subordinate settings, so the grid and the ledger it
' opens use one period. Right-clicking a column header rebuilds a checkable menu from
' WorkspaceHelpers.LoadedItemTable. Toggling an item writes VISIBLE back through ItemAdapter and
' shows or hides the matching column. Option Compare Text makes string comparisons here
' case-insensitive, including the row match in SelectMatchingRows and the ReportType cases.
Option Compare Text

Imports Helpers
Imports Logging
Imports AppConfig
Imports Tracking
Imports DataConversion
Imports Security

Partial Public Class frmAccountBook_codeBalance
    Inherits Form

    ''' <summary>
    ''' Grid whose column header was last right-clicked; HandleCellMouseDown sets it before the menu
    ''' is built, and HandleColumnMenuCheckedChanged changes column visibility on it.
    ''' </summary>
    Private _activeGrid As DataGridView
    ' TblSetupOption columns of the column menu; INDEXCODE is the key HandleColumnMenuCheckedChanged selects by.
    Private Const TLTG_COL_FIELD As String = "FIELD_NAME"
    Private Const TLTG_COL_VISIBLE As String = "VISIBLE"
    Private Const TLTG_COL_CAPTION As String = "Caption_VN"
    Private Const TLTG_COL_CAPTION_EN As String = "Caption_EN"
    Private Const TLTG_COL_INDEX As String = "INDEXCODE"

    Friend WithEvents btnFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvDataList As KeyNavigationGrid
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSubsidiaryLedger As System.Windows.Forms.ToolStripButton

    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Undoes the Add to frmMDI.mFormList made at the end of HandleFormLoad.
        My.Forms.frmMDI.mFormList.Remove(Me)
        WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
        ' Location is saved only in Normal state, so maximized or minimized bounds never overwrite
        ' the stored position.
        If Me.WindowState = FormWindowState.Normal Then WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    ''' <summary>
    ''' Xu ly khi form load
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HandleFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        WorkspaceHelpers.RestoreFormLocation(Me)
        Application.DoEvents()
        Try
            ' Any exception while loading the button images is swallowed, so the language setup
            ' and registration below still run.
            btnFilter.Image = Image.FromFile(Application.StartupPath & "")
            btnRefresh.Image = Image.FromFile(Application.StartupPath & "")
            btnSubsidiaryLedger.Image = Image.FromFile(Application.StartupPath & "")
            btnPrint.Image = Image.FromFile(Application.StartupPath & "")
            btnExport.Image = Image.FromFile(Application.StartupPath & "")
        Catch
        End Try
        Call ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    ''' <summary>
    ''' thao tac voi nut loc du lieu
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OpenFilterDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        ' The dialog is built from the current settings and shown modally, then disposed as soon
        ' as it closes.
        Dim mfrm As New frmAccountBook_codeBalance_filter(StartDate, EndDate, BalanceType, _codeGrade, _includeSubordinate, _groupByTotal)
        mfrm.ShowDialog()
        mfrm.Dispose()
    End Sub

    Private Sub HandleCalcClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Call WorkspaceHelpers.ShowWaiting("Dữ liệu đang được tính toán !")
        ' Recalculates with the settings currently held by the form, inside a waiting message that
        ' is hidden once CalcShowResult returns.
        Call CalcShowResult(StartDate, EndDate, BalanceType, _codeGrade, _includeSubordinate, _groupByTotal)
        Call WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub btnSubsidiaryLedger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubsidiaryLedger.Click
        ' When RecordLookup does not contain this value, a warning is shown and no ledger is
        ' opened.
        If Not RecordLookup.ContainsValue("505020") Then
            Call WorkspaceHelpers.HideWaiting()
            MessageBox.Show(AuditLog.FormatRecordText(4, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'Kiem tra form do dang mo
        If dgvDataList.RowCount = 0 Then Exit Sub
        ' Uses the grid's current row, where the double-click path uses the clicked row index.
        Dim xRow As DataGridViewRow = dgvDataList.CurrentRow

        ' An open subsidiary-ledger child is reused when one exists; otherwise a new one is
        ' created, parented to frmMDI and stored in WorkspaceHelpers.SubsidiaryLedgerForm so later
        ' drill-downs can find it.
        If Not ImeHelper.ActivateMdiChildByName("frmAccountBook_subsidiaryLedger") Then
            WorkspaceHelpers.ShowWaiting("")
            WorkspaceHelpers.SubsidiaryLedgerForm = New frmAccountBook_subsidiaryLedger
            WorkspaceHelpers.SubsidiaryLedgerForm.MdiParent = My.Forms.frmMDI
            WorkspaceHelpers.SubsidiaryLedgerForm.Show()
        End If
        ' Reloads the ledger for the selected row's asset code and name over the same period and
        ' balance type as this form.
        WorkspaceHelpers.SubsidiaryLedgerForm.CalcShowResult(StartDate, EndDate, BalanceType, xRow.Cells("COL_ASSET_CODE").Value, xRow.Cells("COL_ASSET_NAME").Value, False, _includeSubordinate, False, False, False)
        Call WorkspaceHelpers.HideWaiting()

    End Sub

    Private Sub HandleCellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick
        If Not RecordLookup.ContainsValue("505020") Then
            Call WorkspaceHelpers.HideWaiting()
            MessageBox.Show(AuditLog.FormatRecordText(4, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'Kiem tra form do dang mo
        If dgvDataList.RowCount = 0 Then Exit Sub
        Try
            ' A double-click on the column header gives RowIndex -1, so Rows(-1) throws; the empty
            ' Catch skips the drill-down and the waiting message is still hidden.
            Dim xRow As DataGridViewRow = dgvDataList.Rows(e.RowIndex)
            If Not ImeHelper.ActivateMdiChildByName("frmAccountBook_subsidiaryLedger") Then
                WorkspaceHelpers.ShowWaiting("")
                WorkspaceHelpers.SubsidiaryLedgerForm = New frmAccountBook_subsidiaryLedger
                WorkspaceHelpers.SubsidiaryLedgerForm.MdiParent = My.Forms.frmMDI
                WorkspaceHelpers.SubsidiaryLedgerForm.Show()
            End If
            WorkspaceHelpers.SubsidiaryLedgerForm.CalcShowResult(StartDate, EndDate, BalanceType, xRow.Cells("COL_ASSET_CODE").Value, xRow.Cells("COL_ASSET_NAME").Value, False, _includeSubordinate, False, False, False)
        Catch : End Try
        Call WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub OpenCellTarget(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.RowEnter
        Try
            ' Runs on every row entry and passes that row's asset code to the balance dialog; any
            ' failure, such as a missing column, is ignored.
            Call DatabaseHelper.ShowBalanceDialog(dgvDataList.Rows(e.RowIndex).Cells("COL_ASSET_CODE").Value)
        Catch : End Try
    End Sub

    Private Sub HandleDataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        ' Because the event is handled and cancelled, the grid does not show its default
        ' data-error dialog for a bad cell value.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' tao contextmenu
    ''' </summary>
    ''' <param name="formName"></param>
    ''' <param name="dgvName"></param>
    ''' <remarks></remarks>

    Private Sub BuildColumnMenu(ByVal formName As String, ByVal dgvName As String)
        Try
            'Xoa cac menu con truoc
            For index As Int16 = 0 To ContextMenuDGV.Items.Count - 1
                ' Always removes index 0; the loop bound is read once, so Count iterations empty
                ' the menu even as it shrinks.
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            'Dieu kien lenh
            Dim drs As DataRow() = Nothing
            ' Selects the layout rows for this form and grid; each becomes one menu item.
            drs = WorkspaceHelpers.LoadedItemTable.Select("FORM='" & formName & "'" & " AND FLEXGRID='" & dgvName & "'")
            'Tao cac contextmenu
            Dim newContext As ToolStripMenuItem = Nothing


            For i As Int16 = 0 To drs.Length - 1
                newContext = New ToolStripMenuItem
                newContext.Name = drs(i)(TLTG_COL_FIELD)
                newContext.CheckOnClick = True
                ' Checked is set before AddHandler, so building the menu does not fire
                ' HandleColumnMenuCheckedChanged and rewrite VISIBLE.
                newContext.Checked = drs(i)(TLTG_COL_VISIBLE)
                Select Case WorkspaceHelpers.ReportType
                    Case "Tiếng Việt"
                        newContext.Text = drs(i)(TLTG_COL_CAPTION)
                    Case "ENGLISH"
                        newContext.Text = drs(i)(TLTG_COL_CAPTION_EN)
                    Case Else
                        newContext.Text = drs(i)(TLTG_COL_CAPTION)
                End Select
                ' INDEXCODE kept in Tag is the key the checked-changed handler uses to find this
                ' row again.
                newContext.Tag = drs(i)(TLTG_COL_INDEX)
                AddHandler newContext.CheckedChanged, AddressOf HandleColumnMenuCheckedChanged
                ContextMenuDGV.Items.Add(newContext)
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' thu tuc xu ly su kien click lua chon o dau trong menu ngu canh
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub HandleColumnMenuCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim AddMenu As ToolStripMenuItem = sender
            ' If no row has this INDEXCODE, drs(0) throws and the Catch writes an audit entry
            ' instead of changing the column.
            Dim drs As DataRow() = WorkspaceHelpers.LoadedItemTable.Select("INDEXCODE=" & AddMenu.Tag)
            drs(0)(TLTG_COL_VISIBLE) = AddMenu.Checked
            ' The changed VISIBLE is saved through the adapter first; AcceptChanges then marks the
            ' row unchanged.
            WorkspaceHelpers.ItemAdapter.Update(WorkspaceHelpers.LoadedItemTable)
            drs(0).AcceptChanges()
            ' The item's Name came from FIELD_NAME, so that value must match a column name in the
            ' grid or the lookup fails into the Catch.
            _activeGrid.Columns(AddMenu.Name).Visible = AddMenu.Checked
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".HandleColumnMenuCheckedChanged", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' bat context menu
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>

    Private Sub HandleCellMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick
        ' Only right clicks on a column header open the menu; left clicks pass through.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            _activeGrid = sender
            Dim leftPos As Long
            ' e.Location is relative to the clicked header cell, so the column's displayed left
            ' edge is added: a column at 120 clicked at X 15 puts the menu at 120 + 15 + 2 = 137.
            leftPos = _activeGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            BuildColumnMenu(Me.Name, _activeGrid.Name)
            'Hien thi contextmenu
            ContextMenuDGV.Show(_activeGrid, leftPos + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub


    ''' <summary>
    ''' thu tuc phim tat
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub HandleKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help file; F2 calls ToggleReportTypeAndCloseForms.
        If e.KeyCode = Keys.F1 Then
            Call WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()

        Try
            ' Any failure stops the remaining caption assignments without a message, leaving the
            ' later buttons with their previous text.
            WorkspaceHelpers.ApplyFormLanguage(Me)
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
            ' Each button caption is looked up by this form's name plus the button's name.
            btnFilter.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnFilter.Name)
            btnRefresh.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnRefresh.Name)
            btnSubsidiaryLedger.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnSubsidiaryLedger.Name)
            btnPrint.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnPrint.Name)
            btnExport.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExport.Name)
            btnExportDirect.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExportDirect.Name)
            btnExportGroup.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExportGroup.Name)
        Catch ex As Exception

        End Try
    End Sub



#Region "Chon cac item theo selection, check"
    Private Sub SelectMatchingRows(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellClick
        Try
            ' Rows are selected when their value in the second named column equals the clicked
            ' row's value in the first; a header click gives RowIndex -1 and the exception leaves
            ' the selection unchanged.
            Dim selcode As String = dgvDataList.Rows(e.RowIndex).Cells("Coâot_taø_saûn_coâ").Value
            For Each irow As DataGridViewRow In dgvDataList.Rows
                If selcode = irow.Cells("Mð_taø_saûn_cô_âðnh").Value Then irow.Selected = True Else irow.Selected = False
            Next
        Catch : End Try
    End Sub
#End Region

    Private Sub FormatCellValue(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvDataList.CellFormatting
        Try
            If dgvDataList.Columns(e.ColumnIndex).Name = "COL_VOUCHER_DATE" Then
                ' Shows only year and month, the month padded to two digits, so month 3 appears as
                ' "03"; values that CDate cannot convert throw and keep their original display.
                Dim Result As String = CDate(e.Value).Year & "-" & Format(CDate(e.Value).Month, "00")
                e.Value = Result
            End If
        Catch
        End Try
    End Sub

    Private Sub HandleCellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        ' Header and cell drawing is handed to WorkspaceHelpers.PaintGridHeader for every paint.
        WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub HandleScroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList.Scroll
        ' Repaints the whole form after each scroll; HandleRefreshRequest does the same after a
        ' resize.
        Refresh()
    End Sub

    Private Sub HandleRefreshRequest(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Refresh()
    End Sub

    Private Sub ShowExportDropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.ButtonClick
        ' Clicking the main part of the split button opens its drop-down instead of running an
        ' export.
        btnExport.ShowDropDown()
    End Sub

    Private Sub btnExportDirect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportDirect.Click
        ' Exports the grid as shown, with the form caption as title.
        WorkspaceHelpers.ExportGridToExcel(dgvDataList, Me.Text, 1)
    End Sub

    Private Sub btnExportGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportGroup.Click
        ' Runs the form's own export with False.
        ExportBalanceToExcel(False)
    End Sub
End Class
