' Opening the form restores its saved place, reads the log table into the grid and registers the
' form in frmMDI.mFormList; closing it reverses that registration and stores the grid edits and
' the window place. ShowDgvData is the single loader: Load calls it once, and ClearLog calls it
' again after deleting, so the grid always shows what the table holds. The confirmation in
' btnClear_Click is the only gate before ClearLog empties the table.
Option Compare Text

''' <summary>
''' The operation log: the rows Status.UsageTelemetry (and AuditLog) write to TB_MENSAGENS_BOX,
''' newest first, with export to Excel and clearing, as the error log form frmSMSysError has.
''' </summary>
Public Class frmSMOperationLog

    ''' <summary>
    ''' Removal from frmMDI's form list matches the Add at the end of Load; the place is stored only
    ''' in the Normal state, so a maximized or minimized size is never saved as the window's place.
    ''' </summary>
    Private Sub frmSMOperationLog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDBList)
        If Me.WindowState = FormWindowState.Normal Then Helpers.WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub frmSMOperationLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        ' Pending window messages are handled here, so the move to the restored place is processed
        ' before the table is read.
        Application.DoEvents()
        Try
            ' If an icon file is missing, the buttons keep no image.
            btnExport.Image = Image.FromFile(Application.StartupPath & "\image\Export.ico")
            btnClear.Image = Image.FromFile(Application.StartupPath & "\image\clear.ico")
        Catch ex As Exception
        End Try

        ' The grid must be filled first, because ChangeInterfaceLanguage also formats the grid's
        ' columns, which exist only once the DataSource is bound.
        ShowDgvData()
        ChangeInterfaceLanguage()
        ' The panel shows the waiting window before opening this form.
        Helpers.WorkspaceHelpers.HideWaiting()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub ShowDgvData()
        ' Each call reads into a new DataTable and rebinds the grid; after ClearLog the grid is
        ' bound to an empty table.
        Dim da As New OleDb.OleDbDataAdapter("SELECT BOX_ID, DATA, MEMO1, MEMO2, MEMO3 FROM TB_MENSAGENS_BOX ORDER BY BOX_ID DESC", AppConfig.DatabaseModule.OpenUseConn())
        Dim dt As New DataTable
        da.Fill(dt)
        Helpers.WorkspaceHelpers.StyleGridDefault(dgvDBList)
        dgvDBList.DataSource = dt
        ' Looked up by name, so this column must stay in the SELECT above, or the line throws.
        dgvDBList.Columns("MEMO1").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    Private Sub dgvDBList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Helpers.WorkspaceHelpers.ExportGridToExcel(dgvDBList, Text, 1)
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        If MsgBox("Clear all operation log records?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, AppConfig.DatabaseModule.Title) = MsgBoxResult.No Then Exit Sub
        ClearLog()
    End Sub

    ''' <summary>
    ''' Deletes every row of the log and shows the list again.
    ''' </summary>
    Private Sub ClearLog()
        ' The waiting window stays up through both the delete and the reload, and is hidden only
        ' after the grid is refilled.
        Helpers.WorkspaceHelpers.ShowWaiting("TB_MENSAGENS_BOX")
        FinanceCommands.SqlExecutor.SqlAction("DELETE FROM TB_MENSAGENS_BOX", AppConfig.DatabaseModule.OpenUseConn())
        ShowDgvData()
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub frmSMOperationLog_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDBList)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves both the form's ResizeEnd and the grid's Scroll; each repaints the whole
    ''' form.
    ''' </summary>
    Private Sub frmSMOperationLog_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd, dgvDBList.Scroll
        Me.Refresh()
    End Sub
End Class
