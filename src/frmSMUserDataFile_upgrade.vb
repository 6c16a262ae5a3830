Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSMUserDataFile_upgrade
    Inherits System.Windows.Forms.Form

#Region "Property/Fields"
    ''' <summary>
    ''' Holds two characters, the apostrophe and the double quote, because a doubled quote inside a
    ''' Visual Basic string literal yields one quote character.
    ''' </summary>
    Const QuoteChars As String = "'"""
    ''' <summary>
    ''' Each template path starts with a backslash, so it must be appended to a folder path that has
    ''' no trailing separator.
    ''' </summary>
    Const UPGRADE_TEMPLET_FILE_TAIL_06 As String = "\Resource\FinanceDataTemplet6.eft"
    ''' <summary>
    ''' Follows the same leading-backslash form as the template path above; only the numeric suffix
    ''' in the file name differs.
    ''' </summary>
    Const Template7Path As String = "\Resource\FinanceDataTemplet7.eft"
    Const Template8Path As String = "\Resource\FinanceDataTemplet8.eft"
#End Region

    ''' <summary>
    ''' The debugger steps over this constructor, and the controls exist only after
    ''' InitializeComponent has run.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose; on the finalizer path
            ' (disposing False), other managed objects may already be finalized.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' This runs in Finally so the base form is always disposed, even if disposing the
            ' component list throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnSelectOldFile = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabBeforeUpgrade = New System.Windows.Forms.TabPage()
        Me.txtOldDataFile = New SolleVik.Controls2.InputTextBox()
        Me.btnSelectNewFile = New System.Windows.Forms.Button()
        Me.labelOK = New System.Windows.Forms.Label()
        Me.labelExit = New System.Windows.Forms.Label()
        Me.labelRemark = New System.Windows.Forms.RichTextBox()
        Me.tabcontrol11 = New System.Windows.Forms.TabControl()
        Me.tabAfterUpgrade = New System.Windows.Forms.TabPage()
        Me.txtNewDataFile = New SolleVik.Controls2.InputTextBox()
        Me.TabControl1.SuspendLayout()
        Me.tabBeforeUpgrade.SuspendLayout()
        Me.tabcontrol11.SuspendLayout()
        Me.tabAfterUpgrade.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("仿宋_GB2312", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExit.Location = New System.Drawing.Point(179, 329)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(50, 40)
        Me.btnExit.TabIndex = 1
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("仿宋_GB2312", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(123, 329)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 0
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnSelectOldFile
        '
        Me.btnSelectOldFile.Location = New System.Drawing.Point(302, 6)
        Me.btnSelectOldFile.Name = "btnSelectOldFile"
        Me.btnSelectOldFile.Size = New System.Drawing.Size(21, 20)
        Me.btnSelectOldFile.TabIndex = 0
        Me.btnSelectOldFile.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabBeforeUpgrade)
        Me.TabControl1.Location = New System.Drawing.Point(7, 84)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(336, 120)
        Me.TabControl1.TabIndex = 14
        '
        'tabBeforeUpgrade
        '
        Me.tabBeforeUpgrade.Controls.Add(Me.btnSelectOldFile)
        Me.tabBeforeUpgrade.Controls.Add(Me.txtOldDataFile)
        Me.tabBeforeUpgrade.Location = New System.Drawing.Point(4, 22)
        Me.tabBeforeUpgrade.Name = "tabBeforeUpgrade"
        Me.tabBeforeUpgrade.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBeforeUpgrade.Size = New System.Drawing.Size(328, 94)
        Me.tabBeforeUpgrade.TabIndex = 0
        Me.tabBeforeUpgrade.Text = "升级前的账套数据文件"
        Me.tabBeforeUpgrade.UseVisualStyleBackColor = True
        '
        'txtOldDataFile
        '
        Me.txtOldDataFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOldDataFile.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtOldDataFile.Location = New System.Drawing.Point(5, 6)
        Me.txtOldDataFile.Multiline = True
        Me.txtOldDataFile.Name = "txtOldDataFile"
        Me.txtOldDataFile.ReadOnly = True
        Me.txtOldDataFile.Size = New System.Drawing.Size(291, 82)
        Me.txtOldDataFile.TabIndex = 12
        Me.txtOldDataFile.TabStop = False
        '
        'btnSelectNewFile
        '
        Me.btnSelectNewFile.Location = New System.Drawing.Point(302, 6)
        Me.btnSelectNewFile.Name = "btnSelectNewFile"
        Me.btnSelectNewFile.Size = New System.Drawing.Size(21, 20)
        Me.btnSelectNewFile.TabIndex = 13
        Me.btnSelectNewFile.UseVisualStyleBackColor = True
        '
        'labelOK
        '
        Me.labelOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelOK.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(123, 372)
        Me.labelOK.Name = "labelOK"
        Me.labelOK.Size = New System.Drawing.Size(50, 12)
        Me.labelOK.TabIndex = 15
        Me.labelOK.Text = "按F2键/回车"
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelExit
        '
        Me.labelExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelExit.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelExit.Location = New System.Drawing.Point(179, 372)
        Me.labelExit.Name = "labelExit"
        Me.labelExit.Size = New System.Drawing.Size(50, 12)
        Me.labelExit.TabIndex = 16
        Me.labelExit.Text = "按ESC键"
        Me.labelExit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelRemark
        '
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Location = New System.Drawing.Point(5, 4)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.Size = New System.Drawing.Size(338, 78)
        Me.labelRemark.TabIndex = 17
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "    说明：数据文件升级处理完成后，原文件及原文件相关文件的文件名自动添加版本号，比如 FINAN" & _
            "CEDATA.FMDB 将改为FINANCEDATA.FMDB6。注意更名后原文件或者原文件相关的数据文件分析文件模板等不将被删除，" & _
            "请注意删除。"
        '
        'tabcontrol11
        '
        Me.tabcontrol11.Controls.Add(Me.tabAfterUpgrade)
        Me.tabcontrol11.Location = New System.Drawing.Point(7, 214)
        Me.tabcontrol11.Name = "tabcontrol11"
        Me.tabcontrol11.SelectedIndex = 0
        Me.tabcontrol11.Size = New System.Drawing.Size(336, 96)
        Me.tabcontrol11.TabIndex = 18
        '
        'tabAfterUpgrade
        '
        Me.tabAfterUpgrade.Controls.Add(Me.btnSelectNewFile)
        Me.tabAfterUpgrade.Controls.Add(Me.txtNewDataFile)
        Me.tabAfterUpgrade.Location = New System.Drawing.Point(4, 22)
        Me.tabAfterUpgrade.Name = "tabAfterUpgrade"
        Me.tabAfterUpgrade.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAfterUpgrade.Size = New System.Drawing.Size(328, 70)
        Me.tabAfterUpgrade.TabIndex = 0
        Me.tabAfterUpgrade.Text = "升级后的账套数据文件"
        Me.tabAfterUpgrade.UseVisualStyleBackColor = True
        '
        'txtNewDataFile
        '
        Me.txtNewDataFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewDataFile.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtNewDataFile.Location = New System.Drawing.Point(5, 6)
        Me.txtNewDataFile.Multiline = True
        Me.txtNewDataFile.Name = "txtNewDataFile"
        Me.txtNewDataFile.ReadOnly = True
        Me.txtNewDataFile.Size = New System.Drawing.Size(291, 58)
        Me.txtNewDataFile.TabIndex = 15
        Me.txtNewDataFile.TabStop = False
        '
        'frmSMUserDataFile_upgrade
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(349, 386)
        Me.Controls.Add(Me.tabcontrol11)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.labelExit)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMUserDataFile_upgrade"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Title"
        Me.TabControl1.ResumeLayout(False)
        Me.tabBeforeUpgrade.ResumeLayout(False)
        Me.tabBeforeUpgrade.PerformLayout()
        Me.tabcontrol11.ResumeLayout(False)
        Me.tabAfterUpgrade.ResumeLayout(False)
        Me.tabAfterUpgrade.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Pairs with the form's CancelButton and its own Cancel DialogResult, so Esc closes a modally
    ''' shown form with Cancel.
    ''' </summary>
    Friend WithEvents btnExit As System.Windows.Forms.Button
    ''' <summary>
    ''' Not set as the form's AcceptButton; KeyPreview lets form-level key handling see keys before
    ''' the focused control does.
    ''' </summary>
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnSelectOldFile As System.Windows.Forms.Button
    ''' <summary>
    ''' Read-only and skipped by Tab, so its text can only be set from code.
    ''' </summary>
    Friend WithEvents txtOldDataFile As SolleVik.Controls2.InputTextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabBeforeUpgrade As System.Windows.Forms.TabPage
    Friend WithEvents labelExit As System.Windows.Forms.Label
    Friend WithEvents labelOK As System.Windows.Forms.Label
    ''' <summary>
    ''' Has the same location as btnSelectOldFile but sits on the other tab page.
    ''' </summary>
    Friend WithEvents btnSelectNewFile As System.Windows.Forms.Button
    Friend WithEvents txtNewDataFile As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents tabcontrol11 As System.Windows.Forms.TabControl
    Friend WithEvents tabAfterUpgrade As System.Windows.Forms.TabPage

End Class
