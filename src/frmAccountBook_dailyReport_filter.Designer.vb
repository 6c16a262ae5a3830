<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountBook_dailyReport_filter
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
        Me.btnFilter = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.labelFilter = New System.Windows.Forms.Label
        Me.labelCancel = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageGeneral = New System.Windows.Forms.TabPage
        Me.labelDate = New SolleVik.FieldLabel
        Me.txtDate = New SolleVik.Controls2.InputTextBox
        Me.btnFindDate = New System.Windows.Forms.Button
        Me.labelCurrency = New SolleVik.FieldLabel
        Me.comboCurrency = New SolleVik.OutlinedComboBox
        Me.labelCodeGrade = New SolleVik.FieldLabel
        Me.comboCodeGrade = New SolleVik.OutlinedComboBox
        Me.labelStartCode = New SolleVik.FieldLabel
        Me.txtStartCode = New SolleVik.Controls2.InputTextBox
        Me.btnFindStartCode = New System.Windows.Forms.Button
        Me.labelEndCode = New SolleVik.FieldLabel
        Me.txtEndCode = New SolleVik.Controls2.InputTextBox
        Me.btnFindEndCode = New System.Windows.Forms.Button
        Me.checkOnlyShowEndCode = New System.Windows.Forms.CheckBox
        Me.checkIncludeUnpostedVoucher = New System.Windows.Forms.CheckBox
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFilter.Location = New System.Drawing.Point(89, 257)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(50, 40)
        Me.btnFilter.TabIndex = 1
        Me.btnFilter.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(145, 257)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'labelFilter
        '
        Me.labelFilter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.labelFilter.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.labelFilter.Location = New System.Drawing.Point(89, 300)
        Me.labelFilter.Name = "labelFilter"
        Me.labelFilter.Size = New System.Drawing.Size(50, 13)
        Me.labelFilter.Text = "OK"
        Me.labelFilter.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.labelCancel.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.labelCancel.Location = New System.Drawing.Point(145, 300)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.Text = "Cancel"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(2, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(271, 238)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.labelDate)
        Me.pageGeneral.Controls.Add(Me.txtDate)
        Me.pageGeneral.Controls.Add(Me.btnFindDate)
        Me.pageGeneral.Controls.Add(Me.labelCurrency)
        Me.pageGeneral.Controls.Add(Me.comboCurrency)
        Me.pageGeneral.Controls.Add(Me.labelCodeGrade)
        Me.pageGeneral.Controls.Add(Me.comboCodeGrade)
        Me.pageGeneral.Controls.Add(Me.labelStartCode)
        Me.pageGeneral.Controls.Add(Me.txtStartCode)
        Me.pageGeneral.Controls.Add(Me.btnFindStartCode)
        Me.pageGeneral.Controls.Add(Me.labelEndCode)
        Me.pageGeneral.Controls.Add(Me.txtEndCode)
        Me.pageGeneral.Controls.Add(Me.btnFindEndCode)
        Me.pageGeneral.Controls.Add(Me.checkOnlyShowEndCode)
        Me.pageGeneral.Controls.Add(Me.checkIncludeUnpostedVoucher)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(263, 212)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "General"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'labelDate
        '
        Me.labelDate.Location = New System.Drawing.Point(6, 13)
        Me.labelDate.Name = "labelDate"
        Me.labelDate.Size = New System.Drawing.Size(94, 19)
        Me.labelDate.Text = "Date:"
        '
        'txtDate
        '
        Me.txtDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDate.Location = New System.Drawing.Point(100, 12)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(133, 20)
        Me.txtDate.TabIndex = 0
        '
        'btnFindDate
        '
        Me.btnFindDate.Location = New System.Drawing.Point(234, 12)
        Me.btnFindDate.Name = "btnFindDate"
        Me.btnFindDate.Size = New System.Drawing.Size(21, 21)
        Me.btnFindDate.TabStop = False
        Me.btnFindDate.Text = "..."
        Me.btnFindDate.UseVisualStyleBackColor = True
        '
        'labelCurrency
        '
        Me.labelCurrency.Location = New System.Drawing.Point(6, 41)
        Me.labelCurrency.Name = "labelCurrency"
        Me.labelCurrency.Size = New System.Drawing.Size(94, 19)
        Me.labelCurrency.Text = "Currency:"
        '
        'comboCurrency
        '
        Me.comboCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboCurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboCurrency.FormattingEnabled = True
        Me.comboCurrency.Location = New System.Drawing.Point(100, 40)
        Me.comboCurrency.Name = "comboCurrency"
        Me.comboCurrency.Size = New System.Drawing.Size(155, 21)
        Me.comboCurrency.TabIndex = 1
        '
        'labelCodeGrade
        '
        Me.labelCodeGrade.Location = New System.Drawing.Point(6, 69)
        Me.labelCodeGrade.Name = "labelCodeGrade"
        Me.labelCodeGrade.Size = New System.Drawing.Size(94, 19)
        Me.labelCodeGrade.Text = "Code level:"
        '
        'comboCodeGrade
        '
        Me.comboCodeGrade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboCodeGrade.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboCodeGrade.FormattingEnabled = True
        Me.comboCodeGrade.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.comboCodeGrade.Location = New System.Drawing.Point(100, 68)
        Me.comboCodeGrade.Name = "comboCodeGrade"
        Me.comboCodeGrade.Size = New System.Drawing.Size(63, 21)
        Me.comboCodeGrade.TabIndex = 2
        '
        'labelStartCode
        '
        Me.labelStartCode.Location = New System.Drawing.Point(6, 97)
        Me.labelStartCode.Name = "labelStartCode"
        Me.labelStartCode.Size = New System.Drawing.Size(94, 19)
        Me.labelStartCode.Text = "From code:"
        '
        'txtStartCode
        '
        Me.txtStartCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStartCode.Location = New System.Drawing.Point(100, 96)
        Me.txtStartCode.Name = "txtStartCode"
        Me.txtStartCode.Size = New System.Drawing.Size(133, 20)
        Me.txtStartCode.TabIndex = 3
        '
        'btnFindStartCode
        '
        Me.btnFindStartCode.Location = New System.Drawing.Point(234, 96)
        Me.btnFindStartCode.Name = "btnFindStartCode"
        Me.btnFindStartCode.Size = New System.Drawing.Size(21, 21)
        Me.btnFindStartCode.TabStop = False
        Me.btnFindStartCode.Text = "..."
        Me.btnFindStartCode.UseVisualStyleBackColor = True
        '
        'labelEndCode
        '
        Me.labelEndCode.Location = New System.Drawing.Point(6, 125)
        Me.labelEndCode.Name = "labelEndCode"
        Me.labelEndCode.Size = New System.Drawing.Size(94, 19)
        Me.labelEndCode.Text = "To code:"
        '
        'txtEndCode
        '
        Me.txtEndCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEndCode.Location = New System.Drawing.Point(100, 124)
        Me.txtEndCode.Name = "txtEndCode"
        Me.txtEndCode.Size = New System.Drawing.Size(133, 20)
        Me.txtEndCode.TabIndex = 4
        '
        'btnFindEndCode
        '
        Me.btnFindEndCode.Location = New System.Drawing.Point(234, 124)
        Me.btnFindEndCode.Name = "btnFindEndCode"
        Me.btnFindEndCode.Size = New System.Drawing.Size(21, 21)
        Me.btnFindEndCode.TabStop = False
        Me.btnFindEndCode.Text = "..."
        Me.btnFindEndCode.UseVisualStyleBackColor = True
        '
        'checkOnlyShowEndCode
        '
        Me.checkOnlyShowEndCode.Location = New System.Drawing.Point(9, 152)
        Me.checkOnlyShowEndCode.Name = "checkOnlyShowEndCode"
        Me.checkOnlyShowEndCode.Size = New System.Drawing.Size(246, 20)
        Me.checkOnlyShowEndCode.TabIndex = 5
        Me.checkOnlyShowEndCode.Text = "Only detail accounts"
        Me.checkOnlyShowEndCode.UseVisualStyleBackColor = True
        '
        'checkIncludeUnpostedVoucher
        '
        Me.checkIncludeUnpostedVoucher.Location = New System.Drawing.Point(9, 180)
        Me.checkIncludeUnpostedVoucher.Name = "checkIncludeUnpostedVoucher"
        Me.checkIncludeUnpostedVoucher.Size = New System.Drawing.Size(246, 20)
        Me.checkIncludeUnpostedVoucher.TabIndex = 6
        Me.checkIncludeUnpostedVoucher.Text = "Include unposted vouchers"
        Me.checkIncludeUnpostedVoucher.UseVisualStyleBackColor = True
        '
        'frmAccountBook_dailyReport_filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(275, 317)
        Me.Controls.Add(Me.labelFilter)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountBook_dailyReport_filter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Filter"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents labelFilter As System.Windows.Forms.Label
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents labelDate As SolleVik.FieldLabel
    Friend WithEvents txtDate As SolleVik.Controls2.InputTextBox
    Friend WithEvents btnFindDate As System.Windows.Forms.Button
    Friend WithEvents labelCurrency As SolleVik.FieldLabel
    Friend WithEvents comboCurrency As SolleVik.OutlinedComboBox
    Friend WithEvents labelCodeGrade As SolleVik.FieldLabel
    Friend WithEvents comboCodeGrade As SolleVik.OutlinedComboBox
    Friend WithEvents labelStartCode As SolleVik.FieldLabel
    Friend WithEvents txtStartCode As SolleVik.Controls2.InputTextBox
    Friend WithEvents btnFindStartCode As System.Windows.Forms.Button
    Friend WithEvents labelEndCode As SolleVik.FieldLabel
    Friend WithEvents txtEndCode As SolleVik.Controls2.InputTextBox
    Friend WithEvents btnFindEndCode As System.Windows.Forms.Button
    Friend WithEvents checkOnlyShowEndCode As System.Windows.Forms.CheckBox
    Friend WithEvents checkIncludeUnpostedVoucher As System.Windows.Forms.CheckBox
End Class
