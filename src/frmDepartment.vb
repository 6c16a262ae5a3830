' Lists departments in a grid bound to the shared department table and opens a modal edit dialog
' for new or existing records, setting the public mOperation text before ShowDialog and clearing
' it afterwards. Deleting first checks tbAccounts for references by department name, then deletes
' the tbDepartments row through a command-builder adapter and removes the matching row from the
' in-memory table. Right-clicking a header builds a column-visibility menu from the shared
' column-settings table, and each toggle is saved and applied to the grid. Load adds the form to
' the MDI form list, and FormClosing removes it and saves grid edits and location. Option Compare
' Text makes string comparisons here case-insensitive, including the ReportType cases.
Option Compare Text

Public Class frmDepartment
    ''' <summary>
    ''' Holds the mode text only while the edit dialog is open; each caller resets it to an empty
    ''' string once ShowDialog returns.
    ''' </summary>
    Public mOperation As String

    Private Sub frmDepartment_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)

        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDBList)
        ' Only a normal-state window saves its location, so closing while maximized or minimized
        ' leaves the stored bounds unchanged.
        If Me.WindowState = FormWindowState.Normal Then
            Helpers.WorkspaceHelpers.SaveFormLocation(Me)
        End If
    End Sub

    Private Sub frmDepartment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Helpers.WorkspaceHelpers.DepartmentForm = Me
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        Application.DoEvents()

        ' Any icon load failure is swallowed: a missing file leaves that button and every later
        ' one in this block without an image.
        Try
            btnNew.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\Buttons\New.ico")
            btnEdit.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\Buttons\Edit.ico")
            btnDelete.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\Buttons\Delete.ico")
            btnExportToExcel.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\Buttons\ExportToExcel.bmp")
        Catch
        End Try

        Helpers.WorkspaceHelpers.StyleGridDefault(dgvDBList)
        dgvDBList.RowTemplate.Height = 24
        Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(334, "", ""))
        Application.DoEvents()

        ' The grid binds straight to the shared table, so row changes made to that table, as in
        ' btnDelete_Click, show without rebinding.
        dgvDBList.DataSource = App.Departments.DepartmentData.DepartmentTable
        Application.DoEvents()

        ' Runs after binding so the generated columns exist; ChangeInterfaceLanguage formats them
        ' again.
        Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDBList)

        ChangeInterfaceLanguage()
        Helpers.WorkspaceHelpers.HideWaiting()

        ' Registered last, after setup has finished; FormClosing removes the same entry.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub
    Private Sub dgvDBList_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDBList.CellDoubleClick
        ' With no rows there is nothing to edit, so the dialog is not opened.
        If dgvDBList.RowCount = 0 Then
            Exit Sub
        End If

        mOperation = "Изменить отдел"

        ' ShowDialog blocks until the dialog closes, so mOperation stays set for its whole
        ' lifetime; a modal form is not disposed on close, hence the explicit Dispose.
        Dim c As New frmDepartment_edit
        c.ShowDialog()
        c.Dispose()
        mOperation = ""
    End Sub
    Private Sub dgvDBList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        mOperation = "Новый отдел"
        Dim c As New frmDepartment_edit
        c.ShowDialog()
        c.Dispose()
        mOperation = ""
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If dgvDBList.RowCount = 0 Then
            Exit Sub
        End If

        mOperation = "Изменить отдел"
        Dim c As New frmDepartment_edit
        c.ShowDialog()
        c.Dispose()
        mOperation = ""
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If dgvDBList.RowCount = 0 Then
                MsgBox(Logging.AuditLog.FormatRecordText(275, "", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Exit Sub
            End If

            ' The grid can have rows and still no current row, so both checks are needed before
            ' reading a cell.
            If dgvDBList.CurrentRow Is Nothing Then
                MsgBox(Logging.AuditLog.FormatRecordText(270, "", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Exit Sub
            End If

            ' Check if record is used
            Dim mDName As String = dgvDBList.CurrentRow.Cells("colDepartmentName").Value
            ' The subquery turns the name into department IDs; any tbAccounts row referencing one
            ' of them blocks the delete.
            Dim mCmdText As String = "SELECT DepartmentID FROM tbAccounts WHERE lkpDepartmentID IN (SELECT DepartmentID FROM tbDepartments WHERE DepartmentName=?)"
            Dim da As New OleDb.OleDbDataAdapter(mCmdText, AppConfig.DatabaseModule.OpenUseConn())
            ' OleDb binds "?" markers by position, not by parameter name; If turns a Nothing name
            ' into an empty string.
            da.SelectCommand.Parameters.AddWithValue("@DepartmentName", If(mDName, ""))
            Dim dt As New DataTable
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                MsgBox(Logging.AuditLog.FormatRecordText(271, mDName, ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Exit Sub
            End If

            ' Delete from DB
            If MsgBox(Logging.AuditLog.FormatRecordText(272, mDName, ""), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AppConfig.DatabaseModule.Title) = MsgBoxResult.No Then
                Exit Sub
            End If

            mCmdText = "SELECT * FROM tbDepartments WHERE DepartmentName=?"
            da = New OleDb.OleDbDataAdapter(mCmdText, AppConfig.DatabaseModule.OpenUseConn())
            da.SelectCommand.Parameters.AddWithValue("@DepartmentName", If(mDName, ""))
            ' The command builder derives the DELETE from this SELECT so da.Update can write the
            ' row removal back to the database.
            Dim cb As New OleDb.OleDbCommandBuilder(da)
            dt = New DataTable
            da.Fill(dt)
            ' Only the first row with this name is deleted; if none matched, Rows(0) throws and
            ' the Catch logs the error.
            dt.Rows(0).Delete()
            da.Update(dt)

            Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(290, mDName, ""))

            ' update dt 
            Dim drr As DataRow() = App.Departments.DepartmentData.DepartmentTable.Select("DepartmentName='" & Replace(mDName, "'", "''") & "'")
            drr(0).Delete()
            ' AcceptChanges removes the Deleted row from the table itself instead of leaving it
            ' marked as Deleted.
            App.Departments.DepartmentData.DepartmentTable.AcceptChanges()
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnDelete_Click", MessageBoxIcon.Hand, False)
        End Try
    End Sub
    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        Helpers.WorkspaceHelpers.ExportGridToExcel(dgvDBList, Me.Text, 1)
    End Sub

    Private Sub CreateContextMenu(ByVal mFormName As String, ByVal mGridName As String)
        Try
            ' Clear ContextMenu items 
            Dim iV As Short
            ' Count is read once and index 0 is removed that many times, which empties the menu.
            For iV = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            ' Picks the column-settings rows for this form and grid; each one becomes a checkable
            ' menu item.
            Dim mDrr As DataRow() = Helpers.WorkspaceHelpers.LoadedItemTable.Select("FormName='" & mFormName & "' AND GridName='" & mGridName & "'")
            Dim iT As Short
            For iT = 0 To mDrr.Length - 1
                Dim mStripItem As New ToolStripMenuItem

                mStripItem.Name = mDrr(iT).Item("ColumnName")
                mStripItem.CheckOnClick = True
                mStripItem.Checked = mDrr(iT).Item("IsVisible")
                ' The header text follows ReportType: "eng" and "heb" pick their columns, and any
                ' other value falls back to hdrName.
                Select Case Helpers.WorkspaceHelpers.ReportType
                    Case "eng"
                        mStripItem.Text = mDrr(iT).Item("hdrEngName")
                    Case "heb"
                        mStripItem.Text = mDrr(iT).Item("hdrHebName")
                    Case Else
                        mStripItem.Text = mDrr(iT).Item("hdrName")
                End Select
                ' The Tag keeps the settings row ID so the CheckedChanged handler can find the row
                ' again.
                mStripItem.Tag = mDrr(iT).Item("ID")

                ' The handler is attached after Checked has been set, so the initial value does
                ' not trigger a save.
                AddHandler mStripItem.CheckedChanged, AddressOf mStripItem_CheckedChanged
                ContextMenuDGV.Items.Add(mStripItem)

            Next
        Catch
        End Try
    End Sub
    Private Sub mStripItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' find and update row in table ColumnsData 
            Dim mItem As ToolStripMenuItem = sender
            ' Finds the settings row by the ID stored in the item's Tag.
            Dim drr As DataRow() = Helpers.WorkspaceHelpers.LoadedItemTable.Select("ID=" & mItem.Tag)
            drr(0).Item("IsVisible") = mItem.Checked
            ' The adapter writes the changed IsVisible to the database before the row is accepted
            ' locally.
            Helpers.WorkspaceHelpers.ItemAdapter.Update(Helpers.WorkspaceHelpers.LoadedItemTable)
            drr(0).AcceptChanges()

            ' change grid column visible property
            dgvDBList.Columns(mItem.Name).Visible = mItem.Checked
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".mStripItem_CheckedChanged", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    Private Sub dgvDBList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDBList.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' e.Location is relative to the clicked cell, so the column's left edge is added: a
            ' column starting at 120 with a click at X 15 puts the menu at 137.
            Dim mX As Long = dgvDBList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left

            ' The menu is rebuilt on every right-click so it reflects the current visibility
            ' settings.
            CreateContextMenu(Me.Name, dgvDBList.Name)
            ContextMenuDGV.Show(dgvDBList, mX + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    Private Sub frmDepartment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Public so it can be called again when the language changes; Load calls it once, and any
    ''' failure is swallowed, leaving the earlier texts.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)

            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDBList)
            btnNew.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnNew.Name)
            btnEdit.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnEdit.Name)
            btnDelete.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnDelete.Name)
            btnExportToExcel.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnExportToExcel.Name)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Handles both resize-end and grid scroll; Refresh repaints the child controls, which re-runs
    ''' the CellPainting header drawing.
    ''' </summary>
    Private Sub frmDepartment_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd, dgvDBList.Scroll
        Me.Refresh()
    End Sub
End Class
