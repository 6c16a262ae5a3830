' Maintains the SM_Currency table in an editable grid. LoadDataGridView reads every row, ordered
' by CurrencyID, into a DataTable through an OleDb adapter. The user edits, adds and marks rows
' deleted in the grid, and Save writes all pending changes back through the same adapter. The
' adapter and table fields are shared state that each load replaces, so Delete and Save act on
' whatever the last load produced. Save checks an edit permission, commits the open edit,
' normalizes and validates each live row, then updates the database and reloads. Option Compare
' Text makes the string comparisons below case-insensitive.
Option Compare Text

Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging
Imports NumberSpelling
Imports Security
Imports Text2

Public Class frmSMCurrency
    ''' <summary>
    ''' Created by each LoadDataGridView call together with a command builder, and reused by
    ''' btnSave_Click to push inserts, updates and deletes back to SM_Currency.
    ''' </summary>
    Private dtaSMCurrency As System.Data.OleDb.OleDbDataAdapter
    ''' <summary>
    ''' The grid's data source. Deletes from btnDelete_Click stay here as pending changes until Save
    ''' or a reload discards them.
    ''' </summary>
    Private dtSMCurrency As System.Data.DataTable
    ' Tool strip images, in the folder and names frmSMUnit uses for the same buttons.
    Private Const menuStripImagePath As String = "\images\toolstrip\"
    Private Const gDelImage As String = "maintenance_delete.gif"
    Private Const gExcelImage As String = "maintenance_export.gif"
    ' Texts handed to FormatRecordText. Records 490 and 488 take "DataInvalid" and "ErrorUpdate",
    ' as in frmGLCodeClass_edit; the other text is empty.
    Private Const lCommonFuncError As String = ""
    Private Class CommonAccountStringDefault
        Public Const DataFormatError As String = "DataInvalid"
        Public Const DataSaveError As String = "ErrorUpdate"
        Public Const RequiredFieldNull As String = ""
        Public Const RequiredFieldError As String = ""
    End Class
    Private Class CommonFuncStringDefault
        Public Const CannotEdit As String = ""
    End Class

#Region "Form Events"
    '關閉表單之前
    Private Sub frmSMCurrency_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The form leaves the MDI form list first, then its grid edits are saved through
        ' WorkspaceHelpers.
        My.Forms.frmMDI.mFormList.Remove(Me)
        WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
        ' Location is stored only in the Normal state, so the bounds of a maximized or minimized
        ' window are never saved.
        If Me.WindowState = FormWindowState.Normal Then
            WorkspaceHelpers.SaveFormLocation(Me)
        End If
    End Sub

    '表單開始載入
    Private Sub frmSMCurrency_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        WorkspaceHelpers.RestoreFormLocation(Me)
        Application.DoEvents()
        ' Image load failures are swallowed, so a missing file only leaves that button without an
        ' image.
        Try
            btnRefresh.Image = Image.FromFile(Application.StartupPath + menuStripImagePath)
            btnDelete.Image = Image.FromFile(Application.StartupPath + menuStripImagePath + gDelImage)
            btnSave.Image = Image.FromFile(Application.StartupPath + menuStripImagePath)
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath + menuStripImagePath + gExcelImage)
        Catch
        End Try
        ' The grid is styled before it is filled. The language pass runs after the load, so it
        ' finds the bound columns in place.
        WorkspaceHelpers.StyleGridEditable(dgvDataList)
        LoadDataGridView()
        ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()
        ' The form joins the MDI list only at the end of loading, matching its removal in
        ' FormClosing.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub
#End Region

