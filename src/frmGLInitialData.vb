' Loads every row of t_gl_initial_data into an editable grid, normalises the rows, writes them
' back, and then shows them. LoadData creates the shared m_adapter and m_table. AllCellEndEdit
' later commits grid edits through that same adapter, and Save, Check and form closing all call
' it. CellEndEdit recalculates the amount columns of the edited row, while CellFormatting colours
' and locks cells on each paint, based on the column, is_last_level and the audit month. Load
' stops before LoadData when the database is expired or no start date is set, so the grid then
' stays unbound. Option Compare Text makes the string tests below, such as column names and the
' "Audit" tag, case-insensitive.
Option Compare Text

Imports System.Data.OleDb

Public Class frmGLInitialData

    ''' <summary>
    ''' Created in LoadData together with an OleDbCommandBuilder, which derives the write-back
    ''' commands from the SELECT. The same adapter is reused by AllCellEndEdit, so it must exist
    ''' before any save.
    ''' </summary>
    Private m_adapter As OleDbDataAdapter

    ''' <summary>
    ''' Grid data source and unit of change tracking. It is accepted after each Update, so
    ''' GetChanges stays Nothing until the next edit.
    ''' </summary>
    Private m_table As DataTable

    ''' <summary>
    ''' Read once per LoadData and compared with each row's is_auditted when deciding whether
    ''' g_year1period2 may be edited.
    ''' </summary>
    Private m_num_of_audit_month As Integer

    ''' <summary>
    ''' Display text for is_changed = True in CellFormatting. It is read again in
    ''' ChangeInterfaceLanguage so a language switch updates it.
    ''' </summary>
    Private m_audit_word_true As String = Logging.AuditLog.FormatRecordText(103, "frmGLInitialData", "m_audit_word_true")

    Private m_audit_word_false As String = Logging.AuditLog.FormatRecordText(104, "frmGLInitialData", "m_audit_word_false")

    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' The form leaves the MDI form list first, then commits pending edits so they are saved before
    ''' the grid edits and window position are stored.
    ''' </summary>
    Private Sub frmGLInitialData_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        My.Forms.frmMDI.mFormList.Remove(Me)
        '关闭窗体时先强制提交 DataGridView 中当前编辑的内容

        AllCellEndEdit()

        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)

        Helpers.WorkspaceHelpers.SaveFormLocation(Me)

    End Sub

    ''' <summary>
    ''' DoEvents lets pending window messages run before the slower icon and data loading.
    ''' </summary>
    Private Sub frmGLInitialData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)

        System.Windows.Forms.Application.DoEvents()


        Try

            ' Any missing icon throws, which skips the remaining image assignments but does not
            ' stop the load.
            pbWindow.BackgroundImage = Image.FromFile(Application.StartupPath + "\icons\教学工作室.ico")

            btnRefresh.Image = Image.FromFile(Application.StartupPath + "\icons\数据.jpg")

            btnCheck.Image = Image.FromFile(Application.StartupPath + "\icons\查看.jpg")

            btnSave.Image = Image.FromFile(Application.StartupPath + "\icons\保存.jpg")

            btnExportToExcel.Image = Image.FromFile(Application.StartupPath + "\icons\EXCEL.jpg")

            btnHelpTip.Image = Image.FromFile(Application.StartupPath + "\icons\帮助.jpg")

        Catch

        End Try

        ' The legend colours match those set in CellFormatting: pink for audit cells and light
        ' grey for locked cells.
        labelPink.BackColor = System.Drawing.Color.Pink

        labelGrey.BackColor = System.Drawing.Color.LightGray

        labelWhite.BackColor = System.Drawing.Color.WhiteSmoke


        ' Both guards disable Save and return before LoadData, so m_table stays Nothing and the
        ' form is never added to the MDI list.
        If AppData2.DatabaseService.IsExpired Then
            MsgBox(Logging.AuditLog.FormatRecordText(109, "frmGLInitialData", "frmGLInitialData_969"), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            btnSave.Enabled = False
            Exit Sub
        ElseIf Configuration.DateRangeStore.StartDate = CDate("0001-01-01") Then
            MsgBox(Logging.AuditLog.FormatRecordText(214, "frmGLInitialData", "frmGLInitialData_970"), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            btnSave.Enabled = False
            Exit Sub
        End If


        Helpers.WorkspaceHelpers.StyleGridEditable(Me.dgvDataList)

        LoadData()

        ChangeInterfaceLanguage()

        Helpers.WorkspaceHelpers.HideWaiting()

        ' The form is registered only after a load that passed both guards.
        My.Forms.frmMDI.mFormList.Add(Me)

    End Sub

    ''' <summary>
    ''' Fetches the table, applies the normalisation rules row by row, saves them, and then binds
    ''' and configures the grid. Any exception goes to the audit log and leaves the grid as it was.
    ''' </summary>
    Private Sub LoadData()

        Try

            Dim i As Long = 0 '声明计数器

            Dim strSQL As String = "SELECT * FROM t_gl_initial_data"

            ' OleDbCommandBuilder can only generate UPDATE and DELETE commands when this SELECT
            ' returns a key column.
            Me.m_adapter = New OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())

            Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(Me.m_adapter)

            m_table = New DataTable

            m_adapter.Fill(m_table)

            Dim drow As DataRow

            For Each drow In m_table.Rows

                i += 1 '计数器

                ' Floating-point division equals integer division only for multiples of 50. For
                ' example, i = 100 gives 2.0 = 2 and shows the progress text, while i = 101 gives
                ' 2.02 ≠ 2 and does not.
                If i / 50 = i \ 50 Then

                    Helpers.WorkspaceHelpers.ShowWaiting("正在加载科目：" & drow("subj_code"))

                End If

                ' Non-leaf subjects and rows whose opening amount is not positive have their
                ' year/month factors and all eleven period amounts cleared.
                If drow("is_last_level") = False OrElse DataConversion.ImeHelper.ToDoubleOrZero(drow("g_year1period1")) <= 0 Then

                    ' 对于非末级科目以及期初为零的数据设空

                    drow("d_yy") = DBNull.Value

                    drow("d_mm") = DBNull.Value


                    drow("g_year1period1") = DBNull.Value

                    drow("g_year1period2") = DBNull.Value

                    drow("g_year1period3") = DBNull.Value

                    drow("g_year1period4") = DBNull.Value

                    drow("g_year1period5") = DBNull.Value

                    drow("g_year1period6") = DBNull.Value

                    drow("g_year1period7") = DBNull.Value

                    drow("g_year1period8") = DBNull.Value

                    drow("g_year1period9") = DBNull.Value

                    drow("g_year1period10") = DBNull.Value

                    drow("g_year1period11") = DBNull.Value

                End If

                ' A missing direction is defaulted from NumberSpelling.NumberSpeller.LastStatus.
                ' Non-leaf rows lose it again further down.
                If DataConversion.ImeHelper.ToStringOrEmpty(drow("d_c")).Length = 0 Then

                    drow("d_c") = NumberSpelling.NumberSpeller.LastStatus ' 当方向为空时自动设置方向

                End If

                ' Assigning a DataRow field, even to its own value, marks the row Modified, so the
                ' Update below writes every row back.
                drow("is_changed") = drow("is_changed")

                ' This runs after the clearing block, so a row blanked above always has an empty
                ' g_year1period3 and gets the value from QueryNumber for its subj_code.
                If DataConversion.ImeHelper.ToDoubleOrZero(drow("g_year1period3")) <= 0 Then

                    drow("g_year1period3") = NumberSpelling.NumberSpeller.QueryNumber(CStr(drow("subj_code")))

                End If

                ' For non-leaf rows this overrides the direction set above and also clears the
                ' audit and factor fields.
                If drow("is_last_level") = False Then

                    drow("d_c") = DBNull.Value

                    drow("is_auditted") = DBNull.Value

                    drow("d_yy") = DBNull.Value

                    drow("d_mm") = DBNull.Value

                End If

            Next

            ' Saves the normalisation before display. AcceptChanges then leaves the table with no
            ' pending changes, so later saves carry only user edits.
            Me.m_adapter.Update(Me.m_table)

            m_table.AcceptChanges()

            '获得审计月份
            m_num_of_audit_month = CInt(Tracking.DatabaseHelper.QueryLongValue())

            dgvDataList.DataSource = m_table

            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)

            ' An empty style replaces any alternating-row style that FormatGridColumns may have
            ' set.
            dgvDataList.AlternatingRowsDefaultCellStyle = New DataGridViewCellStyle

            ' Rows come only from the table, and column order is fixed so the DisplayIndex order
            ' set in Paint holds.
            dgvDataList.AllowUserToAddRows = False

            dgvDataList.AllowUserToOrderColumns = False

            ' Disabling sorting keeps rows in the order they were loaded.
            dgvDataList.Columns("subj_code").SortMode = DataGridViewColumnSortMode.NotSortable

            dgvDataList.Columns("subj_name_c").SortMode = DataGridViewColumnSortMode.NotSortable

            dgvDataList.Columns("g_year1period1").SortMode = DataGridViewColumnSortMode.NotSortable

            dgvDataList.Columns("g_year1period2").SortMode = DataGridViewColumnSortMode.NotSortable

            dgvDataList.Columns("g_year1period3").SortMode = DataGridViewColumnSortMode.NotSortable

            dgvDataList.Columns("d_c").SortMode = DataGridViewColumnSortMode.NotSortable

            dgvDataList.Columns("g_year1period4").SortMode = DataGridViewColumnSortMode.NotSortable

            dgvDataList.Columns("is_auditted").SortMode = DataGridViewColumnSortMode.NotSortable

            dgvDataList.Columns("is_changed").SortMode = DataGridViewColumnSortMode.NotSortable

            dgvDataList.Columns("d_yy").SortMode = DataGridViewColumnSortMode.NotSortable

            ' When the start date falls in month 1, the year-opening, debit and credit columns and
            ' is_auditted are hidden. Any other month shows them.
            If Month(Configuration.DateRangeStore.StartDate) = 1 Then

                dgvDataList.Columns("g_year1period2").Visible = False

                dgvDataList.Columns("g_year1period3").Visible = False

                dgvDataList.Columns("g_year1period4").Visible = False

                dgvDataList.Columns("is_auditted").Visible = False

            Else

                dgvDataList.Columns("g_year1period2").Visible = True

                dgvDataList.Columns("g_year1period3").Visible = True

                dgvDataList.Columns("g_year1period4").Visible = True

                dgvDataList.Columns("is_auditted").Visible = True

            End If

            Me.Refresh()

            Helpers.WorkspaceHelpers.HideWaiting()

        Catch

            ' Logged without rethrowing, so a failed load leaves the grid with whatever it held
            ' before.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "LoadData.", MessageBoxIcon.Exclamation, False)

        End Try


    End Sub


    ''' <summary>
    ''' Column order is reapplied on every paint. Before the grid is bound the named columns cannot
    ''' be found, and the exception is swallowed.
    ''' </summary>
    Private Sub frmGLInitialData_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            dgvDataList.Columns("subj_code").DisplayIndex = 0

            dgvDataList.Columns("subj_name_c").DisplayIndex = 1

            dgvDataList.Columns("g_year1period1").DisplayIndex = 2

            dgvDataList.Columns("g_year1period2").DisplayIndex = 3

            dgvDataList.Columns("g_year1period3").DisplayIndex = 4

            dgvDataList.Columns("d_c").DisplayIndex = 5

            dgvDataList.Columns("g_year1period4").DisplayIndex = 6

            dgvDataList.Columns("is_auditted").DisplayIndex = 7

            dgvDataList.Columns("is_changed").DisplayIndex = 8

            dgvDataList.Columns("rec_id").DisplayIndex = 9

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Exports the grid as currently displayed, titled with the form caption.
    ''' </summary>
    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click

        Helpers.WorkspaceHelpers.ExportGridToExcel(dgvDataList, Me.Text, 1)

    End Sub

    ''' <summary>
    ''' Runs only when the edited column is d_yy, d_mm, g_year1period1 or d_c.
    ''' </summary>
    Private Sub dgvDataList_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellEndEdit


        Dim drOperatingRow As DataGridViewRow

        drOperatingRow = Me.dgvDataList.Rows.Item(e.RowIndex)


        If (dgvDataList.Columns(e.ColumnIndex).Name = "d_yy" OrElse dgvDataList.Columns(e.ColumnIndex).Name = "d_mm" OrElse _
            dgvDataList.Columns(e.ColumnIndex).Name = "g_year1period1" OrElse dgvDataList.Columns(e.ColumnIndex).Name = "d_c") Then

            ' A row without a positive opening amount gets d_mm = 1, so g_year1period3 and
            ' g_year1period4 both become that amount rounded.
            If (DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("g_year1period1").Value) <= 0) Then

                drOperatingRow.Cells("d_mm").Value = 1

            End If

            '年初数
            drOperatingRow.Cells("g_year1period2").Value = Math.Round(DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("g_year1period1").Value) * DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("d_yy").Value), 2)

            '本年累计借方发生额
            drOperatingRow.Cells("g_year1period3").Value = Math.Round(DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("g_year1period1").Value) * DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("d_mm").Value), 2)

            '本年累计贷方发生额
            drOperatingRow.Cells("g_year1period4").Value = Math.Round(DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("g_year1period1").Value) * DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("d_mm").Value), 2)

            ' Worked example: g1 = 100, d_yy = 0.5, d_mm = 0.2 gives g2 = 50 and g3 = g4 = 20. If
            ' d_c is True, g1 = 100 − 50 + 20 = 70 and then g3 = 70 − 50 + 20 = 40. Otherwise g1 =
            ' 100 + 50 − 20 = 130 and g4 = 130 + 50 − 20 = 160. The second line in each branch
            ' reads the g1 just written.
            If drOperatingRow.Cells("d_c").Value = True Then

                ' g_year1period1 is rewritten from its own value, so each later end-edit on a
                ' trigger column applies the adjustment again to the current amount.
                drOperatingRow.Cells("g_year1period1").Value = DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("g_year1period1").Value) - DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("g_year1period2").Value) + DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("g_year1period4").Value)

                drOperatingRow.Cells("g_year1period3").Value = DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("g_year1period1").Value) - DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("g_year1period2").Value) + DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("g_year1period4").Value)

            Else

                drOperatingRow.Cells("g_year1period1").Value = DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("g_year1period1").Value) + DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("g_year1period2").Value) - DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("g_year1period3").Value)

                drOperatingRow.Cells("g_year1period4").Value = DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("g_year1period1").Value) + DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("g_year1period2").Value) - DataConversion.ImeHelper.ToDoubleOrZero(drOperatingRow.Cells("g_year1period3").Value)

            End If


            ' 拷贝当期的期初数至年初数
            If dgvDataList.Columns(e.ColumnIndex).Name = "g_year1period1" AndAlso _
            (Not drOperatingRow.Cells("g_year1period2").ReadOnly And _
            dgvDataList.Columns("g_year1period2").Visible) _
            Then

                ' Only after editing g_year1period1, and only where the year-opening cell is
                ' visible and not locked, is it overwritten with the new amount.
                drOperatingRow.Cells("g_year1period2").Value = drOperatingRow.Cells("g_year1period1").Value

            End If

        End If

    End Sub

    ''' <summary>
    ''' CellFormatting tags the d_yy, d_mm and is_auditted cells of leaf rows as "Audit", and only
    ''' those cells open the audit dialog. Errors, such as a header double-click with row index −1,
    ''' are swallowed.
    ''' </summary>
    Private Sub dgvDataList_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick

        Try

            If dgvDataList.Item(e.ColumnIndex, e.RowIndex).Tag = "Audit" Then

                Dim frmAuditItem As frmGLInitialData_auditItem = New frmGLInitialData_auditItem

                frmAuditItem.ShowDialog()

            End If

        Catch

        End Try

    End Sub

    Private Sub dgvDataList_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellEnter

        ' The input method is turned off on every cell entry, so keystrokes go straight into the
        ' numeric cells.
        Me.dgvDataList.ImeMode = Windows.Forms.ImeMode.Disable

    End Sub

    '监听按键
    Private Sub KeyboardListener(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' F1 opens the help page and F2 hands over to ToggleReportTypeAndCloseForms. Other keys
        ' are ignored.
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If

    End Sub

    '格式化表单文本信息
    Public Sub ChangeInterfaceLanguage()

        ' Public so it can be called again when the interface language changes. It reloads
        ' captions, column headers and the is_changed display words.
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)

            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)

            m_audit_word_true = Logging.AuditLog.FormatRecordText(103, "frmGLInitialData", "m_audit_word_true")

            m_audit_word_false = Logging.AuditLog.FormatRecordText(104, "frmGLInitialData", "m_audit_word_false")

            btnRefresh.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnRefresh.Name)

            btnCheck.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnCheck.Name)

            btnSave.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnSave.Name)

            btnExportToExcel.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnExportToExcel.Name)

            btnHelpTip.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnHelpTip.Name)

            ' The remark text is kept in the tag and shown by btnHelpTip_Click.
            btnHelpTip.Tag = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, "labelRemark")

        Catch

        End Try

    End Sub

    Private Sub dgvDataList_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList.Scroll
        ' The grid is repainted in full on scroll, which runs CellFormatting again for every
        ' visible cell.
        dgvDataList.Refresh()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Saving is just the commit-and-update path shared with closing and checking.
        AllCellEndEdit()
    End Sub

    ''' <summary>
    ''' Commits edits first so the check sees current values. Any row whose opening amount is not
    ''' positive aborts the check, and only after all rows pass is the recalculation run and the
    ''' trial balance shown.
    ''' </summary>
    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click

        AllCellEndEdit()

        Helpers.WorkspaceHelpers.ShowWaiting("正在检查期初数据……")

        Dim frmTrialBalance As frmGLInitialData_TrialBalance

        Dim drow As DataRow

        Try

            For Each drow In m_table.Rows

                ' Any row without a positive opening amount (an empty one too) stops the check
                ' and names that subject.
                If DataConversion.ImeHelper.ToDoubleOrZero(drow("g_year1period1")) <= 0 Then

                    Helpers.WorkspaceHelpers.HideWaiting()

                    MsgBox(Logging.AuditLog.FormatRecordText(198, CStr(drow("subj_code")), "frmGLInitialData_198"), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)

                    Return

                End If

            Next

            Helpers.WorkspaceHelpers.HideWaiting()

            ' The recalculation result only selects which message, 135 or 136, the trial-balance
            ' dialog shows. The dialog opens modally with this form as owner.
            If Not AppData2.DatabaseService.RecalculateAccounts() Then

                frmTrialBalance = New frmGLInitialData_TrialBalance(Logging.AuditLog.FormatRecordText(136, "frmGLInitialData", "frmGLInitialData_136"))

            Else

                frmTrialBalance = New frmGLInitialData_TrialBalance(Logging.AuditLog.FormatRecordText(135, "frmGLInitialData", "frmGLInitialData_135"))

            End If

            frmTrialBalance.ShowDialog(Me)

        Catch

            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "btnCheck_Click.", MessageBoxIcon.Exclamation, False)

        End Try

    End Sub

    ''' <summary>
    ''' Ends the grid edit and validates. If that throws, it shows message 490 and returns without
    ''' saving. Otherwise it pushes pending table changes through m_adapter.
    ''' </summary>
    Private Sub AllCellEndEdit()

        Try

            dgvDataList.EndEdit()

            Me.Validate()

        Catch

            MessageBox.Show(Logging.AuditLog.FormatRecordText(490, "frmGLInitialData", "frmGLInitialData_490"), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Return

        End Try


        ' Returns quietly when LoadData never ran or nothing changed since the last accept.
        If m_table Is Nothing OrElse m_table.GetChanges Is Nothing Then Return

        Helpers.WorkspaceHelpers.ShowWaiting("正在保存数据……")

        Try

            m_adapter.Update(m_table)

            Helpers.WorkspaceHelpers.HideWaiting()

        Catch

            MessageBox.Show(Logging.AuditLog.FormatRecordText(488, "frmGLInitialData", "frmGLInitialData_488"), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

        ' Resets all row states, so GetChanges returns Nothing until the next edit.
        m_table.AcceptChanges()

        Helpers.WorkspaceHelpers.HideWaiting()

    End Sub

    Private Sub btnHelpTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpTip.Click

        ' Shows the remark text that ChangeInterfaceLanguage stored in the tag.
        MessageBox.Show(CStr(btnHelpTip.Tag), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub CellLockAita(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        ' Header painting is delegated entirely to the shared helper.
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    ''' <summary>
    ''' Runs for every cell at each paint and sets both the colour and ReadOnly, so locks follow the
    ''' current is_last_level and is_auditted values rather than being set once.
    ''' </summary>
    Private Sub OperateDiffferentCell(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvDataList.CellFormatting

        If dgvDataList.Columns(e.ColumnIndex).Name = "subj_code" _
            OrElse dgvDataList.Columns(e.ColumnIndex).Name = "subj_name_c" _
            OrElse dgvDataList.Columns(e.ColumnIndex).Name = "g_year1period1" _
            OrElse dgvDataList.Columns(e.ColumnIndex).Name = "d_c" _
            OrElse dgvDataList.Columns(e.ColumnIndex).Name = "rec_id" _
            Then

            ' Subject code, name, opening amount, direction and record id are always grey and
            ' read-only.
            e.CellStyle.BackColor = System.Drawing.Color.LightGray '灰色
            dgvDataList.Item(e.ColumnIndex, e.RowIndex).ReadOnly = True

        ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "is_last_level" Then

            ' Only non-leaf rows lock is_last_level. Leaf rows keep the default style.
            If dgvDataList.Rows(e.RowIndex).Cells("is_last_level").Value = False Then

                e.CellStyle.BackColor = System.Drawing.Color.LightGray

                dgvDataList.Item(e.ColumnIndex, e.RowIndex).ReadOnly = True

            End If

        ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "d_yy" _
            OrElse dgvDataList.Columns(e.ColumnIndex).Name = "d_mm" _
            OrElse dgvDataList.Columns(e.ColumnIndex).Name = "is_auditted" _
            Then

            ' Non-leaf rows return grey. Leaf rows turn pink, stay read-only, and get the "Audit"
            ' tag that double-click looks for.
            If dgvDataList.Rows(e.RowIndex).Cells("is_last_level").Value = False Then

                e.CellStyle.BackColor = System.Drawing.Color.LightGray

                dgvDataList.Item(e.ColumnIndex, e.RowIndex).ReadOnly = True

                Return

            ElseIf dgvDataList.Rows(e.RowIndex).Cells("is_last_level").Value = True Then

                e.CellStyle.BackColor = System.Drawing.Color.Pink

                dgvDataList.Item(e.ColumnIndex, e.RowIndex).ReadOnly = True

                dgvDataList.Item(e.ColumnIndex, e.RowIndex).Tag = "Audit"

            End If

        ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "g_year1period2" Then

            ' g_year1period2 is editable only on a leaf row whose is_auditted equals
            ' m_num_of_audit_month. For example, with audit month 12, a leaf row at 12 stays
            ' editable while a row at 11 is greyed.
            If m_num_of_audit_month = dgvDataList.Rows(e.RowIndex).Cells("is_auditted").Value Then

                '675号测试：清空数据，刷新界面，依然是灰色的单元格。

                If dgvDataList.Rows(e.RowIndex).Cells("is_last_level").Value = False Then

                    e.CellStyle.BackColor = System.Drawing.Color.LightGray

                    dgvDataList.Item(e.ColumnIndex, e.RowIndex).ReadOnly = True

                End If

            Else

                '678：是财务主管第十二个月审核了。由于是审核状态，所以后立即设置为不能编辑

                e.CellStyle.BackColor = System.Drawing.Color.LightGray

                dgvDataList.Item(e.ColumnIndex, e.RowIndex).ReadOnly = True

            End If

        ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "is_changed" Then

            ' The stored flag is shown as the localised audit words. The underlying value is not
            ' changed.
            If dgvDataList.Rows(e.RowIndex).Cells("is_changed").Value = True Then

                e.Value = m_audit_word_true '审计过的会计科目

            Else

                e.Value = m_audit_word_false '没有审计过的会计科目

            End If

            e.CellStyle.BackColor = System.Drawing.Color.LightGray

            dgvDataList.Item(e.ColumnIndex, e.RowIndex).ReadOnly = True

        End If

    End Sub

    ''' <summary>
    ''' Shows the same message as a failed commit in AllCellEndEdit. Setting Cancel stops the grid
    ''' from raising its default error dialog.
    ''' </summary>
    Private Sub frmGLInitialData_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError

        MessageBox.Show(Logging.AuditLog.FormatRecordText(490, "frmGLInitialData", "frmGLInitialData_490"), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        e.Cancel = True

    End Sub


End Class
