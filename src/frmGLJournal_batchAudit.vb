' Lets the user audit and un-audit general-ledger journal vouchers in batches. Load fills three
' grids. dgvDataList1 shows unaudited vouchers and dgvDataList2 shows audited ones, each with an
' editable tick column. dgvDataList3 is a header-less view of the same audited rows. Each grid is
' filled by clearing a temp table, reading its now-empty schema and copying GLJournal rows dated
' from DateRangeStore.StartDate onward into it in memory. The Audit and UnAudit buttons pass every
' ticked row to DatabaseService and then rebuild all three lists. Right-clicking a header of grid
' 1 or 2 stores that grid in mCurrentGrid, which the column-visibility menu items later act on.
Option Compare Text

Imports AppConfig
Imports AppData
Imports AppData2
Imports Configuration
Imports FinanceCommands
Imports Helpers
Imports Logging
Imports Status

Public Class frmGLJournal_batchAudit
    ''' <summary>
    ''' Grid whose header was last right-clicked. It is Nothing until the first right-click, and it
    ''' is set before the menu is rebuilt so each menu item toggles columns on the grid it was
    ''' opened from.
    ''' </summary>
    Private mCurrentGrid As DataGridView

    Private Sub frmGLJournal_batchAudit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Unregisters the form from the MDI form list that Load added it to, then stores the state
        ' of all three grids.
        My.Forms.frmMDI.mFormList.Remove(Me)
        WorkspaceHelpers.SaveGridEdits(Me, Me.dgvDataList1)
        WorkspaceHelpers.SaveGridEdits(Me, Me.dgvDataList2)
        WorkspaceHelpers.SaveGridEdits(Me, Me.dgvDataList3)

        ' Bounds are only stored for a normal window, so a maximized or minimized size is never
        ' restored as the form's location.
        If Me.WindowState = FormWindowState.Normal Then
            WorkspaceHelpers.SaveFormLocation(Me)
        End If
    End Sub

    Private Sub frmGLJournal_batchAudit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        WorkspaceHelpers.RestoreFormLocation(Me)

        ' All images load in one Try. If one file is missing, that image and every image after it
        ' are skipped silently and the form still opens.
        Try
            Me.pbWindow.Image = Image.FromFile(Application.StartupPath & "\bmp\frmGLJournal_batchAudit.png")
            Me.btnSelectAll1.Image = Image.FromFile(Application.StartupPath & "\bmp\selectall.png")
            Me.btnSelectNone1.Image = Image.FromFile(Application.StartupPath & "\bmp\selectnone.png")
            Me.btnAudit.Image = Image.FromFile(Application.StartupPath & "\bmp\audit.png")
            Me.btnSelectAll2.Image = Image.FromFile(Application.StartupPath & "\bmp\selectall.png")
            Me.btnSelectNone2.Image = Image.FromFile(Application.StartupPath & "\bmp\selectnone.png")
            Me.btnUnAudit.Image = Image.FromFile(Application.StartupPath & "\bmp\unaudit.png")
        Catch

        End Try

        ' BuildList2 also calls BuildList3, so these two calls fill all three grids before the
        ' captions are translated.
        BuildList1()
        BuildList2()
        ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()
        ' The other journal forms are closed only after this form's data has loaded and it has
        ' been added to the MDI form list.
        WorkspaceHelpers.CloseFormByName("frmGLJournal_batchPost")

        My.Forms.frmMDI.mFormList.Add(Me)
        WorkspaceHelpers.CloseFormByName("frmGLJournal")
        WorkspaceHelpers.CloseFormByName("frmGLJournal_list")
    End Sub

    ''' <summary>
    ''' Fills dgvDataList1 with vouchers where Audited is FALSE. It also enables the Audit button
    ''' only when at least one such voucher exists.
    ''' </summary>
    Private Sub BuildList1()
        '未审核单据
        Try
            Dim sSQL As String = ""

            WorkspaceHelpers.ShowWaiting("正在加载待审核单据，请稍候...")
            ' Clearing the temp table first means the SELECT below returns no rows, only the
            ' column layout, including the FAudited tick column that GLJournal lacks.
            SqlExecutor.SqlAction("DELETE * FROM tmpGLJournalUnaudited", DatabaseModule.OpenUseConn())

            sSQL = "SELECT * FROM tmpGLJournalUnaudited"
            Dim cmBuilder1 As OleDb.OleDbCommandBuilder
            Dim da1 As OleDb.OleDbDataAdapter
            da1 = New OleDb.OleDbDataAdapter(sSQL, DatabaseModule.OpenUseConn())
            cmBuilder1 = New OleDb.OleDbCommandBuilder(da1)
            Dim dt1 As New DataTable
            da1.Fill(dt1)


            '分录
            sSQL = "SELECT ID, VoucherDate, VoucherNo, Summary, DebitTotal, CreditTotal, Attachments, " _
                & "PreparedBy, Audited, Posted, Remark FROM GLJournal " _
                & "WHERE Audited = FALSE AND VoucherDate >= #" & DateRangeStore.StartDate.ToString("yyyy-MM-dd") _
                & "# ORDER BY ID ASC"


            Dim da As New OleDb.OleDbDataAdapter(sSQL, DatabaseModule.connstr)
            Dim dt As New DataTable
            da.Fill(dt)

            If dt.Rows.Count = 0 Then
                Me.btnAudit.Enabled = False
            Else
                Me.btnAudit.Enabled = True
            End If

            Dim r1 As DataRow
            Dim idx As DataRow

            ' Each GLJournal row is copied field by field into the temp-table layout. Every row
            ' starts unticked, so a rebuild always clears earlier selections.
            For Each r1 In dt.Rows
                idx = dt1.NewRow()
                idx("ID") = r1("ID")
                idx("VoucherDate") = r1("VoucherDate")
                idx("VoucherNo") = r1("VoucherNo")
                idx("Summary") = r1("Summary")
                idx("DebitTotal") = r1("DebitTotal")
                idx("CreditTotal") = r1("CreditTotal")
                idx("Attachments") = r1("Attachments")
                idx("PreparedBy") = r1("PreparedBy")
                idx("Audited") = r1("Audited")
                idx("Posted") = r1("Posted")
                idx("Remark") = r1("Remark")

                idx("FAudited") = False

                dt1.Rows.Add(idx)
            Next

            Me.dgvDataList1.DataSource = dt1
            WorkspaceHelpers.StyleGridEditable(Me.dgvDataList1) '设置格式

            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList1)

            Me.dgvDataList1.SelectionMode = DataGridViewSelectionMode.FullRowSelect '选择模式：选择整行
            Me.dgvDataList1.AllowUserToAddRows = False  '不允许用户往绑定的DataGridView中添加记录

            Dim col As DataGridViewColumn
            ' Option Compare Text makes this name test case-insensitive. Only the tick column
            ' stays editable; every other column is read-only.
            For Each col In Me.dgvDataList1.Columns
                If col.Name <> "FAudited" Then
                    col.ReadOnly = True
                End If
            Next
            Me.dgvDataList1.RowHeadersWidth = 32
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ", BuildList1()", MessageBoxIcon.Exclamation, False)
        End Try

        WorkspaceHelpers.HideWaiting()

    End Sub

    ''' <summary>
    ''' Ticks every row of the unaudited grid. The first EndEdit/Validate commits a checkbox that is
    ''' still in edit mode, and the second pushes the new values into the bound table.
    ''' </summary>
    Private Sub btnSelectAll1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll1.Click
        '未审核的单据
        '全选
        Try
            Me.dgvDataList1.EndEdit()
            Me.Validate()
        Catch
        End Try

        Dim row1 As DataGridViewRow
        For Each row1 In Me.dgvDataList1.Rows
            row1.Cells("FAudited").Value = True
        Next

        Try
            Me.dgvDataList1.EndEdit()
            Me.Validate()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Clears the tick on every row of the unaudited grid, with the same commit-before-and-after
    ''' steps as Select All.
    ''' </summary>
    Private Sub btnSelectNone1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectNone1.Click
        '未审核的单据
        '全不选
        Try
            Me.dgvDataList1.EndEdit()
            Me.Validate()
        Catch
        End Try

        Dim row As DataGridViewRow
        For Each row In Me.dgvDataList1.Rows
            row.Cells("FAudited").Value = False
        Next

        Try
            Me.dgvDataList1.EndEdit()
            Me.Validate()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Audits every ticked row of dgvDataList1 one at a time and advances pProgress. It then
    ''' refreshes the info label and rebuilds the lists.
    ''' </summary>
    Private Sub btnAudit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAudit.Click
        Try
            Try
                ' A checkbox cell keeps its new state only in the editor until editing ends.
                ' Without this commit, the last box the user clicked would not count as ticked.
                Me.dgvDataList1.EndEdit()
                Me.Validate()
            Catch
            End Try

            WorkspaceHelpers.ShowWaiting("审核单据")

            Me.pProgress.Visible = True
            Me.pProgress.Value = 0

            '*************** 进度条 ***************
            '选中行数
            Dim rowcount As Integer = 0
            Dim count As Integer = 0
            Dim percent As Integer = 0
            Dim row As DataGridViewRow
            For Each row In Me.dgvDataList1.Rows
                If row.Cells("FAudited").Value = True Then
                    rowcount += 1
                End If
            Next
            '*************** 进度条 ***************

            If rowcount = 0 Then
                Me.pProgress.Visible = False
                WorkspaceHelpers.HideWaiting()

                ' With no rows ticked, the waiting indicator and progress bar are removed before
                ' message 154 is shown, and nothing is changed.
                MessageBox.Show(AuditLog.FormatRecordText(154, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If


            Dim row1 As DataGridViewRow
            For Each row1 In Me.dgvDataList1.Rows
                If row1.Cells("FAudited").Value = True Then
                    ' The row's Summary cell value is what gets passed to ActivateRecord. A False
                    ' result shows message 174 for that row, and the loop goes on to the next
                    ' ticked row.
                    If DatabaseService.ActivateRecord(row1.Cells("Summary").Value) Then
                    Else
                        MsgBox(AuditLog.FormatRecordText(174, row1.Cells("Summary").Value, vbCrLf), vbCritical, DatabaseModule.Title)
                    End If
                    '*************** 进度条 ***************
                    count += 1 '当前已完成个数
                    ' The / operator yields a Double that is rounded into the Integer. With 3
                    ' ticked rows, the steps are 33.3 giving 33, 66.7 giving 67, then 100. IIf
                    ' caps the value at the bar's maximum of 100.
                    percent = count * 100 / rowcount
                    Me.pProgress.Value = IIf(percent <= 100, percent, 100)
                    '*************** 进度条 ***************
                End If
            Next


            Me.pProgress.Visible = False

            Show_other_info()

            WorkspaceHelpers.HideWaiting()
            WorkspaceHelpers.PlaySound(Application.StartupPath & "\sound\complete.wav")
            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(314, "", ""))

            '审核、反审核功能刷新
            BuildList1()
            BuildList2()
        Catch
            Me.pProgress.Visible = False
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ", Refresh()", MessageBoxIcon.Exclamation, False)
            Me.Close()
        End Try

        ' Runs on every path that reaches the end of the method. The early Exit Sub path has
        ' already hidden the indicator itself.
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub dgvDataList1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList1.CellDoubleClick
        Try
            ' Double-clicking a header passes RowIndex -1. The lookup then throws and the empty
            ' Catch ignores it. The row's ID is the voucher ID that LoadSpecialVoucher looks up.
            VoucherDb.OpenVoucher(Me.dgvDataList1.Rows(e.RowIndex).Cells("ID").Value)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Fills dgvDataList2 with vouchers where Audited is TRUE, using the same
    ''' clear-temp-table-then-copy steps as BuildList1. It enables UnAudit only when such rows
    ''' exist.
    ''' </summary>
    Private Sub BuildList2()
        '已审核单据
        Try
            Dim sSQL As String = ""

            WorkspaceHelpers.ShowWaiting("正在加载已审核单据，请稍候...")
            ' Emptying tmpGLJournalAudited gives dt1 the column layout with the FUnaudited tick
            ' column and no leftover rows.
            SqlExecutor.SqlAction("DELETE * FROM tmpGLJournalAudited", DatabaseModule.OpenUseConn())

            sSQL = "SELECT * FROM tmpGLJournalAudited"
            Dim cmBuilder1 As OleDb.OleDbCommandBuilder
            Dim da1 As OleDb.OleDbDataAdapter
            da1 = New OleDb.OleDbDataAdapter(sSQL, DatabaseModule.OpenUseConn())
            cmBuilder1 = New OleDb.OleDbCommandBuilder(da1)
            Dim dt1 As New DataTable
            da1.Fill(dt1)

            '分录
            sSQL = "SELECT ID, VoucherDate, VoucherNo, Summary, DebitTotal, CreditTotal, Audited, " _
                & "AuditBy, DateAudited, Posted, PostedBy FROM GLJournal " _
                & "WHERE Audited = TRUE AND VoucherDate >= #" & DateRangeStore.StartDate.ToString("yyyy-MM-dd") _
                & "# ORDER BY ID ASC"

            Dim da As New OleDb.OleDbDataAdapter(sSQL, DatabaseModule.connstr)
            Dim dt As New DataTable
            da.Fill(dt)

            If dt.Rows.Count = 0 Then
                Me.btnUnAudit.Enabled = False
            Else
                Me.btnUnAudit.Enabled = True
            End If

            Dim r1 As DataRow
            Dim idx As DataRow

            ' Audited rows carry AuditBy, DateAudited and PostedBy in place of Attachments,
            ' PreparedBy and Remark. The tick column starts False for every row.
            For Each r1 In dt.Rows
                idx = dt1.NewRow()
                idx("ID") = r1("ID")
                idx("VoucherDate") = r1("VoucherDate")
                idx("VoucherNo") = r1("VoucherNo")
                idx("Summary") = r1("Summary")
                idx("DebitTotal") = r1("DebitTotal")
                idx("CreditTotal") = r1("CreditTotal")
                idx("Audited") = r1("Audited")
                idx("AuditBy") = r1("AuditBy")
                idx("DateAudited") = r1("DateAudited")
                idx("Posted") = r1("Posted")
                idx("PostedBy") = r1("PostedBy")

                idx("FUnaudited") = False

                dt1.Rows.Add(idx)
            Next

            Me.dgvDataList2.DataSource = dt1

            WorkspaceHelpers.StyleGridEditable(Me.dgvDataList2) '设置格式

            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList2) '应用列表设置

            Me.dgvDataList2.SelectionMode = DataGridViewSelectionMode.FullRowSelect '选择模式：选择整行
            Me.dgvDataList2.AllowUserToAddRows = False  '不允许用户往绑定的DataGridView中添加记录

            Dim col As DataGridViewColumn
            ' Everything except FUnaudited is locked, so the only edit the user can make here is
            ' choosing rows to un-audit.
            For Each col In Me.dgvDataList2.Columns
                If col.Name <> "FUnaudited" Then
                    col.ReadOnly = True
                End If
            Next
            Me.dgvDataList2.RowHeadersWidth = 32

            ' Grid 3 is rebuilt here, so any caller of BuildList2 also refreshes the summary grid.
            BuildList3()
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ", BuildList2()", MessageBoxIcon.Exclamation, False)
        End Try

        WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' Fills dgvDataList3 with the same audited-voucher query as BuildList2, copied into
    ''' tmpGLJournalSummary. That table must therefore have the same columns, FUnaudited included.
    ''' </summary>
    Private Sub BuildList3()
        '摘要
        Try
            Dim sSQL As String = ""

            WorkspaceHelpers.ShowWaiting("正在加载单据摘要，请稍候...")
            SqlExecutor.SqlAction("DELETE * FROM tmpGLJournalSummary", DatabaseModule.OpenUseConn())

            sSQL = "SELECT * FROM tmpGLJournalSummary"
            Dim cmBuilder1 As OleDb.OleDbCommandBuilder
            Dim da1 As OleDb.OleDbDataAdapter
            da1 = New OleDb.OleDbDataAdapter(sSQL, DatabaseModule.OpenUseConn())
            cmBuilder1 = New OleDb.OleDbCommandBuilder(da1)
            Dim dt1 As New DataTable
            da1.Fill(dt1)

            '分录
            sSQL = "SELECT ID, VoucherDate, VoucherNo, Summary, DebitTotal, CreditTotal, Audited, " _
                & "AuditBy, DateAudited, Posted, PostedBy FROM GLJournal " _
                & "WHERE Audited = TRUE AND VoucherDate >= #" & DateRangeStore.StartDate.ToString("yyyy-MM-dd") _
                & "# ORDER BY ID ASC"

            Dim da As New OleDb.OleDbDataAdapter(sSQL, DatabaseModule.connstr)
            Dim dt As New DataTable
            da.Fill(dt)

            Dim r1 As DataRow
            Dim idx As DataRow

            For Each r1 In dt.Rows
                idx = dt1.NewRow()
                idx("ID") = r1("ID")
                idx("VoucherDate") = r1("VoucherDate")
                idx("VoucherNo") = r1("VoucherNo")
                idx("Summary") = r1("Summary")
                idx("DebitTotal") = r1("DebitTotal")
                idx("CreditTotal") = r1("CreditTotal")
                idx("Audited") = r1("Audited")
                idx("AuditBy") = r1("AuditBy")
                idx("DateAudited") = r1("DateAudited")
                idx("Posted") = r1("Posted")
                idx("PostedBy") = r1("PostedBy")

                idx("FUnaudited") = False

                dt1.Rows.Add(idx)
            Next

            Me.dgvDataList3.DataSource = dt1

            ' Grid 3 gets the plain style rather than the editable one, with no row or column
            ' headers. Selection is light gray and rows are 19 pixels high.
            WorkspaceHelpers.StyleGridDefault(Me.dgvDataList3)
            WorkspaceHelpers.FormatGridColumns(Me, Me.dgvDataList3)

            Me.dgvDataList3.SelectionMode = DataGridViewSelectionMode.FullRowSelect '选择模式：选择整行
            Me.dgvDataList3.RowHeadersVisible = False
            Me.dgvDataList3.ColumnHeadersVisible = False
            Me.dgvDataList3.DefaultCellStyle.SelectionBackColor = Color.LightGray
            Me.dgvDataList3.RowTemplate.Height = 19
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ", BuildList3()", MessageBoxIcon.Exclamation, False)
        End Try

        WorkspaceHelpers.HideWaiting()
    End Sub
    ''' <summary>
    ''' Ticks every row of the audited grid, committing edits before and after in the same way as
    ''' btnSelectAll1.
    ''' </summary>
    Private Sub btnSelectAll2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll2.Click
        '已审核的单据
        '全选
        Try
            Me.dgvDataList2.EndEdit()
            Me.Validate()
        Catch
        End Try

        Dim row1 As DataGridViewRow
        For Each row1 In Me.dgvDataList2.Rows
            row1.Cells("FUnaudited").Value = True
        Next

        Try
            Me.dgvDataList2.EndEdit()
            Me.Validate()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Clears every tick in the audited grid, committing edits before and after.
    ''' </summary>
    Private Sub btnSelectNone2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectNone2.Click
        '已审核的单据
        '全不选
        Try
            Me.dgvDataList2.EndEdit()
            Me.Validate()
        Catch
        End Try

        Dim row As DataGridViewRow
        For Each row In Me.dgvDataList2.Rows
            row.Cells("FUnaudited").Value = False
        Next

        Try
            Me.dgvDataList2.EndEdit()
            Me.Validate()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of btnAudit_Click for dgvDataList2. It calls DeactivateRecord for each row with
    ''' FUnaudited ticked and then rebuilds all lists.
    ''' </summary>
    Private Sub btnUnAudit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnAudit.Click
        Try
            Try
                Me.dgvDataList2.EndEdit()
                Me.Validate()
            Catch
            End Try

            WorkspaceHelpers.ShowWaiting("反审核单据")

            Me.pProgress.Visible = True
            Me.pProgress.Value = 0

            '*************** 进度条 ***************
            '选中行数
            Dim rowcount As Integer = 0
            Dim count As Integer = 0
            Dim percent As Integer = 0
            Dim row As DataGridViewRow
            For Each row In Me.dgvDataList2.Rows
                If row.Cells("FUnaudited").Value = True Then
                    rowcount += 1
                End If
            Next
            '*************** 进度条 ***************

            If rowcount = 0 Then
                Me.pProgress.Visible = False
                WorkspaceHelpers.HideWaiting()

                ' Message 577 is shown when no audited row is ticked, and nothing is changed.
                MessageBox.Show(AuditLog.FormatRecordText(577, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If


            Dim row1 As DataGridViewRow
            For Each row1 In Me.dgvDataList2.Rows
                If row1.Cells("FUnaudited").Value = True Then
                    ' On failure, the waiting indicator is hidden before message 579 so the dialog
                    ' is not hidden behind it. The loop then continues with the next ticked row.
                    If DatabaseService.DeactivateRecord(row1.Cells("Summary").Value) Then
                    Else
                        WorkspaceHelpers.HideWaiting()
                        MsgBox(AuditLog.FormatRecordText(579, row1.Cells("Summary").Value, vbCrLf), vbCritical, DatabaseModule.Title)
                    End If

                    '*************** 进度条 ***************
                    count += 1 '当前已完成个数
                    ' Same rounding and capping as the audit loop. For example, 1 of 4 ticked rows
                    ' gives 25.
                    percent = count * 100 / rowcount
                    Me.pProgress.Value = IIf(percent <= 100, percent, 100)
                    '*************** 进度条 ***************
                End If
            Next

            Me.pProgress.Visible = False

            Show_other_info()

            WorkspaceHelpers.HideWaiting()
            WorkspaceHelpers.PlaySound(Application.StartupPath & "\sound\complete.wav")
            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(581, "", ""))

            '审核、反审核功能刷新
            BuildList1()
            BuildList2()

        Catch
            Me.pProgress.Visible = False
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ", Refresh()", MessageBoxIcon.Exclamation, False)
            Me.Close()
        End Try
        WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' Like grid 1, a header double-click gives RowIndex -1 and the resulting exception is ignored.
    ''' A row double-click opens the voucher by its ID.
    ''' </summary>
    Private Sub dgvDataList2_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList2.CellDoubleClick
        Try
            VoucherDb.OpenVoucher(Me.dgvDataList2.Rows(e.RowIndex).Cells("ID").Value)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Opens the voucher under a double-clicked row of the summary grid. Header clicks are ignored
    ''' through the empty Catch.
    ''' </summary>
    Private Sub dgvDataList3_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList3.CellDoubleClick
        Try
            VoucherDb.OpenVoucher(Me.dgvDataList3.Rows(e.RowIndex).Cells("ID").Value)
        Catch
        End Try
    End Sub

    Private Sub Show_other_info() '显示软件行最后下方其它信息，如"上次使用时间："
        ' An empty result hides the label. Calling .Length on Nothing would throw, and both
        ' callers catch that inside their Try.
        Dim strLastTime As String = VoucherDb.FindAvailableVoucherNumbers()
        If strLastTime.Length > 0 Then
            Me.labelOtherInfo.Visible = True
            ' The old image is disposed only after the new one is assigned. This releases the
            ' previous bitmap, since Image.FromFile keeps its source file open.
            Dim oldImage As Image = Me.labelOtherInfo.Image
            Me.labelOtherInfo.Image = Image.FromFile(Application.StartupPath & "\bmp\uselasttime.png")
            If oldImage IsNot Nothing Then oldImage.Dispose()

            Me.labelOtherInfo.Text = AuditLog.FormatRecordText(421, strLastTime, "  ")
        Else
            Me.labelOtherInfo.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Runs once the user finishes resizing. It puts the first splitter at half the form width and
    ''' the second at 70% of the first container's height; for example, a width of 1000 gives 500.
    ''' </summary>
    Private Sub Form_Resized(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Try
            Me.SplitContainer1.SplitterDistance = Me.Width * 0.5
            Me.SplitContainer2.SplitterDistance = Me.SplitContainer1.Height * 0.7
            Me.Refresh()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Repaints the whole form on any grid scroll so the custom-painted headers are redrawn.
    ''' </summary>
    Private Sub dgv_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList3.Scroll, dgvDataList2.Scroll, dgvDataList1.Scroll
        Me.Refresh()
    End Sub

    Private Sub dgv_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList1.DataError, dgvDataList2.DataError, dgvDataList3.DataError
        '禁用Grid的DataError，否则当发生异常的时候会弹出错误MessageBox
        Try
            ' Cancelling the event stops the grid from raising its default error dialog when a
            ' cell value cannot be converted.
            e.Cancel = True
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Every cell paint in all three grids goes through the shared header painter.
    ''' </summary>
    Private Sub setGridCellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dgvDataList1.CellPainting, dgvDataList2.CellPainting, dgvDataList3.CellPainting
        WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub KeyDown_Action(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F1 opens the help file. F2 switches the report type and closes forms through
        ' WorkspaceHelpers.
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Public so the language can be reapplied from outside the form. Any lookup failure is
    ''' swallowed, so untranslated captions keep their current text.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList1)
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList2)

            ' Select All/None captions are looked up by their Chinese default text, while the
            ' Audit and UnAudit captions are looked up by control name.
            btnSelectAll1.Text = WorkspaceHelpers.GetReportValue(Me.Name, "全选")
            btnSelectNone1.Text = WorkspaceHelpers.GetReportValue(Me.Name, "全不选")
            btnSelectAll2.Text = WorkspaceHelpers.GetReportValue(Me.Name, "全选")
            btnSelectNone2.Text = WorkspaceHelpers.GetReportValue(Me.Name, "全不选")

            btnAudit.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnAudit.Name)

            btnUnAudit.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnUnAudit.Name)

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the header context menu from the rows of WorkspaceHelpers.LoadedItemTable that
    ''' match this form's name and the grid's name, one checkable item per column.
    ''' </summary>
    Private Sub RefreshMenuItems(ByVal sTableName As String, ByVal sSubTableName As String)
        '生成表头右键菜单项目

        '删除原有项目
        Try
            Dim i As Short
            ' Count is read once when the loop starts, and each pass removes the first item, so
            ' the menu is empty afterwards. An empty menu gives 0 To -1, and the loop does not
            ' run.
            For i = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            '按列顺序写入数组
            Dim tmDT As DataTable = WorkspaceHelpers.LoadedItemTable
            ' The filter is built by string concatenation, so a name containing a single quote
            ' would break the expression. With no matching rows, the menu stays empty.
            Dim tmpds() As DataRow = tmDT.Select("TableName='" & sTableName & "' and SubTableName='" & sSubTableName & "'")
            Dim i1 As Short
            Dim item As ToolStripMenuItem
            For i1 = 0 To tmpds.Length - 1
                item = New ToolStripMenuItem()

                ' The item name holds the ColumnCaption value, which ItemCheck_Changed uses as the
                ' grid column name.
                item.Name = tmpds(i1).Item("ColumnCaption")
                item.CheckOnClick = True
                item.Checked = tmpds(i1).Item("Visible")

                ' Option Compare Text makes this Select Case case-insensitive. Any report type
                ' other than the two listed falls back to the third caption column.
                Select Case WorkspaceHelpers.ReportType

                    Case "中文"
                        item.Text = tmpds(i1).Item("CaptionCN")
                    Case "EN"
                        item.Text = tmpds(i1).Item("CaptionEN")
                    Case Else
                        item.Text = tmpds(i1).Item("優CHT")

                End Select

                item.Tag = tmpds(i1).Item("ID")
                ' The handler is attached only after Checked is set from the stored value, so
                ' building the menu does not trigger a save.
                AddHandler item.CheckedChanged, AddressOf ItemCheck_Changed
                ContextMenuDGV.Items.Add(item)
            Next
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Stores a toggled column-visibility choice. It finds the item-table row by the ID in Tag,
    ''' writes Visible back through ItemAdapter, then shows or hides the column on mCurrentGrid.
    ''' </summary>
    Private Sub ItemCheck_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim item As ToolStripMenuItem
            item = CType(sender, ToolStripMenuItem)

            Dim rowFilter() As DataRow = WorkspaceHelpers.LoadedItemTable.Select("ID=" & item.Tag)
            ' If no row has that ID, indexing rowFilter(0) throws, and the Catch logs it without
            ' changing the grid.
            rowFilter(0).Item("Visible") = item.Checked
            WorkspaceHelpers.ItemAdapter.Update(WorkspaceHelpers.LoadedItemTable)
            rowFilter(0).AcceptChanges()

            Me.mCurrentGrid.Columns(item.Name).Visible = item.Checked

        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".ItemCheck_Changed", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Only grids 1 and 2 get the column menu. Grid 3 has no column headers, so it cannot raise
    ''' this event.
    ''' </summary>
    Private Sub dgv_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList2.ColumnHeaderMouseClick, dgvDataList1.ColumnHeaderMouseClick

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.mCurrentGrid = CType(sender, DataGridView)
            Dim R As Long
            ' e.Location is relative to the clicked header cell. Adding the column's displayed
            ' left edge converts it to grid coordinates; for example, with the column at 120 and a
            ' click at X 15, the menu opens at 137.
            R = Me.mCurrentGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            RefreshMenuItems(Me.Name, Me.mCurrentGrid.Name) '重生表头右键菜单项目

            ContextMenuDGV.Show(Me.mCurrentGrid, R + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

End Class