#Region "主題外幣查詢"
    Private Sub LoadDataGridView()
        Try
            Dim strSql As String
            strSql = "SELECT *" & _
                      " FROM SM_Currency" & _
                      " ORDER BY CurrencyID"
            ' Each call opens a new adapter and table, so a refresh drops any unsaved edits and
            ' deletes.
            dtaSMCurrency = New System.Data.OleDb.OleDbDataAdapter(strSql, DatabaseModule.OpenUseConn())
            ' The builder derives the INSERT, UPDATE and DELETE commands from the SELECT.
            ' OleDbCommandBuilder can do this only when the query returns a primary or unique key
            ' column.
            Dim dtcb As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(dtaSMCurrency)
            dtSMCurrency = New System.Data.DataTable
            dtaSMCurrency.Fill(dtSMCurrency)
            dgvDataList.DataSource = dtSMCurrency
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
        Catch
            ' Any failure here is logged and left as a warning. The grid keeps whatever source it
            ' had before the call.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + lCommonFuncError, MessageBoxIcon.Warning, True)
        End Try
    End Sub
#End Region

#Region "導出至Excel"
    '主題外幣導出至Excel
    Private Sub btnExportToExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        ' Exports whatever the grid shows, with the form caption passed in as the title.
        WorkspaceHelpers.ExportGridToExcel(dgvDataList, Text, 1)
    End Sub
#End Region

#Region "FlexCell Events"

    Private Sub dgvDataList_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellEnter
        Try
            ' Because of Option Compare Text, this also matches a column named "currencyid". IME
            ' input is turned off for the two code columns and turned back on for every other
            ' column.
            If dgvDataList.Columns(e.ColumnIndex).Name = "CurrencyID" Then
                dgvDataList.ImeMode = ImeMode.Disable
            ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "CurrencyIDPredefined" Then
                dgvDataList.ImeMode = ImeMode.Disable
            Else
                dgvDataList.ImeMode = ImeMode.On
            End If
        Catch
        End Try
    End Sub

    Private Sub dgvDataList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    '資料輸入錯誤時顯示訊息
    Private Sub dgvDataList_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        ' Raised when a typed value cannot be stored in the bound column, such as text in a
        ' numeric field.
        MessageBox.Show(AuditLog.FormatRecordText(490, CommonAccountStringDefault.DataFormatError, WorkspaceHelpers.CommonString), _
                        DatabaseModule.Title, _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Warning)
        ' Cancelling keeps the grid from committing the bad value, so the user stays in the cell
        ' to correct it.
        e.Cancel = True
    End Sub

    '每次新增一行在主題外幣時指派初始值給新資料這一行欄位
    Private Sub dgvDataList_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvDataList.DefaultValuesNeeded
        Try
            ' These defaults fill the placeholder row as soon as the user starts a new record.
            ' Both date columns get today's date with no time part.
            e.Row.Cells("DataTypeId").Value = 1
            e.Row.Cells("IsOutOfSysFlag").Value = 1
            e.Row.Cells("IsBaseCurrency").Value = 1
            e.Row.Cells("CreateDateTime").Value = Today
            e.Row.Cells("LastUpdateDateTime").Value = Today
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + lCommonFuncError, MessageBoxIcon.Warning, True)
        End Try
    End Sub

    Private Sub dgvDataList_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.RowEnter
        Try
            ' A row whose IsBaseCurrency value equals NumberSpeller.LastStatus is locked: Delete
            ' is disabled and the whole grid turns read-only while that row is current.
            If dgvDataList.Rows(e.RowIndex).Cells("IsBaseCurrency").Value = NumberSpeller.LastStatus Then
                btnDelete.Enabled = False
                dgvDataList.ReadOnly = True
            Else
                btnDelete.Enabled = True
                dgvDataList.ReadOnly = False
            End If
        Catch
            ' If the check throws, for example on a null cell, the row is treated as editable.
            btnDelete.Enabled = True
            dgvDataList.ReadOnly = False
        End Try
    End Sub
#End Region

#Region "Form Shortcuts"
    '設定快捷鍵F1-F2
    Private Sub frmSMCurrency_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub
#End Region

#Region "Language Translation Events"
    '修改語系
    Public Sub ChangeInterfaceLanguage()
        Try
            '將所有標題、控件、datagrid替換成當前語系
            WorkspaceHelpers.ApplyFormLanguage(Me)
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
            btnRefresh.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnRefresh.Name)
            btnDelete.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnDelete.Name)
            btnSave.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnSave.Name)

            btnExportToExcel.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExportToExcel.Name)
        Catch
        End Try
    End Sub
