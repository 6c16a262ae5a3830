<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmployee_edit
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
        Me.components = New System.ComponentModel.Container
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageGeneral = New System.Windows.Forms.TabPage
        Me.strType = New SolleVik.OutlinedComboBox
        Me.labelType = New SolleVik.FieldLabel
        Me.strDepartment = New SolleVik.OutlinedComboBox
        Me.labelDepartment = New SolleVik.FieldLabel
        Me.labelCompanyPhone = New SolleVik.FieldLabel
        Me.strCompanyPhone = New SolleVik.Controls2.InputTextBox
        Me.labelTitle = New SolleVik.FieldLabel
        Me.strTitle = New SolleVik.Controls2.InputTextBox
        Me.strEmployeeID = New SolleVik.Controls2.InputTextBox
        Me.labelNote = New SolleVik.FieldLabel
        Me.strFirstName = New SolleVik.Controls2.InputTextBox
        Me.labelLastName = New SolleVik.FieldLabel
        Me.strLastName = New SolleVik.Controls2.InputTextBox
        Me.labelFirstName = New SolleVik.FieldLabel
        Me.labelEmployeeID = New SolleVik.FieldLabel
        Me.strNote = New SolleVik.Controls2.InputTextBox
        Me.labelSave = New System.Windows.Forms.Label
        Me.labelCancel = New System.Windows.Forms.Label
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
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
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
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
        Me.pageGeneral.Controls.Add(Me.strType)
        Me.pageGeneral.Controls.Add(Me.labelType)
        Me.pageGeneral.Controls.Add(Me.strDepartment)
        Me.pageGeneral.Controls.Add(Me.labelDepartment)
        Me.pageGeneral.Controls.Add(Me.labelCompanyPhone)
        Me.pageGeneral.Controls.Add(Me.strCompanyPhone)
        Me.pageGeneral.Controls.Add(Me.labelTitle)
        Me.pageGeneral.Controls.Add(Me.strTitle)
        Me.pageGeneral.Controls.Add(Me.strEmployeeID)
        Me.pageGeneral.Controls.Add(Me.labelNote)
        Me.pageGeneral.Controls.Add(Me.strFirstName)
        Me.pageGeneral.Controls.Add(Me.labelLastName)
        Me.pageGeneral.Controls.Add(Me.strLastName)
        Me.pageGeneral.Controls.Add(Me.labelFirstName)
        Me.pageGeneral.Controls.Add(Me.labelEmployeeID)
        Me.pageGeneral.Controls.Add(Me.strNote)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(286, 271)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "General"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'strType
        '
        Me.strType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strType.FormattingEnabled = True
        Me.strType.Location = New System.Drawing.Point(100, 121)
        Me.strType.MaxLength = 20
        Me.strType.Name = "strType"
        Me.strType.Size = New System.Drawing.Size(180, 21)
        Me.strType.TabIndex = 3
        '
        'labelType
        '
        Me.labelType.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelType.Location = New System.Drawing.Point(3, 124)
        Me.labelType.Name = "labelType"
        Me.labelType.Size = New System.Drawing.Size(97, 18)
        Me.labelType.TabIndex = 32
        Me.labelType.Text = "Type"
        '
        'strDepartment
        '
        Me.strDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.strDepartment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strDepartment.FormattingEnabled = True
        Me.strDepartment.Location = New System.Drawing.Point(100, 91)
        Me.strDepartment.MaxLength = 20
        Me.strDepartment.Name = "strDepartment"
        Me.strDepartment.Size = New System.Drawing.Size(180, 21)
        Me.strDepartment.TabIndex = 2
        '
        'labelDepartment
        '
        Me.labelDepartment.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDepartment.Location = New System.Drawing.Point(3, 94)
        Me.labelDepartment.Name = "labelDepartment"
        Me.labelDepartment.Size = New System.Drawing.Size(97, 18)
        Me.labelDepartment.TabIndex = 30
        Me.labelDepartment.Text = "Department"
        '
        'labelCompanyPhone
        '
        Me.labelCompanyPhone.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCompanyPhone.Location = New System.Drawing.Point(3, 182)
        Me.labelCompanyPhone.Name = "labelCompanyPhone"
        Me.labelCompanyPhone.Size = New System.Drawing.Size(97, 17)
        Me.labelCompanyPhone.TabIndex = 28
        Me.labelCompanyPhone.Text = "Company Phone"
        '
        'strCompanyPhone
        '
        Me.strCompanyPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strCompanyPhone.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strCompanyPhone.Location = New System.Drawing.Point(100, 178)
        Me.strCompanyPhone.MaxLength = 250
        Me.strCompanyPhone.Multiline = True
        Me.strCompanyPhone.Name = "strCompanyPhone"
        Me.strCompanyPhone.Size = New System.Drawing.Size(181, 21)
        Me.strCompanyPhone.TabIndex = 5
        Me.strCompanyPhone.WordWrap = False
        '
        'labelTitle
        '
        Me.labelTitle.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelTitle.Location = New System.Drawing.Point(3, 154)
        Me.labelTitle.Name = "labelTitle"
        Me.labelTitle.Size = New System.Drawing.Size(97, 17)
        Me.labelTitle.TabIndex = 26
        Me.labelTitle.Text = "Title"
        '
        'strTitle
        '
        Me.strTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strTitle.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strTitle.Location = New System.Drawing.Point(100, 150)
        Me.strTitle.MaxLength = 50
        Me.strTitle.Multiline = True
        Me.strTitle.Name = "strTitle"
        Me.strTitle.Size = New System.Drawing.Size(181, 21)
        Me.strTitle.TabIndex = 4
        Me.strTitle.WordWrap = False
        '
        'strEmployeeID
        '
        Me.strEmployeeID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strEmployeeID.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strEmployeeID.Location = New System.Drawing.Point(100, 6)
        Me.strEmployeeID.MaxLength = 20
        Me.strEmployeeID.Multiline = True
        Me.strEmployeeID.Name = "strEmployeeID"
        Me.strEmployeeID.ReadOnly = True
        Me.strEmployeeID.Size = New System.Drawing.Size(181, 21)
        Me.strEmployeeID.TabIndex = 0
        Me.strEmployeeID.TabStop = False
        Me.strEmployeeID.WordWrap = False
        '
        'labelNote
        '
        Me.labelNote.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelNote.Location = New System.Drawing.Point(3, 223)
        Me.labelNote.Name = "labelNote"
        Me.labelNote.Size = New System.Drawing.Size(97, 42)
        Me.labelNote.TabIndex = 24
        Me.labelNote.Text = "Note"
        '
        'strFirstName
        '
        Me.strFirstName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strFirstName.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strFirstName.Location = New System.Drawing.Point(100, 62)
        Me.strFirstName.MaxLength = 250
        Me.strFirstName.Multiline = True
        Me.strFirstName.Name = "strFirstName"
        Me.strFirstName.Size = New System.Drawing.Size(181, 21)
        Me.strFirstName.TabIndex = 1
        Me.strFirstName.WordWrap = False
        '
        'labelLastName
        '
        Me.labelLastName.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelLastName.Location = New System.Drawing.Point(3, 38)
        Me.labelLastName.Name = "labelLastName"
        Me.labelLastName.Size = New System.Drawing.Size(97, 17)
        Me.labelLastName.TabIndex = 22
        Me.labelLastName.Text = "Last Name"
        '
        'strLastName
        '
        Me.strLastName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strLastName.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strLastName.Location = New System.Drawing.Point(100, 34)
        Me.strLastName.MaxLength = 250
        Me.strLastName.Multiline = True
        Me.strLastName.Name = "strLastName"
        Me.strLastName.Size = New System.Drawing.Size(181, 21)
        Me.strLastName.TabIndex = 0
        Me.strLastName.WordWrap = False
        '
        'labelFirstName
        '
        Me.labelFirstName.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFirstName.Location = New System.Drawing.Point(3, 66)
        Me.labelFirstName.Name = "labelFirstName"
        Me.labelFirstName.Size = New System.Drawing.Size(97, 17)
        Me.labelFirstName.TabIndex = 21
        Me.labelFirstName.Text = "First Name"
        '
        'labelEmployeeID
        '
        Me.labelEmployeeID.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelEmployeeID.Location = New System.Drawing.Point(3, 10)
        Me.labelEmployeeID.Name = "labelEmployeeID"
        Me.labelEmployeeID.Size = New System.Drawing.Size(97, 17)
        Me.labelEmployeeID.TabIndex = 20
        Me.labelEmployeeID.Text = "Employee ID"
        '
        'strNote
        '
        Me.strNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strNote.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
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
        Me.labelSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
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
        Me.labelCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(156, 369)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 44
        Me.labelCancel.Text = "Cancel"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmEmployee_edit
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
        Me.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmployee_edit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmStuff_edit"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents strEmployeeID As SolleVik.Controls2.InputTextBox
    Friend WithEvents strNote As SolleVik.Controls2.InputTextBox
    Friend WithEvents strLastName As SolleVik.Controls2.InputTextBox
    Friend WithEvents strFirstName As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelLastName As SolleVik.FieldLabel
    Friend WithEvents labelFirstName As SolleVik.FieldLabel
    Friend WithEvents labelEmployeeID As SolleVik.FieldLabel
    Friend WithEvents labelNote As SolleVik.FieldLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents labelCompanyPhone As SolleVik.FieldLabel
    Friend WithEvents strCompanyPhone As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelTitle As SolleVik.FieldLabel
    Friend WithEvents strTitle As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelDepartment As SolleVik.FieldLabel
    Friend WithEvents strDepartment As SolleVik.OutlinedComboBox
    Friend WithEvents labelSave As System.Windows.Forms.Label
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents strType As SolleVik.OutlinedComboBox
    Friend WithEvents labelType As SolleVik.FieldLabel
End Class
