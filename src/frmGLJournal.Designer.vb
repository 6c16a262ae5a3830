Partial Class frmGLJournal
    Inherits System.Windows.Forms.Form

    'NOTE: the Windows Form Designer requires the following procedure
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGLJournal))
        Me.labelTitle = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnNewVoucher = New System.Windows.Forms.ToolStripButton
        Me.btnDuplicate = New System.Windows.Forms.ToolStripButton
        Me.btnEditVoucher = New System.Windows.Forms.ToolStripButton
        Me.btnDeleteVoucher = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnAudit = New System.Windows.Forms.ToolStripButton
        Me.btnUnAudit = New System.Windows.Forms.ToolStripButton
        Me.btnPost = New System.Windows.Forms.ToolStripButton
        Me.btnUnPost = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnFilter = New System.Windows.Forms.ToolStripButton
        Me.btnPrint = New System.Windows.Forms.ToolStripSplitButton
        Me.btnLastPrintFormat = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_general = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_01 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_02 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_03 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_06 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_04 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_05 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_07 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_08 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_14 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_15 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_09 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_10 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_11 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_12 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_13 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_99 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_X1 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_general_onlydata = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_X1_onlydata = New System.Windows.Forms.ToolStripMenuItem
        Me.btnShowCodeBalance = New System.Windows.Forms.ToolStripButton
        Me.btnHelpTip = New System.Windows.Forms.ToolStripButton
        Me.labelTip = New System.Windows.Forms.ToolStripLabel
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.labelDate = New System.Windows.Forms.Label
        Me.labelJournalID = New System.Windows.Forms.Label
        Me.labelRemark = New System.Windows.Forms.Label
        Me.labelDocAuditor = New System.Windows.Forms.Label
        Me.labelDocPoster = New System.Windows.Forms.Label
        Me.labelDocMaker = New System.Windows.Forms.Label
        Me.dtmDate = New System.Windows.Forms.TextBox
        Me.strJournalID = New System.Windows.Forms.TextBox
        Me.strRemark = New System.Windows.Forms.TextBox
        Me.strDocMaker = New System.Windows.Forms.TextBox
        Me.strDocAuditor = New System.Windows.Forms.TextBox
        Me.strDocPoster = New System.Windows.Forms.TextBox
        Me.fCloseForwardProfit = New System.Windows.Forms.CheckBox
        Me.labelSplitter = New System.Windows.Forms.Label
        Me.panelWindowWidth = New System.Windows.Forms.Panel
        Me.CloseForwardPictureBox = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.txtRightBox = New SolleVik.Controls2.InputTextBox
        Me.txtCreditSum = New SolleVik.Controls2.InputTextBox
        Me.txtDebitSum = New SolleVik.Controls2.InputTextBox
        Me.intAttachVoucherNumber = New SolleVik.Controls2.InputTextBox
        Me.labelSummary = New SolleVik.Controls2.InputTextBox
        Me.labelAttachVoucherNumber = New SolleVik.Controls2.InputTextBox
        Me.panelExtraInfo = New SolleVik.Controls2.ExtraInfoPanel
        Me.checkPlaySaveSound = New System.Windows.Forms.CheckBox
        Me.labelRowHeight = New System.Windows.Forms.Label
        Me.nudRowHeight = New System.Windows.Forms.NumericUpDown
        Me.cbShowNumberLine = New System.Windows.Forms.CheckBox
        Me.strEmployeeID_desc = New SolleVik.Controls2.InputTextBox
        Me.strCompanyID_desc = New SolleVik.Controls2.InputTextBox
        Me.labelUnit = New System.Windows.Forms.Label
        Me.labelCurrency = New System.Windows.Forms.Label
        Me.strUserDefine2 = New SolleVik.Controls2.InputTextBox
        Me.strUserDefine1 = New SolleVik.Controls2.InputTextBox
        Me.strEmployeeID = New SolleVik.Controls2.InputTextBox
        Me.strDepartmentID = New SolleVik.Controls2.InputTextBox
        Me.strCompanyID = New SolleVik.Controls2.InputTextBox
        Me.dblShowEnter = New SolleVik.Controls2.InputTextBox
        Me.dblExchangeRate = New SolleVik.Controls2.InputTextBox
        Me.dblPrice = New SolleVik.Controls2.InputTextBox
        Me.dblQuantity = New SolleVik.Controls2.InputTextBox
        Me.btnDistributeCashFlow = New System.Windows.Forms.Button
        Me.labelUserDefine2 = New System.Windows.Forms.Label
        Me.labelExtraInfo = New System.Windows.Forms.Label
        Me.labelUserDefine1 = New System.Windows.Forms.Label
        Me.labelQuantity = New System.Windows.Forms.Label
        Me.labelEmployeeID = New System.Windows.Forms.Label
        Me.labelPrice = New System.Windows.Forms.Label
        Me.labelDepartmentID = New System.Windows.Forms.Label
        Me.labelExchangeRate = New System.Windows.Forms.Label
        Me.labelCompanyID = New System.Windows.Forms.Label
        Me.labelShowEnter = New System.Windows.Forms.Label
        Me.dgvVoucherContent = New SolleVik.KeyNavigationGrid
        Me.dgvVoucherList = New SolleVik.KeyNavigationGrid
        Me.ToolStrip1.SuspendLayout()
        CType(Me.CloseForwardPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelExtraInfo.SuspendLayout()
        CType(Me.nudRowHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvVoucherContent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvVoucherList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'labelTitle
        '
        Me.labelTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelTitle.Font = New System.Drawing.Font(StringTable.GetString(363308), 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelTitle.Location = New System.Drawing.Point(116, 32)
        Me.labelTitle.Name = StringTable.GetString(363316)
        Me.labelTitle.Size = New System.Drawing.Size(586, 28)
        Me.labelTitle.TabIndex = 1
        Me.labelTitle.Text = StringTable.GetString(363340)
        Me.labelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewVoucher, Me.btnDuplicate, Me.btnEditVoucher, Me.btnDeleteVoucher, Me.ToolStripSeparator1, Me.btnAudit, Me.btnUnAudit, Me.btnPost, Me.btnUnPost, Me.ToolStripSeparator2, Me.btnFilter, Me.btnPrint, Me.btnShowCodeBalance, Me.btnHelpTip, Me.labelTip})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = StringTable.GetString(363352)
        Me.ToolStrip1.Size = New System.Drawing.Size(863, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = StringTable.GetString(363376)
        '
        'btnNewVoucher
        '
        Me.btnNewVoucher.Font = New System.Drawing.Font(StringTable.GetString(363400), 10.0!)
        Me.btnNewVoucher.Image = CType(resources.GetObject(StringTable.GetString(363408)), System.Drawing.Image)
        Me.btnNewVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNewVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNewVoucher.Name = StringTable.GetString(363450)
        Me.btnNewVoucher.Size = New System.Drawing.Size(55, 22)
        Me.btnNewVoucher.Text = StringTable.GetString(363480)
        Me.btnNewVoucher.ToolTipText = StringTable.GetString(363488)
        '
        'btnDuplicate
        '
        Me.btnDuplicate.Font = New System.Drawing.Font(StringTable.GetString(363500), 10.0!)
        Me.btnDuplicate.Image = CType(resources.GetObject(StringTable.GetString(363508)), System.Drawing.Image)
        Me.btnDuplicate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDuplicate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDuplicate.Name = StringTable.GetString(363548)
        Me.btnDuplicate.Size = New System.Drawing.Size(55, 22)
        Me.btnDuplicate.Text = StringTable.GetString(363576)
        Me.btnDuplicate.ToolTipText = StringTable.GetString(363584)
        '
        'btnEditVoucher
        '
        Me.btnEditVoucher.Enabled = False
        Me.btnEditVoucher.Font = New System.Drawing.Font(StringTable.GetString(363618), 10.0!)
        Me.btnEditVoucher.Image = CType(resources.GetObject(StringTable.GetString(363626)), System.Drawing.Image)
        Me.btnEditVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnEditVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEditVoucher.Name = StringTable.GetString(363670)
        Me.btnEditVoucher.Size = New System.Drawing.Size(55, 22)
        Me.btnEditVoucher.Text = StringTable.GetString(363702)
        Me.btnEditVoucher.ToolTipText = StringTable.GetString(363710)
        '
        'btnDeleteVoucher
        '
        Me.btnDeleteVoucher.Enabled = False
        Me.btnDeleteVoucher.Font = New System.Drawing.Font(StringTable.GetString(363756), 10.0!)
        Me.btnDeleteVoucher.Image = CType(resources.GetObject(StringTable.GetString(363764)), System.Drawing.Image)
        Me.btnDeleteVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDeleteVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteVoucher.Name = StringTable.GetString(363812)
        Me.btnDeleteVoucher.Size = New System.Drawing.Size(55, 22)
        Me.btnDeleteVoucher.Text = StringTable.GetString(363848)
        Me.btnDeleteVoucher.ToolTipText = StringTable.GetString(363856)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.ToolStripSeparator1.Name = StringTable.GetString(363902)
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnAudit
        '
        Me.btnAudit.BackColor = System.Drawing.SystemColors.Control
        Me.btnAudit.Enabled = False
        Me.btnAudit.Font = New System.Drawing.Font(StringTable.GetString(363944), 10.0!)
        Me.btnAudit.Image = CType(resources.GetObject(StringTable.GetString(363952)), System.Drawing.Image)
        Me.btnAudit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnAudit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAudit.Name = StringTable.GetString(363984)
        Me.btnAudit.Size = New System.Drawing.Size(55, 22)
        Me.btnAudit.Text = StringTable.GetString(364004)
        Me.btnAudit.ToolTipText = StringTable.GetString(364012)
        '
        'btnUnAudit
        '
        Me.btnUnAudit.BackColor = System.Drawing.SystemColors.Control
        Me.btnUnAudit.Enabled = False
        Me.btnUnAudit.Font = New System.Drawing.Font(StringTable.GetString(364028), 10.0!)
        Me.btnUnAudit.Image = CType(resources.GetObject(StringTable.GetString(364036)), System.Drawing.Image)
        Me.btnUnAudit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnUnAudit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnAudit.Name = StringTable.GetString(364072)
        Me.btnUnAudit.Size = New System.Drawing.Size(69, 22)
        Me.btnUnAudit.Text = StringTable.GetString(364096)
        Me.btnUnAudit.ToolTipText = StringTable.GetString(364106)
        '
        'btnPost
        '
        Me.btnPost.BackColor = System.Drawing.SystemColors.Control
        Me.btnPost.Enabled = False
        Me.btnPost.Font = New System.Drawing.Font(StringTable.GetString(364126), 10.0!)
        Me.btnPost.Image = CType(resources.GetObject(StringTable.GetString(364134)), System.Drawing.Image)
        Me.btnPost.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPost.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPost.Name = StringTable.GetString(364164)
        Me.btnPost.Size = New System.Drawing.Size(55, 22)
        Me.btnPost.Text = StringTable.GetString(364182)
        Me.btnPost.ToolTipText = StringTable.GetString(364190)
        '
        'btnUnPost
        '
        Me.btnUnPost.BackColor = System.Drawing.SystemColors.Control
        Me.btnUnPost.Enabled = False
        Me.btnUnPost.Font = New System.Drawing.Font(StringTable.GetString(364206), 10.0!)
        Me.btnUnPost.Image = CType(resources.GetObject(StringTable.GetString(364214)), System.Drawing.Image)
        Me.btnUnPost.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnUnPost.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnPost.Name = StringTable.GetString(364248)
        Me.btnUnPost.Size = New System.Drawing.Size(69, 22)
        Me.btnUnPost.Text = StringTable.GetString(364270)
        Me.btnUnPost.ToolTipText = StringTable.GetString(364280)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.ToolStripSeparator2.Name = StringTable.GetString(364300)
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnFilter
        '
        Me.btnFilter.Font = New System.Drawing.Font(StringTable.GetString(364342), 10.0!)
        Me.btnFilter.Image = CType(resources.GetObject(StringTable.GetString(364350)), System.Drawing.Image)
        Me.btnFilter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFilter.Name = StringTable.GetString(364384)
        Me.btnFilter.Size = New System.Drawing.Size(55, 22)
        Me.btnFilter.Text = StringTable.GetString(364406)
        Me.btnFilter.ToolTipText = StringTable.GetString(364414)
        '
        'btnPrint
        '
        Me.btnPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnLastPrintFormat, Me.btnPrint_general, Me.btnPrint_more, Me.btnPrint_X1, Me.btnPrint_general_onlydata, Me.btnPrint_X1_onlydata})
        Me.btnPrint.Enabled = False
        Me.btnPrint.Font = New System.Drawing.Font(StringTable.GetString(364440), 10.0!)
        Me.btnPrint.Image = CType(resources.GetObject(StringTable.GetString(364448)), System.Drawing.Image)
        Me.btnPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = StringTable.GetString(364480)
        Me.btnPrint.Size = New System.Drawing.Size(67, 22)
        Me.btnPrint.Text = StringTable.GetString(364500)
        Me.btnPrint.ToolTipText = StringTable.GetString(364508)
        '
        'btnLastPrintFormat
        '
        Me.btnLastPrintFormat.Font = New System.Drawing.Font(StringTable.GetString(364536), 9.0!)
        Me.btnLastPrintFormat.ForeColor = System.Drawing.Color.Blue
        Me.btnLastPrintFormat.Name = StringTable.GetString(364544)
        Me.btnLastPrintFormat.Size = New System.Drawing.Size(186, 22)
        Me.btnLastPrintFormat.Text = StringTable.GetString(364584)
        Me.btnLastPrintFormat.Visible = False
        '
        'btnPrint_general
        '
        Me.btnPrint_general.Font = New System.Drawing.Font(StringTable.GetString(364600), 9.0!)
        Me.btnPrint_general.Name = StringTable.GetString(364608)
        Me.btnPrint_general.Size = New System.Drawing.Size(186, 22)
        Me.btnPrint_general.Text = StringTable.GetString(364644)
        '
        'btnPrint_more
        '
        Me.btnPrint_more.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPrint_more_01, Me.btnPrint_more_02, Me.btnPrint_more_03, Me.btnPrint_more_06, Me.btnPrint_more_04, Me.btnPrint_more_05, Me.btnPrint_more_07, Me.btnPrint_more_08, Me.btnPrint_more_14, Me.btnPrint_more_15, Me.btnPrint_more_09, Me.btnPrint_more_10, Me.btnPrint_more_11, Me.btnPrint_more_12, Me.btnPrint_more_13, Me.btnPrint_more_99})
        Me.btnPrint_more.Font = New System.Drawing.Font(StringTable.GetString(364656), 9.0!)
        Me.btnPrint_more.Name = StringTable.GetString(364664)
        Me.btnPrint_more.Size = New System.Drawing.Size(186, 22)
        Me.btnPrint_more.Text = StringTable.GetString(364694)
        '
        'btnPrint_more_01
        '
        Me.btnPrint_more_01.Name = StringTable.GetString(364710)
        Me.btnPrint_more_01.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_01.Text = StringTable.GetString(364746)
        '
        'btnPrint_more_02
        '
        Me.btnPrint_more_02.Name = StringTable.GetString(364766)
        Me.btnPrint_more_02.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_02.Text = StringTable.GetString(364802)
        '
        'btnPrint_more_03
        '
        Me.btnPrint_more_03.Name = StringTable.GetString(364822)
        Me.btnPrint_more_03.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_03.Text = StringTable.GetString(364858)
        '
        'btnPrint_more_06
        '
        Me.btnPrint_more_06.Name = StringTable.GetString(364872)
        Me.btnPrint_more_06.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_06.Text = StringTable.GetString(364908)
        '
        'btnPrint_more_04
        '
        Me.btnPrint_more_04.Name = StringTable.GetString(364934)
        Me.btnPrint_more_04.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_04.Text = StringTable.GetString(364970)
        '
        'btnPrint_more_05
        '
        Me.btnPrint_more_05.Name = StringTable.GetString(364992)
        Me.btnPrint_more_05.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_05.Text = StringTable.GetString(365028)
        '
        'btnPrint_more_07
        '
        Me.btnPrint_more_07.Name = StringTable.GetString(365050)
        Me.btnPrint_more_07.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_07.Text = StringTable.GetString(365086)
        '
        'btnPrint_more_08
        '
        Me.btnPrint_more_08.Name = StringTable.GetString(365108)
        Me.btnPrint_more_08.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_08.Text = StringTable.GetString(365144)
        '
        'btnPrint_more_14
        '
        Me.btnPrint_more_14.Name = StringTable.GetString(365166)
        Me.btnPrint_more_14.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_14.Text = StringTable.GetString(365202)
        '
        'btnPrint_more_15
        '
        Me.btnPrint_more_15.Name = StringTable.GetString(365236)
        Me.btnPrint_more_15.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_15.Text = StringTable.GetString(365272)
        '
        'btnPrint_more_09
        '
        Me.btnPrint_more_09.Name = StringTable.GetString(365302)
        Me.btnPrint_more_09.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_09.Text = StringTable.GetString(365338)
        '
        'btnPrint_more_10
        '
        Me.btnPrint_more_10.Name = StringTable.GetString(365368)
        Me.btnPrint_more_10.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_10.Text = StringTable.GetString(365404)
        '
        'btnPrint_more_11
        '
        Me.btnPrint_more_11.Name = StringTable.GetString(365434)
        Me.btnPrint_more_11.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_11.Text = StringTable.GetString(365470)
        '
        'btnPrint_more_12
        '
        Me.btnPrint_more_12.Name = StringTable.GetString(365486)
        Me.btnPrint_more_12.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_12.Text = StringTable.GetString(365522)
        '
        'btnPrint_more_13
        '
        Me.btnPrint_more_13.Name = StringTable.GetString(365532)
        Me.btnPrint_more_13.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_13.Text = StringTable.GetString(365568)
        '
        'btnPrint_more_99
        '
        Me.btnPrint_more_99.Name = StringTable.GetString(365578)
        Me.btnPrint_more_99.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_99.Text = StringTable.GetString(365614)
        '
        'btnPrint_X1
        '
        Me.btnPrint_X1.Font = New System.Drawing.Font(StringTable.GetString(365642), 9.0!)
        Me.btnPrint_X1.Name = StringTable.GetString(365650)
        Me.btnPrint_X1.Size = New System.Drawing.Size(186, 22)
        Me.btnPrint_X1.Text = StringTable.GetString(365676)
        '
        'btnPrint_general_onlydata
        '
        Me.btnPrint_general_onlydata.Font = New System.Drawing.Font(StringTable.GetString(365692), 9.0!)
        Me.btnPrint_general_onlydata.Name = StringTable.GetString(365700)
        Me.btnPrint_general_onlydata.Size = New System.Drawing.Size(186, 22)
        Me.btnPrint_general_onlydata.Text = StringTable.GetString(365754)
        '
        'btnPrint_X1_onlydata
        '
        Me.btnPrint_X1_onlydata.Font = New System.Drawing.Font(StringTable.GetString(365776), 9.0!)
        Me.btnPrint_X1_onlydata.Name = StringTable.GetString(365784)
        Me.btnPrint_X1_onlydata.Size = New System.Drawing.Size(186, 22)
        Me.btnPrint_X1_onlydata.Text = StringTable.GetString(365828)
        '
        'btnShowCodeBalance
        '
        Me.btnShowCodeBalance.Font = New System.Drawing.Font(StringTable.GetString(365854), 10.0!)
        Me.btnShowCodeBalance.Image = CType(resources.GetObject(StringTable.GetString(365862)), System.Drawing.Image)
        Me.btnShowCodeBalance.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnShowCodeBalance.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShowCodeBalance.Name = StringTable.GetString(365914)
        Me.btnShowCodeBalance.Size = New System.Drawing.Size(111, 22)
        Me.btnShowCodeBalance.Text = StringTable.GetString(365954)
        Me.btnShowCodeBalance.ToolTipText = StringTable.GetString(365970)
        Me.btnShowCodeBalance.Visible = False
        '
        'btnHelpTip
        '
        Me.btnHelpTip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelpTip.Font = New System.Drawing.Font(StringTable.GetString(365986), 10.0!)
        Me.btnHelpTip.Image = CType(resources.GetObject(StringTable.GetString(365994)), System.Drawing.Image)
        Me.btnHelpTip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnHelpTip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelpTip.Name = StringTable.GetString(366030)
        Me.btnHelpTip.Size = New System.Drawing.Size(23, 22)
        Me.btnHelpTip.Text = StringTable.GetString(366054)
        Me.btnHelpTip.ToolTipText = StringTable.GetString(366062)
        '
        'labelTip
        '
        Me.labelTip.ForeColor = System.Drawing.Color.DimGray
        Me.labelTip.Name = StringTable.GetString(366084)
        Me.labelTip.Size = New System.Drawing.Size(293, 12)
        Me.labelTip.Text = StringTable.GetString(366104)
        Me.labelTip.ToolTipText = StringTable.GetString(366158)
        Me.labelTip.Visible = False
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = StringTable.GetString(366210)
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'labelDate
        '
        Me.labelDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelDate.Font = New System.Drawing.Font(StringTable.GetString(366242), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDate.Location = New System.Drawing.Point(123, 78)
        Me.labelDate.Name = StringTable.GetString(366250)
        Me.labelDate.Size = New System.Drawing.Size(80, 14)
        Me.labelDate.TabIndex = 24
        Me.labelDate.Text = StringTable.GetString(366272)
        Me.labelDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelJournalID
        '
        Me.labelJournalID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelJournalID.Font = New System.Drawing.Font(StringTable.GetString(366286), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelJournalID.Location = New System.Drawing.Point(497, 78)
        Me.labelJournalID.Name = StringTable.GetString(366294)
        Me.labelJournalID.Size = New System.Drawing.Size(107, 14)
        Me.labelJournalID.TabIndex = 25
        Me.labelJournalID.Text = StringTable.GetString(366326)
        Me.labelJournalID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelRemark
        '
        Me.labelRemark.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelRemark.Font = New System.Drawing.Font(StringTable.GetString(366350), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(124, 434)
        Me.labelRemark.Name = StringTable.GetString(366358)
        Me.labelRemark.Size = New System.Drawing.Size(56, 14)
        Me.labelRemark.TabIndex = 27
        Me.labelRemark.Text = StringTable.GetString(366384)
        Me.labelRemark.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelDocAuditor
        '
        Me.labelDocAuditor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelDocAuditor.Font = New System.Drawing.Font(StringTable.GetString(366402), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDocAuditor.Location = New System.Drawing.Point(319, 457)
        Me.labelDocAuditor.Name = StringTable.GetString(366410)
        Me.labelDocAuditor.Size = New System.Drawing.Size(66, 14)
        Me.labelDocAuditor.TabIndex = 30
        Me.labelDocAuditor.Text = StringTable.GetString(366444)
        Me.labelDocAuditor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelDocPoster
        '
        Me.labelDocPoster.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelDocPoster.Font = New System.Drawing.Font(StringTable.GetString(366464), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDocPoster.Location = New System.Drawing.Point(521, 457)
        Me.labelDocPoster.Name = StringTable.GetString(366472)
        Me.labelDocPoster.Size = New System.Drawing.Size(56, 14)
        Me.labelDocPoster.TabIndex = 29
        Me.labelDocPoster.Text = StringTable.GetString(366504)
        Me.labelDocPoster.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelDocMaker
        '
        Me.labelDocMaker.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelDocMaker.Font = New System.Drawing.Font(StringTable.GetString(366522), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDocMaker.Location = New System.Drawing.Point(124, 457)
        Me.labelDocMaker.Name = StringTable.GetString(366530)
        Me.labelDocMaker.Size = New System.Drawing.Size(56, 14)
        Me.labelDocMaker.TabIndex = 28
        Me.labelDocMaker.Text = StringTable.GetString(366560)
        Me.labelDocMaker.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtmDate
        '
        Me.dtmDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtmDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtmDate.Font = New System.Drawing.Font(StringTable.GetString(366576), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtmDate.Location = New System.Drawing.Point(205, 77)
        Me.dtmDate.Multiline = True
        Me.dtmDate.Name = StringTable.GetString(366584)
        Me.dtmDate.ReadOnly = True
        Me.dtmDate.Size = New System.Drawing.Size(111, 16)
        Me.dtmDate.TabIndex = 33
        Me.dtmDate.WordWrap = False
        '
        'strJournalID
        '
        Me.strJournalID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strJournalID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strJournalID.Font = New System.Drawing.Font(StringTable.GetString(366602), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strJournalID.Location = New System.Drawing.Point(607, 77)
        Me.strJournalID.Multiline = True
        Me.strJournalID.Name = StringTable.GetString(366610)
        Me.strJournalID.ReadOnly = True
        Me.strJournalID.Size = New System.Drawing.Size(95, 16)
        Me.strJournalID.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.strJournalID, StringTable.GetString(366638))
        Me.strJournalID.WordWrap = False
        '
        'strRemark
        '
        Me.strRemark.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strRemark.Location = New System.Drawing.Point(183, 435)
        Me.strRemark.Multiline = True
        Me.strRemark.Name = StringTable.GetString(366686)
        Me.strRemark.ReadOnly = True
        Me.strRemark.Size = New System.Drawing.Size(494, 16)
        Me.strRemark.TabIndex = 37
        Me.strRemark.WordWrap = False
        '
        'strDocMaker
        '
        Me.strDocMaker.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strDocMaker.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strDocMaker.Location = New System.Drawing.Point(183, 458)
        Me.strDocMaker.Multiline = True
        Me.strDocMaker.Name = StringTable.GetString(366708)
        Me.strDocMaker.ReadOnly = True
        Me.strDocMaker.Size = New System.Drawing.Size(94, 16)
        Me.strDocMaker.TabIndex = 38
        Me.strDocMaker.WordWrap = False
        '
        'strDocAuditor
        '
        Me.strDocAuditor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strDocAuditor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strDocAuditor.Location = New System.Drawing.Point(388, 458)
        Me.strDocAuditor.Multiline = True
        Me.strDocAuditor.Name = StringTable.GetString(366734)
        Me.strDocAuditor.ReadOnly = True
        Me.strDocAuditor.Size = New System.Drawing.Size(101, 16)
        Me.strDocAuditor.TabIndex = 39
        Me.strDocAuditor.WordWrap = False
        '
        'strDocPoster
        '
        Me.strDocPoster.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strDocPoster.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strDocPoster.Location = New System.Drawing.Point(580, 458)
        Me.strDocPoster.Multiline = True
        Me.strDocPoster.Name = StringTable.GetString(366764)
        Me.strDocPoster.ReadOnly = True
        Me.strDocPoster.Size = New System.Drawing.Size(86, 16)
        Me.strDocPoster.TabIndex = 40
        Me.strDocPoster.WordWrap = False
        '
        'fCloseForwardProfit
        '
        Me.fCloseForwardProfit.AutoSize = True
        Me.fCloseForwardProfit.BackColor = System.Drawing.Color.Lime
        Me.fCloseForwardProfit.Location = New System.Drawing.Point(355, 77)
        Me.fCloseForwardProfit.Name = StringTable.GetString(366792)
        Me.fCloseForwardProfit.Size = New System.Drawing.Size(159, 18)
        Me.fCloseForwardProfit.TabIndex = 41
        Me.fCloseForwardProfit.Text = StringTable.GetString(366834)
        Me.fCloseForwardProfit.UseVisualStyleBackColor = False
        Me.fCloseForwardProfit.Visible = False
        '
        'labelSplitter
        '
        Me.labelSplitter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.labelSplitter.BackColor = System.Drawing.SystemColors.Control
        Me.labelSplitter.Location = New System.Drawing.Point(113, 26)
        Me.labelSplitter.Name = StringTable.GetString(366876)
        Me.labelSplitter.Size = New System.Drawing.Size(3, 449)
        Me.labelSplitter.TabIndex = 48
        '
        'panelWindowWidth
        '
        Me.panelWindowWidth.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelWindowWidth.Location = New System.Drawing.Point(0, 476)
        Me.panelWindowWidth.Name = StringTable.GetString(366906)
        Me.panelWindowWidth.Size = New System.Drawing.Size(863, 0)
        Me.panelWindowWidth.TabIndex = 49
        '
        'CloseForwardPictureBox
        '
        Me.CloseForwardPictureBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseForwardPictureBox.BackColor = System.Drawing.SystemColors.Control
        Me.CloseForwardPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CloseForwardPictureBox.Location = New System.Drawing.Point(388, 64)
        Me.CloseForwardPictureBox.Name = StringTable.GetString(366942)
        Me.CloseForwardPictureBox.Size = New System.Drawing.Size(90, 30)
        Me.CloseForwardPictureBox.TabIndex = 50
        Me.CloseForwardPictureBox.TabStop = False
        Me.ToolTip1.SetToolTip(Me.CloseForwardPictureBox, StringTable.GetString(366956))
        '
        'txtRightBox
        '
        Me.txtRightBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRightBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRightBox.Location = New System.Drawing.Point(618, 404)
        Me.txtRightBox.Multiline = True
        Me.txtRightBox.Name = StringTable.GetString(366982)
        Me.txtRightBox.ReadOnly = True
        Me.txtRightBox.Size = New System.Drawing.Size(25, 18)
        Me.txtRightBox.TabIndex = 47
        Me.txtRightBox.TabStop = False
        Me.txtRightBox.WordWrap = False
        '
        'txtCreditSum
        '
        Me.txtCreditSum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCreditSum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCreditSum.Font = New System.Drawing.Font(StringTable.GetString(367008), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCreditSum.Location = New System.Drawing.Point(520, 404)
        Me.txtCreditSum.Multiline = True
        Me.txtCreditSum.Name = StringTable.GetString(367016)
        Me.txtCreditSum.ReadOnly = True
        Me.txtCreditSum.Size = New System.Drawing.Size(92, 18)
        Me.txtCreditSum.TabIndex = 46
        Me.txtCreditSum.TabStop = False
        Me.txtCreditSum.Text = StringTable.GetString(367044)
        Me.txtCreditSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCreditSum.WordWrap = False
        '
        'txtDebitSum
        '
        Me.txtDebitSum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDebitSum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDebitSum.Font = New System.Drawing.Font(StringTable.GetString(367050), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDebitSum.Location = New System.Drawing.Point(442, 404)
        Me.txtDebitSum.Multiline = True
        Me.txtDebitSum.Name = StringTable.GetString(367058)
        Me.txtDebitSum.ReadOnly = True
        Me.txtDebitSum.Size = New System.Drawing.Size(72, 18)
        Me.txtDebitSum.TabIndex = 45
        Me.txtDebitSum.TabStop = False
        Me.txtDebitSum.Text = StringTable.GetString(367084)
        Me.txtDebitSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDebitSum.WordWrap = False
        '
        'intAttachVoucherNumber
        '
        Me.intAttachVoucherNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.intAttachVoucherNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.intAttachVoucherNumber.Font = New System.Drawing.Font(StringTable.GetString(367090), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.intAttachVoucherNumber.Location = New System.Drawing.Point(289, 404)
        Me.intAttachVoucherNumber.Multiline = True
        Me.intAttachVoucherNumber.Name = StringTable.GetString(367098)
        Me.intAttachVoucherNumber.ReadOnly = True
        Me.intAttachVoucherNumber.Size = New System.Drawing.Size(42, 18)
        Me.intAttachVoucherNumber.TabIndex = 44
        Me.intAttachVoucherNumber.TabStop = False
        Me.intAttachVoucherNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.intAttachVoucherNumber.WordWrap = False
        '
        'labelSummary
        '
        Me.labelSummary.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelSummary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelSummary.Location = New System.Drawing.Point(330, 404)
        Me.labelSummary.Multiline = True
        Me.labelSummary.Name = StringTable.GetString(367146)
        Me.labelSummary.ReadOnly = True
        Me.labelSummary.Size = New System.Drawing.Size(106, 18)
        Me.labelSummary.TabIndex = 43
        Me.labelSummary.TabStop = False
        Me.labelSummary.Text = StringTable.GetString(367174)
        Me.labelSummary.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.labelSummary.WordWrap = False
        '
        'labelAttachVoucherNumber
        '
        Me.labelAttachVoucherNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelAttachVoucherNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelAttachVoucherNumber.Location = New System.Drawing.Point(116, 404)
        Me.labelAttachVoucherNumber.Multiline = True
        Me.labelAttachVoucherNumber.Name = StringTable.GetString(367194)
        Me.labelAttachVoucherNumber.ReadOnly = True
        Me.labelAttachVoucherNumber.Size = New System.Drawing.Size(174, 18)
        Me.labelAttachVoucherNumber.TabIndex = 42
        Me.labelAttachVoucherNumber.TabStop = False
        Me.labelAttachVoucherNumber.Text = StringTable.GetString(367246)
        Me.labelAttachVoucherNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.labelAttachVoucherNumber.WordWrap = False
        '
        'panelExtraInfo
        '
        Me.panelExtraInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelExtraInfo.BackColor = System.Drawing.SystemColors.Control
        Me.panelExtraInfo.Controls.Add(Me.checkPlaySaveSound)
        Me.panelExtraInfo.Controls.Add(Me.labelRowHeight)
        Me.panelExtraInfo.Controls.Add(Me.nudRowHeight)
        Me.panelExtraInfo.Controls.Add(Me.cbShowNumberLine)
        Me.panelExtraInfo.Controls.Add(Me.strEmployeeID_desc)
        Me.panelExtraInfo.Controls.Add(Me.strCompanyID_desc)
        Me.panelExtraInfo.Controls.Add(Me.labelUnit)
        Me.panelExtraInfo.Controls.Add(Me.labelCurrency)
        Me.panelExtraInfo.Controls.Add(Me.strUserDefine2)
        Me.panelExtraInfo.Controls.Add(Me.strUserDefine1)
        Me.panelExtraInfo.Controls.Add(Me.strEmployeeID)
        Me.panelExtraInfo.Controls.Add(Me.strDepartmentID)
        Me.panelExtraInfo.Controls.Add(Me.strCompanyID)
        Me.panelExtraInfo.Controls.Add(Me.dblShowEnter)
        Me.panelExtraInfo.Controls.Add(Me.dblExchangeRate)
        Me.panelExtraInfo.Controls.Add(Me.dblPrice)
        Me.panelExtraInfo.Controls.Add(Me.dblQuantity)
        Me.panelExtraInfo.Controls.Add(Me.btnDistributeCashFlow)
        Me.panelExtraInfo.Controls.Add(Me.labelUserDefine2)
        Me.panelExtraInfo.Controls.Add(Me.labelExtraInfo)
        Me.panelExtraInfo.Controls.Add(Me.labelUserDefine1)
        Me.panelExtraInfo.Controls.Add(Me.labelQuantity)
        Me.panelExtraInfo.Controls.Add(Me.labelEmployeeID)
        Me.panelExtraInfo.Controls.Add(Me.labelPrice)
        Me.panelExtraInfo.Controls.Add(Me.labelDepartmentID)
        Me.panelExtraInfo.Controls.Add(Me.labelExchangeRate)
        Me.panelExtraInfo.Controls.Add(Me.labelCompanyID)
        Me.panelExtraInfo.Controls.Add(Me.labelShowEnter)
        Me.panelExtraInfo.Location = New System.Drawing.Point(706, 25)
        Me.panelExtraInfo.Name = StringTable.GetString(367278)
        Me.panelExtraInfo.Size = New System.Drawing.Size(157, 451)
        Me.panelExtraInfo.TabIndex = 31
        '
        'checkPlaySaveSound
        '
        Me.checkPlaySaveSound.AutoSize = True
        Me.checkPlaySaveSound.Font = New System.Drawing.Font(StringTable.GetString(367310), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkPlaySaveSound.ForeColor = System.Drawing.Color.DimGray
        Me.checkPlaySaveSound.Location = New System.Drawing.Point(7, 6)
        Me.checkPlaySaveSound.Name = StringTable.GetString(367318)
        Me.checkPlaySaveSound.Size = New System.Drawing.Size(120, 16)
        Me.checkPlaySaveSound.TabIndex = 50
        Me.checkPlaySaveSound.TabStop = False
        Me.checkPlaySaveSound.Text = StringTable.GetString(367358)
        Me.checkPlaySaveSound.UseVisualStyleBackColor = True
        '
        'labelRowHeight
        '
        Me.labelRowHeight.AutoSize = True
        Me.labelRowHeight.Font = New System.Drawing.Font(StringTable.GetString(367378), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRowHeight.ForeColor = System.Drawing.Color.DimGray
        Me.labelRowHeight.Location = New System.Drawing.Point(53, 52)
        Me.labelRowHeight.Name = StringTable.GetString(367386)
        Me.labelRowHeight.Size = New System.Drawing.Size(53, 12)
        Me.labelRowHeight.TabIndex = 47
        Me.labelRowHeight.Text = StringTable.GetString(367418)
        Me.labelRowHeight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudRowHeight
        '
        Me.nudRowHeight.Font = New System.Drawing.Font(StringTable.GetString(367430), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.nudRowHeight.Location = New System.Drawing.Point(7, 47)
        Me.nudRowHeight.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudRowHeight.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nudRowHeight.Name = StringTable.GetString(367474)
        Me.nudRowHeight.ReadOnly = True
        Me.nudRowHeight.Size = New System.Drawing.Size(44, 21)
        Me.nudRowHeight.TabIndex = 46
        Me.nudRowHeight.TabStop = False
        Me.nudRowHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudRowHeight.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'cbShowNumberLine
        '
        Me.cbShowNumberLine.AutoSize = True
        Me.cbShowNumberLine.Font = New System.Drawing.Font(StringTable.GetString(367502), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cbShowNumberLine.ForeColor = System.Drawing.Color.DimGray
        Me.cbShowNumberLine.Location = New System.Drawing.Point(7, 27)
        Me.cbShowNumberLine.Name = StringTable.GetString(367510)
        Me.cbShowNumberLine.Size = New System.Drawing.Size(84, 16)
        Me.cbShowNumberLine.TabIndex = 45
        Me.cbShowNumberLine.TabStop = False
        Me.cbShowNumberLine.Text = StringTable.GetString(367546)
        Me.cbShowNumberLine.UseVisualStyleBackColor = True
        '
        'strEmployeeID_desc
        '
        Me.strEmployeeID_desc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.strEmployeeID_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strEmployeeID_desc.Font = New System.Drawing.Font(StringTable.GetString(367560), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strEmployeeID_desc.Location = New System.Drawing.Point(62, 256)
        Me.strEmployeeID_desc.Multiline = True
        Me.strEmployeeID_desc.Name = StringTable.GetString(367568)
        Me.strEmployeeID_desc.ReadOnly = True
        Me.strEmployeeID_desc.Size = New System.Drawing.Size(88, 18)
        Me.strEmployeeID_desc.TabIndex = 43
        Me.strEmployeeID_desc.WordWrap = False
        '
        'strCompanyID_desc
        '
        Me.strCompanyID_desc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.strCompanyID_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strCompanyID_desc.Font = New System.Drawing.Font(StringTable.GetString(367608), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strCompanyID_desc.Location = New System.Drawing.Point(62, 212)
        Me.strCompanyID_desc.Multiline = True
        Me.strCompanyID_desc.Name = StringTable.GetString(367616)
        Me.strCompanyID_desc.ReadOnly = True
        Me.strCompanyID_desc.Size = New System.Drawing.Size(88, 18)
        Me.strCompanyID_desc.TabIndex = 42
        Me.strCompanyID_desc.WordWrap = False
        '
        'labelUnit
        '
        Me.labelUnit.Font = New System.Drawing.Font(StringTable.GetString(367654), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUnit.Location = New System.Drawing.Point(126, 103)
        Me.labelUnit.Name = StringTable.GetString(367662)
        Me.labelUnit.Size = New System.Drawing.Size(27, 13)
        Me.labelUnit.TabIndex = 41
        Me.labelUnit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelCurrency
        '
        Me.labelCurrency.Font = New System.Drawing.Font(StringTable.GetString(367684), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCurrency.Location = New System.Drawing.Point(126, 178)
        Me.labelCurrency.Name = StringTable.GetString(367692)
        Me.labelCurrency.Size = New System.Drawing.Size(27, 16)
        Me.labelCurrency.TabIndex = 28
        Me.labelCurrency.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'strUserDefine2
        '
        Me.strUserDefine2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.strUserDefine2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strUserDefine2.Font = New System.Drawing.Font(StringTable.GetString(367722), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strUserDefine2.Location = New System.Drawing.Point(6, 339)
        Me.strUserDefine2.Multiline = True
        Me.strUserDefine2.Name = StringTable.GetString(367730)
        Me.strUserDefine2.ReadOnly = True
        Me.strUserDefine2.Size = New System.Drawing.Size(144, 18)
        Me.strUserDefine2.TabIndex = 27
        Me.strUserDefine2.WordWrap = False
        '
        'strUserDefine1
        '
        Me.strUserDefine1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.strUserDefine1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strUserDefine1.Font = New System.Drawing.Font(StringTable.GetString(367762), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strUserDefine1.Location = New System.Drawing.Point(6, 297)
        Me.strUserDefine1.Multiline = True
        Me.strUserDefine1.Name = StringTable.GetString(367770)
        Me.strUserDefine1.ReadOnly = True
        Me.strUserDefine1.Size = New System.Drawing.Size(144, 18)
        Me.strUserDefine1.TabIndex = 26
        Me.strUserDefine1.WordWrap = False
        '
        'strEmployeeID
        '
        Me.strEmployeeID.BackColor = System.Drawing.Color.WhiteSmoke
        Me.strEmployeeID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strEmployeeID.Font = New System.Drawing.Font(StringTable.GetString(367802), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strEmployeeID.Location = New System.Drawing.Point(74, 360)
        Me.strEmployeeID.Multiline = True
        Me.strEmployeeID.Name = StringTable.GetString(367810)
        Me.strEmployeeID.ReadOnly = True
        Me.strEmployeeID.Size = New System.Drawing.Size(51, 18)
        Me.strEmployeeID.TabIndex = 25
        Me.strEmployeeID.Visible = False
        Me.strEmployeeID.WordWrap = False
        '
        'strDepartmentID
        '
        Me.strDepartmentID.BackColor = System.Drawing.Color.WhiteSmoke
        Me.strDepartmentID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strDepartmentID.Font = New System.Drawing.Font(StringTable.GetString(367840), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strDepartmentID.Location = New System.Drawing.Point(62, 234)
        Me.strDepartmentID.Multiline = True
        Me.strDepartmentID.Name = StringTable.GetString(367848)
        Me.strDepartmentID.ReadOnly = True
        Me.strDepartmentID.Size = New System.Drawing.Size(88, 18)
        Me.strDepartmentID.TabIndex = 24
        Me.strDepartmentID.WordWrap = False
        '
        'strCompanyID
        '
        Me.strCompanyID.BackColor = System.Drawing.Color.WhiteSmoke
        Me.strCompanyID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strCompanyID.Font = New System.Drawing.Font(StringTable.GetString(367882), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strCompanyID.Location = New System.Drawing.Point(6, 360)
        Me.strCompanyID.Multiline = True
        Me.strCompanyID.Name = StringTable.GetString(367890)
        Me.strCompanyID.ReadOnly = True
        Me.strCompanyID.Size = New System.Drawing.Size(52, 18)
        Me.strCompanyID.TabIndex = 23
        Me.strCompanyID.Visible = False
        Me.strCompanyID.WordWrap = False
        '
        'dblShowEnter
        '
        Me.dblShowEnter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.dblShowEnter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblShowEnter.Font = New System.Drawing.Font(StringTable.GetString(367918), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblShowEnter.Location = New System.Drawing.Point(74, 177)
        Me.dblShowEnter.Multiline = True
        Me.dblShowEnter.Name = StringTable.GetString(367926)
        Me.dblShowEnter.ReadOnly = True
        Me.dblShowEnter.Size = New System.Drawing.Size(51, 18)
        Me.dblShowEnter.TabIndex = 22
        Me.dblShowEnter.WordWrap = False
        '
        'dblExchangeRate
        '
        Me.dblExchangeRate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.dblExchangeRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblExchangeRate.Font = New System.Drawing.Font(StringTable.GetString(367954), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblExchangeRate.Location = New System.Drawing.Point(74, 155)
        Me.dblExchangeRate.Multiline = True
        Me.dblExchangeRate.Name = StringTable.GetString(367962)
        Me.dblExchangeRate.ReadOnly = True
        Me.dblExchangeRate.Size = New System.Drawing.Size(76, 18)
        Me.dblExchangeRate.TabIndex = 21
        Me.dblExchangeRate.WordWrap = False
        '
        'dblPrice
        '
        Me.dblPrice.BackColor = System.Drawing.Color.WhiteSmoke
        Me.dblPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblPrice.Font = New System.Drawing.Font(StringTable.GetString(367996), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblPrice.Location = New System.Drawing.Point(74, 122)
        Me.dblPrice.Multiline = True
        Me.dblPrice.Name = StringTable.GetString(368004)
        Me.dblPrice.ReadOnly = True
        Me.dblPrice.Size = New System.Drawing.Size(76, 18)
        Me.dblPrice.TabIndex = 20
        Me.dblPrice.WordWrap = False
        '
        'dblQuantity
        '
        Me.dblQuantity.BackColor = System.Drawing.Color.WhiteSmoke
        Me.dblQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblQuantity.Font = New System.Drawing.Font(StringTable.GetString(368024), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblQuantity.Location = New System.Drawing.Point(74, 100)
        Me.dblQuantity.Multiline = True
        Me.dblQuantity.Name = StringTable.GetString(368032)
        Me.dblQuantity.ReadOnly = True
        Me.dblQuantity.Size = New System.Drawing.Size(51, 18)
        Me.dblQuantity.TabIndex = 18
        Me.dblQuantity.WordWrap = False
        '
        'btnDistributeCashFlow
        '
        Me.btnDistributeCashFlow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDistributeCashFlow.Font = New System.Drawing.Font(StringTable.GetString(368058), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDistributeCashFlow.Location = New System.Drawing.Point(6, 424)
        Me.btnDistributeCashFlow.Name = StringTable.GetString(368066)
        Me.btnDistributeCashFlow.Size = New System.Drawing.Size(147, 23)
        Me.btnDistributeCashFlow.TabIndex = 32
        Me.btnDistributeCashFlow.Text = StringTable.GetString(368112)
        Me.btnDistributeCashFlow.UseVisualStyleBackColor = True
        '
        'labelUserDefine2
        '
        Me.labelUserDefine2.AutoSize = True
        Me.labelUserDefine2.Font = New System.Drawing.Font(StringTable.GetString(368156), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUserDefine2.Location = New System.Drawing.Point(6, 325)
        Me.labelUserDefine2.Name = StringTable.GetString(368164)
        Me.labelUserDefine2.Size = New System.Drawing.Size(83, 12)
        Me.labelUserDefine2.TabIndex = 17
        Me.labelUserDefine2.Text = StringTable.GetString(368200)
        Me.labelUserDefine2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelExtraInfo
        '
        Me.labelExtraInfo.BackColor = System.Drawing.Color.LightSeaGreen
        Me.labelExtraInfo.Font = New System.Drawing.Font(StringTable.GetString(368218), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelExtraInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelExtraInfo.Location = New System.Drawing.Point(2, 74)
        Me.labelExtraInfo.Name = StringTable.GetString(368226)
        Me.labelExtraInfo.Size = New System.Drawing.Size(153, 19)
        Me.labelExtraInfo.TabIndex = 2
        Me.labelExtraInfo.Text = StringTable.GetString(368258)
        Me.labelExtraInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelUserDefine1
        '
        Me.labelUserDefine1.AutoSize = True
        Me.labelUserDefine1.Font = New System.Drawing.Font(StringTable.GetString(368270), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUserDefine1.Location = New System.Drawing.Point(6, 283)
        Me.labelUserDefine1.Name = StringTable.GetString(368278)
        Me.labelUserDefine1.Size = New System.Drawing.Size(83, 12)
        Me.labelUserDefine1.TabIndex = 16
        Me.labelUserDefine1.Text = StringTable.GetString(368314)
        Me.labelUserDefine1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelQuantity
        '
        Me.labelQuantity.AutoSize = True
        Me.labelQuantity.Font = New System.Drawing.Font(StringTable.GetString(368332), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelQuantity.Location = New System.Drawing.Point(6, 105)
        Me.labelQuantity.Name = StringTable.GetString(368340)
        Me.labelQuantity.Size = New System.Drawing.Size(41, 12)
        Me.labelQuantity.TabIndex = 8
        Me.labelQuantity.Text = StringTable.GetString(368370)
        Me.labelQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelEmployeeID
        '
        Me.labelEmployeeID.AutoSize = True
        Me.labelEmployeeID.Font = New System.Drawing.Font(StringTable.GetString(368380), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelEmployeeID.Location = New System.Drawing.Point(6, 259)
        Me.labelEmployeeID.Name = StringTable.GetString(368388)
        Me.labelEmployeeID.Size = New System.Drawing.Size(47, 12)
        Me.labelEmployeeID.TabIndex = 15
        Me.labelEmployeeID.Text = StringTable.GetString(368422)
        Me.labelEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelPrice
        '
        Me.labelPrice.AutoSize = True
        Me.labelPrice.Font = New System.Drawing.Font(StringTable.GetString(368434), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelPrice.Location = New System.Drawing.Point(6, 127)
        Me.labelPrice.Name = StringTable.GetString(368442)
        Me.labelPrice.Size = New System.Drawing.Size(41, 12)
        Me.labelPrice.TabIndex = 10
        Me.labelPrice.Text = StringTable.GetString(368466)
        Me.labelPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelDepartmentID
        '
        Me.labelDepartmentID.AutoSize = True
        Me.labelDepartmentID.Font = New System.Drawing.Font(StringTable.GetString(368476), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDepartmentID.Location = New System.Drawing.Point(6, 238)
        Me.labelDepartmentID.Name = StringTable.GetString(368484)
        Me.labelDepartmentID.Size = New System.Drawing.Size(47, 12)
        Me.labelDepartmentID.TabIndex = 14
        Me.labelDepartmentID.Text = StringTable.GetString(368522)
        Me.labelDepartmentID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelExchangeRate
        '
        Me.labelExchangeRate.AutoSize = True
        Me.labelExchangeRate.Font = New System.Drawing.Font(StringTable.GetString(368534), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelExchangeRate.Location = New System.Drawing.Point(6, 159)
        Me.labelExchangeRate.Name = StringTable.GetString(368542)
        Me.labelExchangeRate.Size = New System.Drawing.Size(65, 12)
        Me.labelExchangeRate.TabIndex = 11
        Me.labelExchangeRate.Text = StringTable.GetString(368580)
        Me.labelExchangeRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelCompanyID
        '
        Me.labelCompanyID.AutoSize = True
        Me.labelCompanyID.Font = New System.Drawing.Font(StringTable.GetString(368594), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCompanyID.Location = New System.Drawing.Point(6, 216)
        Me.labelCompanyID.Name = StringTable.GetString(368602)
        Me.labelCompanyID.Size = New System.Drawing.Size(65, 12)
        Me.labelCompanyID.TabIndex = 13
        Me.labelCompanyID.Text = StringTable.GetString(368634)
        Me.labelCompanyID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelShowEnter
        '
        Me.labelShowEnter.AutoSize = True
        Me.labelShowEnter.Font = New System.Drawing.Font(StringTable.GetString(368648), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelShowEnter.Location = New System.Drawing.Point(6, 181)
        Me.labelShowEnter.Name = StringTable.GetString(368656)
        Me.labelShowEnter.Size = New System.Drawing.Size(65, 12)
        Me.labelShowEnter.TabIndex = 12
        Me.labelShowEnter.Text = StringTable.GetString(368688)
        Me.labelShowEnter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgvVoucherContent
        '
        Me.dgvVoucherContent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvVoucherContent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVoucherContent.Location = New System.Drawing.Point(116, 98)
        Me.dgvVoucherContent.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvVoucherContent.Name = StringTable.GetString(368702)
        Me.dgvVoucherContent.RowTemplate.Height = 23
        Me.dgvVoucherContent.Size = New System.Drawing.Size(587, 307)
        Me.dgvVoucherContent.TabIndex = 23
        '
        'dgvVoucherList
        '
        Me.dgvVoucherList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvVoucherList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVoucherList.Location = New System.Drawing.Point(0, 25)
        Me.dgvVoucherList.Name = StringTable.GetString(368740)
        Me.dgvVoucherList.RowTemplate.Height = 23
        Me.dgvVoucherList.Size = New System.Drawing.Size(112, 451)
        Me.dgvVoucherList.TabIndex = 2
        '
        'frmGLJournal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(863, 476)
        Me.Controls.Add(Me.CloseForwardPictureBox)
        Me.Controls.Add(Me.panelWindowWidth)
        Me.Controls.Add(Me.labelSplitter)
        Me.Controls.Add(Me.txtRightBox)
        Me.Controls.Add(Me.txtCreditSum)
        Me.Controls.Add(Me.txtDebitSum)
        Me.Controls.Add(Me.intAttachVoucherNumber)
        Me.Controls.Add(Me.labelSummary)
        Me.Controls.Add(Me.labelAttachVoucherNumber)
        Me.Controls.Add(Me.strDocAuditor)
        Me.Controls.Add(Me.strDocMaker)
        Me.Controls.Add(Me.fCloseForwardProfit)
        Me.Controls.Add(Me.strRemark)
        Me.Controls.Add(Me.strJournalID)
        Me.Controls.Add(Me.dtmDate)
        Me.Controls.Add(Me.panelExtraInfo)
        Me.Controls.Add(Me.labelDocAuditor)
        Me.Controls.Add(Me.labelDocMaker)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.labelJournalID)
        Me.Controls.Add(Me.labelDate)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.dgvVoucherContent)
        Me.Controls.Add(Me.dgvVoucherList)
        Me.Controls.Add(Me.labelTitle)
        Me.Controls.Add(Me.strDocPoster)
        Me.Controls.Add(Me.labelDocPoster)
        Me.Font = New System.Drawing.Font(StringTable.GetString(368772), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(750, 400)
        Me.Name = StringTable.GetString(368780)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringTable.GetString(368808)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.CloseForwardPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelExtraInfo.ResumeLayout(False)
        Me.panelExtraInfo.PerformLayout()
        CType(Me.nudRowHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvVoucherContent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvVoucherList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
