<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountBook_voucherSummary_filter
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.labelUnpostedVoucher = New System.Windows.Forms.RadioButton()
        Me.labelPostedVoucher = New System.Windows.Forms.RadioButton()
        Me.labelAllVoucher = New System.Windows.Forms.RadioButton()
        Me.txtEndDate = New SolleVik.Controls2.InputTextBox()
        Me.txtStartDate = New SolleVik.Controls2.InputTextBox()
        Me.btnFindEndDate = New System.Windows.Forms.Button()
        Me.labelEndDate = New FieldLabel()
        Me.btnFindStartDate = New System.Windows.Forms.Button()
        Me.labelStartDate = New FieldLabel()
        Me.labelFilter = New System.Windows.Forms.Label()
        Me.labelCancel = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFilter.Font = New System.Drawing.Font("Tahoma", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFilter.Location = New System.Drawing.Point(94, 213)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(50, 40)
        Me.btnFilter.TabIndex = 1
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
        Me.btnCancel.Location = New System.Drawing.Point(150, 213)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 8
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
        Me.TabControl1.Size = New System.Drawing.Size(271, 194)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.Panel1)
        Me.pageGeneral.Controls.Add(Me.txtEndDate)
        Me.pageGeneral.Controls.Add(Me.txtStartDate)
        Me.pageGeneral.Controls.Add(Me.btnFindEndDate)
        Me.pageGeneral.Controls.Add(Me.labelEndDate)
        Me.pageGeneral.Controls.Add(Me.btnFindStartDate)
        Me.pageGeneral.Controls.Add(Me.labelStartDate)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(263, 168)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "اطلاعات"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.labelUnpostedVoucher)
        Me.Panel1.Controls.Add(Me.labelPostedVoucher)
        Me.Panel1.Controls.Add(Me.labelAllVoucher)
        Me.Panel1.Location = New System.Drawing.Point(7, 84)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(247, 82)
        Me.Panel1.TabIndex = 2
        '
        'labelUnpostedVoucher
        '
        Me.labelUnpostedVoucher.AutoSize = True
        Me.labelUnpostedVoucher.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelUnpostedVoucher.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUnpostedVoucher.Location = New System.Drawing.Point(13, 54)
        Me.labelUnpostedVoucher.Name = "labelUnpostedVoucher"
        Me.labelUnpostedVoucher.Size = New System.Drawing.Size(129, 18)
        Me.labelUnpostedVoucher.TabIndex = 2
        Me.labelUnpostedVoucher.TabStop = True
        Me.labelUnpostedVoucher.Text = "★ فقط اسناد مالی فاقد ارزش"
        Me.labelUnpostedVoucher.UseVisualStyleBackColor = True
        '
        'labelPostedVoucher
        '
        Me.labelPostedVoucher.AutoSize = True
        Me.labelPostedVoucher.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelPostedVoucher.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelPostedVoucher.Location = New System.Drawing.Point(13, 30)
        Me.labelPostedVoucher.Name = "labelPostedVoucher"
        Me.labelPostedVoucher.Size = New System.Drawing.Size(115, 18)
        Me.labelPostedVoucher.TabIndex = 1
        Me.labelPostedVoucher.TabStop = True
        Me.labelPostedVoucher.Text = "★ فقط اسناد مالی ارزشمند"
        Me.labelPostedVoucher.UseVisualStyleBackColor = True
        '
        'labelAllVoucher
        '
        Me.labelAllVoucher.AutoSize = True
        Me.labelAllVoucher.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelAllVoucher.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAllVoucher.Location = New System.Drawing.Point(13, 6)
        Me.labelAllVoucher.Name = "labelAllVoucher"
        Me.labelAllVoucher.Size = New System.Drawing.Size(94, 18)
        Me.labelAllVoucher.TabIndex = 0
        Me.labelAllVoucher.TabStop = True
        Me.labelAllVoucher.Text = "★ همه اسناد مالی"
        Me.labelAllVoucher.UseVisualStyleBackColor = True
        '
        'txtEndDate
        '
        Me.txtEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEndDate.Location = New System.Drawing.Point(100, 44)
        Me.txtEndDate.Multiline = True
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(133, 20)
        Me.txtEndDate.TabIndex = 1
        Me.txtEndDate.WordWrap = False
        '
        'txtStartDate
        '
        Me.txtStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStartDate.Location = New System.Drawing.Point(100, 12)
        Me.txtStartDate.Multiline = True
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(133, 20)
        Me.txtStartDate.TabIndex = 0
        Me.txtStartDate.WordWrap = False
        '
        'btnFindEndDate
        '
        Me.btnFindEndDate.Location = New System.Drawing.Point(234, 44)
        Me.btnFindEndDate.Name = "btnFindEndDate"
        Me.btnFindEndDate.Size = New System.Drawing.Size(21, 21)
        Me.btnFindEndDate.TabIndex = 3
        Me.btnFindEndDate.TabStop = False
        Me.btnFindEndDate.UseVisualStyleBackColor = True
        '
        'labelEndDate
        '
        Me.labelEndDate.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelEndDate.Location = New System.Drawing.Point(6, 45)
        Me.labelEndDate.Name = "labelEndDate"
        Me.labelEndDate.Size = New System.Drawing.Size(94, 19)
        Me.labelEndDate.TabIndex = 13
        Me.labelEndDate.Text = "تاریخ سند پایانی"
        '
        'btnFindStartDate
        '
        Me.btnFindStartDate.Location = New System.Drawing.Point(234, 12)
        Me.btnFindStartDate.Name = "btnFindStartDate"
        Me.btnFindStartDate.Size = New System.Drawing.Size(21, 21)
        Me.btnFindStartDate.TabIndex = 1
        Me.btnFindStartDate.TabStop = False
        Me.btnFindStartDate.UseVisualStyleBackColor = True
        '
        'labelStartDate
        '
        Me.labelStartDate.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelStartDate.Location = New System.Drawing.Point(6, 13)
        Me.labelStartDate.Name = "labelStartDate"
        Me.labelStartDate.Size = New System.Drawing.Size(94, 19)
        Me.labelStartDate.TabIndex = 10
        Me.labelStartDate.Text = "تاریخ سند ابتدایی"
        '
        'labelFilter
        '
        Me.labelFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelFilter.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFilter.Location = New System.Drawing.Point(94, 256)
        Me.labelFilter.Name = "labelFilter"
        Me.labelFilter.Size = New System.Drawing.Size(50, 13)
        Me.labelFilter.TabIndex = 45
        Me.labelFilter.Text = "اعمال فیلتر"
        Me.labelFilter.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(150, 256)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 44
        Me.labelCancel.Text = "انصراف"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmAccountBook_voucherSummary_filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(275, 273)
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
        Me.Name = "frmAccountBook_voucherSummary_filter"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "فیلتر"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents btnFindEndDate As System.Windows.Forms.Button
    Friend WithEvents labelEndDate As FieldLabel
    Friend WithEvents btnFindStartDate As System.Windows.Forms.Button
    Friend WithEvents labelStartDate As FieldLabel
    Friend WithEvents txtEndDate As SolleVik.Controls2.InputTextBox
    Friend WithEvents txtStartDate As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelFilter As System.Windows.Forms.Label
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents labelUnpostedVoucher As System.Windows.Forms.RadioButton
    Friend WithEvents labelPostedVoucher As System.Windows.Forms.RadioButton
    Friend WithEvents labelAllVoucher As System.Windows.Forms.RadioButton
End Class
