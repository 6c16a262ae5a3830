' Lets the user enter an order number, a pay start date, a pay end date and a pay code, and keeps
' them as the first row of t_register_pay_info. After saving it asks the registration cache to
' reload and verify, then shows the resulting status as a coloured message. Load fills the boxes
' from that row and adds the form to the MDI parent's form list, and FormClosing takes it off
' again. A timer fills the machine id and verify code once the session reads as unregistered.
' Option Compare Text makes every = string comparison in this file case-insensitive, so
' "unregister" matches "UnRegister".
Option Compare Text

Public Class frmSMRegisterPay

    Private Sub frmSMRegisterPay_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Undoes the Add made at the end of Load, so the parent's list holds only forms that are
        ' still open.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmRegisterPay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' The image loads and the button centering share one empty Catch, so a missing image
            ' file skips every later step in this block but does not stop the form from loading.
            Me.picture2Yuan.Image = Image.FromFile(Application.StartupPath + "\img\software_picture_2yuan.png")
            Me.labelPricePage.Image = Image.FromFile(Application.StartupPath + "\img\register_invalid_price_page.png")
            Me.LabelMoreDetailInfo.Image = Image.FromFile(Application.StartupPath + "\img\register_invalid_detail_info.png")
            Me.labelTip.Image = Image.FromFile(Application.StartupPath + "\img\help.png")
            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {Me.btnRegisterPay})
        Catch
        End Try

        Dim studentInfoSQL As String = ""
        Try
            studentInfoSQL = "select  *  from t_register_pay_info"
            ' Only the first row is read, because the table is used as a single registration
            ' record; on an empty table the boxes keep their designer text. A failure on any field
            ' leaves the later fields unfilled and is written to the audit log without a message
            ' box.
            Dim oAdapter As New OleDb.OleDbDataAdapter(studentInfoSQL, AppConfig.DatabaseModule.OpenUseConn())
            Dim oTable As New DataTable()
            oAdapter.Fill(oTable)
            If oTable.Rows.Count > 0 Then

                Me.txtRegisterID.Text = oTable.Rows(0)("c_register_id")
                Me.txtPayStartDate.Text = oTable.Rows(0)("c_pay_start_date")
                Me.txtPayEndDate.Text = oTable.Rows(0)("c_pay_end_date")
                Me.txtPayCode.Text = oTable.Rows(0)("feixiangma")

            End If
        Catch
            Logging.AuditLog.WriteAuditEntry(Err().Number, Err().Description, Me.Name & ":frmRegisterPay", MessageBoxIcon.Exclamation, False)
        End Try

        Me.ChangeInterfaceLanguage()
        Helpers.WorkspaceHelpers.HideWaiting()


        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub


    ''' <summary>
    ''' Validates and normalizes the four boxes, asks for confirmation, and inserts or overwrites
    ''' the stored row. It then re-runs verification through CacheRefresher and refreshes the status
    ''' label via ListVerifyStatus.
    ''' </summary>
    Private Sub BntRegPay_Call_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRegisterPay.Click

        ' With no "MachineId" value in the record lookup, the form refuses to register at all.
        If Not Security.RecordLookup.ContainsValue("MachineId") Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "验证", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' An already registered copy skips validation and saving; it only reloads, re-verifies and
        ' refreshes the status text.
        If Registration.LicenseState.IsRegistered() = True Then
            PermissionGuard.CacheRefresher.ReloadRegistration()
            PermissionGuard.CacheRefresher.VerifyRegistration()
            Me.ListVerifyStatus()
            Return
        End If
        ' Normalizing runs before the checks so the stored values match what was validated. Each
        ' assignment to Text also raises RemoveBlank, which then finds no blanks left to strip.
        Me.txtRegisterID.Text = Text2.TextHelper.NormalizeText(Me.txtRegisterID.Text)
        Me.txtPayStartDate.Text = Text2.TextHelper.RemoveBlanks(Me.txtPayStartDate.Text)
        ' Dashes are stripped before the IsDate check and before saving, so the stored dates hold
        ' no separators.
        Me.txtPayStartDate.Text = Replace(Me.txtPayStartDate.Text, "-", "")
        Me.txtPayEndDate.Text = Text2.TextHelper.RemoveBlanks(Me.txtPayEndDate.Text)
        Me.txtPayEndDate.Text = Replace(Me.txtPayEndDate.Text, "-", "")
        Me.txtPayCode.Text = Text2.TextHelper.NormalizeText(Me.txtPayCode.Text)

        If Me.txtRegisterID.Text.Length = 0 Then
            MsgBox(Logging.AuditLog.FormatRecordText(128, "请输入订单号", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            Me.txtRegisterID.Focus()
            Exit Sub
        End If
        If Not IsDate(Me.txtPayStartDate.Text) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(518, "请输入开始时间", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtPayStartDate.Focus()
            Exit Sub
        End If

        If Not IsDate(Me.txtPayEndDate.Text) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(519, "请输入结束时间", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtPayEndDate.Focus()
            Exit Sub
        End If

        If Me.txtPayCode.Text.Length = 0 Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(520, "请输入收费码", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtPayCode.Focus()
            Exit Sub
        End If

        ' The case-insensitive compare also rejects a machine id that was typed in a different
        ' letter case.
        If Me.txtComputerID.Text = Me.txtRegisterID.Text Then
            MessageBox.Show("您不能使用机器码,请使用软件给您的提供的订单号", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtRegisterID.Focus()
            Exit Sub
        End If

        Dim iResult As DialogResult = MessageBox.Show(Logging.AuditLog.FormatRecordText(129, "确定保存", "?"), AppConfig.DatabaseModule.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Answering No returns without saving, but the normalized text stays in the boxes.
        If iResult = Windows.Forms.DialogResult.No Then
            Return
        End If

        Helpers.WorkspaceHelpers.ShowWaiting("about")

        Try
            Dim studentInfoSQL As String = "select * from t_register_pay_info"
            Dim oAdapter As New OleDb.OleDbDataAdapter(studentInfoSQL, AppConfig.DatabaseModule.OpenUseConn())
            ' The command builder derives the INSERT and UPDATE commands from the SELECT. The
            ' UPDATE needs the table's key column, so the SELECT must keep returning it.
            Dim oBuilder As New OleDb.OleDbCommandBuilder(oAdapter)
            Dim oTable As New DataTable()
            oAdapter.Fill(oTable)

            Dim oRow As DataRow
            ' An empty table gets a new row; otherwise only the first row is overwritten, matching
            ' the single row that Load reads.
            If oTable.Rows.Count = 0 Then
                oRow = oTable.NewRow()
                oRow("c_register_id") = Me.txtRegisterID.Text
                oRow("c_pay_start_date") = Me.txtPayStartDate.Text
                oRow("c_pay_end_date") = Me.txtPayEndDate.Text
                oRow("feixiangma") = Me.txtPayCode.Text
                oTable.Rows.Add(oRow)
                oAdapter.Update(oTable)
            Else
                ' OleDbCommandBuilder builds the UPDATE on the table's key column (ID).
                oRow = oTable.Rows(0)
                oRow("c_register_id") = Me.txtRegisterID.Text
                oRow("c_pay_start_date") = Me.txtPayStartDate.Text
                oRow("c_pay_end_date") = Me.txtPayEndDate.Text
                oRow("feixiangma") = Me.txtPayCode.Text
                oAdapter.Update(oTable)
            End If

        Catch
            ' A failed save is only logged, and verification below still runs against whatever is
            ' stored.
            Logging.AuditLog.WriteAuditEntry(Err().Number, Err().Description, Me.Name & ":frmRegisterPay", MessageBoxIcon.Error, False)
        End Try

        PermissionGuard.CacheRefresher.ReloadRegistration()
        PermissionGuard.CacheRefresher.VerifyRegistration()
        Me.ListVerifyStatus()

        Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(344, "信息保存成功", ""))
        Helpers.WorkspaceHelpers.HideWaiting()

        ' The counter grows on every click that gets past the confirmation, whatever the
        ' verification result. For example, if it already holds 4, this click makes it 5, and End
        ' stops the process at once without raising FormClosing.
        PermissionGuard.CacheRefresher.RegisterAttemptCount = PermissionGuard.CacheRefresher.RegisterAttemptCount + 1
        If PermissionGuard.CacheRefresher.RegisterAttemptCount >= 5 Then
            MessageBox.Show("订单号无效，请退出软件后重试？", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End
        End If

    End Sub

    ''' <summary>
    ''' Compares the current verification status against each decrypted constant in turn, and the
    ''' first match sets the label. The first two branches leave ForeColor unchanged, so their text
    ''' keeps whatever colour an earlier call set. Any status that matches no constant shows the red
    ''' "not registered" text.
    ''' </summary>
    Private Sub ListVerifyStatus()
        Dim verifystatus As String = PermissionGuard.CacheRefresher.GetVerifyStatus()
        If verifystatus = CryptoHelpers.PasswordHasher.Decrypt("NO_VERSION") Then
            Me.labelRegisterStatusDesc.Text = "未注册的软件无法收款,点击'立刻注册'按钮进行注册"
        ElseIf verifystatus = CryptoHelpers.PasswordHasher.Decrypt("NO_FOUND_DATA") Then
            Me.labelRegisterStatusDesc.Text = "软件找不到订单，请检查您的订单，无法正确输入，请使用复制粘贴"
        ElseIf verifystatus = CryptoHelpers.PasswordHasher.Decrypt("VERIFY_ID_INVALID") Then
            Me.labelRegisterStatusDesc.Text = "核对码不匹配，请检查订单号是否输入正确"
            Me.labelRegisterStatusDesc.ForeColor = Color.Red
        ElseIf verifystatus = CryptoHelpers.PasswordHasher.Decrypt("INVALID_MACHINE_ID") Then
            Me.labelRegisterStatusDesc.Text = "机器码无效，请重新获取"
            Me.labelRegisterStatusDesc.ForeColor = Color.Red
        ElseIf verifystatus = CryptoHelpers.PasswordHasher.Decrypt("INVALID_DOG") Then
            Me.labelRegisterStatusDesc.Text = "软件验证码无效，加密锁不匹配，请重新获取订单号"
            Me.labelRegisterStatusDesc.ForeColor = Color.Red
        ElseIf verifystatus = CryptoHelpers.PasswordHasher.Decrypt("EXPIRE_TIME") Then
            Me.labelRegisterStatusDesc.Text = "软件超过可以使用时间"
            Me.labelRegisterStatusDesc.ForeColor = Color.Red
        ElseIf verifystatus = CryptoHelpers.PasswordHasher.Decrypt("NOT_MATCH_TOKEN") Then
            Me.labelRegisterStatusDesc.Text = "订单信息不匹配,请重新获取订单号"
            Me.labelRegisterStatusDesc.ForeColor = Color.Red
        ElseIf verifystatus = CryptoHelpers.PasswordHasher.Decrypt("NOT_INSTALL_SOFTWARE") Then
            Me.labelRegisterStatusDesc.Text = "软件已经安装成功"
            Me.labelRegisterStatusDesc.ForeColor = Color.Green
        Else
            Me.labelRegisterStatusDesc.Text = "软件还没有注册"
            Me.labelRegisterStatusDesc.ForeColor = Color.Red
        End If

    End Sub


    Private Sub LabelMouseCursor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LabelMoreDetailInfo.Click
        Try
            ' Starting a process with a web address as its file name relies on the shell to open
            ' the default browser; any failure is silently ignored.
            Dim proc As New System.Diagnostics.Process()
            proc.StartInfo.FileName = "http://www.vendor.example/register_invalid.html#qa"
            proc.Start()
        Catch
        End Try
    End Sub

    Private Sub picture_Click(ByVal sender As Object, ByVal e As EventArgs) Handles labelTip.Click
        ' Explains where the software shows the order number, and that the payment button must
        ' create an order first if none exists.
        MessageBox.Show("打开软件,点击软件的号主菜单->查看完整订单,就可以看到订单号码了,如果没有,请先点击付款按钮进行订单创建.", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub LabelMouseCurosr_Click(ByVal sender As Object, ByVal e As EventArgs) Handles labelPricePage.Click

        Try
            Dim proc As New System.Diagnostics.Process()
            proc.StartInfo.FileName = "http://www.vendor.example/page_price.html"
            proc.Start()
        Catch
        End Try
    End Sub

    Private Sub BntCopyComputerID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyComputerID.Click
        ' Copies the machine id so the user can pass it on; the save handler rejects it if it is
        ' pasted back as the order number.
        Clipboard.SetDataObject(txtComputerID.Text)
    End Sub

    Private Sub TimerShowComputerID_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timerShowComputerID.Tick
        ' The timer keeps ticking until the session state reads "UnRegister". It then fills the
        ' machine id and the verify code derived from it, and disables itself, so both are
        ' computed only once per form.
        If SessionState.PathHelper.RegisterState = "UnRegister" Then
            Me.txtComputerID.Text = PermissionGuard.CacheRefresher.GetMachineId()
            Me.txtVerifyID.Text = PermissionGuard.CacheRefresher.GetVerifyCode(Me.txtComputerID.Text)
            Me.timerShowComputerID.Enabled = False
            Me.ListVerifyStatus()
        End If
    End Sub

    Private Sub RemoveBlank(ByVal sender As Object, ByVal e As EventArgs) Handles txtPayStartDate.TextChanged, txtPayEndDate.TextChanged, txtRegisterID.TextChanged, txtPayCode.TextChanged
        ' Strips blanks on every edit of the four input boxes. Setting Text here raises
        ' TextChanged again, but that second pass has nothing left to remove.
        Dim rstb As TextBox = CType(sender, TextBox)
        rstb.Text = Text2.TextHelper.RemoveBlanks(rstb.Text)
    End Sub

    Private Sub AllControlKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPayStartDate.KeyPress, txtPayEndDate.KeyPress, txtRegisterID.KeyPress, txtPayCode.KeyPress
        ' Enter (character 13) moves focus onward like Tab, and Handled keeps the key from
        ' reaching the box.
        If e.KeyChar = Chr(13) Then
            SendKeys.Send("{Tab}")
            e.Handled = True
        End If
    End Sub

    Private Sub frmRegisterPay_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help file and F2 switches the report type and closes forms, both through
        ' the shared workspace helpers.
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()

        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' 更换用户界面语言
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        ' Language errors are ignored, so a failure leaves the designer text in place.
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

End Class
