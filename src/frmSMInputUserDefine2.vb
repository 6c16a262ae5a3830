' A picker dialog: it shows a private copy of the shared lookup table in a grid, ranks its rows by
' typed pinyin initials, and returns the chosen UserDefine2 value through element 0 of the array
' passed to the constructor. Load binds the grid, then moves to the incoming value, then applies
' the interface language and registers the form in the MDI form list. Closing unregisters it and
' saves grid edits and window location. Right-clicking a column header rebuilds a context menu
' whose check items show or hide grid columns and save that choice to the workspace item table.
' Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Public Class frmSMInputUserDefine2
    Public CurrentOperation As String = ""

    ''' <summary>
    ''' Shared with the caller: element 0 is both the value to preselect and, after OK, the value
    ''' chosen; Load needs element 0 to be a non-Nothing string.
    ''' </summary>
    Dim mstrUserDefine2ID() As String
    Dim mdtSourceShortcutKey As DataTable   '数据源
    Dim mBindingsource_SurceShortcutKey As BindingSource
    Sub New(ByVal strUserDefine2ID() As String)
        '此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        ' Arrays are reference types, so the write to element 0 in btnOK_Click is seen by the
        ' caller's array; Cancel leaves it as it was.
        mstrUserDefine2ID = strUserDefine2ID
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()

    End Sub

    Private Sub frmSMInputPartNumber2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, Me.dgvDataList)
        Helpers.WorkspaceHelpers.SaveFormLocation(Me)
    End Sub
    Private Sub frmSMInputPartName2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        Application.DoEvents()
        Try
            ' The empty Catch lets the form open without button images if any file is missing.
            btnOK.Image = Image.FromFile(Application.StartupPath & "\image\okk.jpe")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\image\exit.jpg")
            btnEdit.Image = Image.FromFile(Application.StartupPath & "\image\auditdetail.jpg")
        Catch
        End Try

        '绑定数据，检索词始终为空
        Call subBinding()
        ' Positioning only runs when a value came in; an empty string leaves the grid on its first
        ' row.
        If mstrUserDefine2ID(0).Length > 0 Then
            Call subSetCurrentPosition(mstrUserDefine2ID(0))
        End If

        '支持国际化
        Call ChangeInterfaceLanguage()
        ' The form is only listed after loading finishes; FormClosing removes it again.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub


    Private Sub subBinding()
        Try
            mBindingsource_SurceShortcutKey = New BindingSource
            mdtSourceShortcutKey = New DataTable

            '复制数据源
            mdtSourceShortcutKey = App.Setup.SetupData.LookupTable.Copy

            '增加拼音检索列
            Dim pr_column As New DataColumn
            pr_column.ColumnName = "PinYin"
            ' PinYin holds a numeric match score so a descending sort puts the best matches first.
            pr_column.DataType = GetType(System.Double)
            mdtSourceShortcutKey.Columns.Add(pr_column)

            mBindingsource_SurceShortcutKey.DataSource = mdtSourceShortcutKey
            dgvDataList.DataSource = mBindingsource_SurceShortcutKey
            Helpers.WorkspaceHelpers.StyleGridDefault(dgvDataList)
            Call Helpers.WorkspaceHelpers.FormatGridColumns(Me, Me.dgvDataList)
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_" & "subBinding", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    Private Sub txtPinYin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPinYin.TextChanged
        Dim prstr As String = txtPinYin.Text
        Dim PRow As DataRow

        Try
            '全部
            If prstr.Length = 0 Then
                ' Empty text returns to ordering by UserDefine2; old scores stay in the rows but
                ' no longer affect the order.
                mBindingsource_SurceShortcutKey.Sort = "UserDefine2"
            Else
                '包含
                For Each PRow In mdtSourceShortcutKey.Rows
                    ' The score is the sum of two PinYinMatch calls, each comparing the
                    ' UserDefine2 initials with the typed text.
                    PRow("PinYin") = Text2.TextHelper.PinYinMatch(DataConversion.ImeHelper.ToPinyinInitials(CType(PRow("UserDefine2"), String)), prstr) _
                    + Text2.TextHelper.PinYinMatch(DataConversion.ImeHelper.ToPinyinInitials(CType(PRow("UserDefine2"), String)), prstr)
                    ' Clears each row's Modified state after the score is written.
                    PRow.AcceptChanges()
                Next
                ' For example, a row scoring 2 sorts above a row scoring 0, so the best match
                ' becomes row 0, which is then selected.
                mBindingsource_SurceShortcutKey.Sort = "PinYin Desc"
            End If
            ' With no rows, Rows(0) throws and the Catch below only logs it.
            Me.dgvDataList.Rows(0).Selected = True
            dgvDataList.CurrentCell = dgvDataList.Rows(0).Cells("UserDefine2")
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_" & "txtPinyin_TextChanged", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub
    Private Sub subSetCurrentPosition(ByVal UserDefine2 As String)

        Dim w_row As DataGridViewRow

        Try
            For Each w_row In Me.dgvDataList.Rows
                ' Value is an Object, so this late-bound comparison follows Option Compare Text
                ' and ignores case.
                If w_row.Cells("UserDefine2").Value = UserDefine2 Then
                    Me.pageGeneral.Focus()
                    ' Setting CurrentCell scrolls the grid to the matching row; the empty Catch
                    ' silently skips positioning if a column is missing.
                    Me.dgvDataList.CurrentCell = w_row.Cells("UserDefine2Name")
                    Exit Sub
                End If
            Next
        Catch
        End Try
    End Sub
    Private Sub dgvMain_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub subRefresh_ColumnsHideContextMenu(ByVal strFormName As String, ByVal strGridName As String)
        Dim w_dsrow() As DataRow
        Dim w_checkItem As ToolStripMenuItem

        Try
            '先清除原来的
            For ii As Short = 0 To Me.ContextMenudgv.Items.Count - 1
                ' Removing index 0 once per original item empties the menu; removing at index ii
                ' would skip items as the rest shift down.
                Me.ContextMenudgv.Items.RemoveAt(0)
            Next
            ' Columns with no header, or with Visible equal to 3, never appear in the menu.
            w_dsrow = Helpers.WorkspaceHelpers.LoadedItemTable.Select("TemplateName = '" & strFormName & "' and ControlName= '" & strGridName & "' and isNull(columnheader,'') <> '' and isnull(Visible,0)<> '3'")

            For i As Short = 0 To w_dsrow.Length - 1
                w_checkItem = New ToolStripMenuItem
                w_checkItem.Name = CStr(w_dsrow(i).Item("columnname"))
                w_checkItem.CheckOnClick = True
                ' Any nonzero Visible value shows as checked.
                w_checkItem.Checked = CBool(w_dsrow(i).Item("Visible"))

                ' Only en-US uses the English header; every other report type uses the Chinese
                ' one.
                Select Case Helpers.WorkspaceHelpers.ReportType
                    Case "zh-CN"
                        w_checkItem.Text = CStr(w_dsrow(i).Item("columnheader"))
                    Case "en-US"
                        w_checkItem.Text = CStr(w_dsrow(i).Item("columnheaderEnglish"))
                    Case Else
                        w_checkItem.Text = CStr(w_dsrow(i).Item("columnheader"))
                End Select

                ' Tag carries ColumnID for the lookup in subShowHideDataGridColumn, and Name
                ' carries the grid column name used there to hide the column.
                w_checkItem.Tag = w_dsrow(i).Item("ColumnID")
                AddHandler w_checkItem.CheckedChanged, AddressOf subShowHideDataGridColumn
                Me.ContextMenudgv.Items.Add(w_checkItem)
            Next

        Catch
        End Try

    End Sub

    Private Sub subShowHideDataGridColumn(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim w_itm As ToolStripMenuItem
            Dim w_dsrow() As DataRow
            w_itm = CType(sender, ToolStripMenuItem)

            ' ColumnID is added to the filter without quotes, so it is treated as a number.
            w_dsrow = Helpers.WorkspaceHelpers.LoadedItemTable.Select("ColumnID=" & w_itm.Tag)
            w_dsrow(0).Item("Visible") = w_itm.Checked
            '写入模板参数，注意，不是使用现在数据适配器中的选择命令检索的数据表，而是整个表，这样不会将不检索的记录保存为空
            Helpers.WorkspaceHelpers.ItemAdapter.Update(Helpers.WorkspaceHelpers.LoadedItemTable)
            w_dsrow(0).AcceptChanges()

            '隐藏列
            Dim ww_dg As DataGridView
            ww_dg = Me.dgvDataList
            ' Hiding the column comes after the save, so a failed save leaves the grid unchanged.
            ww_dg.Columns(w_itm.Name).Visible = w_itm.Checked

        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_" & "subShowHideDataGridColumn", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub dgvDataList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick
        Dim w_dg As DataGridView
        Dim w_location As Long

        If e.Button = Windows.Forms.MouseButtons.Right Then
            w_dg = DirectCast(sender, DataGridView)
            ' e.Location is relative to the header cell, so adding the column's left edge gives a
            ' position relative to the grid for the menu.
            w_location = w_dg.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            Call subRefresh_ColumnsHideContextMenu(Me.Name, w_dg.Name)

            ContextMenudgv.Show(w_dg, w_location + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    Private Sub frmQuotationInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Call Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Call Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub
    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)

            Helpers.WorkspaceHelpers.FormatGridColumns(Me, Me.dgvDataList)
        Catch
        End Try
    End Sub

    Private Sub frmSMInputUserDefine2_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' Repaints so the custom header painting from PaintGridHeader is redrawn after resizing.
        Me.Refresh()
    End Sub

    Private Sub dgvDataList_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList.Scroll
        ' Scrolling also repaints, so painted headers stay in step with the columns.
        Me.Refresh()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click
        Dim UserDefine2Rate As String = ""
        ' An empty grid returns without any message, while rows with nothing selected fall through
        ' to the warning below.
        If dgvDataList.RowCount = 0 Then
            Exit Sub
        Else
            If dgvDataList.SelectedRows.Count > 0 Then
                UserDefine2Rate = Convert.ToString(dgvDataList.SelectedRows(0).Cells("UserDefine2").Value)
                If UserDefine2Rate.Length <= 0 Then
                    UserDefine2Rate = ""
                End If
            End If
        End If

        If UserDefine2Rate.Length = 0 Then
            MsgBox(Logging.AuditLog.FormatRecordText(73, "", "没有合适的数值"), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            Me.btnCancel.Focus()
            Exit Sub
        Else
            ' Writes the result into the caller's shared array before closing.
            mstrUserDefine2ID(0) = UserDefine2Rate
            Me.Close()
        End If
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        Dim frmSearch As New frmAuditItem_userDefine2
        frmSearch.ShowDialog()
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
        frmSearch.Dispose()

        ' Rebinding reloads the lookup table to pick up edits made in the dialog; the new binding
        ' source starts unsorted until the search text changes again.
        subBinding()
    End Sub


End Class
