<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountBook_userDefineItem_filter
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
        Me.btnFilter = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.pageGeneral = New System.Windows.Forms.TabPage()
        Me.comboItemType = New SolleVik.OutlinedComboBox()
        Me.checkIncludeUnpostData = New System.Windows.Forms.CheckBox()
        Me.labelItemType = New SolleVik.FieldLabel()
        Me.comboEndDate = New SolleVik.OutlinedComboBox()
        Me.comboStartDate = New SolleVik.OutlinedComboBox()
        Me.labelEndDate = New SolleVik.FieldLabel()
        Me.labelStartDate = New SolleVik.FieldLabel()
        Me.labelFilter = New System.Windows.Forms.Label()
        Me.labelCancel = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFilter.Font = New System.Drawing.Font(StringTable.StringTable.GetString(217790), 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFilter.Location = New System.Drawing.Point(89, 171)
        Me.btnFilter.Name = StringTable.StringTable.GetString(217798)
        Me.btnFilter.Size = New System.Drawing.Size(50, 40)
        Me.btnFilter.TabIndex = 0
        Me.btnFilter.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font(StringTable.StringTable.GetString(217820), 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(145, 171)
        Me.btnCancel.Name = StringTable.StringTable.GetString(217828)
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Font = New System.Drawing.Font(StringTable.StringTable.GetString(217850), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(2, 3)
        Me.TabControl1.Name = StringTable.StringTable.GetString(217858)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(271, 151)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.comboItemType)
        Me.pageGeneral.Controls.Add(Me.checkIncludeUnpostData)
        Me.pageGeneral.Controls.Add(Me.labelItemType)
        Me.pageGeneral.Controls.Add(Me.comboEndDate)
        Me.pageGeneral.Controls.Add(Me.comboStartDate)
        Me.pageGeneral.Controls.Add(Me.labelEndDate)
        Me.pageGeneral.Controls.Add(Me.labelStartDate)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = StringTable.StringTable.GetString(217884)
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(263, 125)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = StringTable.StringTable.GetString(217910)
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'comboItemType
        '
        Me.comboItemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboItemType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboItemType.FormattingEnabled = True
        Me.comboItemType.Location = New System.Drawing.Point(101, 65)
        Me.comboItemType.Name = StringTable.StringTable.GetString(217922)
        Me.comboItemType.Size = New System.Drawing.Size(156, 21)
        Me.comboItemType.TabIndex = 55
        '
        'checkIncludeUnpostData
        '
        Me.checkIncludeUnpostData.AutoSize = True
        Me.checkIncludeUnpostData.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.checkIncludeUnpostData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkIncludeUnpostData.Font = New System.Drawing.Font(StringTable.StringTable.GetString(217952), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkIncludeUnpostData.Location = New System.Drawing.Point(4, 101)
        Me.checkIncludeUnpostData.Name = StringTable.StringTable.GetString(217960)
        Me.checkIncludeUnpostData.Size = New System.Drawing.Size(142, 18)
        Me.checkIncludeUnpostData.TabIndex = 54
        Me.checkIncludeUnpostData.TabStop = False
        Me.checkIncludeUnpostData.Text = StringTable.StringTable.GetString(218008)
        Me.checkIncludeUnpostData.UseVisualStyleBackColor = True
        '
        'labelItemType
        '
        Me.labelItemType.Font = New System.Drawing.Font(StringTable.StringTable.GetString(218046), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelItemType.Location = New System.Drawing.Point(6, 69)
        Me.labelItemType.Name = StringTable.StringTable.GetString(218054)
        Me.labelItemType.Size = New System.Drawing.Size(95, 17)
        Me.labelItemType.TabIndex = 50
        Me.labelItemType.Text = StringTable.StringTable.GetString(218084)
        '
        'comboEndDate
        '
        Me.comboEndDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboEndDate.FormattingEnabled = True
        Me.comboEndDate.Location = New System.Drawing.Point(101, 38)
        Me.comboEndDate.Name = StringTable.StringTable.GetString(218106)
        Me.comboEndDate.Size = New System.Drawing.Size(156, 21)
        Me.comboEndDate.TabIndex = 1
        '
        'comboStartDate
        '
        Me.comboStartDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboStartDate.FormattingEnabled = True
        Me.comboStartDate.Location = New System.Drawing.Point(101, 11)
        Me.comboStartDate.Name = StringTable.StringTable.GetString(218134)
        Me.comboStartDate.Size = New System.Drawing.Size(156, 21)
        Me.comboStartDate.TabIndex = 0
        '
        'labelEndDate
        '
        Me.labelEndDate.Font = New System.Drawing.Font(StringTable.StringTable.GetString(218166), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelEndDate.Location = New System.Drawing.Point(6, 40)
        Me.labelEndDate.Name = StringTable.StringTable.GetString(218174)
        Me.labelEndDate.Size = New System.Drawing.Size(95, 19)
        Me.labelEndDate.TabIndex = 13
        Me.labelEndDate.Text = StringTable.StringTable.GetString(218202)
        '
        'labelStartDate
        '
        Me.labelStartDate.Font = New System.Drawing.Font(StringTable.StringTable.GetString(218220), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelStartDate.Location = New System.Drawing.Point(6, 13)
        Me.labelStartDate.Name = StringTable.StringTable.GetString(218228)
        Me.labelStartDate.Size = New System.Drawing.Size(95, 19)
        Me.labelStartDate.TabIndex = 10
        Me.labelStartDate.Text = StringTable.StringTable.GetString(218260)
        '
        'labelFilter
        '
        Me.labelFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelFilter.Font = New System.Drawing.Font(StringTable.StringTable.GetString(218282), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFilter.Location = New System.Drawing.Point(89, 214)
        Me.labelFilter.Name = StringTable.StringTable.GetString(218290)
        Me.labelFilter.Size = New System.Drawing.Size(50, 13)
        Me.labelFilter.TabIndex = 45
        Me.labelFilter.Text = StringTable.StringTable.GetString(218316)
        Me.labelFilter.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font(StringTable.StringTable.GetString(218332), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(145, 214)
        Me.labelCancel.Name = StringTable.StringTable.GetString(218340)
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 44
        Me.labelCancel.Text = StringTable.StringTable.GetString(218366)
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmAccountBook_userDefineItem_filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(275, 229)
        Me.Controls.Add(Me.labelFilter)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font(StringTable.StringTable.GetString(218382), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.StringTable.GetString(218390)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringTable.StringTable.GetString(218466)
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents labelEndDate As FieldLabel
    Friend WithEvents labelStartDate As FieldLabel
    Friend WithEvents labelFilter As System.Windows.Forms.Label
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents comboEndDate As OutlinedComboBox
    Friend WithEvents comboStartDate As OutlinedComboBox
    Friend WithEvents labelItemType As FieldLabel
    Friend WithEvents checkIncludeUnpostData As System.Windows.Forms.CheckBox
    Friend WithEvents comboItemType As OutlinedComboBox
End Class
