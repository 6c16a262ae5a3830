<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLCloseCurrentPeriod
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
        Me.components = New System.ComponentModel.Container
        Me.labelRemark = New System.Windows.Forms.RichTextBox
        Me.pbWindow = New System.Windows.Forms.PictureBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageGeneral = New System.Windows.Forms.TabPage
        Me.txtAlreadyCloseForwardProfit = New Controls2.InputTextBox
        Me.strUnpostVoucher = New Controls2.InputTextBox
        Me.labelUnpostVoucher = New FieldLabel
        Me.strVoucherNumber = New Controls2.InputTextBox
        Me.labelVoucherNumber = New FieldLabel
        Me.strAccountPeriod = New Controls2.InputTextBox
        Me.labelAccountPeriod = New FieldLabel
        Me.labelAlreadyCloseForwardProfit = New FieldLabel
        Me.labelOK = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.labelCancel = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.labelOtherInfo = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'labelRemark
        '
        Me.labelRemark.BackColor = System.Drawing.SystemColors.Control
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(68, 4)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelRemark.Size = New System.Drawing.Size(258, 150)
        Me.labelRemark.TabIndex = 3
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "Làm hai công việc quan trọng trong kỳ làm việc: khoá sổ kỳ làm việc hiện tại và t" & _
            "ạo số dư đầu kỳ làm việc tiếp theo"
        '
        'pbWindow
        '
        Me.pbWindow.Location = New System.Drawing.Point(9, 9)
        Me.pbWindow.Name = "pbWindow"
        Me.pbWindow.Size = New System.Drawing.Size(54, 54)
        Me.pbWindow.TabIndex = 2
        Me.pbWindow.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(8, 162)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(321, 147)
        Me.TabControl1.TabIndex = 4
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.txtAlreadyCloseForwardProfit)
        Me.pageGeneral.Controls.Add(Me.strUnpostVoucher)
        Me.pageGeneral.Controls.Add(Me.labelUnpostVoucher)
        Me.pageGeneral.Controls.Add(Me.strVoucherNumber)
        Me.pageGeneral.Controls.Add(Me.labelVoucherNumber)
        Me.pageGeneral.Controls.Add(Me.strAccountPeriod)
        Me.pageGeneral.Controls.Add(Me.labelAccountPeriod)
        Me.pageGeneral.Controls.Add(Me.labelAlreadyCloseForwardProfit)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 21)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(313, 122)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "General"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'txtAlreadyCloseForwardProfit
        '
        Me.txtAlreadyCloseForwardProfit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAlreadyCloseForwardProfit.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtAlreadyCloseForwardProfit.Location = New System.Drawing.Point(225, 92)
        Me.txtAlreadyCloseForwardProfit.Multiline = True
        Me.txtAlreadyCloseForwardProfit.Name = "txtAlreadyCloseForwardProfit"
        Me.txtAlreadyCloseForwardProfit.ReadOnly = True
        Me.txtAlreadyCloseForwardProfit.Size = New System.Drawing.Size(76, 18)
        Me.txtAlreadyCloseForwardProfit.TabIndex = 8
        Me.txtAlreadyCloseForwardProfit.Text = "0"
        Me.txtAlreadyCloseForwardProfit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtAlreadyCloseForwardProfit.WordWrap = False
        '
        'strUnpostVoucher
        '
        Me.strUnpostVoucher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strUnpostVoucher.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strUnpostVoucher.Location = New System.Drawing.Point(225, 66)
        Me.strUnpostVoucher.Multiline = True
        Me.strUnpostVoucher.Name = "strUnpostVoucher"
        Me.strUnpostVoucher.ReadOnly = True
        Me.strUnpostVoucher.Size = New System.Drawing.Size(76, 18)
        Me.strUnpostVoucher.TabIndex = 6
        Me.strUnpostVoucher.Text = "0"
        Me.strUnpostVoucher.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.strUnpostVoucher.WordWrap = False
        '
        'labelUnpostVoucher
        '
        Me.labelUnpostVoucher.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUnpostVoucher.Location = New System.Drawing.Point(12, 67)
        Me.labelUnpostVoucher.Name = "labelUnpostVoucher"
        Me.labelUnpostVoucher.Size = New System.Drawing.Size(213, 17)
        Me.labelUnpostVoucher.TabIndex = 5
        Me.labelUnpostVoucher.Text = "Số chứng từ chưa ghi sổ cái"
        '
        'strVoucherNumber
        '
        Me.strVoucherNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strVoucherNumber.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strVoucherNumber.Location = New System.Drawing.Point(225, 40)
        Me.strVoucherNumber.Multiline = True
        Me.strVoucherNumber.Name = "strVoucherNumber"
        Me.strVoucherNumber.ReadOnly = True
        Me.strVoucherNumber.Size = New System.Drawing.Size(76, 18)
        Me.strVoucherNumber.TabIndex = 4
        Me.strVoucherNumber.Text = "0"
        Me.strVoucherNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.strVoucherNumber.WordWrap = False
        '
        'labelVoucherNumber
        '
        Me.labelVoucherNumber.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelVoucherNumber.Location = New System.Drawing.Point(12, 41)
        Me.labelVoucherNumber.Name = "labelVoucherNumber"
        Me.labelVoucherNumber.Size = New System.Drawing.Size(213, 17)
        Me.labelVoucherNumber.TabIndex = 3
        Me.labelVoucherNumber.Text = "Số chứng từ"
        '
        'strAccountPeriod
        '
        Me.strAccountPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strAccountPeriod.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strAccountPeriod.Location = New System.Drawing.Point(130, 14)
        Me.strAccountPeriod.Multiline = True
        Me.strAccountPeriod.Name = "strAccountPeriod"
        Me.strAccountPeriod.ReadOnly = True
        Me.strAccountPeriod.Size = New System.Drawing.Size(171, 18)
        Me.strAccountPeriod.TabIndex = 2
        Me.strAccountPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.strAccountPeriod.WordWrap = False
        '
        'labelAccountPeriod
        '
        Me.labelAccountPeriod.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAccountPeriod.Location = New System.Drawing.Point(12, 15)
        Me.labelAccountPeriod.Name = "labelAccountPeriod"
        Me.labelAccountPeriod.Size = New System.Drawing.Size(118, 17)
        Me.labelAccountPeriod.TabIndex = 1
        Me.labelAccountPeriod.Text = "Kỳ làm việc"
        '
        'labelAlreadyCloseForwardProfit
        '
        Me.labelAlreadyCloseForwardProfit.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAlreadyCloseForwardProfit.Location = New System.Drawing.Point(12, 94)
        Me.labelAlreadyCloseForwardProfit.Name = "labelAlreadyCloseForwardProfit"
        Me.labelAlreadyCloseForwardProfit.Size = New System.Drawing.Size(213, 16)
        Me.labelAlreadyCloseForwardProfit.TabIndex = 7
        Me.labelAlreadyCloseForwardProfit.Text = "Khoá sổ chuyển tiếp đã ghi nhận"
        '
        'labelOK
        '
        Me.labelOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelOK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(114, 396)
        Me.labelOK.Name = "labelOK"
        Me.labelOK.Size = New System.Drawing.Size(50, 13)
        Me.labelOK.TabIndex = 28
        Me.labelOK.Text = "Thực hiện"
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(114, 352)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 25
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(178, 396)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 27
        Me.labelCancel.Text = "Đóng lại"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(178, 352)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 26
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'labelOtherInfo
        '
        Me.labelOtherInfo.BackColor = System.Drawing.Color.Yellow
        Me.labelOtherInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelOtherInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelOtherInfo.Location = New System.Drawing.Point(12, 314)
        Me.labelOtherInfo.Name = "labelOtherInfo"
        Me.labelOtherInfo.Size = New System.Drawing.Size(313, 15)
        Me.labelOtherInfo.TabIndex = 29
        Me.labelOtherInfo.Text = "Có 3 việc nên xem lại trước khi khoá sổ cuối kỳ làm việc (xem chi tiết bằng cách " & _
            "rê chuột vào đây)"
        Me.labelOtherInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.labelOtherInfo, "1 - Xem các khoản phải trả nhân viên trả hộ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2 - Xem các dự" & _
                " án dở dang, hàng bán bị trả lại" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3 - Xem phân bổ tự động cuối kỳ")
        Me.labelOtherInfo.Visible = False
        '
        'frmGLCloseCurrentPeriod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(336, 413)
        Me.Controls.Add(Me.labelOtherInfo)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.pbWindow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLCloseCurrentPeriod"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Khoá sổ kỳ hiện tại và tạo sổ kỳ tiếp theo"
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents pbWindow As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents strAccountPeriod As Controls2.InputTextBox
    Friend WithEvents labelAccountPeriod As FieldLabel
    Friend WithEvents labelOK As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents labelAlreadyCloseForwardProfit As FieldLabel
    Friend WithEvents strUnpostVoucher As Controls2.InputTextBox
    Friend WithEvents labelUnpostVoucher As FieldLabel
    Friend WithEvents strVoucherNumber As Controls2.InputTextBox
    Friend WithEvents labelVoucherNumber As FieldLabel
    Friend WithEvents txtAlreadyCloseForwardProfit As Controls2.InputTextBox
    Friend WithEvents labelOtherInfo As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
