Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDepartment_edit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.strDescription = New Controls2.InputTextBox()
        Me.labelDepartmentName = New FieldLabel()
        Me.strDepartmentName = New Controls2.InputTextBox()
        Me.labelDescription = New FieldLabel()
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
        Me.btnSave.Font = New System.Drawing.Font(StringTable.GetResourceString(274340), 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.Location = New System.Drawing.Point(100, 119)
        Me.btnSave.Name = StringTable.GetResourceString(274348)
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
        Me.btnCancel.Font = New System.Drawing.Font(StringTable.GetResourceString(274366), 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(156, 119)
        Me.btnCancel.Name = StringTable.GetResourceString(274374)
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
        Me.TabControl1.Name = StringTable.GetResourceString(274396)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(294, 92)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.strDescription)
        Me.pageGeneral.Controls.Add(Me.labelDepartmentName)
        Me.pageGeneral.Controls.Add(Me.strDepartmentName)
        Me.pageGeneral.Controls.Add(Me.labelDescription)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = StringTable.GetResourceString(274422)
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(286, 66)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = StringTable.GetResourceString(274448)
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'strDescription
        '
        Me.strDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strDescription.Font = New System.Drawing.Font(StringTable.GetResourceString(274458), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strDescription.Location = New System.Drawing.Point(100, 36)
        Me.strDescription.MaxLength = 250
        Me.strDescription.Multiline = True
        Me.strDescription.Name = StringTable.GetResourceString(274466)
        Me.strDescription.Size = New System.Drawing.Size(181, 21)
        Me.strDescription.TabIndex = 1
        Me.strDescription.WordWrap = False
        '
        'labelDepartmentName
        '
        Me.labelDepartmentName.Font = New System.Drawing.Font(StringTable.GetResourceString(274498), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDepartmentName.Location = New System.Drawing.Point(3, 11)
        Me.labelDepartmentName.Name = StringTable.GetResourceString(274506)
        Me.labelDepartmentName.Size = New System.Drawing.Size(97, 17)
        Me.labelDepartmentName.TabIndex = 22
        Me.labelDepartmentName.Text = StringTable.GetResourceString(274548)
        '
        'strDepartmentName
        '
        Me.strDepartmentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strDepartmentName.Font = New System.Drawing.Font(StringTable.GetResourceString(274572), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strDepartmentName.Location = New System.Drawing.Point(100, 7)
        Me.strDepartmentName.MaxLength = 20
        Me.strDepartmentName.Multiline = True
        Me.strDepartmentName.Name = StringTable.GetResourceString(274580)
        Me.strDepartmentName.Size = New System.Drawing.Size(181, 21)
        Me.strDepartmentName.TabIndex = 0
        Me.strDepartmentName.WordWrap = False
        '
        'labelDescription
        '
        Me.labelDescription.Font = New System.Drawing.Font(StringTable.GetResourceString(274618), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDescription.Location = New System.Drawing.Point(3, 40)
        Me.labelDescription.Name = StringTable.GetResourceString(274626)
        Me.labelDescription.Size = New System.Drawing.Size(97, 17)
        Me.labelDescription.TabIndex = 21
        Me.labelDescription.Text = StringTable.GetResourceString(274662)
        '
        'labelSave
        '
        Me.labelSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelSave.Font = New System.Drawing.Font(StringTable.GetResourceString(274688), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSave.Location = New System.Drawing.Point(100, 162)
        Me.labelSave.Name = StringTable.GetResourceString(274696)
        Me.labelSave.Size = New System.Drawing.Size(50, 13)
        Me.labelSave.TabIndex = 45
        Me.labelSave.Text = StringTable.GetResourceString(274718)
        Me.labelSave.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font(StringTable.GetResourceString(274730), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(156, 162)
        Me.labelCancel.Name = StringTable.GetResourceString(274738)
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 44
        Me.labelCancel.Text = StringTable.GetResourceString(274764)
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmDepartment_edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(299, 177)
        Me.Controls.Add(Me.labelSave)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font(StringTable.GetResourceString(274780), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.GetResourceString(274788)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringTable.GetResourceString(274828)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents strDepartmentName As Controls2.InputTextBox
    Friend WithEvents strDescription As Controls2.InputTextBox
    Friend WithEvents labelDepartmentName As FieldLabel
    Friend WithEvents labelDescription As FieldLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents labelSave As System.Windows.Forms.Label
    Friend WithEvents labelCancel As System.Windows.Forms.Label
End Class
