' Lists the rows of SetupData.SetupTable in dgvDBList and lets the user add, edit or delete a
' record, export the grid, and show or hide columns from a header context menu. Add, edit and
' double-click set the public mOperation field, open frmAuditItem_userDefine1_edit modally, then
' clear the field. Delete checks the database before removing the record there and from the shared
' SetupTable the grid is bound to. Load registers the form in WorkspaceHelpers and the MDI list,
' and FormClosing undoes that and saves grid edits and location. Option Compare Text makes string
' comparisons here, including the Select Case on ReportType, case-insensitive.
Option Compare Text

Imports AppConfig
Imports App.Setup
Imports Helpers
Imports Logging
Imports Security
Imports Status

Public Class frmAuditItem_userDefine1
    ''' <summary>
    ''' Holds a string-table value only while the edit dialog is open and is reset to "" after it
    ''' closes, so outside a dialog it is always empty.
    ''' </summary>
    Public mOperation As String

    Private Sub frmAuditItem_userDefine1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' This reverses the Add at the end of Load.
        My.Forms.frmMDI.mFormList.Remove(Me)
        WorkspaceHelpers.SaveGridEdits(Me, dgvDBList)
        ' Location is saved only in the Normal state, so minimized or maximized bounds are never
        ' stored.
        If Me.WindowState = FormWindowState.Normal Then WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub frmAuditItem_userDefine1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WorkspaceHelpers.AuditItemUserDefine1Form = Me
        WorkspaceHelpers.RestoreFormLocation(Me)
        Application.DoEvents()

        Try
            ' A missing image file throws, and the empty Catch then skips the remaining
            ' assignments, so later buttons keep no image.
            btnNew.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.ConfigDescription(251914))
            btnEdit.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.ConfigDescription(251976))
            btnDelete.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.ConfigDescription(252040))
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.ConfigDescription(252108))

        Catch : End Try

        WorkspaceHelpers.StyleGridDefault(dgvDBList)
        dgvDBList.RowTemplate.Height = 24
        UsageTelemetry.LogUsage(AuditLog.FormatRecordText(334, StringTable.StringTable.ConfigDescription(252176), StringTable.StringTable.ConfigDescription(252186)))
        Application.DoEvents()
        ' The grid binds to the shared SetupTable itself, so the row removal in btnDelete_Click
        ' shows up here without a reload.
        dgvDBList.DataSource = SetupData.SetupTable
        Application.DoEvents()
        ' ChangeInterfaceLanguage calls FormatGridColumns again after applying the language.
        WorkspaceHelpers.FormatGridColumns(Me, dgvDBList) : ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()

        ' Added last, so the MDI list only gains the form once loading has finished.
        My.Forms.frmMDI.mFormList.Add(Me)

    End Sub

    Private Sub dgvDBList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDBList.CellDoubleClick
        ' Unlike btnEdit_Click, this path opens the dialog without checking RecordLookup.
        If dgvDBList.RowCount = 0 Then Exit Sub
        mOperation = StringTable.StringTable.ConfigDescription(252196)
        ' Using disposes the dialog once ShowDialog returns, and mOperation is cleared only after
        ' that.
        Using dlg As New frmAuditItem_userDefine1_edit
            dlg.ShowDialog()
        End Using
        mOperation = ""
    End Sub

    Private Sub dgvDBList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If Not (RecordLookup.ContainsValue(StringTable.StringTable.ConfigDescription(252208))) Then
            MessageBox.Show(AuditLog.FormatRecordText(4, StringTable.StringTable.ConfigDescription(252268), StringTable.StringTable.ConfigDescription(252278)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        mOperation = StringTable.StringTable.ConfigDescription(252288)
        Using dlg As New frmAuditItem_userDefine1_edit
            dlg.ShowDialog()
        End Using
        mOperation = ""
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If Not (RecordLookup.ContainsValue(StringTable.StringTable.ConfigDescription(252298))) Then
            MessageBox.Show(AuditLog.FormatRecordText(4, StringTable.StringTable.ConfigDescription(252358), StringTable.StringTable.ConfigDescription(252368)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The RecordLookup check runs first, so its message appears even when the grid is empty.
        If dgvDBList.RowCount = 0 Then Exit Sub
        mOperation = StringTable.StringTable.ConfigDescription(252378)
        Using dlg As New frmAuditItem_userDefine1_edit
            dlg.ShowDialog()
        End Using
        mOperation = ""
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Not (RecordLookup.ContainsValue(StringTable.StringTable.ConfigDescription(252390))) Then
            MessageBox.Show(AuditLog.FormatRecordText(4, StringTable.StringTable.ConfigDescription(252450), StringTable.StringTable.ConfigDescription(252460)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            If dgvDBList.RowCount = 0 Then
                MsgBox(AuditLog.FormatRecordText(275, StringTable.StringTable.ConfigDescription(252470), StringTable.StringTable.ConfigDescription(252480)), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                Exit Sub
            End If

            If dgvDBList.CurrentRow Is Nothing Then
                MsgBox(AuditLog.FormatRecordText(270, StringTable.StringTable.ConfigDescription(252490), StringTable.StringTable.ConfigDescription(252500)), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                Exit Sub
            End If

            ' The record's value is read from a named cell of the current row and reused in both
            ' queries and the in-memory filter.
            Dim reValue As String = dgvDBList.CurrentRow.Cells(StringTable.StringTable.ConfigDescription(252510)).Value
            ' Single quotes are doubled so the value stays inside a quoted literal, e.g. ab'c
            ' becomes ab''c.
            Dim sqlValue As String = Replace(reValue, "'", "''")

            Dim sqlstr As String
            sqlstr = StringTable.StringTable.ConfigDescription(252542) & sqlValue & StringTable.StringTable.ConfigDescription(252668)

            Dim adp As New OleDb.OleDbDataAdapter(sqlstr, DatabaseModule.OpenUseConn())
            Dim dt As New DataTable

            adp.Fill(dt)

            ' Any row returned by the first query blocks the delete with message 271 before the
            ' user is asked to confirm.
            If dt.Rows.Count > 0 Then
                MsgBox(AuditLog.FormatRecordText(271, reValue, StringTable.StringTable.ConfigDescription(252674)), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                Exit Sub
            End If

            ' Answering No leaves both the database and SetupTable untouched.
            If MsgBox(AuditLog.FormatRecordText(272, reValue, StringTable.StringTable.ConfigDescription(252684)), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, DatabaseModule.Title) = MsgBoxResult.No Then Exit Sub

            sqlstr = StringTable.StringTable.ConfigDescription(252694) & sqlValue & StringTable.StringTable.ConfigDescription(252818)
            adp = New OleDb.OleDbDataAdapter(sqlstr, DatabaseModule.OpenUseConn())
            ' The command builder derives the DELETE statement that adp.Update runs from this
            ' adapter's select, which needs a key column in the result.
            Dim cb As New OleDb.OleDbCommandBuilder(adp)
            dt = New DataTable
            adp.Fill(dt)
            ' If the select returned no row, Rows(0) throws and control goes to the Catch, so
            ' nothing is logged or removed from SetupTable.
            dt.Rows(0).Delete()
            adp.Update(dt)

            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(290, reValue, StringTable.StringTable.ConfigDescription(252824)))

            ' This runs only after the database update succeeded, and filters SetupTable with the
            ' same escaped value.
            Dim drs() As DataRow = SetupData.SetupTable.Select(StringTable.StringTable.ConfigDescription(252834) & sqlValue & StringTable.StringTable.ConfigDescription(252870))
            drs(0).Delete()
            ' AcceptChanges turns the deleted row into a removal, so it leaves the grid and is not
            ' kept as a pending change.
            SetupData.SetupTable.AcceptChanges()

        Catch
            ' Any exception in the delete sequence ends here and is logged without being rethrown.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.ConfigDescription(252876), MessageBoxIcon.Error, False)
        End Try

    End Sub

    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        WorkspaceHelpers.ExportGridToExcel(dgvDBList, Me.Text, 1)
    End Sub

    ''' <summary>
    ''' Rebuilds the column menu from LoadedItemTable rows matched by MenuText and Flag, which the
    ''' caller passes as the form name and grid name.
    ''' </summary>
    Private Sub CreateContextMenuDGV(ByVal MenuText As String, ByVal Flag As String)
        Try
            Dim I As Short
            ' Count is evaluated once, and index 0 is removed on each pass, so the loop runs Count
            ' times and empties the menu.
            For I = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            Dim drs() As DataRow = WorkspaceHelpers.LoadedItemTable.Select(StringTable.StringTable.ConfigDescription(252912) & MenuText & StringTable.StringTable.ConfigDescription(252942) & Flag & StringTable.StringTable.ConfigDescription(252990))

            Dim EasyToolStripMenuItem As ToolStripMenuItem
            For I = 0 To drs.Length - 1
                EasyToolStripMenuItem = New ToolStripMenuItem
                ' Name must match a dgvDBList column name, and Tag holds the row key.
                ' PropertyChanged uses both to find the column and the stored row.
                EasyToolStripMenuItem.Name = drs(I)(StringTable.StringTable.ConfigDescription(253048))
                EasyToolStripMenuItem.CheckOnClick = True
                EasyToolStripMenuItem.Checked = drs(I)(StringTable.StringTable.ConfigDescription(253078))
                ' The row field used for the caption is chosen by WorkspaceHelpers.ReportType,
                ' with a third field for any other value.
                Select Case WorkspaceHelpers.ReportType
                    Case StringTable.StringTable.ConfigDescription(253098)
                        EasyToolStripMenuItem.Text = drs(I)(StringTable.StringTable.ConfigDescription(253116))
                    Case StringTable.StringTable.ConfigDescription(253152)
                        EasyToolStripMenuItem.Text = drs(I)(StringTable.StringTable.ConfigDescription(253178))
                    Case Else
                        EasyToolStripMenuItem.Text = drs(I)(StringTable.StringTable.ConfigDescription(253214))
                End Select
                EasyToolStripMenuItem.Tag = drs(I)(StringTable.StringTable.ConfigDescription(253250))
                ' The items are new on each right-click, so each one gets exactly one handler.
                AddHandler EasyToolStripMenuItem.CheckedChanged, AddressOf PropertyChanged

                ContextMenuDGV.Items.Add(EasyToolStripMenuItem)
            Next

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Runs when a menu item's check changes. It persists the new state, then applies it to the
    ''' grid column.
    ''' </summary>
    Private Sub PropertyChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim EasyToolStripMenuItem As ToolStripMenuItem
            EasyToolStripMenuItem = sender

            ' The filter is built by appending Tag as it stands, so a Tag with no matching row
            ' makes drs(0) throw into the Catch.
            Dim drs() As DataRow = WorkspaceHelpers.LoadedItemTable.Select(StringTable.StringTable.ConfigDescription(253266) & EasyToolStripMenuItem.Tag)
            drs(0)(StringTable.StringTable.ConfigDescription(253284)) = EasyToolStripMenuItem.Checked
            ' The whole LoadedItemTable is sent through ItemAdapter before the row is marked
            ' unchanged.
            WorkspaceHelpers.ItemAdapter.Update(WorkspaceHelpers.LoadedItemTable)
            drs(0).AcceptChanges()

            ' A Name that matches no grid column throws here after the stored value has already
            ' been saved.
            dgvDBList.Columns(EasyToolStripMenuItem.Name).Visible = EasyToolStripMenuItem.Checked
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".PropertyChanged", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub dgvDBList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDBList.ColumnHeaderMouseClick
        If e.Button = MouseButtons.Right Then
            ' The column's left edge plus the click offset within the header gives a position
            ' relative to the grid. The +2 shifts the menu just off the pointer.
            Dim MenuX As Long = dgvDBList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            CreateContextMenuDGV(Me.Name, dgvDBList.Name)
            ContextMenuDGV.Show(dgvDBList, MenuX + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    Private Sub frmAuditItem_userDefine1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 goes through WorkspaceHelpers, which toggles the report type and closes forms.
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Public so language changes can be applied from outside. Any failure is swallowed, leaving
    ''' earlier captions as they were.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
            WorkspaceHelpers.FormatGridColumns(Me, dgvDBList)

            ' Each caption is looked up by form name and button name.
            btnNew.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnNew.Name)
            btnEdit.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnEdit.Name)
            btnDelete.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnDelete.Name)
            btnExportToExcel.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExportToExcel.Name)

            Me.Text = SetupData.GetSetupValue()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A full repaint after resizing or scrolling redraws the header cells that CellPainting draws
    ''' through WorkspaceHelpers.PaintGridHeader.
    ''' </summary>
    Private Sub frmAuditItem_userDefine1_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd, dgvDBList.Scroll
        Me.Refresh()
    End Sub

End Class
