<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountBook_subsidiaryLedger_filter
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
        Me.labelStartCode = New SolleVik.FieldLabel
        Me.txtStartCode = New SolleVik.Controls2.InputTextBox
        Me.btnFindStartCode = New System.Windows.Forms.Button
        Me.labelEndCode = New SolleVik.FieldLabel
        Me.txtEndCode = New SolleVik.Controls2.InputTextBox
        Me.btnFindEndCode = New System.Windows.Forms.Button
        Me.checkOnlySubsidiaryAccount = New System.Windows.Forms.CheckBox
        Me.checkIncludeUnpostData = New System.Windows.Forms.CheckBox
        Me.checkNoDataNotShow = New System.Windows.Forms.CheckBox
        Me.checkNoMonthSum = New System.Windows.Forms.CheckBox
        Me.checkNoYearSum = New System.Windows.Forms.CheckBox
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFilter.Location = New System.Drawing.Point(89, 341)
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
        Me.btnCancel.Location = New System.Drawing.Point(145, 341)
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
        Me.labelFilter.Location = New System.Drawing.Point(89, 384)
        Me.labelFilter.Name = "labelFilter"
        Me.labelFilter.Size = New System.Drawing.Size(50, 13)
        Me.labelFilter.Text = "OK"
        Me.labelFilter.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.labelCancel.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.labelCancel.Location = New System.Drawing.Point(145, 384)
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
        Me.TabControl1.Size = New System.Drawing.Size(271, 322)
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
        Me.pageGeneral.Controls.Add(Me.labelStartCode)
        Me.pageGeneral.Controls.Add(Me.txtStartCode)
        Me.pageGeneral.Controls.Add(Me.btnFindStartCode)
        Me.pageGeneral.Controls.Add(Me.labelEndCode)
        Me.pageGeneral.Controls.Add(Me.txtEndCode)
        Me.pageGeneral.Controls.Add(Me.btnFindEndCode)
        Me.pageGeneral.Controls.Add(Me.checkOnlySubsidiaryAccount)
        Me.pageGeneral.Controls.Add(Me.checkIncludeUnpostData)
        Me.pageGeneral.Controls.Add(Me.checkNoDataNotShow)
        Me.pageGeneral.Controls.Add(Me.checkNoMonthSum)
        Me.pageGeneral.Controls.Add(Me.checkNoYearSum)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(263, 296)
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
        'checkOnlySubsidiaryAccount
        '
        Me.checkOnlySubsidiaryAccount.Location = New System.Drawing.Point(9, 152)
        Me.checkOnlySubsidiaryAccount.Name = "checkOnlySubsidiaryAccount"
        Me.checkOnlySubsidiaryAccount.Size = New System.Drawing.Size(246, 20)
        Me.checkOnlySubsidiaryAccount.TabIndex = 5
        Me.checkOnlySubsidiaryAccount.Text = "Only detail accounts"
        Me.checkOnlySubsidiaryAccount.UseVisualStyleBackColor = True
        '
        'checkIncludeUnpostData
        '
        Me.checkIncludeUnpostData.Location = New System.Drawing.Point(9, 180)
        Me.checkIncludeUnpostData.Name = "checkIncludeUnpostData"
        Me.checkIncludeUnpostData.Size = New System.Drawing.Size(246, 20)
        Me.checkIncludeUnpostData.TabIndex = 6
        Me.checkIncludeUnpostData.Text = "Include unposted vouchers"
        Me.checkIncludeUnpostData.UseVisualStyleBackColor = True
        '
        'checkNoDataNotShow
        '
        Me.checkNoDataNotShow.Location = New System.Drawing.Point(9, 208)
        Me.checkNoDataNotShow.Name = "checkNoDataNotShow"
        Me.checkNoDataNotShow.Size = New System.Drawing.Size(246, 20)
        Me.checkNoDataNotShow.TabIndex = 7
        Me.checkNoDataNotShow.Text = "Leave out accounts without data"
        Me.checkNoDataNotShow.UseVisualStyleBackColor = True
        '
        'checkNoMonthSum
        '
        Me.checkNoMonthSum.Location = New System.Drawing.Point(9, 236)
        Me.checkNoMonthSum.Name = "checkNoMonthSum"
        Me.checkNoMonthSum.Size = New System.Drawing.Size(246, 20)
        Me.checkNoMonthSum.TabIndex = 8
        Me.checkNoMonthSum.Text = "No monthly totals"
        Me.checkNoMonthSum.UseVisualStyleBackColor = True
        '
        'checkNoYearSum
        '
        Me.checkNoYearSum.Location = New System.Drawing.Point(9, 264)
        Me.checkNoYearSum.Name = "checkNoYearSum"
        Me.checkNoYearSum.Size = New System.Drawing.Size(246, 20)
        Me.checkNoYearSum.TabIndex = 9
        Me.checkNoYearSum.Text = "No yearly totals"
        Me.checkNoYearSum.UseVisualStyleBackColor = True
        '
        'frmAccountBook_subsidiaryLedger_filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(275, 401)
        Me.Controls.Add(Me.labelFilter)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountBook_subsidiaryLedger_filter"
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
    Friend WithEvents labelStartCode As SolleVik.FieldLabel
    Friend WithEvents txtStartCode As SolleVik.Controls2.InputTextBox
    Friend WithEvents btnFindStartCode As System.Windows.Forms.Button
    Friend WithEvents labelEndCode As SolleVik.FieldLabel
    Friend WithEvents txtEndCode As SolleVik.Controls2.InputTextBox
    Friend WithEvents btnFindEndCode As System.Windows.Forms.Button
    Friend WithEvents checkOnlySubsidiaryAccount As System.Windows.Forms.CheckBox
    Friend WithEvents checkIncludeUnpostData As System.Windows.Forms.CheckBox
    Friend WithEvents checkNoDataNotShow As System.Windows.Forms.CheckBox
    Friend WithEvents checkNoMonthSum As System.Windows.Forms.CheckBox
    Friend WithEvents checkNoYearSum As System.Windows.Forms.CheckBox
End Class
