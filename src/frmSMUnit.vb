' A Windows Forms maintenance screen that shows the active rows of the SM_UNIT table in an
' editable grid. It marks rows deleted and writes every pending insert, edit and delete back in
' one step through an OleDb adapter whose commands come from a command builder. Form_Refresh
' rebuilds the adapter and a new DataTable each time it runs, so Delete and Save always work on
' the table from the last refresh. The form adds itself to the MDI form list only after loading
' and removes itself when closing.
Option Compare Text
Imports System.Data.OleDb
Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging
Imports Security
Imports Text2
Public Class frmSMUnit
    ''' <summary>
    ''' Shared by Form_Refresh, which creates it with a command builder attached, and btnSave_Click,
    ''' whose Update call relies on the commands that builder generates.
    ''' </summary>
    Dim dBAhapter As OleDbDataAdapter
    ''' <summary>
    ''' The grid is bound to this table and Save reads its changes, so any unsaved edits are lost
    ''' whenever Form_Refresh replaces it.
    ''' </summary>
    Dim mDataTable As DataTable

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub frmSMUnit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
        Call WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
        ' Bounds are stored only in the Normal state, so maximized or minimized sizes are never
        ' saved as the form's location.
        If Me.WindowState = FormWindowState.Normal Then WorkspaceHelpers.SaveFormLocation(Me)

    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub frmSMUnit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call WorkspaceHelpers.RestoreFormLocation(Me)
        ' Lets pending window messages run, so the restored position is drawn before the database
        ' load starts.
        Application.DoEvents()
        '------------------------------------------------------------------------------------------
        'Load Image to Toolstrip
        '------------------------------------------------------------------------------------------
        Try
            ' If any image file is missing, the catch skips the remaining assignments, so later
            ' buttons keep no image.
            btnRefresh.Image = Image.FromFile(System.Windows.Forms.Application.StartupPath & "\images\toolstrip\maintenance_refresh.gif")
            btnDelete.Image = Image.FromFile(System.Windows.Forms.Application.StartupPath & "\images\toolstrip\maintenance_delete.gif")
            btnSave.Image = Image.FromFile(System.Windows.Forms.Application.StartupPath & "\images\toolstrip\maintenance_save.gif")
            btnExportToExcel.Image = Image.FromFile(System.Windows.Forms.Application.StartupPath & "\images\toolstrip\maintenance_export.gif")
        Catch
            'Do nothing
        End Try
        Call WorkspaceHelpers.StyleGridEditable(dgvDataList)
        '------------------------------------------------------------------------------------------
        Call Form_Refresh()
        ' Runs after Form_Refresh because it formats the grid columns again, and those columns
        ' exist only once the grid is bound.
        Call ChangeInterfaceLanguage()
        Call WorkspaceHelpers.HideWaiting()
        ' The form is registered only after loading has finished.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub Form_Refresh()
        Try
            ' Local, but the builder stays attached to the adapter and supplies the insert, update
            ' and delete commands that Save uses.
            Dim mCommand As OleDbCommandBuilder
            Dim query As String

            ' Inactive units are never loaded, so they cannot be edited or deleted here. UNIT_NO and
            ' Active are loaded too, because a new row's defaults and Save set them.
            query = "SELECT  UNIT_ID, UNIT_NO, DESCRIPTION, SORTING, Active FROM SM_UNIT WHERE Active = true ORDER BY  SORTING, DESCRIPTION"

            '++++ For Data Adapter query
            dBAhapter = New OleDbDataAdapter(query, DatabaseModule.OpenUseConn())
            '++++ For Data  Command Builder/Update Data
            mCommand = New OleDbCommandBuilder(dBAhapter)
            '++++ Create Data Table
            mDataTable = New DataTable

            ' Filling a new table on each call discards any rows the user changed but did not
            ' save.
            dBAhapter.Fill(mDataTable)
            dgvDataList.DataSource = mDataTable
            Call WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)

        Catch
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ":Form_Refresh", MessageBoxIcon.Warning, False)
        End Try
    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        Call WorkspaceHelpers.ExportGridToExcel(dgvDataList, Me.Text, 1)
    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub dgvDataList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        Call WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub dgvDataList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        ' Setting Cancel stops the failed operation, such as committing a bad cell value, after
        ' the user has been warned.
        MessageBox.Show(AuditLog.FormatRecordText(490, "Error Entry", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        e.Cancel = True
    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub dgvDataList_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.RowEnter
    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub dgvDataList_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvDataList.DefaultValuesNeeded
        Try
            ' Save later turns this value into text of at most 10 characters before writing it.
            e.Row.Cells("Active").Value = 1
        Catch
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ":dgvDataList_DefaultValuesNeeded", MessageBoxIcon.Warning, True)
        End Try
    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub frmSMUnit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then Call WorkspaceHelpers.OpenHelpHTMLFile()
        If e.KeyCode = Keys.F2 Then Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Sub ChangeInterfaceLanguage()
        Try
            ' The whole method shares one Try, so a failed lookup leaves that button and every
            ' later button with its old text.
            Call WorkspaceHelpers.ApplyFormLanguage(Me)
            Call WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
            btnRefresh.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnRefresh.Name)
            btnDelete.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnDelete.Name)
            btnSave.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnSave.Name)
            btnExportToExcel.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExportToExcel.Name)
        Catch
            'Do nothing
        End Try
    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub dgvDataList_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList.Scroll
        ' Forces a repaint so the header drawn in CellPainting stays correct after scrolling.
        dgvDataList.Refresh()
    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub frmSMUnit_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        dgvDataList.Refresh()
    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            ' The grid's new-row placeholder has no DataRow to delete. If there is no current row,
            ' the exception is swallowed and nothing happens.
            If dgvDataList.CurrentRow.Index = dgvDataList.NewRowIndex Then Exit Sub
            ' This marks the bound DataRow as Deleted. The database row goes only when Save runs.
            ' A cell being typed in is ended first, so it is not written into the next row. The
            ' current cell is cleared before the delete, else Mono's grid keeps it on the deleted
            ' row and throws when it moves on.
            dgvDataList.EndEdit()
            Dim row As DataRowView = CType(dgvDataList.CurrentRow.DataBoundItem, DataRowView)
            dgvDataList.CurrentCell = Nothing
            row.Delete()
        Catch
            'Do nothing
        End Try
    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Call Form_Refresh()
    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Save continues only when RecordLookup.ContainsValue("") returns True. Otherwise a
        ' warning is shown and nothing is written.
        If RecordLookup.ContainsValue("") = False Then
            MessageBox.Show(AuditLog.FormatRecordText(4, "SMS System have been closed", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            ' The edit in the current cell, then the current row (not the grid's new row), is
            ' committed first so it is in mDataTable before GetChanges looks for changes.
            dgvDataList.EndEdit()
            If dgvDataList.CurrentRow IsNot Nothing AndAlso Not dgvDataList.CurrentRow.IsNewRow Then CType(dgvDataList.CurrentRow.DataBoundItem, DataRowView).EndEdit()
        Catch
            ' A commit that fails ends Save before any row is changed or sent.
            MessageBox.Show(AuditLog.FormatRecordText(490, "Error Entry", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        ' Nothing is returned when no row was added, modified or deleted, so there is nothing to
        ' send.
        If mDataTable.GetChanges Is Nothing Then Exit Sub

        Dim row As DataRow
        ' Every row is visited, including unchanged ones, so every row that is not deleted gets
        ' UNIT_NO rewritten. Deleted rows are skipped because reading their current values throws.
        For Each row In mDataTable.Rows
            If row.RowState <> DataRowState.Deleted Then
                ' UNIT_NO is the first 20 characters of the description. For example, "Kilogram
                ' per square metre" gives "Kilogram per square " with its trailing space.
                row("UNIT_NO") = TextHelper.Left(ImeHelper.ToStringOrEmpty(row("DESCRIPTION")), 20)
                If ImeHelper.ToStringOrEmpty(row("Description")).Length = 0 Then
                    ' One empty description stops the whole save. No row is written, although rows
                    ' before it in the loop already have a new UNIT_NO in the table.
                    MessageBox.Show(AuditLog.FormatRecordText(484, "Description Empty", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                Else
                    ' Active becomes its text form cut to 10 characters, for example True gives
                    ' "True", and empty text becomes DBNull.
                    row("Active") = ImeHelper.EmptyStringToDbNull(TextHelper.Left(ImeHelper.ToStringOrEmpty(row("Active")), 10))
                End If
            End If
        Next row

        ' The waiting indicator must be hidden on every exit after this point, so the failure path
        ' and the success path each hide it.
        Call WorkspaceHelpers.ShowWaiting("")
        Try
            ' Sends all added, modified and deleted rows in one call.
            dBAhapter.Update(mDataTable)
        Catch
            Call WorkspaceHelpers.HideWaiting()
            MessageBox.Show(AuditLog.FormatRecordText(488, "Update Error", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' On failure the table keeps its pending changes, so the user can correct them and
            ' save again.
            Exit Sub
        End Try

        mDataTable.AcceptChanges()
        ' Reloading shows the rows as now stored, and rows that no longer match the Active filter
        ' disappear from the grid.
        Call Form_Refresh()
        Call WorkspaceHelpers.HideWaiting()

    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
End Class
