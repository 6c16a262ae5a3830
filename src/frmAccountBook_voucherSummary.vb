Option Compare Text

Imports Helpers
Imports Status
Imports FinanceCommands
Imports AppConfig
Imports Text2
Imports Tracking
Imports DataConversion
Imports Logging
Imports AppData2

Public Class frmAccountBook_voucherSummary
    ' 定义起止日期
    Dim mstrStartDate As String = ""        '起始日期
    Dim mstrEndDate As String = ""          '结束日期
    Dim mintScope As Integer = 1            '查询范围（1=全部，2=已过账，3=未过账）
    Dim mtbQuery As DataTable               '查询结果
    Dim madapterData As OleDb.OleDbDataAdapter
    Dim mbindQuery As New BindingSource
    Public Sub CalcShowResult(ByVal strStartDate As String, ByVal strEndDate As String, ByVal intScope As Integer)
        Try
            WorkspaceHelpers.StyleGridDefault(Me.dgvDataList)
            UsageTelemetry.LogUsage("正在处理，请等待...")
            ' Application.DoEvents lets the status message paint before the queries below hold up
            ' the UI thread.
            Application.DoEvents()
            '3、将日期范围、查询范围保存到全局变量中
            mstrStartDate = strStartDate            '使用查询的起始日期
            mstrEndDate = strEndDate                '使用查询的结束日期
            mintScope = intScope                    '查询范围
            txtStartDate.Text = mstrStartDate       '显示查询的起始日期
            txtEndDate.Text = mstrEndDate           '显示查询的结束日期
            mtbQuery = New DataTable
            SqlExecutor.SqlAction("SET sql_mode = 'STRICT_TRANS_TABLES'", DatabaseModule.OpenUseConn())
            Dim strSQL As String = ""
            Dim strSQL1 As String = ""
            Dim tbDict As New DataTable
            Dim tbVoucher As New DataTable
            Dim dblTotDebit As Double = 0
            Dim dblTotCredit As Double = 0

            ' Every optional condition is written with a trailing "and ". The last one is cut off
            ' afterwards, so scope 1 needs no special handling.
            strSQL1 = "cDate(voucher_record.involvedate) between ? and ? and "

            Select Case mintScope
                Case 1
                Case 2
                    strSQL1 = strSQL1 & "[voucher_record].[记账] = true and "
                Case 3
                    strSQL1 = strSQL1 & "[voucher_record].[记账] = false and "
            End Select
            ' Left(s, Len(s) - 4) drops the final "and " (four characters). For example, scope 2
            ' gives "cDate(voucher_record.involvedate) between ? and ? and [voucher_record].[记账] =
            ' true ", which becomes "... between ? and ? and [voucher_record].[记账] = true ". For
            ' scope 1, only the date condition's own trailing "and " is removed.
            strSQL1 = "" & TextHelper.Left(strSQL1, Len(strSQL1) - 4)
            strSQL = "" & DatabaseHelper.FirstSegmentLength & _
                     "select DISTINCT voucher_record.凭证号,voucher_record.制单人,voucher_record.involvedate,voucher_record.附件数 from voucher_record where " & _
                     strSQL1 & " group by voucher_record.凭证号 ,voucher_record.involvedate,voucher_record.制单人,voucher_record.附件数 order by cDate(voucher_record.involvedate),voucher_record.凭证号 " & _
                     DatabaseHelper.FirstSegmentLength & "" & DatabaseHelper.FirstSegmentLength & ""
            Dim adapterVoucher As New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            ' OleDb placeholders are positional. The start date must be added before the end date
            ' to match the two "?" marks in the between clause.
            adapterVoucher.SelectCommand.Parameters.Add("@StartDate", OleDb.OleDbType.Date).Value = CDate(mstrStartDate)
            adapterVoucher.SelectCommand.Parameters.Add("@EndDate", OleDb.OleDbType.Date).Value = CDate(mstrEndDate)
            ' tbVoucher gets one row per distinct voucher number, author, date and attachment
            ' count, ordered by date and then voucher number.
            adapterVoucher.Fill(tbVoucher)

            strSQL = "SELECT Voucher_Record.凭证号,Voucher_Record.摘要,Voucher_Record.DebitC,Voucher_Record.CreditC FROM Voucher_Record order by voucherflag"

            Dim adapter As New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            Dim builder As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(adapter)
            ' Filling tbDict from Voucher_Record gives it that table's schema. The CommandBuilder
            ' derives insert commands from the same select, so the Update call further down can
            ' write the rows added to it.
            adapter.Fill(tbDict)
            Dim rVoucher As DataRow
            ' Each voucher row becomes one summary row. Debit and credit amounts whose absolute
            ' value is below ZERO_PRECISION are stored as DBNull so the grid shows a blank. Only
            ' non-zero amounts are added to the running totals.
            For Each r As DataRow In tbVoucher.Rows
                rVoucher = tbDict.NewRow
                rVoucher.Item("凭证号") = r.Item("凭证号")
                rVoucher.Item("摘要") = DatabaseHelper.GetLookupDescription(rVoucher.Item("凭证号"))
                If Math.Abs(ImeHelper.ToDoubleOrZero(r.Item("DebitC"))) < DatabaseModule.ZERO_PRECISION Then
                    rVoucher.Item("借方金额") = DBNull.Value
                Else
                    rVoucher.Item("借方金额") = ImeHelper.ToDoubleOrZero(r.Item("DebitC"))
                    dblTotDebit = dblTotDebit + ImeHelper.ToDoubleOrZero(r.Item("DebitC"))
                End If
                If Math.Abs(ImeHelper.ToDoubleOrZero(r.Item("CreditC"))) < DatabaseModule.ZERO_PRECISION Then
                    rVoucher.Item("贷方金额") = DBNull.Value
                Else
                    rVoucher.Item("贷方金额") = ImeHelper.ToDoubleOrZero(r.Item("CreditC"))
                    dblTotCredit = dblTotCredit + ImeHelper.ToDoubleOrZero(r.Item("CreditC"))
                End If
                tbDict.Rows.Add(rVoucher)
            Next
            ' The totals row is added last and has no voucher number. Its debit and credit are the
            ' sums collected in the loop; for example, debits 100 and 250.5 give 350.5.
            rVoucher = tbDict.NewRow
            rVoucher.Item("摘要") = AuditLog.FormatRecordText(246, "Pub99001", "合 计:")
            rVoucher.Item("借方金额") = dblTotDebit
            rVoucher.Item("贷方金额") = dblTotCredit
            tbDict.Rows.Add(rVoucher)
            ' Update sends the rows added above, including the totals row, through the builder's
            ' insert command.
            adapter.Update(tbDict)

            ' The same BindingSource is reused on each run, so the grid only changes its data when
            ' the query reruns.
            mbindQuery.DataSource = tbDict

            dgvDataList.DataSource = mbindQuery
            Application.DoEvents()
            ' Column formatting is applied after binding, because the grid's columns are generated
            ' from tbDict only when its DataSource is set.
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
            WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)

        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_01", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub


    Private Sub frmAccountBook_voucherSummary_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '6、退出时释放本窗体从MainForm中的窗体集合中移走
        My.Forms.frmMDI.mFormList.Remove(Me)
        WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
        ' The location is saved only in the Normal state, so maximized or minimized bounds are not
        ' restored next time.
        If Me.WindowState = FormWindowState.Normal Then
            WorkspaceHelpers.SaveFormLocation(Me)
        End If
    End Sub


    Private Sub frmAccountBook_voucherSummary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        WorkspaceHelpers.RestoreFormLocation(Me)
        Application.DoEvents()
        ' A missing icon file is ignored by the empty Catch, and that button is left without an
        ' image.
        Try
            '初始化按钮上的图标
            btnFilter.Image = Image.FromFile(Application.StartupPath & "\Resources\find.gif")
            btnRefresh.Image = Image.FromFile(Application.StartupPath & "\Resources\refresh.gif")
            btnPrint.Image = Image.FromFile(Application.StartupPath & "\Resources\print.gif")
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & "\Resources\excel.gif")
        Catch
        End Try
        Me.ChangeInterfaceLanguage()

        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        ' The current range and scope seed the filter dialog. The dialog is disposed after it
        ' closes.
        Dim frmFilter As New frmAccountBook_voucherSummary_filter(mstrStartDate, mstrEndDate, mintScope)
        frmFilter.ShowDialog()
        frmFilter.Dispose()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' With no rows the preview is skipped entirely.
            If dgvDataList.RowCount = 0 Then Exit Sub    '如果有没有查询到内容，则不运行预览
            Dim frmPreview As New frmFRReport_preview
            frmPreview.MdiParent = My.Forms.frmMDI
            frmPreview.Show()
            ' The report title is built from the start and end labels plus the dates shown in the
            ' text boxes.
            frmPreview.ShowReport("Pub99001_reports\threeremain1.frf", labelStartDate.Text & " " & txtStartDate.Text & " " & labelEndDate.Text & " " & txtEndDate.Text & "", DatabaseService.GetLoadedValue(), "")
        Catch ex As Exception
            ' VB error 53 is "file not found", here the report template. It gets its own message
            ' instead of the audit entry.
            If Err.Number = 53 Then
                MessageBox.Show("未找到指定的打印报表模板！", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            AuditLog.WriteAuditEntry(Err.Number, "打印失败！" & Err.Description, Me.Name & "_02", MessageBoxIcon.Error, False)
        End Try
    End Sub

    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        WorkspaceHelpers.ExportGridToExcel(Me.dgvDataList, Me.Text, 1)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        WorkspaceHelpers.ShowWaiting("正在刷新显示...")
        ' Reruns the query with the values stored by the last CalcShowResult call, so the range
        ' and scope stay unchanged.
        CalcShowResult(mstrStartDate, mstrEndDate, mintScope)
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub dgvDataList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        ' Cancelling suppresses the grid's default error dialog when a cell value cannot be shown.
        e.Cancel = True
    End Sub

    Private Sub dgvDataList_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.RowEnter
        Try
            ' Any failure, such as a missing "Conid" column or an invalid row index, is swallowed
            ' so that moving between rows never raises an error.
            DatabaseHelper.ShowBalanceDialog(dgvDataList.Rows(e.RowIndex).Cells("Conid").Value)
        Catch
        End Try
    End Sub

    ' 设置用户自定义列表中右键菜单状态
    Private Sub SetOwnContextState(ByVal strFormName As String, ByVal StrDGVname As String)
        Try
            Dim i As Int16
            ' Count is evaluated once when the loop starts, and item 0 is removed each time, so
            ' the menu is emptied before it is rebuilt.
            For i = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            ' Only column settings for this form and grid are used. They are sorted by the 列权限
            ' value and then by descending ID, which sets the menu order.
            Dim drOwn() As DataRow = WorkspaceHelpers.LoadedItemTable.Select("窗体名称='" & strFormName & "' " & _
                                                                 "and 列表名称='" & StrDGVname & "'", _
                                                                 "列权限,ID Desc")
            For i = 0 To drOwn.Length - 1
                Dim ContextMenu As New ToolStripMenuItem
                ' The item name is the column's English name, which ContextMenuItem_CheckChanged
                ' uses to find the grid column. The Tag holds the row ID used to find the settings
                ' row again.
                ContextMenu.Name = drOwn(i).Item("列英文名")
                ContextMenu.CheckOnClick = True
                ContextMenu.Checked = drOwn(i).Item("列权限")
                ContextMenu.Text = drOwn(i).Item("列中文名")
                ContextMenu.Tag = drOwn(i).Item("ID")
                ' Handlers are attached only to newly created items. The previous items were
                ' removed above, so each rebuild starts with a fresh set.
                AddHandler ContextMenu.CheckedChanged, AddressOf ContextMenuItem_CheckChanged
                ContextMenuDGV.Items.Add(ContextMenu)
            Next
        Catch
        End Try
    End Sub

    ' 设置用户自定义列表中右键菜单状态-用户选择变化事件
    Private Sub ContextMenuItem_CheckChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim ContextMenu As ToolStripMenuItem = sender
            ' The settings row is found by the ID kept in the item's Tag.
            Dim dr() As DataRow = WorkspaceHelpers.LoadedItemTable.Select("ID=" & ContextMenu.Tag)
            dr(0).Item("列权限") = ContextMenu.Checked
            ' The new visibility is saved through the shared adapter, then AcceptChanges marks the
            ' row unchanged before the grid column is shown or hidden to match.
            WorkspaceHelpers.ItemAdapter.Update(WorkspaceHelpers.LoadedItemTable)
            dr(0).AcceptChanges()
            dgvDataList.Columns(ContextMenu.Name).Visible = ContextMenu.Checked
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".ContextMenuItem_CheckChanged", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub dgvDataList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick
        If e.Button = MouseButtons.Right Then
            ' e.Location is relative to the clicked cell, so the column's left edge is added to
            ' place the menu under the mouse.
            Dim colLeft As Long = dgvDataList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            ' The menu is rebuilt on every right-click, so it reflects the latest saved column
            ' settings.
            SetOwnContextState(Me.Name, dgvDataList.Name)
            ContextMenuDGV.Show(dgvDataList, colLeft + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    Private Sub frmAccountBook_voucherSummary_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            '切换窗体中的语言
            WorkspaceHelpers.ApplyFormLanguage(Me)
            '切换列表中的标题语言
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
            '切换按钮上的文本信息
            btnFilter.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnFilter.Name)
            btnRefresh.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnRefresh.Name)
            btnPrint.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnPrint.Name)
            btnExportToExcel.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExportToExcel.Name)
        Catch
        End Try
    End Sub

    Private Sub dgvDataList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    ''' <summary>
    ''' One handler covers both the end of a resize and grid scrolling, repainting the form after
    ''' either.
    ''' </summary>
    Private Sub frmAccountBook_voucherSummary_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd, dgvDataList.Scroll
        Me.Refresh()
    End Sub
End Class
