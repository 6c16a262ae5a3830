<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMRegisterPay
    Inherits System.Windows.Forms.Form

    'Form は、Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageRegisterPay = New System.Windows.Forms.TabPage
        Me.labelTip = New System.Windows.Forms.Label
        Me.labelRegisterStatusDesc = New System.Windows.Forms.Label
        Me.btnRegisterPay = New System.Windows.Forms.Button
        Me.labelRemark2 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.pageMachineID = New System.Windows.Forms.TabPage
        Me.btnCopyComputerID = New System.Windows.Forms.Button
        Me.labelRemark1 = New System.Windows.Forms.Label
        Me.labelFeeRemark = New System.Windows.Forms.RichTextBox
        Me.LabelMoreDetailInfo = New System.Windows.Forms.Label
        Me.timerShowComputerID = New System.Windows.Forms.Timer(Me.components)
        Me.picture2Yuan = New System.Windows.Forms.PictureBox
        Me.labelPricePage = New System.Windows.Forms.Label
        Me.txtVerifyID = New SolleVik.Controls2.InputTextBox
        Me.labelVerifyID = New SolleVik.FieldLabel
        Me.txtComputerID = New SolleVik.Controls2.InputTextBox
        Me.labelComputerID = New SolleVik.FieldLabel
        Me.txtPayCode = New SolleVik.Controls2.InputTextBox
        Me.labelPayCode = New SolleVik.FieldLabel
        Me.txtPayEndDate = New SolleVik.Controls2.InputTextBox
        Me.labelPayEndDate = New SolleVik.FieldLabel
        Me.txtPayStartDate = New SolleVik.Controls2.InputTextBox
        Me.labelPayStartDate = New SolleVik.FieldLabel
        Me.txtRegisterID = New SolleVik.Controls2.InputTextBox
        Me.labelRegisterID = New SolleVik.FieldLabel
        Me.TabControl1.SuspendLayout()
        Me.pageRegisterPay.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.pageMachineID.SuspendLayout()
        CType(Me.picture2Yuan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageRegisterPay)
        Me.TabControl1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(4, 239)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(412, 268)
        Me.TabControl1.TabIndex = 0
        '
        'pageRegisterPay
        '
        Me.pageRegisterPay.Controls.Add(Me.txtPayCode)
        Me.pageRegisterPay.Controls.Add(Me.labelPayCode)
        Me.pageRegisterPay.Controls.Add(Me.txtPayEndDate)
        Me.pageRegisterPay.Controls.Add(Me.LabelMoreDetailInfo)
        Me.pageRegisterPay.Controls.Add(Me.labelPayEndDate)
        Me.pageRegisterPay.Controls.Add(Me.labelRegisterStatusDesc)
        Me.pageRegisterPay.Controls.Add(Me.btnRegisterPay)
        Me.pageRegisterPay.Controls.Add(Me.txtPayStartDate)
        Me.pageRegisterPay.Controls.Add(Me.labelPayStartDate)
        Me.pageRegisterPay.Controls.Add(Me.txtRegisterID)
        Me.pageRegisterPay.Controls.Add(Me.labelRegisterID)
        Me.pageRegisterPay.Controls.Add(Me.labelRemark2)
        Me.pageRegisterPay.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.pageRegisterPay.Location = New System.Drawing.Point(4, 22)
        Me.pageRegisterPay.Margin = New System.Windows.Forms.Padding(4)
        Me.pageRegisterPay.Name = "pageRegisterPay"
        Me.pageRegisterPay.Padding = New System.Windows.Forms.Padding(4)
        Me.pageRegisterPay.Size = New System.Drawing.Size(404, 242)
        Me.pageRegisterPay.TabIndex = 0
        Me.pageRegisterPay.Text = "第3步：输入订单/注册信息"
        Me.pageRegisterPay.UseVisualStyleBackColor = True
        '
        'labelTip
        '
        Me.labelTip.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelTip.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelTip.ForeColor = System.Drawing.Color.Blue
        Me.labelTip.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelTip.Location = New System.Drawing.Point(17, 101)
        Me.labelTip.Name = "labelTip"
        Me.labelTip.Size = New System.Drawing.Size(51, 18)
        Me.labelTip.TabIndex = 18
        Me.labelTip.Text = "订单/注册信息在哪里查看?"
        Me.labelTip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.labelTip.Visible = False
        '
        'labelRegisterStatusDesc
        '
        Me.labelRegisterStatusDesc.BackColor = System.Drawing.Color.LightYellow
        Me.labelRegisterStatusDesc.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRegisterStatusDesc.Location = New System.Drawing.Point(2, 28)
        Me.labelRegisterStatusDesc.Name = "labelRegisterStatusDesc"
        Me.labelRegisterStatusDesc.Size = New System.Drawing.Size(400, 30)
        Me.labelRegisterStatusDesc.TabIndex = 13
        Me.labelRegisterStatusDesc.Text = "未注册的软件无法收款,点击'立刻注册'按钮进行注册"
        Me.labelRegisterStatusDesc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRegisterPay
        '
        Me.btnRegisterPay.Location = New System.Drawing.Point(163, 212)
        Me.btnRegisterPay.Name = "btnRegisterPay"
        Me.btnRegisterPay.Size = New System.Drawing.Size(88, 24)
        Me.btnRegisterPay.TabIndex = 4
        Me.btnRegisterPay.Text = "立刻注册"
        Me.btnRegisterPay.UseVisualStyleBackColor = True
        '
        'labelRemark2
        '
        Me.labelRemark2.Location = New System.Drawing.Point(8, 67)
        Me.labelRemark2.Name = "labelRemark2"
        Me.labelRemark2.Size = New System.Drawing.Size(389, 17)
        Me.labelRemark2.TabIndex = 6
        Me.labelRemark2.Text = "请到指定地址获取收费码获取过程客户支付信息"
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(283, 93)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "第3步：收费码"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.pageMachineID)
        Me.TabControl2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl2.Location = New System.Drawing.Point(4, 123)
        Me.TabControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(412, 105)
        Me.TabControl2.TabIndex = 1
        '
        'pageMachineID
        '
        Me.pageMachineID.Controls.Add(Me.btnCopyComputerID)
        Me.pageMachineID.Controls.Add(Me.txtVerifyID)
        Me.pageMachineID.Controls.Add(Me.labelVerifyID)
        Me.pageMachineID.Controls.Add(Me.txtComputerID)
        Me.pageMachineID.Controls.Add(Me.labelComputerID)
        Me.pageMachineID.Controls.Add(Me.labelRemark1)
        Me.pageMachineID.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.pageMachineID.Location = New System.Drawing.Point(4, 22)
        Me.pageMachineID.Margin = New System.Windows.Forms.Padding(4)
        Me.pageMachineID.Name = "pageMachineID"
        Me.pageMachineID.Padding = New System.Windows.Forms.Padding(4)
        Me.pageMachineID.Size = New System.Drawing.Size(404, 79)
        Me.pageMachineID.TabIndex = 0
        Me.pageMachineID.Text = "第1步：复制机器码"
        Me.pageMachineID.UseVisualStyleBackColor = True
        '
        'btnCopyComputerID
        '
        Me.btnCopyComputerID.Location = New System.Drawing.Point(302, 26)
        Me.btnCopyComputerID.Name = "btnCopyComputerID"
        Me.btnCopyComputerID.Size = New System.Drawing.Size(50, 21)
        Me.btnCopyComputerID.TabIndex = 5
        Me.btnCopyComputerID.Text = "复制"
        Me.btnCopyComputerID.UseVisualStyleBackColor = True
        '
        'labelRemark1
        '
        Me.labelRemark1.Location = New System.Drawing.Point(5, 5)
        Me.labelRemark1.Name = "labelRemark1"
        Me.labelRemark1.Size = New System.Drawing.Size(394, 17)
        Me.labelRemark1.TabIndex = 0
        Me.labelRemark1.Text = "请到等候软件为你准备注册码,按'复制'按钮复制信息:"
        '
        'labelFeeRemark
        '
        Me.labelFeeRemark.BackColor = System.Drawing.SystemColors.Control
        Me.labelFeeRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelFeeRemark.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFeeRemark.Location = New System.Drawing.Point(102, 3)
        Me.labelFeeRemark.Name = "labelFeeRemark"
        Me.labelFeeRemark.ReadOnly = True
        Me.labelFeeRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelFeeRemark.Size = New System.Drawing.Size(313, 92)
        Me.labelFeeRemark.TabIndex = 2
        Me.labelFeeRemark.Text = "需要充钱到ACCOUNT-ID-PLACEHOLDER账号，充值方法可以通过支持平台（支持平台Q Q: 10000001）查询"
        '
        'LabelMoreDetailInfo
        '
        Me.LabelMoreDetailInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMoreDetailInfo.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelMoreDetailInfo.ForeColor = System.Drawing.Color.Blue
        Me.LabelMoreDetailInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelMoreDetailInfo.Location = New System.Drawing.Point(9, 7)
        Me.LabelMoreDetailInfo.Name = "LabelMoreDetailInfo"
        Me.LabelMoreDetailInfo.Size = New System.Drawing.Size(390, 14)
        Me.LabelMoreDetailInfo.TabIndex = 6
        Me.LabelMoreDetailInfo.Text = "Q:为何无法收款? Q:怎样充值?"
        Me.LabelMoreDetailInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'timerShowComputerID
        '
        Me.timerShowComputerID.Enabled = True
        Me.timerShowComputerID.Interval = 1000
        '
        'picture2Yuan
        '
        Me.picture2Yuan.Location = New System.Drawing.Point(3, 3)
        Me.picture2Yuan.Name = "picture2Yuan"
        Me.picture2Yuan.Size = New System.Drawing.Size(92, 92)
        Me.picture2Yuan.TabIndex = 7
        Me.picture2Yuan.TabStop = False
        '
        'labelPricePage
        '
        Me.labelPricePage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelPricePage.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelPricePage.ForeColor = System.Drawing.Color.Blue
        Me.labelPricePage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelPricePage.Location = New System.Drawing.Point(97, 99)
        Me.labelPricePage.Name = "labelPricePage"
        Me.labelPricePage.Size = New System.Drawing.Size(318, 15)
        Me.labelPricePage.TabIndex = 8
        Me.labelPricePage.Text = "付款有问题?点击立刻查看注册帮助页面 ->"
        Me.labelPricePage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVerifyID
        '
        Me.txtVerifyID.BackColor = System.Drawing.SystemColors.Control
        Me.txtVerifyID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVerifyID.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtVerifyID.Location = New System.Drawing.Point(172, 53)
        Me.txtVerifyID.MaxLength = 12
        Me.txtVerifyID.Multiline = True
        Me.txtVerifyID.Name = "txtVerifyID"
        Me.txtVerifyID.ReadOnly = True
        Me.txtVerifyID.Size = New System.Drawing.Size(128, 21)
        Me.txtVerifyID.TabIndex = 4
        Me.txtVerifyID.TabStop = False
        '
        'labelVerifyID
        '
        Me.labelVerifyID.Location = New System.Drawing.Point(83, 56)
        Me.labelVerifyID.Name = "labelVerifyID"
        Me.labelVerifyID.Size = New System.Drawing.Size(89, 18)
        Me.labelVerifyID.TabIndex = 3
        Me.labelVerifyID.Text = "核对码:"
        '
        'txtComputerID
        '
        Me.txtComputerID.BackColor = System.Drawing.SystemColors.Control
        Me.txtComputerID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComputerID.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtComputerID.Location = New System.Drawing.Point(172, 26)
        Me.txtComputerID.MaxLength = 12
        Me.txtComputerID.Multiline = True
        Me.txtComputerID.Name = "txtComputerID"
        Me.txtComputerID.ReadOnly = True
        Me.txtComputerID.Size = New System.Drawing.Size(128, 21)
        Me.txtComputerID.TabIndex = 2
        Me.txtComputerID.TabStop = False
        '
        'labelComputerID
        '
        Me.labelComputerID.Location = New System.Drawing.Point(83, 29)
        Me.labelComputerID.Name = "labelComputerID"
        Me.labelComputerID.Size = New System.Drawing.Size(89, 18)
        Me.labelComputerID.TabIndex = 1
        Me.labelComputerID.Text = "机器码:"
        '
        'txtPayCode
        '
        Me.txtPayCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtPayCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPayCode.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPayCode.Location = New System.Drawing.Point(172, 175)
        Me.txtPayCode.MaxLength = 12
        Me.txtPayCode.Multiline = True
        Me.txtPayCode.Name = "txtPayCode"
        Me.txtPayCode.Size = New System.Drawing.Size(128, 21)
        Me.txtPayCode.TabIndex = 3
        Me.txtPayCode.WordWrap = False
        '
        'labelPayCode
        '
        Me.labelPayCode.Location = New System.Drawing.Point(83, 178)
        Me.labelPayCode.Name = "labelPayCode"
        Me.labelPayCode.Size = New System.Drawing.Size(89, 18)
        Me.labelPayCode.TabIndex = 16
        Me.labelPayCode.Text = "收款帐号:"
        '
        'txtPayEndDate
        '
        Me.txtPayEndDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtPayEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPayEndDate.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPayEndDate.Location = New System.Drawing.Point(172, 148)
        Me.txtPayEndDate.MaxLength = 12
        Me.txtPayEndDate.Multiline = True
        Me.txtPayEndDate.Name = "txtPayEndDate"
        Me.txtPayEndDate.Size = New System.Drawing.Size(128, 21)
        Me.txtPayEndDate.TabIndex = 2
        Me.txtPayEndDate.WordWrap = False
        '
        'labelPayEndDate
        '
        Me.labelPayEndDate.Location = New System.Drawing.Point(83, 151)
        Me.labelPayEndDate.Name = "labelPayEndDate"
        Me.labelPayEndDate.Size = New System.Drawing.Size(89, 18)
        Me.labelPayEndDate.TabIndex = 14
        Me.labelPayEndDate.Text = "输入结束日期:"
        '
        'txtPayStartDate
        '
        Me.txtPayStartDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtPayStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPayStartDate.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPayStartDate.Location = New System.Drawing.Point(172, 121)
        Me.txtPayStartDate.MaxLength = 12
        Me.txtPayStartDate.Multiline = True
        Me.txtPayStartDate.Name = "txtPayStartDate"
        Me.txtPayStartDate.Size = New System.Drawing.Size(128, 21)
        Me.txtPayStartDate.TabIndex = 1
        Me.txtPayStartDate.WordWrap = False
        '
        'labelPayStartDate
        '
        Me.labelPayStartDate.Location = New System.Drawing.Point(83, 124)
        Me.labelPayStartDate.Name = "labelPayStartDate"
        Me.labelPayStartDate.Size = New System.Drawing.Size(89, 18)
        Me.labelPayStartDate.TabIndex = 9
        Me.labelPayStartDate.Text = "输入开始日期:"
        '
        'txtRegisterID
        '
        Me.txtRegisterID.BackColor = System.Drawing.SystemColors.Window
        Me.txtRegisterID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegisterID.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRegisterID.Location = New System.Drawing.Point(172, 94)
        Me.txtRegisterID.MaxLength = 12
        Me.txtRegisterID.Multiline = True
        Me.txtRegisterID.Name = "txtRegisterID"
        Me.txtRegisterID.Size = New System.Drawing.Size(128, 21)
        Me.txtRegisterID.TabIndex = 0
        Me.txtRegisterID.WordWrap = False
        '
        'labelRegisterID
        '
        Me.labelRegisterID.Location = New System.Drawing.Point(83, 97)
        Me.labelRegisterID.Name = "labelRegisterID"
        Me.labelRegisterID.Size = New System.Drawing.Size(89, 18)
        Me.labelRegisterID.TabIndex = 7
        Me.labelRegisterID.Text = "请输入订单号:"
        '
        'frmSMRegisterPay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(418, 509)
        Me.Controls.Add(Me.labelTip)
        Me.Controls.Add(Me.labelPricePage)
        Me.Controls.Add(Me.picture2Yuan)
        Me.Controls.Add(Me.labelFeeRemark)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("微软雅黑", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMRegisterPay"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "付款/注册窗口"
        Me.TabControl1.ResumeLayout(False)
        Me.pageRegisterPay.ResumeLayout(False)
        Me.pageRegisterPay.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.pageMachineID.ResumeLayout(False)
        Me.pageMachineID.PerformLayout()
        CType(Me.picture2Yuan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageRegisterPay As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents pageMachineID As System.Windows.Forms.TabPage
    Friend WithEvents labelRemark1 As System.Windows.Forms.Label
    Friend WithEvents txtVerifyID As Controls2.InputTextBox
    Friend WithEvents labelVerifyID As FieldLabel
    Friend WithEvents txtComputerID As Controls2.InputTextBox
    Friend WithEvents labelComputerID As FieldLabel
    Friend WithEvents btnCopyComputerID As System.Windows.Forms.Button
    Friend WithEvents btnRegisterPay As System.Windows.Forms.Button
    Friend WithEvents txtPayStartDate As Controls2.InputTextBox
    Friend WithEvents labelPayStartDate As FieldLabel
    Friend WithEvents txtRegisterID As Controls2.InputTextBox
    Friend WithEvents labelRegisterID As FieldLabel
    Friend WithEvents labelRemark2 As System.Windows.Forms.Label
    Friend WithEvents txtPayCode As Controls2.InputTextBox
    Friend WithEvents labelPayCode As FieldLabel
    Friend WithEvents txtPayEndDate As Controls2.InputTextBox
    Friend WithEvents labelPayEndDate As FieldLabel
    Friend WithEvents labelRegisterStatusDesc As System.Windows.Forms.Label
    Friend WithEvents labelFeeRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents LabelMoreDetailInfo As System.Windows.Forms.Label
    Friend WithEvents timerShowComputerID As System.Windows.Forms.Timer
    Friend WithEvents picture2Yuan As System.Windows.Forms.PictureBox
    Friend WithEvents labelTip As System.Windows.Forms.Label
    Friend WithEvents labelPricePage As System.Windows.Forms.Label

End Class
