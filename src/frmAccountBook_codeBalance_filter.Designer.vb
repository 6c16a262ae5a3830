<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountBook_codeBalance_filter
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
        Me.labelStartDate = New SolleVik.FieldLabel
        Me.txtStartDate = New SolleVik.Controls2.InputTextBox
        Me.btnFindStartDate = New System.Windows.Forms.Button
        Me.labelEndDate = New SolleVik.FieldLabel
        Me.txtEndDate = New SolleVik.Controls2.InputTextBox
        Me.btnFindEndDate = New System.Windows.Forms.Button
        Me.labelCurrency = New SolleVik.FieldLabel
        Me.comboCurrency = New SolleVik.OutlinedComboBox
        Me.labelCodeGrade = New SolleVik.FieldLabel
        Me.comboCodeGrade = New SolleVik.OutlinedComboBox
        Me.checkIncludeUnpostData = New System.Windows.Forms.CheckBox
        Me.checkGroupByTotal = New System.Windows.Forms.CheckBox
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFilter.Location = New System.Drawing.Point(89, 229)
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
        Me.btnCancel.Location = New System.Drawing.Point(145, 229)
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
        Me.labelFilter.Location = New System.Drawing.Point(89, 272)
        Me.labelFilter.Name = "labelFilter"
        Me.labelFilter.Size = New System.Drawing.Size(50, 13)
        Me.labelFilter.Text = "OK"
        Me.labelFilter.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.labelCancel.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.labelCancel.Location = New System.Drawing.Point(145, 272)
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
        Me.TabControl1.Size = New System.Drawing.Size(271, 210)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.labelStartDate)
        Me.pageGeneral.Controls.Add(Me.txtStartDate)
        Me.pageGeneral.Controls.Add(Me.btnFindStartDate)
        Me.pageGeneral.Controls.Add(Me.labelEndDate)
        Me.pageGeneral.Controls.Add(Me.txtEndDate)
        Me.pageGeneral.Controls.Add(Me.btnFindEndDate)
        Me.pageGeneral.Controls.Add(Me.labelCurrency)
        Me.pageGeneral.Controls.Add(Me.comboCurrency)
        Me.pageGeneral.Controls.Add(Me.labelCodeGrade)
        Me.pageGeneral.Controls.Add(Me.comboCodeGrade)
        Me.pageGeneral.Controls.Add(Me.checkIncludeUnpostData)
        Me.pageGeneral.Controls.Add(Me.checkGroupByTotal)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(263, 184)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "General"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'labelStartDate
        '
        Me.labelStartDate.Location = New System.Drawing.Point(6, 13)
        Me.labelStartDate.Name = "labelStartDate"
        Me.labelStartDate.Size = New System.Drawing.Size(94, 19)
        Me.labelStartDate.Text = "Start date:"
        '
        'txtStartDate
        '
        Me.txtStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStartDate.Location = New System.Drawing.Point(100, 12)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(133, 20)
        Me.txtStartDate.TabIndex = 0
        '
        'btnFindStartDate
        '
        Me.btnFindStartDate.Location = New System.Drawing.Point(234, 12)
        Me.btnFindStartDate.Name = "btnFindStartDate"
        Me.btnFindStartDate.Size = New System.Drawing.Size(21, 21)
        Me.btnFindStartDate.TabStop = False
        Me.btnFindStartDate.Text = "..."
        Me.btnFindStartDate.UseVisualStyleBackColor = True
        '
        'labelEndDate
        '
        Me.labelEndDate.Location = New System.Drawing.Point(6, 41)
        Me.labelEndDate.Name = "labelEndDate"
        Me.labelEndDate.Size = New System.Drawing.Size(94, 19)
        Me.labelEndDate.Text = "End date:"
        '
        'txtEndDate
        '
        Me.txtEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEndDate.Location = New System.Drawing.Point(100, 40)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(133, 20)
        Me.txtEndDate.TabIndex = 1
        '
        'btnFindEndDate
        '
        Me.btnFindEndDate.Location = New System.Drawing.Point(234, 40)
        Me.btnFindEndDate.Name = "btnFindEndDate"
        Me.btnFindEndDate.Size = New System.Drawing.Size(21, 21)
        Me.btnFindEndDate.TabStop = False
        Me.btnFindEndDate.Text = "..."
        Me.btnFindEndDate.UseVisualStyleBackColor = True
        '
        'labelCurrency
        '
        Me.labelCurrency.Location = New System.Drawing.Point(6, 69)
        Me.labelCurrency.Name = "labelCurrency"
        Me.labelCurrency.Size = New System.Drawing.Size(94, 19)
        Me.labelCurrency.Text = "Currency:"
        '
        'comboCurrency
        '
        Me.comboCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboCurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboCurrency.FormattingEnabled = True
        Me.comboCurrency.Location = New System.Drawing.Point(100, 68)
        Me.comboCurrency.Name = "comboCurrency"
        Me.comboCurrency.Size = New System.Drawing.Size(155, 21)
        Me.comboCurrency.TabIndex = 2
        '
        'labelCodeGrade
        '
        Me.labelCodeGrade.Location = New System.Drawing.Point(6, 97)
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
        Me.comboCodeGrade.Location = New System.Drawing.Point(100, 96)
        Me.comboCodeGrade.Name = "comboCodeGrade"
        Me.comboCodeGrade.Size = New System.Drawing.Size(63, 21)
        Me.comboCodeGrade.TabIndex = 3
        '
        'checkIncludeUnpostData
        '
        Me.checkIncludeUnpostData.Location = New System.Drawing.Point(9, 124)
        Me.checkIncludeUnpostData.Name = "checkIncludeUnpostData"
        Me.checkIncludeUnpostData.Size = New System.Drawing.Size(246, 20)
        Me.checkIncludeUnpostData.TabIndex = 4
        Me.checkIncludeUnpostData.Text = "Include unposted vouchers"
        Me.checkIncludeUnpostData.UseVisualStyleBackColor = True
        '
        'checkGroupByTotal
        '
        Me.checkGroupByTotal.Location = New System.Drawing.Point(9, 152)
        Me.checkGroupByTotal.Name = "checkGroupByTotal"
        Me.checkGroupByTotal.Size = New System.Drawing.Size(246, 20)
        Me.checkGroupByTotal.TabIndex = 5
        Me.checkGroupByTotal.Text = "Totals for the whole period"
        Me.checkGroupByTotal.UseVisualStyleBackColor = True
        '
        'frmAccountBook_codeBalance_filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(275, 289)
        Me.Controls.Add(Me.labelFilter)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountBook_codeBalance_filter"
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
    Friend WithEvents labelStartDate As SolleVik.FieldLabel
    Friend WithEvents txtStartDate As SolleVik.Controls2.InputTextBox
    Friend WithEvents btnFindStartDate As System.Windows.Forms.Button
    Friend WithEvents labelEndDate As SolleVik.FieldLabel
    Friend WithEvents txtEndDate As SolleVik.Controls2.InputTextBox
    Friend WithEvents btnFindEndDate As System.Windows.Forms.Button
    Friend WithEvents labelCurrency As SolleVik.FieldLabel
    Friend WithEvents comboCurrency As SolleVik.OutlinedComboBox
    Friend WithEvents labelCodeGrade As SolleVik.FieldLabel
    Friend WithEvents comboCodeGrade As SolleVik.OutlinedComboBox
    Friend WithEvents checkIncludeUnpostData As System.Windows.Forms.CheckBox
    Friend WithEvents checkGroupByTotal As System.Windows.Forms.CheckBox
End Class
