''' <summary>
''' A filter dialog that collects a date range, a detail account code, a debit/credit direction
''' (intExpend), a code grade and two flags for the multi-column account book. Values from the
''' parameterized constructor are held in fields, and Load copies them into the controls. On Filter,
''' the code is validated and the control values are read back into the fields. The multi-column
''' account form is then reused or created, and the fields are passed to its CalcShowResult before
''' this dialog closes. Load adds the form to frmMDI.mFormList, and FormClosing removes it.
''' </summary>
Public Class frmAccountBook_multiColumnAccount_filter

#Region "form public data"
    '返回给外部调用的过滤条件变量
    Dim strStartCode As String = ""
    ''' <summary>
    ''' Field initializers run before either constructor, so these dates are the defaults unless the
    ''' parameterized constructor overwrites them.
    ''' </summary>
    Dim strStartDate As String = Configuration.DateRangeStore.StartDate.ToString(My.Resources.str1141)
    Dim strEndDate As String = Configuration.DateRangeStore.EndDate.ToString(My.Resources.str1141)
    ''' <summary>
    ''' Load maps 0/1/2 onto the three radio buttons. Any other value leaves the radios as they are,
    ''' and btnFilter_Click falls back to 0 when none is checked.
    ''' </summary>
    Dim intExpend As Integer = 0     '收支类型，0表示全部（默认），1表示借，2表示贷。
    ''' <summary>
    ''' This is shown as text in comboCodeGrade and read back with CInt. Non-numeric text throws
    ''' there and is logged by the Catch in btnFilter_Click.
    ''' </summary>
    Dim intCodeGrade As Integer = 2  '科目级别
    Dim fIncludeUnpostData As Boolean = False  '是否包含未过账数据
    Dim fIncludeYearSummary As Boolean = False '是否包含年度累计数据
#End Region

#Region "overloading form Public function"
    ''' <summary>
    ''' The fields are set after InitializeComponent and before Load runs, so Load pushes these
    ''' caller values into the controls.
    ''' </summary>
    Public Sub New(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strStartCode As String, ByVal intExpend As Integer, ByVal intCodeGrade As Integer, ByVal fIncludeUnpostData As Boolean, ByVal fIncludeYearSummary As Boolean)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.strStartDate = strStartDate
        Me.strEndDate = strEndDate
        Me.strStartCode = strStartCode
        Me.intExpend = intExpend
        Me.intCodeGrade = intCodeGrade
        Me.fIncludeUnpostData = fIncludeUnpostData
        Me.fIncludeYearSummary = fIncludeYearSummary

    End Sub

    ''' <summary>
    ''' This constructor keeps the field defaults: an empty code, the stored date range, direction 0
    ''' and grade 2.
    ''' </summary>
    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub
#End Region

