<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMUserPermission_newUser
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.pageGeneral = New System.Windows.Forms.TabPage()
        Me.strConfirmPassword = New Controls2.InputTextBox()
        Me.labelConfirmPassword = New FieldLabel()
        Me.strPassword = New Controls2.InputTextBox()
        Me.labelPassword = New FieldLabel()
        Me.strUserName = New Controls2.InputTextBox()
        Me.labelUserName = New FieldLabel()
        Me.labelSave = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.labelCancel = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(3, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(267, 118)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.strConfirmPassword)
        Me.pageGeneral.Controls.Add(Me.labelConfirmPassword)
        Me.pageGeneral.Controls.Add(Me.strPassword)
        Me.pageGeneral.Controls.Add(Me.labelPassword)
        Me.pageGeneral.Controls.Add(Me.strUserName)
        Me.pageGeneral.Controls.Add(Me.labelUserName)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 21)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(259, 93)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "General"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'strConfirmPassword
        '
        Me.strConfirmPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strConfirmPassword.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strConfirmPassword.Location = New System.Drawing.Point(128, 66)
        Me.strConfirmPassword.MaxLength = 15
        Me.strConfirmPassword.Multiline = False
        Me.strConfirmPassword.Name = "strConfirmPassword"
        Me.strConfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.strConfirmPassword.Size = New System.Drawing.Size(122, 18)
        Me.strConfirmPassword.TabIndex = 2
        Me.strConfirmPassword.WordWrap = False
        '
        'labelConfirmPassword
        '
        Me.labelConfirmPassword.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelConfirmPassword.Location = New System.Drawing.Point(10, 67)
        Me.labelConfirmPassword.Name = "labelConfirmPassword"
        Me.labelConfirmPassword.Size = New System.Drawing.Size(118, 17)
        Me.labelConfirmPassword.TabIndex = 55
        Me.labelConfirmPassword.Text = "Confirm Password"
        '
        'strPassword
        '
        Me.strPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strPassword.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strPassword.Location = New System.Drawing.Point(128, 42)
        Me.strPassword.MaxLength = 15
        Me.strPassword.Multiline = False
        Me.strPassword.Name = "strPassword"
        Me.strPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.strPassword.Size = New System.Drawing.Size(122, 18)
        Me.strPassword.TabIndex = 1
        Me.strPassword.WordWrap = False
        '
        'labelPassword
        '
        Me.labelPassword.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelPassword.Location = New System.Drawing.Point(10, 43)
        Me.labelPassword.Name = "labelPassword"
        Me.labelPassword.Size = New System.Drawing.Size(118, 17)
        Me.labelPassword.TabIndex = 53
        Me.labelPassword.Text = "Password"
        '
        'strUserName
        '
        Me.strUserName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strUserName.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strUserName.Location = New System.Drawing.Point(128, 18)
        Me.strUserName.MaxLength = 20
        Me.strUserName.Multiline = True
        Me.strUserName.Name = "strUserName"
        Me.strUserName.Size = New System.Drawing.Size(122, 18)
        Me.strUserName.TabIndex = 0
        Me.strUserName.WordWrap = False
        '
        'labelUserName
        '
        Me.labelUserName.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUserName.Location = New System.Drawing.Point(10, 19)
        Me.labelUserName.Name = "labelUserName"
        Me.labelUserName.Size = New System.Drawing.Size(118, 17)
        Me.labelUserName.TabIndex = 51
        Me.labelUserName.Text = "User Name"
        '
        'labelSave
        '
        Me.labelSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSave.Location = New System.Drawing.Point(83, 191)
        Me.labelSave.Name = "labelSave"
        Me.labelSave.Size = New System.Drawing.Size(50, 13)
        Me.labelSave.TabIndex = 56
        Me.labelSave.Text = "Save"
        Me.labelSave.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(83, 147)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(50, 40)
        Me.btnSave.TabIndex = 1
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(147, 191)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 55
        Me.labelCancel.Text = "Cancel"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(147, 147)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmSMUserPermission_newUser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(273, 206)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelSave)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMUserPermission_newUser"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New User"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents strUserName As Controls2.InputTextBox
    Friend WithEvents labelUserName As FieldLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents labelSave As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents strConfirmPassword As Controls2.InputTextBox
    Friend WithEvents labelConfirmPassword As FieldLabel
    Friend WithEvents strPassword As Controls2.InputTextBox
    Friend WithEvents labelPassword As FieldLabel
End Class
