' Adds ledger helper routines and the event handlers for a form that lists account codes in
' dgvCodeList and their rows in dgvDataList. AddLedgerRow queries 傳票帳 by account-code prefix and
' may append one row to a caller's table. TryDeleteZeroRows deletes a query's rows only when none
' carries an amount. Load restores the layout and adds the form to frmMDI.mFormList, and closing
' removes it and saves the layout. Refresh rebuilds results from the filter values held in the
' form's fields, and a right-click on a grid header sets _activeGrid, which the column-visibility
' menu later acts on.
Option Compare Text

Imports System.Data.OleDb
Imports AppConfig
Imports AppData
Imports DataConversion
Imports Helpers
Imports Logging

Partial Public Class frmAccountBook_subsidiaryLedger
    Inherits System.Windows.Forms.Form

#Region "自定義函數區"
    ''' <summary>
    ''' Returns True on every path, so callers learn whether a row was added only from myTable's row
    ''' count. Like '&lt;code&gt;%' matches the code and its sub-codes: "11" matches "1101".
    ''' Doubling quotes keeps a code such as O'x valid as 'O''x%', and # … # with yyyy-MM-dd is the
    ''' Access date literal form.
    ''' </summary>
    Private Function AddLedgerRow(ByVal myTable As DataTable, ByVal myDr As DataRow, ByVal aDate1 As Date, ByVal aDate2 As Date, ByVal includeEndLvl As Boolean) As Boolean
        Dim aObjDA As OleDbDataAdapter
        Dim aDT As DataTable
        Dim aCodeNum, aSQL As String
        Dim aDR As DataRow

        ' CStr raises an error if 會計科目 is DBNull, so myDr must carry a code.
        aCodeNum = CStr(myDr("會計科目"))

        aSQL = _
        "SELECT * From 傳票帳 " & _
        "Where 傳票帳.日期<#" & Format(aDate1, "yyyy-MM-dd") & "# And 傳票帳.會計科目 Like '" & Replace(aCodeNum, "'", "''") & "%' " & _
        "Order By 傳票帳.日期 Desc"

        aObjDA = New OleDbDataAdapter(aSQL, DatabaseModule.OpenUseConn())
        aDT = New DataTable
        aObjDA.Fill(aDT)

        ' Any entry dated before aDate1 makes the method return here without adding a row.
        If aDT.Rows.Count > 0 Then
            Return True
        End If

        aSQL = _
        "SELECT * From 傳票帳 " & _
        "Where 傳票帳.日期>=#" & Format(aDate1, "yyyy-MM-dd") & "# And 傳票帳.會計科目 Like '" & Replace(aCodeNum, "'", "''") & "%' " & _
        "Order By 傳票帳.日期 Desc"

        aObjDA = New OleDbDataAdapter(aSQL, DatabaseModule.OpenUseConn())
        aDT = New DataTable
        aObjDA.Fill(aDT)

        ' No entries on or after aDate1 either, so the code has no rows at all and nothing is
        ' added.
        If aDT.Rows.Count = 0 Then
            Return True
        Else
            ' Because the query sorts by 日期 Desc, Rows(0) is the latest entry, and its amounts
            ' fill the new row, which is dated aDate2.
            aDR = myTable.NewRow

            aDR("會計科目") = aCodeNum
            aDR("日期") = aDate2
            aDR("借貸") = DBNull.Value
            aDR("摘要") = _selectedCompany
            aDR("") = ""

            aDR("金額") = IIf(includeEndLvl, ImeHelper.ToDoubleOrZero(aDT.Rows(0)("金額")), ImeHelper.ToDoubleOrZero(aDT.Rows(0)("金額")))
            aDR("外幣金額") = IIf(includeEndLvl, ImeHelper.ToDoubleOrZero(aDT.Rows(0)("外幣金額")), ImeHelper.ToDoubleOrZero(aDT.Rows(0)("外幣金額")))
            aDR("台幣金額") = IIf(includeEndLvl, ImeHelper.ToDoubleOrZero(aDT.Rows(0)("台幣金額")), ImeHelper.ToDoubleOrZero(aDT.Rows(0)("台幣金額")))

            myTable.Rows.Add(aDR)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Fills mySQL's result through connstr, and OleDbCommandBuilder generates the DELETE command
    ''' that Update needs, so mySQL must be a single-table select that includes a key. An empty
    ''' result returns True with nothing deleted.
    ''' </summary>
    Private Function TryDeleteZeroRows(ByVal mySQL As String) As Boolean
        Dim aCB As OleDbCommandBuilder
        Dim aDA As OleDbDataAdapter
        Dim aDT As DataTable
        Dim aDR As DataRow

        Try
            aDA = New OleDbDataAdapter("" & mySQL & "", DatabaseModule.connstr)
            aCB = New OleDbCommandBuilder(aDA)
            aDT = New DataTable
            aDA.Fill(aDT)

            ' Every row is checked before any is deleted, so one row whose 金額 is non-empty or
            ' beyond ZERO_PRECISION leaves the whole set untouched.
            For Each aDR In aDT.Rows
                If ImeHelper.ToStringOrEmpty(aDR("金額")) <> "" OrElse Math.Abs(ImeHelper.ToDoubleOrZero(aDR("金額"))) > DatabaseModule.ZERO_PRECISION Then
                    Return False
                End If
            Next

            ' Delete only marks rows, and Update below sends the DELETE statements.
            For Each aDR In aDT.Rows
                aDR.Delete()
            Next

            aDA.Update(aDT)
            Return True

        Catch
            ' Any database error is logged without a dialog and reported as False.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function

#End Region

#Region "FORM區"
    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)

        WorkspaceHelpers.SaveGridEdits(Me, dgvCodeList)
        WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
        WorkspaceHelpers.SaveControlWidths(Me)
        ' Location is stored only in the Normal state, so minimized or maximized bounds are never
        ' saved.
        If Me.WindowState = FormWindowState.Normal Then WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub HandleFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        WorkspaceHelpers.RestoreFormLocation(Me)
        WorkspaceHelpers.ApplyControlWidths(Me)
        ' Lets the restored size and position paint before the icons load.
        Application.DoEvents()

        Try
            ' One Catch covers all five icons, so a missing file leaves that button and every
            ' later one without an image.
            Me.btnFilter.Image = Image.FromFile(Application.StartupPath & "\image\filter.ico")
            Me.btnRefresh.Image = Image.FromFile(Application.StartupPath & "\image\refresh.ico")
            Me.btnVoucher.Image = Image.FromFile(Application.StartupPath & "\image\flashcard.ico")
            Me.btnPrint.Image = Image.FromFile(Application.StartupPath & "\image\printer.ico")
            Me.btnExport.Image = Image.FromFile(Application.StartupPath & "\image\export.ico")
        Catch
        End Try

        Call ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()

        ' The form joins the MDI list only after loading completes.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub OpenFilterDialog(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        ' The dialog receives the current filter values; this handler reads nothing back, and
        ' Refresh uses the form's fields as they stand.
        Dim aFormFilter As New frmAccountBook_subsidiaryLedger_filter(_filterSubjectFrom, _filterSubjectTo, _filterDateFrom, _filterDateTo, _filterVoucherNo, _flagA, _flagB, _flagC, _flagD, _flagE)
        aFormFilter.ShowDialog()
        aFormFilter.Dispose()
    End Sub

    Private Sub HandleRefreshClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        WorkspaceHelpers.ShowWaiting("報表產生中...")

        CalcShowResult(_filterSubjectFrom, _filterSubjectTo, _filterDateFrom, _filterDateTo, _filterVoucherNo, _flagA, _flagB, _flagC, _flagD, _flagE)

        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub HandleDataGridError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError, dgvCodeList.DataError
        ' Loads e.Exception into Err so WriteAuditEntry can read Err.Number and Err.Description,
        ' then clears it. Setting Cancel suppresses the grid's default error dialog.
        Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(e.Exception)
        AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Exclamation, True)
        Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError()
        e.Cancel = True
    End Sub

    Private Sub HandleVoucherClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVoucher.Click
        Try
            ' With no current row, or an empty cell value, the exception is swallowed and no
            ' voucher opens.
            Dim aSrc As String = dgvDataList.Rows(dgvDataList.CurrentRow.Index).Cells("").Value
            VoucherDb.OpenVoucher(aSrc)
        Catch
        End Try
    End Sub

    Private Sub HandleCellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick
        Try
            ' A header double-click gives RowIndex -1, so Rows(-1) throws and is ignored.
            Dim aSrc As String = dgvDataList.Rows(e.RowIndex).Cells("").Value
            VoucherDb.OpenVoucher(aSrc)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds ContextMenuDGV from LoadedItemTable rows that match the form and grid names, with
    ''' one checkable item per column. The item's Name holds COLUMN_NAME for locating the grid
    ''' column, and its Tag holds COLUMN_ID for locating the settings row.
    ''' </summary>
    Private Sub BuildColumnMenu(ByVal mTableName As String, ByVal mDataGridViewName As String)
        '設定設定顯示欄位的左鍵功能表
        Dim i, aCount As Short
        Dim aMI As ToolStripMenuItem
        Dim aRows() As DataRow

        Try
            '先清除
            aCount = ContextMenuDGV.Items.Count - 1
            ' Removes item 0 once per existing item, which empties the menu whatever its size.
            For i = 0 To aCount
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            '再加入, 
            aRows = WorkspaceHelpers.LoadedItemTable.Select("PROGRAM_NAME ='" & mTableName & "' And TABLE_NAME  ='" & mDataGridViewName & "'")
            For i = 0 To aRows.Length - 1
                aMI = New ToolStripMenuItem
                aMI.Name = aRows(i)("COLUMN_NAME")
                aMI.CheckOnClick = True   '設定可以點選
                aMI.Checked = aRows(i)("SHOW_YN")  '設定現在的狀況
                ' ENG and JPN choose a translated caption, and any other report type shows
                ' COLUMN_NAME.
                Select Case WorkspaceHelpers.ReportType
                    Case "ENG"
                        aMI.Text = aRows(i)("COLUMN_NAME_ENG")
                    Case "JPN"
                        aMI.Text = aRows(i)("COLUMN_NAME_JPN")
                    Case Else
                        aMI.Text = aRows(i)("COLUMN_NAME")
                End Select
                aMI.Tag = aRows(i)("COLUMN_ID")
                AddHandler aMI.CheckedChanged, AddressOf HandleColumnMenuItemChecked
                ContextMenuDGV.Items.Add(aMI)
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Saves the new SHOW_YN through ItemAdapter, marks the row accepted, then shows or hides the
    ''' column on _activeGrid, the grid last right-clicked. If no row matches the Tag, aRowArray(0)
    ''' throws and the error is logged.
    ''' </summary>
    Private Sub HandleColumnMenuItemChecked(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim aMI As ToolStripMenuItem
            Dim aRowArray() As DataRow
            aMI = CType(sender, ToolStripMenuItem)
            aRowArray = WorkspaceHelpers.LoadedItemTable.Select("COLUMN_ID =" & aMI.Tag)

            aRowArray(0)("SHOW_YN") = aMI.Checked
            WorkspaceHelpers.ItemAdapter.Update(WorkspaceHelpers.LoadedItemTable)
            aRowArray(0).AcceptChanges()

            '直接將設定反應到dgv上
            _activeGrid.Columns(aMI.Name).Visible = aMI.Checked

        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".HandleColumnMenuItemChecked", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub HandleHeaderMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick, dgvCodeList.ColumnHeaderMouseClick
        If e.Button = MouseButtons.Right Then
            '右鍵按下時所要做的事在這
            _activeGrid = CType(sender, DataGridView)
            ' e.Location is relative to the clicked header cell, so the column's left edge is
            ' added: a column starting at 120 with a click at X 15 places the menu at 137.
            Dim RecX As Long = _activeGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left

            BuildColumnMenu(Me.Name, _activeGrid.Name)

            ContextMenuDGV.Show(_activeGrid, RecX + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    ''' <summary>
    ''' F1 opens help, and F2 switches the report language and closes forms.
    ''' </summary>
    Private Sub HandleKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Public so it can be called from outside as well as from Load. Captions come from
    ''' GetReportValue keyed by form and button name, and an error stops the remaining captions from
    ''' being set.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)

            'dataGridView
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)

            'toolstrip
            Me.btnFilter.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnFilter.Name)
            Me.btnRefresh.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnRefresh.Name)
            Me.btnVoucher.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnVoucher.Name)
            Me.btnPrint.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnPrint.Name)
            Me.btnPrint_nopagebreak.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnPrint_nopagebreak.Name)
            Me.btnPrint_pagebreak.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnPrint_pagebreak.Name)
            Me.btnExport.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExport.Name)
            Me.btnExportDirect.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportDirect.Name)
            Me.btnExportGroup.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportGroup.Name)
            Me.btnExportGroupPageBreak.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportGroupPageBreak.Name)

        Catch
        End Try
    End Sub

    Private Sub dgvCodeList_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCodeList.RowEnter
        Try
            Dim aFilterValue As Object = dgvCodeList.Rows(e.RowIndex).Cells("").Value
            ' Shows only the selected code's rows in the detail grid: code 1101 gives the filter
            ' 會計科目='1101'.
            _bindingSource.Filter = "會計科目='" & aFilterValue & "'"

        Catch
        End Try
    End Sub

    Private Sub HandleCellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting, dgvCodeList.CellPainting
        WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub HandleScroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList.Scroll, dgvCodeList.Scroll
        ' Repaints the whole form after scrolling so the custom header painting stays current.
        Me.Refresh()
    End Sub

    Private Sub HandleRefreshEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Me.Refresh()
    End Sub

    Private Sub HandleExportButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.ButtonClick
        ' A click on the main part of the split button only opens its drop-down, so exporting
        ' needs a menu choice.
        btnExport.ShowDropDown()
    End Sub

    Private Sub btnExportDirect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportDirect.Click
        WorkspaceHelpers.ExportGridToExcel(dgvDataList, Me.Text, 1)
    End Sub

    Private Sub btnExportGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportGroup.Click
        ' Both group exports share one routine, and only the page-break button passes True.
        ExportSubsidiaryLedgerToExcel(False)
    End Sub

    Private Sub btnExportGroupPageBreak_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportGroupPageBreak.Click
        ExportSubsidiaryLedgerToExcel(True)
    End Sub

#End Region

End Class
