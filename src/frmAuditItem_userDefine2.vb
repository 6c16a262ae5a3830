' Shows the rows of SetupData.LookupTable in a grid and lets the user add, edit, delete and export
' them. Add and edit open a modal frmAuditItem_userDefine2_edit dialog, setting the public
' mOperation field before ShowDialog and clearing it afterwards. Delete checks audit_record for
' references, asks for confirmation, removes the row from audit_item, and then removes the
' matching row from the in-memory table. New, edit and delete each require their button name to be
' present in RecordLookup. Right-clicking a column header builds a menu from LoadedItemTable whose
' items toggle and persist column visibility, and Option Compare Text makes this file's string
' comparisons, including Select Case, case-insensitive.
Option Compare Text

Imports Helpers
Imports Status
Imports Logging
Imports App.Setup
Imports Security
Imports AppConfig

Public Class frmAuditItem_userDefine2

    Public mOperation As String   '窗体操作 add edit

    Private Sub frmAuditItem_userDefine2_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The form leaves the MDI list before its grid edits are saved; it re-enters the list only
        ' at the end of Load.
        My.Forms.frmMDI.mFormList.Remove(Me)
        WorkspaceHelpers.SaveGridEdits(Me, dgvDBList)
        ' Location is stored only in the Normal state, so maximized or minimized bounds are never
        ' saved.
        If (Me.WindowState = FormWindowState.Normal) Then
            WorkspaceHelpers.SaveFormLocation(Me)
        End If
    End Sub

    Private Sub frmAuditItem_userDefine2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        WorkspaceHelpers.AuditItemUserDefine2Form = Me
        WorkspaceHelpers.RestoreFormLocation(Me)
        ' DoEvents lets pending paint messages run, so the form appears while loading continues.
        System.Windows.Forms.Application.DoEvents()

        ' Any failure loading an icon file is swallowed, and the remaining buttons in the block
        ' keep no image.
        Try
            btnNew.Image = Image.FromFile(Application.StartupPath & "\img\new_16.gif")
            btnEdit.Image = Image.FromFile(Application.StartupPath & "\img\edit_16.gif")
            btnDelete.Image = Image.FromFile(Application.StartupPath & "\img\Delete_16.gif")
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & "\img\06-a.gif")
        Catch

        End Try

        WorkspaceHelpers.StyleGridDefault(Me.dgvDBList)
        Me.dgvDBList.RowTemplate.Height = 24
        UsageTelemetry.LogUsage(AuditLog.FormatRecordText(334, "", "正在装载界面数据。。。"))
        System.Windows.Forms.Application.DoEvents()

        ' The grid binds straight to the shared LookupTable, so rows deleted from that table later
        ' disappear from the grid.
        Me.dgvDBList.DataSource = SetupData.LookupTable
        System.Windows.Forms.Application.DoEvents()

        '设置界面的显示
        WorkspaceHelpers.FormatGridColumns(Me, dgvDBList)

        '界面语言。
        Me.ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()

        My.Forms.frmMDI.mFormList.Add(Me)

    End Sub

    Private Sub dgvDBList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDBList.CellDoubleClick
        ' Double-click uses the same "btnEdit" right as the Edit button; without it, message 4 is
        ' shown and no dialog opens.
        If (Not RecordLookup.ContainsValue("btnEdit")) Then
            MessageBox.Show(AuditLog.FormatRecordText(4, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' An empty grid has nothing to edit, so the dialog is not opened.
        If dgvDBList.RowCount = 0 Then Exit Sub
        '编辑
        mOperation = "edit"
        ' mOperation holds "add" or "edit" only while the modal dialog is open and is cleared when
        ' it returns.
        Dim vdlgDlg As New frmAuditItem_userDefine2_edit()
        vdlgDlg.ShowDialog()
        vdlgDlg.Dispose()
        mOperation = ""
    End Sub

    Private Sub dgvDBList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If (Not RecordLookup.ContainsValue("btnNew")) Then
            MessageBox.Show(AuditLog.FormatRecordText(4, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        '新增记录。
        mOperation = "add"
        Dim vdlgDlg As New frmAuditItem_userDefine2_edit()
        vdlgDlg.ShowDialog()
        vdlgDlg.Dispose()
        mOperation = ""
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        '编辑
        If (Not RecordLookup.ContainsValue("btnEdit")) Then
            MessageBox.Show(AuditLog.FormatRecordText(4, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (dgvDBList.RowCount = 0) Then Exit Sub
        mOperation = "edit"
        Dim vdlgDlg As New frmAuditItem_userDefine2_edit()
        vdlgDlg.ShowDialog()
        vdlgDlg.Dispose()
        mOperation = ""
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        ' The delete right is checked before any row or database access.
        If (Not RecordLookup.ContainsValue("btnDelete")) Then
            MessageBox.Show(AuditLog.FormatRecordText(4, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            If (dgvDBList.RowCount = 0) Then
                MsgBox(AuditLog.FormatRecordText(275, "", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                Exit Sub
            End If

            ' A grid with rows can still have no current row, for example when nothing is
            ' selected, so this is checked separately.
            If (dgvDBList.CurrentRow Is Nothing) Then
                MsgBox(AuditLog.FormatRecordText(270, "", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                Exit Sub
            End If

            '检查被删行是否被其他表使用了。
            Dim tb_item_id As String = dgvDBList.CurrentRow.Cells.Item("item").Value
            ' Only existence matters, so "top 1" is enough; any matching audit_record row blocks
            ' the delete with message 271.
            Dim sqlstr As String = "select top 1 * from audit_record where audit_record.item = ?"
            Dim daTemp As OleDb.OleDbDataAdapter
            Dim dtTemp As DataTable
            daTemp = New OleDb.OleDbDataAdapter(sqlstr, DatabaseModule.OpenUseConn())
            ' OleDb binds ? placeholders by position, so the "@item" name is not used for matching
            ' and only the order counts.
            daTemp.SelectCommand.Parameters.AddWithValue("@item", tb_item_id)
            dtTemp = New DataTable
            daTemp.Fill(dtTemp)
            If dtTemp.Rows.Count > 0 Then
                MsgBox(AuditLog.FormatRecordText(271, tb_item_id, " 已被其他数据使用，不能删除。"), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                Exit Sub
            End If

            ' Answering No cancels before anything is changed in the database.
            If (MsgBox(AuditLog.FormatRecordText(272, tb_item_id, "确定要删除："), MsgBoxStyle.YesNo + MsgBoxStyle.Question, DatabaseModule.Title) = MsgBoxResult.No) Then
                Exit Sub
            End If

            '更新数据库
            sqlstr = "select * from audit_item where item = ?"
            daTemp = New OleDb.OleDbDataAdapter(sqlstr, DatabaseModule.OpenUseConn())
            daTemp.SelectCommand.Parameters.AddWithValue("@item", tb_item_id)
            ' The command builder derives the DELETE statement from this select, which is what
            ' lets Update write the removal.
            Dim cb As New OleDb.OleDbCommandBuilder(daTemp)
            dtTemp = New DataTable

            daTemp.Fill(dtTemp)
            ' If no audit_item row matches, Rows(0) throws and the Catch logs it, leaving
            ' LookupTable unchanged.
            dtTemp.Rows(0).Delete()
            daTemp.Update(dtTemp)
            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(290, tb_item_id, "已被删除。"))

            Dim drArr As Data.DataRow()
            ' Single quotes in the id are doubled so the filter expression stays valid, e.g. ab'c
            ' becomes 'ab''c'.
            drArr = SetupData.LookupTable.Select("item = '" & Replace(tb_item_id, "'", "''") & "'")
            drArr(0).Delete()
            ' AcceptChanges drops the deleted row from the table so it is not kept as a pending
            ' change.
            SetupData.LookupTable.AcceptChanges()

        Catch ex As Exception
            ' A failure at any step stops the later steps, so a database error leaves the
            ' in-memory table untouched.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".CmdDelete_Click", MessageBoxIcon.Hand, False)
        End Try

    End Sub

    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        WorkspaceHelpers.ExportGridToExcel(dgvDBList, Me.Text, 1)
    End Sub

    Private Sub frmAuditorGroup_1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.F1) Then
            Call WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf (e.KeyCode = Keys.F2) Then
            ' F1 opens help and F2 switches the report type through WorkspaceHelpers.
            Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Sets the form and button texts for the current language from WorkspaceHelpers lookups, while
    ''' the title comes from SetupData.GetSecondSetupValue; any error is swallowed, leaving the
    ''' texts already set.
    ''' </summary>
    Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
            WorkspaceHelpers.FormatGridColumns(Me, dgvDBList)
            btnNew.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnNew.Name)
            btnEdit.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnEdit.Name)
            btnDelete.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnDelete.Name)
            btnExportToExcel.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExportToExcel.Name)
            Me.Text = SetupData.GetSecondSetupValue()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Handles both ResizeEnd and grid Scroll, repainting the whole form in either case.
    ''' </summary>
    Private Sub frmAuditItem_userDefine2_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd, dgvDBList.Scroll
        '改变窗体大小，导致重画。
        Me.Refresh()
    End Sub

#Region "设置dgvDBList的显示"
    Private Sub createContextMenuItem(ByVal formname As String, ByVal dgvName As String)
        Try
            Dim i As Int16
            ' Removing index 0 Count times empties the menu; the bound is read once when the loop
            ' starts.
            For i = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            Dim dr As Data.DataRow()
            ' Rows are matched on the form name in 语言代码 and the grid name in 表格名称, one menu item
            ' per row.
            dr = WorkspaceHelpers.LoadedItemTable.Select("[语言代码] = '" & formname & "' AND [表格名称] = '" & dgvName & "'")
            For i = 0 To dr.Length - 1
                Dim toolItem As New ToolStripMenuItem
                toolItem.Name = dr(i).Item("字段名称")
                toolItem.CheckOnClick = True
                toolItem.Checked = dr(i).Item("是否可见")
                ' "English" selects the en-US column, while "Lang001" and any other value fall
                ' back to zh-CN.
                Select Case WorkspaceHelpers.ReportType
                    Case "English"
                        toolItem.Text = dr(i).Item("en-US")
                    Case "Lang001"
                        toolItem.Text = dr(i).Item("zh-CN")
                    Case Else
                        toolItem.Text = dr(i).Item("zh-CN")
                End Select
                ' The Tag keeps the 语言字段 key so the check handler can find this row again.
                toolItem.Tag = dr(i).Item("语言字段")
                AddHandler toolItem.CheckedChanged, AddressOf ToolItemCheckChanged
                ContextMenuDGV.Items.Add(toolItem)
            Next i
        Catch
        End Try
    End Sub

    Private Sub ToolItemCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim toolItem As ToolStripMenuItem
            ' Only the menu items added in createContextMenuItem are wired to this handler, so the
            ' cast holds.
            toolItem = CType(sender, ToolStripMenuItem)
            Dim dr As Data.DataRow()
            dr = WorkspaceHelpers.LoadedItemTable.Select("语言字段 = '" & toolItem.Tag & "'")
            dr(0).Item("是否可见") = toolItem.Checked
            ' The new visibility is saved through ItemAdapter before the row is accepted, and only
            ' then is the column named by the item shown or hidden.
            WorkspaceHelpers.ItemAdapter.Update(WorkspaceHelpers.LoadedItemTable)
            dr(0).AcceptChanges()
            dgvDBList.Columns.Item(toolItem.Name).Visible = toolItem.Checked
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".ToolItemCheckChanged", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub dgvDBList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDBList.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The left edge of the clicked column's visible part plus the click offset gives grid
            ' coordinates; e.g. a column at 150 clicked at X 10 puts the menu at 162.
            Dim sw As Int64 = dgvDBList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            '载入该窗体，该表格的字段可见性选择项目。
            createContextMenuItem(Me.Name, dgvDBList.Name)
            '显示菜单。
            ContextMenuDGV.Show(dgvDBList, sw + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub
    '设置dgvDBList的显示到这里。
#End Region

End Class
