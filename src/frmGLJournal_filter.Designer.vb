<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLJournal_filter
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
        Me.pagePrimary = New System.Windows.Forms.TabPage
        Me.strAccountID_desc = New Controls2.InputTextBox
        Me.btnSelectAccountCode = New System.Windows.Forms.Button
        Me.btnSelectEndDate = New System.Windows.Forms.Button
        Me.btnSelectStartDate = New System.Windows.Forms.Button
        Me.labelCurrencyID = New FieldLabel
        Me.dblAmount = New Controls2.InputTextBox
        Me.labelAmount = New FieldLabel
        Me.strAccountID = New Controls2.InputTextBox
        Me.labelAccountID = New FieldLabel
        Me.strDigest = New Controls2.InputTextBox
        Me.labelDigest = New FieldLabel
        Me.strCurrencyID = New OutlinedComboBox
        Me.labelEndDate = New FieldLabel
        Me.labelStartDate = New FieldLabel
        Me.strDocAuditor = New Controls2.InputTextBox
        Me.labelDocAuditor = New FieldLabel
        Me.strDocMaker = New Controls2.InputTextBox
        Me.labelDocMaker = New FieldLabel
        Me.strRemark = New Controls2.InputTextBox
        Me.labelRemark = New FieldLabel
        Me.dtmEndDate = New OutlinedComboBox
        Me.dtmStartDate = New OutlinedComboBox
        Me.strJournalID = New Controls2.InputTextBox
        Me.labelJournalID = New FieldLabel
        Me.pageOther = New System.Windows.Forms.TabPage
        Me.strEmployeeID_desc = New Controls2.InputTextBox
        Me.strCompanyID_desc = New Controls2.InputTextBox
        Me.label1 = New FieldLabel
        Me.label2 = New FieldLabel
        Me.btnInputUserDefine2 = New System.Windows.Forms.Button
        Me.btnInputUserDefine1 = New System.Windows.Forms.Button
        Me.btnInputEmployeeID = New System.Windows.Forms.Button
        Me.btnInputCompanyID = New System.Windows.Forms.Button
        Me.labelDepartmentID = New FieldLabel
        Me.strUserDefine1 = New Controls2.InputTextBox
        Me.labelUserDefine1 = New FieldLabel
        Me.strCompanyID = New Controls2.InputTextBox
        Me.labelCompanyID = New FieldLabel
        Me.strEmployeeID = New Controls2.InputTextBox
        Me.labelEmployeeID = New FieldLabel
        Me.strDepartmentID = New OutlinedComboBox
        Me.strUserDefine2 = New Controls2.InputTextBox
        Me.labelUserDefine2 = New FieldLabel
        Me.labelWindowNotice = New System.Windows.Forms.RichTextBox
        Me.labelOK = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.labelCancel = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.labelCurrentPeriod = New System.Windows.Forms.RadioButton
        Me.labelUserParameter = New System.Windows.Forms.RadioButton
        Me.labelAll = New System.Windows.Forms.RadioButton
        Me.rbLastPeriod = New System.Windows.Forms.RadioButton
        Me.TabControl1.SuspendLayout()
        Me.pagePrimary.SuspendLayout()
        Me.pageOther.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pagePrimary)
        Me.TabControl1.Controls.Add(Me.pageOther)
        Me.TabControl1.Enabled = False
        Me.TabControl1.Location = New System.Drawing.Point(26, 108)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(285, 296)
        Me.TabControl1.TabIndex = 3
        '
        'pagePrimary
        '
        Me.pagePrimary.Controls.Add(Me.strAccountID_desc)
        Me.pagePrimary.Controls.Add(Me.btnSelectAccountCode)
        Me.pagePrimary.Controls.Add(Me.btnSelectEndDate)
        Me.pagePrimary.Controls.Add(Me.btnSelectStartDate)
        Me.pagePrimary.Controls.Add(Me.labelCurrencyID)
        Me.pagePrimary.Controls.Add(Me.dblAmount)
        Me.pagePrimary.Controls.Add(Me.labelAmount)
        Me.pagePrimary.Controls.Add(Me.strAccountID)
        Me.pagePrimary.Controls.Add(Me.labelAccountID)
        Me.pagePrimary.Controls.Add(Me.strDigest)
        Me.pagePrimary.Controls.Add(Me.labelDigest)
        Me.pagePrimary.Controls.Add(Me.strCurrencyID)
        Me.pagePrimary.Controls.Add(Me.labelEndDate)
        Me.pagePrimary.Controls.Add(Me.labelStartDate)
        Me.pagePrimary.Controls.Add(Me.strDocAuditor)
        Me.pagePrimary.Controls.Add(Me.labelDocAuditor)
        Me.pagePrimary.Controls.Add(Me.strDocMaker)
        Me.pagePrimary.Controls.Add(Me.labelDocMaker)
        Me.pagePrimary.Controls.Add(Me.strRemark)
        Me.pagePrimary.Controls.Add(Me.labelRemark)
        Me.pagePrimary.Controls.Add(Me.dtmEndDate)
        Me.pagePrimary.Controls.Add(Me.dtmStartDate)
        Me.pagePrimary.Controls.Add(Me.strJournalID)
        Me.pagePrimary.Controls.Add(Me.labelJournalID)
        Me.pagePrimary.Location = New System.Drawing.Point(4, 21)
        Me.pagePrimary.Name = "pagePrimary"
        Me.pagePrimary.Padding = New System.Windows.Forms.Padding(3)
        Me.pagePrimary.Size = New System.Drawing.Size(277, 271)
        Me.pagePrimary.TabIndex = 0
        Me.pagePrimary.Text = "Điều kiện chính"
        Me.pagePrimary.UseVisualStyleBackColor = True
        '
        'strAccountID_desc
        '
        Me.strAccountID_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strAccountID_desc.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strAccountID_desc.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.strAccountID_desc.Location = New System.Drawing.Point(124, 194)
        Me.strAccountID_desc.Multiline = True
        Me.strAccountID_desc.Name = "strAccountID_desc"
        Me.strAccountID_desc.Size = New System.Drawing.Size(125, 18)
        Me.strAccountID_desc.TabIndex = 10
        Me.strAccountID_desc.WordWrap = False
        '
        'btnSelectAccountCode
        '
        Me.btnSelectAccountCode.Location = New System.Drawing.Point(251, 194)
        Me.btnSelectAccountCode.Name = "btnSelectAccountCode"
        Me.btnSelectAccountCode.Size = New System.Drawing.Size(20, 19)
        Me.btnSelectAccountCode.TabIndex = 11
        Me.btnSelectAccountCode.TabStop = False
        Me.btnSelectAccountCode.UseVisualStyleBackColor = True
        '
        'btnSelectEndDate
        '
        Me.btnSelectEndDate.Location = New System.Drawing.Point(251, 56)
        Me.btnSelectEndDate.Name = "btnSelectEndDate"
        Me.btnSelectEndDate.Size = New System.Drawing.Size(20, 19)
        Me.btnSelectEndDate.TabIndex = 4
        Me.btnSelectEndDate.TabStop = False
        Me.btnSelectEndDate.UseVisualStyleBackColor = True
        '
        'btnSelectStartDate
        '
        Me.btnSelectStartDate.Location = New System.Drawing.Point(251, 29)
        Me.btnSelectStartDate.Name = "btnSelectStartDate"
        Me.btnSelectStartDate.Size = New System.Drawing.Size(20, 19)
        Me.btnSelectStartDate.TabIndex = 2
        Me.btnSelectStartDate.TabStop = False
        Me.btnSelectStartDate.UseVisualStyleBackColor = True
        '
        'labelCurrencyID
        '
        Me.labelCurrencyID.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCurrencyID.Location = New System.Drawing.Point(6, 221)
        Me.labelCurrencyID.Name = "labelCurrencyID"
        Me.labelCurrencyID.Size = New System.Drawing.Size(118, 17)
        Me.labelCurrencyID.TabIndex = 66
        Me.labelCurrencyID.Text = "Tiền tệ"
        '
        'dblAmount
        '
        Me.dblAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblAmount.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblAmount.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dblAmount.Location = New System.Drawing.Point(124, 244)
        Me.dblAmount.Multiline = True
        Me.dblAmount.Name = "dblAmount"
        Me.dblAmount.Size = New System.Drawing.Size(147, 18)
        Me.dblAmount.TabIndex = 13
        Me.dblAmount.WordWrap = False
        '
        'labelAmount
        '
        Me.labelAmount.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAmount.Location = New System.Drawing.Point(6, 245)
        Me.labelAmount.Name = "labelAmount"
        Me.labelAmount.Size = New System.Drawing.Size(118, 17)
        Me.labelAmount.TabIndex = 64
        Me.labelAmount.Text = "Số tiền"
        '
        'strAccountID
        '
        Me.strAccountID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strAccountID.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strAccountID.Location = New System.Drawing.Point(124, 194)
        Me.strAccountID.Multiline = True
        Me.strAccountID.Name = "strAccountID"
        Me.strAccountID.Size = New System.Drawing.Size(125, 18)
        Me.strAccountID.TabIndex = 9
        Me.strAccountID.TabStop = False
        Me.strAccountID.Visible = False
        Me.strAccountID.WordWrap = False
        '
        'labelAccountID
        '
        Me.labelAccountID.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAccountID.Location = New System.Drawing.Point(6, 195)
        Me.labelAccountID.Name = "labelAccountID"
        Me.labelAccountID.Size = New System.Drawing.Size(118, 17)
        Me.labelAccountID.TabIndex = 62
        Me.labelAccountID.Text = "Tài khoản"
        '
        'strDigest
        '
        Me.strDigest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strDigest.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strDigest.Location = New System.Drawing.Point(124, 170)
        Me.strDigest.Multiline = True
        Me.strDigest.Name = "strDigest"
        Me.strDigest.Size = New System.Drawing.Size(147, 18)
        Me.strDigest.TabIndex = 8
        Me.strDigest.WordWrap = False
        '
        'labelDigest
        '
        Me.labelDigest.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDigest.Location = New System.Drawing.Point(6, 171)
        Me.labelDigest.Name = "labelDigest"
        Me.labelDigest.Size = New System.Drawing.Size(118, 17)
        Me.labelDigest.TabIndex = 60
        Me.labelDigest.Text = "Nội dung"
        '
        'strCurrencyID
        '
        Me.strCurrencyID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strCurrencyID.FormattingEnabled = True
        Me.strCurrencyID.Location = New System.Drawing.Point(124, 218)
        Me.strCurrencyID.Name = "strCurrencyID"
        Me.strCurrencyID.Size = New System.Drawing.Size(147, 20)
        Me.strCurrencyID.TabIndex = 12
        '
        'labelEndDate
        '
        Me.labelEndDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelEndDate.Location = New System.Drawing.Point(6, 58)
        Me.labelEndDate.Name = "labelEndDate"
        Me.labelEndDate.Size = New System.Drawing.Size(118, 17)
        Me.labelEndDate.TabIndex = 58
        Me.labelEndDate.Text = "Đến ngày"
        '
        'labelStartDate
        '
        Me.labelStartDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelStartDate.Location = New System.Drawing.Point(6, 32)
        Me.labelStartDate.Name = "labelStartDate"
        Me.labelStartDate.Size = New System.Drawing.Size(118, 17)
        Me.labelStartDate.TabIndex = 57
        Me.labelStartDate.Text = "Từ ngày"
        '
        'strDocAuditor
        '
        Me.strDocAuditor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strDocAuditor.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strDocAuditor.Location = New System.Drawing.Point(124, 129)
        Me.strDocAuditor.Multiline = True
        Me.strDocAuditor.Name = "strDocAuditor"
        Me.strDocAuditor.Size = New System.Drawing.Size(147, 18)
        Me.strDocAuditor.TabIndex = 7
        Me.strDocAuditor.WordWrap = False
        '
        'labelDocAuditor
        '
        Me.labelDocAuditor.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDocAuditor.Location = New System.Drawing.Point(6, 130)
        Me.labelDocAuditor.Name = "labelDocAuditor"
        Me.labelDocAuditor.Size = New System.Drawing.Size(118, 17)
        Me.labelDocAuditor.TabIndex = 55
        Me.labelDocAuditor.Text = "Người ghi sổ"
        '
        'strDocMaker
        '
        Me.strDocMaker.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strDocMaker.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strDocMaker.Location = New System.Drawing.Point(124, 105)
        Me.strDocMaker.Multiline = True
        Me.strDocMaker.Name = "strDocMaker"
        Me.strDocMaker.Size = New System.Drawing.Size(147, 18)
        Me.strDocMaker.TabIndex = 6
        Me.strDocMaker.WordWrap = False
        '
        'labelDocMaker
        '
        Me.labelDocMaker.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDocMaker.Location = New System.Drawing.Point(6, 106)
        Me.labelDocMaker.Name = "labelDocMaker"
        Me.labelDocMaker.Size = New System.Drawing.Size(118, 17)
        Me.labelDocMaker.TabIndex = 53
        Me.labelDocMaker.Text = "Người lập"
        '
        'strRemark
        '
        Me.strRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strRemark.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strRemark.Location = New System.Drawing.Point(124, 81)
        Me.strRemark.Multiline = True
        Me.strRemark.Name = "strRemark"
        Me.strRemark.Size = New System.Drawing.Size(147, 18)
        Me.strRemark.TabIndex = 5
        Me.strRemark.WordWrap = False
        '
        'labelRemark
        '
        Me.labelRemark.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(6, 82)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.Size = New System.Drawing.Size(118, 17)
        Me.labelRemark.TabIndex = 51
        Me.labelRemark.Text = "Diễn giải"
        '
        'dtmEndDate
        '
        Me.dtmEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dtmEndDate.FormattingEnabled = True
        Me.dtmEndDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtmEndDate.Location = New System.Drawing.Point(124, 55)
        Me.dtmEndDate.Name = "dtmEndDate"
        Me.dtmEndDate.Size = New System.Drawing.Size(125, 20)
        Me.dtmEndDate.TabIndex = 3
        '
        'dtmStartDate
        '
        Me.dtmStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dtmStartDate.FormattingEnabled = True
        Me.dtmStartDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtmStartDate.Location = New System.Drawing.Point(124, 29)
        Me.dtmStartDate.Name = "dtmStartDate"
        Me.dtmStartDate.Size = New System.Drawing.Size(125, 20)
        Me.dtmStartDate.TabIndex = 1
        '
        'strJournalID
        '
        Me.strJournalID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strJournalID.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strJournalID.Location = New System.Drawing.Point(124, 7)
        Me.strJournalID.Multiline = True
        Me.strJournalID.Name = "strJournalID"
        Me.strJournalID.Size = New System.Drawing.Size(147, 18)
        Me.strJournalID.TabIndex = 0
        Me.strJournalID.WordWrap = False
        '
        'labelJournalID
        '
        Me.labelJournalID.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelJournalID.Location = New System.Drawing.Point(6, 8)
        Me.labelJournalID.Name = "labelJournalID"
        Me.labelJournalID.Size = New System.Drawing.Size(118, 17)
        Me.labelJournalID.TabIndex = 47
        Me.labelJournalID.Text = "Chứng từ"
        '
        'pageOther
        '
        Me.pageOther.Controls.Add(Me.strEmployeeID_desc)
        Me.pageOther.Controls.Add(Me.strCompanyID_desc)
        Me.pageOther.Controls.Add(Me.label1)
        Me.pageOther.Controls.Add(Me.label2)
        Me.pageOther.Controls.Add(Me.btnInputUserDefine2)
        Me.pageOther.Controls.Add(Me.btnInputUserDefine1)
        Me.pageOther.Controls.Add(Me.btnInputEmployeeID)
        Me.pageOther.Controls.Add(Me.btnInputCompanyID)
        Me.pageOther.Controls.Add(Me.labelDepartmentID)
        Me.pageOther.Controls.Add(Me.strUserDefine1)
        Me.pageOther.Controls.Add(Me.labelUserDefine1)
        Me.pageOther.Controls.Add(Me.strCompanyID)
        Me.pageOther.Controls.Add(Me.labelCompanyID)
        Me.pageOther.Controls.Add(Me.strEmployeeID)
        Me.pageOther.Controls.Add(Me.labelEmployeeID)
        Me.pageOther.Controls.Add(Me.strDepartmentID)
        Me.pageOther.Controls.Add(Me.strUserDefine2)
        Me.pageOther.Controls.Add(Me.labelUserDefine2)
        Me.pageOther.Location = New System.Drawing.Point(4, 21)
        Me.pageOther.Name = "pageOther"
        Me.pageOther.Padding = New System.Windows.Forms.Padding(3)
        Me.pageOther.Size = New System.Drawing.Size(277, 271)
        Me.pageOther.TabIndex = 1
        Me.pageOther.Text = "Điều kiện khác"
        Me.pageOther.UseVisualStyleBackColor = True
        '
        'strEmployeeID_desc
        '
        Me.strEmployeeID_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strEmployeeID_desc.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strEmployeeID_desc.Location = New System.Drawing.Point(124, 78)
        Me.strEmployeeID_desc.Multiline = True
        Me.strEmployeeID_desc.Name = "strEmployeeID_desc"
        Me.strEmployeeID_desc.ReadOnly = True
        Me.strEmployeeID_desc.Size = New System.Drawing.Size(125, 18)
        Me.strEmployeeID_desc.TabIndex = 84
        Me.strEmployeeID_desc.TabStop = False
        Me.strEmployeeID_desc.WordWrap = False
        '
        'strCompanyID_desc
        '
        Me.strCompanyID_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strCompanyID_desc.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strCompanyID_desc.Location = New System.Drawing.Point(124, 28)
        Me.strCompanyID_desc.Multiline = True
        Me.strCompanyID_desc.Name = "strCompanyID_desc"
        Me.strCompanyID_desc.ReadOnly = True
        Me.strCompanyID_desc.Size = New System.Drawing.Size(125, 18)
        Me.strCompanyID_desc.TabIndex = 83
        Me.strCompanyID_desc.TabStop = False
        Me.strCompanyID_desc.WordWrap = False
        '
        'label1
        '
        Me.label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label1.Location = New System.Drawing.Point(6, 9)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(265, 17)
        Me.label1.TabIndex = 82
        Me.label1.Text = "Tiền đầu kỳ"
        '
        'label2
        '
        Me.label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label2.Location = New System.Drawing.Point(6, 125)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(265, 17)
        Me.label2.TabIndex = 81
        Me.label2.Text = "Tiền cuối kỳ"
        '
        'btnInputUserDefine2
        '
        Me.btnInputUserDefine2.Location = New System.Drawing.Point(251, 169)
        Me.btnInputUserDefine2.Name = "btnInputUserDefine2"
        Me.btnInputUserDefine2.Size = New System.Drawing.Size(20, 19)
        Me.btnInputUserDefine2.TabIndex = 9
        Me.btnInputUserDefine2.UseVisualStyleBackColor = True
        '
        'btnInputUserDefine1
        '
        Me.btnInputUserDefine1.Location = New System.Drawing.Point(251, 145)
        Me.btnInputUserDefine1.Name = "btnInputUserDefine1"
        Me.btnInputUserDefine1.Size = New System.Drawing.Size(20, 19)
        Me.btnInputUserDefine1.TabIndex = 7
        Me.btnInputUserDefine1.UseVisualStyleBackColor = True
        '
        'btnInputEmployeeID
        '
        Me.btnInputEmployeeID.Location = New System.Drawing.Point(251, 78)
        Me.btnInputEmployeeID.Name = "btnInputEmployeeID"
        Me.btnInputEmployeeID.Size = New System.Drawing.Size(20, 19)
        Me.btnInputEmployeeID.TabIndex = 5
        Me.btnInputEmployeeID.UseVisualStyleBackColor = True
        '
        'btnInputCompanyID
        '
        Me.btnInputCompanyID.Location = New System.Drawing.Point(251, 28)
        Me.btnInputCompanyID.Name = "btnInputCompanyID"
        Me.btnInputCompanyID.Size = New System.Drawing.Size(20, 19)
        Me.btnInputCompanyID.TabIndex = 2
        Me.btnInputCompanyID.UseVisualStyleBackColor = True
        '
        'labelDepartmentID
        '
        Me.labelDepartmentID.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDepartmentID.Location = New System.Drawing.Point(23, 55)
        Me.labelDepartmentID.Name = "labelDepartmentID"
        Me.labelDepartmentID.Size = New System.Drawing.Size(101, 17)
        Me.labelDepartmentID.TabIndex = 76
        Me.labelDepartmentID.Text = "Bộ phận"
        '
        'strUserDefine1
        '
        Me.strUserDefine1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strUserDefine1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strUserDefine1.Location = New System.Drawing.Point(124, 145)
        Me.strUserDefine1.Multiline = True
        Me.strUserDefine1.Name = "strUserDefine1"
        Me.strUserDefine1.Size = New System.Drawing.Size(125, 18)
        Me.strUserDefine1.TabIndex = 6
        Me.strUserDefine1.WordWrap = False
        '
        'labelUserDefine1
        '
        Me.labelUserDefine1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUserDefine1.Location = New System.Drawing.Point(23, 146)
        Me.labelUserDefine1.Name = "labelUserDefine1"
        Me.labelUserDefine1.Size = New System.Drawing.Size(101, 17)
        Me.labelUserDefine1.TabIndex = 74
        Me.labelUserDefine1.Text = "Khoản mục"
        '
        'strCompanyID
        '
        Me.strCompanyID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strCompanyID.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strCompanyID.Location = New System.Drawing.Point(6, 28)
        Me.strCompanyID.Multiline = True
        Me.strCompanyID.Name = "strCompanyID"
        Me.strCompanyID.Size = New System.Drawing.Size(14, 18)
        Me.strCompanyID.TabIndex = 0
        Me.strCompanyID.Visible = False
        Me.strCompanyID.WordWrap = False
        '
        'labelCompanyID
        '
        Me.labelCompanyID.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCompanyID.Location = New System.Drawing.Point(23, 29)
        Me.labelCompanyID.Name = "labelCompanyID"
        Me.labelCompanyID.Size = New System.Drawing.Size(101, 17)
        Me.labelCompanyID.TabIndex = 72
        Me.labelCompanyID.Text = "Đối tượng"
        '
        'strEmployeeID
        '
        Me.strEmployeeID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strEmployeeID.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strEmployeeID.Location = New System.Drawing.Point(6, 78)
        Me.strEmployeeID.Multiline = True
        Me.strEmployeeID.Name = "strEmployeeID"
        Me.strEmployeeID.Size = New System.Drawing.Size(14, 18)
        Me.strEmployeeID.TabIndex = 4
        Me.strEmployeeID.Visible = False
        Me.strEmployeeID.WordWrap = False
        '
        'labelEmployeeID
        '
        Me.labelEmployeeID.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelEmployeeID.Location = New System.Drawing.Point(23, 79)
        Me.labelEmployeeID.Name = "labelEmployeeID"
        Me.labelEmployeeID.Size = New System.Drawing.Size(101, 17)
        Me.labelEmployeeID.TabIndex = 70
        Me.labelEmployeeID.Text = "Nhân viên"
        '
        'strDepartmentID
        '
        Me.strDepartmentID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strDepartmentID.FormattingEnabled = True
        Me.strDepartmentID.Location = New System.Drawing.Point(124, 52)
        Me.strDepartmentID.Name = "strDepartmentID"
        Me.strDepartmentID.Size = New System.Drawing.Size(147, 20)
        Me.strDepartmentID.TabIndex = 3
        '
        'strUserDefine2
        '
        Me.strUserDefine2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strUserDefine2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strUserDefine2.Location = New System.Drawing.Point(124, 169)
        Me.strUserDefine2.Multiline = True
        Me.strUserDefine2.Name = "strUserDefine2"
        Me.strUserDefine2.Size = New System.Drawing.Size(125, 18)
        Me.strUserDefine2.TabIndex = 8
        Me.strUserDefine2.WordWrap = False
        '
        'labelUserDefine2
        '
        Me.labelUserDefine2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUserDefine2.Location = New System.Drawing.Point(23, 170)
        Me.labelUserDefine2.Name = "labelUserDefine2"
        Me.labelUserDefine2.Size = New System.Drawing.Size(101, 17)
        Me.labelUserDefine2.TabIndex = 67
        Me.labelUserDefine2.Text = "Mục thu chi"
        '
        'labelWindowNotice
        '
        Me.labelWindowNotice.BackColor = System.Drawing.SystemColors.Control
        Me.labelWindowNotice.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelWindowNotice.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelWindowNotice.Location = New System.Drawing.Point(3, 1)
        Me.labelWindowNotice.Name = "labelWindowNotice"
        Me.labelWindowNotice.ReadOnly = True
        Me.labelWindowNotice.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelWindowNotice.Size = New System.Drawing.Size(308, 32)
        Me.labelWindowNotice.TabIndex = 54
        Me.labelWindowNotice.TabStop = False
        Me.labelWindowNotice.Text = "Diễn giải: Hãy đặt điều kiện lọc theo nhu cầu, nếu không nhập bất kỳ điều kiện nà" & _
            "o, chương trình sẽ xem như tất cả."
        '
        'labelOK
        '
        Me.labelOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelOK.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(100, 461)
        Me.labelOK.Name = "labelOK"
        Me.labelOK.Size = New System.Drawing.Size(50, 13)
        Me.labelOK.TabIndex = 52
        Me.labelOK.Text = "Đồng ý"
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(100, 417)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 4
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(164, 461)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 51
        Me.labelCancel.Text = "Kết thúc"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(164, 417)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 50
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'labelCurrentPeriod
        '
        Me.labelCurrentPeriod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelCurrentPeriod.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCurrentPeriod.Location = New System.Drawing.Point(9, 63)
        Me.labelCurrentPeriod.Name = "labelCurrentPeriod"
        Me.labelCurrentPeriod.Size = New System.Drawing.Size(145, 18)
        Me.labelCurrentPeriod.TabIndex = 1
        Me.labelCurrentPeriod.Text = "Điều kiện kỳ hiện tại"
        Me.labelCurrentPeriod.UseVisualStyleBackColor = True
        '
        'labelUserParameter
        '
        Me.labelUserParameter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelUserParameter.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUserParameter.Location = New System.Drawing.Point(9, 84)
        Me.labelUserParameter.Name = "labelUserParameter"
        Me.labelUserParameter.Size = New System.Drawing.Size(292, 18)
        Me.labelUserParameter.TabIndex = 2
        Me.labelUserParameter.Text = "Điều kiện theo yêu cầu (nhiều loại dữ liệu và khoảng thời gian)"
        Me.labelUserParameter.UseVisualStyleBackColor = True
        '
        'labelAll
        '
        Me.labelAll.Checked = True
        Me.labelAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelAll.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAll.Location = New System.Drawing.Point(9, 42)
        Me.labelAll.Name = "labelAll"
        Me.labelAll.Size = New System.Drawing.Size(292, 18)
        Me.labelAll.TabIndex = 0
        Me.labelAll.TabStop = True
        Me.labelAll.Text = "Điều kiện toàn bộ (tất cả dữ liệu, mọi thời gian)"
        Me.labelAll.UseVisualStyleBackColor = True
        '
        'rbLastPeriod
        '
        Me.rbLastPeriod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbLastPeriod.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.rbLastPeriod.Location = New System.Drawing.Point(160, 63)
        Me.rbLastPeriod.Name = "rbLastPeriod"
        Me.rbLastPeriod.Size = New System.Drawing.Size(145, 18)
        Me.rbLastPeriod.TabIndex = 55
        Me.rbLastPeriod.Text = "Điều kiện kỳ trước"
        Me.rbLastPeriod.UseVisualStyleBackColor = True
        '
        'frmGLJournal_filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(313, 476)
        Me.Controls.Add(Me.rbLastPeriod)
        Me.Controls.Add(Me.labelAll)
        Me.Controls.Add(Me.labelUserParameter)
        Me.Controls.Add(Me.labelCurrentPeriod)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelWindowNotice)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLJournal_filter"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Các điều kiện lọc"
        Me.TabControl1.ResumeLayout(False)
        Me.pagePrimary.ResumeLayout(False)
        Me.pagePrimary.PerformLayout()
        Me.pageOther.ResumeLayout(False)
        Me.pageOther.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents strJournalID As Controls2.InputTextBox
    Friend WithEvents labelJournalID As FieldLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pagePrimary As System.Windows.Forms.TabPage
    Friend WithEvents pageOther As System.Windows.Forms.TabPage
    Friend WithEvents labelWindowNotice As System.Windows.Forms.RichTextBox
    Friend WithEvents labelOK As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents labelCurrentPeriod As System.Windows.Forms.RadioButton
    Friend WithEvents labelUserParameter As System.Windows.Forms.RadioButton
    Friend WithEvents labelAll As System.Windows.Forms.RadioButton
    Friend WithEvents labelCurrencyID As FieldLabel
    Friend WithEvents dblAmount As Controls2.InputTextBox
    Friend WithEvents labelAmount As FieldLabel
    Friend WithEvents strAccountID As Controls2.InputTextBox
    Friend WithEvents labelAccountID As FieldLabel
    Friend WithEvents strDigest As Controls2.InputTextBox
    Friend WithEvents labelDigest As FieldLabel
    Friend WithEvents strCurrencyID As OutlinedComboBox
    Friend WithEvents labelEndDate As FieldLabel
    Friend WithEvents labelStartDate As FieldLabel
    Friend WithEvents strDocAuditor As Controls2.InputTextBox
    Friend WithEvents labelDocAuditor As FieldLabel
    Friend WithEvents strDocMaker As Controls2.InputTextBox
    Friend WithEvents labelDocMaker As FieldLabel
    Friend WithEvents strRemark As Controls2.InputTextBox
    Friend WithEvents labelRemark As FieldLabel
    Friend WithEvents dtmEndDate As OutlinedComboBox
    Friend WithEvents dtmStartDate As OutlinedComboBox
    Friend WithEvents labelDepartmentID As FieldLabel
    Friend WithEvents strUserDefine1 As Controls2.InputTextBox
    Friend WithEvents labelUserDefine1 As FieldLabel
    Friend WithEvents strCompanyID As Controls2.InputTextBox
    Friend WithEvents labelCompanyID As FieldLabel
    Friend WithEvents strEmployeeID As Controls2.InputTextBox
    Friend WithEvents labelEmployeeID As FieldLabel
    Friend WithEvents strDepartmentID As OutlinedComboBox
    Friend WithEvents strUserDefine2 As Controls2.InputTextBox
    Friend WithEvents labelUserDefine2 As FieldLabel
    Friend WithEvents btnSelectAccountCode As System.Windows.Forms.Button
    Friend WithEvents btnSelectEndDate As System.Windows.Forms.Button
    Friend WithEvents btnSelectStartDate As System.Windows.Forms.Button
    Friend WithEvents label1 As FieldLabel
    Friend WithEvents label2 As FieldLabel
    Friend WithEvents btnInputUserDefine2 As System.Windows.Forms.Button
    Friend WithEvents btnInputUserDefine1 As System.Windows.Forms.Button
    Friend WithEvents btnInputEmployeeID As System.Windows.Forms.Button
    Friend WithEvents btnInputCompanyID As System.Windows.Forms.Button
    Friend WithEvents strAccountID_desc As Controls2.InputTextBox
    Friend WithEvents strEmployeeID_desc As Controls2.InputTextBox
    Friend WithEvents strCompanyID_desc As Controls2.InputTextBox
    Friend WithEvents rbLastPeriod As System.Windows.Forms.RadioButton
End Class