#End Region

#Region "Form Layout Events"
    '刷新畫面以後標題欄跟著刷新圖標
    Private Sub dgvDataList_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList.Scroll
        dgvDataList.Refresh()
    End Sub

    '刷新畫面以後標題欄跟著刷新圖標
    Private Sub frm_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        dgvDataList.Refresh()
    End Sub

    '刪除按鈕
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            '刪除選中行
            If dgvDataList.CurrentRow.Index <> dgvDataList.NewRowIndex Then
                ' Deleting the bound row only marks its DataRow as deleted. The database row is
                ' removed when the user saves. A cell being typed in is ended first, so it is not
                ' written into the next row. The current cell is cleared before the delete, else
                ' Mono's grid keeps it on the deleted row and throws when it moves on.
                dgvDataList.EndEdit()
                Dim row As DataRowView = CType(dgvDataList.CurrentRow.DataBoundItem, DataRowView)
                dgvDataList.CurrentCell = Nothing
                row.Delete()
            End If
        Catch
        End Try
    End Sub

    '當點擊刷新按鈕的時候讀取主題外幣資料表信息
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        LoadDataGridView()
    End Sub
#End Region

#Region "SaveDataTableValue"
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Without the CanEditData entry, the save stops before any grid edit is committed or
        ' checked.
        If Not RecordLookup.ContainsValue("CanEditData") Then
            MessageBox.Show(AuditLog.FormatRecordText(4, CommonFuncStringDefault.CannotEdit, WorkspaceHelpers.CommonString), _
                            DatabaseModule.Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            ' Commits the cell being edited, then the current row (not the grid's new row), so its
            ' value reaches the DataTable before GetChanges and validation read it.
            dgvDataList.EndEdit()
            If dgvDataList.CurrentRow IsNot Nothing AndAlso Not dgvDataList.CurrentRow.IsNewRow Then CType(dgvDataList.CurrentRow.DataBoundItem, DataRowView).EndEdit()
        Catch
            MessageBox.Show(AuditLog.FormatRecordText(490, CommonAccountStringDefault.DataFormatError, WorkspaceHelpers.CommonString), _
                            DatabaseModule.Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning)
            Exit Sub
        End Try
        ' With nothing added, changed or deleted, the save ends here without touching the
        ' database.
        If dtSMCurrency Is Nothing OrElse dtSMCurrency.GetChanges Is Nothing Then Exit Sub
        ' Cleaned values are written back into each row as the loop goes. A row that fails a check
        ' stops the whole save, but rows cleaned before it stay changed in the table.
        For Each r As DataRow In dtSMCurrency.Rows
            If r.RowState <> DataRowState.Deleted Then
                ' The code is trimmed, upper-cased and cut to three characters, so "eur" is stored
                ' as "EUR" and "USDX" as "USD". An empty result is rejected next.
                r.Item("CurrencyID") = TextHelper.Left(TextHelper.TrimAll(ImeHelper.ToStringOrEmpty(r.Item("CurrencyID"))).ToUpper(), 3)
                If ImeHelper.ToStringOrEmpty(r.Item("CurrencyID")).Length = 0 Then
                    MessageBox.Show(AuditLog.FormatRecordText(597, CommonAccountStringDefault.RequiredFieldNull, WorkspaceHelpers.CommonString), _
                                    DatabaseModule.Title, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning)
                    Exit Sub
                End If
                r.Item("CurrencyIDPredefined") = TextHelper.Left(ImeHelper.ToStringOrEmpty(r.Item("CurrencyIDPredefined")), 20)
                r.Item("ExchangeRate") = ImeHelper.ToDoubleOrZero(r.Item("ExchangeRate"))
                ' A rate below 0.0000001 stops the save. A rate of 0, or any negative rate, is
                ' rejected.
                If r.Item("ExchangeRate") < 0.0000001 Then
                    MessageBox.Show(AuditLog.FormatRecordText(489, CommonAccountStringDefault.RequiredFieldError, WorkspaceHelpers.CommonString), _
                                    DatabaseModule.Title, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning)
                    Exit Sub
                End If
                r.Item("CurrencyName") = TextHelper.Left(ImeHelper.ToStringOrEmpty(r.Item("CurrencyName")), 50)
            End If
        Next r

        ' The waiting indicator is hidden on both the success and the failure path, so it never
        ' stays up after Update returns or throws.
        WorkspaceHelpers.ShowWaiting("Saving...")
        Try
            ' One Update call sends every pending insert, update and delete using the builder's
            ' commands. On failure the table keeps its pending changes, so the user can correct
            ' the data and save again.
            dtaSMCurrency.Update(dtSMCurrency)
            WorkspaceHelpers.HideWaiting()
        Catch
            WorkspaceHelpers.HideWaiting()
            MessageBox.Show(AuditLog.FormatRecordText(488, CommonAccountStringDefault.DataSaveError, WorkspaceHelpers.CommonString), _
                            DatabaseModule.Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning)
            Exit Sub
        End Try
        ' The table is then reloaded from the database, so the grid shows the saved rows with any
        ' values the database assigned.
        dtSMCurrency.AcceptChanges()
        LoadDataGridView()
        WorkspaceHelpers.HideWaiting()
    End Sub
