' Lets the user pick one employee from a grid and returns the chosen ID through the array passed
' to the constructor. Load restores the form's position, fills the grid from a copy of
' App.Pages.PageData.PageTable, moves to the ID already in element 0 if there is one, and
' registers the form in frmMDI.mFormList. Typing in txtPinYin scores and re-sorts the rows, and OK
' writes the selected ID back into element 0. Right-clicking a column header rebuilds a menu from
' LoadedItemTable that shows or hides columns and saves that choice. Closing unregisters the form
' and saves grid edits and location.
Option Compare Text

Public Class frmSMInputEmployee

    Public CurrentOperation As String = ""
    ' WorkspaceHelpers.ReportType values: "zh" simplified Chinese, "en" English ("zt" is the
    ' traditional caption of the Case Else).
    Private Const constChinese As String = "zh"
    Private Const constEnglish As String = "en"
    ''' <summary>
    ''' Element 0 is both input and output. On load it holds the ID to locate, and OK overwrites it
    ''' with the chosen ID, so it must not be Nothing.
    ''' </summary>
    Dim strEmployeeID() As String

    Public Sub New(ByVal strEmployeeID() As String)
        InitializeComponent()
        ' Only the array reference is kept, so the caller sees whatever btnOK_Click writes into
        ' element 0.
        Me.strEmployeeID = strEmployeeID
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSMInputEmployee_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me) '从刷新表中去掉本窗体
        ' Runs on every close, Cancel included, before the location is saved.
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)

        Helpers.WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    ' --------------------窗体事件
    Private Sub frmSMInputEmployee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)

        '设置按钮图片
        Application.DoEvents()
        Try
            ' A missing icon file throws, and the empty Catch lets the form load without images.
            btnOK.Image = System.Drawing.Image.FromFile(Application.StartupPath + "\pic\Y_确定.ico")
            btnCancel.Image = System.Drawing.Image.FromFile(Application.StartupPath + "\pic\Y_取消.ico")
            btnEdit.Image = System.Drawing.Image.FromFile(Application.StartupPath + "\pic\Y_修改.ico")
        Catch
        End Try

        '设置网格数据
        SetDataList()
        ' 指定员工ID,定位到指定员工
        If strEmployeeID(0).Length > 0 Then
            ' A non-empty ID is looked up after the grid is bound, so the matching row can become
            ' the current cell.
            LoccateCurrentSpr(strEmployeeID(0))
        End If

        '改变界面语言
        ChangeInterfaceLanguage()

        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private dtvSpr As DataTable
    Private bsSpr As BindingSource ' 绑定源--员工资料
    Private Sub SetDataList()
        Try
            '数据列表
            bsSpr = New BindingSource
            dtvSpr = New DataTable
            ' Works on a copy, so adding PinYin and rewriting scores never alters PageTable
            ' itself.
            dtvSpr = App.Pages.PageData.PageTable.Copy

            '增加拼音栏
            Dim dcTemp As New DataColumn
            dcTemp.ColumnName = "PinYin"
            ' Holds the score summed in txtPinYin_TextChanged. Sorting it descending brings the
            ' best matches to the top.
            dcTemp.DataType = GetType(System.Double)
            dtvSpr.Columns.Add(dcTemp)

            ' The grid binds through bsSpr, so changing Sort reorders the displayed rows without
            ' touching dtvSpr.
            bsSpr.DataSource = dtvSpr
            dgvDataList.DataSource = bsSpr

            Helpers.WorkspaceHelpers.StyleGridDefault(dgvDataList)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + ":SetDataList", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub txtPinYin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPinYin.TextChanged
        Dim str1 As String = txtPinYin.Text
        Dim dtrTemp As DataRow

        Try
            '计算出每行的综合拼音命中率
            If str1.Length = 0 Then
                ' Clearing the text returns to ordering by Employee ID. The old scores stay in the
                ' table but no longer affect the order.
                bsSpr.Sort = "[Employee ID]"
            Else
                For Each dtrTemp In dtvSpr.Rows
                    ' The score adds the match of the typed text against the name's pinyin
                    ' initials to its match against the ID's initials, so a row that matches both
                    ' ranks above one that matches either alone.
                    dtrTemp.Item("PinYin") = Text2.TextHelper.PinYinMatch(DataConversion.ImeHelper.ToPinyinInitials(CStr(dtrTemp.Item("Employee Name"))), str1) + Text2.TextHelper.PinYinMatch(DataConversion.ImeHelper.ToPinyinInitials(CStr(dtrTemp.Item("Employee ID"))), str1)
                    ' Marks the row Unchanged, so the score writes do not leave it pending as
                    ' modified.
                    dtrTemp.AcceptChanges()
                Next
                bsSpr.Sort = "PinYin DESC"
            End If
            ' After re-sorting, the top row is selected. With no rows, Rows(0) throws, and the
            ' error is logged.
            dgvDataList.Rows(0).Selected = True
            dgvDataList.CurrentCell = dgvDataList.Rows(0).Cells("Employee ID")
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + ":PinYin.TextChanged", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Walks rows in display order and makes the first row whose ID equals strTargetID current.
    ''' Option Compare Text makes that comparison case-insensitive. With no match, nothing changes,
    ''' and errors are ignored.
    ''' </summary>
    Private Sub LoccateCurrentSpr(ByVal strTargetID As String)
        Dim DataGridViewRowTemp As DataGridViewRow
        Try
            For Each DataGridViewRowTemp In dgvDataList.Rows
                If DataGridViewRowTemp.Cells("Employee ID").Value = strTargetID Then
                    pageGeneral.Focus()
                    dgvDataList.CurrentCell = DataGridViewRowTemp.Cells("Employee ID")
                    Exit For
                End If
            Next
        Catch
        End Try
    End Sub

    ' ============右键菜单
    Private Sub GridFormat(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub AddContextMenu(ByVal strFormName As String, ByVal strTableName As String)
        Dim tsmi As ToolStripMenuItem
        Dim i As Short
        Dim drRows() As DataRow

        Try
            '----删除传入菜单中的菜单
            '遍历集合，删除索引为0的项--循环中删除将会改变相应集合中的菜单项（向前移动），可以始终删除索引为0的菜单项
            For i = 0 To ContextMenudgv.Items.Count - 1
                ContextMenudgv.Items.RemoveAt(0)
            Next i

            '根据读取的配置文件，重新加入菜单
            drRows = Helpers.WorkspaceHelpers.LoadedItemTable.Select("TableName='" + strFormName + "'" + " And FlexCellGridName='" + strTableName + "'")

            For i = 0 To drRows.Length - 1
                tsmi = New ToolStripMenuItem
                tsmi.Name = drRows(i)("FieldName")
                tsmi.CheckOnClick = True
                ' The handler is attached only after Checked is set, so restoring the saved state
                ' does not fire ColumnDisplay.
                tsmi.Checked = drRows(i)("DisplayMe")
                ' Any ReportType other than "zh" or "en" uses the TaiwaneseCaption field.
                Select Case Helpers.WorkspaceHelpers.ReportType
                    Case constChinese
                        tsmi.Text = drRows(i)("ChineseCaption")

                    Case constEnglish
                        tsmi.Text = drRows(i)("EnglishCaption")

                    Case Else
                        tsmi.Text = drRows(i)("TaiwaneseCaption")

                End Select

                ' Keeps the Sort key so ColumnDisplay can find this setting row again.
                tsmi.Tag = drRows(i)("Sort")

                AddHandler tsmi.CheckedChanged, AddressOf ColumnDisplay
                ContextMenudgv.Items.Add(tsmi)
            Next i
        Catch
        End Try
    End Sub

    Private Sub ColumnDisplay(ByVal sender As Object, ByVal e As EventArgs)
        Dim dgvTemp As DataGridView
        Dim tsmiTemp As ToolStripMenuItem
        Dim dtrTemp() As DataRow

        Try
            tsmiTemp = CType(sender, ToolStripMenuItem)
            '更新控制字段表
            dtrTemp = Helpers.WorkspaceHelpers.LoadedItemTable.Select(CStr("Sort=" & tsmiTemp.Tag))
            dtrTemp(0).Item("DisplayMe") = tsmiTemp.Checked
            ' Update runs while the row is still Modified, so the change reaches the data store
            ' before AcceptChanges.
            Helpers.WorkspaceHelpers.ItemAdapter.Update(Helpers.WorkspaceHelpers.LoadedItemTable)
            dtrTemp(0).AcceptChanges()
            '更新相应列表
            dgvTemp = dgvDataList
            ' The menu item's Name came from FieldName, which must match the grid column's name.
            dgvTemp.Columns(tsmiTemp.Name).Visible = tsmiTemp.Checked
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".ColumnDisplay", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub ContextMenu(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick
        Dim dgvTemp As DataGridView

        ' 如果是点击右键，则显示右键菜单
        If e.Button = MouseButtons.Right Then
            Dim lngLeft As Long

            dgvTemp = CType(sender, DataGridView)
            ' The menu's X is the clicked column's left edge plus the click offset inside the
            ' header plus 2. For example, with a left edge of 120 and a click at X 15, the menu
            ' opens at 137.
            lngLeft = dgvTemp.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            ' The menu is rebuilt on every right-click, so its checks follow the current
            ' LoadedItemTable.
            AddContextMenu(Me.Name, dgvTemp.Name)
            ContextMenudgv.Show(dgvTemp, CType(lngLeft + e.Location.X + 2, Integer), e.Location.Y + 2)
        End If
    End Sub

    Private Sub frmSMInputEmployee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 opens the same editor as the Edit button.
            btnEdit_Click(sender, e)
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            ' Re-applies the form's texts and then the grid column formatting. Failures are
            ' ignored.
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
        Catch
        End Try
    End Sub

    Private Sub frmSMInputEmployee_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Me.Refresh()
    End Sub

    Private Sub dgvDataList_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList.Scroll
        Me.Refresh()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click
        Dim strTemp As String = ""

        ' With no rows there is nothing to choose, so element 0 keeps the value passed in.
        If dgvDataList.RowCount = 0 Then Exit Sub

        If dgvDataList.SelectedRows.Count > 0 Then
            ' Uses the first selected row, not CurrentCell.
            strTemp = CStr(dgvDataList.SelectedRows.Item(0).Cells("Employee ID").Value)
            If strTemp.Length <= 0 Then strTemp = ""
        End If

        If strTemp.Length = 0 Then
            MsgBox(Logging.AuditLog.FormatRecordText(73, "选择员工后才可进入系统", "Please select an employee first"), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            btnCancel.Focus()
            Exit Sub
        End If

        ' Only OK writes the result. Cancel or closing the window leaves element 0 as the caller
        ' passed it.
        strEmployeeID(0) = strTemp

        Me.Close()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim dlgTemp As New frmEmployee
        dlgTemp.ShowDialog()
        dlgTemp.Dispose()

        '设置网格数据
        SetDataList()
    End Sub
End Class
