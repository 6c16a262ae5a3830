Option Compare Text
Imports System.Data.OleDb
Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging
Imports Security
Imports Status
Imports Text2
Imports Tracking
''' <summary>
''' Lists the codes of the selected code class, either as a tree (class 0) or as a filtered grid
''' (classes 1 to 6), and opens the view, edit, create, delete and default-code dialogs for the
''' selected code.
''' </summary>
Public Class frmGLCode
    ''' <summary>
    ''' Running count of nodes added by AddChildNodes during one LoadCodeTree call; LoadCodeTree
    ''' resets it to 0, and AddChildNodes checks it against 10000.
    ''' </summary>
    Dim xRecordCount As Integer
    ''' <summary>
    ''' Holds the selected class as a string, so the integer initializer becomes "0". The Select
    ''' Case blocks compare it with numeric cases, so VB converts it to a number: "3" matches Case 1
    ''' to 6 and "0" matches Case 0.
    ''' </summary>
    Dim xCodeClass As String = 0
    ''' <summary>
    ''' Handed to frmGLCode_edit together with mstrCode: the button handlers set both just before
    ''' ShowDialog and reset them to empty afterwards, so they hold values only while that dialog is
    ''' open.
    ''' </summary>
    Public CurrentOperation As String = ""
    Public mstrCode As String = ""
	''' <summary>
	''' Both the button and the label close the form, which runs the FormClosing handler below.
	''' </summary>
	Private Sub btn_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
	End Sub
    ''' <summary>
    ''' Unregisters the form from the MDI parent's list, then persists the grid edits and, in some
    ''' cases, the window location.
    ''' </summary>
    Private Sub frmGLCode_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
        WorkspaceHelpers.SaveGridEdits(Me, dgvAccountCode)
        ' The location is saved only in the Normal state, so a maximized or minimized window is
        ' not recorded as the saved location.
        If Me.WindowState = FormWindowState.Normal Then WorkspaceHelpers.SaveFormLocation(Me)
    End Sub
    Private Sub frmAccountCode_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Publishes this instance through WorkspaceHelpers.GlCodeForm.
        WorkspaceHelpers.GlCodeForm = Me
        WorkspaceHelpers.RestoreFormLocation(Me)
        ' DoEvents lets the restored position take effect before the loading below.
        System.Windows.Forms.Application.DoEvents()
        'load cross button
        Try
            btnCancel.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.GetString(310446))
        Catch
        End Try
        Call LoadCodeClassButtons()
        ' Checking the class 0 button raises CheckedChanged, which sets xCodeClass and builds the
        ' first view. This relies on the button starting unchecked, because setting Checked to its
        ' current value raises no event.
        btnCodeClass0.Checked = True
        Call ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()

        ' The form joins the MDI list only after loading has finished; FormClosing removes it
        ' again.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub
    ''' <summary>
    ''' One handler serves all seven class buttons. It runs both for the button being unchecked and
    ''' for the one being checked, so only the newly checked button triggers a reload.
    ''' </summary>
    Private Sub btnCodeClass_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCodeClass0.CheckedChanged, btnCodeClass1.CheckedChanged, btnCodeClass2.CheckedChanged, btnCodeClass3.CheckedChanged, btnCodeClass4.CheckedChanged, btnCodeClass5.CheckedChanged, btnCodeClass6.CheckedChanged
        Dim rdo As RadioButton = CType(sender, RadioButton)
        If rdo.Checked = True Then
            ' The class number comes from the end of the button's name, so the button names must
            ' end in their digit 0 to 6.
            Me.xCodeClass = TextHelper.Right(rdo.Name, 1)
            Call RefreshCodeView()
        End If
    End Sub
    ''' <summary>
    ''' For each class from 1 to 6, shows and captions a class button when DatabaseHelper.CodeTable
    ''' has a row for that class, and hides the button otherwise. Class 0 is never touched here and
    ''' stays as the designer left it.
    ''' </summary>
    Private Sub LoadCodeClassButtons()
        Dim xCount As Integer = 1
        Do While xCount <= 6
            ' The filter is fixed text followed by xCount. When several rows match, only the first
            ' one supplies the caption.
            Dim rows() As Data.DataRow = DatabaseHelper.CodeTable.Select(StringTable.StringTable.GetString(310502) & xCount)
            If rows.Length > 0 Then
                ' Controls are found by a name prefix plus the class number, so renaming a button
                ' breaks this lookup.
                Me.Controls(StringTable.StringTable.GetString(310536) & xCount).Visible = True
                Me.Controls(StringTable.StringTable.GetString(310564) & xCount).Text = ImeHelper.ToStringOrEmpty(rows(0).Item(StringTable.StringTable.GetString(310592)))
            Else
                Me.Controls(StringTable.StringTable.GetString(310620) & xCount).Visible = False
            End If
            xCount += 1
        Loop
    End Sub
    ''' <summary>
    ''' Switches between the tree for class 0 and the grid for classes 1 to 6; export is enabled
    ''' only for the grid. A value outside 0 to 6 matches no case and leaves the view as it was.
    ''' </summary>
    Private Sub RefreshCodeView()
        Select Case Me.xCodeClass
            Case 0
                LoadCodeTree()
                TreeAccountCode.Visible = True
                dgvAccountCode.Visible = False
                btnExportExcel.Enabled = False
            Case 1, 2, 3, 4, 5, 6
                LoadCodeGrid()
                TreeAccountCode.Visible = False
                dgvAccountCode.Visible = True
                btnExportExcel.Enabled = True
        End Select
    End Sub
	''' <summary>
	''' Reloads the current view and then, if strCode is non-empty, moves the selection to that
	''' code; passing "" only reloads. The delete handler uses this to land on the code returned by
	''' GetCodeAtLevel.
	''' </summary>
	Public Sub RefreshFindFocusCode(ByVal strCode As String)
		Select Case Me.xCodeClass
            Case 0
                LoadCodeTree()
                If strCode.Length > 0 Then FindTreeCode(strCode)
            Case 1, 2, 3, 4, 5, 6
                LoadCodeGrid()
                If strCode.Length > 0 Then FindGridCode(strCode)
        End Select
	End Sub
    ''' <summary>
    ''' Builds the whole tree from the cached tables in two passes. The first pass adds one navy
    ''' root per row of CodeTable. The second pass adds the matching LookupTable rows under each
    ''' root, and AddChildNodes fills out each of those recursively.
    ''' </summary>
    Private Sub LoadCodeTree()
        Try
            WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(310648))
            Me.TreeAccountCode.Nodes.Clear()
			' Reset before the recursion, so the 10000 check applies to this load only and not
			' across loads.
			xRecordCount = 0
            Dim trCodeClass As System.Windows.Forms.TreeNode
            For Each dr As DataRow In DatabaseHelper.CodeTable.Rows
                trCodeClass = New TreeNode
                ' The root's Tag is the value that the second pass puts into its LookupTable
                ' filter.
                trCodeClass.Tag = dr.Item(StringTable.StringTable.GetString(310676))
                trCodeClass.Text = StringTable.StringTable.GetString(310708) & dr.Item(StringTable.StringTable.GetString(310714))
                trCodeClass.BackColor = System.Drawing.Color.Navy
                trCodeClass.ForeColor = System.Drawing.Color.White
                Me.TreeAccountCode.Nodes.Add(trCodeClass)
            Next

            Dim dr1() As DataRow
            Dim tr1 As TreeNode
            For Each tr As TreeNode In Me.TreeAccountCode.Nodes
                ' The filter is fixed text around the root's Tag. Every row it returns becomes a
                ' direct child, without the level check that AddChildNodes applies.
                dr1 = DatabaseHelper.LookupTable.Select(StringTable.StringTable.GetString(310742) & tr.Tag & StringTable.StringTable.GetString(310776))
                For i As Integer = 0 To dr1.Length - 1
                    tr1 = New TreeNode
                    tr1.Tag = dr1(i).Item(StringTable.StringTable.GetString(310810))
                    tr1.Text = dr1(i).Item(StringTable.StringTable.GetString(310828)) & StringTable.StringTable.GetString(310846) & dr1(i).Item(StringTable.StringTable.GetString(310852))
                    ' Colour rule shared with AddChildNodes: both flags true gives green, first
                    ' true and second false gives blue, and any other combination keeps the
                    ' default colour.
                    If dr1(i).Item(StringTable.StringTable.GetString(310878)) = True AndAlso dr1(i).Item(StringTable.StringTable.GetString(310890)) = True Then
                        tr1.ForeColor = System.Drawing.Color.Green
                    ElseIf dr1(i).Item(StringTable.StringTable.GetString(310912)) = True AndAlso dr1(i).Item(StringTable.StringTable.GetString(310924)) = False Then
                        tr1.ForeColor = System.Drawing.Color.Blue
                    End If
                    tr.Nodes.Add(tr1)
                    AddChildNodes(tr1)

                Next
                ' Roots are expanded; deeper nodes stay collapsed.
                tr.Expand()
            Next
            ' Selecting the first root raises AfterSelect, which opens the balance dialog for that
            ' root's Tag.
            If Me.TreeAccountCode.Nodes.Count > 0 Then Me.TreeAccountCode.SelectedNode = Me.TreeAccountCode.Nodes(0)
            WorkspaceHelpers.HideWaiting()
        Catch
            ' On any error the tree stays as far as it was built and the error is written to the
            ' audit log.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".LoadCodeTree", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    ''' <summary>
    ''' Recursively adds the children of tr. The Select returns candidate rows using a filter built
    ''' from the parent's Tag. The loop then keeps only rows that are not the parent itself and
    ''' whose level, per GetLookupLevel, is exactly one deeper. For example, a level 2 parent takes
    ''' only level 3 rows, and each of those then collects its own level 4 rows.
    ''' </summary>
    Private Sub AddChildNodes(ByVal tr As System.Windows.Forms.TreeNode)
        Dim drs() As Data.DataRow = DatabaseHelper.LookupTable.Select(StringTable.StringTable.GetString(310946) & tr.Tag & StringTable.StringTable.GetString(310978))
        Dim tr1 As TreeNode
        For i As Integer = 0 To drs.Length - 1
            ' Excluding the parent's own row keeps a node from being added beneath itself and
            ' recursed into again.
            If drs(i).Item(StringTable.StringTable.GetString(310986)) <> tr.Tag AndAlso drs(i).Item(StringTable.StringTable.GetString(311004)) = DatabaseHelper.GetLookupLevel(tr.Tag) + 1 Then
                tr1 = New TreeNode
                tr1.Tag = drs(i).Item(StringTable.StringTable.GetString(311024))
                tr1.Text = drs(i).Item(StringTable.StringTable.GetString(311042)) & StringTable.StringTable.GetString(311060) & drs(i).Item(StringTable.StringTable.GetString(311066))
                If drs(i).Item(StringTable.StringTable.GetString(311092)) = True AndAlso drs(i).Item(StringTable.StringTable.GetString(311104)) = True Then
                    tr1.ForeColor = System.Drawing.Color.Green
                ElseIf drs(i).Item(StringTable.StringTable.GetString(311126)) = True AndAlso drs(i).Item(StringTable.StringTable.GetString(311138)) = False Then
                    tr1.ForeColor = System.Drawing.Color.Blue
                End If
                tr.Nodes.Add(tr1)
                AddChildNodes(tr1)
                ' Only nodes added here are counted; the first level added in LoadCodeTree does
                ' not raise the count.
                xRecordCount += 1
                If xRecordCount > 10000 Then
                    ' Exit Sub leaves only this call; the callers further up the recursion resume
                    ' their own loops.
                    Exit Sub
                End If
            End If
        Next
        Exit Sub
    End Sub
    ''' <summary>
    ''' Searches every root's subtree for strCode. If the search throws, the first root is selected
    ''' instead, and if that also fails the error is dropped.
    ''' </summary>
    Private Sub FindTreeCode(ByVal strCode As String)
        Try
            For Each tr As TreeNode In Me.TreeAccountCode.Nodes
                FindTreeCodeInNode(tr, strCode)
            Next
        Catch
            Try
                Me.TreeAccountCode.SelectedNode = Me.TreeAccountCode.Nodes(0)
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Depth-first search of tr's descendants. tr itself is never compared, so a root node cannot
    ''' be found this way.
    ''' </summary>
    Private Sub FindTreeCodeInNode(ByVal tr As System.Windows.Forms.TreeNode, ByVal strCode As String)
        For Each tr1 As TreeNode In tr.Nodes
            ' Tag is an Object, so this is a late-bound comparison, and under Option Compare Text
            ' the string comparison ignores case.
            If tr1.Tag = strCode Then
                Me.TreeAccountCode.SelectedNode = tr1
                ' Exit Sub ends only this level's loop. After a match deeper down, control returns
                ' to the parent level, which keeps searching its remaining siblings.
                Exit Sub
            Else
                FindTreeCodeInNode(tr1, strCode)
            End If
        Next

        Exit Sub
    End Sub
    ''' <summary>
    ''' Binds the grid to the shared LookupTable through a new BindingSource whose filter is fixed
    ''' text followed by the class number, so the grid shows a filtered view of the cached rows.
    ''' </summary>
    Private Sub LoadCodeGrid()
        Dim bds As New BindingSource
        bds.DataSource = DatabaseHelper.LookupTable
        bds.Filter = StringTable.StringTable.GetString(311160) & xCodeClass
        Me.dgvAccountCode.DataSource = bds

        ' Styling and column formatting are reapplied after every rebind.
        WorkspaceHelpers.StyleGridDefault(dgvAccountCode)
        WorkspaceHelpers.FormatGridColumns(Me, Me.dgvAccountCode)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Makes the row whose code cell equals strCode current. The loop does not stop at a match, so
    ''' if several rows matched, the last one wins. Any exception, such as a cell that cannot be
    ''' made current, silently ends the search.
    ''' </summary>
    Private Sub FindGridCode(ByVal strCode As String)
        Try
            For Each row As DataGridViewRow In Me.dgvAccountCode.Rows
                If row.Cells(StringTable.StringTable.GetString(311194)).Value = strCode Then
                    Me.dgvAccountCode.CurrentCell = row.Cells(StringTable.StringTable.GetString(311212))
                End If
            Next
        Catch
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Passes the grid and the form caption to the export helper; the button is enabled only in
    ''' grid mode (see RefreshCodeView).
    ''' </summary>
    Private Sub btnExportExcel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExportExcel.Click
		WorkspaceHelpers.ExportGridToExcel(Me.dgvAccountCode, Me.Text, 1)
    End Sub
    ''' <summary>
    ''' All painting for the grid's cells is delegated to WorkspaceHelpers.PaintGridHeader.
    ''' </summary>
    Private Sub dgvAccountCode_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvAccountCode.CellPainting
		WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    ''' <summary>
    ''' Rebuilds the column context menu from the rows of WorkspaceHelpers.LoadedItemTable selected
    ''' by this form and grid name. For each item, the Name is a grid column name, the check state
    ''' is the stored visibility, the caption depends on WorkspaceHelpers.ReportType, and the Tag is
    ''' the key used to find the row again. Any error leaves the menu as far as it was built.
    ''' </summary>
    Private Sub LoadColumnMenu(ByVal sFormName As String, ByVal sGridName As String)
        Try
            ' Removing index 0 as many times as there were items empties the menu. The upper bound
            ' is fixed when the loop starts, so the shrinking collection does not shorten the
            ' loop.
            For i As Int16 = 0 To Me.ContextMenudgv.Items.Count - 1
                Me.ContextMenudgv.Items.RemoveAt(0)
            Next
            Dim drs() As DataRow = WorkspaceHelpers.LoadedItemTable.Select(StringTable.StringTable.GetString(311230) & sFormName & StringTable.StringTable.GetString(311260) & sGridName & StringTable.StringTable.GetString(311308))
            For i As Int16 = 0 To drs.Length - 1
                Dim obj As New ToolStripMenuItem
                obj.Name = drs(i).Item(StringTable.StringTable.GetString(311366))
                obj.CheckOnClick = True
                ' Checked is set before the handler is attached, so building the menu writes
                ' nothing back.
                obj.Checked = drs(i).Item(StringTable.StringTable.GetString(311396))
                ' Three caption columns: two for specific ReportType values and a fallback for any
                ' other value.
                Select Case WorkspaceHelpers.ReportType
                    Case StringTable.StringTable.GetString(311416)
                        obj.Text = drs(i).Item(StringTable.StringTable.GetString(311434))
                    Case StringTable.StringTable.GetString(311470)
                        obj.Text = drs(i).Item(StringTable.StringTable.GetString(311496))
                    Case Else
                        obj.Text = drs(i).Item(StringTable.StringTable.GetString(311532))
                End Select
                obj.Tag = drs(i).Item(StringTable.StringTable.GetString(311568))
                AddHandler obj.CheckedChanged, AddressOf ColumnMenuItem_CheckedChanged
                Me.ContextMenudgv.Items.Add(obj)
            Next
            Exit Sub
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Persists and applies a column's visibility. It finds the item's row by its Tag, writes the
    ''' new check state, saves through WorkspaceHelpers.ItemAdapter, and then shows or hides the
    ''' grid column named by the item's Name.
    ''' </summary>
    Private Sub ColumnMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim obj As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Dim dr() As DataRow = WorkspaceHelpers.LoadedItemTable.Select(StringTable.StringTable.GetString(311584) & obj.Tag)
            dr(0).Item(StringTable.StringTable.GetString(311602)) = obj.Checked
            ' Saving comes before the grid change, so if the update throws, the column keeps its
            ' old visibility and the error is logged. A Tag with no matching row makes dr(0) throw
            ' and is logged the same way.
            WorkspaceHelpers.ItemAdapter.Update(WorkspaceHelpers.LoadedItemTable)
            dr(0).AcceptChanges()
            Me.dgvAccountCode.Columns(obj.Name).Visible = obj.Checked
            Exit Sub
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".ColumnMenuItem_CheckedChanged", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    ''' <summary>
    ''' Handles right-clicks on column headers only. The menu is rebuilt each time, so it reflects
    ''' the stored state.
    ''' </summary>
    Private Sub dgvAccountCode_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvAccountCode.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The mouse location is relative to the clicked header cell, so the column's left edge
            ' is added to place the menu in grid coordinates. For example, a column starting at
            ' 150 clicked at X 20 shows the menu at 172.
            Dim iColumnHeaderHeight As Long = Me.dgvAccountCode.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            Me.LoadColumnMenu(Me.Name, Me.dgvAccountCode.Name)
            Me.ContextMenudgv.Show(Me.dgvAccountCode, iColumnHeaderHeight + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub
    ''' <summary>
    ''' F1 opens help, and F2 toggles the report type and closes forms. For keys pressed while a
    ''' child control has focus, this event fires only when the form's KeyPreview is on.
    ''' </summary>
    Private Sub frmAccoutCode_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
            Exit Sub
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Reapplies the language texts and the grid column formatting, ignoring any error; Load calls
    ''' it once after the class buttons are set up.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
            WorkspaceHelpers.FormatGridColumns(Me, Me.dgvAccountCode)
            Exit Sub
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Every selection change opens the balance dialog for the node's Tag, including selections
    ''' made in code by LoadCodeTree and FindTreeCodeInNode.
    ''' </summary>
    Private Sub TreeAccountCode_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeAccountCode.AfterSelect
        Try
            DatabaseHelper.ShowBalanceDialog(CStr(e.Node.Tag))
            Exit Sub
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Handling this event keeps the grid from showing its default error dialog, and Cancel stops
    ''' the exception from being thrown further.
    ''' </summary>
    Private Sub dgvAccountCode_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvAccountCode.DataError
        Try
            e.Cancel = True
            Exit Sub
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Entering a row, including rows made current in code by FindGridCode, opens the balance
    ''' dialog for that row's code; errors such as a missing column are swallowed.
    ''' </summary>
    Private Sub dgvAccountCode_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAccountCode.RowEnter
        Try
            DatabaseHelper.ShowBalanceDialog(CStr(dgvAccountCode.Rows(e.RowIndex).Cells(StringTable.StringTable.GetString(311622)).Value))
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Forces a full repaint of the form after scrolling; the resize handler below does the same
    ''' when resizing ends.
    ''' </summary>
    Private Sub dgvAccountCode_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvAccountCode.Scroll
        Me.Refresh()
    End Sub
    Private Sub frmGLCode_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Opens frmGLCode_edit for the selected code. In class 0 the code is the selected tree node's
    ''' Tag; otherwise it comes from the first selected grid row. A code of one character or less
    ''' counts as no selection and only shows a warning.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
		Dim xstrCode As String = ""
        Select Case Me.xCodeClass
            Case 0
                If TreeAccountCode.Nodes.Count = 0 Then Exit Sub
                xstrCode = CStr(TreeAccountCode.SelectedNode.Tag)
                If xstrCode.Length <= 1 Then xstrCode = ""
            Case 1, 2, 3, 4, 5, 6
                If dgvAccountCode.RowCount = 0 Then Exit Sub
                ' Only a selected full row counts; a grid with a current cell but no selected row
                ' falls through with an empty code.
                If Me.dgvAccountCode.SelectedRows.Count > 0 Then
                    xstrCode = CStr(dgvAccountCode.SelectedRows(0).Cells(StringTable.StringTable.GetString(311640)).Value)
                    If xstrCode.Length <= 1 Then xstrCode = ""
                End If
        End Select
		If xstrCode.Length = 0 Then
			MsgBox(AuditLog.FormatRecordText(43L, StringTable.StringTable.GetString(311658), StringTable.StringTable.GetString(311668)), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
			Me.btnCancel.Focus()
			Exit Sub
		End If
        Me.CurrentOperation = StringTable.StringTable.GetString(311678)
        Me.mstrCode = xstrCode
        ' Logged before the dialog opens, so the view is recorded even if the dialog is closed at
        ' once.
        UsageTelemetry.LogUsage(AuditLog.FormatRecordText(307L, xstrCode, StringTable.StringTable.GetString(311698)))
		Dim frmChild As New frmGLCode_edit
		frmChild.ShowDialog(Me)
		frmChild.Dispose()
        Me.CurrentOperation = ""
        Me.mstrCode = ""
	End Sub
    ''' <summary>
    ''' Same selection rules and dialog handoff as the view handler, with a different operation text
    ''' and no usage entry.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim xstrCode As String = ""
        Select Case Me.xCodeClass
            Case 0
                If TreeAccountCode.Nodes.Count = 0 Then Exit Sub
                xstrCode = CStr(TreeAccountCode.SelectedNode.Tag)
                If xstrCode.Length <= 1 Then xstrCode = ""
            Case 1, 2, 3, 4, 5, 6
                If dgvAccountCode.RowCount = 0 Then Exit Sub
                If Me.dgvAccountCode.SelectedRows.Count > 0 Then
                    xstrCode = CStr(dgvAccountCode.SelectedRows(0).Cells(StringTable.StringTable.GetString(311708)).Value)
                    If xstrCode.Length <= 1 Then xstrCode = ""
                End If
        End Select
        If xstrCode.Length = 0 Then
            MsgBox(AuditLog.FormatRecordText(43L, StringTable.StringTable.GetString(311726), StringTable.StringTable.GetString(311736)), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
            Me.btnCancel.Focus()
            Exit Sub
        End If
        Me.CurrentOperation = StringTable.StringTable.GetString(311746)
        Me.mstrCode = xstrCode
        Dim frmChild As New frmGLCode_edit
        frmChild.ShowDialog(Me)
        frmChild.Dispose()
        Me.CurrentOperation = ""
        Me.mstrCode = ""
    End Sub
    ''' <summary>
    ''' Starts with an access check through RecordLookup.ContainsValue; when it fails, only a
    ''' message is shown. Otherwise it mirrors the edit handler with its own operation text.
    ''' </summary>
    Private Sub btnNewSameGrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewSameGrade.Click
        If Not RecordLookup.ContainsValue(StringTable.StringTable.GetString(311766)) Then
            MsgBox(AuditLog.FormatRecordText(4L, StringTable.StringTable.GetString(311796), StringTable.StringTable.GetString(311806)), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
            Exit Sub
        End If
        Dim xstrCode As String = ""
        Select Case Me.xCodeClass
            Case 0
                If TreeAccountCode.Nodes.Count = 0 Then Exit Sub
                xstrCode = CStr(TreeAccountCode.SelectedNode.Tag)
                If xstrCode.Length <= 1 Then xstrCode = ""
            Case 1, 2, 3, 4, 5, 6
                If dgvAccountCode.RowCount = 0 Then Exit Sub
                If Me.dgvAccountCode.SelectedRows.Count > 0 Then
                    xstrCode = CStr(dgvAccountCode.SelectedRows(0).Cells(StringTable.StringTable.GetString(311816)).Value)
                    If xstrCode.Length <= 1 Then xstrCode = ""
                End If
        End Select
        If xstrCode.Length = 0 Then
            MsgBox(AuditLog.FormatRecordText(43L, StringTable.StringTable.GetString(311834), StringTable.StringTable.GetString(311844)), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
            Me.btnCancel.Focus()
            Exit Sub
        End If
        Me.CurrentOperation = StringTable.StringTable.GetString(311854)
        Me.mstrCode = xstrCode
        Dim frmChild As New frmGLCode_edit
        frmChild.ShowDialog(Me)
        frmChild.Dispose()
        Me.CurrentOperation = ""
        Me.mstrCode = ""
    End Sub
    ''' <summary>
    ''' Creating a code one level below the selected code needs room below it. A code at level 4 is
    ''' refused, and for lower levels GetSegmentLength for the next level must be non-zero. For a
    ''' level 2 code, GetSegmentLength(3) returning 0 shows a message and opens nothing.
    ''' </summary>
    Private Sub btnNewNextGrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewNextGrade.Click
        If Not RecordLookup.ContainsValue(StringTable.StringTable.GetString(311882)) Then
            MsgBox(AuditLog.FormatRecordText(4L, StringTable.StringTable.GetString(311912), StringTable.StringTable.GetString(311922)), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
            Exit Sub
        End If
        Dim xstrCode As String = ""
        Select Case Me.xCodeClass
            Case 0
                If TreeAccountCode.Nodes.Count = 0 Then Exit Sub
                xstrCode = CStr(TreeAccountCode.SelectedNode.Tag)
                If xstrCode.Length <= 1 Then xstrCode = ""
            Case 1, 2, 3, 4, 5, 6
                If dgvAccountCode.RowCount = 0 Then Exit Sub
                If Me.dgvAccountCode.SelectedRows.Count > 0 Then
                    xstrCode = CStr(dgvAccountCode.SelectedRows(0).Cells(StringTable.StringTable.GetString(311932)).Value)
                    If xstrCode.Length <= 1 Then xstrCode = ""
                End If
        End Select
        If xstrCode.Length = 0 Then
            MsgBox(AuditLog.FormatRecordText(43L, StringTable.StringTable.GetString(311950), StringTable.StringTable.GetString(311960)), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
            Me.btnCancel.Focus()
            Exit Sub
        End If
        Dim xGrade As Byte = DatabaseHelper.GetLookupLevel(xstrCode)
        Select Case xGrade
            Case 4
                MsgBox(AuditLog.FormatRecordText(44L, StringTable.StringTable.GetString(311970), StringTable.StringTable.GetString(311980)), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                Exit Sub
            Case Is < 4
                If DatabaseHelper.GetSegmentLength(xGrade + 1) = 0 Then
                    MsgBox(AuditLog.FormatRecordText(45L, StringTable.StringTable.GetString(311990), StringTable.StringTable.GetString(312000)), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                    Exit Sub
                Else
                    ' A code that IsCodeInUse reports needs a Yes from the user, and it sends a
                    ' different operation text to the dialog than an unused code does.
                    If DatabaseHelper.IsCodeInUse(xstrCode) Then
                        If MsgBox(AuditLog.FormatRecordText(60L, xstrCode, StringTable.StringTable.GetString(312010)), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton1, DatabaseModule.Title) = MsgBoxResult.No Then
                            Exit Sub
                        Else
                            Me.CurrentOperation = StringTable.StringTable.GetString(312020)
                            Me.mstrCode = xstrCode
                        End If
                    Else
                        Me.CurrentOperation = StringTable.StringTable.GetString(312066)
                        Me.mstrCode = xstrCode
                    End If
                End If

        End Select
        Dim frmChild As New frmGLCode_edit
        frmChild.ShowDialog(Me)
        frmChild.Dispose()
        Me.CurrentOperation = ""
        Me.mstrCode = ""
	End Sub
	''' <summary>
	''' Deletes the selected code after a series of guards, each of which stops with a message: the
	''' access check, the shared selection rules, IsDetailCode, three database queries and a
	''' confirmation. The deletion itself runs in one transaction on the connection from
	''' OpenUseConn.
	''' </summary>
	Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
		If Not RecordLookup.ContainsValue(StringTable.StringTable.GetString(312094)) Then
			MsgBox(AuditLog.FormatRecordText(4L, StringTable.StringTable.GetString(312124), StringTable.StringTable.GetString(312134)), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
			Exit Sub
		End If
        Dim xstrCode As String = ""
        Select Case Me.xCodeClass
            Case 0
                If TreeAccountCode.Nodes.Count = 0 Then Exit Sub
                xstrCode = CStr(TreeAccountCode.SelectedNode.Tag)
                If xstrCode.Length <= 1 Then xstrCode = ""
            Case 1, 2, 3, 4, 5, 6
                If dgvAccountCode.RowCount = 0 Then Exit Sub
                If Me.dgvAccountCode.SelectedRows.Count > 0 Then
                    xstrCode = CStr(dgvAccountCode.SelectedRows(0).Cells(StringTable.StringTable.GetString(312144)).Value)
                    If xstrCode.Length <= 1 Then xstrCode = ""
                End If
        End Select
        If xstrCode.Length = 0 Then
            MsgBox(AuditLog.FormatRecordText(43L, StringTable.StringTable.GetString(312162), StringTable.StringTable.GetString(312172)), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
            Me.btnCancel.Focus()
            Exit Sub
        End If
		' Only codes that IsDetailCode accepts can be deleted.
		If Not DatabaseHelper.IsDetailCode(xstrCode) Then
            MsgBox(AuditLog.FormatRecordText(50L, StringTable.StringTable.GetString(312182), StringTable.StringTable.GetString(312192)), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
            Me.btnCancel.Focus()
            Exit Sub
		End If
        Dim strQuery As String = StringTable.StringTable.GetString(312202) & xstrCode & _
        StringTable.StringTable.GetString(312372)
        ' Any row returned by this query blocks the delete.
        Dim da As New OleDbDataAdapter(strQuery, DatabaseModule.OpenUseConn())
        Dim dt As New DataTable
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            MsgBox(AuditLog.FormatRecordText(587L, StringTable.StringTable.GetString(312380), StringTable.StringTable.GetString(312390)), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
            Exit Sub
        End If
        ' Only the first row of this query is examined; the delete is blocked when either of its
        ' two columns equals the code.
        strQuery = StringTable.StringTable.GetString(312400)
        da = New OleDbDataAdapter(strQuery, DatabaseModule.OpenUseConn())
        dt = New DataTable
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            If ImeHelper.ToStringOrEmpty(dt.Rows(0).Item(StringTable.StringTable.GetString(312466))) = xstrCode OrElse ImeHelper.ToStringOrEmpty(dt.Rows(0).Item(StringTable.StringTable.GetString(312508))) = xstrCode Then
                MsgBox(AuditLog.FormatRecordText(588L, StringTable.StringTable.GetString(312560), StringTable.StringTable.GetString(312570)), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                Exit Sub
            End If
        End If
        strQuery = StringTable.StringTable.GetString(312580) & xstrCode & _
        StringTable.StringTable.GetString(312676)
        da = New OleDbDataAdapter(strQuery, DatabaseModule.OpenUseConn())
        dt = New DataTable
        da.Fill(dt)
        ' Each row is checked for eight amounts, and any amount whose absolute value exceeds
        ' DatabaseModule.ZERO_PRECISION blocks the delete. An amount of -5 counts just like 5,
        ' while values at or below the tolerance do not.
        For Each dr As DataRow In dt.Rows
            If Math.Abs(ImeHelper.ToDoubleOrZero(dr.Item(StringTable.StringTable.GetString(312684)))) > DatabaseModule.ZERO_PRECISION Or Math.Abs(ImeHelper.ToDoubleOrZero(dr.Item(StringTable.StringTable.GetString(312722)))) > DatabaseModule.ZERO_PRECISION Or Math.Abs(ImeHelper.ToDoubleOrZero(dr.Item(StringTable.StringTable.GetString(312748)))) > DatabaseModule.ZERO_PRECISION Or Math.Abs(ImeHelper.ToDoubleOrZero(dr.Item(StringTable.StringTable.GetString(312776)))) > DatabaseModule.ZERO_PRECISION Or Math.Abs(ImeHelper.ToDoubleOrZero(dr.Item(StringTable.StringTable.GetString(312810)))) > DatabaseModule.ZERO_PRECISION Or Math.Abs(ImeHelper.ToDoubleOrZero(dr.Item(StringTable.StringTable.GetString(312846)))) > DatabaseModule.ZERO_PRECISION Or Math.Abs(ImeHelper.ToDoubleOrZero(dr.Item(StringTable.StringTable.GetString(312870)))) > DatabaseModule.ZERO_PRECISION Or Math.Abs(ImeHelper.ToDoubleOrZero(dr.Item(StringTable.StringTable.GetString(312900)))) > DatabaseModule.ZERO_PRECISION Then
                MsgBox(AuditLog.FormatRecordText(589L, StringTable.StringTable.GetString(312938), StringTable.StringTable.GetString(312948)), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                Exit Sub
            End If
        Next
        Dim strCaption As String = xstrCode & _
        StringTable.StringTable.GetString(312958) & DatabaseHelper.GetLookupName(xstrCode)
        ' The confirmation text differs when ContainsInAnyColumn reports the code; either way,
        ' answering No cancels the delete.
        If DatabaseHelper.ContainsInAnyColumn(xstrCode) Then
            If MsgBox(AuditLog.FormatRecordText(487L, strCaption, StringTable.StringTable.GetString(312964)), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton1, DatabaseModule.Title) = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            If MsgBox(AuditLog.FormatRecordText(51L, strCaption, StringTable.StringTable.GetString(312974)), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton1, DatabaseModule.Title) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(312984))
        Dim strCodeDefault As String = ""
        ' For a code above level 1, GetCodeAtLevel supplies the code whose flag is read and
        ' written back after the delete, and on which the view is refocused; for a level 1 code
        ' this stays empty.
        If DatabaseHelper.GetLookupLevel(xstrCode) > 1 Then
            strCodeDefault = DatabaseHelper.GetCodeAtLevel(xstrCode)
        End If
        'delete Account Code
        Dim Cnn As OleDbConnection = DatabaseModule.OpenUseConn()
        ' Everything from here to Commit shares this transaction, and any exception rolls it back
        ' in the Catch below.
        Dim oleTrans As OleDbTransaction = Cnn.BeginTransaction()
        Try
            Dim cmd As New OleDbCommand
            cmd.Connection = Cnn
            cmd.Transaction = oleTrans
            cmd.CommandText = StringTable.StringTable.GetString(313010) & xstrCode & _
            StringTable.StringTable.GetString(313106)
            cmd.ExecuteNonQuery()
            strQuery = StringTable.StringTable.GetString(313114) & xstrCode & _
            StringTable.StringTable.GetString(313196)
            Dim dataAdp As New System.Data.OleDb.OleDbDataAdapter(strQuery, Cnn)
            ' The adapter is configured with the same connection and transaction, so the deletes
            ' it sends through Update belong to the transaction.
            ImeHelper.ConfigureAdapterCommands(dataAdp, strQuery, Cnn, oleTrans)
            dt = New DataTable
            dataAdp.Fill(dt)
            ' Rows are only marked as deleted here; Update then sends the deletes.
            For Each rw As DataRow In dt.Rows
                rw.Delete()
            Next
            dataAdp.Update(dt)
            'update code default
            If strCodeDefault <> "" Then
                ' The flag is read and written back inside the transaction; a failed write rolls
                ' back the whole delete and shows an error.
                Dim bln As Boolean = DatabaseHelper.GetFlagInTransaction(strCodeDefault, Cnn, oleTrans)
                If DatabaseHelper.SetFlagInTransaction(strCodeDefault, bln, Cnn, oleTrans) = False Then
                    Try
                        oleTrans.Rollback()
                    Catch
                    End Try
                    WorkspaceHelpers.HideWaiting()
                    System.Windows.Forms.MessageBox.Show(StringTable.StringTable.GetString(313202), DatabaseModule.Title, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
            ' The cached table and the view are refreshed only after the commit, so a rollback
            ' leaves them untouched.
            oleTrans.Commit()
            DatabaseHelper.RefreshLookupTable()
            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(358L, xstrCode, StringTable.StringTable.GetString(313226)))
            If strCodeDefault <> "" Then
                RefreshFindFocusCode(strCodeDefault)
            Else
                RefreshFindFocusCode("")
            End If
            WorkspaceHelpers.HideWaiting()
            MsgBox(AuditLog.FormatRecordText(591L, xstrCode, StringTable.StringTable.GetString(313236)), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, DatabaseModule.Title)
        Catch
			Try
				' Rollback may itself throw, and that error is ignored so that the original error
				' is still logged.
				oleTrans.Rollback()
			Catch
			End Try
			AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.GetString(313246), MessageBoxIcon.Exclamation, False)
        End Try
        WorkspaceHelpers.HideWaiting()
		Exit Sub
	End Sub
    ''' <summary>
    ''' After the access check, reuses an open balance form if ActivateMdiChildByName finds one.
    ''' Otherwise it creates a new non-modal MDI child and stores it in
    ''' WorkspaceHelpers.GlShowCodeBalanceForm.
    ''' </summary>
    Private Sub btnViewAccountBalance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewAccountBalance.Click
        If Not RecordLookup.ContainsValue(StringTable.StringTable.GetString(313282)) Then
            System.Windows.Forms.MessageBox.Show(AuditLog.FormatRecordText(4L, StringTable.StringTable.GetString(313348), StringTable.StringTable.GetString(313358)), DatabaseModule.Title, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If ImeHelper.ActivateMdiChildByName(StringTable.StringTable.GetString(313368)) Then Exit Sub
        WorkspaceHelpers.GlShowCodeBalanceForm = New frmGLShowCodeBalance
        WorkspaceHelpers.GlShowCodeBalanceForm.MdiParent = My.Forms.frmMDI
        WorkspaceHelpers.GlShowCodeBalanceForm.Show()
    End Sub

    ''' <summary>
    ''' Opens the default-code dialog modally after the access check and disposes it as soon as it
    ''' closes.
    ''' </summary>
    Private Sub btnDefaultCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDefaultCode.Click
        If Not RecordLookup.ContainsValue(StringTable.StringTable.GetString(313412)) Then
            System.Windows.Forms.MessageBox.Show(AuditLog.FormatRecordText(4L, StringTable.StringTable.GetString(313448), StringTable.StringTable.GetString(313458)), DatabaseModule.Title, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim frmChild As New frmGLCode_default
        frmChild.ShowDialog(Me)
        frmChild.Dispose()
    End Sub
    ''' <summary>
    ''' After the class editor closes, CodeTable and the class buttons are reloaded so that changed
    ''' classes show; the current tree or grid is not reloaded here.
    ''' </summary>
    Private Sub btnCodeClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCodeClass.Click
        Dim frmChild As New frmGLCodeClass_edit
        frmChild.ShowDialog(Me)
        frmChild.Dispose()
        DatabaseHelper.LoadCodeTable()
        LoadCodeClassButtons()
    End Sub

End Class
