' Lists customers in a grid bound to the shared in-memory code table and lets a user with the
' right permission add, edit, delete or export them. Add and edit open the frmCustomer_edit dialog
' modally, after setting mOperation, which is reset when the dialog closes. Delete first checks
' move_accounts for references, asks for confirmation, removes the database row and then drops the
' matching in-memory row so the grid updates. A right click on a column header builds a context
' menu from stored column settings, and toggling an item saves the column's visibility and shows
' or hides it. Option Compare Text makes string comparisons here case-insensitive, including the
' report type cases in GridMenuContext.
Option Compare Text
Option Explicit On

Public Class frmCustomer
    ''' <summary>
    ''' Holds "c" (new) or "u" (edit), the modes frmCustomer_edit reads, only while that dialog is
    ''' open modally. It is cleared to "" as soon as the dialog closes.
    ''' </summary>
    Public mOperation As String

    Private Sub frmCustomer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Undoes the registration made at the end of Load, then stores grid edits and, only in the
        ' Normal state, the window bounds, so maximized or minimized sizes are not kept as the
        ' saved location.
        My.Forms.frmMDI.mFormList.Remove(Me)
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDBList)
        If Me.WindowState = FormWindowState.Normal Then Helpers.WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub frmCustomer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Registers this instance as the shared customer form before anything else runs.
        Helpers.WorkspaceHelpers.CustomerForm = Me

        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        Application.DoEvents()

        ' Missing or unreadable icon files are ignored, and the affected buttons simply show no
        ' image.
        Try
            btnNew.Image = Image.FromFile(Application.StartupPath & "\Resources\New.bmp")
            btnEdit.Image = Image.FromFile(Application.StartupPath & "\Resources\Edit.bmp")
            btnDelete.Image = Image.FromFile(Application.StartupPath & "\Resources\Delete.bmp")
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & "\Resources\Excel.ico")
        Catch : End Try

        Helpers.WorkspaceHelpers.StyleGridDefault(dgvDBList)
        dgvDBList.RowTemplate.Height = 24
        Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(289))
        Application.DoEvents()

        ' The grid is bound directly to the shared Codes table, so deleting a row there later also
        ' removes it from the grid.
        dgvDBList.DataSource = CodeTableLoader.CodeTableLoader.Codes
        Application.DoEvents()

        ' Columns are formatted only after the data source is set, because the bound columns do
        ' not exist before then.
        Call Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDBList)
        Call ChangeInterfaceLanguage()
        Helpers.WorkspaceHelpers.HideWaiting()

        My.Forms.frmMDI.mFormList.Add(Me) ' adiciona el formulario a la lista de formularios activos
    End Sub

    Private Sub dgvDBList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDBList.CellDoubleClick
        ' The permission check comes before the empty-grid check, so a user without permission
        ' gets the message even when there are no rows.
        If Not Security.RecordLookup.ContainsValue("Customers_CHANGE") Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If dgvDBList.RowCount = 0 Then Exit Sub
        mOperation = "u"
        Dim frm As New frmCustomer_edit : frm.ShowDialog() : frm.Dispose()
        mOperation = ""
    End Sub

    Private Sub dgvDBList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If Not Security.RecordLookup.ContainsValue("Customers_NEW") Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        mOperation = "c"
        Dim frm As New frmCustomer_edit : frm.ShowDialog() : frm.Dispose()
        mOperation = ""
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If Not Security.RecordLookup.ContainsValue("Customers_CHANGE") Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If dgvDBList.RowCount = 0 Then Exit Sub

        mOperation = "u"
        Dim frm As New frmCustomer_edit : frm.ShowDialog() : frm.Dispose()
        mOperation = ""
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Each failure from here to the end, whether from the database or the in-memory lookup,
        ' lands in the Catch and is written to the audit log instead of being raised.
        If Not Security.RecordLookup.ContainsValue("Customers_DELETE") Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            If dgvDBList.RowCount = 0 Then
                MsgBox(Logging.AuditLog.FormatRecordText(275), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title) : Exit Sub
            End If
            If dgvDBList.CurrentRow Is Nothing Then
                MsgBox(Logging.AuditLog.FormatRecordText(270), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title) : Exit Sub
            End If

            ' The customer's code, customer_id, as frmCustomer_edit keys customers and the grid rows.
            Dim keyValue As String = dgvDBList.CurrentRow.Cells("customer_id").Value

            ' verifica la integridad referencial antes de eliminar
            Dim sql As String = "select c.id from move_accounts c " & _
                "where c.customer_id = ?"
            Dim dta As New OleDb.OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
            ' A null code is sent as "", so the check and the delete both look up an
            ' empty key.
            dta.SelectCommand.Parameters.AddWithValue("?", If(keyValue, ""))
            Dim DT As New DataTable() : dta.Fill(DT)
            ' Any referencing movement row, even one, blocks the delete and names the customer
            ' code in the message.
            If DT.Rows.Count > 0 Then
                MsgBox(Logging.AuditLog.FormatRecordText(271, keyValue), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Exit Sub
            End If

            ' solicita confirmacion de borrado
            If MsgBox(Logging.AuditLog.FormatRecordText(272, keyValue), MsgBoxStyle.Question + MsgBoxStyle.YesNo, AppConfig.DatabaseModule.Title) = MsgBoxResult.No Then
                Exit Sub
            End If

            ' realiza el borrado
            sql = "select * from customers where customer_id = ?"
            dta = New OleDb.OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
            dta.SelectCommand.Parameters.AddWithValue("?", If(keyValue, ""))
            ' The command builder generates the DELETE command from the select, which is what lets
            ' Update below write the removed row back.
            Dim builder As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(dta)
            DT = New DataTable() : dta.Fill(DT)
            ' If another session has already removed the record, Rows(0) raises, the Catch logs it
            ' and the in-memory table is left unchanged.
            DT.Rows(0).Delete()
            dta.Update(DT)
            ' actualiza la memoria
            Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(290, keyValue))
            ' Single quotes are doubled for the filter, so a code O'Neil becomes 'O''Neil'.
            ' AcceptChanges then drops the deleted row from the table outright rather than leaving
            ' it pending.
            Dim rows() As DataRow = CodeTableLoader.CodeTableLoader.Codes.Select("customer_id = '" & Replace(keyValue, "'", "''") & "'")
            rows(0).Delete() : CodeTableLoader.CodeTableLoader.Codes.AcceptChanges()
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnDelete.Click", MessageBoxIcon.Hand, False)
        End Try
    End Sub

    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        ' Hands the grid and the window title to the shared exporter.
        Helpers.WorkspaceHelpers.ExportGridToExcel(dgvDBList, Me.Text, 1)
    End Sub

    Private Sub GridMenuContext(ByVal pForm As String, ByVal pGrid As String)
        Try
            Dim i As Short
            ' The loop count is read once at the start, so removing index 0 that many times
            ' empties the menu.
            For i = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            ' Only settings rows that match both this form name and this grid name become menu
            ' items.
            Dim rows() As DataRow = Helpers.WorkspaceHelpers.LoadedItemTable.Select("FORM = '" & pForm & "' AND GRID = '" & pGrid & "' ")

            For i = 0 To rows.Length - 1
                Dim menu As New ToolStripMenuItem
                menu.Name = rows(i).Item("FIELD_NAME")
                menu.CheckOnClick = True
                menu.Checked = rows(i).Item("VISIBLE")

                ' ESP and ENG select their own text columns, and any other report type falls back
                ' to the French column.
                Select Case Helpers.WorkspaceHelpers.ReportType
                    Case "ESP" : menu.Text = rows(i).Item("MENU_TEXT_ESP")
                    Case "ENG" : menu.Text = rows(i).Item("MENU_TEXT_ENG")
                    Case Else : menu.Text = rows(i).Item("MENU_TEXT_FRA")
                End Select

                ' The settings row ID is kept in Tag so the handler can find the row again. The
                ' item Name is FIELD_NAME, which must match a grid column name.
                menu.Tag = rows(i).Item("ID")
                ' CheckOnClick toggles Checked, so handling CheckedChanged reacts to every click.
                ' The menu is rebuilt on each right click, so handlers attach only to fresh items.
                AddHandler menu.CheckedChanged, AddressOf ContextMenuDGV_ItemClicked
                ContextMenuDGV.Items.Add(menu)
            Next
        Catch : End Try
    End Sub

    Private Sub ContextMenuDGV_ItemClicked(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim itemClicked As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Dim rows() As DataRow = Helpers.WorkspaceHelpers.LoadedItemTable.Select("ID = " & itemClicked.Tag)
            rows(0).Item("VISIBLE") = itemClicked.Checked
            ' The new visibility is saved to the database before the column is changed.
            ' AcceptChanges marks the row unchanged so the next Update does not send it again.
            Helpers.WorkspaceHelpers.ItemAdapter.Update(Helpers.WorkspaceHelpers.LoadedItemTable) : rows(0).AcceptChanges()
            Me.dgvDBList.Columns.Item(itemClicked.Name).Visible = itemClicked.Checked
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".ContextMenuDGV_ItemClicked", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub dgvDBList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDBList.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' e.Location is relative to the header cell, so the column's displayed left edge is
            ' added. A column starting at 150 clicked at X 30 puts the menu at 182.
            Dim columnLeft As Long = dgvDBList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            GridMenuContext(Me.Name, dgvDBList.Name)
            ContextMenuDGV.Show(dgvDBList, CInt(columnLeft + e.Location.X + 2), e.Location.Y + 2)
        End If
    End Sub

    Private Sub frmCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help file, and F2 switches the report type through a helper that also
        ' closes forms.
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Public so that language changes made elsewhere can relabel this open form. Button captions
    ''' are looked up by form name plus control name, and any lookup failure leaves the remaining
    ''' captions as they were.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            Call Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDBList)

            btnNew.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnNew.Name)
            btnEdit.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnEdit.Name)
            btnDelete.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnDelete.Name)
            btnExportToExcel.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnExportToExcel.Name)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles both grid scrolling and the end of a resize, forcing a full repaint so cells drawn
    ''' through CellPainting are redrawn.
    ''' </summary>
    Private Sub frmCustomer_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDBList.Scroll, Me.ResizeEnd
        Refresh()
    End Sub

End Class
