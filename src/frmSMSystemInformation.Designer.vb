<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMSystemInformation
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
        Me.txtCurrentUser = New SolleVik.Controls2.InputTextBox
        Me.labelCurrentUser = New FieldLabel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageGeneral = New System.Windows.Forms.TabPage
        Me.labelSuggestion = New System.Windows.Forms.Label
        Me.txtResolution = New SolleVik.Controls2.InputTextBox
        Me.labelResolution = New FieldLabel
        Me.txtComputerName = New SolleVik.Controls2.InputTextBox
        Me.labelComputerName = New FieldLabel
        Me.txtWindowUser = New SolleVik.Controls2.InputTextBox
        Me.labelWindowUser = New FieldLabel
        Me.labelRemark = New System.Windows.Forms.RichTextBox
        Me.pbWindow = New System.Windows.Forms.PictureBox
        Me.labelExit = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCurrentUser
        '
        Me.txtCurrentUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCurrentUser.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCurrentUser.Location = New System.Drawing.Point(164, 9)
        Me.txtCurrentUser.Multiline = True
        Me.txtCurrentUser.Name = "txtCurrentUser"
        Me.txtCurrentUser.ReadOnly = True
        Me.txtCurrentUser.Size = New System.Drawing.Size(156, 18)
        Me.txtCurrentUser.TabIndex = 52
        Me.txtCurrentUser.TabStop = False
        Me.txtCurrentUser.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCurrentUser.WordWrap = False
        '
        'labelCurrentUser
        '
        Me.labelCurrentUser.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCurrentUser.Location = New System.Drawing.Point(9, 10)
        Me.labelCurrentUser.Name = "labelCurrentUser"
        Me.labelCurrentUser.Size = New System.Drawing.Size(155, 17)
        Me.labelCurrentUser.TabIndex = 51
        Me.labelCurrentUser.Text = "登录用戶"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(2, 72)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(335, 167)
        Me.TabControl1.TabIndex = 59
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.labelSuggestion)
        Me.pageGeneral.Controls.Add(Me.txtResolution)
        Me.pageGeneral.Controls.Add(Me.labelResolution)
        Me.pageGeneral.Controls.Add(Me.txtComputerName)
        Me.pageGeneral.Controls.Add(Me.labelComputerName)
        Me.pageGeneral.Controls.Add(Me.txtWindowUser)
        Me.pageGeneral.Controls.Add(Me.labelWindowUser)
        Me.pageGeneral.Controls.Add(Me.txtCurrentUser)
        Me.pageGeneral.Controls.Add(Me.labelCurrentUser)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(327, 141)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "基本資料"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'labelSuggestion
        '
        Me.labelSuggestion.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSuggestion.ForeColor = System.Drawing.Color.Blue
        Me.labelSuggestion.Location = New System.Drawing.Point(164, 113)
        Me.labelSuggestion.Name = "labelSuggestion"
        Me.labelSuggestion.Size = New System.Drawing.Size(156, 14)
        Me.labelSuggestion.TabIndex = 59
        Me.labelSuggestion.Text = "建議最低分辨率：1200x800"
        Me.labelSuggestion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtResolution
        '
        Me.txtResolution.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtResolution.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtResolution.Location = New System.Drawing.Point(164, 90)
        Me.txtResolution.Multiline = True
        Me.txtResolution.Name = "txtResolution"
        Me.txtResolution.ReadOnly = True
        Me.txtResolution.Size = New System.Drawing.Size(156, 18)
        Me.txtResolution.TabIndex = 58
        Me.txtResolution.TabStop = False
        Me.txtResolution.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtResolution.WordWrap = False
        '
        'labelResolution
        '
        Me.labelResolution.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelResolution.Location = New System.Drawing.Point(9, 91)
        Me.labelResolution.Name = "labelResolution"
        Me.labelResolution.Size = New System.Drawing.Size(155, 17)
        Me.labelResolution.TabIndex = 57
        Me.labelResolution.Text = "顯示器分辨率"
        '
        'txtComputerName
        '
        Me.txtComputerName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComputerName.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtComputerName.Location = New System.Drawing.Point(164, 63)
        Me.txtComputerName.Multiline = True
        Me.txtComputerName.Name = "txtComputerName"
        Me.txtComputerName.ReadOnly = True
        Me.txtComputerName.Size = New System.Drawing.Size(156, 18)
        Me.txtComputerName.TabIndex = 56
        Me.txtComputerName.TabStop = False
        Me.txtComputerName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtComputerName.WordWrap = False
        '
        'labelComputerName
        '
        Me.labelComputerName.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelComputerName.Location = New System.Drawing.Point(9, 64)
        Me.labelComputerName.Name = "labelComputerName"
        Me.labelComputerName.Size = New System.Drawing.Size(155, 17)
        Me.labelComputerName.TabIndex = 55
        Me.labelComputerName.Text = "計算機名稱"
        '
        'txtWindowUser
        '
        Me.txtWindowUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWindowUser.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtWindowUser.Location = New System.Drawing.Point(164, 36)
        Me.txtWindowUser.Multiline = True
        Me.txtWindowUser.Name = "txtWindowUser"
        Me.txtWindowUser.ReadOnly = True
        Me.txtWindowUser.Size = New System.Drawing.Size(156, 18)
        Me.txtWindowUser.TabIndex = 54
        Me.txtWindowUser.TabStop = False
        Me.txtWindowUser.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtWindowUser.WordWrap = False
        '
        'labelWindowUser
        '
        Me.labelWindowUser.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelWindowUser.Location = New System.Drawing.Point(9, 37)
        Me.labelWindowUser.Name = "labelWindowUser"
        Me.labelWindowUser.Size = New System.Drawing.Size(155, 17)
        Me.labelWindowUser.TabIndex = 53
        Me.labelWindowUser.Text = "Window User"
        '
        'labelRemark
        '
        Me.labelRemark.BackColor = System.Drawing.SystemColors.Control
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(66, 4)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelRemark.Size = New System.Drawing.Size(271, 59)
        Me.labelRemark.TabIndex = 58
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "請提供系統資料，以便客戶服務中心為你的問題提供適當的協助！"
        '
        'pbWindow
        '
        Me.pbWindow.Location = New System.Drawing.Point(4, 9)
        Me.pbWindow.Name = "pbWindow"
        Me.pbWindow.Size = New System.Drawing.Size(54, 54)
        Me.pbWindow.TabIndex = 57
        Me.pbWindow.TabStop = False
        '
        'labelExit
        '
        Me.labelExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelExit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelExit.Location = New System.Drawing.Point(149, 306)
        Me.labelExit.Name = "labelExit"
        Me.labelExit.Size = New System.Drawing.Size(50, 13)
        Me.labelExit.TabIndex = 55
        Me.labelExit.Text = "關閉(ESC)"
        Me.labelExit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExit.Location = New System.Drawing.Point(149, 262)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(50, 40)
        Me.btnExit.TabIndex = 0
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'frmSMSystemInformation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(339, 321)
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
        Me.Name = "frmSMSystemInformation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "系統資料"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtCurrentUser As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelCurrentUser As FieldLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents pbWindow As System.Windows.Forms.PictureBox
    Friend WithEvents labelExit As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtResolution As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelResolution As FieldLabel
    Friend WithEvents txtComputerName As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelComputerName As FieldLabel
    Friend WithEvents txtWindowUser As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelWindowUser As FieldLabel
    Friend WithEvents labelSuggestion As System.Windows.Forms.Label
End Class
