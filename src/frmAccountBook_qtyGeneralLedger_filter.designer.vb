<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountBook_qtyGeneralLedger_filter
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
        Me.comboEndDate = New SolleVik.OutlinedComboBox
        Me.comboStartDate = New SolleVik.OutlinedComboBox
        Me.labelEndDate = New SolleVik.FieldLabel
        Me.labelStartDate = New SolleVik.FieldLabel
        Me.labelFilter = New System.Windows.Forms.Label
        Me.labelCancel = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFilter.Font = New System.Drawing.Font("Tahoma", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFilter.Location = New System.Drawing.Point(89, 116)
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
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(145, 116)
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
        Me.TabControl1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(2, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(271, 91)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.comboEndDate)
        Me.pageGeneral.Controls.Add(Me.comboStartDate)
        Me.pageGeneral.Controls.Add(Me.labelEndDate)
        Me.pageGeneral.Controls.Add(Me.labelStartDate)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(263, 65)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "Фильтры"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'comboEndDate
        '
        Me.comboEndDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboEndDate.FormattingEnabled = True
        Me.comboEndDate.Location = New System.Drawing.Point(101, 36)
        Me.comboEndDate.Name = "comboEndDate"
        Me.comboEndDate.Size = New System.Drawing.Size(156, 21)
        Me.comboEndDate.TabIndex = 1
        '
        'comboStartDate
        '
        Me.comboStartDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboStartDate.FormattingEnabled = True
        Me.comboStartDate.Location = New System.Drawing.Point(101, 9)
        Me.comboStartDate.Name = "comboStartDate"
        Me.comboStartDate.Size = New System.Drawing.Size(156, 21)
        Me.comboStartDate.TabIndex = 0
        '
        'labelEndDate
        '
        Me.labelEndDate.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelEndDate.Location = New System.Drawing.Point(6, 38)
        Me.labelEndDate.Name = "labelEndDate"
        Me.labelEndDate.Size = New System.Drawing.Size(95, 19)
        Me.labelEndDate.TabIndex = 13
        Me.labelEndDate.Text = "Конечная дата:"
        '
        'labelStartDate
        '
        Me.labelStartDate.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelStartDate.Location = New System.Drawing.Point(6, 11)
        Me.labelStartDate.Name = "labelStartDate"
        Me.labelStartDate.Size = New System.Drawing.Size(95, 19)
        Me.labelStartDate.TabIndex = 10
        Me.labelStartDate.Text = "Начальная дата:"
        '
        'labelFilter
        '
        Me.labelFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelFilter.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFilter.Location = New System.Drawing.Point(89, 159)
        Me.labelFilter.Name = "labelFilter"
        Me.labelFilter.Size = New System.Drawing.Size(50, 13)
        Me.labelFilter.TabIndex = 45
        Me.labelFilter.Text = "Выполнить"
        Me.labelFilter.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(145, 159)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 44
        Me.labelCancel.Text = "Отмена"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmAccountBook_qtyGeneralLedger_filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(275, 174)
        Me.Controls.Add(Me.labelFilter)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountBook_qtyGeneralLedger_filter"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Фильтр"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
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
End Class
