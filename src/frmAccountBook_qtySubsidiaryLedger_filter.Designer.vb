<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountBook_qtySubsidiaryLedger_filter
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnFilter = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageGeneral = New System.Windows.Forms.TabPage
        Me.checkIncludeUnpostData = New System.Windows.Forms.CheckBox
        Me.txtEndCodeDesc = New SolleVik.Controls2.InputTextBox
        Me.txtStartCodeDesc = New SolleVik.Controls2.InputTextBox
        Me.labelEndCode = New SolleVik.FieldLabel
        Me.labelStartCode = New SolleVik.FieldLabel
        Me.comboEndDate = New SolleVik.OutlinedComboBox
        Me.comboStartDate = New SolleVik.OutlinedComboBox
        Me.btnFindEndCode = New System.Windows.Forms.Button
        Me.labelEndDate = New SolleVik.FieldLabel
        Me.btnFindStartCode = New System.Windows.Forms.Button
        Me.labelStartDate = New SolleVik.FieldLabel
        Me.txtEndCode = New SolleVik.Controls2.InputTextBox
        Me.txtStartCode = New SolleVik.Controls2.InputTextBox
        Me.labelFilter = New System.Windows.Forms.Label
        Me.labelCancel = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFilter.Location = New System.Drawing.Point(89, 200)
        Me.btnFilter.Name = "btnFilter"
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
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(145, 200)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(2, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(271, 175)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.checkIncludeUnpostData)
        Me.pageGeneral.Controls.Add(Me.txtEndCodeDesc)
        Me.pageGeneral.Controls.Add(Me.txtStartCodeDesc)
        Me.pageGeneral.Controls.Add(Me.labelEndCode)
        Me.pageGeneral.Controls.Add(Me.labelStartCode)
        Me.pageGeneral.Controls.Add(Me.comboEndDate)
        Me.pageGeneral.Controls.Add(Me.comboStartDate)
        Me.pageGeneral.Controls.Add(Me.btnFindEndCode)
        Me.pageGeneral.Controls.Add(Me.labelEndDate)
        Me.pageGeneral.Controls.Add(Me.btnFindStartCode)
        Me.pageGeneral.Controls.Add(Me.labelStartDate)
        Me.pageGeneral.Controls.Add(Me.txtEndCode)
        Me.pageGeneral.Controls.Add(Me.txtStartCode)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(263, 149)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "General"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'checkIncludeUnpostData
        '
        Me.checkIncludeUnpostData.AutoSize = True
        Me.checkIncludeUnpostData.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.checkIncludeUnpostData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkIncludeUnpostData.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkIncludeUnpostData.Location = New System.Drawing.Point(4, 123)
        Me.checkIncludeUnpostData.Name = "checkIncludeUnpostData"
        Me.checkIncludeUnpostData.Size = New System.Drawing.Size(142, 18)
        Me.checkIncludeUnpostData.TabIndex = 54
        Me.checkIncludeUnpostData.TabStop = False
        Me.checkIncludeUnpostData.Text = "Incl un-posted Trxs"
        Me.checkIncludeUnpostData.UseVisualStyleBackColor = True
        '
        'txtEndCodeDesc
        '
        Me.txtEndCodeDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEndCodeDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtEndCodeDesc.Location = New System.Drawing.Point(101, 96)
        Me.txtEndCodeDesc.Multiline = True
        Me.txtEndCodeDesc.Name = "txtEndCodeDesc"
        Me.txtEndCodeDesc.Size = New System.Drawing.Size(136, 18)
        Me.txtEndCodeDesc.TabIndex = 5
        Me.txtEndCodeDesc.WordWrap = False
        '
        'txtStartCodeDesc
        '
        Me.txtStartCodeDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStartCodeDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtStartCodeDesc.Location = New System.Drawing.Point(101, 72)
        Me.txtStartCodeDesc.Multiline = True
        Me.txtStartCodeDesc.Name = "txtStartCodeDesc"
        Me.txtStartCodeDesc.Size = New System.Drawing.Size(136, 18)
        Me.txtStartCodeDesc.TabIndex = 4
        Me.txtStartCodeDesc.WordWrap = False
        '
        'labelEndCode
        '
        Me.labelEndCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelEndCode.Location = New System.Drawing.Point(6, 97)
        Me.labelEndCode.Name = "labelEndCode"
        Me.labelEndCode.Size = New System.Drawing.Size(95, 17)
        Me.labelEndCode.TabIndex = 53
        Me.labelEndCode.Text = "End Code:"
        '
        'labelStartCode
        '
        Me.labelStartCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelStartCode.Location = New System.Drawing.Point(6, 73)
        Me.labelStartCode.Name = "labelStartCode"
        Me.labelStartCode.Size = New System.Drawing.Size(95, 17)
        Me.labelStartCode.TabIndex = 50
        Me.labelStartCode.Text = "Start Code:"
        '
        'comboEndDate
        '
        Me.comboEndDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboEndDate.FormattingEnabled = True
        Me.comboEndDate.Location = New System.Drawing.Point(101, 38)
        Me.comboEndDate.Name = "comboEndDate"
        Me.comboEndDate.Size = New System.Drawing.Size(156, 21)
        Me.comboEndDate.TabIndex = 1
        '
        'comboStartDate
        '
        Me.comboStartDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboStartDate.FormattingEnabled = True
        Me.comboStartDate.Location = New System.Drawing.Point(101, 11)
        Me.comboStartDate.Name = "comboStartDate"
        Me.comboStartDate.Size = New System.Drawing.Size(156, 21)
        Me.comboStartDate.TabIndex = 0
        '
        'btnFindEndCode
        '
        Me.btnFindEndCode.Location = New System.Drawing.Point(238, 96)
        Me.btnFindEndCode.Name = "btnFindEndCode"
        Me.btnFindEndCode.Size = New System.Drawing.Size(19, 19)
        Me.btnFindEndCode.TabIndex = 3
        Me.btnFindEndCode.TabStop = False
        Me.btnFindEndCode.UseVisualStyleBackColor = True
        '
        'labelEndDate
        '
        Me.labelEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelEndDate.Location = New System.Drawing.Point(6, 40)
        Me.labelEndDate.Name = "labelEndDate"
        Me.labelEndDate.Size = New System.Drawing.Size(95, 19)
        Me.labelEndDate.TabIndex = 13
        Me.labelEndDate.Text = "End Date:"
        '
        'btnFindStartCode
        '
        Me.btnFindStartCode.Location = New System.Drawing.Point(238, 72)
        Me.btnFindStartCode.Name = "btnFindStartCode"
        Me.btnFindStartCode.Size = New System.Drawing.Size(19, 19)
        Me.btnFindStartCode.TabIndex = 1
        Me.btnFindStartCode.TabStop = False
        Me.btnFindStartCode.UseVisualStyleBackColor = True
        '
        'labelStartDate
        '
        Me.labelStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelStartDate.Location = New System.Drawing.Point(6, 13)
        Me.labelStartDate.Name = "labelStartDate"
        Me.labelStartDate.Size = New System.Drawing.Size(95, 19)
        Me.labelStartDate.TabIndex = 10
        Me.labelStartDate.Text = "Start Date:"
        '
        'txtEndCode
        '
        Me.txtEndCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEndCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtEndCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEndCode.Location = New System.Drawing.Point(101, 96)
        Me.txtEndCode.Multiline = True
        Me.txtEndCode.Name = "txtEndCode"
        Me.txtEndCode.Size = New System.Drawing.Size(136, 18)
        Me.txtEndCode.TabIndex = 5
        Me.txtEndCode.TabStop = False
        Me.txtEndCode.WordWrap = False
        '
        'txtStartCode
        '
        Me.txtStartCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStartCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtStartCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtStartCode.Location = New System.Drawing.Point(101, 72)
        Me.txtStartCode.Multiline = True
        Me.txtStartCode.Name = "txtStartCode"
        Me.txtStartCode.Size = New System.Drawing.Size(136, 18)
        Me.txtStartCode.TabIndex = 4
        Me.txtStartCode.TabStop = False
        Me.txtStartCode.WordWrap = False
        '
        'labelFilter
        '
        Me.labelFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFilter.Location = New System.Drawing.Point(89, 243)
        Me.labelFilter.Name = "labelFilter"
        Me.labelFilter.Size = New System.Drawing.Size(50, 13)
        Me.labelFilter.TabIndex = 45
        Me.labelFilter.Text = "Filter"
        Me.labelFilter.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(145, 243)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 44
        Me.labelCancel.Text = "Cancel"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmAccountBook_qtySubsidiaryLedger_filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(275, 258)
        Me.Controls.Add(Me.labelFilter)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountBook_qtySubsidiaryLedger_filter"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "View filter"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents btnFindEndCode As System.Windows.Forms.Button
    Friend WithEvents labelEndDate As SolleVik.FieldLabel
    Friend WithEvents btnFindStartCode As System.Windows.Forms.Button
    Friend WithEvents labelStartDate As SolleVik.FieldLabel
    Friend WithEvents labelFilter As System.Windows.Forms.Label
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents comboEndDate As SolleVik.OutlinedComboBox
    Friend WithEvents comboStartDate As SolleVik.OutlinedComboBox
    Friend WithEvents txtStartCode As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelStartCode As SolleVik.FieldLabel
    Friend WithEvents txtEndCode As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelEndCode As SolleVik.FieldLabel
    Friend WithEvents txtEndCodeDesc As SolleVik.Controls2.InputTextBox
    Friend WithEvents txtStartCodeDesc As SolleVik.Controls2.InputTextBox
    Friend WithEvents checkIncludeUnpostData As System.Windows.Forms.CheckBox
End Class
