<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMChangePassword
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
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageGeneral = New System.Windows.Forms.TabPage
        Me.txtOldPassword = New SolleVik.Controls2.InputTextBox
        Me.labelOldPWD = New SolleVik.FieldLabel
        Me.txtConfirmPassword = New SolleVik.Controls2.InputTextBox
        Me.labelConfirmPWD = New SolleVik.FieldLabel
        Me.txtNewPassword = New SolleVik.Controls2.InputTextBox
        Me.labelNewPWD = New SolleVik.FieldLabel
        Me.txtUserName = New SolleVik.Controls2.InputTextBox
        Me.labelUserName = New SolleVik.FieldLabel
        Me.labelSave = New System.Windows.Forms.Label
        Me.labelCancel = New System.Windows.Forms.Label
        Me.labelRemark = New System.Windows.Forms.RichTextBox
        Me.pbWindow = New System.Windows.Forms.PictureBox
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSave.Font = New System.Drawing.Font("Nyala", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(94, 228)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(50, 40)
        Me.btnSave.TabIndex = 1
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Nyala", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(150, 228)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(4, 65)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(279, 149)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.txtOldPassword)
        Me.pageGeneral.Controls.Add(Me.labelOldPWD)
        Me.pageGeneral.Controls.Add(Me.txtConfirmPassword)
        Me.pageGeneral.Controls.Add(Me.labelConfirmPWD)
        Me.pageGeneral.Controls.Add(Me.txtNewPassword)
        Me.pageGeneral.Controls.Add(Me.labelNewPWD)
        Me.pageGeneral.Controls.Add(Me.txtUserName)
        Me.pageGeneral.Controls.Add(Me.labelUserName)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 24)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(271, 121)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "General"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'txtOldPassword
        '
        Me.txtOldPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOldPassword.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtOldPassword.Location = New System.Drawing.Point(98, 38)
        Me.txtOldPassword.MaxLength = 20
        Me.txtOldPassword.Multiline = False
        Me.txtOldPassword.Name = "txtOldPassword"
        Me.txtOldPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOldPassword.Size = New System.Drawing.Size(163, 20)
        Me.txtOldPassword.TabIndex = 1
        Me.txtOldPassword.WordWrap = False
        '
        'labelOldPWD
        '
        Me.labelOldPWD.Location = New System.Drawing.Point(7, 40)
        Me.labelOldPWD.Name = "labelOldPWD"
        Me.labelOldPWD.Size = New System.Drawing.Size(91, 18)
        Me.labelOldPWD.TabIndex = 6
        Me.labelOldPWD.Text = "Old Password"
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConfirmPassword.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtConfirmPassword.Location = New System.Drawing.Point(98, 93)
        Me.txtConfirmPassword.MaxLength = 20
        Me.txtConfirmPassword.Multiline = False
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPassword.Size = New System.Drawing.Size(163, 20)
        Me.txtConfirmPassword.TabIndex = 3
        Me.txtConfirmPassword.WordWrap = False
        '
        'labelConfirmPWD
        '
        Me.labelConfirmPWD.Location = New System.Drawing.Point(7, 95)
        Me.labelConfirmPWD.Name = "labelConfirmPWD"
        Me.labelConfirmPWD.Size = New System.Drawing.Size(91, 18)
        Me.labelConfirmPWD.TabIndex = 4
        Me.labelConfirmPWD.Text = "Confirmation"
        '
        'txtNewPassword
        '
        Me.txtNewPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewPassword.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtNewPassword.Location = New System.Drawing.Point(98, 66)
        Me.txtNewPassword.MaxLength = 20
        Me.txtNewPassword.Multiline = False
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassword.Size = New System.Drawing.Size(163, 20)
        Me.txtNewPassword.TabIndex = 2
        Me.txtNewPassword.WordWrap = False
        '
        'labelNewPWD
        '
        Me.labelNewPWD.Location = New System.Drawing.Point(7, 68)
        Me.labelNewPWD.Name = "labelNewPWD"
        Me.labelNewPWD.Size = New System.Drawing.Size(91, 18)
        Me.labelNewPWD.TabIndex = 2
        Me.labelNewPWD.Text = "New Password"
        '
        'txtUserName
        '
        Me.txtUserName.BackColor = System.Drawing.SystemColors.Control
        Me.txtUserName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserName.Enabled = False
        Me.txtUserName.Location = New System.Drawing.Point(98, 10)
        Me.txtUserName.MaxLength = 20
        Me.txtUserName.Multiline = True
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(163, 20)
        Me.txtUserName.TabIndex = 0
        Me.txtUserName.TabStop = False
        '
        'labelUserName
        '
        Me.labelUserName.Location = New System.Drawing.Point(7, 12)
        Me.labelUserName.Name = "labelUserName"
        Me.labelUserName.Size = New System.Drawing.Size(91, 18)
        Me.labelUserName.TabIndex = 0
        Me.labelUserName.Text = "User Name"
        '
        'labelSave
        '
        Me.labelSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelSave.Font = New System.Drawing.Font("Nyala", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSave.Location = New System.Drawing.Point(94, 272)
        Me.labelSave.Name = "labelSave"
        Me.labelSave.Size = New System.Drawing.Size(50, 13)
        Me.labelSave.TabIndex = 45
        Me.labelSave.Text = "Save      F1"
        Me.labelSave.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Nyala", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(150, 272)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 44
        Me.labelCancel.Text = "Cancel    F2"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelRemark
        '
        Me.labelRemark.BackColor = System.Drawing.SystemColors.Control
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Font = New System.Drawing.Font("Nyala", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(72, 2)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelRemark.Size = New System.Drawing.Size(209, 59)
        Me.labelRemark.TabIndex = 47
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "Change Password will be Changed"
        '
        'pbWindow
        '
        Me.pbWindow.Location = New System.Drawing.Point(10, 5)
        Me.pbWindow.Name = "pbWindow"
        Me.pbWindow.Size = New System.Drawing.Size(54, 54)
        Me.pbWindow.TabIndex = 46
        Me.pbWindow.TabStop = False
        '
        'frmSMChangePassword
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(287, 287)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.pbWindow)
        Me.Controls.Add(Me.labelSave)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Nyala", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMChangePassword"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Change Password"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents txtConfirmPassword As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelConfirmPWD As SolleVik.FieldLabel
    Friend WithEvents txtNewPassword As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelNewPWD As SolleVik.FieldLabel
    Friend WithEvents txtUserName As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelUserName As SolleVik.FieldLabel
    Friend WithEvents labelSave As System.Windows.Forms.Label
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents txtOldPassword As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelOldPWD As SolleVik.FieldLabel
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents pbWindow As System.Windows.Forms.PictureBox
End Class
