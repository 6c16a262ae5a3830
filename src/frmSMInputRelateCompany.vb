' Lets the user pick one related company from a customer grid or a vendor grid on two tabs, and
' returns the chosen ID through the string array the caller passed in. Load restores the form
' position, loads the button images, binds both grids to copies of the code tables with an extra
' numeric column, preselects the caller's current ID and registers the form in the MDI form list.
' Closing undoes the registration and saves grid edits and position. Typing in either search box
' scores rows by pinyin initials and re-sorts them. Right-clicking a column header builds a
' column-visibility menu from a shared table and saves choices through its adapter.
Option Compare Text

Partial Public Class frmSMInputRelateCompany

    Public CurrentOperation As String = ""
    ''' <summary>
    ''' This is the same array instance the caller passed. Element 0 is read at load as the key to
    ''' preselect and is overwritten on OK, so the caller reads the result from it after the form
    ''' closes.
    ''' </summary>
    Private zero_Str() As String
    ''' <summary>
    ''' Each table is a copy of a loaded code table plus one Double column for match scores. The
    ''' binding sources hold the sort the search boxes change.
    ''' </summary>
    Private companyTable As DataTable
    Private companyTable_V As DataTable
    Private companySource As BindingSource
    Private companySource_V As BindingSource

    Public Sub New(ByVal strCompanyID() As String)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        zero_Str = strCompanyID
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSMInputRelateCompany_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Undoes the registration made at the end of Load.
        My.Forms.frmMDI.mFormList.Remove(Me)
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvCustomer)
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvVendor)
        Helpers.WorkspaceHelpers.SaveFormLocation(Me)
        ' The button images loaded from files are released so the files and handles are freed.
        Dim oldImages() As Image = {btnOK.Image, btnCancel.Image, btnEdit.Image}
        ' The images are captured first and the buttons cleared before disposal, so no button
        ' keeps a disposed image.
        btnOK.Image = Nothing
        btnCancel.Image = Nothing
        btnEdit.Image = Nothing
        For Each img As Image In oldImages
            If img IsNot Nothing Then img.Dispose()
        Next
    End Sub

    Private Sub frmSMInputRelateCompany_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        ' Lets pending messages, such as repainting at the restored position, run before images
        ' and tables are loaded.
        Application.DoEvents()
        ' A missing or unreadable image file leaves that button without an image instead of
        ' stopping the load.
        Try
            btnOK.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.GetString(771428))
            btnCancel.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.GetString(771476))
            btnEdit.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.GetString(771532))
        Catch
        End Try
        ' The grids must be bound before ShowList, because ShowList searches grid rows, not the
        ' tables.
        InitdgvUsers()
        ' An empty first element means there is nothing to preselect.
        If zero_Str(0).Length > 0 Then
            ShowList(zero_Str(0))
        End If

        ' Runs after binding so that FormatGridColumns sees the bound columns.
        ChangeInterfaceLanguage()
        '将本FORM添加到 Form集合中
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    ''' <summary>
    ''' Builds both tables and sources anew on every call, including after btnEdit. Because it works
    ''' on Copy, adding the score column never changes the loaders' own tables.
    ''' </summary>
    Private Sub InitdgvUsers()
        Try
            companySource = New BindingSource
            companyTable = New DataTable
            companyTable = CodeTableLoader.CodeTableLoader.Codes.Copy
            Dim dtcol As New DataColumn
            dtcol.ColumnName = StringTable.StringTable.GetString(771588)
            dtcol.DataType = GetType(System.Double)
            companyTable.Columns.Add(dtcol)
            companySource.DataSource = companyTable
            dgvCustomer.DataSource = companySource
            Helpers.WorkspaceHelpers.StyleGridDefault(dgvCustomer)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvCustomer)

            companySource_V = New BindingSource
            companyTable_V = New DataTable
            companyTable_V = CodeTableLoaderAlt.CodeTableLoaderAlt.Codes.Copy
            dtcol = New DataColumn
            dtcol.ColumnName = StringTable.StringTable.GetString(771634)
            dtcol.DataType = GetType(System.Double)
            companyTable_V.Columns.Add(dtcol)
            companySource_V.DataSource = companyTable_V
            dgvVendor.DataSource = companySource_V
            Helpers.WorkspaceHelpers.StyleGridDefault(dgvVendor)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvVendor)

        Catch er As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.GetString(771680), MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    ''' <summary>
    ''' For each row, converts a name column to pinyin initials, scores it against the typed text
    ''' with PinYinMatch, and stores the score in the extra column. The table is then sorted so that
    ''' the best scores lead. Clearing the box switches back to the other sort without recomputing
    ''' scores. AcceptChanges keeps the rows unmodified, so the copy never holds pending edits.
    ''' After sorting, the first row is selected. With no rows, Rows(0) throws and the failure is
    ''' logged.
    ''' </summary>
    Private Sub txtPinYin_Customer_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtPinYin_Customer.TextChanged
        Dim strPinyin As String = txtPinYin_Customer.Text
        Dim dr As DataRow
        Try
            If strPinyin.Length = 0 Then
                companySource.Sort = StringTable.StringTable.GetString(771728)
            Else
                For Each dr In companyTable.Rows
                    dr(StringTable.StringTable.GetString(771766)) = Text2.TextHelper.PinYinMatch(DataConversion.ImeHelper.ToPinyinInitials(CStr(dr(StringTable.StringTable.GetString(771812)))), strPinyin)
                    dr.AcceptChanges()
                Next dr
                companySource.Sort = StringTable.StringTable.GetString(771838)
            End If

            dgvCustomer.Rows(0).Selected = True
            dgvCustomer.CurrentCell = dgvCustomer.Rows.Item(0).Cells(StringTable.StringTable.GetString(771894))
        Catch er As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.GetString(771924), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same scoring and sorting as the customer search, applied to the vendor table and grid.
    ''' </summary>
    Private Sub txtPinYin_vendor_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtPinYin_vendor.TextChanged
        Dim strPinyin As String = txtPinYin_vendor.Text
        Dim dr As DataRow

        Try
            If strPinyin.Length = 0 Then
                companySource_V.Sort = StringTable.StringTable.GetString(771990)
            Else
                For Each dr In companyTable_V.Rows
                    dr(StringTable.StringTable.GetString(772024)) = Text2.TextHelper.PinYinMatch(DataConversion.ImeHelper.ToPinyinInitials(CStr(dr(StringTable.StringTable.GetString(772070)))), strPinyin)
                    dr.AcceptChanges()
                Next dr
                companySource_V.Sort = StringTable.StringTable.GetString(772096)
            End If

            dgvVendor.Rows(0).Selected = True
            dgvVendor.CurrentCell = dgvVendor.Rows(0).Cells(StringTable.StringTable.GetString(772152))
        Catch er As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.GetString(772178), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Searches the customer grid first, and a match there ends the method, so the vendor grid is
    ''' searched only when no customer matches. Because of Option Compare Text the comparison
    ''' ignores case. A vendor match switches the tab, while a customer match only focuses the page.
    ''' Any exception is ignored.
    ''' </summary>
    Private Sub ShowList(ByVal key As String)
        Dim dr_C As DataGridViewRow
        Try
            For Each dr_C In dgvCustomer.Rows
                If dr_C.Cells(StringTable.StringTable.GetString(772240)).Value = key Then
                    pageCustomer.Focus()
                    dgvCustomer.CurrentCell = dr_C.Cells(StringTable.StringTable.GetString(772270))
                    Exit Sub
                End If
            Next

            Dim dr_V As DataGridViewRow
            For Each dr_V In dgvVendor.Rows
                If dr_V.Cells(StringTable.StringTable.GetString(772300)).Value = key Then
                    TabControl1.SelectedTab = pageVendor
                    pageVendor.Focus()
                    dgvVendor.CurrentCell = dr_V.Cells(StringTable.StringTable.GetString(772326))
                    Exit For
                End If
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Handles CellPainting for both grids despite its name, handing all cell painting to the
    ''' shared header painter.
    ''' </summary>
    Private Sub MyDataGridView_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVendor.CellPainting, dgvCustomer.CellPainting
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    ''生成好列检索菜单，具体说来，就是生成菜单
    Private Sub BuildMenu(ByVal sFormName As String, ByVal sControlName As String)
        ' Rebuilt on each header right-click from LoadedItemTable rows filtered by form name and
        ' control name. The check state comes from a stored flag, the text depends on ReportType,
        ' and Tag carries the key ClickMenu_MnPrint1 uses to find the row again.
        Try
            Dim icount As Short
            Dim itemCount As Short
            '先清除菜单中的所有菜单项
            For icount = 0 To ContextMenudgv.Items.Count - 1
                ' Always removes index 0, since the collection shrinks while the loop count was
                ' fixed at the start.
                ContextMenudgv.Items.RemoveAt(0)
            Next

            Dim TestrowList() As DataRow = Helpers.WorkspaceHelpers.LoadedItemTable.Select(StringTable.StringTable.GetString(772352) & sFormName & StringTable.StringTable.GetString(772382) & sControlName & StringTable.StringTable.GetString(772430))
            '说明：动态构建菜单，菜单中包含所有列，选中的列是显示列。
            For itemCount = 0 To TestrowList.Length - 1
                Dim tItem As New ToolStripMenuItem
                tItem.Name = CStr(TestrowList(itemCount)(StringTable.StringTable.GetString(772488)))
                tItem.CheckOnClick = True
                tItem.Checked = CBool(TestrowList(itemCount)(StringTable.StringTable.GetString(772518)))
                Select Case Helpers.WorkspaceHelpers.ReportType
                    Case StringTable.StringTable.GetString(772538)
                        tItem.Text = CStr(TestrowList(itemCount)(StringTable.StringTable.GetString(772556)))
                    Case StringTable.StringTable.GetString(772592)
                        tItem.Text = CStr(TestrowList(itemCount)(StringTable.StringTable.GetString(772618)))
                    Case Else
                        tItem.Text = CStr(TestrowList(itemCount)(StringTable.StringTable.GetString(772654)))
                End Select
                tItem.Tag = TestrowList(itemCount)(StringTable.StringTable.GetString(772690))
                ' The handler is attached after Checked is set, so the initial state does not
                ' trigger a save.
                AddHandler tItem.CheckedChanged, AddressOf ClickMenu_MnPrint1
                ContextMenudgv.Items.Add(tItem)
            Next
        Catch
        End Try
    End Sub

    '菜单处理函数//Save User's Selection on Column-Choice Information
    Private Sub ClickMenu_MnPrint1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Finds the item's row by its Tag, stores the new checked flag, and persists it through
        ' ItemAdapter.Update. It then shows or hides the column named by the item's Name on the
        ' grid of the current tab. If no row matches, TestrowList(0) throws and the failure is
        ' logged.
        Try
            Dim itmselected As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Dim TestrowList() As DataRow = Helpers.WorkspaceHelpers.LoadedItemTable.Select(StringTable.StringTable.GetString(772706) & itmselected.Tag)
            TestrowList(0)(StringTable.StringTable.GetString(772724)) = itmselected.Checked
            Helpers.WorkspaceHelpers.ItemAdapter.Update(Helpers.WorkspaceHelpers.LoadedItemTable)
            TestrowList(0).AcceptChanges()
            ' Any tab whose name differs from the customer tab's name resolves to the vendor grid.
            Dim tempDataGridView As DataGridView = CType(IIf(TabControl1.SelectedTab.Name = StringTable.StringTable.GetString(772744), _
                                                dgvCustomer, dgvVendor), DataGridView)

            tempDataGridView.Columns.Item(itmselected.Name).Visible = itmselected.Checked
        Catch er As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".ClickMenu_MnPrint1", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    ''' <summary>
    ''' Opens only on a right-click. The menu X is the column's visible left edge plus the click
    ''' offset plus 2. For example, a column starting at 120 and a click 15 pixels in place the menu
    ''' at 137.
    ''' </summary>
    Private Sub dgv_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvCustomer.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim dgText As DataGridView = CType(sender, DataGridView)
            Dim iPosition As Long
            iPosition = dgText.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            BuildMenu(Me.Name, dgText.Name)
            ContextMenudgv.Show(dgText, CInt(iPosition + e.Location.X + 2), CInt(e.Location.Y + 2))
        End If
    End Sub
    ''' <summary>
    ''' Same menu placement as the customer grid, fixed to dgvVendor.
    ''' </summary>
    Private Sub dgvVendor_CellMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvVendor.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim iPosition As Long
            iPosition = dgvVendor.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            BuildMenu(Me.Name, dgvVendor.Name)
            ContextMenudgv.Show(dgvVendor, CInt(iPosition + e.Location.X + 2), CInt(e.Location.Y + 2))
        End If
    End Sub

    Private Sub frmSMInputRelateCompany_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Windows.Forms.Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

