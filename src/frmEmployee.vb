' Lists employee records from the shared PageData.PageTable in a grid and manages them through a
' modal edit form and a guarded delete. Load registers the form with WorkspaceHelpers and the MDI
' parent's form list, then restores its layout, styles and binds the grid, and applies captions
' for the current language; closing undoes the registration and saves layout. Delete first checks
' dmdt for rows using the selected code, asks for confirmation, and removes the row from dm_nv in
' the database and then from the in-memory page table. Right-clicking a column header builds a
' checkable menu from WorkspaceHelpers.LoadedItemTable that shows or hides grid columns and writes
' each choice back.
Option Compare Text
Imports System.Data.OleDb
Imports Helpers
Imports Logging
Imports Status
Imports Security
Imports AppConfig
Imports App.Pages
Public Class frmEmployee
    ''' <summary>
    ''' Public field set to an empty string just before and just after every edit dialog this form
    ''' opens, so it is empty whenever no dialog is running.
    ''' </summary>
    Public mOperation As String

    Private Sub frmEmployee_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Removes the entry that Load adds as its last step.
        My.Forms.frmMDI.mFormList.Remove(Me)

        'Save DGV Layout
        WorkspaceHelpers.SaveGridEdits(Me, dgvDBList)

        'Save System Layout
        If Me.WindowState = FormWindowState.Normal Then
            ' Position is stored only in the normal state, so maximized or minimized bounds never
            ' overwrite the saved location.
            WorkspaceHelpers.SaveFormLocation(Me)
        End If
    End Sub

    Private Sub frmEmployee_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '--- Khai báo Form hien hành
        WorkspaceHelpers.EmployeeForm = Me
        WorkspaceHelpers.RestoreFormLocation(Me)
        ' Lets pending messages run after the restored bounds are applied, before the slower grid
        ' work.
        Application.DoEvents()

        ' A missing or unreadable icon file raises an exception here that is swallowed, and the
        ' remaining icons in the block are skipped.
        Try
            Me.btnNew.Image = Image.FromFile(Application.StartupPath & "\Icons\new.ico")
            Me.btnEdit.Image = Image.FromFile(Application.StartupPath & "\Icons\edit.ico")
            Me.btnDelete.Image = Image.FromFile(Application.StartupPath & "\Icons\delete.ico")
            Me.btnExportToExcel.Image = Image.FromFile(Application.StartupPath & "\Icons\export_to_excel.ico")
        Catch ex As Exception
        End Try

        '--- Format lai Grid
        WorkspaceHelpers.StyleGridDefault(dgvDBList)
        dgvDBList.RowTemplate.Height = 24

        ' Records that the form was opened, using record text 294.
        UsageTelemetry.LogUsage(AuditLog.FormatRecordText(294, "", ""))
        Application.DoEvents()

        '---
        dgvDBList.DataSource = PageData.PageTable

        '---
        Application.DoEvents()
        ' Runs after the DataSource is set, because the grid's columns exist only once it is
        ' bound.
        WorkspaceHelpers.FormatGridColumns(Me, dgvDBList)

        '--- Set Language
        ChangeInterfaceLanguage()

        '-----
        WorkspaceHelpers.HideWaiting()

        ' The form joins the MDI list only after the rest of Load has finished.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    ''' <summary>
    ''' Double-click opens the same dialog as Edit but skips the RecordLookup check.
    ''' </summary>
    Private Sub dgvDBList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDBList.CellDoubleClick
        If dgvDBList.RowCount = 0 Then Exit Sub
        mOperation = ""
        Dim f As New frmEmployee_edit
        f.ShowDialog()
        f.Dispose()
        mOperation = ""
    End Sub

    Private Sub dgvDBList_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        Call WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' If RecordLookup holds no empty-string value, message 4 is shown and nothing opens; Edit
        ' and Delete use the same guard.
        If Not RecordLookup.ContainsValue("") Then
            MessageBox.Show(AuditLog.FormatRecordText(4, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        mOperation = ""
        Dim f As New frmEmployee_edit
        f.ShowDialog()
        f.Dispose()
        mOperation = ""
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If Not RecordLookup.ContainsValue("") Then
            MessageBox.Show(AuditLog.FormatRecordText(4, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The RecordLookup guard runs before the empty-grid check, so an empty grid can still show
        ' message 4.
        If dgvDBList.RowCount = 0 Then Exit Sub

        mOperation = ""
        Dim f As New frmEmployee_edit
        f.ShowDialog()
        f.Dispose()
        mOperation = ""
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Not RecordLookup.ContainsValue("") Then
            MessageBox.Show(AuditLog.FormatRecordText(4, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            ' An empty grid shows message 275; a grid with rows but no current row shows message
            ' 270.
            If dgvDBList.RowCount = 0 Then
                MsgBox(AuditLog.FormatRecordText(275, "", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                Exit Sub
            End If

            '---
            If dgvDBList.CurrentRow Is Nothing Then
                MsgBox(AuditLog.FormatRecordText(270, "", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                Exit Sub
            End If

            '---
            Dim mObjectCode As String

            ' The coitem cell may be Nothing; every later use substitutes an empty string.
            mObjectCode = dgvDBList.CurrentRow.Cells("coitem").Value

            '------Kiem tra trong bang phat sinh xem co du lieu hay chua
            '---
            Dim L_SQL As String
            ' OleDb binds ? placeholders by position, so the parameter name below is only a label.
            L_SQL = "select * from dmdt  where coitem = ?"
            Dim adp As New OleDbDataAdapter(L_SQL, DatabaseModule.OpenUseConn())
            adp.SelectCommand.Parameters.AddWithValue("@coitem", If(mObjectCode, ""))
            Dim dtb As New DataTable
            adp.Fill(dtb)

            ' Any referencing row in dmdt blocks the delete and names the code in message 271.
            If dtb.Rows.Count > 0 Then
                MsgBox(AuditLog.FormatRecordText(271, mObjectCode, ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                Exit Sub
            End If
            '---

            If MsgBox(AuditLog.FormatRecordText(272, mObjectCode, ""), vbYesNo + vbQuestion, DatabaseModule.Title) = vbNo Then Exit Sub

            L_SQL = "select * from dm_nv  where ma_nv = ?"
            adp = New OleDbDataAdapter(L_SQL, DatabaseModule.OpenUseConn())
            adp.SelectCommand.Parameters.AddWithValue("@ma_nv", If(mObjectCode, ""))
            ' The command builder derives the DELETE statement from this single-table SELECT, so
            ' the query must keep returning the key column.
            Dim cmb As OleDbCommandBuilder = New OleDbCommandBuilder(adp)
            dtb = New DataTable
            adp.Fill(dtb)
            ' When no dm_nv row matches, Rows(0) throws and the Catch below writes the audit entry
            ' instead.
            dtb.Rows(0).Delete()
            adp.Update(dtb)

            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(290, mObjectCode, ""))
            '---
            Dim drDeleted() As DataRow
            ' Quotes are doubled for the filter expression, e.g. O'Neil becomes 'O''Neil'.
            drDeleted = PageData.PageTable.Select("coitem = '" & If(mObjectCode, "").Replace("'", "''") & "'")
            drDeleted(0).Delete()
            ' AcceptChanges drops the deleted row from the page table, so the bound grid no longer
            ' shows it.
            PageData.PageTable.AcceptChanges()

        Catch ex As Exception
            ' Any failure in the delete path ends here, tagged with the form name plus
            ' ".DeleteMethod".
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".DeleteMethod", MessageBoxIcon.Hand, False)
        End Try
    End Sub

    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        WorkspaceHelpers.ExportGridToExcel(dgvDBList, Me.Text, 1)
    End Sub

#Region "Context Menu"
    Private Sub AddCheckedListBoxToContextMenu(ByVal pFormName As String, ByVal pDataGridViewName As String)
        Try
            '-> Clear tat ca cac menu hien tai
            Dim Ix As Int16

            ' Count is read once at the start and item 0 is removed that many times, so the menu
            ' ends empty.
            For Ix = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next Ix

            '-> Them thanh phan
            Dim dr() As DataRow
            ' Rows are picked by form and grid name, joined into the filter text as given.
            dr = WorkspaceHelpers.LoadedItemTable.Select("form_code = '" & pFormName & "' and grid_code = '" & pDataGridViewName & "'")

            For Ix = 0 To dr.Length - 1
                Dim tsmItem As New ToolStripMenuItem()
                tsmItem.Name = CStr(dr(Ix)(""))
                tsmItem.CheckOnClick = True
                tsmItem.Checked = CBool(dr(Ix)(""))

                ' All three branches read the same column, so ReportType does not change the
                ' caption.
                Select Case WorkspaceHelpers.ReportType
                    Case "TCVN"
                        tsmItem.Text = CStr(dr(Ix)(""))
                    Case "UNI"
                        tsmItem.Text = CStr(dr(Ix)(""))
                    Case Else
                        tsmItem.Text = CStr(dr(Ix)(""))
                End Select

                ' The Tag holds the row's seq value, which the CheckedChanged handler uses to find
                ' this row again.
                tsmItem.Tag = dr(Ix)("")
                ' Items are rebuilt on every header right-click, so each new item gets its own
                ' handler.
                AddHandler tsmItem.CheckedChanged, New EventHandler(AddressOf CheckedListBoxCtrlInRuntime_CheckedChanged)
                ContextMenuDGV.Items.Add(tsmItem)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CheckedListBoxCtrlInRuntime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim ChkBox As ToolStripMenuItem
            ChkBox = CType(sender, System.Windows.Forms.ToolStripMenuItem)
            Dim Dr() As DataRow
            ' The seq value is joined unquoted, so the filter compares it as a number.
            Dr = WorkspaceHelpers.LoadedItemTable.Select("seq = " & ChkBox.Tag)
            Dr(0)("") = ChkBox.Checked
            ' The menu item's Name must match a grid column name; otherwise this throws and the
            ' message box below reports it.
            dgvDBList.Columns(ChkBox.Name).Visible = ChkBox.Checked
            ' Writes the changed visibility flag back through the shared item adapter.
            WorkspaceHelpers.ItemAdapter.Update(WorkspaceHelpers.LoadedItemTable)
            Dr(0).AcceptChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub dgvDoiTuong_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDBList.ColumnHeaderMouseClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim headerLocation As Long
            ' The menu opens at the header's left edge plus the click offset, e.g. a header
            ' starting at 150 clicked at x 20 opens the menu at 172.
            headerLocation = dgvDBList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left

            '-> Set Context Menu
            AddCheckedListBoxToContextMenu(Me.Name, dgvDBList.Name)
            ContextMenuDGV.Show(dgvDBList, headerLocation + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub
#End Region

    Private Sub frmEmployee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help file; F2 calls ToggleReportTypeAndCloseForms.
        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Called at the end of Load; any error while applying captions is swallowed, so unchanged
    ''' captions stay as they were.
    ''' </summary>
    Sub ChangeInterfaceLanguage()
        Try
            'Change form interface language to current mode
            WorkspaceHelpers.ApplyFormLanguage(Me)

            '-> Change DGV Header
            WorkspaceHelpers.FormatGridColumns(Me, dgvDBList)

            '-> Change Menu Caption
            btnNew.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnNew.Name)
            ' Each caption is looked up by the form name paired with the button name.
            btnEdit.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnEdit.Name)
            btnDelete.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnDelete.Name)
            btnExportToExcel.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExportToExcel.Name)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmEmployee_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd, dgvDBList.Scroll
        ' Repaints the whole form after a resize or a grid scroll, so the custom-painted headers
        ' are redrawn.
        Me.Refresh()
    End Sub
End Class
