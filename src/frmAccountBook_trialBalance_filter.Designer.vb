<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountBook_trialBalance_filter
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
        Me.comboCurrency = New OutlinedComboBox()
        Me.labelCurrency = New FieldLabel()
        Me.comboCodeGrade = New OutlinedComboBox()
        Me.labelCodeGrade = New FieldLabel()
        Me.comboStartDate = New OutlinedComboBox()
        Me.labelStartDate = New FieldLabel()
        Me.labelFilter = New System.Windows.Forms.Label()
        Me.labelCancel = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFilter.Font = New System.Drawing.Font("Verdana", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFilter.Location = New System.Drawing.Point(89, 150)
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
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(145, 150)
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
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(2, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(271, 127)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.comboCurrency)
        Me.pageGeneral.Controls.Add(Me.labelCurrency)
        Me.pageGeneral.Controls.Add(Me.comboCodeGrade)
        Me.pageGeneral.Controls.Add(Me.labelCodeGrade)
        Me.pageGeneral.Controls.Add(Me.comboStartDate)
        Me.pageGeneral.Controls.Add(Me.labelStartDate)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(263, 101)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "Ke umum"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'comboCurrency
        '
        Me.comboCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboCurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboCurrency.FormattingEnabled = True
        Me.comboCurrency.Location = New System.Drawing.Point(101, 70)
        Me.comboCurrency.Name = "comboCurrency"
        Me.comboCurrency.Size = New System.Drawing.Size(156, 21)
        Me.comboCurrency.TabIndex = 2
        '
        'labelCurrency
        '
        Me.labelCurrency.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCurrency.Location = New System.Drawing.Point(6, 72)
        Me.labelCurrency.Name = "labelCurrency"
        Me.labelCurrency.Size = New System.Drawing.Size(95, 19)
        Me.labelCurrency.TabIndex = 18
        Me.labelCurrency.Text = "Đơn vị tiền tệ:"
        '
        'comboCodeGrade
        '
        Me.comboCodeGrade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboCodeGrade.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboCodeGrade.FormattingEnabled = True
        Me.comboCodeGrade.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.comboCodeGrade.Location = New System.Drawing.Point(101, 41)
        Me.comboCodeGrade.Name = "comboCodeGrade"
        Me.comboCodeGrade.Size = New System.Drawing.Size(63, 21)
        Me.comboCodeGrade.TabIndex = 3
        '
        'labelCodeGrade
        '
        Me.labelCodeGrade.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCodeGrade.Location = New System.Drawing.Point(6, 43)
        Me.labelCodeGrade.Name = "labelCodeGrade"
        Me.labelCodeGrade.Size = New System.Drawing.Size(95, 19)
        Me.labelCodeGrade.TabIndex = 16
        Me.labelCodeGrade.Text = "Cấp mã TK:"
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
        'labelStartDate
        '
        Me.labelStartDate.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelStartDate.Location = New System.Drawing.Point(6, 13)
        Me.labelStartDate.Name = "labelStartDate"
        Me.labelStartDate.Size = New System.Drawing.Size(95, 19)
        Me.labelStartDate.TabIndex = 10
        Me.labelStartDate.Text = "Ngày bắt đầu:"
        '
        'labelFilter
        '
        Me.labelFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelFilter.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFilter.Location = New System.Drawing.Point(89, 193)
        Me.labelFilter.Name = "labelFilter"
        Me.labelFilter.Size = New System.Drawing.Size(50, 13)
        Me.labelFilter.TabIndex = 45
        Me.labelFilter.Text = "Đồng ý"
        Me.labelFilter.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(145, 193)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 44
        Me.labelCancel.Text = "Hủy bỏ"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmAccountBook_trialBalance_filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(275, 208)
        Me.Controls.Add(Me.labelFilter)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountBook_trialBalance_filter"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Các bộ lọc"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents labelStartDate As FieldLabel
    Friend WithEvents labelFilter As System.Windows.Forms.Label
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents comboStartDate As OutlinedComboBox
    Friend WithEvents comboCurrency As OutlinedComboBox
    Friend WithEvents labelCurrency As FieldLabel
    Friend WithEvents comboCodeGrade As OutlinedComboBox
    Friend WithEvents labelCodeGrade As FieldLabel
End Class
