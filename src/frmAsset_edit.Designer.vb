Partial Class frmAsset_edit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAsset_edit))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnSave_new = New System.Windows.Forms.ToolStripButton()
        Me.btnSave_exit = New System.Windows.Forms.ToolStripButton()
        Me.btnInputBuildDate = New System.Windows.Forms.Button()
        Me.btnInputAccountDate = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.strAssetID = New SolleVik.Controls2.InputTextBox()
        Me.labelAssetID = New SolleVik.FieldLabel()
        Me.labelAssetName = New SolleVik.FieldLabel()
        Me.strAssetName = New SolleVik.OutlinedComboBox()
        Me.labelAssetType = New SolleVik.FieldLabel()
        Me.strAssetType = New SolleVik.OutlinedComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.labelAssetName_remark = New System.Windows.Forms.Label()
        Me.labelAssetType_remark = New System.Windows.Forms.Label()
        Me.labelModelNumber = New SolleVik.FieldLabel()
        Me.strModelNumber = New SolleVik.Controls2.InputTextBox()
        Me.labelManufacturer = New SolleVik.FieldLabel()
        Me.strManufacturer = New SolleVik.Controls2.InputTextBox()
        Me.labelQuantity = New SolleVik.FieldLabel()
        Me.dblPrice = New SolleVik.Controls2.InputTextBox()
        Me.dblQuantity = New SolleVik.Controls2.InputTextBox()
        Me.labelPrice = New SolleVik.FieldLabel()
        Me.strMeasureUnit = New SolleVik.OutlinedComboBox()
        Me.labelGBCode = New SolleVik.FieldLabel()
        Me.dtmBuildDate = New SolleVik.Controls2.InputTextBox()
        Me.strGBCode = New SolleVik.Controls2.InputTextBox()
        Me.labelBuildDate = New SolleVik.FieldLabel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.labelDepreciation_remark = New System.Windows.Forms.Label()
        Me.labelMonth = New System.Windows.Forms.Label()
        Me.dblSalvageRate = New SolleVik.Controls2.InputTextBox()
        Me.labelSalvageRate = New SolleVik.FieldLabel()
        Me.dblOriginValue = New SolleVik.Controls2.InputTextBox()
        Me.labelOriginValue = New SolleVik.FieldLabel()
        Me.intLifeTime = New SolleVik.Controls2.InputTextBox()
        Me.labelLifeTime = New SolleVik.FieldLabel()
        Me.dblSalvageValue = New SolleVik.Controls2.InputTextBox()
        Me.labelSalvageValue = New SolleVik.FieldLabel()
        Me.labelDepreciationMethod = New SolleVik.FieldLabel()
        Me.strDepreciationMethod = New SolleVik.OutlinedComboBox()
        Me.labelAccountDate = New SolleVik.FieldLabel()
        Me.dtmAccountDate = New SolleVik.Controls2.InputTextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.labelCurrentStatus_remark = New System.Windows.Forms.Label()
        Me.labelAddType_remark = New System.Windows.Forms.Label()
        Me.labelLayPlace = New SolleVik.FieldLabel()
        Me.strLayPlace = New SolleVik.OutlinedComboBox()
        Me.labelDepositaryPerson = New SolleVik.FieldLabel()
        Me.strDepositaryPerson = New SolleVik.OutlinedComboBox()
        Me.labelCurrentStatus = New SolleVik.FieldLabel()
        Me.strCurrentStatus = New SolleVik.OutlinedComboBox()
        Me.labelUseDepartment = New SolleVik.FieldLabel()
        Me.strUseDepartment = New SolleVik.OutlinedComboBox()
        Me.labelAddType = New SolleVik.FieldLabel()
        Me.strAddType = New SolleVik.OutlinedComboBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.labelRemark = New SolleVik.FieldLabel()
        Me.strRemark = New SolleVik.Controls2.InputTextBox()
        Me.lableString1 = New SolleVik.FieldLabel()
        Me.String1 = New SolleVik.Controls2.InputTextBox()
        Me.labelString2 = New SolleVik.FieldLabel()
        Me.String2 = New SolleVik.Controls2.InputTextBox()
        Me.panelReduce = New System.Windows.Forms.Panel()
        Me.strReduceResponsiblePerson = New SolleVik.Controls2.InputTextBox()
        Me.strReduceType = New SolleVik.Controls2.InputTextBox()
        Me.labelNotice = New System.Windows.Forms.Label()
        Me.labelReduceDescription = New SolleVik.FieldLabel()
        Me.strReduceDescription = New SolleVik.Controls2.InputTextBox()
        Me.labelReduceResponsiblePerson = New SolleVik.FieldLabel()
        Me.labelReduceType = New SolleVik.FieldLabel()
        Me.labelReduceDate = New SolleVik.FieldLabel()
        Me.dtmReduceDate = New SolleVik.Controls2.InputTextBox()
        Me.fReduced = New System.Windows.Forms.CheckBox()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.panelReduce.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSave_new, Me.btnSave_exit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = msgResource.AssetDetail.Content119
        Me.ToolStrip1.Size = New System.Drawing.Size(770, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = msgResource.AssetDetail.Content120
        '
        'btnSave_new
        '
        Me.btnSave_new.Image = CType(Resources.GetObject("btnSave_new.Image"), System.Drawing.Image)
        Me.btnSave_new.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave_new.Name = msgResource.AssetDetail.Content121
        Me.btnSave_new.Size = New System.Drawing.Size(97, 22)
        Me.btnSave_new.Text = msgResource.AssetDetail.Content122
        '
        'btnSave_exit
        '
        Me.btnSave_exit.Image = CType(Resources.GetObject("btnSave_exit.Image"), System.Drawing.Image)
        Me.btnSave_exit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave_exit.Name = msgResource.AssetDetail.Content123
        Me.btnSave_exit.Size = New System.Drawing.Size(97, 22)
        Me.btnSave_exit.Text = msgResource.AssetDetail.Content124
        '
        'btnInputBuildDate
        '
        Me.btnInputBuildDate.Location = New System.Drawing.Point(496, 40)
        Me.btnInputBuildDate.Name = msgResource.AssetDetail.Content125
        Me.btnInputBuildDate.Size = New System.Drawing.Size(20, 20)
        Me.btnInputBuildDate.TabIndex = 18
        Me.btnInputBuildDate.TabStop = False
        Me.btnInputBuildDate.UseVisualStyleBackColor = True
        '
        'btnInputAccountDate
        '
        Me.btnInputAccountDate.Location = New System.Drawing.Point(221, 34)
        Me.btnInputAccountDate.Name = msgResource.AssetDetail.Content126
        Me.btnInputAccountDate.Size = New System.Drawing.Size(20, 20)
        Me.btnInputAccountDate.TabIndex = 23
        Me.btnInputAccountDate.TabStop = False
        Me.btnInputAccountDate.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.Controls.Add(Me.strAssetID)
        Me.Panel1.Controls.Add(Me.labelAssetID)
        Me.Panel1.Controls.Add(Me.labelAssetName)
        Me.Panel1.Controls.Add(Me.strAssetName)
        Me.Panel1.Controls.Add(Me.labelAssetType)
        Me.Panel1.Controls.Add(Me.strAssetType)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = msgResource.AssetDetail.Content127
        Me.Panel1.Size = New System.Drawing.Size(770, 35)
        Me.Panel1.TabIndex = 24
        '
        'strAssetID
        '
        Me.strAssetID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strAssetID.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strAssetID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.strAssetID.Location = New System.Drawing.Point(96, 7)
        Me.strAssetID.MaxLength = 50
        Me.strAssetID.Multiline = True
        Me.strAssetID.Name = msgResource.AssetDetail.Content128
        Me.strAssetID.Size = New System.Drawing.Size(122, 20)
        Me.strAssetID.TabIndex = 0
        Me.strAssetID.WordWrap = False
        '
        'labelAssetID
        '
        Me.labelAssetID.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAssetID.Location = New System.Drawing.Point(10, 9)
        Me.labelAssetID.Name = msgResource.AssetDetail.Content129
        Me.labelAssetID.Size = New System.Drawing.Size(86, 18)
        Me.labelAssetID.TabIndex = 1
        Me.labelAssetID.Text = msgResource.AssetDetail.Content130
        '
        'labelAssetName
        '
        Me.labelAssetName.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAssetName.Location = New System.Drawing.Point(272, 10)
        Me.labelAssetName.Name = msgResource.AssetDetail.Content131
        Me.labelAssetName.Size = New System.Drawing.Size(92, 18)
        Me.labelAssetName.TabIndex = 3
        Me.labelAssetName.Text = msgResource.AssetDetail.Content132
        '
        'strAssetName
        '
        Me.strAssetName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strAssetName.FormattingEnabled = True
        Me.strAssetName.Location = New System.Drawing.Point(364, 8)
        Me.strAssetName.MaxLength = 50
        Me.strAssetName.Name = msgResource.AssetDetail.Content133
        Me.strAssetName.Size = New System.Drawing.Size(129, 20)
        Me.strAssetName.TabIndex = 1
        '
        'labelAssetType
        '
        Me.labelAssetType.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAssetType.Location = New System.Drawing.Point(533, 9)
        Me.labelAssetType.Name = msgResource.AssetDetail.Content134
        Me.labelAssetType.Size = New System.Drawing.Size(92, 18)
        Me.labelAssetType.TabIndex = 5
        Me.labelAssetType.Text = msgResource.AssetDetail.Content135
        '
        'strAssetType
        '
        Me.strAssetType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strAssetType.FormattingEnabled = True
        Me.strAssetType.Location = New System.Drawing.Point(625, 7)
        Me.strAssetType.MaxLength = 50
        Me.strAssetType.Name = msgResource.AssetDetail.Content136
        Me.strAssetType.Size = New System.Drawing.Size(135, 20)
        Me.strAssetType.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel2.Controls.Add(Me.labelAssetName_remark)
        Me.Panel2.Controls.Add(Me.labelAssetType_remark)
        Me.Panel2.Controls.Add(Me.labelModelNumber)
        Me.Panel2.Controls.Add(Me.strModelNumber)
        Me.Panel2.Controls.Add(Me.labelManufacturer)
        Me.Panel2.Controls.Add(Me.strManufacturer)
        Me.Panel2.Controls.Add(Me.labelQuantity)
        Me.Panel2.Controls.Add(Me.dblPrice)
        Me.Panel2.Controls.Add(Me.dblQuantity)
        Me.Panel2.Controls.Add(Me.labelPrice)
        Me.Panel2.Controls.Add(Me.strMeasureUnit)
        Me.Panel2.Controls.Add(Me.btnInputBuildDate)
        Me.Panel2.Controls.Add(Me.labelGBCode)
        Me.Panel2.Controls.Add(Me.dtmBuildDate)
        Me.Panel2.Controls.Add(Me.strGBCode)
        Me.Panel2.Controls.Add(Me.labelBuildDate)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 60)
        Me.Panel2.Name = msgResource.AssetDetail.Content137
        Me.Panel2.Size = New System.Drawing.Size(770, 75)
        Me.Panel2.TabIndex = 25
        '
        'labelAssetName_remark
        '
        Me.labelAssetName_remark.AutoSize = True
        Me.labelAssetName_remark.BackColor = System.Drawing.Color.Teal
        Me.labelAssetName_remark.ForeColor = System.Drawing.Color.White
        Me.labelAssetName_remark.Location = New System.Drawing.Point(363, 0)
        Me.labelAssetName_remark.Margin = New System.Windows.Forms.Padding(0)
        Me.labelAssetName_remark.Name = msgResource.AssetDetail.Content138
        Me.labelAssetName_remark.Padding = New System.Windows.Forms.Padding(3)
        Me.labelAssetName_remark.Size = New System.Drawing.Size(179, 18)
        Me.labelAssetName_remark.TabIndex = 21
        Me.labelAssetName_remark.Text = msgResource.AssetDetail.Content139
        Me.labelAssetName_remark.Visible = False
        '
        'labelAssetType_remark
        '
        Me.labelAssetType_remark.AutoSize = True
        Me.labelAssetType_remark.BackColor = System.Drawing.Color.Teal
        Me.labelAssetType_remark.ForeColor = System.Drawing.Color.White
        Me.labelAssetType_remark.Location = New System.Drawing.Point(602, 0)
        Me.labelAssetType_remark.Margin = New System.Windows.Forms.Padding(0)
        Me.labelAssetType_remark.Name = msgResource.AssetDetail.Content140
        Me.labelAssetType_remark.Padding = New System.Windows.Forms.Padding(3)
        Me.labelAssetType_remark.Size = New System.Drawing.Size(155, 18)
        Me.labelAssetType_remark.TabIndex = 20
        Me.labelAssetType_remark.Text = msgResource.AssetDetail.Content141
        Me.labelAssetType_remark.Visible = False
        '
        'labelModelNumber
        '
        Me.labelModelNumber.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelModelNumber.Location = New System.Drawing.Point(10, 16)
        Me.labelModelNumber.Name = msgResource.AssetDetail.Content142
        Me.labelModelNumber.Size = New System.Drawing.Size(86, 18)
        Me.labelModelNumber.TabIndex = 7
        Me.labelModelNumber.Text = msgResource.AssetDetail.Content143
        '
        'strModelNumber
        '
        Me.strModelNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strModelNumber.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strModelNumber.Location = New System.Drawing.Point(96, 14)
        Me.strModelNumber.MaxLength = 50
        Me.strModelNumber.Multiline = True
        Me.strModelNumber.Name = msgResource.AssetDetail.Content144
        Me.strModelNumber.Size = New System.Drawing.Size(122, 20)
        Me.strModelNumber.TabIndex = 0
        Me.strModelNumber.WordWrap = False
        '
        'labelManufacturer
        '
        Me.labelManufacturer.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelManufacturer.Location = New System.Drawing.Point(272, 16)
        Me.labelManufacturer.Name = msgResource.AssetDetail.Content145
        Me.labelManufacturer.Size = New System.Drawing.Size(92, 18)
        Me.labelManufacturer.TabIndex = 9
        Me.labelManufacturer.Text = msgResource.AssetDetail.Content146
        '
        'strManufacturer
        '
        Me.strManufacturer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strManufacturer.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strManufacturer.Location = New System.Drawing.Point(364, 14)
        Me.strManufacturer.MaxLength = 50
        Me.strManufacturer.Multiline = True
        Me.strManufacturer.Name = msgResource.AssetDetail.Content147
        Me.strManufacturer.Size = New System.Drawing.Size(129, 20)
        Me.strManufacturer.TabIndex = 2
        Me.strManufacturer.WordWrap = False
        '
        'labelQuantity
        '
        Me.labelQuantity.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelQuantity.Location = New System.Drawing.Point(533, 16)
        Me.labelQuantity.Name = msgResource.AssetDetail.Content148
        Me.labelQuantity.Size = New System.Drawing.Size(92, 18)
        Me.labelQuantity.TabIndex = 11
        Me.labelQuantity.Text = msgResource.AssetDetail.Content149
        '
        'dblPrice
        '
        Me.dblPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblPrice.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblPrice.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dblPrice.Location = New System.Drawing.Point(625, 39)
        Me.dblPrice.MaxLength = 20
        Me.dblPrice.Multiline = True
        Me.dblPrice.Name = msgResource.AssetDetail.Content150
        Me.dblPrice.Size = New System.Drawing.Size(135, 20)
        Me.dblPrice.TabIndex = 6
        Me.dblPrice.WordWrap = False
        '
        'dblQuantity
        '
        Me.dblQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblQuantity.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblQuantity.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dblQuantity.Location = New System.Drawing.Point(625, 14)
        Me.dblQuantity.MaxLength = 9
        Me.dblQuantity.Multiline = True
        Me.dblQuantity.Name = msgResource.AssetDetail.Content151
        Me.dblQuantity.Size = New System.Drawing.Size(76, 20)
        Me.dblQuantity.TabIndex = 4
        Me.dblQuantity.WordWrap = False
        '
        'labelPrice
        '
        Me.labelPrice.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelPrice.Location = New System.Drawing.Point(533, 41)
        Me.labelPrice.Name = msgResource.AssetDetail.Content152
        Me.labelPrice.Size = New System.Drawing.Size(92, 18)
        Me.labelPrice.TabIndex = 19
        Me.labelPrice.Text = msgResource.AssetDetail.Content153
        '
        'strMeasureUnit
        '
        Me.strMeasureUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strMeasureUnit.FormattingEnabled = True
        Me.strMeasureUnit.Location = New System.Drawing.Point(707, 14)
        Me.strMeasureUnit.MaxLength = 10
        Me.strMeasureUnit.Name = msgResource.AssetDetail.Content154
        Me.strMeasureUnit.Size = New System.Drawing.Size(53, 20)
        Me.strMeasureUnit.TabIndex = 5
        '
        'labelGBCode
        '
        Me.labelGBCode.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelGBCode.Location = New System.Drawing.Point(10, 42)
        Me.labelGBCode.Name = msgResource.AssetDetail.Content155
        Me.labelGBCode.Size = New System.Drawing.Size(86, 18)
        Me.labelGBCode.TabIndex = 14
        Me.labelGBCode.Text = msgResource.AssetDetail.Content156
        '
        'dtmBuildDate
        '
        Me.dtmBuildDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtmBuildDate.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtmBuildDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtmBuildDate.Location = New System.Drawing.Point(364, 40)
        Me.dtmBuildDate.MaxLength = 20
        Me.dtmBuildDate.Multiline = True
        Me.dtmBuildDate.Name = msgResource.AssetDetail.Content157
        Me.dtmBuildDate.Size = New System.Drawing.Size(129, 20)
        Me.dtmBuildDate.TabIndex = 3
        Me.dtmBuildDate.WordWrap = False
        '
        'strGBCode
        '
        Me.strGBCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strGBCode.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strGBCode.Location = New System.Drawing.Point(96, 40)
        Me.strGBCode.MaxLength = 50
        Me.strGBCode.Multiline = True
        Me.strGBCode.Name = msgResource.AssetDetail.Content158
        Me.strGBCode.Size = New System.Drawing.Size(122, 20)
        Me.strGBCode.TabIndex = 1
        Me.strGBCode.WordWrap = False
        '
        'labelBuildDate
        '
        Me.labelBuildDate.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelBuildDate.Location = New System.Drawing.Point(272, 42)
        Me.labelBuildDate.Name = msgResource.AssetDetail.Content159
        Me.labelBuildDate.Size = New System.Drawing.Size(92, 18)
        Me.labelBuildDate.TabIndex = 16
        Me.labelBuildDate.Text = msgResource.AssetDetail.Content160
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel3.Controls.Add(Me.labelDepreciation_remark)
        Me.Panel3.Controls.Add(Me.labelMonth)
        Me.Panel3.Controls.Add(Me.dblSalvageRate)
        Me.Panel3.Controls.Add(Me.labelSalvageRate)
        Me.Panel3.Controls.Add(Me.dblOriginValue)
        Me.Panel3.Controls.Add(Me.labelOriginValue)
        Me.Panel3.Controls.Add(Me.intLifeTime)
        Me.Panel3.Controls.Add(Me.labelLifeTime)
        Me.Panel3.Controls.Add(Me.dblSalvageValue)
        Me.Panel3.Controls.Add(Me.labelSalvageValue)
        Me.Panel3.Controls.Add(Me.labelDepreciationMethod)
        Me.Panel3.Controls.Add(Me.strDepreciationMethod)
        Me.Panel3.Controls.Add(Me.labelAccountDate)
        Me.Panel3.Controls.Add(Me.dtmAccountDate)
        Me.Panel3.Controls.Add(Me.btnInputAccountDate)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 135)
        Me.Panel3.Name = msgResource.AssetDetail.Content161
        Me.Panel3.Size = New System.Drawing.Size(770, 95)
        Me.Panel3.TabIndex = 26
        '
        'labelDepreciation_remark
        '
        Me.labelDepreciation_remark.Location = New System.Drawing.Point(12, 14)
        Me.labelDepreciation_remark.Name = msgResource.AssetDetail.Content162
        Me.labelDepreciation_remark.Size = New System.Drawing.Size(607, 12)
        Me.labelDepreciation_remark.TabIndex = 34
        Me.labelDepreciation_remark.Text = msgResource.AssetDetail.Content163
        Me.labelDepreciation_remark.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelMonth
        '
        Me.labelMonth.AutoSize = True
        Me.labelMonth.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelMonth.Location = New System.Drawing.Point(221, 63)
        Me.labelMonth.Name = msgResource.AssetDetail.Content164
        Me.labelMonth.Size = New System.Drawing.Size(21, 14)
        Me.labelMonth.TabIndex = 33
        Me.labelMonth.Text = msgResource.AssetDetail.Content165
        Me.labelMonth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dblSalvageRate
        '
        Me.dblSalvageRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblSalvageRate.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblSalvageRate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dblSalvageRate.Location = New System.Drawing.Point(668, 34)
        Me.dblSalvageRate.MaxLength = 20
        Me.dblSalvageRate.Multiline = True
        Me.dblSalvageRate.Name = msgResource.AssetDetail.Content166
        Me.dblSalvageRate.Size = New System.Drawing.Size(92, 20)
        Me.dblSalvageRate.TabIndex = 4
        Me.dblSalvageRate.Text = msgResource.AssetDetail.Content167
        Me.dblSalvageRate.WordWrap = False
        '
        'labelSalvageRate
        '
        Me.labelSalvageRate.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSalvageRate.Location = New System.Drawing.Point(533, 36)
        Me.labelSalvageRate.Name = msgResource.AssetDetail.Content168
        Me.labelSalvageRate.Size = New System.Drawing.Size(135, 18)
        Me.labelSalvageRate.TabIndex = 32
        Me.labelSalvageRate.Text = msgResource.AssetDetail.Content169
        '
        'dblOriginValue
        '
        Me.dblOriginValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblOriginValue.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblOriginValue.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dblOriginValue.Location = New System.Drawing.Point(364, 60)
        Me.dblOriginValue.MaxLength = 20
        Me.dblOriginValue.Multiline = True
        Me.dblOriginValue.Name = msgResource.AssetDetail.Content170
        Me.dblOriginValue.Size = New System.Drawing.Size(129, 20)
        Me.dblOriginValue.TabIndex = 3
        Me.dblOriginValue.WordWrap = False
        '
        'labelOriginValue
        '
        Me.labelOriginValue.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOriginValue.Location = New System.Drawing.Point(272, 62)
        Me.labelOriginValue.Name = msgResource.AssetDetail.Content171
        Me.labelOriginValue.Size = New System.Drawing.Size(92, 18)
        Me.labelOriginValue.TabIndex = 30
        Me.labelOriginValue.Text = msgResource.AssetDetail.Content172
        '
        'intLifeTime
        '
        Me.intLifeTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.intLifeTime.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.intLifeTime.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.intLifeTime.Location = New System.Drawing.Point(96, 60)
        Me.intLifeTime.MaxLength = 9
        Me.intLifeTime.Multiline = True
        Me.intLifeTime.Name = msgResource.AssetDetail.Content173
        Me.intLifeTime.Size = New System.Drawing.Size(122, 20)
        Me.intLifeTime.TabIndex = 1
        Me.intLifeTime.WordWrap = False
        '
        'labelLifeTime
        '
        Me.labelLifeTime.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelLifeTime.Location = New System.Drawing.Point(10, 62)
        Me.labelLifeTime.Name = msgResource.AssetDetail.Content174
        Me.labelLifeTime.Size = New System.Drawing.Size(86, 18)
        Me.labelLifeTime.TabIndex = 28
        Me.labelLifeTime.Text = msgResource.AssetDetail.Content175
        '
        'dblSalvageValue
        '
        Me.dblSalvageValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblSalvageValue.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblSalvageValue.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dblSalvageValue.Location = New System.Drawing.Point(668, 60)
        Me.dblSalvageValue.MaxLength = 20
        Me.dblSalvageValue.Multiline = True
        Me.dblSalvageValue.Name = msgResource.AssetDetail.Content176
        Me.dblSalvageValue.Size = New System.Drawing.Size(92, 20)
        Me.dblSalvageValue.TabIndex = 5
        Me.dblSalvageValue.Text = msgResource.AssetDetail.Content177
        Me.dblSalvageValue.WordWrap = False
        '
        'labelSalvageValue
        '
        Me.labelSalvageValue.Font = New System.Drawing.Font(msgResource.Font.Content178, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSalvageValue.Location = New System.Drawing.Point(533, 61)
        Me.labelSalvageValue.Name = msgResource.AssetDetail.Content179
        Me.labelSalvageValue.Size = New System.Drawing.Size(135, 19)
        Me.labelSalvageValue.TabIndex = 26
        Me.labelSalvageValue.Text = msgResource.AssetDetail.Content180
        '
        'labelDepreciationMethod
        '
        Me.labelDepreciationMethod.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDepreciationMethod.Location = New System.Drawing.Point(272, 35)
        Me.labelDepreciationMethod.Name = msgResource.AssetDetail.Content181
        Me.labelDepreciationMethod.Size = New System.Drawing.Size(92, 19)
        Me.labelDepreciationMethod.TabIndex = 24
        Me.labelDepreciationMethod.Text = msgResource.AssetDetail.Content182
        '
        'strDepreciationMethod
        '
        Me.strDepreciationMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.strDepreciationMethod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strDepreciationMethod.FormattingEnabled = True
        Me.strDepreciationMethod.Location = New System.Drawing.Point(364, 34)
        Me.strDepreciationMethod.Name = msgResource.AssetDetail.Content183
        Me.strDepreciationMethod.Size = New System.Drawing.Size(129, 20)
        Me.strDepreciationMethod.TabIndex = 2
        '
        'labelAccountDate
        '
        Me.labelAccountDate.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAccountDate.Location = New System.Drawing.Point(10, 35)
        Me.labelAccountDate.Name = msgResource.AssetDetail.Content184
        Me.labelAccountDate.Size = New System.Drawing.Size(86, 19)
        Me.labelAccountDate.TabIndex = 21
        Me.labelAccountDate.Text = msgResource.AssetDetail.Content185
        '
        'dtmAccountDate
        '
        Me.dtmAccountDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtmAccountDate.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtmAccountDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtmAccountDate.Location = New System.Drawing.Point(96, 34)
        Me.dtmAccountDate.MaxLength = 20
        Me.dtmAccountDate.Multiline = True
        Me.dtmAccountDate.Name = msgResource.AssetDetail.Content186
        Me.dtmAccountDate.Size = New System.Drawing.Size(122, 20)
        Me.dtmAccountDate.TabIndex = 0
        Me.dtmAccountDate.WordWrap = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel4.Controls.Add(Me.labelCurrentStatus_remark)
        Me.Panel4.Controls.Add(Me.labelAddType_remark)
        Me.Panel4.Controls.Add(Me.labelLayPlace)
        Me.Panel4.Controls.Add(Me.strLayPlace)
        Me.Panel4.Controls.Add(Me.labelDepositaryPerson)
        Me.Panel4.Controls.Add(Me.strDepositaryPerson)
        Me.Panel4.Controls.Add(Me.labelCurrentStatus)
        Me.Panel4.Controls.Add(Me.strCurrentStatus)
        Me.Panel4.Controls.Add(Me.labelUseDepartment)
        Me.Panel4.Controls.Add(Me.strUseDepartment)
        Me.Panel4.Controls.Add(Me.labelAddType)
        Me.Panel4.Controls.Add(Me.strAddType)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 230)
        Me.Panel4.Name = msgResource.AssetDetail.Content187
        Me.Panel4.Size = New System.Drawing.Size(770, 78)
        Me.Panel4.TabIndex = 27
        '
        'labelCurrentStatus_remark
        '
        Me.labelCurrentStatus_remark.AutoSize = True
        Me.labelCurrentStatus_remark.BackColor = System.Drawing.Color.Teal
        Me.labelCurrentStatus_remark.ForeColor = System.Drawing.Color.White
        Me.labelCurrentStatus_remark.Location = New System.Drawing.Point(367, 37)
        Me.labelCurrentStatus_remark.Margin = New System.Windows.Forms.Padding(0)
        Me.labelCurrentStatus_remark.Name = msgResource.AssetDetail.Content188
        Me.labelCurrentStatus_remark.Padding = New System.Windows.Forms.Padding(3)
        Me.labelCurrentStatus_remark.Size = New System.Drawing.Size(167, 18)
        Me.labelCurrentStatus_remark.TabIndex = 17
        Me.labelCurrentStatus_remark.Text = msgResource.AssetDetail.Content189
        Me.labelCurrentStatus_remark.Visible = False
        '
        'labelAddType_remark
        '
        Me.labelAddType_remark.AutoSize = True
        Me.labelAddType_remark.BackColor = System.Drawing.Color.Teal
        Me.labelAddType_remark.ForeColor = System.Drawing.Color.White
        Me.labelAddType_remark.Location = New System.Drawing.Point(98, 36)
        Me.labelAddType_remark.Margin = New System.Windows.Forms.Padding(0)
        Me.labelAddType_remark.Name = msgResource.AssetDetail.Content190
        Me.labelAddType_remark.Padding = New System.Windows.Forms.Padding(3)
        Me.labelAddType_remark.Size = New System.Drawing.Size(107, 18)
        Me.labelAddType_remark.TabIndex = 16
        Me.labelAddType_remark.Text = msgResource.AssetDetail.Content191
        Me.labelAddType_remark.Visible = False
        '
        'labelLayPlace
        '
        Me.labelLayPlace.Font = New System.Drawing.Font(msgResource.Font.Content178, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelLayPlace.Location = New System.Drawing.Point(272, 43)
        Me.labelLayPlace.Name = msgResource.AssetDetail.Content192
        Me.labelLayPlace.Size = New System.Drawing.Size(92, 19)
        Me.labelLayPlace.TabIndex = 13
        Me.labelLayPlace.Text = msgResource.AssetDetail.Content193
        '
        'strLayPlace
        '
        Me.strLayPlace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strLayPlace.FormattingEnabled = True
        Me.strLayPlace.Location = New System.Drawing.Point(364, 42)
        Me.strLayPlace.MaxLength = 50
        Me.strLayPlace.Name = msgResource.AssetDetail.Content194
        Me.strLayPlace.Size = New System.Drawing.Size(129, 20)
        Me.strLayPlace.TabIndex = 2
        '
        'labelDepositaryPerson
        '
        Me.labelDepositaryPerson.Font = New System.Drawing.Font(msgResource.Font.Content178, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDepositaryPerson.Location = New System.Drawing.Point(533, 42)
        Me.labelDepositaryPerson.Name = msgResource.AssetDetail.Content195
        Me.labelDepositaryPerson.Size = New System.Drawing.Size(92, 19)
        Me.labelDepositaryPerson.TabIndex = 15
        Me.labelDepositaryPerson.Text = msgResource.AssetDetail.Content196
        '
        'strDepositaryPerson
        '
        Me.strDepositaryPerson.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strDepositaryPerson.FormattingEnabled = True
        Me.strDepositaryPerson.Location = New System.Drawing.Point(625, 41)
        Me.strDepositaryPerson.MaxLength = 50
        Me.strDepositaryPerson.Name = msgResource.AssetDetail.Content197
        Me.strDepositaryPerson.Size = New System.Drawing.Size(135, 20)
        Me.strDepositaryPerson.TabIndex = 4
        '
        'labelCurrentStatus
        '
        Me.labelCurrentStatus.Font = New System.Drawing.Font(msgResource.Font.Content178, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCurrentStatus.Location = New System.Drawing.Point(272, 17)
        Me.labelCurrentStatus.Name = msgResource.AssetDetail.Content198
        Me.labelCurrentStatus.Size = New System.Drawing.Size(92, 19)
        Me.labelCurrentStatus.TabIndex = 9
        Me.labelCurrentStatus.Text = msgResource.AssetDetail.Content199
        '
        'strCurrentStatus
        '
        Me.strCurrentStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strCurrentStatus.FormattingEnabled = True
        Me.strCurrentStatus.Location = New System.Drawing.Point(364, 16)
        Me.strCurrentStatus.MaxLength = 50
        Me.strCurrentStatus.Name = msgResource.AssetDetail.Content200
        Me.strCurrentStatus.Size = New System.Drawing.Size(129, 20)
        Me.strCurrentStatus.TabIndex = 1
        '
        'labelUseDepartment
        '
        Me.labelUseDepartment.Font = New System.Drawing.Font(msgResource.Font.Content178, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUseDepartment.Location = New System.Drawing.Point(533, 16)
        Me.labelUseDepartment.Name = msgResource.AssetDetail.Content201
        Me.labelUseDepartment.Size = New System.Drawing.Size(92, 19)
        Me.labelUseDepartment.TabIndex = 11
        Me.labelUseDepartment.Text = msgResource.AssetDetail.Content202
        '
        'strUseDepartment
        '
        Me.strUseDepartment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strUseDepartment.FormattingEnabled = True
        Me.strUseDepartment.Location = New System.Drawing.Point(625, 15)
        Me.strUseDepartment.MaxLength = 50
        Me.strUseDepartment.Name = msgResource.AssetDetail.Content203
        Me.strUseDepartment.Size = New System.Drawing.Size(135, 20)
        Me.strUseDepartment.TabIndex = 3
        '
        'labelAddType
        '
        Me.labelAddType.Font = New System.Drawing.Font(msgResource.Font.Content178, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAddType.Location = New System.Drawing.Point(10, 16)
        Me.labelAddType.Name = msgResource.AssetDetail.Content204
        Me.labelAddType.Size = New System.Drawing.Size(86, 19)
        Me.labelAddType.TabIndex = 7
        Me.labelAddType.Text = msgResource.AssetDetail.Content205
        '
        'strAddType
        '
        Me.strAddType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strAddType.FormattingEnabled = True
        Me.strAddType.Location = New System.Drawing.Point(96, 15)
        Me.strAddType.MaxLength = 50
        Me.strAddType.Name = msgResource.AssetDetail.Content206
        Me.strAddType.Size = New System.Drawing.Size(122, 20)
        Me.strAddType.TabIndex = 0
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel5.Controls.Add(Me.labelRemark)
        Me.Panel5.Controls.Add(Me.strRemark)
        Me.Panel5.Controls.Add(Me.lableString1)
        Me.Panel5.Controls.Add(Me.String1)
        Me.Panel5.Controls.Add(Me.labelString2)
        Me.Panel5.Controls.Add(Me.String2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 308)
        Me.Panel5.Name = msgResource.AssetDetail.Content207
        Me.Panel5.Size = New System.Drawing.Size(770, 75)
        Me.Panel5.TabIndex = 28
        '
        'labelRemark
        '
        Me.labelRemark.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(272, 15)
        Me.labelRemark.Name = msgResource.AssetDetail.Content208
        Me.labelRemark.Size = New System.Drawing.Size(92, 47)
        Me.labelRemark.TabIndex = 20
        Me.labelRemark.Text = msgResource.AssetDetail.Content209
        '
        'strRemark
        '
        Me.strRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strRemark.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strRemark.Location = New System.Drawing.Point(364, 15)
        Me.strRemark.Multiline = True
        Me.strRemark.Name = msgResource.AssetDetail.Content210
        Me.strRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.strRemark.Size = New System.Drawing.Size(396, 47)
        Me.strRemark.TabIndex = 2
        '
        'lableString1
        '
        Me.lableString1.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lableString1.Location = New System.Drawing.Point(10, 17)
        Me.lableString1.Name = msgResource.AssetDetail.Content211
        Me.lableString1.Size = New System.Drawing.Size(86, 18)
        Me.lableString1.TabIndex = 16
        Me.lableString1.Text = msgResource.AssetDetail.Content212
        '
        'String1
        '
        Me.String1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.String1.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.String1.Location = New System.Drawing.Point(96, 15)
        Me.String1.MaxLength = 50
        Me.String1.Multiline = True
        Me.String1.Name = msgResource.AssetDetail.Content213
        Me.String1.Size = New System.Drawing.Size(122, 20)
        Me.String1.TabIndex = 0
        Me.String1.WordWrap = False
        '
        'labelString2
        '
        Me.labelString2.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelString2.Location = New System.Drawing.Point(10, 44)
        Me.labelString2.Name = msgResource.AssetDetail.Content214
        Me.labelString2.Size = New System.Drawing.Size(86, 18)
        Me.labelString2.TabIndex = 18
        Me.labelString2.Text = msgResource.AssetDetail.Content215
        '
        'String2
        '
        Me.String2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.String2.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.String2.Location = New System.Drawing.Point(96, 42)
        Me.String2.MaxLength = 50
        Me.String2.Multiline = True
        Me.String2.Name = msgResource.AssetDetail.Content216
        Me.String2.Size = New System.Drawing.Size(122, 20)
        Me.String2.TabIndex = 1
        Me.String2.WordWrap = False
        '
        'panelReduce
        '
        Me.panelReduce.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.panelReduce.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelReduce.Controls.Add(Me.strReduceResponsiblePerson)
        Me.panelReduce.Controls.Add(Me.strReduceType)
        Me.panelReduce.Controls.Add(Me.labelNotice)
        Me.panelReduce.Controls.Add(Me.labelReduceDescription)
        Me.panelReduce.Controls.Add(Me.strReduceDescription)
        Me.panelReduce.Controls.Add(Me.labelReduceResponsiblePerson)
        Me.panelReduce.Controls.Add(Me.labelReduceType)
        Me.panelReduce.Controls.Add(Me.labelReduceDate)
        Me.panelReduce.Controls.Add(Me.dtmReduceDate)
        Me.panelReduce.Controls.Add(Me.fReduced)
        Me.panelReduce.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelReduce.Location = New System.Drawing.Point(0, 383)
        Me.panelReduce.Name = msgResource.AssetDetail.Content217
        Me.panelReduce.Size = New System.Drawing.Size(770, 115)
        Me.panelReduce.TabIndex = 29
        '
        'strReduceResponsiblePerson
        '
        Me.strReduceResponsiblePerson.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strReduceResponsiblePerson.Enabled = False
        Me.strReduceResponsiblePerson.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strReduceResponsiblePerson.Location = New System.Drawing.Point(625, 38)
        Me.strReduceResponsiblePerson.Multiline = True
        Me.strReduceResponsiblePerson.Name = msgResource.AssetDetail.Content218
        Me.strReduceResponsiblePerson.Size = New System.Drawing.Size(135, 20)
        Me.strReduceResponsiblePerson.TabIndex = 35
        Me.strReduceResponsiblePerson.TabStop = False
        '
        'strReduceType
        '
        Me.strReduceType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strReduceType.Enabled = False
        Me.strReduceType.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strReduceType.Location = New System.Drawing.Point(364, 38)
        Me.strReduceType.Multiline = True
        Me.strReduceType.Name = msgResource.AssetDetail.Content219
        Me.strReduceType.Size = New System.Drawing.Size(129, 20)
        Me.strReduceType.TabIndex = 34
        Me.strReduceType.TabStop = False
        '
        'labelNotice
        '
        Me.labelNotice.Location = New System.Drawing.Point(273, 10)
        Me.labelNotice.Name = msgResource.AssetDetail.Content220
        Me.labelNotice.Size = New System.Drawing.Size(484, 12)
        Me.labelNotice.TabIndex = 33
        Me.labelNotice.Text = msgResource.AssetDetail.Content221
        Me.labelNotice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelReduceDescription
        '
        Me.labelReduceDescription.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelReduceDescription.Location = New System.Drawing.Point(25, 67)
        Me.labelReduceDescription.Name = msgResource.AssetDetail.Content222
        Me.labelReduceDescription.Size = New System.Drawing.Size(91, 39)
        Me.labelReduceDescription.TabIndex = 31
        Me.labelReduceDescription.Text = msgResource.AssetDetail.Content223
        '
        'strReduceDescription
        '
        Me.strReduceDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strReduceDescription.Enabled = False
        Me.strReduceDescription.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strReduceDescription.Location = New System.Drawing.Point(116, 65)
        Me.strReduceDescription.Multiline = True
        Me.strReduceDescription.Name = msgResource.AssetDetail.Content224
        Me.strReduceDescription.Size = New System.Drawing.Size(644, 41)
        Me.strReduceDescription.TabIndex = 32
        Me.strReduceDescription.TabStop = False
        '
        'labelReduceResponsiblePerson
        '
        Me.labelReduceResponsiblePerson.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelReduceResponsiblePerson.Location = New System.Drawing.Point(533, 39)
        Me.labelReduceResponsiblePerson.Name = msgResource.AssetDetail.Content225
        Me.labelReduceResponsiblePerson.Size = New System.Drawing.Size(92, 19)
        Me.labelReduceResponsiblePerson.TabIndex = 29
        Me.labelReduceResponsiblePerson.Text = msgResource.AssetDetail.Content226
        '
        'labelReduceType
        '
        Me.labelReduceType.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelReduceType.Location = New System.Drawing.Point(272, 39)
        Me.labelReduceType.Name = msgResource.AssetDetail.Content227
        Me.labelReduceType.Size = New System.Drawing.Size(92, 19)
        Me.labelReduceType.TabIndex = 27
        Me.labelReduceType.Text = msgResource.AssetDetail.Content228
        '
        'labelReduceDate
        '
        Me.labelReduceDate.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelReduceDate.Location = New System.Drawing.Point(25, 39)
        Me.labelReduceDate.Name = msgResource.AssetDetail.Content229
        Me.labelReduceDate.Size = New System.Drawing.Size(91, 19)
        Me.labelReduceDate.TabIndex = 24
        Me.labelReduceDate.Text = msgResource.AssetDetail.Content230
        '
        'dtmReduceDate
        '
        Me.dtmReduceDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtmReduceDate.Enabled = False
        Me.dtmReduceDate.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtmReduceDate.Location = New System.Drawing.Point(116, 38)
        Me.dtmReduceDate.Multiline = True
        Me.dtmReduceDate.Name = msgResource.AssetDetail.Content231
        Me.dtmReduceDate.Size = New System.Drawing.Size(102, 20)
        Me.dtmReduceDate.TabIndex = 25
        Me.dtmReduceDate.TabStop = False
        '
        'fReduced
        '
        Me.fReduced.AutoSize = True
        Me.fReduced.Enabled = False
        Me.fReduced.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fReduced.Font = New System.Drawing.Font(msgResource.Font.Content0, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fReduced.Location = New System.Drawing.Point(12, 8)
        Me.fReduced.Name = msgResource.AssetDetail.Content232
        Me.fReduced.Size = New System.Drawing.Size(79, 18)
        Me.fReduced.TabIndex = 0
        Me.fReduced.TabStop = False
        Me.fReduced.Text = msgResource.AssetDetail.Content233
        Me.fReduced.UseVisualStyleBackColor = True
        '
        'frmAsset_edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(770, 498)
        Me.Controls.Add(Me.panelReduce)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = msgResource.AssetDetail.Content234
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = msgResource.AssetDetail.Content235
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.panelReduce.ResumeLayout(False)
        Me.panelReduce.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
