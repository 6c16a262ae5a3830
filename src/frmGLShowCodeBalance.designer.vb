<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLShowCodeBalance
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.labelCode = New System.Windows.Forms.Label
        Me.btnInputCode = New System.Windows.Forms.Button
        Me.labelOriginalCurrency = New System.Windows.Forms.Label
        Me.txtOriginalDirection = New System.Windows.Forms.Label
        Me.txtAllDirection = New System.Windows.Forms.Label
        Me.labelAllCurrency = New System.Windows.Forms.Label
        Me.txtQtyDirection = New System.Windows.Forms.Label
        Me.labelQtyUnit = New System.Windows.Forms.Label
        Me.labelQuantity = New System.Windows.Forms.Label
        Me.labelPrice = New System.Windows.Forms.Label
        Me.labelIncludeUnpostedVoucher = New System.Windows.Forms.CheckBox
        Me.txtPrice = New SolleVik.Controls2.InputTextBox
        Me.txtQuantity = New SolleVik.Controls2.InputTextBox
        Me.txtAllCurrency = New SolleVik.Controls2.InputTextBox
        Me.txtOriginalCurrency = New SolleVik.Controls2.InputTextBox
        Me.txtCodeDescription = New SolleVik.Controls2.InputTextBox
        Me.txtCode = New SolleVik.Controls2.InputTextBox
        Me.SuspendLayout()
        '
        'labelCode
        '
        Me.labelCode.Location = New System.Drawing.Point(4, 2)
        Me.labelCode.Name = "labelCode"
        Me.labelCode.Size = New System.Drawing.Size(183, 12)
        Me.labelCode.TabIndex = 0
        Me.labelCode.Text = "科目及辅助项码"
        '
        'btnInputCode
        '
        Me.btnInputCode.Location = New System.Drawing.Point(167, 18)
        Me.btnInputCode.Name = "btnInputCode"
        Me.btnInputCode.Size = New System.Drawing.Size(20, 19)
        Me.btnInputCode.TabIndex = 1
        Me.btnInputCode.TabStop = False
        Me.btnInputCode.UseVisualStyleBackColor = True
        '
        'labelOriginalCurrency
        '
        Me.labelOriginalCurrency.Location = New System.Drawing.Point(5, 98)
        Me.labelOriginalCurrency.Name = "labelOriginalCurrency"
        Me.labelOriginalCurrency.Size = New System.Drawing.Size(164, 12)
        Me.labelOriginalCurrency.TabIndex = 50
        Me.labelOriginalCurrency.Text = "原币："
        '
        'txtOriginalDirection
        '
        Me.txtOriginalDirection.Location = New System.Drawing.Point(24, 113)
        Me.txtOriginalDirection.Name = "txtOriginalDirection"
        Me.txtOriginalDirection.Size = New System.Drawing.Size(31, 14)
        Me.txtOriginalDirection.TabIndex = 51
        Me.txtOriginalDirection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAllDirection
        '
        Me.txtAllDirection.Location = New System.Drawing.Point(22, 151)
        Me.txtAllDirection.Name = "txtAllDirection"
        Me.txtAllDirection.Size = New System.Drawing.Size(33, 14)
        Me.txtAllDirection.TabIndex = 54
        Me.txtAllDirection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelAllCurrency
        '
        Me.labelAllCurrency.Location = New System.Drawing.Point(5, 136)
        Me.labelAllCurrency.Name = "labelAllCurrency"
        Me.labelAllCurrency.Size = New System.Drawing.Size(164, 12)
        Me.labelAllCurrency.TabIndex = 53
        Me.labelAllCurrency.Text = "本位币："
        '
        'txtQtyDirection
        '
        Me.txtQtyDirection.Location = New System.Drawing.Point(22, 189)
        Me.txtQtyDirection.Name = "txtQtyDirection"
        Me.txtQtyDirection.Size = New System.Drawing.Size(33, 14)
        Me.txtQtyDirection.TabIndex = 57
        Me.txtQtyDirection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelQtyUnit
        '
        Me.labelQtyUnit.Location = New System.Drawing.Point(5, 174)
        Me.labelQtyUnit.Name = "labelQtyUnit"
        Me.labelQtyUnit.Size = New System.Drawing.Size(164, 12)
        Me.labelQtyUnit.TabIndex = 56
        Me.labelQtyUnit.Text = "数量："
        '
        'labelQuantity
        '
        Me.labelQuantity.Location = New System.Drawing.Point(9, 227)
        Me.labelQuantity.Name = "labelQuantity"
        Me.labelQuantity.Size = New System.Drawing.Size(46, 14)
        Me.labelQuantity.TabIndex = 60
        Me.labelQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.labelQuantity.Visible = False
        '
        'labelPrice
        '
        Me.labelPrice.Location = New System.Drawing.Point(5, 212)
        Me.labelPrice.Name = "labelPrice"
        Me.labelPrice.Size = New System.Drawing.Size(164, 12)
        Me.labelPrice.TabIndex = 59
        Me.labelPrice.Text = "单价："
        '
        'labelIncludeUnpostedVoucher
        '
        Me.labelIncludeUnpostedVoucher.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.labelIncludeUnpostedVoucher.Checked = True
        Me.labelIncludeUnpostedVoucher.CheckState = System.Windows.Forms.CheckState.Checked
        Me.labelIncludeUnpostedVoucher.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelIncludeUnpostedVoucher.Location = New System.Drawing.Point(7, 61)
        Me.labelIncludeUnpostedVoucher.Name = "labelIncludeUnpostedVoucher"
        Me.labelIncludeUnpostedVoucher.Size = New System.Drawing.Size(162, 29)
        Me.labelIncludeUnpostedVoucher.TabIndex = 62
        Me.labelIncludeUnpostedVoucher.TabStop = False
        Me.labelIncludeUnpostedVoucher.Text = "包含未记账凭证"
        Me.labelIncludeUnpostedVoucher.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.labelIncludeUnpostedVoucher.UseVisualStyleBackColor = True
        '
        'txtPrice
        '
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Enabled = False
        Me.txtPrice.Location = New System.Drawing.Point(58, 226)
        Me.txtPrice.Multiline = True
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(108, 17)
        Me.txtPrice.TabIndex = 61
        Me.txtPrice.TabStop = False
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPrice.WordWrap = False
        '
        'txtQuantity
        '
        Me.txtQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQuantity.Enabled = False
        Me.txtQuantity.Location = New System.Drawing.Point(58, 188)
        Me.txtQuantity.Multiline = True
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(108, 17)
        Me.txtQuantity.TabIndex = 58
        Me.txtQuantity.TabStop = False
        Me.txtQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtQuantity.WordWrap = False
        '
        'txtAllCurrency
        '
        Me.txtAllCurrency.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAllCurrency.Enabled = False
        Me.txtAllCurrency.Location = New System.Drawing.Point(58, 150)
        Me.txtAllCurrency.Multiline = True
        Me.txtAllCurrency.Name = "txtAllCurrency"
        Me.txtAllCurrency.Size = New System.Drawing.Size(108, 17)
        Me.txtAllCurrency.TabIndex = 55
        Me.txtAllCurrency.TabStop = False
        Me.txtAllCurrency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllCurrency.WordWrap = False
        '
        'txtOriginalCurrency
        '
        Me.txtOriginalCurrency.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOriginalCurrency.Enabled = False
        Me.txtOriginalCurrency.Location = New System.Drawing.Point(58, 112)
        Me.txtOriginalCurrency.Multiline = True
        Me.txtOriginalCurrency.Name = "txtOriginalCurrency"
        Me.txtOriginalCurrency.Size = New System.Drawing.Size(108, 17)
        Me.txtOriginalCurrency.TabIndex = 52
        Me.txtOriginalCurrency.TabStop = False
        Me.txtOriginalCurrency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOriginalCurrency.WordWrap = False
        '
        'txtCodeDescription
        '
        Me.txtCodeDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCodeDescription.Location = New System.Drawing.Point(4, 17)
        Me.txtCodeDescription.Multiline = True
        Me.txtCodeDescription.Name = "txtCodeDescription"
        Me.txtCodeDescription.ReadOnly = True
        Me.txtCodeDescription.Size = New System.Drawing.Size(162, 39)
        Me.txtCodeDescription.TabIndex = 2
        Me.txtCodeDescription.TabStop = False
        '
        'txtCode
        '
        Me.txtCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCode.Location = New System.Drawing.Point(147, 0)
        Me.txtCode.Multiline = True
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(31, 14)
        Me.txtCode.TabIndex = 0
        Me.txtCode.TabStop = False
        Me.txtCode.Visible = False
        '
        'frmGLShowCodeBalance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(190, 248)
        Me.Controls.Add(Me.labelIncludeUnpostedVoucher)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.labelQuantity)
        Me.Controls.Add(Me.labelPrice)
        Me.Controls.Add(Me.txtQuantity)
        Me.Controls.Add(Me.txtQtyDirection)
        Me.Controls.Add(Me.labelQtyUnit)
        Me.Controls.Add(Me.txtAllCurrency)
        Me.Controls.Add(Me.txtAllDirection)
        Me.Controls.Add(Me.labelAllCurrency)
        Me.Controls.Add(Me.txtOriginalCurrency)
        Me.Controls.Add(Me.txtOriginalDirection)
        Me.Controls.Add(Me.labelOriginalCurrency)
        Me.Controls.Add(Me.btnInputCode)
        Me.Controls.Add(Me.txtCodeDescription)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.labelCode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLShowCodeBalance"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "显示科目及辅助项余额"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labelCode As System.Windows.Forms.Label
    Friend WithEvents txtCode As SolleVik.Controls2.InputTextBox
    Friend WithEvents txtCodeDescription As SolleVik.Controls2.InputTextBox
    Friend WithEvents btnInputCode As System.Windows.Forms.Button
    Friend WithEvents labelOriginalCurrency As System.Windows.Forms.Label
    Friend WithEvents txtOriginalDirection As System.Windows.Forms.Label
    Friend WithEvents txtOriginalCurrency As SolleVik.Controls2.InputTextBox
    Friend WithEvents txtAllCurrency As SolleVik.Controls2.InputTextBox
    Friend WithEvents txtAllDirection As System.Windows.Forms.Label
    Friend WithEvents labelAllCurrency As System.Windows.Forms.Label
    Friend WithEvents txtQuantity As SolleVik.Controls2.InputTextBox
    Friend WithEvents txtQtyDirection As System.Windows.Forms.Label
    Friend WithEvents labelQtyUnit As System.Windows.Forms.Label
    Friend WithEvents txtPrice As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelQuantity As System.Windows.Forms.Label
    Friend WithEvents labelPrice As System.Windows.Forms.Label
    Friend WithEvents labelIncludeUnpostedVoucher As System.Windows.Forms.CheckBox
End Class
