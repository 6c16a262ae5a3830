Partial Class frmGLJournal_edit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGLJournal_edit))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnGetCodeBalance = New System.Windows.Forms.ToolStripButton
        Me.btnDeleteCurrentRow = New System.Windows.Forms.ToolStripButton
        Me.btnMoveup = New System.Windows.Forms.ToolStripButton
        Me.btnChangeDC = New System.Windows.Forms.ToolStripButton
        Me.btnAutoBalance = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnSave = New System.Windows.Forms.ToolStripButton
        Me.btnAccountDetail = New System.Windows.Forms.ToolStripButton
        Me.btnHelpTip = New System.Windows.Forms.ToolStripButton
        Me.labelTitle = New System.Windows.Forms.Label
        Me.labelJournalID = New System.Windows.Forms.Label
        Me.strDocMaker = New System.Windows.Forms.TextBox
        Me.dgvAccountList = New System.Windows.Forms.DataGridView
        Me.labelDate = New System.Windows.Forms.Label
        Me.labelDocMaker = New System.Windows.Forms.Label
        Me.labelRemark = New System.Windows.Forms.Label
        Me.btnInputDate = New System.Windows.Forms.Button
        Me.fCloseForwardProfit = New System.Windows.Forms.CheckBox
        Me.labelAttachVoucherNumber_header = New System.Windows.Forms.Label
        Me.dgvDigest = New System.Windows.Forms.DataGridView
        Me.btnFindAccountID = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.panelError = New System.Windows.Forms.Panel
        Me.labelError4 = New System.Windows.Forms.Label
        Me.labelError1 = New System.Windows.Forms.Label
        Me.labelError3 = New System.Windows.Forms.Label
        Me.labelError2 = New System.Windows.Forms.Label
        Me.intAttachVoucherNumber_footer = New Controls2.InputTextBox
        Me.txtRightBox = New Controls2.InputTextBox
        Me.txtCreditSum = New Controls2.InputTextBox
        Me.txtDebitSum = New Controls2.InputTextBox
        Me.labelSummary = New Controls2.InputTextBox
        Me.labelAttachVoucherNumber_footer = New Controls2.InputTextBox
        Me.dgvVoucherContent = New KeyNavigationGrid
        Me.dtmDate = New Controls2.InputTextBox
        Me.panelExtraInfo = New Controls2.ExtraInfoPanel
        Me.memory1Clear = New System.Windows.Forms.Label
        Me.memory1Load = New System.Windows.Forms.Label
        Me.memory1Save = New System.Windows.Forms.Label
        Me.labelMemory = New System.Windows.Forms.Label
        Me.checkShowErrorNotice = New System.Windows.Forms.CheckBox
        Me.checkAutoAppendNewDigest = New System.Windows.Forms.CheckBox
        Me.checkShowDigestSelectList = New System.Windows.Forms.CheckBox
        Me.strEmployeeID_desc = New Controls2.InputTextBox
        Me.strCompanyID_desc = New Controls2.InputTextBox
        Me.btnInputUserDefine2 = New System.Windows.Forms.Button
        Me.btnInputUserDefine1 = New System.Windows.Forms.Button
        Me.btnInputEmployeeID = New System.Windows.Forms.Button
        Me.btnInputDepartmentID = New System.Windows.Forms.Button
        Me.labelUnit = New System.Windows.Forms.Label
        Me.labelCurrency = New System.Windows.Forms.Label
        Me.btnInputCompanyID = New System.Windows.Forms.Button
        Me.strUserDefine2 = New Controls2.InputTextBox
        Me.strUserDefine1 = New Controls2.InputTextBox
        Me.strEmployeeID = New Controls2.InputTextBox
        Me.strDepartmentID = New Controls2.InputTextBox
        Me.strCompanyID = New Controls2.InputTextBox
        Me.labelExtraInfo = New System.Windows.Forms.Label
        Me.labelUserDefine2 = New System.Windows.Forms.Label
        Me.dblShowEnter = New Controls2.InputTextBox
        Me.labelUserDefine1 = New System.Windows.Forms.Label
        Me.labelQuantity = New System.Windows.Forms.Label
        Me.dblExchangeRate = New Controls2.InputTextBox
        Me.labelEmployeeID = New System.Windows.Forms.Label
        Me.labelPrice = New System.Windows.Forms.Label
        Me.labelDepartmentID = New System.Windows.Forms.Label
        Me.labelExchangeRate = New System.Windows.Forms.Label
        Me.labelCompanyID = New System.Windows.Forms.Label
        Me.labelShowEnter = New System.Windows.Forms.Label
        Me.dblPrice = New Controls2.InputTextBox
        Me.dblQuantity = New Controls2.InputTextBox
        Me.strRemark = New Controls2.InputTextBox
        Me.strJournalID = New Controls2.InputTextBox
        Me.intAttachVoucherNumber_header = New OutlinedComboBox
        Me.memory2Clear = New System.Windows.Forms.Label
        Me.memory2Load = New System.Windows.Forms.Label
        Me.memory2Save = New System.Windows.Forms.Label
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvAccountList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDigest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelError.SuspendLayout()
        CType(Me.dgvVoucherContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelExtraInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnGetCodeBalance, Me.btnDeleteCurrentRow, Me.btnMoveup, Me.btnChangeDC, Me.btnAutoBalance, Me.ToolStripSeparator1, Me.btnSave, Me.btnAccountDetail, Me.btnHelpTip})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(745, 25)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnGetCodeBalance
        '
        Me.btnGetCodeBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnGetCodeBalance.Image = CType(resources.GetObject("btnGetCodeBalance.Image"), System.Drawing.Image)
        Me.btnGetCodeBalance.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGetCodeBalance.Name = "btnGetCodeBalance"
        Me.btnGetCodeBalance.Size = New System.Drawing.Size(69, 22)
        Me.btnGetCodeBalance.Text = "香余额"
        Me.btnGetCodeBalance.ToolTipText = "Get current account balance"
        '
        'btnDeleteCurrentRow
        '
        Me.btnDeleteCurrentRow.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.btnDeleteCurrentRow.Image = CType(resources.GetObject("btnDeleteCurrentRow.Image"), System.Drawing.Image)
        Me.btnDeleteCurrentRow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDeleteCurrentRow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteCurrentRow.Name = "btnDeleteCurrentRow"
        Me.btnDeleteCurrentRow.Size = New System.Drawing.Size(76, 22)
        Me.btnDeleteCurrentRow.Text = "删除行"
        Me.btnDeleteCurrentRow.ToolTipText = "Delete Current Row"
        '
        'btnMoveup
        '
        Me.btnMoveup.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.btnMoveup.Image = CType(resources.GetObject("btnMoveup.Image"), System.Drawing.Image)
        Me.btnMoveup.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMoveup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMoveup.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
        Me.btnMoveup.Name = "btnMoveup"
        Me.btnMoveup.Size = New System.Drawing.Size(92, 22)
        Me.btnMoveup.Text = "插入行"
        Me.btnMoveup.ToolTipText = "Insert row"
        '
        'btnChangeDC
        '
        Me.btnChangeDC.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.btnChangeDC.Image = CType(resources.GetObject("btnChangeDC.Image"), System.Drawing.Image)
        Me.btnChangeDC.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnChangeDC.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnChangeDC.Name = "btnChangeDC"
        Me.btnChangeDC.Size = New System.Drawing.Size(92, 22)
        Me.btnChangeDC.Text = "借贷转换"
        Me.btnChangeDC.ToolTipText = "Change Debit/Credit"
        '
        'btnAutoBalance
        '
        Me.btnAutoBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.btnAutoBalance.Image = CType(resources.GetObject("btnAutoBalance.Image"), System.Drawing.Image)
        Me.btnAutoBalance.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnAutoBalance.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAutoBalance.Name = "btnAutoBalance"
        Me.btnAutoBalance.Size = New System.Drawing.Size(92, 22)
        Me.btnAutoBalance.Text = "自动平衡"
        Me.btnAutoBalance.ToolTipText = "Auto balance debit and credit"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(60, 22)
        Me.btnSave.Text = "保存"
        Me.btnSave.ToolTipText = "Save(F9)"
        '
        'btnAccountDetail
        '
        Me.btnAccountDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.btnAccountDetail.Image = CType(resources.GetObject("btnAccountDetail.Image"), System.Drawing.Image)
        Me.btnAccountDetail.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnAccountDetail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAccountDetail.Name = "btnAccountDetail"
        Me.btnAccountDetail.Size = New System.Drawing.Size(124, 22)
        Me.btnAccountDetail.Text = "查看明细分类账"
        Me.btnAccountDetail.ToolTipText = "View detail list of current account"
        Me.btnAccountDetail.Visible = False
        '
        'btnHelpTip
        '
        Me.btnHelpTip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelpTip.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.btnHelpTip.Image = CType(resources.GetObject("btnHelpTip.Image"), System.Drawing.Image)
        Me.btnHelpTip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnHelpTip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelpTip.Name = "btnHelpTip"
        Me.btnHelpTip.Size = New System.Drawing.Size(23, 22)
        Me.btnHelpTip.Text = "？"
        Me.btnHelpTip.ToolTipText = "Help Tips"
        '
        'labelTitle
        '
        Me.labelTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelTitle.Location = New System.Drawing.Point(50, 32)
        Me.labelTitle.Name = "labelTitle"
        Me.labelTitle.Size = New System.Drawing.Size(537, 23)
        Me.labelTitle.TabIndex = 13
        Me.labelTitle.Text = "记账凭证"
        Me.labelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelJournalID
        '
        Me.labelJournalID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelJournalID.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelJournalID.Location = New System.Drawing.Point(389, 73)
        Me.labelJournalID.Name = "labelJournalID"
        Me.labelJournalID.Size = New System.Drawing.Size(103, 14)
        Me.labelJournalID.TabIndex = 20
        Me.labelJournalID.Text = "凭证号："
        Me.labelJournalID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'strDocMaker
        '
        Me.strDocMaker.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strDocMaker.BackColor = System.Drawing.Color.Lime
        Me.strDocMaker.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strDocMaker.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strDocMaker.Location = New System.Drawing.Point(158, 52)
        Me.strDocMaker.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.strDocMaker.Name = "strDocMaker"
        Me.strDocMaker.ReadOnly = True
        Me.strDocMaker.Size = New System.Drawing.Size(40, 16)
        Me.strDocMaker.TabIndex = 21
        Me.strDocMaker.TabStop = False
        Me.strDocMaker.Visible = False
        '
        'dgvAccountList
        '
        Me.dgvAccountList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAccountList.Location = New System.Drawing.Point(549, 49)
        Me.dgvAccountList.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvAccountList.Name = "dgvAccountList"
        Me.dgvAccountList.RowTemplate.Height = 18
        Me.dgvAccountList.Size = New System.Drawing.Size(34, 16)
        Me.dgvAccountList.TabIndex = 23
        Me.dgvAccountList.TabStop = False
        Me.dgvAccountList.Visible = False
        '
        'labelDate
        '
        Me.labelDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDate.Location = New System.Drawing.Point(3, 72)
        Me.labelDate.Name = "labelDate"
        Me.labelDate.Size = New System.Drawing.Size(78, 14)
        Me.labelDate.TabIndex = 33
        Me.labelDate.Text = "凭证日期："
        Me.labelDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelDocMaker
        '
        Me.labelDocMaker.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelDocMaker.BackColor = System.Drawing.Color.Lime
        Me.labelDocMaker.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDocMaker.Location = New System.Drawing.Point(104, 52)
        Me.labelDocMaker.Name = "labelDocMaker"
        Me.labelDocMaker.Size = New System.Drawing.Size(49, 16)
        Me.labelDocMaker.TabIndex = 38
        Me.labelDocMaker.Text = "制单人："
        Me.labelDocMaker.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelDocMaker.Visible = False
        '
        'labelRemark
        '
        Me.labelRemark.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelRemark.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(3, 435)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.Size = New System.Drawing.Size(49, 15)
        Me.labelRemark.TabIndex = 37
        Me.labelRemark.Text = "备注："
        Me.labelRemark.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnInputDate
        '
        Me.btnInputDate.Location = New System.Drawing.Point(177, 69)
        Me.btnInputDate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnInputDate.Name = "btnInputDate"
        Me.btnInputDate.Size = New System.Drawing.Size(21, 20)
        Me.btnInputDate.TabIndex = 1
        Me.btnInputDate.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnInputDate, "输入日期")
        Me.btnInputDate.UseVisualStyleBackColor = True
        '
        'fCloseForwardProfit
        '
        Me.fCloseForwardProfit.AutoSize = True
        Me.fCloseForwardProfit.BackColor = System.Drawing.Color.Lime
        Me.fCloseForwardProfit.Location = New System.Drawing.Point(98, 32)
        Me.fCloseForwardProfit.Name = "fCloseForwardProfit"
        Me.fCloseForwardProfit.Size = New System.Drawing.Size(159, 18)
        Me.fCloseForwardProfit.TabIndex = 42
        Me.fCloseForwardProfit.Text = "结转损益类(成本、收益)"
        Me.fCloseForwardProfit.UseVisualStyleBackColor = False
        Me.fCloseForwardProfit.Visible = False
        '
        'labelAttachVoucherNumber_header
        '
        Me.labelAttachVoucherNumber_header.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAttachVoucherNumber_header.Location = New System.Drawing.Point(204, 72)
        Me.labelAttachVoucherNumber_header.Name = "labelAttachVoucherNumber_header"
        Me.labelAttachVoucherNumber_header.Size = New System.Drawing.Size(126, 14)
        Me.labelAttachVoucherNumber_header.TabIndex = 53
        Me.labelAttachVoucherNumber_header.Text = "附凭证：      张"
        Me.labelAttachVoucherNumber_header.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgvDigest
        '
        Me.dgvDigest.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDigest.Location = New System.Drawing.Point(549, 31)
        Me.dgvDigest.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvDigest.Name = "dgvDigest"
        Me.dgvDigest.RowTemplate.Height = 18
        Me.dgvDigest.Size = New System.Drawing.Size(34, 16)
        Me.dgvDigest.TabIndex = 55
        Me.dgvDigest.TabStop = False
        Me.dgvDigest.Visible = False
        '
        'btnFindAccountID
        '
        Me.btnFindAccountID.BackColor = System.Drawing.Color.AliceBlue
        Me.btnFindAccountID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFindAccountID.Location = New System.Drawing.Point(521, 32)
        Me.btnFindAccountID.Name = "btnFindAccountID"
        Me.btnFindAccountID.Size = New System.Drawing.Size(22, 22)
        Me.btnFindAccountID.TabIndex = 57
        Me.btnFindAccountID.UseVisualStyleBackColor = False
        '
        'panelError
        '
        Me.panelError.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelError.Controls.Add(Me.labelError4)
        Me.panelError.Controls.Add(Me.labelError1)
        Me.panelError.Controls.Add(Me.labelError3)
        Me.panelError.Controls.Add(Me.labelError2)
        Me.panelError.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelError.Location = New System.Drawing.Point(0, 455)
        Me.panelError.Name = "panelError"
        Me.panelError.Size = New System.Drawing.Size(745, 31)
        Me.panelError.TabIndex = 59
        '
        'labelError4
        '
        Me.labelError4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelError4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelError4.ForeColor = System.Drawing.Color.DimGray
        Me.labelError4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelError4.Location = New System.Drawing.Point(383, 15)
        Me.labelError4.Name = "labelError4"
        Me.labelError4.Size = New System.Drawing.Size(238, 12)
        Me.labelError4.TabIndex = 3
        Me.labelError4.Text = "提示：任意点击到此处，关闭提示栏。"
        '
        'labelError1
        '
        Me.labelError1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelError1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelError1.ForeColor = System.Drawing.Color.DimGray
        Me.labelError1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelError1.Location = New System.Drawing.Point(5, 2)
        Me.labelError1.Name = "labelError1"
        Me.labelError1.Size = New System.Drawing.Size(241, 12)
        Me.labelError1.TabIndex = 0
        Me.labelError1.Text = "提示：借贷合计不相等，请检查！"
        '
        'labelError3
        '
        Me.labelError3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelError3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelError3.ForeColor = System.Drawing.Color.DimGray
        Me.labelError3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelError3.Location = New System.Drawing.Point(383, 2)
        Me.labelError3.Name = "labelError3"
        Me.labelError3.Size = New System.Drawing.Size(238, 12)
        Me.labelError3.TabIndex = 2
        Me.labelError3.Text = "提示：必须输入所有栏位。"
        '
        'labelError2
        '
        Me.labelError2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelError2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelError2.ForeColor = System.Drawing.Color.DimGray
        Me.labelError2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelError2.Location = New System.Drawing.Point(5, 15)
        Me.labelError2.Name = "labelError2"
        Me.labelError2.Size = New System.Drawing.Size(241, 12)
        Me.labelError2.TabIndex = 1
        Me.labelError2.Text = "提示：不完整的分录，请检查！"
        '
        'intAttachVoucherNumber_footer
        '
        Me.intAttachVoucherNumber_footer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.intAttachVoucherNumber_footer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.intAttachVoucherNumber_footer.Location = New System.Drawing.Point(159, 411)
        Me.intAttachVoucherNumber_footer.Multiline = True
        Me.intAttachVoucherNumber_footer.Name = "intAttachVoucherNumber_footer"
        Me.intAttachVoucherNumber_footer.ReadOnly = True
        Me.intAttachVoucherNumber_footer.Size = New System.Drawing.Size(51, 19)
        Me.intAttachVoucherNumber_footer.TabIndex = 54
        Me.intAttachVoucherNumber_footer.TabStop = False
        Me.intAttachVoucherNumber_footer.Text = "0"
        Me.intAttachVoucherNumber_footer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.intAttachVoucherNumber_footer, "此行数据不打印")
        Me.intAttachVoucherNumber_footer.WordWrap = False
        '
        'txtRightBox
        '
        Me.txtRightBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtRightBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRightBox.Location = New System.Drawing.Point(504, 411)
        Me.txtRightBox.Multiline = True
        Me.txtRightBox.Name = "txtRightBox"
        Me.txtRightBox.ReadOnly = True
        Me.txtRightBox.Size = New System.Drawing.Size(25, 19)
        Me.txtRightBox.TabIndex = 52
        Me.txtRightBox.TabStop = False
        Me.txtRightBox.WordWrap = False
        '
        'txtCreditSum
        '
        Me.txtCreditSum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtCreditSum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCreditSum.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCreditSum.Location = New System.Drawing.Point(406, 411)
        Me.txtCreditSum.Multiline = True
        Me.txtCreditSum.Name = "txtCreditSum"
        Me.txtCreditSum.ReadOnly = True
        Me.txtCreditSum.Size = New System.Drawing.Size(92, 19)
        Me.txtCreditSum.TabIndex = 51
        Me.txtCreditSum.TabStop = False
        Me.txtCreditSum.Text = "0.00"
        Me.txtCreditSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCreditSum.WordWrap = False
        '
        'txtDebitSum
        '
        Me.txtDebitSum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDebitSum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDebitSum.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDebitSum.Location = New System.Drawing.Point(328, 411)
        Me.txtDebitSum.Multiline = True
        Me.txtDebitSum.Name = "txtDebitSum"
        Me.txtDebitSum.ReadOnly = True
        Me.txtDebitSum.Size = New System.Drawing.Size(72, 19)
        Me.txtDebitSum.TabIndex = 50
        Me.txtDebitSum.TabStop = False
        Me.txtDebitSum.Text = "0.00"
        Me.txtDebitSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDebitSum.WordWrap = False
        '
        'labelSummary
        '
        Me.labelSummary.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelSummary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelSummary.Location = New System.Drawing.Point(216, 411)
        Me.labelSummary.Multiline = True
        Me.labelSummary.Name = "labelSummary"
        Me.labelSummary.ReadOnly = True
        Me.labelSummary.Size = New System.Drawing.Size(106, 19)
        Me.labelSummary.TabIndex = 49
        Me.labelSummary.TabStop = False
        Me.labelSummary.Text = "合    计："
        Me.labelSummary.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.labelSummary.WordWrap = False
        '
        'labelAttachVoucherNumber_footer
        '
        Me.labelAttachVoucherNumber_footer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelAttachVoucherNumber_footer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelAttachVoucherNumber_footer.Location = New System.Drawing.Point(2, 411)
        Me.labelAttachVoucherNumber_footer.Multiline = True
        Me.labelAttachVoucherNumber_footer.Name = "labelAttachVoucherNumber_footer"
        Me.labelAttachVoucherNumber_footer.ReadOnly = True
        Me.labelAttachVoucherNumber_footer.Size = New System.Drawing.Size(151, 19)
        Me.labelAttachVoucherNumber_footer.TabIndex = 48
        Me.labelAttachVoucherNumber_footer.TabStop = False
        Me.labelAttachVoucherNumber_footer.Text = "附凭证：       张"
        Me.labelAttachVoucherNumber_footer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.labelAttachVoucherNumber_footer.WordWrap = False
        '
        'dgvVoucherContent
        '
        Me.dgvVoucherContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvVoucherContent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVoucherContent.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.dgvVoucherContent.Location = New System.Drawing.Point(2, 93)
        Me.dgvVoucherContent.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvVoucherContent.Name = "dgvVoucherContent"
        Me.dgvVoucherContent.RowTemplate.Height = 23
        Me.dgvVoucherContent.Size = New System.Drawing.Size(585, 319)
        Me.dgvVoucherContent.TabIndex = 2
        '
        'dtmDate
        '
        Me.dtmDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtmDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtmDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtmDate.Location = New System.Drawing.Point(83, 69)
        Me.dtmDate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dtmDate.MaxLength = 20
        Me.dtmDate.Multiline = True
        Me.dtmDate.Name = "dtmDate"
        Me.dtmDate.Size = New System.Drawing.Size(93, 20)
        Me.dtmDate.TabIndex = 0
        Me.dtmDate.WordWrap = False
        '
        'panelExtraInfo
        '
        Me.panelExtraInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelExtraInfo.BackColor = System.Drawing.SystemColors.Control
        Me.panelExtraInfo.Controls.Add(Me.memory2Clear)
        Me.panelExtraInfo.Controls.Add(Me.memory2Load)
        Me.panelExtraInfo.Controls.Add(Me.memory2Save)
        Me.panelExtraInfo.Controls.Add(Me.memory1Clear)
        Me.panelExtraInfo.Controls.Add(Me.memory1Load)
        Me.panelExtraInfo.Controls.Add(Me.memory1Save)
        Me.panelExtraInfo.Controls.Add(Me.labelMemory)
        Me.panelExtraInfo.Controls.Add(Me.checkShowErrorNotice)
        Me.panelExtraInfo.Controls.Add(Me.checkAutoAppendNewDigest)
        Me.panelExtraInfo.Controls.Add(Me.checkShowDigestSelectList)
        Me.panelExtraInfo.Controls.Add(Me.strEmployeeID_desc)
        Me.panelExtraInfo.Controls.Add(Me.strCompanyID_desc)
        Me.panelExtraInfo.Controls.Add(Me.btnInputUserDefine2)
        Me.panelExtraInfo.Controls.Add(Me.btnInputUserDefine1)
        Me.panelExtraInfo.Controls.Add(Me.btnInputEmployeeID)
        Me.panelExtraInfo.Controls.Add(Me.btnInputDepartmentID)
        Me.panelExtraInfo.Controls.Add(Me.labelUnit)
        Me.panelExtraInfo.Controls.Add(Me.labelCurrency)
        Me.panelExtraInfo.Controls.Add(Me.btnInputCompanyID)
        Me.panelExtraInfo.Controls.Add(Me.strUserDefine2)
        Me.panelExtraInfo.Controls.Add(Me.strUserDefine1)
        Me.panelExtraInfo.Controls.Add(Me.strEmployeeID)
        Me.panelExtraInfo.Controls.Add(Me.strDepartmentID)
        Me.panelExtraInfo.Controls.Add(Me.strCompanyID)
        Me.panelExtraInfo.Controls.Add(Me.labelExtraInfo)
        Me.panelExtraInfo.Controls.Add(Me.labelUserDefine2)
        Me.panelExtraInfo.Controls.Add(Me.dblShowEnter)
        Me.panelExtraInfo.Controls.Add(Me.labelUserDefine1)
        Me.panelExtraInfo.Controls.Add(Me.labelQuantity)
        Me.panelExtraInfo.Controls.Add(Me.dblExchangeRate)
        Me.panelExtraInfo.Controls.Add(Me.labelEmployeeID)
        Me.panelExtraInfo.Controls.Add(Me.labelPrice)
        Me.panelExtraInfo.Controls.Add(Me.labelDepartmentID)
        Me.panelExtraInfo.Controls.Add(Me.labelExchangeRate)
        Me.panelExtraInfo.Controls.Add(Me.labelCompanyID)
        Me.panelExtraInfo.Controls.Add(Me.labelShowEnter)
        Me.panelExtraInfo.Controls.Add(Me.dblPrice)
        Me.panelExtraInfo.Controls.Add(Me.dblQuantity)
        Me.panelExtraInfo.Location = New System.Drawing.Point(589, 25)
        Me.panelExtraInfo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.panelExtraInfo.Name = "panelExtraInfo"
        Me.panelExtraInfo.Size = New System.Drawing.Size(155, 427)
        Me.panelExtraInfo.TabIndex = 32
        '
        'memory1Clear
        '
        Me.memory1Clear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.memory1Clear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.memory1Clear.Location = New System.Drawing.Point(37, 407)
        Me.memory1Clear.Margin = New System.Windows.Forms.Padding(0)
        Me.memory1Clear.Name = "memory1Clear"
        Me.memory1Clear.Size = New System.Drawing.Size(16, 16)
        Me.memory1Clear.TabIndex = 53
        '
        'memory1Load
        '
        Me.memory1Load.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.memory1Load.Cursor = System.Windows.Forms.Cursors.Hand
        Me.memory1Load.Location = New System.Drawing.Point(21, 407)
        Me.memory1Load.Margin = New System.Windows.Forms.Padding(0)
        Me.memory1Load.Name = "memory1Load"
        Me.memory1Load.Size = New System.Drawing.Size(16, 16)
        Me.memory1Load.TabIndex = 52
        '
        'memory1Save
        '
        Me.memory1Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.memory1Save.Cursor = System.Windows.Forms.Cursors.Hand
        Me.memory1Save.Location = New System.Drawing.Point(5, 407)
        Me.memory1Save.Margin = New System.Windows.Forms.Padding(0)
        Me.memory1Save.Name = "memory1Save"
        Me.memory1Save.Size = New System.Drawing.Size(16, 16)
        Me.memory1Save.TabIndex = 51
        '
        'labelMemory
        '
        Me.labelMemory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelMemory.BackColor = System.Drawing.Color.LightSeaGreen
        Me.labelMemory.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelMemory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelMemory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelMemory.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.labelMemory.Location = New System.Drawing.Point(2, 386)
        Me.labelMemory.Name = "labelMemory"
        Me.labelMemory.Size = New System.Drawing.Size(151, 19)
        Me.labelMemory.TabIndex = 50
        Me.labelMemory.Text = "记忆："
        Me.labelMemory.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.labelMemory, "Click to open a menu list, you can add, load, clear memory items as you want.")
        '
        'checkShowErrorNotice
        '
        Me.checkShowErrorNotice.AutoSize = True
        Me.checkShowErrorNotice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkShowErrorNotice.ForeColor = System.Drawing.Color.DimGray
        Me.checkShowErrorNotice.Location = New System.Drawing.Point(7, 47)
        Me.checkShowErrorNotice.Name = "checkShowErrorNotice"
        Me.checkShowErrorNotice.Size = New System.Drawing.Size(96, 16)
        Me.checkShowErrorNotice.TabIndex = 49
        Me.checkShowErrorNotice.TabStop = False
        Me.checkShowErrorNotice.Text = "显示提示条"
        Me.ToolTip1.SetToolTip(Me.checkShowErrorNotice, "Show/Hide user notice")
        Me.checkShowErrorNotice.UseVisualStyleBackColor = True
        '
        'checkAutoAppendNewDigest
        '
        Me.checkAutoAppendNewDigest.AutoSize = True
        Me.checkAutoAppendNewDigest.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkAutoAppendNewDigest.ForeColor = System.Drawing.Color.DimGray
        Me.checkAutoAppendNewDigest.Location = New System.Drawing.Point(7, 27)
        Me.checkAutoAppendNewDigest.Name = "checkAutoAppendNewDigest"
        Me.checkAutoAppendNewDigest.Size = New System.Drawing.Size(108, 16)
        Me.checkAutoAppendNewDigest.TabIndex = 48
        Me.checkAutoAppendNewDigest.TabStop = False
        Me.checkAutoAppendNewDigest.Text = "自动加入摘要"
        Me.ToolTip1.SetToolTip(Me.checkAutoAppendNewDigest, "Auto append new digest to digest list")
        Me.checkAutoAppendNewDigest.UseVisualStyleBackColor = True
        '
        'checkShowDigestSelectList
        '
        Me.checkShowDigestSelectList.AutoSize = True
        Me.checkShowDigestSelectList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkShowDigestSelectList.ForeColor = System.Drawing.Color.DimGray
        Me.checkShowDigestSelectList.Location = New System.Drawing.Point(7, 7)
        Me.checkShowDigestSelectList.Name = "checkShowDigestSelectList"
        Me.checkShowDigestSelectList.Size = New System.Drawing.Size(120, 16)
        Me.checkShowDigestSelectList.TabIndex = 47
        Me.checkShowDigestSelectList.TabStop = False
        Me.checkShowDigestSelectList.Text = "自动显示摘要组"
        Me.ToolTip1.SetToolTip(Me.checkShowDigestSelectList, "Show/Hide user notice")
        Me.checkShowDigestSelectList.UseVisualStyleBackColor = True
        '
        'strEmployeeID_desc
        '
        Me.strEmployeeID_desc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.strEmployeeID_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strEmployeeID_desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strEmployeeID_desc.Location = New System.Drawing.Point(65, 247)
        Me.strEmployeeID_desc.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.strEmployeeID_desc.Multiline = True
        Me.strEmployeeID_desc.Name = "strEmployeeID_desc"
        Me.strEmployeeID_desc.ReadOnly = True
        Me.strEmployeeID_desc.Size = New System.Drawing.Size(69, 18)
        Me.strEmployeeID_desc.TabIndex = 45
        Me.strEmployeeID_desc.TabStop = False
        Me.strEmployeeID_desc.WordWrap = False
        '
        'strCompanyID_desc
        '
        Me.strCompanyID_desc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.strCompanyID_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strCompanyID_desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strCompanyID_desc.Location = New System.Drawing.Point(65, 201)
        Me.strCompanyID_desc.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.strCompanyID_desc.Multiline = True
        Me.strCompanyID_desc.Name = "strCompanyID_desc"
        Me.strCompanyID_desc.ReadOnly = True
        Me.strCompanyID_desc.Size = New System.Drawing.Size(69, 18)
        Me.strCompanyID_desc.TabIndex = 44
        Me.strCompanyID_desc.TabStop = False
        Me.strCompanyID_desc.WordWrap = False
        '
        'btnInputUserDefine2
        '
        Me.btnInputUserDefine2.Location = New System.Drawing.Point(135, 332)
        Me.btnInputUserDefine2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnInputUserDefine2.Name = "btnInputUserDefine2"
        Me.btnInputUserDefine2.Size = New System.Drawing.Size(18, 18)
        Me.btnInputUserDefine2.TabIndex = 8
        Me.btnInputUserDefine2.TabStop = False
        Me.btnInputUserDefine2.UseVisualStyleBackColor = True
        '
        'btnInputUserDefine1
        '
        Me.btnInputUserDefine1.Location = New System.Drawing.Point(135, 291)
        Me.btnInputUserDefine1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnInputUserDefine1.Name = "btnInputUserDefine1"
        Me.btnInputUserDefine1.Size = New System.Drawing.Size(18, 18)
        Me.btnInputUserDefine1.TabIndex = 7
        Me.btnInputUserDefine1.TabStop = False
        Me.btnInputUserDefine1.UseVisualStyleBackColor = True
        '
        'btnInputEmployeeID
        '
        Me.btnInputEmployeeID.Location = New System.Drawing.Point(135, 247)
        Me.btnInputEmployeeID.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnInputEmployeeID.Name = "btnInputEmployeeID"
        Me.btnInputEmployeeID.Size = New System.Drawing.Size(18, 18)
        Me.btnInputEmployeeID.TabIndex = 6
        Me.btnInputEmployeeID.TabStop = False
        Me.btnInputEmployeeID.UseVisualStyleBackColor = True
        '
        'btnInputDepartmentID
        '
        Me.btnInputDepartmentID.Location = New System.Drawing.Point(135, 224)
        Me.btnInputDepartmentID.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnInputDepartmentID.Name = "btnInputDepartmentID"
        Me.btnInputDepartmentID.Size = New System.Drawing.Size(18, 18)
        Me.btnInputDepartmentID.TabIndex = 5
        Me.btnInputDepartmentID.TabStop = False
        Me.btnInputDepartmentID.UseVisualStyleBackColor = True
        '
        'labelUnit
        '
        Me.labelUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUnit.Location = New System.Drawing.Point(125, 94)
        Me.labelUnit.Name = "labelUnit"
        Me.labelUnit.Size = New System.Drawing.Size(27, 13)
        Me.labelUnit.TabIndex = 43
        Me.labelUnit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelCurrency
        '
        Me.labelCurrency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCurrency.Location = New System.Drawing.Point(125, 168)
        Me.labelCurrency.Name = "labelCurrency"
        Me.labelCurrency.Size = New System.Drawing.Size(27, 15)
        Me.labelCurrency.TabIndex = 42
        Me.labelCurrency.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnInputCompanyID
        '
        Me.btnInputCompanyID.Location = New System.Drawing.Point(135, 201)
        Me.btnInputCompanyID.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnInputCompanyID.Name = "btnInputCompanyID"
        Me.btnInputCompanyID.Size = New System.Drawing.Size(18, 18)
        Me.btnInputCompanyID.TabIndex = 4
        Me.btnInputCompanyID.TabStop = False
        Me.btnInputCompanyID.UseVisualStyleBackColor = True
        '
        'strUserDefine2
        '
        Me.strUserDefine2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.strUserDefine2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strUserDefine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strUserDefine2.Location = New System.Drawing.Point(7, 332)
        Me.strUserDefine2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.strUserDefine2.Multiline = True
        Me.strUserDefine2.Name = "strUserDefine2"
        Me.strUserDefine2.ReadOnly = True
        Me.strUserDefine2.Size = New System.Drawing.Size(127, 18)
        Me.strUserDefine2.TabIndex = 8
        Me.strUserDefine2.TabStop = False
        Me.strUserDefine2.WordWrap = False
        '
        'strUserDefine1
        '
        Me.strUserDefine1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.strUserDefine1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strUserDefine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strUserDefine1.Location = New System.Drawing.Point(7, 291)
        Me.strUserDefine1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.strUserDefine1.Multiline = True
        Me.strUserDefine1.Name = "strUserDefine1"
        Me.strUserDefine1.ReadOnly = True
        Me.strUserDefine1.Size = New System.Drawing.Size(127, 18)
        Me.strUserDefine1.TabIndex = 7
        Me.strUserDefine1.TabStop = False
        Me.strUserDefine1.WordWrap = False
        '
        'strEmployeeID
        '
        Me.strEmployeeID.BackColor = System.Drawing.Color.WhiteSmoke
        Me.strEmployeeID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strEmployeeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strEmployeeID.Location = New System.Drawing.Point(94, 313)
        Me.strEmployeeID.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.strEmployeeID.Multiline = True
        Me.strEmployeeID.Name = "strEmployeeID"
        Me.strEmployeeID.ReadOnly = True
        Me.strEmployeeID.Size = New System.Drawing.Size(42, 18)
        Me.strEmployeeID.TabIndex = 6
        Me.strEmployeeID.TabStop = False
        Me.strEmployeeID.Visible = False
        Me.strEmployeeID.WordWrap = False
        '
        'strDepartmentID
        '
        Me.strDepartmentID.BackColor = System.Drawing.Color.WhiteSmoke
        Me.strDepartmentID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strDepartmentID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strDepartmentID.Location = New System.Drawing.Point(65, 224)
        Me.strDepartmentID.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.strDepartmentID.Multiline = True
        Me.strDepartmentID.Name = "strDepartmentID"
        Me.strDepartmentID.ReadOnly = True
        Me.strDepartmentID.Size = New System.Drawing.Size(69, 18)
        Me.strDepartmentID.TabIndex = 5
        Me.strDepartmentID.TabStop = False
        Me.strDepartmentID.WordWrap = False
        '
        'strCompanyID
        '
        Me.strCompanyID.BackColor = System.Drawing.Color.WhiteSmoke
        Me.strCompanyID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strCompanyID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strCompanyID.Location = New System.Drawing.Point(94, 270)
        Me.strCompanyID.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.strCompanyID.Multiline = True
        Me.strCompanyID.Name = "strCompanyID"
        Me.strCompanyID.ReadOnly = True
        Me.strCompanyID.Size = New System.Drawing.Size(42, 18)
        Me.strCompanyID.TabIndex = 4
        Me.strCompanyID.TabStop = False
        Me.strCompanyID.Visible = False
        Me.strCompanyID.WordWrap = False
        '
        'labelExtraInfo
        '
        Me.labelExtraInfo.BackColor = System.Drawing.Color.LightSeaGreen
        Me.labelExtraInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelExtraInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelExtraInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelExtraInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.labelExtraInfo.Location = New System.Drawing.Point(2, 68)
        Me.labelExtraInfo.Name = "labelExtraInfo"
        Me.labelExtraInfo.Size = New System.Drawing.Size(151, 19)
        Me.labelExtraInfo.TabIndex = 2
        Me.labelExtraInfo.Text = "单击附加信息"
        Me.labelExtraInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.labelExtraInfo, "Click to hide extra input box.")
        '
        'labelUserDefine2
        '
        Me.labelUserDefine2.AutoSize = True
        Me.labelUserDefine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUserDefine2.Location = New System.Drawing.Point(5, 317)
        Me.labelUserDefine2.Name = "labelUserDefine2"
        Me.labelUserDefine2.Size = New System.Drawing.Size(83, 12)
        Me.labelUserDefine2.TabIndex = 17
        Me.labelUserDefine2.Text = "自定义辅助项2"
        Me.labelUserDefine2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dblShowEnter
        '
        Me.dblShowEnter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.dblShowEnter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblShowEnter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblShowEnter.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dblShowEnter.Location = New System.Drawing.Point(65, 167)
        Me.dblShowEnter.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dblShowEnter.MaxLength = 15
        Me.dblShowEnter.Multiline = True
        Me.dblShowEnter.Name = "dblShowEnter"
        Me.dblShowEnter.Size = New System.Drawing.Size(58, 18)
        Me.dblShowEnter.TabIndex = 3
        Me.dblShowEnter.WordWrap = False
        '
        'labelUserDefine1
        '
        Me.labelUserDefine1.AutoSize = True
        Me.labelUserDefine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUserDefine1.Location = New System.Drawing.Point(5, 276)
        Me.labelUserDefine1.Name = "labelUserDefine1"
        Me.labelUserDefine1.Size = New System.Drawing.Size(83, 12)
        Me.labelUserDefine1.TabIndex = 16
        Me.labelUserDefine1.Text = "自定义辅助项1"
        Me.labelUserDefine1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelQuantity
        '
        Me.labelQuantity.AutoSize = True
        Me.labelQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelQuantity.Location = New System.Drawing.Point(4, 95)
        Me.labelQuantity.Name = "labelQuantity"
        Me.labelQuantity.Size = New System.Drawing.Size(41, 12)
        Me.labelQuantity.TabIndex = 8
        Me.labelQuantity.Text = "数量："
        Me.labelQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dblExchangeRate
        '
        Me.dblExchangeRate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.dblExchangeRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblExchangeRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblExchangeRate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dblExchangeRate.Location = New System.Drawing.Point(65, 145)
        Me.dblExchangeRate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dblExchangeRate.MaxLength = 15
        Me.dblExchangeRate.Multiline = True
        Me.dblExchangeRate.Name = "dblExchangeRate"
        Me.dblExchangeRate.Size = New System.Drawing.Size(86, 18)
        Me.dblExchangeRate.TabIndex = 2
        Me.dblExchangeRate.WordWrap = False
        '
        'labelEmployeeID
        '
        Me.labelEmployeeID.AutoSize = True
        Me.labelEmployeeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelEmployeeID.Location = New System.Drawing.Point(5, 251)
        Me.labelEmployeeID.Name = "labelEmployeeID"
        Me.labelEmployeeID.Size = New System.Drawing.Size(47, 12)
        Me.labelEmployeeID.TabIndex = 15
        Me.labelEmployeeID.Text = "员工："
        Me.labelEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelPrice
        '
        Me.labelPrice.AutoSize = True
        Me.labelPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelPrice.Location = New System.Drawing.Point(4, 117)
        Me.labelPrice.Name = "labelPrice"
        Me.labelPrice.Size = New System.Drawing.Size(41, 12)
        Me.labelPrice.TabIndex = 10
        Me.labelPrice.Text = "单价："
        Me.labelPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelDepartmentID
        '
        Me.labelDepartmentID.AutoSize = True
        Me.labelDepartmentID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDepartmentID.Location = New System.Drawing.Point(5, 227)
        Me.labelDepartmentID.Name = "labelDepartmentID"
        Me.labelDepartmentID.Size = New System.Drawing.Size(47, 12)
        Me.labelDepartmentID.TabIndex = 14
        Me.labelDepartmentID.Text = "部门："
        Me.labelDepartmentID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelExchangeRate
        '
        Me.labelExchangeRate.AutoSize = True
        Me.labelExchangeRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelExchangeRate.Location = New System.Drawing.Point(5, 149)
        Me.labelExchangeRate.Name = "labelExchangeRate"
        Me.labelExchangeRate.Size = New System.Drawing.Size(65, 12)
        Me.labelExchangeRate.TabIndex = 11
        Me.labelExchangeRate.Text = "汇率："
        Me.labelExchangeRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelCompanyID
        '
        Me.labelCompanyID.AutoSize = True
        Me.labelCompanyID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCompanyID.Location = New System.Drawing.Point(5, 204)
        Me.labelCompanyID.Name = "labelCompanyID"
        Me.labelCompanyID.Size = New System.Drawing.Size(65, 12)
        Me.labelCompanyID.TabIndex = 13
        Me.labelCompanyID.Text = "往来单位："
        Me.labelCompanyID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelShowEnter
        '
        Me.labelShowEnter.AutoSize = True
        Me.labelShowEnter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelShowEnter.Location = New System.Drawing.Point(5, 171)
        Me.labelShowEnter.Name = "labelShowEnter"
        Me.labelShowEnter.Size = New System.Drawing.Size(65, 12)
        Me.labelShowEnter.TabIndex = 12
        Me.labelShowEnter.Text = "外币原值："
        Me.labelShowEnter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dblPrice
        '
        Me.dblPrice.BackColor = System.Drawing.Color.WhiteSmoke
        Me.dblPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblPrice.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dblPrice.Location = New System.Drawing.Point(65, 113)
        Me.dblPrice.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dblPrice.MaxLength = 15
        Me.dblPrice.Multiline = True
        Me.dblPrice.Name = "dblPrice"
        Me.dblPrice.Size = New System.Drawing.Size(86, 18)
        Me.dblPrice.TabIndex = 1
        Me.dblPrice.WordWrap = False
        '
        'dblQuantity
        '
        Me.dblQuantity.BackColor = System.Drawing.Color.WhiteSmoke
        Me.dblQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblQuantity.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dblQuantity.Location = New System.Drawing.Point(65, 91)
        Me.dblQuantity.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dblQuantity.MaxLength = 15
        Me.dblQuantity.Multiline = True
        Me.dblQuantity.Name = "dblQuantity"
        Me.dblQuantity.Size = New System.Drawing.Size(58, 18)
        Me.dblQuantity.TabIndex = 0
        Me.dblQuantity.WordWrap = False
        '
        'strRemark
        '
        Me.strRemark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strRemark.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strRemark.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.strRemark.Location = New System.Drawing.Point(59, 433)
        Me.strRemark.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.strRemark.MaxLength = 75
        Me.strRemark.Multiline = True
        Me.strRemark.Name = "strRemark"
        Me.strRemark.Size = New System.Drawing.Size(528, 19)
        Me.strRemark.TabIndex = 4
        Me.strRemark.WordWrap = False
        '
        'strJournalID
        '
        Me.strJournalID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strJournalID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strJournalID.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strJournalID.Location = New System.Drawing.Point(492, 69)
        Me.strJournalID.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.strJournalID.MaxLength = 20
        Me.strJournalID.Multiline = True
        Me.strJournalID.Name = "strJournalID"
        Me.strJournalID.ReadOnly = True
        Me.strJournalID.Size = New System.Drawing.Size(95, 20)
        Me.strJournalID.TabIndex = 26
        Me.strJournalID.TabStop = False
        Me.ToolTip1.SetToolTip(Me.strJournalID, "凭证号由系统生成")
        Me.strJournalID.WordWrap = False
        '
        'intAttachVoucherNumber_header
        '
        Me.intAttachVoucherNumber_header.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.intAttachVoucherNumber_header.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.intAttachVoucherNumber_header.FormattingEnabled = True
        Me.intAttachVoucherNumber_header.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.intAttachVoucherNumber_header.ItemHeight = 12
        Me.intAttachVoucherNumber_header.Items.AddRange(New Object() {"99", "98", "97", "96", "95", "94", "93", "92"})
        Me.intAttachVoucherNumber_header.Location = New System.Drawing.Point(336, 69)
        Me.intAttachVoucherNumber_header.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.intAttachVoucherNumber_header.MaxLength = 3
        Me.intAttachVoucherNumber_header.Name = "intAttachVoucherNumber_header"
        Me.intAttachVoucherNumber_header.Size = New System.Drawing.Size(40, 20)
        Me.intAttachVoucherNumber_header.TabIndex = 3
        Me.intAttachVoucherNumber_header.TabStop = False
        Me.ToolTip1.SetToolTip(Me.intAttachVoucherNumber_header, "记录该单所附原始单证的张数，将打印在凭证的左下方。")
        '
        'memory2Clear
        '
        Me.memory2Clear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.memory2Clear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.memory2Clear.Location = New System.Drawing.Point(134, 407)
        Me.memory2Clear.Margin = New System.Windows.Forms.Padding(0)
        Me.memory2Clear.Name = "memory2Clear"
        Me.memory2Clear.Size = New System.Drawing.Size(16, 16)
        Me.memory2Clear.TabIndex = 56
        '
        'memory2Load
        '
        Me.memory2Load.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.memory2Load.Cursor = System.Windows.Forms.Cursors.Hand
        Me.memory2Load.Location = New System.Drawing.Point(118, 407)
        Me.memory2Load.Margin = New System.Windows.Forms.Padding(0)
        Me.memory2Load.Name = "memory2Load"
        Me.memory2Load.Size = New System.Drawing.Size(16, 16)
        Me.memory2Load.TabIndex = 55
        '
        'memory2Save
        '
        Me.memory2Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.memory2Save.Cursor = System.Windows.Forms.Cursors.Hand
        Me.memory2Save.Location = New System.Drawing.Point(102, 407)
        Me.memory2Save.Margin = New System.Windows.Forms.Padding(0)
        Me.memory2Save.Name = "memory2Save"
        Me.memory2Save.Size = New System.Drawing.Size(16, 16)
        Me.memory2Save.TabIndex = 54
        '
        'frmGLJournal_edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(745, 486)
        Me.Controls.Add(Me.panelError)
        Me.Controls.Add(Me.btnFindAccountID)
        Me.Controls.Add(Me.dgvDigest)
        Me.Controls.Add(Me.intAttachVoucherNumber_footer)
        Me.Controls.Add(Me.txtRightBox)
        Me.Controls.Add(Me.txtCreditSum)
        Me.Controls.Add(Me.txtDebitSum)
        Me.Controls.Add(Me.labelSummary)
        Me.Controls.Add(Me.labelAttachVoucherNumber_footer)
        Me.Controls.Add(Me.fCloseForwardProfit)
        Me.Controls.Add(Me.dgvVoucherContent)
        Me.Controls.Add(Me.btnInputDate)
        Me.Controls.Add(Me.labelDocMaker)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.dtmDate)
        Me.Controls.Add(Me.labelDate)
        Me.Controls.Add(Me.panelExtraInfo)
        Me.Controls.Add(Me.strRemark)
        Me.Controls.Add(Me.strJournalID)
        Me.Controls.Add(Me.strDocMaker)
        Me.Controls.Add(Me.dgvAccountList)
        Me.Controls.Add(Me.labelJournalID)
        Me.Controls.Add(Me.labelTitle)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.intAttachVoucherNumber_header)
        Me.Controls.Add(Me.labelAttachVoucherNumber_header)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLJournal_edit"
        Me.ShowInTaskbar = False
        Me.Text = "记账凭证 （F1-帮助 F3-删除 F4-查询 F7-报表 F9-保存 Esc-退出）"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvAccountList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDigest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelError.ResumeLayout(False)
        CType(Me.dgvVoucherContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelExtraInfo.ResumeLayout(False)
        Me.panelExtraInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
