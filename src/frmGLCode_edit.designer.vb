<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLCode_edit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.labelCancel = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.labelSave = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageGeneral = New System.Windows.Forms.TabPage
        Me.labelProperty = New System.Windows.Forms.Label
        Me.checkCredit = New System.Windows.Forms.RadioButton
        Me.checkDebit = New System.Windows.Forms.RadioButton
        Me.strCodeName = New SolleVik.Controls2.InputTextBox
        Me.labelCodeName = New System.Windows.Forms.Label
        Me.strSubCode = New SolleVik.Controls2.InputTextBox
        Me.strCode = New SolleVik.Controls2.InputTextBox
        Me.labelCode = New SolleVik.FieldLabel
        Me.intCodeClassID = New SolleVik.OutlinedComboBox
        Me.labelCodeClassID = New SolleVik.FieldLabel
        Me.tabpage2xx = New System.Windows.Forms.TabControl
        Me.pageQuantityPrice = New System.Windows.Forms.TabPage
        Me.labelUnit = New SolleVik.FieldLabel
        Me.fQuantityPrice = New System.Windows.Forms.CheckBox
        Me.btnEditUnitList = New System.Windows.Forms.Button
        Me.strUnit = New SolleVik.OutlinedComboBox
        Me.CurrencyTabs = New System.Windows.Forms.TabControl
        Me.pageCurrency = New System.Windows.Forms.TabPage
        Me.fAdjustExchange = New System.Windows.Forms.CheckBox
        Me.btnEditCurrency = New System.Windows.Forms.Button
        Me.strMeasureCurrency = New SolleVik.OutlinedComboBox
        Me.checkForeignCurrency = New System.Windows.Forms.RadioButton
        Me.checkOriginalCurrency = New System.Windows.Forms.RadioButton
        Me.TabControl4 = New System.Windows.Forms.TabControl
        Me.pageAuditItem = New System.Windows.Forms.TabPage
        Me.btnSetting = New System.Windows.Forms.Button
        Me.labelAuditItemRemark = New System.Windows.Forms.RichTextBox
        Me.fUserDefine2 = New System.Windows.Forms.CheckBox
        Me.fUserDefine1 = New System.Windows.Forms.CheckBox
        Me.fEmployeeID = New System.Windows.Forms.CheckBox
        Me.fDepartmentID = New System.Windows.Forms.CheckBox
        Me.fCompanyID = New System.Windows.Forms.CheckBox
        Me.labelFrameUserDefine = New SolleVik.FieldLabel
        Me.labelFrameAuditItem = New SolleVik.FieldLabel
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.tabpage2xx.SuspendLayout()
        Me.pageQuantityPrice.SuspendLayout()
        Me.CurrencyTabs.SuspendLayout()
        Me.pageCurrency.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.pageAuditItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Microsoft JhengHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(269, 466)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 22
        Me.labelCancel.Text = "取消"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft JhengHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(269, 422)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'labelSave
        '
        Me.labelSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelSave.Font = New System.Drawing.Font("Microsoft JhengHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSave.Location = New System.Drawing.Point(205, 466)
        Me.labelSave.Name = "labelSave"
        Me.labelSave.Size = New System.Drawing.Size(50, 13)
        Me.labelSave.TabIndex = 24
        Me.labelSave.Text = "儲存"
        Me.labelSave.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Microsoft JhengHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(205, 422)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(50, 40)
        Me.btnSave.TabIndex = 4
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(5, 5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(257, 202)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.labelProperty)
        Me.pageGeneral.Controls.Add(Me.checkCredit)
        Me.pageGeneral.Controls.Add(Me.checkDebit)
        Me.pageGeneral.Controls.Add(Me.strCodeName)
        Me.pageGeneral.Controls.Add(Me.labelCodeName)
        Me.pageGeneral.Controls.Add(Me.strSubCode)
        Me.pageGeneral.Controls.Add(Me.strCode)
        Me.pageGeneral.Controls.Add(Me.labelCode)
        Me.pageGeneral.Controls.Add(Me.intCodeClassID)
        Me.pageGeneral.Controls.Add(Me.labelCodeClassID)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 21)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(249, 177)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "一般設定"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'labelProperty
        '
        Me.labelProperty.AutoSize = True
        Me.labelProperty.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelProperty.Location = New System.Drawing.Point(7, 129)
        Me.labelProperty.Name = "labelProperty"
        Me.labelProperty.Size = New System.Drawing.Size(63, 14)
        Me.labelProperty.TabIndex = 9
        Me.labelProperty.Text = "科目性質："
        '
        'checkCredit
        '
        Me.checkCredit.AutoSize = True
        Me.checkCredit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkCredit.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkCredit.Location = New System.Drawing.Point(105, 150)
        Me.checkCredit.Name = "checkCredit"
        Me.checkCredit.Size = New System.Drawing.Size(66, 18)
        Me.checkCredit.TabIndex = 5
        Me.checkCredit.Text = "貸方科目"
        Me.checkCredit.UseVisualStyleBackColor = True
        '
        'checkDebit
        '
        Me.checkDebit.AutoSize = True
        Me.checkDebit.Checked = True
        Me.checkDebit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkDebit.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkDebit.Location = New System.Drawing.Point(37, 150)
        Me.checkDebit.Name = "checkDebit"
        Me.checkDebit.Size = New System.Drawing.Size(59, 18)
        Me.checkDebit.TabIndex = 4
        Me.checkDebit.TabStop = True
        Me.checkDebit.Text = "借方科目"
        Me.checkDebit.UseVisualStyleBackColor = True
        '
        'strCodeName
        '
        Me.strCodeName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strCodeName.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strCodeName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.strCodeName.Location = New System.Drawing.Point(7, 90)
        Me.strCodeName.MaxLength = 250
        Me.strCodeName.Multiline = True
        Me.strCodeName.Name = "strCodeName"
        Me.strCodeName.Size = New System.Drawing.Size(236, 20)
        Me.strCodeName.TabIndex = 3
        Me.strCodeName.WordWrap = False
        '
        'labelCodeName
        '
        Me.labelCodeName.AutoSize = True
        Me.labelCodeName.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCodeName.Location = New System.Drawing.Point(7, 73)
        Me.labelCodeName.Name = "labelCodeName"
        Me.labelCodeName.Size = New System.Drawing.Size(70, 14)
        Me.labelCodeName.TabIndex = 5
        Me.labelCodeName.Text = "會計科目："
        '
        'strSubCode
        '
        Me.strSubCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strSubCode.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strSubCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.strSubCode.Location = New System.Drawing.Point(194, 39)
        Me.strSubCode.MaxLength = 10
        Me.strSubCode.Multiline = True
        Me.strSubCode.Name = "strSubCode"
        Me.strSubCode.Size = New System.Drawing.Size(49, 20)
        Me.strSubCode.TabIndex = 2
        Me.strSubCode.WordWrap = False
        '
        'strCode
        '
        Me.strCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strCode.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.strCode.Location = New System.Drawing.Point(97, 39)
        Me.strCode.MaxLength = 15
        Me.strCode.Multiline = True
        Me.strCode.Name = "strCode"
        Me.strCode.Size = New System.Drawing.Size(98, 20)
        Me.strCode.TabIndex = 1
        Me.strCode.WordWrap = False
        '
        'labelCode
        '
        Me.labelCode.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCode.Location = New System.Drawing.Point(7, 41)
        Me.labelCode.Name = "labelCode"
        Me.labelCode.Size = New System.Drawing.Size(90, 18)
        Me.labelCode.TabIndex = 2
        Me.labelCode.Text = "科目編號："
        '
        'intCodeClassID
        '
        Me.intCodeClassID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.intCodeClassID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.intCodeClassID.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.intCodeClassID.FormattingEnabled = True
        Me.intCodeClassID.Location = New System.Drawing.Point(97, 7)
        Me.intCodeClassID.Name = "intCodeClassID"
        Me.intCodeClassID.Size = New System.Drawing.Size(146, 21)
        Me.intCodeClassID.TabIndex = 0
        '
        'labelCodeClassID
        '
        Me.labelCodeClassID.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCodeClassID.Location = New System.Drawing.Point(7, 10)
        Me.labelCodeClassID.Name = "labelCodeClassID"
        Me.labelCodeClassID.Size = New System.Drawing.Size(90, 18)
        Me.labelCodeClassID.TabIndex = 0
        Me.labelCodeClassID.Text = "科目種類："
        '
        'tabpage2xx
        '
        Me.tabpage2xx.Controls.Add(Me.pageQuantityPrice)
        Me.tabpage2xx.Location = New System.Drawing.Point(271, 5)
        Me.tabpage2xx.Name = "tabpage2xx"
        Me.tabpage2xx.SelectedIndex = 0
        Me.tabpage2xx.Size = New System.Drawing.Size(252, 125)
        Me.tabpage2xx.TabIndex = 2
        '
        'pageQuantityPrice
        '
        Me.pageQuantityPrice.Controls.Add(Me.labelUnit)
        Me.pageQuantityPrice.Controls.Add(Me.fQuantityPrice)
        Me.pageQuantityPrice.Controls.Add(Me.btnEditUnitList)
        Me.pageQuantityPrice.Controls.Add(Me.strUnit)
        Me.pageQuantityPrice.Location = New System.Drawing.Point(4, 21)
        Me.pageQuantityPrice.Name = "pageQuantityPrice"
        Me.pageQuantityPrice.Padding = New System.Windows.Forms.Padding(3)
        Me.pageQuantityPrice.Size = New System.Drawing.Size(244, 100)
        Me.pageQuantityPrice.TabIndex = 0
        Me.pageQuantityPrice.Text = "數量金額式"
        Me.pageQuantityPrice.UseVisualStyleBackColor = True
        '
        'labelUnit
        '
        Me.labelUnit.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUnit.Location = New System.Drawing.Point(28, 33)
        Me.labelUnit.Name = "labelUnit"
        Me.labelUnit.Size = New System.Drawing.Size(80, 18)
        Me.labelUnit.TabIndex = 17
        Me.labelUnit.Text = "計量單位："
        '
        'fQuantityPrice
        '
        Me.fQuantityPrice.AutoSize = True
        Me.fQuantityPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fQuantityPrice.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fQuantityPrice.Location = New System.Drawing.Point(11, 7)
        Me.fQuantityPrice.Name = "fQuantityPrice"
        Me.fQuantityPrice.Size = New System.Drawing.Size(114, 18)
        Me.fQuantityPrice.TabIndex = 0
        Me.fQuantityPrice.Text = "採用數量金額式"
        Me.fQuantityPrice.UseVisualStyleBackColor = True
        '
        'btnEditUnitList
        '
        Me.btnEditUnitList.Location = New System.Drawing.Point(218, 31)
        Me.btnEditUnitList.Name = "btnEditUnitList"
        Me.btnEditUnitList.Size = New System.Drawing.Size(21, 20)
        Me.btnEditUnitList.TabIndex = 2
        Me.btnEditUnitList.UseVisualStyleBackColor = True
        '
        'strUnit
        '
        Me.strUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.strUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strUnit.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strUnit.FormattingEnabled = True
        Me.strUnit.Location = New System.Drawing.Point(108, 30)
        Me.strUnit.Name = "strUnit"
        Me.strUnit.Size = New System.Drawing.Size(104, 21)
        Me.strUnit.TabIndex = 1
        '
        'CurrencyTabs
        '
        Me.CurrencyTabs.Controls.Add(Me.pageCurrency)
        Me.CurrencyTabs.Location = New System.Drawing.Point(6, 213)
        Me.CurrencyTabs.Name = "CurrencyTabs"
        Me.CurrencyTabs.SelectedIndex = 0
        Me.CurrencyTabs.Size = New System.Drawing.Size(257, 188)
        Me.CurrencyTabs.TabIndex = 1
        '
        'pageCurrency
        '
        Me.pageCurrency.Controls.Add(Me.fAdjustExchange)
        Me.pageCurrency.Controls.Add(Me.btnEditCurrency)
        Me.pageCurrency.Controls.Add(Me.strMeasureCurrency)
        Me.pageCurrency.Controls.Add(Me.checkForeignCurrency)
        Me.pageCurrency.Controls.Add(Me.checkOriginalCurrency)
        Me.pageCurrency.Location = New System.Drawing.Point(4, 21)
        Me.pageCurrency.Name = "pageCurrency"
        Me.pageCurrency.Padding = New System.Windows.Forms.Padding(3)
        Me.pageCurrency.Size = New System.Drawing.Size(249, 163)
        Me.pageCurrency.TabIndex = 0
        Me.pageCurrency.Text = "幣別設定"
        Me.pageCurrency.UseVisualStyleBackColor = True
        '
        'fAdjustExchange
        '
        Me.fAdjustExchange.AutoSize = True
        Me.fAdjustExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fAdjustExchange.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fAdjustExchange.Location = New System.Drawing.Point(33, 110)
        Me.fAdjustExchange.Name = "fAdjustExchange"
        Me.fAdjustExchange.Size = New System.Drawing.Size(121, 18)
        Me.fAdjustExchange.TabIndex = 4
        Me.fAdjustExchange.Text = "匯率變動金額調整"
        Me.fAdjustExchange.UseVisualStyleBackColor = True
        '
        'btnEditCurrency
        '
        Me.btnEditCurrency.Location = New System.Drawing.Point(182, 81)
        Me.btnEditCurrency.Name = "btnEditCurrency"
        Me.btnEditCurrency.Size = New System.Drawing.Size(21, 20)
        Me.btnEditCurrency.TabIndex = 3
        Me.btnEditCurrency.UseVisualStyleBackColor = True
        '
        'strMeasureCurrency
        '
        Me.strMeasureCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.strMeasureCurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strMeasureCurrency.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strMeasureCurrency.FormattingEnabled = True
        Me.strMeasureCurrency.Location = New System.Drawing.Point(30, 80)
        Me.strMeasureCurrency.Name = "strMeasureCurrency"
        Me.strMeasureCurrency.Size = New System.Drawing.Size(146, 21)
        Me.strMeasureCurrency.TabIndex = 2
        '
        'checkForeignCurrency
        '
        Me.checkForeignCurrency.AutoSize = True
        Me.checkForeignCurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkForeignCurrency.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkForeignCurrency.Location = New System.Drawing.Point(9, 56)
        Me.checkForeignCurrency.Name = "checkForeignCurrency"
        Me.checkForeignCurrency.Size = New System.Drawing.Size(185, 18)
        Me.checkForeignCurrency.TabIndex = 1
        Me.checkForeignCurrency.Text = "採用外幣並以原始外幣結帳"
        Me.checkForeignCurrency.UseVisualStyleBackColor = True
        '
        'checkOriginalCurrency
        '
        Me.checkOriginalCurrency.AutoSize = True
        Me.checkOriginalCurrency.Checked = True
        Me.checkOriginalCurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkOriginalCurrency.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkOriginalCurrency.Location = New System.Drawing.Point(9, 10)
        Me.checkOriginalCurrency.Name = "checkOriginalCurrency"
        Me.checkOriginalCurrency.Size = New System.Drawing.Size(157, 18)
        Me.checkOriginalCurrency.TabIndex = 0
        Me.checkOriginalCurrency.TabStop = True
        Me.checkOriginalCurrency.Text = "採用台灣幣值結帳"
        Me.checkOriginalCurrency.UseVisualStyleBackColor = True
        '
        'TabControl4
        '
        Me.TabControl4.Controls.Add(Me.pageAuditItem)
        Me.TabControl4.Location = New System.Drawing.Point(271, 136)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(252, 265)
        Me.TabControl4.TabIndex = 3
        '
        'pageAuditItem
        '
        Me.pageAuditItem.Controls.Add(Me.btnSetting)
        Me.pageAuditItem.Controls.Add(Me.labelAuditItemRemark)
        Me.pageAuditItem.Controls.Add(Me.fUserDefine2)
        Me.pageAuditItem.Controls.Add(Me.fUserDefine1)
        Me.pageAuditItem.Controls.Add(Me.fEmployeeID)
        Me.pageAuditItem.Controls.Add(Me.fDepartmentID)
        Me.pageAuditItem.Controls.Add(Me.fCompanyID)
        Me.pageAuditItem.Controls.Add(Me.labelFrameUserDefine)
        Me.pageAuditItem.Controls.Add(Me.labelFrameAuditItem)
        Me.pageAuditItem.Location = New System.Drawing.Point(4, 21)
        Me.pageAuditItem.Name = "pageAuditItem"
        Me.pageAuditItem.Padding = New System.Windows.Forms.Padding(3)
        Me.pageAuditItem.Size = New System.Drawing.Size(244, 240)
        Me.pageAuditItem.TabIndex = 0
        Me.pageAuditItem.Text = "管理設定"
        Me.pageAuditItem.UseVisualStyleBackColor = True
        '
        'btnSetting
        '
        Me.btnSetting.Location = New System.Drawing.Point(191, 131)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.Size = New System.Drawing.Size(37, 35)
        Me.btnSetting.TabIndex = 5
        Me.btnSetting.UseVisualStyleBackColor = True
        '
        'labelAuditItemRemark
        '
        Me.labelAuditItemRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelAuditItemRemark.Location = New System.Drawing.Point(9, 184)
        Me.labelAuditItemRemark.Name = "labelAuditItemRemark"
        Me.labelAuditItemRemark.ReadOnly = True
        Me.labelAuditItemRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelAuditItemRemark.Size = New System.Drawing.Size(227, 52)
        Me.labelAuditItemRemark.TabIndex = 19
        Me.labelAuditItemRemark.Text = "如有需於報表中顯示““預金””明細帳，請先於會計科目管理作業內將管理項目中所有項目勾選，以正確完成記帳。再至科目一般設定，於管理設定頁中勾選該明細帳需項入的自訂科目。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'fUserDefine2
        '
        Me.fUserDefine2.AutoSize = True
        Me.fUserDefine2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fUserDefine2.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fUserDefine2.Location = New System.Drawing.Point(28, 153)
        Me.fUserDefine2.Name = "fUserDefine2"
        Me.fUserDefine2.Size = New System.Drawing.Size(100, 18)
        Me.fUserDefine2.TabIndex = 4
        Me.fUserDefine2.Text = "NameDefine2"
        Me.fUserDefine2.UseVisualStyleBackColor = True
        '
        'fUserDefine1
        '
        Me.fUserDefine1.AutoSize = True
        Me.fUserDefine1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fUserDefine1.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fUserDefine1.Location = New System.Drawing.Point(28, 129)
        Me.fUserDefine1.Name = "fUserDefine1"
        Me.fUserDefine1.Size = New System.Drawing.Size(100, 18)
        Me.fUserDefine1.TabIndex = 3
        Me.fUserDefine1.Text = "NameDefine1"
        Me.fUserDefine1.UseVisualStyleBackColor = True
        '
        'fEmployeeID
        '
        Me.fEmployeeID.AutoSize = True
        Me.fEmployeeID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fEmployeeID.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fEmployeeID.Location = New System.Drawing.Point(28, 77)
        Me.fEmployeeID.Name = "fEmployeeID"
        Me.fEmployeeID.Size = New System.Drawing.Size(100, 18)
        Me.fEmployeeID.TabIndex = 2
        Me.fEmployeeID.Text = "NameEmployeeID"
        Me.fEmployeeID.UseVisualStyleBackColor = True
        '
        'fDepartmentID
        '
        Me.fDepartmentID.AutoSize = True
        Me.fDepartmentID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fDepartmentID.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fDepartmentID.Location = New System.Drawing.Point(28, 53)
        Me.fDepartmentID.Name = "fDepartmentID"
        Me.fDepartmentID.Size = New System.Drawing.Size(114, 18)
        Me.fDepartmentID.TabIndex = 1
        Me.fDepartmentID.Text = "NameDepartment"
        Me.fDepartmentID.UseVisualStyleBackColor = True
        '
        'fCompanyID
        '
        Me.fCompanyID.AutoSize = True
        Me.fCompanyID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fCompanyID.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fCompanyID.Location = New System.Drawing.Point(28, 29)
        Me.fCompanyID.Name = "fCompanyID"
        Me.fCompanyID.Size = New System.Drawing.Size(93, 18)
        Me.fCompanyID.TabIndex = 0
        Me.fCompanyID.Text = "NameCompany"
        Me.fCompanyID.UseVisualStyleBackColor = True
        '
        'labelFrameUserDefine
        '
        Me.labelFrameUserDefine.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFrameUserDefine.Location = New System.Drawing.Point(6, 108)
        Me.labelFrameUserDefine.Name = "labelFrameUserDefine"
        Me.labelFrameUserDefine.Size = New System.Drawing.Size(230, 18)
        Me.labelFrameUserDefine.TabIndex = 4
        Me.labelFrameUserDefine.Text = "自訂項目管理(僅有這些項目需記錄““預金””)："
        '
        'labelFrameAuditItem
        '
        Me.labelFrameAuditItem.Font = New System.Drawing.Font("Microsoft JhengHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFrameAuditItem.Location = New System.Drawing.Point(7, 8)
        Me.labelFrameAuditItem.Name = "labelFrameAuditItem"
        Me.labelFrameAuditItem.Size = New System.Drawing.Size(229, 18)
        Me.labelFrameAuditItem.TabIndex = 3
        Me.labelFrameAuditItem.Text = "會計管理項目："
        '
        'frmGLCode_edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(526, 482)
        Me.Controls.Add(Me.TabControl4)
        Me.Controls.Add(Me.CurrencyTabs)
        Me.Controls.Add(Me.tabpage2xx)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelSave)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLCode_edit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmGLCode_edit"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        Me.tabpage2xx.ResumeLayout(False)
        Me.pageQuantityPrice.ResumeLayout(False)
        Me.pageQuantityPrice.PerformLayout()
        Me.CurrencyTabs.ResumeLayout(False)
        Me.pageCurrency.ResumeLayout(False)
        Me.pageCurrency.PerformLayout()
        Me.TabControl4.ResumeLayout(False)
        Me.pageAuditItem.ResumeLayout(False)
        Me.pageAuditItem.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents labelSave As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabpage2xx As System.Windows.Forms.TabControl
    Friend WithEvents pageQuantityPrice As System.Windows.Forms.TabPage
    Friend WithEvents CurrencyTabs As System.Windows.Forms.TabControl
    Friend WithEvents pageCurrency As System.Windows.Forms.TabPage
    Friend WithEvents TabControl4 As System.Windows.Forms.TabControl
    Friend WithEvents pageAuditItem As System.Windows.Forms.TabPage
    Friend WithEvents intCodeClassID As SolleVik.OutlinedComboBox
    Friend WithEvents labelCodeClassID As SolleVik.FieldLabel
    Friend WithEvents labelCode As SolleVik.FieldLabel
    Friend WithEvents strSubCode As SolleVik.Controls2.InputTextBox
    Friend WithEvents strCode As SolleVik.Controls2.InputTextBox
    Friend WithEvents checkCredit As System.Windows.Forms.RadioButton
    Friend WithEvents checkDebit As System.Windows.Forms.RadioButton
    Friend WithEvents strCodeName As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelCodeName As System.Windows.Forms.Label
    Friend WithEvents labelProperty As System.Windows.Forms.Label
    Friend WithEvents checkForeignCurrency As System.Windows.Forms.RadioButton
    Friend WithEvents checkOriginalCurrency As System.Windows.Forms.RadioButton
    Friend WithEvents strMeasureCurrency As SolleVik.OutlinedComboBox
    Friend WithEvents fAdjustExchange As System.Windows.Forms.CheckBox
    Friend WithEvents btnEditCurrency As System.Windows.Forms.Button
    Friend WithEvents labelUnit As SolleVik.FieldLabel
    Friend WithEvents fQuantityPrice As System.Windows.Forms.CheckBox
    Friend WithEvents btnEditUnitList As System.Windows.Forms.Button
    Friend WithEvents strUnit As SolleVik.OutlinedComboBox
    Friend WithEvents labelFrameUserDefine As SolleVik.FieldLabel
    Friend WithEvents labelFrameAuditItem As SolleVik.FieldLabel
    Friend WithEvents fUserDefine2 As System.Windows.Forms.CheckBox
    Friend WithEvents fUserDefine1 As System.Windows.Forms.CheckBox
    Friend WithEvents fEmployeeID As System.Windows.Forms.CheckBox
    Friend WithEvents fDepartmentID As System.Windows.Forms.CheckBox
    Friend WithEvents fCompanyID As System.Windows.Forms.CheckBox
    Friend WithEvents btnSetting As System.Windows.Forms.Button
    Friend WithEvents labelAuditItemRemark As System.Windows.Forms.RichTextBox

End Class
