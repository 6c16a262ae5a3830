<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLInformation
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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageGeneral = New System.Windows.Forms.TabPage
        Me.pageCurrentPeriod = New System.Windows.Forms.TabPage
        Me.pageCode = New System.Windows.Forms.TabPage
        Me.labelRemark = New System.Windows.Forms.RichTextBox
        Me.pbWindow = New System.Windows.Forms.PictureBox
        Me.labelExit = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.txtAccountDataVersion = New SolleVik.Controls2.InputTextBox
        Me.labelAccountDataVersion = New SolleVik.FieldLabel
        Me.txtDataFilePath = New SolleVik.Controls2.InputTextBox
        Me.labelDataFilePath = New SolleVik.FieldLabel
        Me.txtGLStartTime = New SolleVik.Controls2.InputTextBox
        Me.labelGLStartTime = New SolleVik.FieldLabel
        Me.txtCodeStructure = New SolleVik.Controls2.InputTextBox
        Me.labelCodeStructure = New SolleVik.FieldLabel
        Me.txtDefaultCurrency = New SolleVik.Controls2.InputTextBox
        Me.labelDefaultCurrency = New SolleVik.FieldLabel
        Me.txtCompanyName = New SolleVik.Controls2.InputTextBox
        Me.labelCompanyName = New SolleVik.FieldLabel
        Me.txtAlreadyCloseForwardProfit = New SolleVik.Controls2.InputTextBox
        Me.labelCloseForwardProfit = New SolleVik.FieldLabel
        Me.strUnpostVoucher = New SolleVik.Controls2.InputTextBox
        Me.labelUnpostVoucherNumber = New SolleVik.FieldLabel
        Me.strUnauditVoucher = New SolleVik.Controls2.InputTextBox
        Me.labelUnauditVoucherNumber = New SolleVik.FieldLabel
        Me.strVoucherNumber = New SolleVik.Controls2.InputTextBox
        Me.labelVoucherNumber = New SolleVik.FieldLabel
        Me.txtCurrentPeriod = New SolleVik.Controls2.InputTextBox
        Me.labelCurrentPeriod = New SolleVik.FieldLabel
        Me.txtCode_used = New SolleVik.Controls2.InputTextBox
        Me.lblCode_used = New SolleVik.FieldLabel
        Me.txtCode_end = New SolleVik.Controls2.InputTextBox
        Me.lblCode_end = New SolleVik.FieldLabel
        Me.txtCode_4 = New SolleVik.Controls2.InputTextBox
        Me.lblCode_4 = New SolleVik.FieldLabel
        Me.txtCode_3 = New SolleVik.Controls2.InputTextBox
        Me.lblCode_3 = New SolleVik.FieldLabel
        Me.txtCode_2 = New SolleVik.Controls2.InputTextBox
        Me.lblCode_2 = New SolleVik.FieldLabel
        Me.txtCode_1 = New SolleVik.Controls2.InputTextBox
        Me.lblCode_1 = New SolleVik.FieldLabel
        Me.txtCode_all = New SolleVik.Controls2.InputTextBox
        Me.lblCode_all = New SolleVik.FieldLabel
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.pageCurrentPeriod.SuspendLayout()
        Me.pageCode.SuspendLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Controls.Add(Me.pageCurrentPeriod)
        Me.TabControl1.Controls.Add(Me.pageCode)
        Me.TabControl1.Location = New System.Drawing.Point(1, 68)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(346, 244)
        Me.TabControl1.TabIndex = 59
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.txtAccountDataVersion)
        Me.pageGeneral.Controls.Add(Me.labelAccountDataVersion)
        Me.pageGeneral.Controls.Add(Me.txtDataFilePath)
        Me.pageGeneral.Controls.Add(Me.labelDataFilePath)
        Me.pageGeneral.Controls.Add(Me.txtGLStartTime)
        Me.pageGeneral.Controls.Add(Me.labelGLStartTime)
        Me.pageGeneral.Controls.Add(Me.txtCodeStructure)
        Me.pageGeneral.Controls.Add(Me.labelCodeStructure)
        Me.pageGeneral.Controls.Add(Me.txtDefaultCurrency)
        Me.pageGeneral.Controls.Add(Me.labelDefaultCurrency)
        Me.pageGeneral.Controls.Add(Me.txtCompanyName)
        Me.pageGeneral.Controls.Add(Me.labelCompanyName)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(338, 218)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "General"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'pageCurrentPeriod
        '
        Me.pageCurrentPeriod.Controls.Add(Me.txtAlreadyCloseForwardProfit)
        Me.pageCurrentPeriod.Controls.Add(Me.labelCloseForwardProfit)
        Me.pageCurrentPeriod.Controls.Add(Me.strUnpostVoucher)
        Me.pageCurrentPeriod.Controls.Add(Me.labelUnpostVoucherNumber)
        Me.pageCurrentPeriod.Controls.Add(Me.strUnauditVoucher)
        Me.pageCurrentPeriod.Controls.Add(Me.labelUnauditVoucherNumber)
        Me.pageCurrentPeriod.Controls.Add(Me.strVoucherNumber)
        Me.pageCurrentPeriod.Controls.Add(Me.labelVoucherNumber)
        Me.pageCurrentPeriod.Controls.Add(Me.txtCurrentPeriod)
        Me.pageCurrentPeriod.Controls.Add(Me.labelCurrentPeriod)
        Me.pageCurrentPeriod.Location = New System.Drawing.Point(4, 22)
        Me.pageCurrentPeriod.Name = "pageCurrentPeriod"
        Me.pageCurrentPeriod.Padding = New System.Windows.Forms.Padding(3)
        Me.pageCurrentPeriod.Size = New System.Drawing.Size(338, 218)
        Me.pageCurrentPeriod.TabIndex = 1
        Me.pageCurrentPeriod.Text = "Current Period"
        Me.pageCurrentPeriod.UseVisualStyleBackColor = True
        '
        'pageCode
        '
        Me.pageCode.Controls.Add(Me.txtCode_used)
        Me.pageCode.Controls.Add(Me.lblCode_used)
        Me.pageCode.Controls.Add(Me.txtCode_end)
        Me.pageCode.Controls.Add(Me.lblCode_end)
        Me.pageCode.Controls.Add(Me.txtCode_4)
        Me.pageCode.Controls.Add(Me.lblCode_4)
        Me.pageCode.Controls.Add(Me.txtCode_3)
        Me.pageCode.Controls.Add(Me.lblCode_3)
        Me.pageCode.Controls.Add(Me.txtCode_2)
        Me.pageCode.Controls.Add(Me.lblCode_2)
        Me.pageCode.Controls.Add(Me.txtCode_1)
        Me.pageCode.Controls.Add(Me.lblCode_1)
        Me.pageCode.Controls.Add(Me.txtCode_all)
        Me.pageCode.Controls.Add(Me.lblCode_all)
        Me.pageCode.Location = New System.Drawing.Point(4, 22)
        Me.pageCode.Name = "pageCode"
        Me.pageCode.Padding = New System.Windows.Forms.Padding(3)
        Me.pageCode.Size = New System.Drawing.Size(338, 218)
        Me.pageCode.TabIndex = 2
        Me.pageCode.Text = "Code Structure"
        Me.pageCode.UseVisualStyleBackColor = True
        '
        'labelRemark
        '
        Me.labelRemark.BackColor = System.Drawing.SystemColors.Control
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(65, 3)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelRemark.Size = New System.Drawing.Size(281, 59)
        Me.labelRemark.TabIndex = 58
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "è¿è¡ Cylevio æ¶¦ç»å¡è¯·å¼å®¶æ¨ç¨çæ¶¦ç»å¡ãå¯ä»¥å®è£è¿è¡ Cylevio ç¨åºåç¼"& _
            "è¾æä»¶ï¼æ¬ç³»ç»ä»£ç å®å¨éç¨ BSD åè®®ã"
        '
        'pbWindow
        '
        Me.pbWindow.Location = New System.Drawing.Point(3, 8)
        Me.pbWindow.Name = "pbWindow"
        Me.pbWindow.Size = New System.Drawing.Size(54, 50)
        Me.pbWindow.TabIndex = 57
        Me.pbWindow.TabStop = False
        '
        'labelExit
        '
        Me.labelExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelExit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelExit.Location = New System.Drawing.Point(147, 375)
        Me.labelExit.Name = "labelExit"
        Me.labelExit.Size = New System.Drawing.Size(50, 13)
        Me.labelExit.TabIndex = 55
        Me.labelExit.Text = "Exit"
        Me.labelExit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExit.Location = New System.Drawing.Point(147, 331)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(50, 40)
        Me.btnExit.TabIndex = 54
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'txtAccountDataVersion
        '
        Me.txtAccountDataVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAccountDataVersion.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtAccountDataVersion.Location = New System.Drawing.Point(241, 194)
        Me.txtAccountDataVersion.Multiline = True
        Me.txtAccountDataVersion.Name = "txtAccountDataVersion"
        Me.txtAccountDataVersion.ReadOnly = True
        Me.txtAccountDataVersion.Size = New System.Drawing.Size(91, 18)
        Me.txtAccountDataVersion.TabIndex = 62
        Me.txtAccountDataVersion.TabStop = False
        Me.txtAccountDataVersion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtAccountDataVersion.WordWrap = False
        '
        'labelAccountDataVersion
        '
        Me.labelAccountDataVersion.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAccountDataVersion.Location = New System.Drawing.Point(3, 195)
        Me.labelAccountDataVersion.Name = "labelAccountDataVersion"
        Me.labelAccountDataVersion.Size = New System.Drawing.Size(238, 17)
        Me.labelAccountDataVersion.TabIndex = 61
        Me.labelAccountDataVersion.Text = "å¸å¥ææ°æ®çæ¬"
        '
        'txtDataFilePath
        '
        Me.txtDataFilePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDataFilePath.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDataFilePath.Location = New System.Drawing.Point(121, 112)
        Me.txtDataFilePath.Multiline = True
        Me.txtDataFilePath.Name = "txtDataFilePath"
        Me.txtDataFilePath.ReadOnly = True
        Me.txtDataFilePath.Size = New System.Drawing.Size(211, 74)
        Me.txtDataFilePath.TabIndex = 60
        Me.txtDataFilePath.TabStop = False
        '
        'labelDataFilePath
        '
        Me.labelDataFilePath.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDataFilePath.Location = New System.Drawing.Point(3, 123)
        Me.labelDataFilePath.Name = "labelDataFilePath"
        Me.labelDataFilePath.Size = New System.Drawing.Size(118, 63)
        Me.labelDataFilePath.TabIndex = 59
        Me.labelDataFilePath.Text = "å¸å¥ææ°æ®å­æ¾æä»¶å¤¹"
        '
        'txtGLStartTime
        '
        Me.txtGLStartTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGLStartTime.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtGLStartTime.Location = New System.Drawing.Point(121, 86)
        Me.txtGLStartTime.Multiline = True
        Me.txtGLStartTime.Name = "txtGLStartTime"
        Me.txtGLStartTime.ReadOnly = True
        Me.txtGLStartTime.Size = New System.Drawing.Size(211, 18)
        Me.txtGLStartTime.TabIndex = 58
        Me.txtGLStartTime.TabStop = False
        Me.txtGLStartTime.WordWrap = False
        '
        'labelGLStartTime
        '
        Me.labelGLStartTime.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelGLStartTime.Location = New System.Drawing.Point(3, 87)
        Me.labelGLStartTime.Name = "labelGLStartTime"
        Me.labelGLStartTime.Size = New System.Drawing.Size(118, 17)
        Me.labelGLStartTime.TabIndex = 57
        Me.labelGLStartTime.Text = "å¸å¥å¼å§æ¶é´"
        '
        'txtCodeStructure
        '
        Me.txtCodeStructure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCodeStructure.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCodeStructure.Location = New System.Drawing.Point(121, 60)
        Me.txtCodeStructure.Multiline = True
        Me.txtCodeStructure.Name = "txtCodeStructure"
        Me.txtCodeStructure.ReadOnly = True
        Me.txtCodeStructure.Size = New System.Drawing.Size(211, 18)
        Me.txtCodeStructure.TabIndex = 56
        Me.txtCodeStructure.TabStop = False
        Me.txtCodeStructure.WordWrap = False
        '
        'labelCodeStructure
        '
        Me.labelCodeStructure.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCodeStructure.Location = New System.Drawing.Point(3, 61)
        Me.labelCodeStructure.Name = "labelCodeStructure"
        Me.labelCodeStructure.Size = New System.Drawing.Size(118, 17)
        Me.labelCodeStructure.TabIndex = 55
        Me.labelCodeStructure.Text = "ç§ç®ä»£ç ç»æ"
        '
        'txtDefaultCurrency
        '
        Me.txtDefaultCurrency.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultCurrency.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDefaultCurrency.Location = New System.Drawing.Point(121, 34)
        Me.txtDefaultCurrency.Multiline = True
        Me.txtDefaultCurrency.Name = "txtDefaultCurrency"
        Me.txtDefaultCurrency.ReadOnly = True
        Me.txtDefaultCurrency.Size = New System.Drawing.Size(211, 18)
        Me.txtDefaultCurrency.TabIndex = 54
        Me.txtDefaultCurrency.TabStop = False
        Me.txtDefaultCurrency.WordWrap = False
        '
        'labelDefaultCurrency
        '
        Me.labelDefaultCurrency.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDefaultCurrency.Location = New System.Drawing.Point(3, 35)
        Me.labelDefaultCurrency.Name = "labelDefaultCurrency"
        Me.labelDefaultCurrency.Size = New System.Drawing.Size(118, 17)
        Me.labelDefaultCurrency.TabIndex = 53
        Me.labelDefaultCurrency.Text = "æ¬ä½è´§å¸"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompanyName.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCompanyName.Location = New System.Drawing.Point(121, 8)
        Me.txtCompanyName.Multiline = True
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.ReadOnly = True
        Me.txtCompanyName.Size = New System.Drawing.Size(211, 18)
        Me.txtCompanyName.TabIndex = 52
        Me.txtCompanyName.TabStop = False
        Me.txtCompanyName.WordWrap = False
        '
        'labelCompanyName
        '
        Me.labelCompanyName.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCompanyName.Location = New System.Drawing.Point(3, 9)
        Me.labelCompanyName.Name = "labelCompanyName"
        Me.labelCompanyName.Size = New System.Drawing.Size(118, 17)
        Me.labelCompanyName.TabIndex = 51
        Me.labelCompanyName.Text = "å¬å¸å·ç§°"
        '
        'txtAlreadyCloseForwardProfit
        '
        Me.txtAlreadyCloseForwardProfit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAlreadyCloseForwardProfit.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtAlreadyCloseForwardProfit.Location = New System.Drawing.Point(241, 109)
        Me.txtAlreadyCloseForwardProfit.Multiline = True
        Me.txtAlreadyCloseForwardProfit.Name = "txtAlreadyCloseForwardProfit"
        Me.txtAlreadyCloseForwardProfit.ReadOnly = True
        Me.txtAlreadyCloseForwardProfit.Size = New System.Drawing.Size(91, 18)
        Me.txtAlreadyCloseForwardProfit.TabIndex = 72
        Me.txtAlreadyCloseForwardProfit.TabStop = False
        Me.txtAlreadyCloseForwardProfit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtAlreadyCloseForwardProfit.WordWrap = False
        '
        'labelCloseForwardProfit
        '
        Me.labelCloseForwardProfit.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCloseForwardProfit.Location = New System.Drawing.Point(2, 110)
        Me.labelCloseForwardProfit.Name = "labelCloseForwardProfit"
        Me.labelCloseForwardProfit.Size = New System.Drawing.Size(239, 17)
        Me.labelCloseForwardProfit.TabIndex = 71
        Me.labelCloseForwardProfit.Text = "å·²ç»å°ä¸å¹´ç»åè½»åå·ï¼ç®çåè½»ç"
        '
        'strUnpostVoucher
        '
        Me.strUnpostVoucher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strUnpostVoucher.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strUnpostVoucher.Location = New System.Drawing.Point(241, 84)
        Me.strUnpostVoucher.Multiline = True
        Me.strUnpostVoucher.Name = "strUnpostVoucher"
        Me.strUnpostVoucher.ReadOnly = True
        Me.strUnpostVoucher.Size = New System.Drawing.Size(91, 18)
        Me.strUnpostVoucher.TabIndex = 70
        Me.strUnpostVoucher.TabStop = False
        Me.strUnpostVoucher.Text = "2"
        Me.strUnpostVoucher.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.strUnpostVoucher.WordWrap = False
        '
        'labelUnpostVoucherNumber
        '
        Me.labelUnpostVoucherNumber.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUnpostVoucherNumber.Location = New System.Drawing.Point(3, 85)
        Me.labelUnpostVoucherNumber.Name = "labelUnpostVoucherNumber"
        Me.labelUnpostVoucherNumber.Size = New System.Drawing.Size(238, 17)
        Me.labelUnpostVoucherNumber.TabIndex = 69
        Me.labelUnpostVoucherNumber.Text = "å¾è¿è´¦å¡ç"
        '
        'strUnauditVoucher
        '
        Me.strUnauditVoucher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strUnauditVoucher.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strUnauditVoucher.Location = New System.Drawing.Point(241, 59)
        Me.strUnauditVoucher.Multiline = True
        Me.strUnauditVoucher.Name = "strUnauditVoucher"
        Me.strUnauditVoucher.ReadOnly = True
        Me.strUnauditVoucher.Size = New System.Drawing.Size(91, 18)
        Me.strUnauditVoucher.TabIndex = 68
        Me.strUnauditVoucher.TabStop = False
        Me.strUnauditVoucher.Text = "åºç¨±å"
        Me.strUnauditVoucher.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.strUnauditVoucher.WordWrap = False
        '
        'labelUnauditVoucherNumber
        '
        Me.labelUnauditVoucherNumber.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUnauditVoucherNumber.Location = New System.Drawing.Point(3, 60)
        Me.labelUnauditVoucherNumber.Name = "labelUnauditVoucherNumber"
        Me.labelUnauditVoucherNumber.Size = New System.Drawing.Size(238, 17)
        Me.labelUnauditVoucherNumber.TabIndex = 67
        Me.labelUnauditVoucherNumber.Text = "å¾å®¡æ ¸è´¦å¡ç"
        '
        'strVoucherNumber
        '
        Me.strVoucherNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strVoucherNumber.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strVoucherNumber.Location = New System.Drawing.Point(241, 34)
        Me.strVoucherNumber.Multiline = True
        Me.strVoucherNumber.Name = "strVoucherNumber"
        Me.strVoucherNumber.ReadOnly = True
        Me.strVoucherNumber.Size = New System.Drawing.Size(91, 18)
        Me.strVoucherNumber.TabIndex = 66
        Me.strVoucherNumber.TabStop = False
        Me.strVoucherNumber.Text = "0"
        Me.strVoucherNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.strVoucherNumber.WordWrap = False
        '
        'labelVoucherNumber
        '
        Me.labelVoucherNumber.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelVoucherNumber.Location = New System.Drawing.Point(3, 35)
        Me.labelVoucherNumber.Name = "labelVoucherNumber"
        Me.labelVoucherNumber.Size = New System.Drawing.Size(238, 17)
        Me.labelVoucherNumber.TabIndex = 65
        Me.labelVoucherNumber.Text = "å½åè´¦ç°ç"
        '
        'txtCurrentPeriod
        '
        Me.txtCurrentPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCurrentPeriod.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCurrentPeriod.Location = New System.Drawing.Point(112, 8)
        Me.txtCurrentPeriod.Multiline = True
        Me.txtCurrentPeriod.Name = "txtCurrentPeriod"
        Me.txtCurrentPeriod.ReadOnly = True
        Me.txtCurrentPeriod.Size = New System.Drawing.Size(220, 18)
        Me.txtCurrentPeriod.TabIndex = 64
        Me.txtCurrentPeriod.TabStop = False
        Me.txtCurrentPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCurrentPeriod.WordWrap = False
        '
        'labelCurrentPeriod
        '
        Me.labelCurrentPeriod.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCurrentPeriod.Location = New System.Drawing.Point(3, 9)
        Me.labelCurrentPeriod.Name = "labelCurrentPeriod"
        Me.labelCurrentPeriod.Size = New System.Drawing.Size(109, 17)
        Me.labelCurrentPeriod.TabIndex = 63
        Me.labelCurrentPeriod.Text = "å½åä¼è®¡ææ"
        '
        'txtCode_used
        '
        Me.txtCode_used.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCode_used.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCode_used.Location = New System.Drawing.Point(241, 173)
        Me.txtCode_used.Multiline = True
        Me.txtCode_used.Name = "txtCode_used"
        Me.txtCode_used.ReadOnly = True
        Me.txtCode_used.Size = New System.Drawing.Size(91, 18)
        Me.txtCode_used.TabIndex = 80
        Me.txtCode_used.TabStop = False
        Me.txtCode_used.Text = "22"
        Me.txtCode_used.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCode_used.WordWrap = False
        '
        'lblCode_used
        '
        Me.lblCode_used.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblCode_used.Location = New System.Drawing.Point(3, 174)
        Me.lblCode_used.Name = "lblCode_used"
        Me.lblCode_used.Size = New System.Drawing.Size(238, 17)
        Me.lblCode_used.TabIndex = 79
        Me.lblCode_used.Text = "ä»£åºå¼åç§ç®æ°é"
        '
        'txtCode_end
        '
        Me.txtCode_end.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCode_end.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCode_end.Location = New System.Drawing.Point(241, 148)
        Me.txtCode_end.Multiline = True
        Me.txtCode_end.Name = "txtCode_end"
        Me.txtCode_end.ReadOnly = True
        Me.txtCode_end.Size = New System.Drawing.Size(91, 18)
        Me.txtCode_end.TabIndex = 78
        Me.txtCode_end.TabStop = False
        Me.txtCode_end.Text = "22"
        Me.txtCode_end.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCode_end.WordWrap = False
        '
        'lblCode_end
        '
        Me.lblCode_end.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblCode_end.Location = New System.Drawing.Point(3, 149)
        Me.lblCode_end.Name = "lblCode_end"
        Me.lblCode_end.Size = New System.Drawing.Size(238, 17)
        Me.lblCode_end.TabIndex = 77
        Me.lblCode_end.Text = "æ«èçº§ä»£ç æå¤§é¿åº¦"
        '
        'txtCode_4
        '
        Me.txtCode_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCode_4.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCode_4.Location = New System.Drawing.Point(241, 108)
        Me.txtCode_4.Multiline = True
        Me.txtCode_4.Name = "txtCode_4"
        Me.txtCode_4.ReadOnly = True
        Me.txtCode_4.Size = New System.Drawing.Size(91, 18)
        Me.txtCode_4.TabIndex = 76
        Me.txtCode_4.TabStop = False
        Me.txtCode_4.Text = "22"
        Me.txtCode_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCode_4.WordWrap = False
        '
        'lblCode_4
        '
        Me.lblCode_4.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblCode_4.Location = New System.Drawing.Point(32, 109)
        Me.lblCode_4.Name = "lblCode_4"
        Me.lblCode_4.Size = New System.Drawing.Size(209, 17)
        Me.lblCode_4.TabIndex = 75
        Me.lblCode_4.Text = "åçº§ä»£ç æå¤§é¿åº¦"
        '
        'txtCode_3
        '
        Me.txtCode_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCode_3.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCode_3.Location = New System.Drawing.Point(241, 83)
        Me.txtCode_3.Multiline = True
        Me.txtCode_3.Name = "txtCode_3"
        Me.txtCode_3.ReadOnly = True
        Me.txtCode_3.Size = New System.Drawing.Size(91, 18)
        Me.txtCode_3.TabIndex = 74
        Me.txtCode_3.TabStop = False
        Me.txtCode_3.Text = "22"
        Me.txtCode_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCode_3.WordWrap = False
        '
        'lblCode_3
        '
        Me.lblCode_3.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblCode_3.Location = New System.Drawing.Point(32, 84)
        Me.lblCode_3.Name = "lblCode_3"
        Me.lblCode_3.Size = New System.Drawing.Size(209, 17)
        Me.lblCode_3.TabIndex = 73
        Me.lblCode_3.Text = "ä¸çº§ä»£ç æå¤§é¿åº¦"
        '
        'txtCode_2
        '
        Me.txtCode_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCode_2.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCode_2.Location = New System.Drawing.Point(241, 58)
        Me.txtCode_2.Multiline = True
        Me.txtCode_2.Name = "txtCode_2"
        Me.txtCode_2.ReadOnly = True
        Me.txtCode_2.Size = New System.Drawing.Size(91, 18)
        Me.txtCode_2.TabIndex = 72
        Me.txtCode_2.TabStop = False
        Me.txtCode_2.Text = "22"
        Me.txtCode_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCode_2.WordWrap = False
        '
        'lblCode_2
        '
        Me.lblCode_2.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblCode_2.Location = New System.Drawing.Point(32, 59)
        Me.lblCode_2.Name = "lblCode_2"
        Me.lblCode_2.Size = New System.Drawing.Size(209, 17)
        Me.lblCode_2.TabIndex = 71
        Me.lblCode_2.Text = "äºçº§ä»£ç æå¤§é¿åº¦"
        '
        'txtCode_1
        '
        Me.txtCode_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCode_1.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCode_1.Location = New System.Drawing.Point(241, 33)
        Me.txtCode_1.Multiline = True
        Me.txtCode_1.Name = "txtCode_1"
        Me.txtCode_1.ReadOnly = True
        Me.txtCode_1.Size = New System.Drawing.Size(91, 18)
        Me.txtCode_1.TabIndex = 70
        Me.txtCode_1.TabStop = False
        Me.txtCode_1.Text = "22"
        Me.txtCode_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCode_1.WordWrap = False
        '
        'lblCode_1
        '
        Me.lblCode_1.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblCode_1.Location = New System.Drawing.Point(32, 34)
        Me.lblCode_1.Name = "lblCode_1"
        Me.lblCode_1.Size = New System.Drawing.Size(209, 17)
        Me.lblCode_1.TabIndex = 69
        Me.lblCode_1.Text = "ä¸çº§ä»£ç æå¤§é¿åº¦"
        '
        'txtCode_all
        '
        Me.txtCode_all.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCode_all.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCode_all.Location = New System.Drawing.Point(241, 8)
        Me.txtCode_all.Multiline = True
        Me.txtCode_all.Name = "txtCode_all"
        Me.txtCode_all.ReadOnly = True
        Me.txtCode_all.Size = New System.Drawing.Size(91, 18)
        Me.txtCode_all.TabIndex = 68
        Me.txtCode_all.TabStop = False
        Me.txtCode_all.Text = "22"
        Me.txtCode_all.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCode_all.WordWrap = False
        '
        'lblCode_all
        '
        Me.lblCode_all.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblCode_all.Location = New System.Drawing.Point(3, 9)
        Me.lblCode_all.Name = "lblCode_all"
        Me.lblCode_all.Size = New System.Drawing.Size(238, 17)
        Me.lblCode_all.TabIndex = 67
        Me.lblCode_all.Text = "ç§ç®æå¤§ä»£ç é¿åº¦"
        '
        'frmGLInformation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(348, 390)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.pbWindow)
        Me.Controls.Add(Me.labelExit)
        Me.Controls.Add(Me.btnExit)
        Me.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLInformation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "æªæ"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        Me.pageCurrentPeriod.ResumeLayout(False)
        Me.pageCurrentPeriod.PerformLayout()
        Me.pageCode.ResumeLayout(False)
        Me.pageCode.PerformLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtCompanyName As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelCompanyName As SolleVik.FieldLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents pageCurrentPeriod As System.Windows.Forms.TabPage
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents pbWindow As System.Windows.Forms.PictureBox
    Friend WithEvents labelExit As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtAccountDataVersion As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelAccountDataVersion As SolleVik.FieldLabel
    Friend WithEvents txtDataFilePath As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelDataFilePath As SolleVik.FieldLabel
    Friend WithEvents txtGLStartTime As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelGLStartTime As SolleVik.FieldLabel
    Friend WithEvents txtCodeStructure As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelCodeStructure As SolleVik.FieldLabel
    Friend WithEvents txtDefaultCurrency As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelDefaultCurrency As SolleVik.FieldLabel
    Friend WithEvents txtAlreadyCloseForwardProfit As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelCloseForwardProfit As SolleVik.FieldLabel
    Friend WithEvents strUnpostVoucher As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelUnpostVoucherNumber As SolleVik.FieldLabel
    Friend WithEvents strUnauditVoucher As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelUnauditVoucherNumber As SolleVik.FieldLabel
    Friend WithEvents strVoucherNumber As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelVoucherNumber As SolleVik.FieldLabel
    Friend WithEvents txtCurrentPeriod As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelCurrentPeriod As SolleVik.FieldLabel
    Friend WithEvents pageCode As System.Windows.Forms.TabPage
    Friend WithEvents txtCode_all As SolleVik.Controls2.InputTextBox
    Friend WithEvents lblCode_all As SolleVik.FieldLabel
    Friend WithEvents txtCode_used As SolleVik.Controls2.InputTextBox
    Friend WithEvents lblCode_used As SolleVik.FieldLabel
    Friend WithEvents txtCode_end As SolleVik.Controls2.InputTextBox
    Friend WithEvents lblCode_end As SolleVik.FieldLabel
    Friend WithEvents txtCode_4 As SolleVik.Controls2.InputTextBox
    Friend WithEvents lblCode_4 As SolleVik.FieldLabel
    Friend WithEvents txtCode_3 As SolleVik.Controls2.InputTextBox
    Friend WithEvents lblCode_3 As SolleVik.FieldLabel
    Friend WithEvents txtCode_2 As SolleVik.Controls2.InputTextBox
    Friend WithEvents lblCode_2 As SolleVik.FieldLabel
    Friend WithEvents txtCode_1 As SolleVik.Controls2.InputTextBox
    Friend WithEvents lblCode_1 As SolleVik.FieldLabel
End Class
