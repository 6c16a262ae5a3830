<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMUserPermission
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSMUserPermission))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pagePermission = New System.Windows.Forms.TabPage
        Me.labelCriticalFunction = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnCheckAll = New System.Windows.Forms.ToolStripButton
        Me.btnCheckNone = New System.Windows.Forms.ToolStripButton
        Me.btnSave = New System.Windows.Forms.ToolStripButton
        Me.Vendor_view = New System.Windows.Forms.CheckBox
        Me.Vendor_manage = New System.Windows.Forms.CheckBox
        Me.UserDefineReport_manage = New System.Windows.Forms.CheckBox
        Me.SMSysInformation = New System.Windows.Forms.CheckBox
        Me.SMSysError = New System.Windows.Forms.CheckBox
        Me.SMRegister = New System.Windows.Forms.CheckBox
        Me.SMPermission = New System.Windows.Forms.CheckBox
        Me.SMOperationLog = New System.Windows.Forms.CheckBox
        Me.SMNote = New System.Windows.Forms.CheckBox
        Me.SMMiscInformation_view = New System.Windows.Forms.CheckBox
        Me.SMMiscInformation_manage = New System.Windows.Forms.CheckBox
        Me.SMLocalOption = New System.Windows.Forms.CheckBox
        Me.SMDepartment = New System.Windows.Forms.CheckBox
        Me.SMCompanySetup = New System.Windows.Forms.CheckBox
        Me.SMCheckAccountData = New System.Windows.Forms.CheckBox
        Me.SMAdjustCodeStructure = New System.Windows.Forms.CheckBox
        Me.ReportAccountBook_voucherSummary = New System.Windows.Forms.CheckBox
        Me.ReportAccountBook_trialBalance = New System.Windows.Forms.CheckBox
        Me.ReportAccountBook_subsidiaryLedger = New System.Windows.Forms.CheckBox
        Me.ReportAccountBook_qtySubsidiaryLedger = New System.Windows.Forms.CheckBox
        Me.ReportAccountBook_qtyGeneralLedger = New System.Windows.Forms.CheckBox
        Me.ReportAccountBook_GeneralLedger = New System.Windows.Forms.CheckBox
        Me.ReportAccountBook_dailyReport = New System.Windows.Forms.CheckBox
        Me.ReportAccountBook_dailyAccount = New System.Windows.Forms.CheckBox
        Me.ReportAccountBook_codeBalance = New System.Windows.Forms.CheckBox
        Me.ReportAccountBook_auditItemDetail_filter = New System.Windows.Forms.CheckBox
        Me.GLPeriod_browse = New System.Windows.Forms.CheckBox
        Me.GLJournal_view = New System.Windows.Forms.CheckBox
        Me.GLJournal_manage = New System.Windows.Forms.CheckBox
        Me.GLJournal_auditPost = New System.Windows.Forms.CheckBox
        Me.GLInformation = New System.Windows.Forms.CheckBox
        Me.GLCode_view = New System.Windows.Forms.CheckBox
        Me.GLCode_manage = New System.Windows.Forms.CheckBox
        Me.GLCloseForwardProfit = New System.Windows.Forms.CheckBox
        Me.GLCloseCurrentPeriod_undo = New System.Windows.Forms.CheckBox
        Me.GLCloseCurrentPeriod = New System.Windows.Forms.CheckBox
        Me.GLAdjustExchange = New System.Windows.Forms.CheckBox
        Me.GLAccountDefault = New System.Windows.Forms.CheckBox
        Me.Employee_view = New System.Windows.Forms.CheckBox
        Me.Employee_manage = New System.Windows.Forms.CheckBox
        Me.Customer_view = New System.Windows.Forms.CheckBox
        Me.Customer_manage = New System.Windows.Forms.CheckBox
        Me.CashFlow = New System.Windows.Forms.CheckBox
        Me.AuditItem_userDefine2_view = New System.Windows.Forms.CheckBox
        Me.AuditItem_userDefine2_manage = New System.Windows.Forms.CheckBox
        Me.AuditItem_userDefine1_view = New System.Windows.Forms.CheckBox
        Me.AuditItem_userDefine1_manage = New System.Windows.Forms.CheckBox
        Me.labelRemark = New System.Windows.Forms.RichTextBox
        Me.pbWindow = New System.Windows.Forms.PictureBox
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.pageUser = New System.Windows.Forms.TabPage
        Me.btnDeleteUser = New System.Windows.Forms.Button
        Me.btnNewUser = New System.Windows.Forms.Button
        Me.Asset_view = New System.Windows.Forms.CheckBox
        Me.Asset_manage = New System.Windows.Forms.CheckBox
        Me.dgvUserList = New SolleVik.KeyNavigationGrid
        Me.TabControl1.SuspendLayout()
        Me.pagePermission.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.pageUser.SuspendLayout()
        CType(Me.dgvUserList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pagePermission)
        Me.TabControl1.Location = New System.Drawing.Point(2, 184)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(707, 323)
        Me.TabControl1.TabIndex = 59
        '
        'pagePermission
        '
        Me.pagePermission.Controls.Add(Me.Asset_view)
        Me.pagePermission.Controls.Add(Me.Asset_manage)
        Me.pagePermission.Controls.Add(Me.labelCriticalFunction)
        Me.pagePermission.Controls.Add(Me.ToolStrip1)
        Me.pagePermission.Controls.Add(Me.Vendor_view)
        Me.pagePermission.Controls.Add(Me.Vendor_manage)
        Me.pagePermission.Controls.Add(Me.UserDefineReport_manage)
        Me.pagePermission.Controls.Add(Me.SMSysInformation)
        Me.pagePermission.Controls.Add(Me.SMSysError)
        Me.pagePermission.Controls.Add(Me.SMRegister)
        Me.pagePermission.Controls.Add(Me.SMPermission)
        Me.pagePermission.Controls.Add(Me.SMOperationLog)
        Me.pagePermission.Controls.Add(Me.SMNote)
        Me.pagePermission.Controls.Add(Me.SMMiscInformation_view)
        Me.pagePermission.Controls.Add(Me.SMMiscInformation_manage)
        Me.pagePermission.Controls.Add(Me.SMLocalOption)
        Me.pagePermission.Controls.Add(Me.SMDepartment)
        Me.pagePermission.Controls.Add(Me.SMCompanySetup)
        Me.pagePermission.Controls.Add(Me.SMCheckAccountData)
        Me.pagePermission.Controls.Add(Me.SMAdjustCodeStructure)
        Me.pagePermission.Controls.Add(Me.ReportAccountBook_voucherSummary)
        Me.pagePermission.Controls.Add(Me.ReportAccountBook_trialBalance)
        Me.pagePermission.Controls.Add(Me.ReportAccountBook_subsidiaryLedger)
        Me.pagePermission.Controls.Add(Me.ReportAccountBook_qtySubsidiaryLedger)
        Me.pagePermission.Controls.Add(Me.ReportAccountBook_qtyGeneralLedger)
        Me.pagePermission.Controls.Add(Me.ReportAccountBook_GeneralLedger)
        Me.pagePermission.Controls.Add(Me.ReportAccountBook_dailyReport)
        Me.pagePermission.Controls.Add(Me.ReportAccountBook_dailyAccount)
        Me.pagePermission.Controls.Add(Me.ReportAccountBook_codeBalance)
        Me.pagePermission.Controls.Add(Me.ReportAccountBook_auditItemDetail_filter)
        Me.pagePermission.Controls.Add(Me.GLPeriod_browse)
        Me.pagePermission.Controls.Add(Me.GLJournal_view)
        Me.pagePermission.Controls.Add(Me.GLJournal_manage)
        Me.pagePermission.Controls.Add(Me.GLJournal_auditPost)
        Me.pagePermission.Controls.Add(Me.GLInformation)
        Me.pagePermission.Controls.Add(Me.GLCode_view)
        Me.pagePermission.Controls.Add(Me.GLCode_manage)
        Me.pagePermission.Controls.Add(Me.GLCloseForwardProfit)
        Me.pagePermission.Controls.Add(Me.GLCloseCurrentPeriod_undo)
        Me.pagePermission.Controls.Add(Me.GLCloseCurrentPeriod)
        Me.pagePermission.Controls.Add(Me.GLAdjustExchange)
        Me.pagePermission.Controls.Add(Me.GLAccountDefault)
        Me.pagePermission.Controls.Add(Me.Employee_view)
        Me.pagePermission.Controls.Add(Me.Employee_manage)
        Me.pagePermission.Controls.Add(Me.Customer_view)
        Me.pagePermission.Controls.Add(Me.Customer_manage)
        Me.pagePermission.Controls.Add(Me.CashFlow)
        Me.pagePermission.Controls.Add(Me.AuditItem_userDefine2_view)
        Me.pagePermission.Controls.Add(Me.AuditItem_userDefine2_manage)
        Me.pagePermission.Controls.Add(Me.AuditItem_userDefine1_view)
        Me.pagePermission.Controls.Add(Me.AuditItem_userDefine1_manage)
        Me.pagePermission.Location = New System.Drawing.Point(4, 21)
        Me.pagePermission.Name = "pagePermission"
        Me.pagePermission.Padding = New System.Windows.Forms.Padding(3)
        Me.pagePermission.Size = New System.Drawing.Size(699, 298)
        Me.pagePermission.TabIndex = 0
        Me.pagePermission.Text = "pagePermission"
        Me.pagePermission.UseVisualStyleBackColor = True
        '
        'labelCriticalFunction
        '
        Me.labelCriticalFunction.BackColor = System.Drawing.Color.Transparent
        Me.labelCriticalFunction.ForeColor = System.Drawing.Color.Blue
        Me.labelCriticalFunction.Location = New System.Drawing.Point(7, 33)
        Me.labelCriticalFunction.Name = "labelCriticalFunction"
        Me.labelCriticalFunction.Size = New System.Drawing.Size(442, 15)
        Me.labelCriticalFunction.TabIndex = 112
        Me.labelCriticalFunction.Text = "(*) Permission that will cause the disclosure of sensitive information"
        Me.labelCriticalFunction.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCheckAll, Me.btnCheckNone, Me.btnSave})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(693, 25)
        Me.ToolStrip1.TabIndex = 111
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnCheckAll
        '
        Me.btnCheckAll.Image = CType(resources.GetObject("btnCheckAll.Image"), System.Drawing.Image)
        Me.btnCheckAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCheckAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCheckAll.Name = "btnCheckAll"
        Me.btnCheckAll.Size = New System.Drawing.Size(52, 22)
        Me.btnCheckAll.Text = "(&A)"
        '
        'btnCheckNone
        '
        Me.btnCheckNone.Image = CType(resources.GetObject("btnCheckNone.Image"), System.Drawing.Image)
        Me.btnCheckNone.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCheckNone.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCheckNone.Name = "btnCheckNone"
        Me.btnCheckNone.Size = New System.Drawing.Size(60, 22)
        Me.btnCheckNone.Text = "(&B)"
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(60, 22)
        Me.btnSave.Text = "(&S)"
        '
        'Vendor_view
        '
        Me.Vendor_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Vendor_view.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Vendor_view.Location = New System.Drawing.Point(349, 102)
        Me.Vendor_view.Margin = New System.Windows.Forms.Padding(0)
        Me.Vendor_view.Name = "Vendor_view"
        Me.Vendor_view.Size = New System.Drawing.Size(161, 16)
        Me.Vendor_view.TabIndex = 110
        Me.Vendor_view.Tag = "Vendor_view"
        Me.Vendor_view.Text = "Vendor View"
        Me.Vendor_view.UseVisualStyleBackColor = True
        '
        'Vendor_manage
        '
        Me.Vendor_manage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Vendor_manage.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Vendor_manage.Location = New System.Drawing.Point(349, 118)
        Me.Vendor_manage.Margin = New System.Windows.Forms.Padding(0)
        Me.Vendor_manage.Name = "Vendor_manage"
        Me.Vendor_manage.Size = New System.Drawing.Size(161, 16)
        Me.Vendor_manage.TabIndex = 109
        Me.Vendor_manage.Tag = "Vendor_manage"
        Me.Vendor_manage.Text = "Vendor Manage"
        Me.Vendor_manage.UseVisualStyleBackColor = True
        '
        'UserDefineReport_manage
        '
        Me.UserDefineReport_manage.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.UserDefineReport_manage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UserDefineReport_manage.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UserDefineReport_manage.ForeColor = System.Drawing.Color.Blue
        Me.UserDefineReport_manage.Location = New System.Drawing.Point(515, 214)
        Me.UserDefineReport_manage.Margin = New System.Windows.Forms.Padding(0)
        Me.UserDefineReport_manage.Name = "UserDefineReport_manage"
        Me.UserDefineReport_manage.Size = New System.Drawing.Size(174, 33)
        Me.UserDefineReport_manage.TabIndex = 108
        Me.UserDefineReport_manage.Tag = "UserDefinedReport_manage"
        Me.UserDefineReport_manage.Text = "UserDefinedReport Manage"
        Me.UserDefineReport_manage.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.UserDefineReport_manage.UseVisualStyleBackColor = True
        '
        'SMSysInformation
        '
        Me.SMSysInformation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SMSysInformation.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SMSysInformation.Location = New System.Drawing.Point(181, 247)
        Me.SMSysInformation.Margin = New System.Windows.Forms.Padding(0)
        Me.SMSysInformation.Name = "SMSysInformation"
        Me.SMSysInformation.Size = New System.Drawing.Size(154, 16)
        Me.SMSysInformation.TabIndex = 107
        Me.SMSysInformation.Tag = "SMSysInformation"
        Me.SMSysInformation.Text = "System Information*"
        Me.SMSysInformation.UseVisualStyleBackColor = True
        '
        'SMSysError
        '
        Me.SMSysError.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SMSysError.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SMSysError.Location = New System.Drawing.Point(181, 231)
        Me.SMSysError.Margin = New System.Windows.Forms.Padding(0)
        Me.SMSysError.Name = "SMSysError"
        Me.SMSysError.Size = New System.Drawing.Size(154, 16)
        Me.SMSysError.TabIndex = 106
        Me.SMSysError.Tag = "SMSysError"
        Me.SMSysError.Text = "System Error Log*"
        Me.SMSysError.UseVisualStyleBackColor = True
        '
        'SMRegister
        '
        Me.SMRegister.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SMRegister.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SMRegister.Location = New System.Drawing.Point(181, 150)
        Me.SMRegister.Margin = New System.Windows.Forms.Padding(0)
        Me.SMRegister.Name = "SMRegister"
        Me.SMRegister.Size = New System.Drawing.Size(154, 16)
        Me.SMRegister.TabIndex = 105
        Me.SMRegister.Tag = "SMRegister"
        Me.SMRegister.Text = "Register"
        Me.SMRegister.UseVisualStyleBackColor = True
        '
        'SMPermission
        '
        Me.SMPermission.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SMPermission.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SMPermission.ForeColor = System.Drawing.Color.Blue
        Me.SMPermission.Location = New System.Drawing.Point(181, 118)
        Me.SMPermission.Margin = New System.Windows.Forms.Padding(0)
        Me.SMPermission.Name = "SMPermission"
        Me.SMPermission.Size = New System.Drawing.Size(154, 16)
        Me.SMPermission.TabIndex = 104
        Me.SMPermission.Tag = "SMPermission"
        Me.SMPermission.Text = "User Permission*"
        Me.SMPermission.UseVisualStyleBackColor = True
        '
        'SMOperationLog
        '
        Me.SMOperationLog.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SMOperationLog.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SMOperationLog.Location = New System.Drawing.Point(181, 215)
        Me.SMOperationLog.Margin = New System.Windows.Forms.Padding(0)
        Me.SMOperationLog.Name = "SMOperationLog"
        Me.SMOperationLog.Size = New System.Drawing.Size(154, 16)
        Me.SMOperationLog.TabIndex = 103
        Me.SMOperationLog.Tag = "SMOperationLog"
        Me.SMOperationLog.Text = "Operation Log"
        Me.SMOperationLog.UseVisualStyleBackColor = True
        '
        'SMNote
        '
        Me.SMNote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SMNote.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SMNote.Location = New System.Drawing.Point(181, 86)
        Me.SMNote.Margin = New System.Windows.Forms.Padding(0)
        Me.SMNote.Name = "SMNote"
        Me.SMNote.Size = New System.Drawing.Size(109, 16)
        Me.SMNote.TabIndex = 102
        Me.SMNote.Tag = "SMNote"
        Me.SMNote.Text = "Note"
        Me.SMNote.UseVisualStyleBackColor = True
        '
        'SMMiscInformation_view
        '
        Me.SMMiscInformation_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SMMiscInformation_view.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SMMiscInformation_view.Location = New System.Drawing.Point(349, 262)
        Me.SMMiscInformation_view.Margin = New System.Windows.Forms.Padding(0)
        Me.SMMiscInformation_view.Name = "SMMiscInformation_view"
        Me.SMMiscInformation_view.Size = New System.Drawing.Size(161, 16)
        Me.SMMiscInformation_view.TabIndex = 101
        Me.SMMiscInformation_view.Tag = "SMMiscInformation_view"
        Me.SMMiscInformation_view.Text = "Misc. Information View"
        Me.SMMiscInformation_view.UseVisualStyleBackColor = True
        '
        'SMMiscInformation_manage
        '
        Me.SMMiscInformation_manage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SMMiscInformation_manage.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SMMiscInformation_manage.Location = New System.Drawing.Point(349, 278)
        Me.SMMiscInformation_manage.Margin = New System.Windows.Forms.Padding(0)
        Me.SMMiscInformation_manage.Name = "SMMiscInformation_manage"
        Me.SMMiscInformation_manage.Size = New System.Drawing.Size(161, 16)
        Me.SMMiscInformation_manage.TabIndex = 100
        Me.SMMiscInformation_manage.Tag = "SMMiscInformation_manage"
        Me.SMMiscInformation_manage.Text = "Misc. Information Manage"
        Me.SMMiscInformation_manage.UseVisualStyleBackColor = True
        '
        'SMLocalOption
        '
        Me.SMLocalOption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SMLocalOption.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SMLocalOption.Location = New System.Drawing.Point(181, 263)
        Me.SMLocalOption.Margin = New System.Windows.Forms.Padding(0)
        Me.SMLocalOption.Name = "SMLocalOption"
        Me.SMLocalOption.Size = New System.Drawing.Size(154, 16)
        Me.SMLocalOption.TabIndex = 99
        Me.SMLocalOption.Tag = "SMLocalOption"
        Me.SMLocalOption.Text = "Local Option"
        Me.SMLocalOption.UseVisualStyleBackColor = True
        '
        'SMDepartment
        '
        Me.SMDepartment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SMDepartment.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SMDepartment.Location = New System.Drawing.Point(349, 134)
        Me.SMDepartment.Margin = New System.Windows.Forms.Padding(0)
        Me.SMDepartment.Name = "SMDepartment"
        Me.SMDepartment.Size = New System.Drawing.Size(161, 16)
        Me.SMDepartment.TabIndex = 98
        Me.SMDepartment.Tag = "SMDepartment"
        Me.SMDepartment.Text = "Department Info"
        Me.SMDepartment.UseVisualStyleBackColor = True
        '
        'SMCompanySetup
        '
        Me.SMCompanySetup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SMCompanySetup.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SMCompanySetup.Location = New System.Drawing.Point(349, 54)
        Me.SMCompanySetup.Margin = New System.Windows.Forms.Padding(0)
        Me.SMCompanySetup.Name = "SMCompanySetup"
        Me.SMCompanySetup.Size = New System.Drawing.Size(161, 16)
        Me.SMCompanySetup.TabIndex = 97
        Me.SMCompanySetup.Tag = "SMCompanySetup"
        Me.SMCompanySetup.Text = "Company Setup"
        Me.SMCompanySetup.UseVisualStyleBackColor = True
        '
        'SMCheckAccountData
        '
        Me.SMCheckAccountData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SMCheckAccountData.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SMCheckAccountData.Location = New System.Drawing.Point(181, 134)
        Me.SMCheckAccountData.Margin = New System.Windows.Forms.Padding(0)
        Me.SMCheckAccountData.Name = "SMCheckAccountData"
        Me.SMCheckAccountData.Size = New System.Drawing.Size(154, 16)
        Me.SMCheckAccountData.TabIndex = 96
        Me.SMCheckAccountData.Tag = "SMCheckAccountData"
        Me.SMCheckAccountData.Text = "Check AcctData"
        Me.SMCheckAccountData.UseVisualStyleBackColor = True
        '
        'SMAdjustCodeStructure
        '
        Me.SMAdjustCodeStructure.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SMAdjustCodeStructure.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SMAdjustCodeStructure.ForeColor = System.Drawing.Color.Blue
        Me.SMAdjustCodeStructure.Location = New System.Drawing.Point(8, 278)
        Me.SMAdjustCodeStructure.Margin = New System.Windows.Forms.Padding(0)
        Me.SMAdjustCodeStructure.Name = "SMAdjustCodeStructure"
        Me.SMAdjustCodeStructure.Size = New System.Drawing.Size(154, 16)
        Me.SMAdjustCodeStructure.TabIndex = 95
        Me.SMAdjustCodeStructure.Tag = "SMAdjustCodeStructure"
        Me.SMAdjustCodeStructure.Text = "Adjust Code Struct*"
        Me.SMAdjustCodeStructure.UseVisualStyleBackColor = True
        '
        'ReportAccountBook_voucherSummary
        '
        Me.ReportAccountBook_voucherSummary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReportAccountBook_voucherSummary.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ReportAccountBook_voucherSummary.Location = New System.Drawing.Point(8, 102)
        Me.ReportAccountBook_voucherSummary.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportAccountBook_voucherSummary.Name = "ReportAccountBook_voucherSummary"
        Me.ReportAccountBook_voucherSummary.Size = New System.Drawing.Size(162, 16)
        Me.ReportAccountBook_voucherSummary.TabIndex = 94
        Me.ReportAccountBook_voucherSummary.Tag = "ReportAccountBook_voucherSummary"
        Me.ReportAccountBook_voucherSummary.Text = "Voucher Summary"
        Me.ReportAccountBook_voucherSummary.UseVisualStyleBackColor = True
        '
        'ReportAccountBook_trialBalance
        '
        Me.ReportAccountBook_trialBalance.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReportAccountBook_trialBalance.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ReportAccountBook_trialBalance.Location = New System.Drawing.Point(515, 182)
        Me.ReportAccountBook_trialBalance.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportAccountBook_trialBalance.Name = "ReportAccountBook_trialBalance"
        Me.ReportAccountBook_trialBalance.Size = New System.Drawing.Size(174, 16)
        Me.ReportAccountBook_trialBalance.TabIndex = 93
        Me.ReportAccountBook_trialBalance.Tag = "ReportAccountBook_trialBalance"
        Me.ReportAccountBook_trialBalance.Text = "Trial Balance"
        Me.ReportAccountBook_trialBalance.UseVisualStyleBackColor = True
        '
        'ReportAccountBook_subsidiaryLedger
        '
        Me.ReportAccountBook_subsidiaryLedger.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReportAccountBook_subsidiaryLedger.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ReportAccountBook_subsidiaryLedger.Location = New System.Drawing.Point(515, 166)
        Me.ReportAccountBook_subsidiaryLedger.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportAccountBook_subsidiaryLedger.Name = "ReportAccountBook_subsidiaryLedger"
        Me.ReportAccountBook_subsidiaryLedger.Size = New System.Drawing.Size(174, 16)
        Me.ReportAccountBook_subsidiaryLedger.TabIndex = 92
        Me.ReportAccountBook_subsidiaryLedger.Tag = "ReportAccountBook_subsidiaryLedger"
        Me.ReportAccountBook_subsidiaryLedger.Text = "Subsidiary Ledger"
        Me.ReportAccountBook_subsidiaryLedger.UseVisualStyleBackColor = True
        '
        'ReportAccountBook_qtySubsidiaryLedger
        '
        Me.ReportAccountBook_qtySubsidiaryLedger.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReportAccountBook_qtySubsidiaryLedger.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ReportAccountBook_qtySubsidiaryLedger.Location = New System.Drawing.Point(515, 150)
        Me.ReportAccountBook_qtySubsidiaryLedger.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportAccountBook_qtySubsidiaryLedger.Name = "ReportAccountBook_qtySubsidiaryLedger"
        Me.ReportAccountBook_qtySubsidiaryLedger.Size = New System.Drawing.Size(174, 16)
        Me.ReportAccountBook_qtySubsidiaryLedger.TabIndex = 91
        Me.ReportAccountBook_qtySubsidiaryLedger.Tag = "ReportAccountBook_qtySubsidiaryLedger"
        Me.ReportAccountBook_qtySubsidiaryLedger.Text = "Assist. Subsidiary Ledger"
        Me.ReportAccountBook_qtySubsidiaryLedger.UseVisualStyleBackColor = True
        '
        'ReportAccountBook_qtyGeneralLedger
        '
        Me.ReportAccountBook_qtyGeneralLedger.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReportAccountBook_qtyGeneralLedger.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ReportAccountBook_qtyGeneralLedger.Location = New System.Drawing.Point(515, 134)
        Me.ReportAccountBook_qtyGeneralLedger.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportAccountBook_qtyGeneralLedger.Name = "ReportAccountBook_qtyGeneralLedger"
        Me.ReportAccountBook_qtyGeneralLedger.Size = New System.Drawing.Size(174, 16)
        Me.ReportAccountBook_qtyGeneralLedger.TabIndex = 90
        Me.ReportAccountBook_qtyGeneralLedger.Tag = "ReportAccountBook_qtyGeneralLedger"
        Me.ReportAccountBook_qtyGeneralLedger.Text = "Assist. General Ledger"
        Me.ReportAccountBook_qtyGeneralLedger.UseVisualStyleBackColor = True
        '
        'ReportAccountBook_GeneralLedger
        '
        Me.ReportAccountBook_GeneralLedger.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReportAccountBook_GeneralLedger.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ReportAccountBook_GeneralLedger.Location = New System.Drawing.Point(515, 118)
        Me.ReportAccountBook_GeneralLedger.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportAccountBook_GeneralLedger.Name = "ReportAccountBook_GeneralLedger"
        Me.ReportAccountBook_GeneralLedger.Size = New System.Drawing.Size(174, 16)
        Me.ReportAccountBook_GeneralLedger.TabIndex = 89
        Me.ReportAccountBook_GeneralLedger.Tag = "ReportAccountBook_GeneralLedger"
        Me.ReportAccountBook_GeneralLedger.Text = "General Ledger"
        Me.ReportAccountBook_GeneralLedger.UseVisualStyleBackColor = True
        '
        'ReportAccountBook_dailyReport
        '
        Me.ReportAccountBook_dailyReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReportAccountBook_dailyReport.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ReportAccountBook_dailyReport.Location = New System.Drawing.Point(515, 102)
        Me.ReportAccountBook_dailyReport.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportAccountBook_dailyReport.Name = "ReportAccountBook_dailyReport"
        Me.ReportAccountBook_dailyReport.Size = New System.Drawing.Size(174, 16)
        Me.ReportAccountBook_dailyReport.TabIndex = 88
        Me.ReportAccountBook_dailyReport.Tag = "ReportAccountBook_dailyReport"
        Me.ReportAccountBook_dailyReport.Text = "Daily Report"
        Me.ReportAccountBook_dailyReport.UseVisualStyleBackColor = True
        '
        'ReportAccountBook_dailyAccount
        '
        Me.ReportAccountBook_dailyAccount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReportAccountBook_dailyAccount.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ReportAccountBook_dailyAccount.Location = New System.Drawing.Point(515, 86)
        Me.ReportAccountBook_dailyAccount.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportAccountBook_dailyAccount.Name = "ReportAccountBook_dailyAccount"
        Me.ReportAccountBook_dailyAccount.Size = New System.Drawing.Size(174, 16)
        Me.ReportAccountBook_dailyAccount.TabIndex = 87
        Me.ReportAccountBook_dailyAccount.Tag = "ReportAccountBook_dailyAccount"
        Me.ReportAccountBook_dailyAccount.Text = "Daily Account"
        Me.ReportAccountBook_dailyAccount.UseVisualStyleBackColor = True
        '
        'ReportAccountBook_codeBalance
        '
        Me.ReportAccountBook_codeBalance.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReportAccountBook_codeBalance.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ReportAccountBook_codeBalance.Location = New System.Drawing.Point(515, 70)
        Me.ReportAccountBook_codeBalance.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportAccountBook_codeBalance.Name = "ReportAccountBook_codeBalance"
        Me.ReportAccountBook_codeBalance.Size = New System.Drawing.Size(174, 16)
        Me.ReportAccountBook_codeBalance.TabIndex = 86
        Me.ReportAccountBook_codeBalance.Tag = "ReportAccountBook_codeBalance"
        Me.ReportAccountBook_codeBalance.Text = "Code Balance"
        Me.ReportAccountBook_codeBalance.UseVisualStyleBackColor = True
        '
        'ReportAccountBook_auditItemDetail_filter
        '
        Me.ReportAccountBook_auditItemDetail_filter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReportAccountBook_auditItemDetail_filter.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ReportAccountBook_auditItemDetail_filter.Location = New System.Drawing.Point(515, 54)
        Me.ReportAccountBook_auditItemDetail_filter.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportAccountBook_auditItemDetail_filter.Name = "ReportAccountBook_auditItemDetail_filter"
        Me.ReportAccountBook_auditItemDetail_filter.Size = New System.Drawing.Size(174, 16)
        Me.ReportAccountBook_auditItemDetail_filter.TabIndex = 85
        Me.ReportAccountBook_auditItemDetail_filter.Tag = "ReportAccountBook_auditItemDetail_filter"
        Me.ReportAccountBook_auditItemDetail_filter.Text = "Audit Item Detail"
        Me.ReportAccountBook_auditItemDetail_filter.UseVisualStyleBackColor = True
        '
        'GLPeriod_browse
        '
        Me.GLPeriod_browse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GLPeriod_browse.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GLPeriod_browse.Location = New System.Drawing.Point(181, 182)
        Me.GLPeriod_browse.Margin = New System.Windows.Forms.Padding(0)
        Me.GLPeriod_browse.Name = "GLPeriod_browse"
        Me.GLPeriod_browse.Size = New System.Drawing.Size(154, 16)
        Me.GLPeriod_browse.TabIndex = 84
        Me.GLPeriod_browse.Tag = "GLPeriod_browse"
        Me.GLPeriod_browse.Text = "GL / AP / AR Period"
        Me.GLPeriod_browse.UseVisualStyleBackColor = True
        '
        'GLJournal_view
        '
        Me.GLJournal_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GLJournal_view.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GLJournal_view.Location = New System.Drawing.Point(8, 54)
        Me.GLJournal_view.Margin = New System.Windows.Forms.Padding(0)
        Me.GLJournal_view.Name = "GLJournal_view"
        Me.GLJournal_view.Size = New System.Drawing.Size(162, 16)
        Me.GLJournal_view.TabIndex = 83
        Me.GLJournal_view.Tag = "GLJournal_view"
        Me.GLJournal_view.Text = "Voucher View"
        Me.GLJournal_view.UseVisualStyleBackColor = True
        '
        'GLJournal_manage
        '
        Me.GLJournal_manage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GLJournal_manage.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GLJournal_manage.Location = New System.Drawing.Point(8, 70)
        Me.GLJournal_manage.Margin = New System.Windows.Forms.Padding(0)
        Me.GLJournal_manage.Name = "GLJournal_manage"
        Me.GLJournal_manage.Size = New System.Drawing.Size(162, 16)
        Me.GLJournal_manage.TabIndex = 82
        Me.GLJournal_manage.Tag = "GLJournal_manage"
        Me.GLJournal_manage.Text = "Voucher Manage"
        Me.GLJournal_manage.UseVisualStyleBackColor = True
        '
        'GLJournal_auditPost
        '
        Me.GLJournal_auditPost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GLJournal_auditPost.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GLJournal_auditPost.ForeColor = System.Drawing.Color.Blue
        Me.GLJournal_auditPost.Location = New System.Drawing.Point(8, 86)
        Me.GLJournal_auditPost.Margin = New System.Windows.Forms.Padding(0)
        Me.GLJournal_auditPost.Name = "GLJournal_auditPost"
        Me.GLJournal_auditPost.Size = New System.Drawing.Size(162, 16)
        Me.GLJournal_auditPost.TabIndex = 81
        Me.GLJournal_auditPost.Tag = "GLJournal_auditPost"
        Me.GLJournal_auditPost.Text = "Audit / Post Journal*"
        Me.GLJournal_auditPost.UseVisualStyleBackColor = True
        '
        'GLInformation
        '
        Me.GLInformation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GLInformation.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GLInformation.Location = New System.Drawing.Point(181, 198)
        Me.GLInformation.Margin = New System.Windows.Forms.Padding(0)
        Me.GLInformation.Name = "GLInformation"
        Me.GLInformation.Size = New System.Drawing.Size(154, 16)
        Me.GLInformation.TabIndex = 80
        Me.GLInformation.Tag = "GLInformation"
        Me.GLInformation.Text = "GL / APR / ER Inform*"
        Me.GLInformation.UseVisualStyleBackColor = True
        '
        'GLCode_view
        '
        Me.GLCode_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GLCode_view.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GLCode_view.Location = New System.Drawing.Point(8, 214)
        Me.GLCode_view.Margin = New System.Windows.Forms.Padding(0)
        Me.GLCode_view.Name = "GLCode_view"
        Me.GLCode_view.Size = New System.Drawing.Size(154, 16)
        Me.GLCode_view.TabIndex = 79
        Me.GLCode_view.Tag = "GLCode_view"
        Me.GLCode_view.Text = "Account Code View"
        Me.GLCode_view.UseVisualStyleBackColor = True
        '
        'GLCode_manage
        '
        Me.GLCode_manage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GLCode_manage.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GLCode_manage.ForeColor = System.Drawing.Color.Blue
        Me.GLCode_manage.Location = New System.Drawing.Point(8, 230)
        Me.GLCode_manage.Margin = New System.Windows.Forms.Padding(0)
        Me.GLCode_manage.Name = "GLCode_manage"
        Me.GLCode_manage.Size = New System.Drawing.Size(154, 16)
        Me.GLCode_manage.TabIndex = 78
        Me.GLCode_manage.Tag = "GLCode_manage"
        Me.GLCode_manage.Text = "Account Code Manage*"
        Me.GLCode_manage.UseVisualStyleBackColor = True
        '
        'GLCloseForwardProfit
        '
        Me.GLCloseForwardProfit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GLCloseForwardProfit.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GLCloseForwardProfit.Location = New System.Drawing.Point(8, 150)
        Me.GLCloseForwardProfit.Margin = New System.Windows.Forms.Padding(0)
        Me.GLCloseForwardProfit.Name = "GLCloseForwardProfit"
        Me.GLCloseForwardProfit.Size = New System.Drawing.Size(162, 16)
        Me.GLCloseForwardProfit.TabIndex = 77
        Me.GLCloseForwardProfit.Tag = "GLCloseForwardProfit"
        Me.GLCloseForwardProfit.Text = "Forward Earned Profit"
        Me.GLCloseForwardProfit.UseVisualStyleBackColor = True
        '
        'GLCloseCurrentPeriod_undo
        '
        Me.GLCloseCurrentPeriod_undo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GLCloseCurrentPeriod_undo.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GLCloseCurrentPeriod_undo.ForeColor = System.Drawing.Color.Blue
        Me.GLCloseCurrentPeriod_undo.Location = New System.Drawing.Point(8, 182)
        Me.GLCloseCurrentPeriod_undo.Margin = New System.Windows.Forms.Padding(0)
        Me.GLCloseCurrentPeriod_undo.Name = "GLCloseCurrentPeriod_undo"
        Me.GLCloseCurrentPeriod_undo.Size = New System.Drawing.Size(162, 16)
        Me.GLCloseCurrentPeriod_undo.TabIndex = 76
        Me.GLCloseCurrentPeriod_undo.Tag = "GLCloseCurrentPeriod_undo"
        Me.GLCloseCurrentPeriod_undo.Text = "Un-Close Current Period*"
        Me.GLCloseCurrentPeriod_undo.UseVisualStyleBackColor = True
        '
        'GLCloseCurrentPeriod
        '
        Me.GLCloseCurrentPeriod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GLCloseCurrentPeriod.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GLCloseCurrentPeriod.ForeColor = System.Drawing.Color.Blue
        Me.GLCloseCurrentPeriod.Location = New System.Drawing.Point(8, 166)
        Me.GLCloseCurrentPeriod.Margin = New System.Windows.Forms.Padding(0)
        Me.GLCloseCurrentPeriod.Name = "GLCloseCurrentPeriod"
        Me.GLCloseCurrentPeriod.Size = New System.Drawing.Size(162, 16)
        Me.GLCloseCurrentPeriod.TabIndex = 75
        Me.GLCloseCurrentPeriod.Tag = "GLCloseCurrentPeriod"
        Me.GLCloseCurrentPeriod.Text = "Close Current Period*"
        Me.GLCloseCurrentPeriod.UseVisualStyleBackColor = True
        '
        'GLAdjustExchange
        '
        Me.GLAdjustExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GLAdjustExchange.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GLAdjustExchange.Location = New System.Drawing.Point(8, 134)
        Me.GLAdjustExchange.Margin = New System.Windows.Forms.Padding(0)
        Me.GLAdjustExchange.Name = "GLAdjustExchange"
        Me.GLAdjustExchange.Size = New System.Drawing.Size(162, 16)
        Me.GLAdjustExchange.TabIndex = 74
        Me.GLAdjustExchange.Tag = "GLAdjustExchange"
        Me.GLAdjustExchange.Text = "Adjust Exchange Rate"
        Me.GLAdjustExchange.UseVisualStyleBackColor = True
        '
        'GLAccountDefault
        '
        Me.GLAccountDefault.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GLAccountDefault.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GLAccountDefault.Location = New System.Drawing.Point(8, 247)
        Me.GLAccountDefault.Margin = New System.Windows.Forms.Padding(0)
        Me.GLAccountDefault.Name = "GLAccountDefault"
        Me.GLAccountDefault.Size = New System.Drawing.Size(154, 16)
        Me.GLAccountDefault.TabIndex = 73
        Me.GLAccountDefault.Tag = "GLAccountDefault"
        Me.GLAccountDefault.Text = "Account Default"
        Me.GLAccountDefault.UseVisualStyleBackColor = True
        '
        'Employee_view
        '
        Me.Employee_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Employee_view.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Employee_view.Location = New System.Drawing.Point(349, 150)
        Me.Employee_view.Margin = New System.Windows.Forms.Padding(0)
        Me.Employee_view.Name = "Employee_view"
        Me.Employee_view.Size = New System.Drawing.Size(161, 16)
        Me.Employee_view.TabIndex = 72
        Me.Employee_view.Tag = "Employee_view"
        Me.Employee_view.Text = "Employee View"
        Me.Employee_view.UseVisualStyleBackColor = True
        '
        'Employee_manage
        '
        Me.Employee_manage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Employee_manage.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Employee_manage.Location = New System.Drawing.Point(349, 166)
        Me.Employee_manage.Margin = New System.Windows.Forms.Padding(0)
        Me.Employee_manage.Name = "Employee_manage"
        Me.Employee_manage.Size = New System.Drawing.Size(161, 16)
        Me.Employee_manage.TabIndex = 71
        Me.Employee_manage.Tag = "Employee_manage"
        Me.Employee_manage.Text = "Employee Manage"
        Me.Employee_manage.UseVisualStyleBackColor = True
        '
        'Customer_view
        '
        Me.Customer_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Customer_view.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Customer_view.Location = New System.Drawing.Point(349, 70)
        Me.Customer_view.Margin = New System.Windows.Forms.Padding(0)
        Me.Customer_view.Name = "Customer_view"
        Me.Customer_view.Size = New System.Drawing.Size(161, 16)
        Me.Customer_view.TabIndex = 70
        Me.Customer_view.Tag = "Customer_view"
        Me.Customer_view.Text = "Customer View"
        Me.Customer_view.UseVisualStyleBackColor = True
        '
        'Customer_manage
        '
        Me.Customer_manage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Customer_manage.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Customer_manage.Location = New System.Drawing.Point(349, 86)
        Me.Customer_manage.Margin = New System.Windows.Forms.Padding(0)
        Me.Customer_manage.Name = "Customer_manage"
        Me.Customer_manage.Size = New System.Drawing.Size(161, 16)
        Me.Customer_manage.TabIndex = 69
        Me.Customer_manage.Tag = "Customer_manage"
        Me.Customer_manage.Text = "Customer Manage"
        Me.Customer_manage.UseVisualStyleBackColor = True
        '
        'CashFlow
        '
        Me.CashFlow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CashFlow.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CashFlow.Location = New System.Drawing.Point(515, 198)
        Me.CashFlow.Margin = New System.Windows.Forms.Padding(0)
        Me.CashFlow.Name = "CashFlow"
        Me.CashFlow.Size = New System.Drawing.Size(174, 16)
        Me.CashFlow.TabIndex = 68
        Me.CashFlow.Tag = "CashFlow"
        Me.CashFlow.Text = "Cash Flow"
        Me.CashFlow.UseVisualStyleBackColor = True
        '
        'AuditItem_userDefine2_view
        '
        Me.AuditItem_userDefine2_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AuditItem_userDefine2_view.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.AuditItem_userDefine2_view.Location = New System.Drawing.Point(349, 230)
        Me.AuditItem_userDefine2_view.Margin = New System.Windows.Forms.Padding(0)
        Me.AuditItem_userDefine2_view.Name = "AuditItem_userDefine2_view"
        Me.AuditItem_userDefine2_view.Size = New System.Drawing.Size(161, 16)
        Me.AuditItem_userDefine2_view.TabIndex = 67
        Me.AuditItem_userDefine2_view.Tag = "AuditItem_userDefine2_view"
        Me.AuditItem_userDefine2_view.Text = "Costomer/Vendor View"
        Me.AuditItem_userDefine2_view.UseVisualStyleBackColor = True
        '
        'AuditItem_userDefine2_manage
        '
        Me.AuditItem_userDefine2_manage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AuditItem_userDefine2_manage.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.AuditItem_userDefine2_manage.Location = New System.Drawing.Point(349, 246)
        Me.AuditItem_userDefine2_manage.Margin = New System.Windows.Forms.Padding(0)
        Me.AuditItem_userDefine2_manage.Name = "AuditItem_userDefine2_manage"
        Me.AuditItem_userDefine2_manage.Size = New System.Drawing.Size(161, 16)
        Me.AuditItem_userDefine2_manage.TabIndex = 66
        Me.AuditItem_userDefine2_manage.Tag = "AuditItem_userDefine2_manage"
        Me.AuditItem_userDefine2_manage.Text = "Costomer/Vendor Manage"
        Me.AuditItem_userDefine2_manage.UseVisualStyleBackColor = True
        '
        'AuditItem_userDefine1_view
        '
        Me.AuditItem_userDefine1_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AuditItem_userDefine1_view.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.AuditItem_userDefine1_view.Location = New System.Drawing.Point(349, 198)
        Me.AuditItem_userDefine1_view.Margin = New System.Windows.Forms.Padding(0)
        Me.AuditItem_userDefine1_view.Name = "AuditItem_userDefine1_view"
        Me.AuditItem_userDefine1_view.Size = New System.Drawing.Size(161, 16)
        Me.AuditItem_userDefine1_view.TabIndex = 65
        Me.AuditItem_userDefine1_view.Tag = "AuditItem_userDefine1_view"
        Me.AuditItem_userDefine1_view.Text = "Audit Item (User Define) View"
        Me.AuditItem_userDefine1_view.UseVisualStyleBackColor = True
        '
        'AuditItem_userDefine1_manage
        '
        Me.AuditItem_userDefine1_manage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AuditItem_userDefine1_manage.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.AuditItem_userDefine1_manage.Location = New System.Drawing.Point(349, 214)
        Me.AuditItem_userDefine1_manage.Margin = New System.Windows.Forms.Padding(0)
        Me.AuditItem_userDefine1_manage.Name = "AuditItem_userDefine1_manage"
        Me.AuditItem_userDefine1_manage.Size = New System.Drawing.Size(161, 16)
        Me.AuditItem_userDefine1_manage.TabIndex = 64
        Me.AuditItem_userDefine1_manage.Tag = "AuditItem_userDefine1_manage"
        Me.AuditItem_userDefine1_manage.Text = "Audit Item (User Define) Manag"
        Me.AuditItem_userDefine1_manage.UseVisualStyleBackColor = True
        '
        'labelRemark
        '
        Me.labelRemark.BackColor = System.Drawing.SystemColors.Control
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(69, 2)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelRemark.Size = New System.Drawing.Size(594, 59)
        Me.labelRemark.TabIndex = 58
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "(1) Create a new user and specify the user permission in this window." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(2) If the permission is not co" & _
            "nsistent with the data permission, need to reset the data permission in Window" & " ""Data Permission""."
        '
        'pbWindow
        '
        Me.pbWindow.Location = New System.Drawing.Point(7, 7)
        Me.pbWindow.Name = "pbWindow"
        Me.pbWindow.Size = New System.Drawing.Size(54, 54)
        Me.pbWindow.TabIndex = 57
        Me.pbWindow.TabStop = False
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.pageUser)
        Me.TabControl2.Location = New System.Drawing.Point(2, 67)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(426, 109)
        Me.TabControl2.TabIndex = 63
        '
        'pageUser
        '
        Me.pageUser.Controls.Add(Me.btnDeleteUser)
        Me.pageUser.Controls.Add(Me.btnNewUser)
        Me.pageUser.Controls.Add(Me.dgvUserList)
        Me.pageUser.Location = New System.Drawing.Point(4, 21)
        Me.pageUser.Name = "pageUser"
        Me.pageUser.Padding = New System.Windows.Forms.Padding(3)
        Me.pageUser.Size = New System.Drawing.Size(418, 84)
        Me.pageUser.TabIndex = 0
        Me.pageUser.Text = "pageUser"
        Me.pageUser.UseVisualStyleBackColor = True
        '
        'btnDeleteUser
        '
        Me.btnDeleteUser.Location = New System.Drawing.Point(313, 34)
        Me.btnDeleteUser.Name = "btnDeleteUser"
        Me.btnDeleteUser.Size = New System.Drawing.Size(102, 21)
        Me.btnDeleteUser.TabIndex = 2
        Me.btnDeleteUser.Text = "Delete User"
        Me.btnDeleteUser.UseVisualStyleBackColor = True
        '
        'btnNewUser
        '
        Me.btnNewUser.Location = New System.Drawing.Point(313, 3)
        Me.btnNewUser.Name = "btnNewUser"
        Me.btnNewUser.Size = New System.Drawing.Size(102, 21)
        Me.btnNewUser.TabIndex = 1
        Me.btnNewUser.Text = "New User"
        Me.btnNewUser.UseVisualStyleBackColor = True
        '
        'Asset_view
        '
        Me.Asset_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Asset_view.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Asset_view.Location = New System.Drawing.Point(181, 54)
        Me.Asset_view.Margin = New System.Windows.Forms.Padding(0)
        Me.Asset_view.Name = "Asset_view"
        Me.Asset_view.Size = New System.Drawing.Size(154, 16)
        Me.Asset_view.TabIndex = 114
        Me.Asset_view.Tag = "GLAsset_view"
        Me.Asset_view.Text = "Asset/Liability View"
        Me.Asset_view.UseVisualStyleBackColor = True
        '
        'Asset_manage
        '
        Me.Asset_manage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Asset_manage.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Asset_manage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Asset_manage.Location = New System.Drawing.Point(181, 70)
        Me.Asset_manage.Margin = New System.Windows.Forms.Padding(0)
        Me.Asset_manage.Name = "Asset_manage"
        Me.Asset_manage.Size = New System.Drawing.Size(154, 16)
        Me.Asset_manage.TabIndex = 113
        Me.Asset_manage.Tag = "GLAsset_manage"
        Me.Asset_manage.Text = "Asset/Liability Manage"
        Me.Asset_manage.UseVisualStyleBackColor = True
        '
        'dgvUserList
        '
        Me.dgvUserList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUserList.Location = New System.Drawing.Point(3, 3)
        Me.dgvUserList.Name = "dgvUserList"
        Me.dgvUserList.RowTemplate.Height = 23
        Me.dgvUserList.Size = New System.Drawing.Size(301, 79)
        Me.dgvUserList.TabIndex = 0
        '
        'frmSMUserPermission
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(709, 508)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.pbWindow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMUserPermission"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmSMUserPermission"
        Me.TabControl1.ResumeLayout(False)
        Me.pagePermission.ResumeLayout(False)
        Me.pagePermission.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.pageUser.ResumeLayout(False)
        CType(Me.dgvUserList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pagePermission As System.Windows.Forms.TabPage
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents pbWindow As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents pageUser As System.Windows.Forms.TabPage
    Friend WithEvents btnDeleteUser As System.Windows.Forms.Button
    Friend WithEvents btnNewUser As System.Windows.Forms.Button
    Friend WithEvents dgvUserList As SolleVik.KeyNavigationGrid
    Friend WithEvents CashFlow As System.Windows.Forms.CheckBox
    Friend WithEvents AuditItem_userDefine2_view As System.Windows.Forms.CheckBox
    Friend WithEvents AuditItem_userDefine2_manage As System.Windows.Forms.CheckBox
    Friend WithEvents AuditItem_userDefine1_view As System.Windows.Forms.CheckBox
    Friend WithEvents AuditItem_userDefine1_manage As System.Windows.Forms.CheckBox
    Friend WithEvents Vendor_view As System.Windows.Forms.CheckBox
    Friend WithEvents Vendor_manage As System.Windows.Forms.CheckBox
    Friend WithEvents UserDefineReport_manage As System.Windows.Forms.CheckBox
    Friend WithEvents SMSysInformation As System.Windows.Forms.CheckBox
    Friend WithEvents SMSysError As System.Windows.Forms.CheckBox
    Friend WithEvents SMRegister As System.Windows.Forms.CheckBox
    Friend WithEvents SMPermission As System.Windows.Forms.CheckBox
    Friend WithEvents SMOperationLog As System.Windows.Forms.CheckBox
    Friend WithEvents SMNote As System.Windows.Forms.CheckBox
    Friend WithEvents SMMiscInformation_view As System.Windows.Forms.CheckBox
    Friend WithEvents SMMiscInformation_manage As System.Windows.Forms.CheckBox
    Friend WithEvents SMLocalOption As System.Windows.Forms.CheckBox
    Friend WithEvents SMDepartment As System.Windows.Forms.CheckBox
    Friend WithEvents SMCompanySetup As System.Windows.Forms.CheckBox
    Friend WithEvents SMCheckAccountData As System.Windows.Forms.CheckBox
    Friend WithEvents SMAdjustCodeStructure As System.Windows.Forms.CheckBox
    Friend WithEvents ReportAccountBook_voucherSummary As System.Windows.Forms.CheckBox
    Friend WithEvents ReportAccountBook_trialBalance As System.Windows.Forms.CheckBox
    Friend WithEvents ReportAccountBook_subsidiaryLedger As System.Windows.Forms.CheckBox
    Friend WithEvents ReportAccountBook_qtySubsidiaryLedger As System.Windows.Forms.CheckBox
    Friend WithEvents ReportAccountBook_qtyGeneralLedger As System.Windows.Forms.CheckBox
    Friend WithEvents ReportAccountBook_GeneralLedger As System.Windows.Forms.CheckBox
    Friend WithEvents ReportAccountBook_dailyReport As System.Windows.Forms.CheckBox
    Friend WithEvents ReportAccountBook_dailyAccount As System.Windows.Forms.CheckBox
    Friend WithEvents ReportAccountBook_codeBalance As System.Windows.Forms.CheckBox
    Friend WithEvents ReportAccountBook_auditItemDetail_filter As System.Windows.Forms.CheckBox
    Friend WithEvents GLPeriod_browse As System.Windows.Forms.CheckBox
    Friend WithEvents GLJournal_view As System.Windows.Forms.CheckBox
    Friend WithEvents GLJournal_manage As System.Windows.Forms.CheckBox
    Friend WithEvents GLJournal_auditPost As System.Windows.Forms.CheckBox
    Friend WithEvents GLInformation As System.Windows.Forms.CheckBox
    Friend WithEvents GLCode_view As System.Windows.Forms.CheckBox
    Friend WithEvents GLCode_manage As System.Windows.Forms.CheckBox
    Friend WithEvents GLCloseForwardProfit As System.Windows.Forms.CheckBox
    Friend WithEvents GLCloseCurrentPeriod_undo As System.Windows.Forms.CheckBox
    Friend WithEvents GLCloseCurrentPeriod As System.Windows.Forms.CheckBox
    Friend WithEvents GLAdjustExchange As System.Windows.Forms.CheckBox
    Friend WithEvents GLAccountDefault As System.Windows.Forms.CheckBox
    Friend WithEvents Employee_view As System.Windows.Forms.CheckBox
    Friend WithEvents Employee_manage As System.Windows.Forms.CheckBox
    Friend WithEvents Customer_view As System.Windows.Forms.CheckBox
    Friend WithEvents Customer_manage As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCheckAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCheckNone As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents labelCriticalFunction As System.Windows.Forms.Label
    Friend WithEvents Asset_view As System.Windows.Forms.CheckBox
    Friend WithEvents Asset_manage As System.Windows.Forms.CheckBox
End Class
