Partial Class frmGLInitiateCompanyAccount
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    '该过程必须由 Windows 窗体设计器修改。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.labelSave = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.labelCancel = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.labelRemark = New System.Windows.Forms.RichTextBox
        Me.imageWindow = New System.Windows.Forms.PictureBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageCode = New System.Windows.Forms.TabPage
        Me.labelTip = New System.Windows.Forms.Label
        Me.intThirdGradeLength_default = New SolleVik.Controls2.InputTextBox
        Me.intSecondGradeLength_default = New SolleVik.Controls2.InputTextBox
        Me.btnBrowseFile = New System.Windows.Forms.Button
        Me.txtExistDataFile = New SolleVik.Controls2.InputTextBox
        Me.dgvCodeList = New SolleVik.KeyNavigationGrid
        Me.intForthGradeLength = New SolleVik.Controls2.InputTextBox
        Me.labelForthGradeLength = New SolleVik.FieldLabel
        Me.intThirdGradeLength = New SolleVik.Controls2.InputTextBox
        Me.labelThirdGradeLength = New SolleVik.FieldLabel
        Me.intSecondGradeLength = New SolleVik.Controls2.InputTextBox
        Me.labelSecondGradeLength = New SolleVik.FieldLabel
        Me.intFirstGradeLength = New SolleVik.Controls2.InputTextBox
        Me.labelFirstGradeLength = New SolleVik.FieldLabel
        Me.labelBusinessType = New SolleVik.FieldLabel
        Me.comboBusinessType = New SolleVik.OutlinedComboBox
        Me.checkExistCompanyData = New System.Windows.Forms.RadioButton
        Me.checkImportBusinessTemplat = New System.Windows.Forms.RadioButton
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.pageCurrency = New System.Windows.Forms.TabPage
        Me.txtDefaultCurrencyName = New SolleVik.Controls2.InputTextBox
        Me.labelDefaultCurrencyName = New SolleVik.FieldLabel
        Me.txtDefaultCurrencyCode = New SolleVik.Controls2.InputTextBox
        Me.labelDefaultCurrencyCode = New SolleVik.FieldLabel
        CType(Me.imageWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.pageCode.SuspendLayout()
        CType(Me.dgvCodeList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.pageCurrency.SuspendLayout()
        Me.SuspendLayout()
        '
        'labelSave
        '
        Me.labelSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelSave.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSave.Location = New System.Drawing.Point(169, 480)
        Me.labelSave.Name = "labelSave"
        Me.labelSave.Size = New System.Drawing.Size(50, 13)
        Me.labelSave.TabIndex = 28
        Me.labelSave.Text = "保存(&S)"
        Me.labelSave.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(169, 437)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(50, 40)
        Me.btnSave.TabIndex = 25
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(233, 480)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 27
        Me.labelCancel.Text = "取消(&C)"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(233, 437)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 26
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'labelRemark
        '
        Me.labelRemark.BackColor = System.Drawing.SystemColors.Control
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(67, 2)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelRemark.Size = New System.Drawing.Size(378, 56)
        Me.labelRemark.TabIndex = 34
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "公司账户工作必须最早开始建立，其他各个模块可在用户录入了相关基础资料后，可自由选择任何一个模块开始工作。" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        '
        'imageWindow
        '
        Me.imageWindow.Location = New System.Drawing.Point(5, 4)
        Me.imageWindow.Name = "imageWindow"
        Me.imageWindow.Size = New System.Drawing.Size(54, 54)
        Me.imageWindow.TabIndex = 33
        Me.imageWindow.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageCode)
        Me.TabControl1.Location = New System.Drawing.Point(3, 64)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(446, 250)
        Me.TabControl1.TabIndex = 35
        '
        'pageCode
        '
        Me.pageCode.Controls.Add(Me.labelTip)
        Me.pageCode.Controls.Add(Me.intThirdGradeLength_default)
        Me.pageCode.Controls.Add(Me.intSecondGradeLength_default)
        Me.pageCode.Controls.Add(Me.btnBrowseFile)
        Me.pageCode.Controls.Add(Me.txtExistDataFile)
        Me.pageCode.Controls.Add(Me.dgvCodeList)
        Me.pageCode.Controls.Add(Me.intForthGradeLength)
        Me.pageCode.Controls.Add(Me.labelForthGradeLength)
        Me.pageCode.Controls.Add(Me.intThirdGradeLength)
        Me.pageCode.Controls.Add(Me.labelThirdGradeLength)
        Me.pageCode.Controls.Add(Me.intSecondGradeLength)
        Me.pageCode.Controls.Add(Me.labelSecondGradeLength)
        Me.pageCode.Controls.Add(Me.intFirstGradeLength)
        Me.pageCode.Controls.Add(Me.labelFirstGradeLength)
        Me.pageCode.Controls.Add(Me.labelBusinessType)
        Me.pageCode.Controls.Add(Me.comboBusinessType)
        Me.pageCode.Controls.Add(Me.checkExistCompanyData)
        Me.pageCode.Controls.Add(Me.checkImportBusinessTemplat)
        Me.pageCode.Location = New System.Drawing.Point(4, 21)
        Me.pageCode.Name = "pageCode"
        Me.pageCode.Padding = New System.Windows.Forms.Padding(3)
        Me.pageCode.Size = New System.Drawing.Size(438, 225)
        Me.pageCode.TabIndex = 0
        Me.pageCode.Text = "帐目统一编码规则"
        Me.pageCode.UseVisualStyleBackColor = True
        '
        'labelTip
        '
        Me.labelTip.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelTip.ForeColor = System.Drawing.Color.Blue
        Me.labelTip.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelTip.Location = New System.Drawing.Point(86, 136)
        Me.labelTip.Name = "labelTip"
        Me.labelTip.Size = New System.Drawing.Size(51, 18)
        Me.labelTip.TabIndex = 17
        Me.labelTip.Text = "[详细说明]"
        Me.labelTip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'intThirdGradeLength_default
        '
        Me.intThirdGradeLength_default.BackColor = System.Drawing.Color.Lime
        Me.intThirdGradeLength_default.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.intThirdGradeLength_default.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.intThirdGradeLength_default.Location = New System.Drawing.Point(3, 98)
        Me.intThirdGradeLength_default.MaxLength = 1
        Me.intThirdGradeLength_default.Multiline = True
        Me.intThirdGradeLength_default.Name = "intThirdGradeLength_default"
        Me.intThirdGradeLength_default.ReadOnly = True
        Me.intThirdGradeLength_default.Size = New System.Drawing.Size(21, 18)
        Me.intThirdGradeLength_default.TabIndex = 16
        Me.intThirdGradeLength_default.TabStop = False
        Me.intThirdGradeLength_default.Visible = False
        Me.intThirdGradeLength_default.WordWrap = False
        '
        'intSecondGradeLength_default
        '
        Me.intSecondGradeLength_default.BackColor = System.Drawing.Color.Lime
        Me.intSecondGradeLength_default.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.intSecondGradeLength_default.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.intSecondGradeLength_default.Location = New System.Drawing.Point(3, 77)
        Me.intSecondGradeLength_default.MaxLength = 1
        Me.intSecondGradeLength_default.Multiline = True
        Me.intSecondGradeLength_default.Name = "intSecondGradeLength_default"
        Me.intSecondGradeLength_default.ReadOnly = True
        Me.intSecondGradeLength_default.Size = New System.Drawing.Size(21, 18)
        Me.intSecondGradeLength_default.TabIndex = 15
        Me.intSecondGradeLength_default.TabStop = False
        Me.intSecondGradeLength_default.Visible = False
        Me.intSecondGradeLength_default.WordWrap = False
        '
        'btnBrowseFile
        '
        Me.btnBrowseFile.Location = New System.Drawing.Point(411, 200)
        Me.btnBrowseFile.Name = "btnBrowseFile"
        Me.btnBrowseFile.Size = New System.Drawing.Size(21, 19)
        Me.btnBrowseFile.TabIndex = 14
        Me.btnBrowseFile.UseVisualStyleBackColor = True
        '
        'txtExistDataFile
        '
        Me.txtExistDataFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExistDataFile.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtExistDataFile.Location = New System.Drawing.Point(32, 200)
        Me.txtExistDataFile.MaxLength = 1000
        Me.txtExistDataFile.Multiline = True
        Me.txtExistDataFile.Name = "txtExistDataFile"
        Me.txtExistDataFile.Size = New System.Drawing.Size(379, 19)
        Me.txtExistDataFile.TabIndex = 13
        Me.txtExistDataFile.WordWrap = False
        '
        'dgvCodeList
        '
        Me.dgvCodeList.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle30.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCodeList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle30
        Me.dgvCodeList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle31.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle31.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle31.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCodeList.DefaultCellStyle = DataGridViewCellStyle31
        Me.dgvCodeList.Location = New System.Drawing.Point(194, 47)
        Me.dgvCodeList.Name = "dgvCodeList"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle32.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle32.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCodeList.RowHeadersDefaultCellStyle = DataGridViewCellStyle32
        Me.dgvCodeList.RowTemplate.Height = 23
        Me.dgvCodeList.Size = New System.Drawing.Size(238, 110)
        Me.dgvCodeList.TabIndex = 12
        '
        'intForthGradeLength
        '
        Me.intForthGradeLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.intForthGradeLength.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.intForthGradeLength.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.intForthGradeLength.Location = New System.Drawing.Point(149, 116)
        Me.intForthGradeLength.MaxLength = 1
        Me.intForthGradeLength.Multiline = True
        Me.intForthGradeLength.Name = "intForthGradeLength"
        Me.intForthGradeLength.Size = New System.Drawing.Size(35, 18)
        Me.intForthGradeLength.TabIndex = 11
        Me.intForthGradeLength.Text = "2"
        Me.intForthGradeLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.intForthGradeLength.WordWrap = False
        '
        'labelForthGradeLength
        '
        Me.labelForthGradeLength.Location = New System.Drawing.Point(30, 119)
        Me.labelForthGradeLength.Name = "labelForthGradeLength"
        Me.labelForthGradeLength.Size = New System.Drawing.Size(119, 15)
        Me.labelForthGradeLength.TabIndex = 10
        Me.labelForthGradeLength.Text = "第4级科目位数"
        '
        'intThirdGradeLength
        '
        Me.intThirdGradeLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.intThirdGradeLength.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.intThirdGradeLength.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.intThirdGradeLength.Location = New System.Drawing.Point(149, 95)
        Me.intThirdGradeLength.MaxLength = 1
        Me.intThirdGradeLength.Multiline = True
        Me.intThirdGradeLength.Name = "intThirdGradeLength"
        Me.intThirdGradeLength.Size = New System.Drawing.Size(35, 18)
        Me.intThirdGradeLength.TabIndex = 9
        Me.intThirdGradeLength.Text = "2"
        Me.intThirdGradeLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.intThirdGradeLength.WordWrap = False
        '
        'labelThirdGradeLength
        '
        Me.labelThirdGradeLength.Location = New System.Drawing.Point(30, 98)
        Me.labelThirdGradeLength.Name = "labelThirdGradeLength"
        Me.labelThirdGradeLength.Size = New System.Drawing.Size(119, 15)
        Me.labelThirdGradeLength.TabIndex = 8
        Me.labelThirdGradeLength.Text = "第3级科目位数"
        '
        'intSecondGradeLength
        '
        Me.intSecondGradeLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.intSecondGradeLength.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.intSecondGradeLength.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.intSecondGradeLength.Location = New System.Drawing.Point(149, 74)
        Me.intSecondGradeLength.MaxLength = 1
        Me.intSecondGradeLength.Multiline = True
        Me.intSecondGradeLength.Name = "intSecondGradeLength"
        Me.intSecondGradeLength.Size = New System.Drawing.Size(35, 18)
        Me.intSecondGradeLength.TabIndex = 7
        Me.intSecondGradeLength.Text = "2"
        Me.intSecondGradeLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.intSecondGradeLength.WordWrap = False
        '
        'labelSecondGradeLength
        '
        Me.labelSecondGradeLength.Location = New System.Drawing.Point(30, 77)
        Me.labelSecondGradeLength.Name = "labelSecondGradeLength"
        Me.labelSecondGradeLength.Size = New System.Drawing.Size(119, 15)
        Me.labelSecondGradeLength.TabIndex = 6
        Me.labelSecondGradeLength.Text = "第2级科目位数"
        '
        'intFirstGradeLength
        '
        Me.intFirstGradeLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.intFirstGradeLength.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.intFirstGradeLength.Location = New System.Drawing.Point(149, 53)
        Me.intFirstGradeLength.MaxLength = 1
        Me.intFirstGradeLength.Multiline = True
        Me.intFirstGradeLength.Name = "intFirstGradeLength"
        Me.intFirstGradeLength.ReadOnly = True
        Me.intFirstGradeLength.Size = New System.Drawing.Size(35, 18)
        Me.intFirstGradeLength.TabIndex = 5
        Me.intFirstGradeLength.TabStop = False
        Me.intFirstGradeLength.Text = "4"
        Me.intFirstGradeLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.intFirstGradeLength.WordWrap = False
        '
        'labelFirstGradeLength
        '
        Me.labelFirstGradeLength.Location = New System.Drawing.Point(30, 56)
        Me.labelFirstGradeLength.Name = "labelFirstGradeLength"
        Me.labelFirstGradeLength.Size = New System.Drawing.Size(119, 15)
        Me.labelFirstGradeLength.TabIndex = 4
        Me.labelFirstGradeLength.Text = "第1级科目位数"
        '
        'labelBusinessType
        '
        Me.labelBusinessType.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelBusinessType.Location = New System.Drawing.Point(30, 32)
        Me.labelBusinessType.Name = "labelBusinessType"
        Me.labelBusinessType.Size = New System.Drawing.Size(119, 16)
        Me.labelBusinessType.TabIndex = 3
        Me.labelBusinessType.Text = "业务类型："
        '
        'comboBusinessType
        '
        Me.comboBusinessType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBusinessType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboBusinessType.FormattingEnabled = True
        Me.comboBusinessType.ItemHeight = 12
        Me.comboBusinessType.Location = New System.Drawing.Point(149, 28)
        Me.comboBusinessType.MaxDropDownItems = 10
        Me.comboBusinessType.Name = "comboBusinessType"
        Me.comboBusinessType.Size = New System.Drawing.Size(283, 20)
        Me.comboBusinessType.TabIndex = 2
        '
        'checkExistCompanyData
        '
        Me.checkExistCompanyData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkExistCompanyData.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkExistCompanyData.Location = New System.Drawing.Point(9, 182)
        Me.checkExistCompanyData.Name = "checkExistCompanyData"
        Me.checkExistCompanyData.Size = New System.Drawing.Size(384, 19)
        Me.checkExistCompanyData.TabIndex = 1
        Me.checkExistCompanyData.TabStop = True
        Me.checkExistCompanyData.Text = "导入现有数据方式(适合已有旧账套的客户)：选择本地会计数据文件"
        Me.checkExistCompanyData.UseVisualStyleBackColor = True
        '
        'checkImportBusinessTemplat
        '
        Me.checkImportBusinessTemplat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkImportBusinessTemplat.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkImportBusinessTemplat.Location = New System.Drawing.Point(9, 5)
        Me.checkImportBusinessTemplat.Name = "checkImportBusinessTemplat"
        Me.checkImportBusinessTemplat.Size = New System.Drawing.Size(414, 19)
        Me.checkImportBusinessTemplat.TabIndex = 0
        Me.checkImportBusinessTemplat.TabStop = True
        Me.checkImportBusinessTemplat.Text = "根据标准行业模版来导入设置(适合全新账套客户、全新行业的客户)：抵免输入"
        Me.checkImportBusinessTemplat.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.pageCurrency)
        Me.TabControl2.Location = New System.Drawing.Point(3, 328)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(446, 84)
        Me.TabControl2.TabIndex = 36
        '
        'pageCurrency
        '
        Me.pageCurrency.Controls.Add(Me.txtDefaultCurrencyName)
        Me.pageCurrency.Controls.Add(Me.labelDefaultCurrencyName)
        Me.pageCurrency.Controls.Add(Me.txtDefaultCurrencyCode)
        Me.pageCurrency.Controls.Add(Me.labelDefaultCurrencyCode)
        Me.pageCurrency.Location = New System.Drawing.Point(4, 21)
        Me.pageCurrency.Name = "pageCurrency"
        Me.pageCurrency.Padding = New System.Windows.Forms.Padding(3)
        Me.pageCurrency.Size = New System.Drawing.Size(438, 59)
        Me.pageCurrency.TabIndex = 0
        Me.pageCurrency.Text = "基准币种设置"
        Me.pageCurrency.UseVisualStyleBackColor = True
        '
        'txtDefaultCurrencyName
        '
        Me.txtDefaultCurrencyName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultCurrencyName.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDefaultCurrencyName.Location = New System.Drawing.Point(149, 32)
        Me.txtDefaultCurrencyName.MaxLength = 20
        Me.txtDefaultCurrencyName.Multiline = True
        Me.txtDefaultCurrencyName.Name = "txtDefaultCurrencyName"
        Me.txtDefaultCurrencyName.Size = New System.Drawing.Size(283, 18)
        Me.txtDefaultCurrencyName.TabIndex = 15
        Me.txtDefaultCurrencyName.WordWrap = False
        '
        'labelDefaultCurrencyName
        '
        Me.labelDefaultCurrencyName.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDefaultCurrencyName.Location = New System.Drawing.Point(30, 35)
        Me.labelDefaultCurrencyName.Name = "labelDefaultCurrencyName"
        Me.labelDefaultCurrencyName.Size = New System.Drawing.Size(119, 15)
        Me.labelDefaultCurrencyName.TabIndex = 14
        Me.labelDefaultCurrencyName.Text = "默认基准币名称："
        '
        'txtDefaultCurrencyCode
        '
        Me.txtDefaultCurrencyCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultCurrencyCode.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDefaultCurrencyCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDefaultCurrencyCode.Location = New System.Drawing.Point(149, 8)
        Me.txtDefaultCurrencyCode.MaxLength = 3
        Me.txtDefaultCurrencyCode.Multiline = True
        Me.txtDefaultCurrencyCode.Name = "txtDefaultCurrencyCode"
        Me.txtDefaultCurrencyCode.Size = New System.Drawing.Size(35, 18)
        Me.txtDefaultCurrencyCode.TabIndex = 13
        Me.txtDefaultCurrencyCode.WordWrap = False
        '
        'labelDefaultCurrencyCode
        '
        Me.labelDefaultCurrencyCode.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDefaultCurrencyCode.Location = New System.Drawing.Point(30, 11)
        Me.labelDefaultCurrencyCode.Name = "labelDefaultCurrencyCode"
        Me.labelDefaultCurrencyCode.Size = New System.Drawing.Size(119, 15)
        Me.labelDefaultCurrencyCode.TabIndex = 12
        Me.labelDefaultCurrencyCode.Text = "默认基准币编码："
        '
        'frmGLInitiateCompanyAccount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(451, 495)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.imageWindow)
        Me.Controls.Add(Me.labelSave)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLInitiateCompanyAccount"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "新建账套"
        CType(Me.imageWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.pageCode.ResumeLayout(False)
        Me.pageCode.PerformLayout()
        CType(Me.dgvCodeList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.pageCurrency.ResumeLayout(False)
        Me.pageCurrency.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
