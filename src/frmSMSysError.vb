' Shows every row of the error log table in a grid, and lets the user export it to Excel or delete
' all of its rows. Load restores the saved window position, fills the grid and then applies
' language texts, and ChangeInterfaceLanguage always runs after ShowDgvData so the new columns get
' formatted. The form adds itself to frmMDI.mFormList on load and removes itself on close. A
' right-click on a column header stores the grid in lastDgv and builds a menu from
' LoadedItemTable, and MsiClick relies on that stored grid to show or hide the column.
Option Compare Text

Public Class frmSMSysError
    Private lastDgv As DataGridView

    Private Sub frmSMSysError_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDBList)
        ' The location is saved only in the Normal state, so a minimized or maximized window never
        ' overwrites the stored position.
        If Me.WindowState = FormWindowState.Normal Then Helpers.WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub frmSMSysError_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        ' Handles pending window messages so the moved form is drawn before the database load
        ' starts.
        Application.DoEvents()
        Try
            ' If an icon file is missing, the empty Catch leaves the buttons without images and
            ' loading goes on.
            btnExport.Image = Image.FromFile(Application.StartupPath & "\image\Export.ico")
            btnClear.Image = Image.FromFile(Application.StartupPath & "\image\clear.ico")
        Catch ex As Exception

        End Try
        Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(346, "操作员查看记录的授权", "Form Load"))

        ShowDgvData()
        ChangeInterfaceLanguage()
        Helpers.WorkspaceHelpers.HideWaiting()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub ShowDgvData()
        Dim sql As String
        Dim da As OleDb.OleDbDataAdapter
        Dim dt As DataTable

        sql = "SELECT 事件编号,事件类型,事件发生时间,功能细节描述,事件等级,操作员 " & _
              "FROM 错误日志记录表"

        ' There is no WHERE or ORDER BY, so every row comes back in whatever order the database
        ' returns.
        da = New OleDb.OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
        dt = New DataTable
        da.Fill(dt)
        Helpers.WorkspaceHelpers.StyleGridDefault(dgvDBList)
        dgvDBList.RowTemplate.Height = 50
        dgvDBList.DataSource = dt
        ' Row height 50 plus wrapping lets long descriptions and operator names span several
        ' lines, and these lookups throw if the query's column names change.
        dgvDBList.Columns("功能细节描述").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgvDBList.Columns("操作员").DefaultCellStyle.WrapMode = DataGridViewTriState.True
    End Sub


    Private Sub dgvDBList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Helpers.WorkspaceHelpers.ExportGridToExcel(dgvDBList, Text, 1)
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        If MsgBox(Logging.AuditLog.FormatRecordText(31, "是否清空所有错误日志记录？继续请点““是””，取消请点““否””。", "Clear all error log records? Click Yes to continue, No to cancel."), MsgBoxStyle.YesNo + MsgBoxStyle.Question, AppConfig.DatabaseModule.Title) = MsgBoxResult.No Then Exit Sub

        Helpers.WorkspaceHelpers.ShowWaiting("错误日志记录表")

        ' Every row is deleted, so the grid is reloaded right after.
        FinanceCommands.SqlExecutor.SqlAction("DELETE FROM 错误日志记录表", AppConfig.DatabaseModule.OpenUseConn())
        Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(347, "清空错误日志记录", "Clear Records"))

        '刷新显示
        Call ShowDgvData()
        ChangeInterfaceLanguage()
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

    '设置右击菜单
    Private Sub showRightMenu(ByVal tn As String, ByVal dn As String)
        Dim i As Int16
        Dim drr As DataRow()
        Dim TempMSI As ToolStripMenuItem

        Try
            ' Count is read once, and each pass removes index 0, so the menu ends up empty.
            For i = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            ' Rows are matched on form name and grid name; each row carries CN (the column name),
            ' ChkFlag, the captions CHNM/CHTM/ENGM and the key ID.
            drr = Helpers.WorkspaceHelpers.LoadedItemTable.Select("TN='" & tn & "' AND DN='" & dn & "'")

            For i = 0 To drr.Length - 1
                TempMSI = New ToolStripMenuItem
                TempMSI.Name = drr(i).Item("CN")
                TempMSI.CheckOnClick = True
                TempMSI.Checked = drr(i).Item("ChkFlag")           '控制列头是否勾选

                ' Any ReportType other than CHN or CHT falls back to the English caption.
                Select Case Helpers.WorkspaceHelpers.ReportType
                    Case "CHN"
                        TempMSI.Text = drr(i).Item("CHNM")
                    Case "CHT"
                        TempMSI.Text = drr(i).Item("CHTM")
                    Case Else
                        TempMSI.Text = drr(i).Item("ENGM")
                End Select

                TempMSI.Tag = drr(i).Item("ID")        '保存对应的数据库记录ID

                ' CheckedChanged also fires on changes made in code, which is why MsiClick
                ' detaches this handler before it reverts a check.
                AddHandler TempMSI.CheckedChanged, AddressOf MsiClick
                ContextMenuDGV.Items.Add(TempMSI)
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub MsiClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim MSI As ToolStripMenuItem
        Dim drr As DataRow()
        Try
            MSI = sender
            ' Tag holds the row ID, so the filter is, for example, "ID=12".
            drr = Helpers.WorkspaceHelpers.LoadedItemTable.Select("ID=" & MSI.Tag)

            '将功能列头的设置修改保存到数据库
            drr(0).Item("ChkFlag") = MSI.Checked
            ' Update sends every pending change in LoadedItemTable, and AcceptChanges then marks
            ' this row as saved.
            Helpers.WorkspaceHelpers.ItemAdapter.Update(Helpers.WorkspaceHelpers.LoadedItemTable)
            drr(0).AcceptChanges()

            '改变列头的显示状态
            lastDgv.Columns.Item(MSI.Name).Visible = MSI.Checked
        Catch ex As Exception
            ' The rollback runs only while the row still has an unsaved change, so a failure after
            ' AcceptChanges shows no message.
            If drr IsNot Nothing AndAlso drr.Length > 0 AndAlso drr(0).RowState <> DataRowState.Unchanged Then
                drr(0).RejectChanges()
                RemoveHandler MSI.CheckedChanged, AddressOf MsiClick
                MSI.Checked = Not MSI.Checked
                AddHandler MSI.CheckedChanged, AddressOf MsiClick
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            End If
        End Try

    End Sub


    Private Sub dgvShowData_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDBList.ColumnHeaderMouseClick
        Dim dw As Long

        If e.Button = MouseButtons.Right Then
            lastDgv = sender
            ' e.Location is relative to the header cell, so the menu goes at the column's left
            ' edge plus the click: a column at 120 clicked at X 15 puts the menu at 137.
            dw = lastDgv.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            showRightMenu(Me.Name, lastDgv.Name)
            ContextMenuDGV.Show(lastDgv, dw + e.Location.X + 2, e.Y + 2)
        End If
    End Sub

    Private Sub frmTempFile_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            ' With the empty Catch, one failing step leaves the later texts unchanged.
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDBList)

            btnExport.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnExport.Name)
            btnClear.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnClear.Name)
        Catch
        End Try
    End Sub

    Private Sub frmSMSysError_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd, dgvDBList.Scroll
        ' Repaints the whole form after a resize or grid scroll, headers included.
        Me.Refresh()
    End Sub
End Class
