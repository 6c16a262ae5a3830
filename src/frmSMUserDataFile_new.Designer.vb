<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMUserDataFile_new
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
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.labelSelectFile = New System.Windows.Forms.Label
        Me.btnBrowseDataFile = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabFileInfo = New System.Windows.Forms.TabPage
        Me.labelForgetPassword = New System.Windows.Forms.RichTextBox
        Me.labelConfirmPassword = New SolleVik.FieldLabel
        Me.txtConfirmPassword = New SolleVik.Controls2.InputTextBox
        Me.labelPassword = New SolleVik.FieldLabel
        Me.txtPassword = New SolleVik.Controls2.InputTextBox
        Me.labelUserName = New SolleVik.FieldLabel
        Me.txtUserName = New SolleVik.Controls2.InputTextBox
        Me.labelDBName = New SolleVik.FieldLabel
        Me.txtDataFile = New SolleVik.Controls2.InputTextBox
        Me.txtFileName = New SolleVik.Controls2.InputTextBox
        Me.labelOK = New System.Windows.Forms.Label
        Me.labelExit = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.tabFileInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Segoe UI", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExit.Location = New System.Drawing.Point(179, 324)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(50, 40)
        Me.btnExit.TabIndex = 1
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.Font = New System.Drawing.Font("Segoe UI", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(123, 324)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 0
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'labelSelectFile
        '
        Me.labelSelectFile.AutoSize = True
        Me.labelSelectFile.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSelectFile.Location = New System.Drawing.Point(6, 15)
        Me.labelSelectFile.Name = "labelSelectFile"
        Me.labelSelectFile.Size = New System.Drawing.Size(257, 12)
        Me.labelSelectFile.TabIndex = 7
        Me.labelSelectFile.Text = "文件路径:"
        '
        'btnBrowseDataFile
        '
        Me.btnBrowseDataFile.Location = New System.Drawing.Point(300, 33)
        Me.btnBrowseDataFile.Name = "btnBrowseDataFile"
        Me.btnBrowseDataFile.Size = New System.Drawing.Size(21, 20)
        Me.btnBrowseDataFile.TabIndex = 0
        Me.btnBrowseDataFile.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabFileInfo)
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(336, 292)
        Me.TabControl1.TabIndex = 14
        '
        'tabFileInfo
        '
        Me.tabFileInfo.Controls.Add(Me.labelForgetPassword)
        Me.tabFileInfo.Controls.Add(Me.labelConfirmPassword)
        Me.tabFileInfo.Controls.Add(Me.txtConfirmPassword)
        Me.tabFileInfo.Controls.Add(Me.labelPassword)
        Me.tabFileInfo.Controls.Add(Me.txtPassword)
        Me.tabFileInfo.Controls.Add(Me.labelUserName)
        Me.tabFileInfo.Controls.Add(Me.txtUserName)
        Me.tabFileInfo.Controls.Add(Me.labelSelectFile)
        Me.tabFileInfo.Controls.Add(Me.labelDBName)
        Me.tabFileInfo.Controls.Add(Me.btnBrowseDataFile)
        Me.tabFileInfo.Controls.Add(Me.txtDataFile)
        Me.tabFileInfo.Controls.Add(Me.txtFileName)
        Me.tabFileInfo.Location = New System.Drawing.Point(4, 22)
        Me.tabFileInfo.Name = "tabFileInfo"
        Me.tabFileInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFileInfo.Size = New System.Drawing.Size(328, 266)
        Me.tabFileInfo.TabIndex = 0
        Me.tabFileInfo.Text = "用户数据文件"
        Me.tabFileInfo.UseVisualStyleBackColor = True
        '
        'labelForgetPassword
        '
        Me.labelForgetPassword.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelForgetPassword.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelForgetPassword.ForeColor = System.Drawing.Color.Blue
        Me.labelForgetPassword.Location = New System.Drawing.Point(184, 185)
        Me.labelForgetPassword.Name = "labelForgetPassword"
        Me.labelForgetPassword.ReadOnly = True
        Me.labelForgetPassword.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelForgetPassword.Size = New System.Drawing.Size(140, 78)
        Me.labelForgetPassword.TabIndex = 20
        Me.labelForgetPassword.TabStop = False
        Me.labelForgetPassword.Text = ""
        '
        'labelConfirmPassword
        '
        Me.labelConfirmPassword.Location = New System.Drawing.Point(9, 243)
        Me.labelConfirmPassword.Name = "labelConfirmPassword"
        Me.labelConfirmPassword.Size = New System.Drawing.Size(91, 18)
        Me.labelConfirmPassword.TabIndex = 19
        Me.labelConfirmPassword.Text = "确认密码"
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConfirmPassword.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtConfirmPassword.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtConfirmPassword.Location = New System.Drawing.Point(100, 240)
        Me.txtConfirmPassword.MaxLength = 15
        Me.txtConfirmPassword.Multiline = False
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPassword.Size = New System.Drawing.Size(81, 21)
        Me.txtConfirmPassword.TabIndex = 3
        Me.txtConfirmPassword.WordWrap = False
        '
        'labelPassword
        '
        Me.labelPassword.Location = New System.Drawing.Point(9, 216)
        Me.labelPassword.Name = "labelPassword"
        Me.labelPassword.Size = New System.Drawing.Size(91, 18)
        Me.labelPassword.TabIndex = 17
        Me.labelPassword.Text = "密码"
        '
        'txtPassword
        '
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPassword.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPassword.Location = New System.Drawing.Point(100, 213)
        Me.txtPassword.MaxLength = 15
        Me.txtPassword.Multiline = False
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(81, 21)
        Me.txtPassword.TabIndex = 2
        Me.txtPassword.WordWrap = False
        '
        'labelUserName
        '
        Me.labelUserName.Location = New System.Drawing.Point(9, 189)
        Me.labelUserName.Name = "labelUserName"
        Me.labelUserName.Size = New System.Drawing.Size(91, 18)
        Me.labelUserName.TabIndex = 15
        Me.labelUserName.Text = "用户名"
        '
        'txtUserName
        '
        Me.txtUserName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserName.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtUserName.Location = New System.Drawing.Point(100, 186)
        Me.txtUserName.MaxLength = 20
        Me.txtUserName.Multiline = True
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(81, 21)
        Me.txtUserName.TabIndex = 1
        Me.txtUserName.WordWrap = False
        '
        'labelDBName
        '
        Me.labelDBName.Location = New System.Drawing.Point(9, 144)
        Me.labelDBName.Name = "labelDBName"
        Me.labelDBName.Size = New System.Drawing.Size(91, 18)
        Me.labelDBName.TabIndex = 13
        Me.labelDBName.Text = "文件名"
        '
        'txtDataFile
        '
        Me.txtDataFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDataFile.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDataFile.Location = New System.Drawing.Point(9, 33)
        Me.txtDataFile.Multiline = True
        Me.txtDataFile.Name = "txtDataFile"
        Me.txtDataFile.ReadOnly = True
        Me.txtDataFile.Size = New System.Drawing.Size(288, 97)
        Me.txtDataFile.TabIndex = 12
        Me.txtDataFile.TabStop = False
        '
        'txtFileName
        '
        Me.txtFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFileName.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFileName.Location = New System.Drawing.Point(100, 141)
        Me.txtFileName.MaxLength = 50
        Me.txtFileName.Multiline = True
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(198, 21)
        Me.txtFileName.TabIndex = 0
        Me.txtFileName.WordWrap = False
        '
        'labelOK
        '
        Me.labelOK.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(123, 367)
        Me.labelOK.Name = "labelOK"
        Me.labelOK.Size = New System.Drawing.Size(50, 12)
        Me.labelOK.TabIndex = 15
        Me.labelOK.Text = "保存"
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelExit
        '
        Me.labelExit.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelExit.Location = New System.Drawing.Point(179, 367)
        Me.labelExit.Name = "labelExit"
        Me.labelExit.Size = New System.Drawing.Size(50, 12)
        Me.labelExit.TabIndex = 16
        Me.labelExit.Text = "退出"
        Me.labelExit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmSMUserDataFile_new
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(342, 382)
        Me.Controls.Add(Me.labelExit)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMUserDataFile_new"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "自助理财文件信息"
        Me.TabControl1.ResumeLayout(False)
        Me.tabFileInfo.ResumeLayout(False)
        Me.tabFileInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents labelSelectFile As System.Windows.Forms.Label
    Friend WithEvents btnBrowseDataFile As System.Windows.Forms.Button
    Friend WithEvents txtFileName As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelDBName As SolleVik.FieldLabel
    Friend WithEvents txtDataFile As SolleVik.Controls2.InputTextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabFileInfo As System.Windows.Forms.TabPage
    Friend WithEvents labelConfirmPassword As SolleVik.FieldLabel
    Friend WithEvents txtConfirmPassword As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelPassword As SolleVik.FieldLabel
    Friend WithEvents txtPassword As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelUserName As SolleVik.FieldLabel
    Friend WithEvents txtUserName As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelForgetPassword As System.Windows.Forms.RichTextBox
    Friend WithEvents labelExit As System.Windows.Forms.Label
    Friend WithEvents labelOK As System.Windows.Forms.Label
End Class
