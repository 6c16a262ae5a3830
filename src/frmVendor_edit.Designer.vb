<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVendor_edit
    Inherits System.Windows.Forms.Form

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

    'Requis par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.pageGeneral = New System.Windows.Forms.TabPage()
        Me.strVendorType = New SolleVik.OutlinedComboBox()
        Me.labelVendorType = New SolleVik.FieldLabel()
        Me.labelWebSite = New SolleVik.FieldLabel()
        Me.strWebSite = New SolleVik.Controls2.InputTextBox()
        Me.labelPhone = New SolleVik.FieldLabel()
        Me.strPhone = New SolleVik.Controls2.InputTextBox()
        Me.strVendorID = New SolleVik.Controls2.InputTextBox()
        Me.labelNote = New SolleVik.FieldLabel()
        Me.labelAddress = New SolleVik.FieldLabel()
        Me.strAbbrName = New SolleVik.Controls2.InputTextBox()
        Me.labelFullName = New SolleVik.FieldLabel()
        Me.strFullName = New SolleVik.Controls2.InputTextBox()
        Me.labelAbbrName = New SolleVik.FieldLabel()
        Me.strAddress = New SolleVik.Controls2.InputTextBox()
        Me.labelVendorID = New SolleVik.FieldLabel()
        Me.strNote = New SolleVik.Controls2.InputTextBox()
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
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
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
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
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
        Me.pageGeneral.Controls.Add(Me.strVendorType)
        Me.pageGeneral.Controls.Add(Me.labelVendorType)
        Me.pageGeneral.Controls.Add(Me.labelWebSite)
        Me.pageGeneral.Controls.Add(Me.strWebSite)
        Me.pageGeneral.Controls.Add(Me.labelPhone)
        Me.pageGeneral.Controls.Add(Me.strPhone)
        Me.pageGeneral.Controls.Add(Me.strVendorID)
        Me.pageGeneral.Controls.Add(Me.labelNote)
        Me.pageGeneral.Controls.Add(Me.labelAddress)
        Me.pageGeneral.Controls.Add(Me.strAbbrName)
        Me.pageGeneral.Controls.Add(Me.labelFullName)
        Me.pageGeneral.Controls.Add(Me.strFullName)
        Me.pageGeneral.Controls.Add(Me.labelAbbrName)
        Me.pageGeneral.Controls.Add(Me.strAddress)
        Me.pageGeneral.Controls.Add(Me.labelVendorID)
        Me.pageGeneral.Controls.Add(Me.strNote)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(286, 271)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "General"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'strVendorType
        '
        Me.strVendorType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strVendorType.FormattingEnabled = True
        Me.strVendorType.Location = New System.Drawing.Point(100, 94)
        Me.strVendorType.MaxLength = 20
        Me.strVendorType.Name = "strVendorType"
        Me.strVendorType.Size = New System.Drawing.Size(180, 21)
        Me.strVendorType.TabIndex = 2
        '
        'labelVendorType
        '
        Me.labelVendorType.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelVendorType.Location = New System.Drawing.Point(3, 97)
        Me.labelVendorType.Name = "labelVendorType"
        Me.labelVendorType.Size = New System.Drawing.Size(97, 18)
        Me.labelVendorType.TabIndex = 30
        Me.labelVendorType.Text = "Vendor type"
        '
        'labelWebSite
        '
        Me.labelWebSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelWebSite.Location = New System.Drawing.Point(3, 182)
        Me.labelWebSite.Name = "labelWebSite"
        Me.labelWebSite.Size = New System.Drawing.Size(97, 17)
        Me.labelWebSite.TabIndex = 28
        Me.labelWebSite.Text = "Website"
        '
        'strWebSite
        '
        Me.strWebSite.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strWebSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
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
        Me.labelPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelPhone.Location = New System.Drawing.Point(3, 154)
        Me.labelPhone.Name = "labelPhone"
        Me.labelPhone.Size = New System.Drawing.Size(97, 17)
        Me.labelPhone.TabIndex = 26
        Me.labelPhone.Text = "Phone"
        '
        'strPhone
        '
        Me.strPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strPhone.Location = New System.Drawing.Point(100, 150)
        Me.strPhone.MaxLength = 50
        Me.strPhone.Multiline = True
        Me.strPhone.Name = "strPhone"
        Me.strPhone.Size = New System.Drawing.Size(181, 21)
        Me.strPhone.TabIndex = 4
        Me.strPhone.WordWrap = False
        '
        'strVendorID
        '
        Me.strVendorID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strVendorID.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strVendorID.Location = New System.Drawing.Point(100, 6)
        Me.strVendorID.MaxLength = 20
        Me.strVendorID.Multiline = True
        Me.strVendorID.Name = "strVendorID"
        Me.strVendorID.ReadOnly = True
        Me.strVendorID.Size = New System.Drawing.Size(181, 21)
        Me.strVendorID.TabIndex = 0
        Me.strVendorID.TabStop = False
        Me.strVendorID.WordWrap = False
        '
        'labelNote
        '
        Me.labelNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelNote.Location = New System.Drawing.Point(3, 223)
        Me.labelNote.Name = "labelNote"
        Me.labelNote.Size = New System.Drawing.Size(97, 42)
        Me.labelNote.TabIndex = 24
        Me.labelNote.Text = "Note"
        '
        'labelAddress
        '
        Me.labelAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAddress.Location = New System.Drawing.Point(3, 126)
        Me.labelAddress.Name = "labelAddress"
        Me.labelAddress.Size = New System.Drawing.Size(97, 17)
        Me.labelAddress.TabIndex = 23
        Me.labelAddress.Text = "Address"
        '
        'strAbbrName
        '
        Me.strAbbrName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strAbbrName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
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
        Me.labelFullName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFullName.Location = New System.Drawing.Point(3, 39)
        Me.labelFullName.Name = "labelFullName"
        Me.labelFullName.Size = New System.Drawing.Size(97, 17)
        Me.labelFullName.TabIndex = 22
        Me.labelFullName.Text = "Full name"
        '
        'strFullName
        '
        Me.strFullName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strFullName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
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
        Me.labelAbbrName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAbbrName.Location = New System.Drawing.Point(3, 68)
        Me.labelAbbrName.Name = "labelAbbrName"
        Me.labelAbbrName.Size = New System.Drawing.Size(97, 17)
        Me.labelAbbrName.TabIndex = 21
        Me.labelAbbrName.Text = "Short name"
        '
        'strAddress
        '
        Me.strAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strAddress.Location = New System.Drawing.Point(100, 122)
        Me.strAddress.MaxLength = 250
        Me.strAddress.Multiline = True
        Me.strAddress.Name = "strAddress"
        Me.strAddress.Size = New System.Drawing.Size(181, 21)
        Me.strAddress.TabIndex = 3
        Me.strAddress.WordWrap = False
        '
        'labelVendorID
        '
        Me.labelVendorID.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelVendorID.Location = New System.Drawing.Point(3, 10)
        Me.labelVendorID.Name = "labelVendorID"
        Me.labelVendorID.Size = New System.Drawing.Size(97, 17)
        Me.labelVendorID.TabIndex = 20
        Me.labelVendorID.Text = "Vendor ID"
        '
        'strNote
        '
        Me.strNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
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
        Me.labelSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSave.Location = New System.Drawing.Point(100, 369)
        Me.labelSave.Name = "labelSave"
        Me.labelSave.Size = New System.Drawing.Size(50, 13)
        Me.labelSave.TabIndex = 45
        Me.labelSave.Text = "Save"
        Me.labelSave.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(156, 369)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 44
        Me.labelCancel.Text = "Cancel"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmVendor_edit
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
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVendor_edit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Vendor"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents strVendorID As SolleVik.Controls2.InputTextBox
    Friend WithEvents strNote As SolleVik.Controls2.InputTextBox
    Friend WithEvents strAddress As SolleVik.Controls2.InputTextBox
    Friend WithEvents strFullName As SolleVik.Controls2.InputTextBox
    Friend WithEvents strAbbrName As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelFullName As SolleVik.FieldLabel
    Friend WithEvents labelAbbrName As SolleVik.FieldLabel
    Friend WithEvents labelVendorID As SolleVik.FieldLabel
    Friend WithEvents labelNote As SolleVik.FieldLabel
    Friend WithEvents labelAddress As SolleVik.FieldLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents labelWebSite As SolleVik.FieldLabel
    Friend WithEvents strWebSite As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelPhone As SolleVik.FieldLabel
    Friend WithEvents strPhone As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelVendorType As SolleVik.FieldLabel
    Friend WithEvents strVendorType As SolleVik.OutlinedComboBox
    Friend WithEvents labelSave As System.Windows.Forms.Label
    Friend WithEvents labelCancel As System.Windows.Forms.Label
End Class
