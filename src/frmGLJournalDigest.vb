' Edits the cDigest values of the digest table in an editable grid and writes the changes back to
' the database. ReadBasicData loads the table through an OleDb adapter into a DataTable bound to
' the grid. Delete, Delete All and cell edits change only that DataTable until Save pushes them
' through the same adapter and reloads. Two check boxes store VoucherDb flags each time they are
' toggled. The form adds itself to the MDI form's list when loaded and removes itself on closing.
Imports System.Math
Imports System.Data.OleDb
Imports Helpers
Imports Logging
Imports AppData
Imports AppConfig
Imports Status
Imports Text2
Imports DataConversion
Public Class frmGLJournalDigest
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Kept as a field so that Save's Update uses the commands generated for the same select that
    ''' filled the table.
    ''' </summary>
    Private DADataList As OleDbDataAdapter
    ''' <summary>
    ''' Shared by the grid, the delete buttons and Save, and replaced on every ReadBasicData call.
    ''' </summary>
    Private DS_Batch_TempSum As DataTable

    Private Sub frmGLJournalDigest_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        My.Forms.frmMDI.mFormList.Remove(Me)
        WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
        ' Location is stored only in the Normal state, so maximized or minimized bounds are not
        ' saved.
        If Me.WindowState = FormWindowState.Normal Then
            WorkspaceHelpers.SaveFormLocation(Me)
        End If

    End Sub

    Private Sub frmGLJournalDigest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        WorkspaceHelpers.RestoreFormLocation(Me)
        System.Windows.Forms.Application.DoEvents()

        ' Image files that are missing or unreadable are ignored, and the buttons are left without
        ' an image.
        Try
            Me.btnRefresh.Image = Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Images\TOOLBAR\Refresh_24px.bmp")
            Me.btnDelete.Image = Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Images\TOOLBAR\Delete_24px.bmp")
            Me.btnDeleteAll.Image = Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Images\TOOLBAR\DeleteAll_24px.bmp")
            Me.btnSave.Image = Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Images\TOOLBAR\Save_24px.bmp")
            Me.btnExportToExcel.Image = Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Images\TOOLBAR\MSOfficeExcel_24px.bmp")
        Catch
        End Try

        ' Setting Checked to a new value raises CheckedChanged, so the handlers below write the
        ' loaded flag straight back.
        Me.checkAutoAppendNewDigest.Checked = VoucherDb.AutoRecordEnabled
        Me.checkShowDigestSelectList.Checked = VoucherDb.ShowErrorDialogs

        WorkspaceHelpers.StyleGridEditable(dgvDataList)
        ReadBasicData()
        UsageTelemetry.LogUsage(AuditLog.FormatRecordText(325, "", ""))
        ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()

        My.Forms.frmMDI.mFormList.Add(Me)

    End Sub

    ''' <summary>
    ''' Builds a new adapter and table on each call, which drops any unsaved edits. It is called
    ''' from Load, from Refresh and after a successful Save.
    ''' </summary>
    Private Sub ReadBasicData()

        Try
            Dim mSQLStr As String
            Dim oleDBcmdBuilder As OleDbCommandBuilder

            ' iLastUpdateDate is selected too: saving writes each digest's spell code into it.
            mSQLStr = "select cDigest, iLastUpdateDate from digest"
            DADataList = New OleDbDataAdapter(mSQLStr, DatabaseModule.OpenUseConn())
            ' The builder generates the INSERT, UPDATE and DELETE commands that Update runs in
            ' Save.
            oleDBcmdBuilder = New OleDbCommandBuilder(DADataList)
            DS_Batch_TempSum = New DataTable
            DADataList.Fill(DS_Batch_TempSum)

            Me.dgvDataList.DataSource = Me.DS_Batch_TempSum

            WorkspaceHelpers.FormatGridColumns(Me, Me.dgvDataList)

        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & " " & "ReadBasicData", MessageBoxIcon.Warning, True)
            ' On failure the field falls back to the table the grid is still bound to, which is
            ' Nothing if nothing was ever bound.
            DS_Batch_TempSum = TryCast(Me.dgvDataList.DataSource, DataTable)
        End Try

    End Sub


    '==========事件程序==========
    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        WorkspaceHelpers.ExportGridToExcel(Me.dgvDataList, Me.Text, 1)
    End Sub

    Private Sub dgvDataList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub


    ''' <summary>
    ''' Handling this event replaces the grid's default error dialog with this warning.
    ''' </summary>
    Private Sub dgvDataList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        MessageBox.Show(AuditLog.FormatRecordText(490, "不允許空數據!!!", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        e.Cancel = True
    End Sub

    Private Sub dgvDataList_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.RowEnter

    End Sub

    ''' <summary>
    ''' Any error while setting the default is logged rather than raised.
    ''' </summary>
    Private Sub dgvDetailList_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvDataList.DefaultValuesNeeded
        Try
            e.Row.Cells("iFlag").Value = 1
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & " " & "dgvBatchDetailList_DefaultValuesNeeded", MessageBoxIcon.Warning, True)
        End Try
    End Sub

    Private Sub frmGLJournalDigest_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If

    End Sub

    ''' <summary>
    ''' Rereads each button's text from a lookup keyed by the form name and the control name. Any
    ''' failure leaves the current texts in place.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()

        Try

            Call WorkspaceHelpers.ApplyFormLanguage(Me)
            WorkspaceHelpers.FormatGridColumns(Me, Me.dgvDataList)

            Me.btnRefresh.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnRefresh.Name)
            Me.btnDelete.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnDelete.Name)
            Me.btnDeleteAll.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnDeleteAll.Name)
            Me.btnSave.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnSave.Name)
            Me.btnExportToExcel.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportToExcel.Name)

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Repaints the whole grid so the header drawing done in CellPainting is redone after scrolling
    ''' or resizing.
    ''' </summary>
    Private Sub dgvDetailList_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList.Scroll
        dgvDataList.Refresh()
    End Sub

    Private Sub dgvDetailList_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        dgvDataList.Refresh()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            ' The new-row placeholder cannot be removed. When the grid has no current row, the
            ' exception is swallowed. The bound row is deleted (Mono's Rows.Remove leaves it), and
            ' Save deletes it from the file.
            If dgvDataList.CurrentRow.Index <> dgvDataList.NewRowIndex Then
                ' A cell being typed in is ended first, so it is not written into the next row. The
                ' current cell is cleared before the delete, else Mono's grid keeps it on the
                ' deleted row and throws when it moves on.
                dgvDataList.EndEdit()
                Dim row As DataRowView = CType(Me.dgvDataList.CurrentRow.DataBoundItem, DataRowView)
                dgvDataList.CurrentCell = Nothing
                row.Delete()
            End If
        Catch
        End Try
    End Sub

    Private Sub btnDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        Try
            Dim i As Integer
            Dim mRowCount As Long

            ' Rows.Count includes the new-row placeholder. With 3 data rows it is 4, so mRowCount
            ' is 3 and the loop runs three times.
            mRowCount = Me.dgvDataList.Rows.Count - 1
            Me.dgvDataList.EndEdit()
            ' Cleared first, as in Delete, so the current cell is not left on a deleted row.
            Me.dgvDataList.CurrentCell = Nothing
            For i = 0 To mRowCount - 1
                ' Always takes Rows(0), because each deleted row leaves the bound view and the
                ' next row moves up to index 0.
                CType(Me.dgvDataList.Rows(0).DataBoundItem, DataRowView).Delete()
            Next

        Catch
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Call ReadBasicData()
    End Sub

    ''' <summary>
    ''' Commits pending edits, fills the derived column, drops blank digests, sends all changes to
    ''' the database, then reloads.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try
            ' Commits the cell being edited, then its row through the form's binding, into the
            ' DataTable, so GetChanges below sees it.
            Me.dgvDataList.EndEdit()
            Me.BindingContext(DS_Batch_TempSum).EndCurrentEdit()
        Catch ex As Exception
            ' If the edit cannot be committed, Save stops before anything is sent.
            MessageBox.Show(AuditLog.FormatRecordText(490, "不允許空數據!!!", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        ' With no pending changes, Save returns without calling the database.
        If DS_Batch_TempSum Is Nothing OrElse DS_Batch_TempSum.GetChanges() Is Nothing Then
            Exit Sub
        End If

        ' Select() returns an array, so deleting a row inside the loop does not disturb the
        ' enumeration.
        For Each dr As DataRow In DS_Batch_TempSum.Select()
            If dr.RowState <> DataRowState.Deleted Then

                ' Recomputed for every live row, not only for rows the user edited.
                dr("iLastUpdateDate") = TextHelper.GetSpellCode(ImeHelper.ToStringOrEmpty(dr("cDigest")), 100)
                ' A blank digest is deleted instead of saved. A blank row that was never saved is
                ' just removed from the table.
                If ImeHelper.ToStringOrEmpty(dr("cDigest")).Length = 0 Then dr.Delete()
            End If
        Next

        WorkspaceHelpers.ShowWaiting("CommonDigestDefine_Save") ' 在屏幕上顯示"請稍候...."

        Try
            ' On failure, the changes stay pending in the table, so pressing Save again retries
            ' them.
            Me.DADataList.Update(DS_Batch_TempSum)
            WorkspaceHelpers.HideWaiting() '關閉顯示

        Catch
            WorkspaceHelpers.HideWaiting() '關閉顯示
            MessageBox.Show(AuditLog.FormatRecordText(488, "沒有數據保存!!!", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        ' Runs only after Update succeeded. Pending changes are accepted and the grid is
        ' reloaded from the database.
        DS_Batch_TempSum.AcceptChanges()
        ' Replaces the table with a fresh copy from the database, so values set during the save
        ' become visible.
        Call ReadBasicData()
        WorkspaceHelpers.HideWaiting() '關閉顯示

    End Sub

    ''' <summary>
    ''' The in-memory flag changes only after the stored flag has been saved. If saving throws, the
    ''' error is ignored and the flag keeps its old value.
    ''' </summary>
    Private Sub checkAutoAppendNewDigest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkAutoAppendNewDigest.CheckedChanged
        Try
            VoucherDb.SaveAutoRecordFlag(Me.checkAutoAppendNewDigest.Checked)
            VoucherDb.AutoRecordEnabled = Me.checkAutoAppendNewDigest.Checked
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same order as the flag above: stored first, then copied into VoucherDb.
    ''' </summary>
    Private Sub checkShowDigestSelectList_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkShowDigestSelectList.CheckedChanged
        Try
            VoucherDb.SaveErrorDialogFlag(Me.checkShowDigestSelectList.Checked)
            VoucherDb.ShowErrorDialogs = Me.checkShowDigestSelectList.Checked
        Catch
        End Try
    End Sub

End Class