#End Region

#Region "Setting for each grid"
    '針對A-1　設定所有grid要顯示哪些欄位和增加的畫面設定
    Private Sub SetDefaultGridLayout(ByVal strFormName As String, ByVal strGridName As String)
        Try
            '首先清除所有columns
            Dim i As Short
            ' RemoveAt(0) runs once per item that existed at the start, which empties the menu
            ' even though the list shrinks each time.
            For i = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            '再重新設定
            Dim rows() As DataRow
            ' Menu entries come from the shared item table rows for this form and grid, ordered by
            ' ColumnSeq. Each entry's text is chosen by the current report language, with English
            ' as the fallback.
            rows = WorkspaceHelpers.LoadedItemTable.Select("FormName='" + strFormName + "' and GridName = '" + strGridName + "'", "ColumnSeq")
            For i = 0 To rows.Length - 1
                Dim t As New ToolStripMenuItem
                t.Name = rows(i)("ColumnName")
                t.CheckOnClick = True
                t.Checked = rows(i)("ShowFlag")
                Select Case WorkspaceHelpers.ReportType
                    Case "zh_tw"
                        t.Text = rows(i)("ColumnCName")
                    Case "zh_cn"
                        t.Text = rows(i)("ColumnCName_CN")
                    Case Else
                        t.Text = rows(i)("ColumnEName")
                End Select
                ' The Tag keeps the item row's Id, which ColumnDisplayEvent uses to find and
                ' update the same row.
                t.Tag = rows(i)("Id")
                AddHandler t.CheckedChanged, AddressOf ColumnDisplayEvent
                ContextMenuDGV.Items.Add(t)
            Next
        Catch
        End Try
    End Sub

    '設定好以後要顯示的欄位之後做的事情
    Private Sub ColumnDisplayEvent(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim t As ToolStripMenuItem = sender
            Dim rows() As DataRow = WorkspaceHelpers.LoadedItemTable.Select("Id=" & t.Tag)
            ' The new ShowFlag is saved to the database before the column is shown or hidden. A
            ' failed update is logged, and the column's visibility stays as it was.
            rows(0)("ShowFlag") = t.Checked
            WorkspaceHelpers.ItemAdapter.Update(WorkspaceHelpers.LoadedItemTable)
            rows(0).AcceptChanges()
            dgvDataList.Columns(t.Name).Visible = t.Checked
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".ColumnDisplayEvent", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    '針對A0 當右鍵點選表頭時彈出設定的功能列，用以顯示、關閉每個欄位
    Private Sub dgvDataList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick
        If e.Button = MouseButtons.Right Then
            ' The menu's x position is the clicked column's left edge plus the click offset inside
            ' the header. Adding 2 pixels keeps the menu just off the pointer.
            Dim p As Long = dgvDataList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            SetDefaultGridLayout(Me.Name, dgvDataList.Name)
            ContextMenuDGV.Show(dgvDataList, p + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub
#End Region
End Class
