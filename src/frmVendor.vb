' Lists the shared Codes table in a grid and lets the user add, edit, delete, export and choose
' which columns are shown. Add and edit set mOperation, open frmVendor_edit modally and clear
' mOperation when the dialog closes. Delete removes the record from the database and then from the
' in-memory Codes table, so the bound grid drops the row. Column visibility is stored in
' WorkspaceHelpers.LoadedItemTable and changed through a context menu on the column headers.
' Option Compare Text makes the string comparisons below, including the Select Case on ReportType,
' ignore case.
Option Compare Text
Public Class frmVendor
    ''' <summary>
    ''' Holds a value only while a frmVendor_edit dialog is open, and is reset to an empty string
    ''' once the dialog is disposed.
    ''' </summary>
    Public mOperation As String
    Private Sub frmVendor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Takes the form off the MDI list first, which undoes the Add made at the end of Load.
        My.Forms.frmMDI.mFormList.Remove(Me)

        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDBList)
        ' The location is saved only in the Normal state, so minimized or maximized bounds are
        ' never stored as the form's position.
        If Me.WindowState = FormWindowState.Normal Then Helpers.WorkspaceHelpers.SaveFormLocation(Me)
    End Sub
    Private Sub frmVendor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Registers this instance globally before anything else, so helpers can reach the form
        ' while it loads.
        Helpers.WorkspaceHelpers.VendorForm = Me
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        Application.DoEvents()

        ' Missing or unreadable image files are ignored and leave the buttons without images
        ' rather than stopping the load.
        Try
            btnNew.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.GetString(702110))
            btnEdit.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.GetString(702172))
            btnDelete.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.GetString(702236))
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.GetString(702304))
        Catch
        End Try

        Helpers.WorkspaceHelpers.StyleGridDefault(dgvDBList)

        dgvDBList.RowTemplate.Height = 24

        Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(353, StringTable.StringTable.GetString(702372), StringTable.StringTable.GetString(702382)))
        Application.DoEvents()

        ' Binds the shared Codes table directly, so removing a row from that table also removes it
        ' from the grid.
        dgvDBList.DataSource = CodeTableLoaderAlt.CodeTableLoaderAlt.Codes

        Application.DoEvents()

        Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDBList)

        ' Runs after the columns are formatted and before the form joins the MDI list, so the form
        ' is registered only once its captions are set.
        ChangeInterfaceLanguage()

        Helpers.WorkspaceHelpers.HideWaiting()

        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub
    Private Sub dgvDBList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDBList.CellDoubleClick
        ' An empty grid opens no dialog.
        If dgvDBList.RowCount = 0 Then Exit Sub
        mOperation = StringTable.StringTable.GetString(702392)

        Dim frm As New frmVendor_edit
        frm.ShowDialog()
        frm.Dispose()

        mOperation = ""
    End Sub
    Private Sub dgvDBList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' The action runs only if the required value is found in Security.RecordLookup; otherwise
        ' a warning is shown and nothing else happens.
        If Not Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(702404)) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(702434), StringTable.StringTable.GetString(702444)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        mOperation = StringTable.StringTable.GetString(702454)

        Dim ff As New frmVendor_edit
        ff.ShowDialog()
        ff.Dispose()

        mOperation = ""
    End Sub
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If Not Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(702464)) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(702494), StringTable.StringTable.GetString(702504)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The permission check comes before the empty-grid check, so a user without rights is
        ' warned even when there is nothing to edit.
        If dgvDBList.RowCount = 0 Then Exit Sub

        mOperation = StringTable.StringTable.GetString(702514)

        Dim ff As New frmVendor_edit
        ff.ShowDialog()
        ff.Dispose()

        mOperation = ""
    End Sub
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Not Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(702526)) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(702556), StringTable.StringTable.GetString(702566)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Any failure in the steps below, including the database calls, is logged through
        ' WriteAuditEntry and the delete stops at that point.
        Try
            If dgvDBList.RowCount = 0 Then
                MsgBox(Logging.AuditLog.FormatRecordText(275, StringTable.StringTable.GetString(702576), StringTable.StringTable.GetString(702586)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Exit Sub
            End If
            If dgvDBList.CurrentRow Is Nothing Then
                MsgBox(Logging.AuditLog.FormatRecordText(270, StringTable.StringTable.GetString(702596), StringTable.StringTable.GetString(702606)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Exit Sub
            End If

            Dim mResult As String

            With dgvDBList
                Dim Sql As String
                mResult = .CurrentRow.Cells(StringTable.StringTable.GetString(702616)).Value
                ' Each single quote is doubled so the value can sit inside a quoted SQL literal;
                ' for example, the value O'Hara becomes O''Hara.
                Dim mSqlValue As String = Replace(mResult, "'", "''")

                Sql = StringTable.StringTable.GetString(702642) & mSqlValue & StringTable.StringTable.GetString(702764)
                Dim daCheck As New OleDb.OleDbDataAdapter(Sql, AppConfig.DatabaseModule.connstr)

                Dim tblCheck As New DataTable
                ' If this query returns one or more rows, the record is not deleted and the user
                ' is told why.
                daCheck.Fill(tblCheck)
                If tblCheck.Rows.Count > 0 Then
                    MsgBox(Logging.AuditLog.FormatRecordText(271, mResult, StringTable.StringTable.GetString(702770)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Exit Sub
                End If

                If MsgBox(Logging.AuditLog.FormatRecordText(272, mResult, StringTable.StringTable.GetString(702780)), MsgBoxStyle.Question + MsgBoxStyle.YesNo, AppConfig.DatabaseModule.Title) = MsgBoxResult.No Then
                    Exit Sub
                End If

                Sql = StringTable.StringTable.GetString(702790) & mSqlValue & StringTable.StringTable.GetString(702878)
                Dim da As New OleDb.OleDbDataAdapter(Sql, AppConfig.DatabaseModule.connstr)
                ' The command builder creates the delete command that da.Update needs, using the
                ' select query given to the adapter.
                Dim cb As New OleDb.OleDbCommandBuilder(da)

                Dim tbl As New DataTable
                da.Fill(tbl)
                ' Only the first returned row is marked for deletion, and Update sends that one
                ' delete to the database.
                tbl.Rows(0).Delete()
                da.Update(tbl)

                Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(290, mResult, StringTable.StringTable.GetString(702884)))

                Dim aFindRow() As DataRow
                ' The same escaped value is used to find the row in the in-memory table so it
                ' matches the database row just deleted.
                aFindRow = CodeTableLoaderAlt.CodeTableLoaderAlt.Codes.Select(StringTable.StringTable.GetString(702894) & mSqlValue & StringTable.StringTable.GetString(702924))

                aFindRow(0).Delete()
                ' AcceptChanges removes the deleted row from Codes for good instead of leaving it
                ' in the Deleted state.
                CodeTableLoaderAlt.CodeTableLoaderAlt.Codes.AcceptChanges()
            End With
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.GetString(702930), MessageBoxIcon.Error, False)
        End Try
    End Sub
    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        Helpers.WorkspaceHelpers.ExportGridToExcel(dgvDBList, Me.Text, 1)
    End Sub
    Private Sub LoadColumnsMenuIntoMainRef(ByVal FormName As String, ByVal DGVname As String)
        Try
            ' Removing index 0 once for each item, based on the count read before the loop starts,
            ' empties the menu before it is rebuilt.
            For zz As Short = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            Dim aFindRow() As DataRow
            aFindRow = Helpers.WorkspaceHelpers.LoadedItemTable.Select(StringTable.StringTable.GetString(702966) & FormName & StringTable.StringTable.GetString(702996) & DGVname & StringTable.StringTable.GetString(703044))

            For w As Short = 0 To aFindRow.Length - 1
                Dim mItem As New ToolStripMenuItem
                mItem.Name = aFindRow(w)(StringTable.StringTable.GetString(703102))
                mItem.CheckOnClick = True
                mItem.Checked = aFindRow(w)(StringTable.StringTable.GetString(703132))

                ' The menu text comes from one of three columns, chosen by the current ReportType.
                Select Case Helpers.WorkspaceHelpers.ReportType
                    Case StringTable.StringTable.GetString(703152)
                        mItem.Text = aFindRow(w)(StringTable.StringTable.GetString(703170))
                    Case StringTable.StringTable.GetString(703206)
                        mItem.Text = aFindRow(w)(StringTable.StringTable.GetString(703232))
                    Case Else
                        mItem.Text = aFindRow(w)(StringTable.StringTable.GetString(703268))
                End Select

                ' The Tag holds the key that HideUnhideColumns uses to find this row again.
                mItem.Tag = aFindRow(w)(StringTable.StringTable.GetString(703304))

                ' A handler is attached to each new item, so a checkbox change saves at once and
                ' shows or hides the column.
                AddHandler mItem.CheckedChanged, AddressOf HideUnhideColumns
                ContextMenuDGV.Items.Add(mItem)
            Next
        Catch
            ' just to keep going
        End Try
    End Sub
    Private Sub HideUnhideColumns(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim mItem As ToolStripMenuItem
            mItem = CType(sender, ToolStripMenuItem)

            Dim aFindRow() As DataRow
            ' The item's Tag is appended to the filter to find the row for this menu item.
            aFindRow = Helpers.WorkspaceHelpers.LoadedItemTable.Select(StringTable.StringTable.GetString(703320) & mItem.Tag)

            aFindRow(0)(StringTable.StringTable.GetString(703338)) = mItem.Checked

            Try
                ' The new setting is written to the database right away through the shared
                ' ItemAdapter.
                Helpers.WorkspaceHelpers.ItemAdapter.Update(Helpers.WorkspaceHelpers.LoadedItemTable)
            Catch
                Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".HideUnhideColumns", MessageBoxIcon.Error, False)
                ' When the save fails, the row is rolled back and the checkbox is reverted with
                ' its handler detached, so the revert does not fire this method again.
                aFindRow(0).RejectChanges()
                RemoveHandler mItem.CheckedChanged, AddressOf HideUnhideColumns
                mItem.Checked = Not mItem.Checked
                AddHandler mItem.CheckedChanged, AddressOf HideUnhideColumns
                Exit Sub
            End Try
            ' The row is marked unchanged only after a successful save, so it is not written
            ' again.
            aFindRow(0).AcceptChanges()

            ' The item's Name is used as the grid column name.
            dgvDBList.Columns(mItem.Name).Visible = mItem.Checked
        Catch
            ' just to keep going
        End Try
    End Sub
    Private Sub dgvDBList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDBList.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The left edge of the column is added to the click position, which is measured inside
            ' the header cell, to place the menu in grid coordinates; for example, a left edge of
            ' 150 and a click at X 20 place the menu at X 172.
            Dim rectangle As Long = Me.dgvDBList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            ' The menu is rebuilt on each right-click, so it shows the current saved state of
            ' LoadedItemTable.
            LoadColumnsMenuIntoMainRef(Me.Name, Me.dgvDBList.Name)
            ContextMenuDGV.Show(dgvDBList, CInt(rectangle + e.Location.X + 2), e.Location.Y + 2)
        End If
    End Sub
    Private Sub frmVendor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub
    ''' <summary>
    ''' Public so the form can be relabelled while it is open; any failure leaves the previous
    ''' captions in place.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDBList)

            ' Each button caption is looked up by the form name and the button name.
            btnNew.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnNew.Name)
            btnEdit.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnEdit.Name)
            btnDelete.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnDelete.Name)
            btnExportToExcel.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnExportToExcel.Name)
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Resize end and grid scroll share one handler, so both repaint the whole form.
    ''' </summary>
    Private Sub frmVendor_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd, dgvDBList.Scroll
        Me.Refresh()
    End Sub
End Class
