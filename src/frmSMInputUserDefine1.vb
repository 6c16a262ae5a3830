' A modal picker that lets the user choose a code from a copy of the setup table shown in a grid.
' The caller passes a string array. Element 0 selects a row on load, and on OK it receives the
' chosen code before the form closes. Typing in the pinyin box scores every row and re-sorts the
' grid. Right-clicking a column header builds a menu that shows or hides columns and saves that
' choice to the item table. The form adds itself to the MDI form list on load and removes itself
' on closing, where grid edits and window location are also saved. Option Compare Text makes
' string comparisons here case-insensitive.
Option Compare Text

Public Class frmSMInputUserDefine1

    Public CurrentOperation As String = ""

    ''' <summary>
    ''' The array is shared with the caller, so writing element 0 is the only way the result gets
    ''' back. It must hold at least one non-Nothing element, because Load reads the length of
    ''' element 0.
    ''' </summary>
    Private m_strUserDefine1ID() As String '用来返回1Select的用户ID

    Dim m_tblData As DataTable
    Dim m_bind As BindingSource

    ''' <summary>
    ''' Only the reference is stored, so the caller's array and this form's array are the same
    ''' object.
    ''' </summary>
    Public Sub New(ByVal strUserDefine1ID() As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.m_strUserDefine1ID = strUserDefine1ID

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub


    Private Sub frmSMInputUserDefine1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Unregisters the form before its grid edits and window location are saved.
        My.Forms.frmMDI.mFormList.Remove(Me)

        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)

        Helpers.WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub frmSMInputUserDefine1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        ' Lets the restored position and size take effect before the grid is loaded.
        Application.DoEvents()

        Try
            ' If any image file is missing or unreadable, the empty Catch leaves the remaining
            ' buttons with their designer images.
            Me.btnOK.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\image\OkActionbutton.png")
            Me.btnCancel.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\image\CloseActionButton.png")
            Me.btnEdit.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\image\ModifyActionButton.png")
        Catch ex As Exception
        End Try

        '' 载入dgv
        LoadDgvDataSource()

        ' An empty first element skips preselection, so no row is made current.
        If Me.m_strUserDefine1ID(0).Length > 0 Then
            Find_txtDataGridView(Me.m_strUserDefine1ID(0))
        End If

        '' Change the language
        Me.ChangeInterfaceLanguage()

        ' The form is registered only once it has loaded and its language has been applied.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub LoadDgvDataSource()
        Try
            m_bind = New BindingSource()
            m_tblData = New DataTable

            ' Works on a copy, so the extra score column and the sorting stay off the shared setup
            ' table.
            m_tblData = App.Setup.SetupData.SetupTable.Copy
            ' Holds each row's match score. It stays null until search text is entered.
            Dim dc As DataColumn = New DataColumn()
            dc.ColumnName = "PinYin"
            dc.DataType = GetType(Double)
            m_tblData.Columns.Add(dc)

            m_bind.DataSource = m_tblData

            Me.dgvDataList.DataSource = m_bind
            Helpers.WorkspaceHelpers.StyleGridDefault(Me.dgvDataList)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, Me.dgvDataList)
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + ".LoadDgvDataSource", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub txtFindGiamDoc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPinYin.TextChanged
        Dim tmpFind As String = Me.txtPinYin.Text

        Try

            Dim Row As DataRow

            ' Clearing the search text nulls every score, so the sort falls back to code order.
            If tmpFind.Length = 0 Then
                For Each Row In Me.m_tblData.Rows
                    Row("PinYin") = DBNull.Value
                    ' Keeps the score write from leaving rows marked as modified.
                    Row.AcceptChanges()
                Next
                Me.m_bind.Sort = "PinYin ASC, UserDefine1Code ASC "
            Else
                For Each Row In Me.m_tblData.Rows
                    ' The score is the sum of two match scores: the code's pinyin initials against
                    ' the typed text, plus the name's initials against it. For example, scores of
                    ' 1 and 2 give 3. Rows are then sorted ascending by this sum.
                    Row("PinYin") = Text2.TextHelper.GetMatchScore(DataConversion.ImeHelper.ToPinyinInitials(CStr(Row("UserDefine1Code"))), tmpFind) + _
                                    Text2.TextHelper.GetMatchScore(DataConversion.ImeHelper.ToPinyinInitials(CStr(Row("UserDefine1Name"))), tmpFind)
                    Row.AcceptChanges()
                Next
                Me.m_bind.Sort = "PinYin Asc"
            End If

            '' Nhảy tới dòng đầu tiên
            Me.dgvDataList.Rows(0).Selected = True
            ' Moves the current cell to the first sorted row. An empty grid throws here, and the
            ' Catch logs it.
            Me.dgvDataList.CurrentCell = Me.dgvDataList.Rows(0).Cells("UserDefine1Code")
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + ".txtPinYin_TextChanged", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    Private Sub Find_txtDataGridView(ByVal txtFind As String)
        Try
            Dim grdRow As DataGridViewRow
            For Each grdRow In Me.dgvDataList.Rows
                ' Follows Option Compare Text, so code case does not matter. Focus moves to the
                ' general page before the matching cell becomes current.
                If grdRow.Cells("UserDefine1Code").Value = txtFind Then
                    Me.pageGeneral.Focus()
                    Me.dgvDataList.CurrentCell = grdRow.Cells("UserDefine1Code")
                    Exit For
                End If
            Next
        Catch

        End Try
    End Sub

    Private Sub dgv_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub ShowContextMenuStrip(ByVal strFormname As String, ByVal strDatagridview As String)
        Try
            Dim curItem As ToolStripMenuItem
            Dim i As Int16
            '' clear all item in menu
            For i = 0 To ContextMenudgv.Items.Count - 1
                ' The count is read once when the loop starts, and each pass removes item 0, so
                ' every old item is cleared.
                ContextMenudgv.Items.RemoveAt(0)
            Next

            ' Picks the column-setting rows that belong to this form and this grid.
            Dim drShow() As DataRow = Helpers.WorkspaceHelpers.LoadedItemTable.Select("Formname = '" & strFormname & "' AND Columngrid = '" & strDatagridview & "' ")

            For i = 0 To drShow.Length - 1
                curItem = New ToolStripMenuItem
                curItem.Name = drShow(i).Item("Columnname")
                curItem.CheckOnClick = True
                curItem.Checked = drShow(i).Item("Show")

                ' ReportType chooses the caption column: ENG uses the English caption, FRA the
                ' French one, and any other value the local caption.
                Select Case Helpers.WorkspaceHelpers.ReportType
                    Case "ENG"
                        curItem.Text = drShow(i).Item("ColumnCaption")
                    Case "FRA"
                        curItem.Text = drShow(i).Item("ColumnFRA")
                    Case Else
                        curItem.Text = drShow(i).Item("ColumnLocal")
                End Select

                ' The ColumnID kept in Tag is how curItem_CheckedChanged finds the setting row to
                ' update.
                curItem.Tag = drShow(i).Item("ColumnID")

                ' The menu is rebuilt on every right-click, so each new item gets its own handler.
                AddHandler curItem.CheckedChanged, AddressOf curItem_CheckedChanged
                ContextMenudgv.Items.Add(curItem)
            Next
        Catch

        End Try
    End Sub

    Private Sub curItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim mnuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            '' change Visible
            Dim rItem() As DataRow = Helpers.WorkspaceHelpers.LoadedItemTable.Select("ColumnID = " & mnuItem.Tag)
            ' Assumes the ColumnID filter matches a row. An empty result throws, and the Catch
            ' logs it.
            rItem(0).Item("Show") = mnuItem.Checked

            '' save to DB
            Helpers.WorkspaceHelpers.ItemAdapter.Update(Helpers.WorkspaceHelpers.LoadedItemTable)
            ' Marks the row unchanged after the adapter has written it to the database.
            rItem(0).AcceptChanges()

            '' show/hide to grid
            With dgvDataList
                ' The item's Name came from Columnname, so it indexes the matching grid column.
                .Columns(mnuItem.Name).Visible = mnuItem.Checked
            End With
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".curItem_CheckedChanged", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    Private Sub dgv_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick
        If e.Button = MouseButtons.Right Then
            Dim xPoint As Long
            Dim sdg As DataGridView = CType(sender, DataGridView)

            ' The menu's X position is the column's displayed left edge plus the click offset
            ' inside the header. For example, left 120 and click X 15 place the menu at 137.
            xPoint = sdg.GetColumnDisplayRectangle(e.ColumnIndex, True).Left

            ShowContextMenuStrip(Me.Name, sdg.Name)

            Me.ContextMenudgv.Show(sdg, xPoint + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    Private Sub frmSMInputUserDefine1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help file. F2 toggles the report type through a helper whose name says it
        ' also closes forms.
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            '' Change the form language
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            ' Reformats the grid columns after the form text has been translated.
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
        Catch

        End Try
    End Sub
    Private Sub Company_DBManagement_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' Forces a full repaint so the custom-painted headers are drawn again.
        Me.Refresh()
    End Sub

    Private Sub dgv_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList.Scroll
        ' Repaints after scrolling for the same header painting.
        Me.Refresh()
    End Sub


    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click

        Dim tmpMVT As String = ""

        ' With no rows there is nothing to return, and the form stays open.
        If Me.dgvDataList.RowCount = 0 Then
            Exit Sub
        End If

        If Me.dgvDataList.SelectedRows.Count > 0 Then
            ' Takes the code from the first selected row.
            tmpMVT = Me.dgvDataList.SelectedRows(0).Cells("UserDefine1Code").Value
            If tmpMVT.Length <= 0 Then tmpMVT = ""
        End If

        If tmpMVT.Length = 0 Then
            ' Shows message 73, with English fallback text, then moves focus to Cancel and keeps
            ' the form open.
            MsgBox(Logging.AuditLog.FormatRecordText(73, "", "Please choose an Sheet!"), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            Me.btnCancel.Focus()
            Exit Sub
        Else
            ' Writes the result into the caller's array. Cancel never reaches this line, so
            ' element 0 keeps its value from the caller.
            Me.m_strUserDefine1ID(0) = tmpMVT
        End If
        Me.Close()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Opens the editor modally. The grid is then rebuilt from a fresh copy of the setup table,
        ' which clears the current search scores and selection.
        Dim frm As New frmAuditItem_userDefine1()
        frm.ShowDialog()
        frm.Dispose()

        ''refresh lai datagridview
        LoadDgvDataSource()
    End Sub
End Class