#Region "form private method"
    ''' <summary>
    ''' This undoes the mFormList.Add done at the end of Load.
    ''' </summary>
    Private Sub frmStockStatusFilter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '注销
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmStockStatusFilter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        ' Lets pending messages run after repositioning, before the image files and database query
        ' are loaded.
        Application.DoEvents()
        '设置按钮的图标
        Try
            ' The images are file paths beside the executable. A failure on any one jumps to the
            ' empty Catch, which skips the remaining images and the button centering.
            btnFilter.Image = Image.FromFile(Application.StartupPath & My.Resources.str1147)
            btnCancel.Image = Image.FromFile(Application.StartupPath & My.Resources.str1148)
            btnFindStartCode.Image = Image.FromFile(Application.StartupPath & My.Resources.str1149)
            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnFilter, btnCancel})
            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelFilter, labelCancel})
        Catch
        End Try

        '初始化所有控件的状态，例如设置日期的初始值，数字的初始值、默认值，设置输入框是否可用，是否只读
        'account book -> StartDate
        Try
            Dim strQuery As String = My.Resources.str1150

            ' The query result fills one DataTable, which feeds both date combos.
            Dim Adapter As New OleDb.OleDbDataAdapter(strQuery, AppConfig.DatabaseModule.OpenUseConn())
            Dim DataSet1 As New DataTable

            Adapter.Fill(DataSet1)
            comboStartDate.DataSource = DataSet1
            comboStartDate.DisplayMember = My.Resources.str1151
            comboStartDate.ValueMember = My.Resources.str1152
            ' The end combo gets a copy because two combos bound to the same DataTable share one
            ' position in the form's BindingContext. Choosing a start date would then also move
            ' the end date.
            comboEndDate.DataSource = DataSet1.Copy
            comboEndDate.DisplayMember = My.Resources.str1151
            comboEndDate.ValueMember = My.Resources.str1153
        Catch
            ' If the query fails, the combos stay unbound and the SelectedValue assignments that
            ' follow select nothing.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".frmStockStatusFilter_Load", MessageBoxIcon.Exclamation, False)
        End Try

        '设置缺省值
        comboStartDate.SelectedValue = strStartDate
        comboEndDate.SelectedValue = strEndDate
        ' Setting Text fires txtStartCode_TextChanged. For a valid code, that handler overwrites
        ' the radios and comboCodeGrade, so the lines below must run afterwards to restore the
        ' caller's values.
        txtStartCode.Text = strStartCode
        Select Case CType(intExpend, Integer)
            Case 0
                rbAll.Checked = True
            Case 1
                rbDebit.Checked = True
            Case 2
                rbCredit.Checked = True
        End Select
        comboCodeGrade.Text = CStr(intCodeGrade)
        checkIncludeUnpostData.Checked = fIncludeUnpostData
        checkIncludeYearSummary.Checked = fIncludeYearSummary

        '更换当前语言界面
        ChangeInterfaceLanguage()


        'reset mouse pointer
        Helpers.WorkspaceHelpers.HideWaiting()
        '注册form
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    ''' <summary>
    ''' Each of the three code checks (non-empty, exists, detail level) shows a message, focuses the
    ''' lookup button and exits before any field is changed. A rejected filter therefore leaves the
    ''' previous values intact.
    ''' </summary>
    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click

        Try
            '向过滤条件赋值
            '（1）先检查是否已经输入科目代码
            If txtStartCode.TextLength = 0 Then
                MsgBox(Logging.AuditLog.FormatRecordText(208, _
                        txtStartCode.Text, My.Resources.str1154), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AppConfig.DatabaseModule.Title)
                btnFindStartCode.Focus()
                Exit Sub
            End If
            If Not Tracking.DatabaseHelper.CodeExists(txtStartCode.Text) Then
                MsgBox(Logging.AuditLog.FormatRecordText(82, _
                        txtStartCode.Text, My.Resources.str1155), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AppConfig.DatabaseModule.Title)
                btnFindStartCode.Focus()
                Exit Sub
            End If
            If Not Tracking.DatabaseHelper.IsDetailCode(txtStartCode.Text) Then
                MsgBox(Logging.AuditLog.FormatRecordText(593, _
                        txtStartCode.Text, My.Resources.str1156), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AppConfig.DatabaseModule.Title)
                btnFindStartCode.Focus()
                Exit Sub
            End If
            '向过滤条件赋值
            strStartDate = CDate(comboStartDate.SelectedValue).ToString(My.Resources.str1141)
            ' The two combos use different ValueMember columns, so start and end come from
            ' different columns of the same row set.
            strEndDate = CDate(comboEndDate.SelectedValue).ToString(My.Resources.str1141)
            strStartCode = txtStartCode.Text
            If rbAll.Checked Then
                intExpend = 0
            ElseIf rbDebit.Checked Then
                intExpend = 1
            ElseIf rbCredit.Checked Then
                intExpend = 2
            Else
                intExpend = 0
            End If
            intCodeGrade = CInt(comboCodeGrade.Text)
            fIncludeUnpostData = checkIncludeUnpostData.Checked
            fIncludeYearSummary = checkIncludeYearSummary.Checked

            '调用cr_frmAccountBook_multiColumnAccount的函数得到显示数据
            If Not DataConversion.ImeHelper.ActivateMdiChildByName(My.Resources.str1157) Then
                ' Reached only when no open MDI child matched by name. A new form is created,
                ' stored in the shared MultiColumnAccountForm and shown, so later filters reuse
                ' that one instance.
                Helpers.WorkspaceHelpers.ShowWaiting(My.Resources.str1158)
                Helpers.WorkspaceHelpers.MultiColumnAccountForm = New frmAccountBook_multiColumnAccount
                Helpers.WorkspaceHelpers.MultiColumnAccountForm.MdiParent = My.Forms.frmMDI
                Helpers.WorkspaceHelpers.MultiColumnAccountForm.Show()
            End If
            ' Runs in both cases: on the reused form or on the one just created.
            Helpers.WorkspaceHelpers.MultiColumnAccountForm.CalcShowResult(strStartDate, strEndDate, strStartCode, intExpend, intCodeGrade, fIncludeUnpostData, fIncludeYearSummary)


            Helpers.WorkspaceHelpers.HideWaiting()
            'close current window
            Me.Close()
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & My.Resources.str1159, MessageBoxIcon.Exclamation, False)
        End Try
        ' Repeated after the Try so the waiting indicator is also cleared when an exception
        ' skipped the call above.
        Helpers.WorkspaceHelpers.HideWaiting()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        '关闭窗体
        Me.Close()

    End Sub


    Private Sub frmStockStatusFilter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            ' F1 and F2 are handled here alongside the per-control KeyPress conversion below.
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If

    End Sub

    Public Sub ChangeInterfaceLanguage()
        '更换目前运行的语言
        Try
            ' Errors while relabelling are ignored so the form still opens.
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)

        Catch

        End Try

    End Sub

    Private Sub btnFindStartCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindStartCode.Click
        ' The current code is passed in as a starting point. Assigning the result triggers
        ' TextChanged, which refreshes the description, direction and grade.
        txtStartCode.Text = Tracking.DatabaseHelper.PromptForGlCode(txtStartCode.Text, Me)
    End Sub


    Private Sub txtStartCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartCode.TextChanged
        '将代码变成描述
        If txtStartCode.TextLength > 0 Then
            ' The code is shown together with its looked-up description in the separate
            ' description box.
            txtStartCodeDesc.Text = txtStartCode.Text & My.Resources.str1160 & Tracking.DatabaseHelper.GetLookupDescription(txtStartCode.Text)
            If Tracking.DatabaseHelper.CodeExists(txtStartCode.Text) Then  'valid code
                '如果是有效代码，则设置收支方向
                If Tracking.DatabaseHelper.IsLookupEnabled(txtStartCode.Text) Then
                    ' For an existing code, IsLookupEnabled returning True selects debit, and
                    ' otherwise credit is selected.
                    rbDebit.Checked = True
                Else
                    rbCredit.Checked = True
                End If
                ' The grade shown is one deeper than the code's own level, for example level 2
                ' gives "3".
                comboCodeGrade.Text = CStr(Tracking.DatabaseHelper.GetLookupLevel(txtStartCode.Text) + 1)

            End If
        Else
            txtStartCodeDesc.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' The two boxes swap places: the description box is shown while not editing. Focusing it swaps
    ''' in the code box for typing.
    ''' </summary>
    Private Sub txtStartCodeDesc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartCodeDesc.GotFocus
        txtStartCode.Visible = True
        txtStartCodeDesc.Visible = False
        txtStartCode.Focus()
    End Sub

    ''' <summary>
    ''' Leaving the code box restores the description view.
    ''' </summary>
    Private Sub txtStartCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartCode.LostFocus
        txtStartCodeDesc.Visible = True
        txtStartCode.Visible = False
    End Sub

    Private Sub txtStartCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStartCode.KeyPress, txtStartCodeDesc.KeyPress, comboStartDate.KeyPress, comboEndDate.KeyPress
        ' One handler serves all four controls listed after Handles, so key conversion is the same
        ' for each.
        Helpers.WorkspaceHelpers.ConvertEqualsKeyToShiftTab(e)
    End Sub


#End Region
End Class
