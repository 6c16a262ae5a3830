<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAuditItem_UserDefineName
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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageGeneral = New System.Windows.Forms.TabPage
        Me.labelUserDefine2Name = New System.Windows.Forms.Label
        Me.labelUserDefine1Name = New System.Windows.Forms.Label
        Me.strUserDefine2Name = New SolleVik.Controls2.InputTextBox
        Me.strUserDefine1Name = New SolleVik.Controls2.InputTextBox
        Me.labelRemark = New System.Windows.Forms.RichTextBox
        Me.pbWindow = New System.Windows.Forms.PictureBox
        Me.labelSave = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.labelCancel = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(1, 69)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(290, 133)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.labelUserDefine2Name)
        Me.pageGeneral.Controls.Add(Me.labelUserDefine1Name)
        Me.pageGeneral.Controls.Add(Me.strUserDefine2Name)
        Me.pageGeneral.Controls.Add(Me.strUserDefine1Name)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 21)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(282, 108)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "通用"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'labelUserDefine2Name
        '
        Me.labelUserDefine2Name.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUserDefine2Name.Location = New System.Drawing.Point(7, 60)
        Me.labelUserDefine2Name.Name = "labelUserDefine2Name"
        Me.labelUserDefine2Name.Size = New System.Drawing.Size(268, 16)
        Me.labelUserDefine2Name.TabIndex = 52
        Me.labelUserDefine2Name.Text = "自定义二"
        '
        'labelUserDefine1Name
        '
        Me.labelUserDefine1Name.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUserDefine1Name.Location = New System.Drawing.Point(7, 9)
        Me.labelUserDefine1Name.Name = "labelUserDefine1Name"
        Me.labelUserDefine1Name.Size = New System.Drawing.Size(268, 16)
        Me.labelUserDefine1Name.TabIndex = 51
        Me.labelUserDefine1Name.Text = "自定义一"
        '
        'strUserDefine2Name
        '
        Me.strUserDefine2Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strUserDefine2Name.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strUserDefine2Name.Location = New System.Drawing.Point(16, 79)
        Me.strUserDefine2Name.MaxLength = 50
        Me.strUserDefine2Name.Multiline = True
        Me.strUserDefine2Name.Name = "strUserDefine2Name"
        Me.strUserDefine2Name.Size = New System.Drawing.Size(259, 18)
        Me.strUserDefine2Name.TabIndex = 1
        Me.strUserDefine2Name.WordWrap = False
        '
        'strUserDefine1Name
        '
        Me.strUserDefine1Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strUserDefine1Name.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strUserDefine1Name.Location = New System.Drawing.Point(16, 28)
        Me.strUserDefine1Name.MaxLength = 50
        Me.strUserDefine1Name.Multiline = True
        Me.strUserDefine1Name.Name = "strUserDefine1Name"
        Me.strUserDefine1Name.Size = New System.Drawing.Size(259, 18)
        Me.strUserDefine1Name.TabIndex = 0
        Me.strUserDefine1Name.WordWrap = False
        '
        'labelRemark
        '
        Me.labelRemark.BackColor = System.Drawing.SystemColors.Control
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(65, 3)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelRemark.Size = New System.Drawing.Size(227, 59)
        Me.labelRemark.TabIndex = 54
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "提示：自定义项是用户在自己的单位中，专门用来满足管理需求的项目。在输入数据时候输入的"& _ 
            "数据，在报表查询时自动提取，不用再反复输入。外部的数据直接导入，不用从新录入"
        '
        'pbWindow
        '
        Me.pbWindow.Location = New System.Drawing.Point(3, 8)
        Me.pbWindow.Name = "pbWindow"
        Me.pbWindow.Size = New System.Drawing.Size(54, 54)
        Me.pbWindow.TabIndex = 53
        Me.pbWindow.TabStop = False
        '
        'labelSave
        '
        Me.labelSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelSave.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSave.Location = New System.Drawing.Point(87, 261)
        Me.labelSave.Name = "labelSave"
        Me.labelSave.Size = New System.Drawing.Size(50, 13)
        Me.labelSave.TabIndex = 52
        Me.labelSave.Text = "保存(&S)"
        Me.labelSave.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(87, 217)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(50, 40)
        Me.btnSave.TabIndex = 1
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(151, 261)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 51
        Me.labelCancel.Text = "退出(&X)"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(151, 217)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmAuditItem_UserDefineName
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 275)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.pbWindow)
        Me.Controls.Add(Me.labelSave)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAuditItem_UserDefineName"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "自定义名称设置"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents strUserDefine2Name As SolleVik.Controls2.InputTextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents pbWindow As System.Windows.Forms.PictureBox
    Friend WithEvents labelSave As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents strUserDefine1Name As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelUserDefine1Name As System.Windows.Forms.Label
    Friend WithEvents labelUserDefine2Name As System.Windows.Forms.Label
End Class
