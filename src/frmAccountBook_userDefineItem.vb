Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Public Class frmAccountBook_userDefineItem

    ''' <summary>
    ''' Start of the analysis period. It is stored by CalcShowResult and reused by the Filter and
    ''' Refresh buttons, so a refresh repeats the last calculation exactly.
    ''' </summary>
    Private s_startDate As String = ""
    Private s_endDate As String = ""
    ''' <summary>
    ''' Selects which account/table pair CalcShowResult reads. Values 1 to 6 are mapped in its
    ''' Select Case, and any other value only shows a message box.
    ''' </summary>
    Private i_itemType As Integer = 1 '1--一级项目, 2--二级项目..
    Private b_includeUnPostData As Boolean = False
    ''' <summary>
    ''' Sits between the detail DataTable and dgvDataList. Filtering and sorting happen here in
    ''' memory, so moving between summary rows does not query the database again.
    ''' </summary>
    Private bs_dataList As New BindingSource

    ''' <summary>
    ''' The grid whose column header was last right-clicked. ContextMenuItem_CheckedChanged hides or
    ''' shows columns on this grid, so it must be set before the context menu is used.
    ''' </summary>
    Private dgv_Active As DataGridView

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++++++公共函数++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++++++初始化、筛选、重新计算、刷新显示+++++++++++++++++++++++++++++++++
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Sub CalcShowResult(ByVal strStartDate As String, ByVal strEndDate As String, ByVal intItemType As Integer, ByVal fIncludeUnpostData As Boolean)
        '返回所有类型的汇总结果
        '内容：根据自定义汇总项目的条件(包括自定义公式)，对所选账户账簿在指定分析期间内的发生额进行遍历，计算出满足条件的金额并返回到列表控件中显示。
        Try
            ' The styling, logging and parameter storage share one Try block whose errors are
            ' swallowed, so the calculation below runs even if one of them fails.
            Helpers.WorkspaceHelpers.StyleGridDefault(Me.dgvItemList)
            Helpers.WorkspaceHelpers.StyleGridDefault(Me.dgvCodeList)
            Helpers.WorkspaceHelpers.StyleGridDefault(Me.dgvDataList)
            Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(371L, "rZKgNnTeSAJsz5Vl3u3O", "OzOfgYrgjh2yGr3aYc8I"))
            Application.DoEvents()

            s_startDate = strStartDate
            s_endDate = strEndDate
            i_itemType = intItemType
            b_includeUnPostData = fIncludeUnpostData
            txtPeriod.Text = s_startDate & " -- " & s_endDate

        Catch
        End Try

        Dim objCmdBDR As OleDbCommandBuilder, objDADR As OleDbDataAdapter, objDATgtDR As OleDbDataAdapter, objDtblSrcDR As DataTable, objDtblTgtDR As DataTable
        Dim objRowSrcDR As DataRow, objRowTgtDR As DataRow
        Dim strSQLDR As String

        Dim strDRAccount As String = "" '凭证所在的账户名称
        Dim strDRTable As String = ""

        ' 首先清空临时表……
        Helpers.WorkspaceHelpers.ShowWaiting("正在汇总相关数据,请耐心等待...")
        ' The temporary table is emptied first because the summary step below only appends rows.
        ' Without this, pressing Refresh twice would leave every item in the list twice.
        FinanceCommands.SqlExecutor.ClearTable("tbySortChildStatistics", AppConfig.DatabaseModule.OpenUseConn())

        ' Type 1 pairs tbyDeBitTitle with tbyDeBit. Types 2 to 6 all read tbyDetailedInfo with a
        ' different account name. For an unknown type the message is shown, but execution
        ' continues with both names empty.
        Select Case i_itemType
            Case 1
                strDRAccount = "tbyDeBitTitle"
                strDRTable = "tbyDeBit"
            Case 2
                strDRAccount = "tbyDeBitItem"
                strDRTable = "tbyDetailedInfo"
            Case 3
                strDRAccount = "tbyDeBitInner"
                strDRTable = "tbyDetailedInfo"
            Case 4
                strDRAccount = "tbyDeBitTrade"
                strDRTable = "tbyDetailedInfo"
            Case 5
                strDRAccount = "tbyDeBitLinkman"
                strDRTable = "tbyDetailedInfo"
            Case 6
                strDRAccount = "tbyDeBitUserCustiom"
                strDRTable = "tbyDetailedInfo"
            Case Else
                MsgBox("没有指定项目类型!")
        End Select

        ' The query text is assembled by concatenating the table and account names chosen above.
        strSQLDR = "" & strDRTable & "" & strDRAccount

        ' The unposted-data condition is added only when unposted entries are to be excluded.
        If Not b_includeUnPostData Then
            strSQLDR = strSQLDR & ""
        End If

        ' The period dates are concatenated straight into the query text, so their format must
        ' match what the database expects for comparison.
        strSQLDR = strSQLDR & "" & s_startDate & "" & s_endDate & ""
        ' Cuts the last four characters off the assembled text before the table-dependent tail is
        ' added. For example, a 120-character string is cut to 116.
        strSQLDR = Text2.TextHelper.Left(strSQLDR, Len(strSQLDR) - 4)
        strSQLDR = strSQLDR & "" & strDRTable & ""

        ' Each adapter in this method gets its connection from OpenUseConn. Fill opens and closes
        ' that connection itself if it is not already open.
        objDADR = New OleDbDataAdapter(strSQLDR, AppConfig.DatabaseModule.OpenUseConn())
        objDtblSrcDR = New DataTable
        objDADR.Fill(objDtblSrcDR)

        '进行汇总并返回汇总结果至汇总单
        Helpers.WorkspaceHelpers.ShowWaiting("")
        ' A second adapter over the temporary table receives the summary rows.
        strSQLDR = "SELECT * FROM tbySortChildStatistics"
        objDATgtDR = New OleDbDataAdapter(strSQLDR, AppConfig.DatabaseModule.OpenUseConn())
        objCmdBDR = New OleDbCommandBuilder(objDATgtDR) '必须加，否则不能更新数据库只是更新了datatable
        objDtblTgtDR = New DataTable
        objDATgtDR.Fill(objDtblTgtDR)

        ' Each source row is copied field by field into a new target row. Rows.Add marks it as
        ' Added, and that state is what makes the later Update write it to the database.
        For Each objRowSrcDR In objDtblSrcDR.Rows
            objRowTgtDR = objDtblTgtDR.NewRow
            objRowTgtDR("Code") = objRowSrcDR("Code")
            objRowTgtDR("Content") = objRowSrcDR("Content")
            objRowTgtDR("Symbol") = objRowSrcDR("Symbol")
            objRowTgtDR("OrderChildStaticFormulaNew") = objRowSrcDR("OrderChildStaticFormulaNew")
            objRowTgtDR("bIsOrderChildStatistics") = objRowSrcDR("bIsOrderChildStatistics")
            objRowTgtDR("bIsOrderChildIntegration") = objRowSrcDR("bIsOrderChildIntegration")
            objRowTgtDR("") = objRowSrcDR("")
            objDtblTgtDR.Rows.Add(objRowTgtDR)
        Next

        ' Writes one INSERT per added row, using the command generated by the builder above.
        objDATgtDR.Update(objDtblTgtDR)

        Helpers.WorkspaceHelpers.ShowWaiting("计算并显示所选账户账簿的统计列表，请耐心等待...")

        ' The table is read back ordered by ID rather than bound from the in-memory table. This
        ' way the grid shows the stored rows, including any IDs the database assigned, in
        ' insertion order.
        strSQLDR = "SELECT * FROM tbySortChildStatistics ORDER BY tbySortChildStatistics.ID ASC"
        objDADR = New OleDbDataAdapter(strSQLDR, AppConfig.DatabaseModule.OpenUseConn())
        objDtblSrcDR = New DataTable
        objDADR.Fill(objDtblSrcDR)

        dgvItemList.DataSource = objDtblSrcDR
        Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvItemList)

        Helpers.WorkspaceHelpers.ShowWaiting("计算并显示所选账户账簿的分类统计列表，请耐心等待...")

        ' The same query fills a separate DataTable, so dgvItemList and dgvCodeList do not share
        ' one table and their sorting and row state stay independent.
        strSQLDR = "SELECT * FROM tbySortChildStatistics ORDER BY tbySortChildStatistics.ID ASC"
        objDADR = New OleDbDataAdapter(strSQLDR, AppConfig.DatabaseModule.OpenUseConn())
        objDtblSrcDR = New DataTable
        objDADR.Fill(objDtblSrcDR)

        dgvCodeList.DataSource = objDtblSrcDR
        Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvCodeList)

        Helpers.WorkspaceHelpers.ShowWaiting("计算并显示所选账户账簿的详细统计列表，请耐心等待...")

        strSQLDR = ""
        ' The detail rows go into bs_dataList, sorted by creation time. The RowEnter handlers
        ' narrow this view later by changing its Filter.
        objDATgtDR = New OleDbDataAdapter(strSQLDR, AppConfig.DatabaseModule.OpenUseConn())
        objDtblTgtDR = New DataTable
        objDATgtDR.Fill(objDtblTgtDR)

        Me.bs_dataList.DataSource = objDtblTgtDR
        Me.bs_dataList.Sort = "dtmCreate asc"
        Me.dgvDataList.DataSource = Me.bs_dataList
        Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)

        Try
            '设置窗口数据行活动光标
            If Me.dgvItemList.Rows.Count > 0 Then
                Me.dgvItemList.CurrentCell = Me.dgvItemList.Rows(0).Cells("")
                Me.dgvItemList.CurrentRow.Selected = True
            End If

            ' The whole cursor block is guarded, and a failure is logged rather than shown.
            ' HideWaiting below runs either way.
            Application.DoEvents()
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Exclamation, False)
        End Try

        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' The form removes itself from the MDI form list, which pairs with the Add in Load. It then
    ''' saves grid edits and column widths.
    ''' </summary>
    Private Sub frmAccountBook_userDefineItem_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '窗体退出事件处理过程
        My.Forms.frmMDI.mFormList.Remove(Me)

        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvItemList)
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvCodeList)
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)

        Helpers.WorkspaceHelpers.SaveControlWidths(Me)

        ' The location is saved only in the Normal state, so a maximized or minimized size is
        ' never stored as the form's bounds.
        If Me.WindowState = FormWindowState.Normal Then
            Helpers.WorkspaceHelpers.SaveFormLocation(Me)
        End If
    End Sub

    ''' <summary>
    ''' Saved location and widths are restored before the icons load and the language is applied.
    ''' </summary>
    Private Sub frmAccountBook_userDefineItem_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '窗体载入事件处理过程
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        Helpers.WorkspaceHelpers.ApplyControlWidths(Me)

        Application.DoEvents()

        ' All five icons load in one Try block. If one file under the Pic folder is missing, the
        ' icons after it are not loaded, and no error is shown.
        Try
            Me.btnFilter.Image = Image.FromFile(Application.StartupPath & "\Pic\筛选11.ico")
            Me.btnRefresh.Image = Image.FromFile(Application.StartupPath & "\Pic\刷新1-1.ico")
            Me.btnVoucher.Image = Image.FromFile(Application.StartupPath & "\Pic\凭证.ico")
            Me.btnPrint.Image = Image.FromFile(Application.StartupPath & "\Pic\打印2.ico")
            Me.btnExport.Image = Image.FromFile(Application.StartupPath & "\Pic\导出.ico")
        Catch
        End Try

        ChangeInterfaceLanguage()

        ' Registering here is what lets FormClosing remove the form again.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    ''' <summary>
    ''' The dialog receives the current period, item type and unposted flag. Nothing is read back
    ''' from it here after it closes.
    ''' </summary>
    Private Sub btnFilter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnFilter.Click
        '筛选按钮单击响应事件，给定筛选条件
        '显示筛选窗体，确定汇总的条件

        Dim objForm As New frmAccountBook_userDefineItem_filter(s_startDate, s_endDate, i_itemType, b_includeUnPostData)
        objForm.ShowDialog()
        objForm.Dispose()
    End Sub

    Private Sub btnRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRefresh.Click
        '刷新按钮单击响应事件
        '1、按汇总条件重新进行汇总计算，生成汇总结果，并显示至汇总列表

        Helpers.WorkspaceHelpers.ShowWaiting("正在重新计算汇总结果，请耐心等待...")
        ' Recalculates with the stored fields. CalcShowResult hides the waiting message itself, so
        ' the HideWaiting after it only repeats that.
        CalcShowResult(s_startDate, s_endDate, i_itemType, b_includeUnPostData)

        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub dgv_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvCodeList.DataError, dgvItemList.DataError, dgvDataList.DataError
        ' The grid exception is copied into the VB Err object so WriteAuditEntry can read
        ' Err.Number and Err.Description. It is cleared afterwards so no stale error remains.
        Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(e.Exception)
        Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Exclamation, True)
        Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError()
        ' Cancelling keeps the grid from raising its default error dialog after the entry has been
        ' logged.
        e.Cancel = True
    End Sub

    Private Sub btnVoucher_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnVoucher.Click
        '凭证按钮单击响应事件
        '1、获取条目对应的凭证ID，查找并显示对应的账簿凭证
        Try
            ' The voucher ID comes from the current detail row. With no current row this throws,
            ' the empty Catch absorbs it, and no voucher opens.
            Dim lngInnerID As String = CStr(Me.dgvDataList.Rows(Me.dgvDataList.CurrentRow.Index).Cells("").Value)

            AppData.VoucherDb.OpenVoucher(lngInnerID)
        Catch
        End Try
    End Sub

    Private Sub Dgv_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick
        Try
            Dim lngInnerID As String

            ' A double-click on the header row gives RowIndex -1. That throws, the error is
            ' swallowed, and nothing happens.
            lngInnerID = CStr(Me.dgvDataList.Rows(e.RowIndex).Cells("").Value)

            AppData.VoucherDb.OpenVoucher(lngInnerID)
        Catch
        End Try
    End Sub

    Private Sub frmAccountBook_userDefineItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '快捷键
        Select Case e.KeyCode
            ' F1 opens help. F2 toggles the report type through the helper, which also closes
            ' forms.
            Case Keys.F1
                '帮助
                Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
            Case Keys.F2
                Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End Select
    End Sub

    Public Sub ChangeInterfaceLanguage()
        '界面语言更新代码
        '1、根据语言设置文件更新
        Try
            Dim formName = Me.Name
            ' Applies the form language first, then reformats the grids, then sets each button
            ' caption from the report value keyed by form name and control name.
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, Me.dgvDataList)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, Me.dgvItemList)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, Me.dgvCodeList)

            Me.btnFilter.Text = Helpers.WorkspaceHelpers.GetReportValue(formName, Me.btnFilter.Name)
            Me.btnRefresh.Text = Helpers.WorkspaceHelpers.GetReportValue(formName, Me.btnRefresh.Name)
            Me.btnVoucher.Text = Helpers.WorkspaceHelpers.GetReportValue(formName, Me.btnVoucher.Name)
            Me.btnPrint.Text = Helpers.WorkspaceHelpers.GetReportValue(formName, Me.btnPrint.Name)
            Me.btnExport.Text = Helpers.WorkspaceHelpers.GetReportValue(formName, Me.btnExport.Name)
            Me.btnExportDetailCurrent.Text = Helpers.WorkspaceHelpers.GetReportValue(formName, Me.btnExportDetailCurrent.Name)
            Me.btnExportItem.Text = Helpers.WorkspaceHelpers.GetReportValue(formName, Me.btnExportItem.Name)
            Me.btnExportCode.Text = Helpers.WorkspaceHelpers.GetReportValue(formName, Me.btnExportCode.Name)
            Me.btnExportDetailAll.Text = Helpers.WorkspaceHelpers.GetReportValue(formName, Me.btnExportDetailAll.Name)
        Catch e As Exception

        End Try
    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '右键菜单代码
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub buildContextMenu(ByVal strFormName As String, ByVal strControlName As String)
        '生成右键菜单
        Try

            ' The loop bound is evaluated once, so it runs Count times. Each pass removes index 0,
            ' leaving the menu empty before it is rebuilt.
            Dim startIndex = 0
            For index = startIndex To Me.ContextMenuDGV.Items.Count - 1
                Me.ContextMenuDGV.Items.RemoveAt(0)
            Next

            Dim dtblField As DataTable = Helpers.WorkspaceHelpers.LoadedItemTable
            ' Selects the column-setting rows for this form and grid, ordered by the Sort field.
            ' This order becomes the menu item order.
            Dim drSelect() As DataRow = dtblField.Select("FormName = '" & strFormName & "' and ControlName = '" & strControlName & "'", "Sort")

            For iCount = 0 To drSelect.Length - 1
                Dim ContextMenuItem As New System.Windows.Forms.ToolStripMenuItem
                ' The menu item name is the grid column name that CheckedChanged later shows or
                ' hides. Checked reflects the stored Visible flag.
                ContextMenuItem.Name = CStr(drSelect(iCount)("MenuName"))
                ContextMenuItem.CheckOnClick = True
                ContextMenuItem.Checked = CBool(drSelect(iCount)("Visible"))

                '========================================================
                '增加显示调用语言包的菜单名称,控件专用
                Select Case Helpers.WorkspaceHelpers.ReportType
                    Case ""
                        ContextMenuItem.Text = CStr(drSelect(iCount)("MenuName"))
                    Case ""
                        ContextMenuItem.Text = CStr(drSelect(iCount)("MenuNameEn"))
                    Case Else
                        ContextMenuItem.Text = CStr(drSelect(iCount)("MenuNameEn"))
                End Select
                '========================================================

                ContextMenuItem.Tag = drSelect(iCount)("")
                ' The handler is attached after Checked is set, so the initial value does not
                ' trigger a save back to the database.
                AddHandler ContextMenuItem.CheckedChanged, AddressOf ContextMenuItem_CheckedChanged

                Me.ContextMenuDGV.Items.Add(ContextMenuItem)
            Next
        Catch
        End Try
    End Sub

    Private Sub ContextMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '更新右键菜单选项
        Try
            Dim ContextMenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            ' Finds the settings row whose M_OnlyID equals the Tag. The new state is written to
            ' it, pushed to the database through ItemAdapter, and then accepted.
            Dim drSelect() As DataRow = Helpers.WorkspaceHelpers.LoadedItemTable.Select("M_OnlyID = " & ContextMenuItem.Tag)
            drSelect(0)("") = ContextMenuItem.Checked
            Helpers.WorkspaceHelpers.ItemAdapter.Update(Helpers.WorkspaceHelpers.LoadedItemTable)
            drSelect(0).AcceptChanges()

            ' Applies the change to the grid that was last right-clicked. Any failure, such as no
            ' matching row, is logged instead of raised.
            dgv_Active.Columns(ContextMenuItem.Name).Visible = ContextMenuItem.Checked
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".ContextMenuItem_CheckedChanged", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub Dgv_ColumnHeaderMouseClick(ByVal Sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick
        If e.Button = MouseButtons.Right Then  '点击鼠标右键时  
            dgv_Active = CType(Sender, DataGridView)
            ' The menu opens at the column's left edge plus the click offset plus 2 pixels. For
            ' example, a column starting at 150 clicked at x=30 puts the menu at 182.
            Dim ColLeft As Long = dgv_Active.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            buildContextMenu(Me.Name, dgv_Active.Name)
            ContextMenuDGV.Show(dgv_Active, CInt(ColLeft + e.Location.X + 2), e.Location.Y + 2)
        End If
    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '格式化显示
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub dgvItemList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvItemList.CellFormatting
        ' Only the displayed text changes through e.Value; the bound cell value keeps the code.
        ' The first three characters of the code decide which of three lookups supplies the name.
        Try
            '格式化显示
            If dgvItemList.Columns(e.ColumnIndex).Name = "" Then
                Dim Code As String = CStr(dgvItemList.Rows(e.RowIndex).Cells("").Value)
                If Text2.TextHelper.Left(Code, 3) = "" Then
                    e.Value = CodeTableLoader.CodeTableLoader.GetNameByCode(Code)
                ElseIf Text2.TextHelper.Left(Code, 3) = "" Then
                    e.Value = CodeTableLoaderAlt.CodeTableLoaderAlt.GetNameByCode(Code)
                ElseIf Text2.TextHelper.Left(Code, 3) = "" Then
                    e.Value = App.Pages.PageData.GetPageText(Code)
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub dgvCodeList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvCodeList.CellFormatting
        Try
            '格式化显示
            If dgvCodeList.Columns(e.ColumnIndex).Name = "" Then
                ' Each code cell is shown as the name returned by GetLookupName. Lookup errors are
                ' swallowed, so the raw value remains visible.
                Dim Code As String = CStr(dgvCodeList.Rows(e.RowIndex).Cells("").Value)
                e.Value = Tracking.DatabaseHelper.GetLookupName(Code)
            End If
        Catch
        End Try
    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '数据绑定
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub dgvItemList_RowEnter(ByVal Sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvItemList.RowEnter
        Try
            ' Entering a summary row rebuilds the detail filter from that row's code. The
            ' dtmCreate sort set in CalcShowResult is kept.
            Dim Code As String = CStr(dgvItemList.Rows(e.RowIndex).Cells("").Value)
            Me.bs_dataList.Filter = "" & Code & ""
        Catch
        End Try
    End Sub

    Private Sub dgvCodeList_RowEnter(ByVal Sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCodeList.RowEnter
        Try
            ' The value is read as Object and converted only after concatenation, so a DBNull code
            ' does not fail the way CStr on the cell would.
            Dim Code As Object = dgvCodeList.Rows(e.RowIndex).Cells("").Value
            Me.bs_dataList.Filter = CStr("" & Code & "")
        Catch
        End Try
    End Sub

    Private Sub Dgv_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvCodeList.CellPainting, dgvDataList.CellPainting, dgvItemList.CellPainting
        ' All three grids share one header painting routine.
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub frmAccountBook_userDefineItem_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' Repaints after resizing and scrolling (the latter only for the code and detail grids),
        ' so the header painting done in CellPainting is redrawn over the whole form.
        Me.Refresh()
    End Sub

    Private Sub dgv_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvCodeList.Scroll, dgvDataList.Scroll
        Me.Refresh()
    End Sub

    Private Sub btnExport_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExport.ButtonClick
        ' Clicking the main part of the split button opens the same drop-down as its arrow.
        btnExport.ShowDropDown()
    End Sub

    Private Sub btnExportDetailCurrent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExportDetailCurrent.Click
        '导出本条统计记录的详细列表
        Helpers.WorkspaceHelpers.ExportGridToExcel(Me.dgvDataList, Me.Text, 1)
    End Sub

    Private Sub btnExportItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExportItem.Click
        '导出项目级统计列表
        Helpers.WorkspaceHelpers.ExportGridToExcel(Me.dgvItemList, Me.Text, 1)
    End Sub

    Private Sub btnExportCode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExportCode.Click
        '导出科目级统计列表
        Helpers.WorkspaceHelpers.ExportGridToExcel(Me.dgvCodeList, Me.Text, 1)
    End Sub

    Private Sub btnExportDetailAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExportDetailAll.Click
        '导出所有数据……
        Me.bs_dataList.Filter = ""
        Helpers.WorkspaceHelpers.ExportGridToExcel(Me.dgvDataList, Me.Text, 1)
    End Sub

End Class