#Region " Change the Language Property "

    ''' <summary>
    ''' Public so the language can be re-applied on a live form. The grid columns are re-formatted
    ''' after ApplyFormLanguage.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvCustomer)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvVendor)
        Catch
        End Try
    End Sub

#End Region

    Private Sub frmSMInputRelateCompany_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        ' Repaints once when resizing ends, not on every size step.
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Reads the ID cell of the first selected row on the active tab. An empty grid returns
    ''' silently. No selection or an empty ID shows a message and moves focus to Cancel.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click
        Dim strReturnID As String = ""

        If TabControl1.SelectedTab.Name = StringTable.StringTable.GetString(772772) Then
            If dgvCustomer.RowCount = 0 Then Exit Sub
            If dgvCustomer.SelectedRows.Count > 0 Then
                strReturnID = dgvCustomer.SelectedRows.Item(0).Cells(StringTable.StringTable.GetString(772800)).Value
                If strReturnID.Length <= 0 Then
                    strReturnID = ""
                End If
            End If
        ElseIf TabControl1.SelectedTab.Name = StringTable.StringTable.GetString(772830) Then
            If dgvVendor.RowCount = 0 Then Exit Sub
            If dgvVendor.SelectedRows.Count > 0 Then
                strReturnID = dgvVendor.SelectedRows.Item(0).Cells(StringTable.StringTable.GetString(772854)).Value
                If strReturnID.Length <= 0 Then
                    strReturnID = ""
                End If
            End If
        End If


        If strReturnID.Length = 0 Then
            MsgBox(Logging.AuditLog.FormatRecordText(73, StringTable.StringTable.GetString(772880), StringTable.StringTable.GetString(772890)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            'default the botton cancel
            btnCancel.Focus()
            Exit Sub
        Else
            ' Writing into the shared array is the only way the choice reaches the caller.
            zero_Str(0) = strReturnID
            Me.Close()
        End If
    End Sub

    ''add the client v
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Opens the customer or vendor editor modally, then rebuilds both grids so new records
        ' appear. The rebuilt sources have no search sort until the search text changes again.
        If TabControl1.SelectedTab.Name = StringTable.StringTable.GetString(772900) Then
            Dim adfrm As New frmCustomer
            adfrm.ShowDialog()
            adfrm.Dispose()
        Else
            Dim adfrm As New frmVendor
            adfrm.ShowDialog()
            adfrm.Dispose()
        End If

        InitdgvUsers()
    End Sub

End Class
