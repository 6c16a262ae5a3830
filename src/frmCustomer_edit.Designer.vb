<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomer_edit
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
		Me.components = New System.ComponentModel.Container()
		Me.btnSave = New System.Windows.Forms.Button()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
		Me.TabControl1 = New System.Windows.Forms.TabControl()
		Me.pageGeneral = New System.Windows.Forms.TabPage()
		Me.strCustomerType = New OutlinedComboBox()
		Me.labelCustomerType = New FieldLabel()
		Me.labelWebSite = New FieldLabel()
		Me.strWebSite = New Controls2.InputTextBox()
		Me.labelPhone = New FieldLabel()
		Me.strPhone = New Controls2.InputTextBox()
		Me.strCustomerID = New Controls2.InputTextBox()
		Me.labelNote = New FieldLabel()
		Me.labelAddress = New FieldLabel()
		Me.strAbbrName = New Controls2.InputTextBox()
		Me.labelFullName = New FieldLabel()
		Me.strFullName = New Controls2.InputTextBox()
		Me.labelAbbrName = New FieldLabel()
		Me.strAddress = New Controls2.InputTextBox()
		Me.labelCustomerID = New FieldLabel()
		Me.strNote = New Controls2.InputTextBox()
		Me.labelSave = New System.Windows.Forms.Label()
		Me.labelCancel = New System.Windows.Forms.Label()
		CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabControl1.SuspendLayout()
		Me.pageGeneral.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnSave
		'
		Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.btnSave.Font = New System.Drawing.Font(ChrW(&H53F0) & ChrW(&H5317) & "細明體", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnSave.Location = New System.Drawing.Point(100, 326)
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
		Me.btnCancel.Font = New System.Drawing.Font(ChrW(&H53F0) & ChrW(&H5317) & "細明體", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnCancel.Location = New System.Drawing.Point(156, 326)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(50, 40)
		Me.btnCancel.TabIndex = 2
		Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.btnCancel.UseVisualStyleBackColor = True
		'
		'ErrorProvider1
		'
		Me.ErrorProvider1.ContainerControl = Me
		'
		'TabControl1
		'
		Me.TabControl1.Controls.Add(Me.pageGeneral)
		Me.TabControl1.Location = New System.Drawing.Point(3, 3)
		Me.TabControl1.Name = "TabControl1"
		Me.TabControl1.SelectedIndex = 0
		Me.TabControl1.Size = New System.Drawing.Size(294, 297)
		Me.TabControl1.TabIndex = 0
		'
		'pageGeneral
		'
		Me.pageGeneral.Controls.Add(Me.strCustomerType)
		Me.pageGeneral.Controls.Add(Me.labelCustomerType)
		Me.pageGeneral.Controls.Add(Me.labelWebSite)
		Me.pageGeneral.Controls.Add(Me.strWebSite)
		Me.pageGeneral.Controls.Add(Me.labelPhone)
		Me.pageGeneral.Controls.Add(Me.strPhone)
		Me.pageGeneral.Controls.Add(Me.strCustomerID)
		Me.pageGeneral.Controls.Add(Me.labelNote)
		Me.pageGeneral.Controls.Add(Me.labelAddress)
		Me.pageGeneral.Controls.Add(Me.strAbbrName)
		Me.pageGeneral.Controls.Add(Me.labelFullName)
		Me.pageGeneral.Controls.Add(Me.strFullName)
		Me.pageGeneral.Controls.Add(Me.labelAbbrName)
		Me.pageGeneral.Controls.Add(Me.strAddress)
		Me.pageGeneral.Controls.Add(Me.labelCustomerID)
		Me.pageGeneral.Controls.Add(Me.strNote)
		Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
		Me.pageGeneral.Name = "pageGeneral"
		Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
		Me.pageGeneral.Size = New System.Drawing.Size(286, 271)
		Me.pageGeneral.TabIndex = 0
		Me.pageGeneral.Text = "一般資料"
		Me.pageGeneral.UseVisualStyleBackColor = True
		'
		'strCustomerType
		'
		Me.strCustomerType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.strCustomerType.FormattingEnabled = True
		Me.strCustomerType.Location = New System.Drawing.Point(100, 94)
		Me.strCustomerType.MaxLength = 20
		Me.strCustomerType.Name = "strCustomerType"
		Me.strCustomerType.Size = New System.Drawing.Size(180, 21)
		Me.strCustomerType.TabIndex = 2
		'
		'labelCustomerType
		'
		Me.labelCustomerType.Font = New System.Drawing.Font(ChrW(&H57F5) & ChrW(&H6CD3) & ChrW(&H660E) & ChrW(&H9AD4), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.labelCustomerType.Location = New System.Drawing.Point(3, 97)
		Me.labelCustomerType.Name = "labelCustomerType"
		Me.labelCustomerType.Size = New System.Drawing.Size(97, 18)
		Me.labelCustomerType.TabIndex = 30
		Me.labelCustomerType.Text = "客戶類別:"
		'
		'labelWebSite
		'
		Me.labelWebSite.Font = New System.Drawing.Font(ChrW(&H57F5) & ChrW(&H6CD3) & ChrW(&H660E) & ChrW(&H9AD4), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.labelWebSite.Location = New System.Drawing.Point(3, 182)
		Me.labelWebSite.Name = "labelWebSite"
		Me.labelWebSite.Size = New System.Drawing.Size(97, 17)
		Me.labelWebSite.TabIndex = 28
		Me.labelWebSite.Text = "網頁URL:"
		'
		'strWebSite
		'
		Me.strWebSite.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.strWebSite.Font = New System.Drawing.Font(ChrW(&H57F5) & ChrW(&H6CD3) & ChrW(&H660E) & ChrW(&H9AD4), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.strWebSite.Location = New System.Drawing.Point(100, 178)
		Me.strWebSite.MaxLength = 250
		Me.strWebSite.Multiline = True
		Me.strWebSite.Name = "strWebSite"
		Me.strWebSite.Size = New System.Drawing.Size(181, 21)
		Me.strWebSite.TabIndex = 5
		Me.strWebSite.WordWrap = False
		'
		'labelPhone
		'
		Me.labelPhone.Font = New System.Drawing.Font(ChrW(&H57F5) & ChrW(&H6CD3) & ChrW(&H660E) & ChrW(&H9AD4), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.labelPhone.Location = New System.Drawing.Point(3, 154)
		Me.labelPhone.Name = "labelPhone"
		Me.labelPhone.Size = New System.Drawing.Size(97, 17)
		Me.labelPhone.TabIndex = 26
		Me.labelPhone.Text = "電話號碼:"
		'
		'strPhone
		'
		Me.strPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.strPhone.Font = New System.Drawing.Font(ChrW(&H57F5) & ChrW(&H6CD3) & ChrW(&H660E) & ChrW(&H9AD4), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.strPhone.Location = New System.Drawing.Point(100, 150)
		Me.strPhone.MaxLength = 50
		Me.strPhone.Multiline = True
		Me.strPhone.Name = "strPhone"
		Me.strPhone.Size = New System.Drawing.Size(181, 21)
		Me.strPhone.TabIndex = 4
		Me.strPhone.WordWrap = False
		'
		'strCustomerID
		'
		Me.strCustomerID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.strCustomerID.Font = New System.Drawing.Font(ChrW(&H57F5) & ChrW(&H6CD3) & ChrW(&H660E) & ChrW(&H9AD4), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.strCustomerID.Location = New System.Drawing.Point(100, 6)
		Me.strCustomerID.MaxLength = 20
		Me.strCustomerID.Multiline = True
		Me.strCustomerID.Name = "strCustomerID"
		Me.strCustomerID.ReadOnly = True
		Me.strCustomerID.Size = New System.Drawing.Size(181, 21)
		Me.strCustomerID.TabIndex = 0
		Me.strCustomerID.TabStop = False
		Me.strCustomerID.WordWrap = False
		'
		'labelNote
		'
		Me.labelNote.Font = New System.Drawing.Font(ChrW(&H57F5) & ChrW(&H6CD3) & ChrW(&H660E) & ChrW(&H9AD4), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.labelNote.Location = New System.Drawing.Point(3, 223)
		Me.labelNote.Name = "labelNote"
		Me.labelNote.Size = New System.Drawing.Size(97, 42)
		Me.labelNote.TabIndex = 24
		Me.labelNote.Text = "註記:"
		'
		'labelAddress
		'
		Me.labelAddress.Font = New System.Drawing.Font(ChrW(&H57F5) & ChrW(&H6CD3) & ChrW(&H660E) & ChrW(&H9AD4), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.labelAddress.Location = New System.Drawing.Point(3, 126)
		Me.labelAddress.Name = "labelAddress"
		Me.labelAddress.Size = New System.Drawing.Size(97, 17)
		Me.labelAddress.TabIndex = 23
		Me.labelAddress.Text = "地址:"
		'
		'strAbbrName
		'
		Me.strAbbrName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.strAbbrName.Font = New System.Drawing.Font(ChrW(&H57F5) & ChrW(&H6CD3) & ChrW(&H660E) & ChrW(&H9AD4), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.strAbbrName.Location = New System.Drawing.Point(100, 64)
		Me.strAbbrName.MaxLength = 250
		Me.strAbbrName.Multiline = True
		Me.strAbbrName.Name = "strAbbrName"
		Me.strAbbrName.Size = New System.Drawing.Size(181, 21)
		Me.strAbbrName.TabIndex = 1
		Me.strAbbrName.WordWrap = False
		'
		'labelFullName
		'
		Me.labelFullName.Font = New System.Drawing.Font(ChrW(&H57F5) & ChrW(&H6CD3) & ChrW(&H660E) & ChrW(&H9AD4), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.labelFullName.Location = New System.Drawing.Point(3, 39)
		Me.labelFullName.Name = "labelFullName"
		Me.labelFullName.Size = New System.Drawing.Size(97, 17)
		Me.labelFullName.TabIndex = 22
		Me.labelFullName.Text = "完整姓名:"
		'
		'strFullName
		'
		Me.strFullName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.strFullName.Font = New System.Drawing.Font(ChrW(&H57F5) & ChrW(&H6CD3) & ChrW(&H660E) & ChrW(&H9AD4), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.strFullName.Location = New System.Drawing.Point(100, 35)
		Me.strFullName.MaxLength = 250
		Me.strFullName.Multiline = True
		Me.strFullName.Name = "strFullName"
		Me.strFullName.Size = New System.Drawing.Size(181, 21)
		Me.strFullName.TabIndex = 0
		Me.strFullName.WordWrap = False
		'
		'labelAbbrName
		'
		Me.labelAbbrName.Font = New System.Drawing.Font(ChrW(&H57F5) & ChrW(&H6CD3) & ChrW(&H660E) & ChrW(&H9AD4), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.labelAbbrName.Location = New System.Drawing.Point(3, 68)
		Me.labelAbbrName.Name = "labelAbbrName"
		Me.labelAbbrName.Size = New System.Drawing.Size(97, 17)
		Me.labelAbbrName.TabIndex = 21
		Me.labelAbbrName.Text = "簡稱:"
		'
		'strAddress
		'
		Me.strAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.strAddress.Font = New System.Drawing.Font(ChrW(&H57F5) & ChrW(&H6CD3) & ChrW(&H660E) & ChrW(&H9AD4), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.strAddress.Location = New System.Drawing.Point(100, 122)
		Me.strAddress.MaxLength = 250
		Me.strAddress.Multiline = True
		Me.strAddress.Name = "strAddress"
		Me.strAddress.Size = New System.Drawing.Size(181, 21)
		Me.strAddress.TabIndex = 3
		Me.strAddress.WordWrap = False
		'
		'labelCustomerID
		'
		Me.labelCustomerID.Font = New System.Drawing.Font(ChrW(&H57F5) & ChrW(&H6CD3) & ChrW(&H660E) & ChrW(&H9AD4), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.labelCustomerID.Location = New System.Drawing.Point(3, 10)
		Me.labelCustomerID.Name = "labelCustomerID"
		Me.labelCustomerID.Size = New System.Drawing.Size(97, 17)
		Me.labelCustomerID.TabIndex = 20
		Me.labelCustomerID.Text = "客戶編碼:"
		'
		'strNote
		'
		Me.strNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.strNote.Font = New System.Drawing.Font(ChrW(&H57F5) & ChrW(&H6CD3) & ChrW(&H660E) & ChrW(&H9AD4), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.strNote.Location = New System.Drawing.Point(100, 206)
		Me.strNote.MaxLength = 60000
		Me.strNote.Multiline = True
		Me.strNote.Name = "strNote"
		Me.strNote.Size = New System.Drawing.Size(181, 59)
		Me.strNote.TabIndex = 6
		'
		'labelSave
		'
		Me.labelSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.labelSave.Font = New System.Drawing.Font(ChrW(&H53F0) & ChrW(&H5317) & "細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.labelSave.Location = New System.Drawing.Point(100, 369)
		Me.labelSave.Name = "labelSave"
		Me.labelSave.Size = New System.Drawing.Size(50, 13)
		Me.labelSave.TabIndex = 45
		Me.labelSave.Text = "儲存F1"
		Me.labelSave.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'labelCancel
		'
		Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.labelCancel.Font = New System.Drawing.Font(ChrW(&H53F0) & ChrW(&H5317) & "細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.labelCancel.Location = New System.Drawing.Point(156, 369)
		Me.labelCancel.Name = "labelCancel"
		Me.labelCancel.Size = New System.Drawing.Size(50, 13)
		Me.labelCancel.TabIndex = 44
		Me.labelCancel.Text = "回上頁ESC"
		Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'frmCustomer_edit
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(299, 384)
		Me.Controls.Add(Me.labelSave)
		Me.Controls.Add(Me.labelCancel)
		Me.Controls.Add(Me.TabControl1)
		Me.Controls.Add(Me.btnSave)
		Me.Controls.Add(Me.btnCancel)
		Me.Font = New System.Drawing.Font(ChrW(&H898B) & ChrW(&H65B9) & ChrW(&H6B63) & ChrW(&H9ED1) & ChrW(&H9AD4), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmCustomer_edit"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "客戶資料建檔"
		CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabControl1.ResumeLayout(False)
		Me.pageGeneral.ResumeLayout(False)
		Me.pageGeneral.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents strCustomerID As Controls2.InputTextBox
    Friend WithEvents strNote As Controls2.InputTextBox
    Friend WithEvents strAddress As Controls2.InputTextBox
    Friend WithEvents strFullName As Controls2.InputTextBox
    Friend WithEvents strAbbrName As Controls2.InputTextBox
    Friend WithEvents labelFullName As FieldLabel
    Friend WithEvents labelAbbrName As FieldLabel
    Friend WithEvents labelCustomerID As FieldLabel
    Friend WithEvents labelNote As FieldLabel
    Friend WithEvents labelAddress As FieldLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents labelWebSite As FieldLabel
    Friend WithEvents strWebSite As Controls2.InputTextBox
    Friend WithEvents labelPhone As FieldLabel
    Friend WithEvents strPhone As Controls2.InputTextBox
    Friend WithEvents labelCustomerType As FieldLabel
    Friend WithEvents strCustomerType As OutlinedComboBox
    Friend WithEvents labelSave As System.Windows.Forms.Label
    Friend WithEvents labelCancel As System.Windows.Forms.Label
End Class
