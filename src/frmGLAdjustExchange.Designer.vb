<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLAdjustExchange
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.pageGeneral = New System.Windows.Forms.TabPage()
        Me.txtCodeDescription = New SolleVik.Controls2.InputTextBox()
        Me.labelTitle = New System.Windows.Forms.Label()
        Me.dgvDataList = New SolleVik.KeyNavigationGrid()
        Me.btnChangeCode = New System.Windows.Forms.Button()
        Me.txtGLAdjustExchangeCode = New SolleVik.Controls2.InputTextBox()
        Me.labelGLAdjustExchangeCode = New SolleVik.FieldLabel()
        Me.labelAutoPost = New System.Windows.Forms.CheckBox()
        Me.labelAdjustOriginalTable = New System.Windows.Forms.CheckBox()
        Me.strDigest = New SolleVik.Controls2.InputTextBox()
        Me.labelDigest = New SolleVik.FieldLabel()
        Me.labelRemark = New System.Windows.Forms.RichTextBox()
        Me.pbWindow = New System.Windows.Forms.PictureBox()
        Me.labelOK = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.labelCancel = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(2, 75)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(455, 303)
        Me.TabControl1.TabIndex = 57
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.txtCodeDescription)
        Me.pageGeneral.Controls.Add(Me.labelTitle)
        Me.pageGeneral.Controls.Add(Me.dgvDataList)
        Me.pageGeneral.Controls.Add(Me.btnChangeCode)
        Me.pageGeneral.Controls.Add(Me.txtGLAdjustExchangeCode)
        Me.pageGeneral.Controls.Add(Me.labelGLAdjustExchangeCode)
        Me.pageGeneral.Controls.Add(Me.labelAutoPost)
        Me.pageGeneral.Controls.Add(Me.labelAdjustOriginalTable)
        Me.pageGeneral.Controls.Add(Me.strDigest)
        Me.pageGeneral.Controls.Add(Me.labelDigest)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 21)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(447, 278)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "Chung"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'txtCodeDescription
        '
        Me.txtCodeDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCodeDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCodeDescription.Location = New System.Drawing.Point(147, 31)
        Me.txtCodeDescription.Multiline = True
        Me.txtCodeDescription.Name = "txtCodeDescription"
        Me.txtCodeDescription.ReadOnly = True
        Me.txtCodeDescription.Size = New System.Drawing.Size(275, 18)
        Me.txtCodeDescription.TabIndex = 58
        Me.txtCodeDescription.TabStop = False
        Me.txtCodeDescription.WordWrap = False
        '
        'labelTitle
        '
        Me.labelTitle.Location = New System.Drawing.Point(6, 67)
        Me.labelTitle.Name = "labelTitle"
        Me.labelTitle.Size = New System.Drawing.Size(416, 14)
        Me.labelTitle.TabIndex = 57
        Me.labelTitle.Text = "Tỷ lệ ngoại tệ so với Việt Nam đồng"
        '
        'dgvDataList
        '
        Me.dgvDataList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDataList.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dgvDataList.Location = New System.Drawing.Point(6, 84)
        Me.dgvDataList.Name = "dgvDataList"
        Me.dgvDataList.RowTemplate.Height = 23
        Me.dgvDataList.Size = New System.Drawing.Size(435, 145)
        Me.dgvDataList.TabIndex = 56
        '
        'btnChangeCode
        '
        Me.btnChangeCode.Location = New System.Drawing.Point(423, 31)
        Me.btnChangeCode.Name = "btnChangeCode"
        Me.btnChangeCode.Size = New System.Drawing.Size(18, 18)
        Me.btnChangeCode.TabIndex = 55
        Me.btnChangeCode.UseVisualStyleBackColor = True
        '
        'txtGLAdjustExchangeCode
        '
        Me.txtGLAdjustExchangeCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGLAdjustExchangeCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtGLAdjustExchangeCode.Location = New System.Drawing.Point(60, 46)
        Me.txtGLAdjustExchangeCode.Multiline = True
        Me.txtGLAdjustExchangeCode.Name = "txtGLAdjustExchangeCode"
        Me.txtGLAdjustExchangeCode.Size = New System.Drawing.Size(30, 18)
        Me.txtGLAdjustExchangeCode.TabIndex = 54
        Me.txtGLAdjustExchangeCode.Visible = False
        Me.txtGLAdjustExchangeCode.WordWrap = False
        '
        'labelGLAdjustExchangeCode
        '
        Me.labelGLAdjustExchangeCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelGLAdjustExchangeCode.Location = New System.Drawing.Point(7, 32)
        Me.labelGLAdjustExchangeCode.Name = "labelGLAdjustExchangeCode"
        Me.labelGLAdjustExchangeCode.Size = New System.Drawing.Size(140, 17)
        Me.labelGLAdjustExchangeCode.TabIndex = 53
        Me.labelGLAdjustExchangeCode.Text = "Hạch toán đơn vị"
        '
        'labelAutoPost
        '
        Me.labelAutoPost.Checked = True
        Me.labelAutoPost.CheckState = System.Windows.Forms.CheckState.Checked
        Me.labelAutoPost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelAutoPost.Location = New System.Drawing.Point(7, 258)
        Me.labelAutoPost.Name = "labelAutoPost"
        Me.labelAutoPost.Size = New System.Drawing.Size(415, 16)
        Me.labelAutoPost.TabIndex = 52
        Me.labelAutoPost.Text = "*  Tự động vào sổ"
        Me.labelAutoPost.UseVisualStyleBackColor = True
        '
        'labelAdjustOriginalTable
        '
        Me.labelAdjustOriginalTable.Checked = True
        Me.labelAdjustOriginalTable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.labelAdjustOriginalTable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelAdjustOriginalTable.Location = New System.Drawing.Point(7, 239)
        Me.labelAdjustOriginalTable.Name = "labelAdjustOriginalTable"
        Me.labelAdjustOriginalTable.Size = New System.Drawing.Size(415, 16)
        Me.labelAdjustOriginalTable.TabIndex = 51
        Me.labelAdjustOriginalTable.Text = "*  Tự động hạch toán đánh giá lại vào thời điểm đầu kỳ"
        Me.labelAdjustOriginalTable.UseVisualStyleBackColor = True
        '
        'strDigest
        '
        Me.strDigest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strDigest.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strDigest.Location = New System.Drawing.Point(147, 9)
        Me.strDigest.Multiline = True
        Me.strDigest.Name = "strDigest"
        Me.strDigest.Size = New System.Drawing.Size(294, 18)
        Me.strDigest.TabIndex = 50
        Me.strDigest.WordWrap = False
        '
        'labelDigest
        '
        Me.labelDigest.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDigest.Location = New System.Drawing.Point(7, 10)
        Me.labelDigest.Name = "labelDigest"
        Me.labelDigest.Size = New System.Drawing.Size(140, 17)
        Me.labelDigest.TabIndex = 49
        Me.labelDigest.Text = "Diễn giải"
        '
        'labelRemark
        '
        Me.labelRemark.BackColor = System.Drawing.SystemColors.Control
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(66, 3)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelRemark.Size = New System.Drawing.Size(391, 69)
        Me.labelRemark.TabIndex = 56
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "Hạch toán chênh lệch tỷ giá giữa thời gian đầu kỳ tới thời gian đánh giá lại" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "áp dụng cho " & _
            "các tài khoản ngoại tệ phát sinh số dư cuối kỳ"
        '
        'pbWindow
        '
        Me.pbWindow.Location = New System.Drawing.Point(4, 8)
        Me.pbWindow.Name = "pbWindow"
        Me.pbWindow.Size = New System.Drawing.Size(55, 53)
        Me.pbWindow.TabIndex = 55
        Me.pbWindow.TabStop = False
        '
        'labelOK
        '
        Me.labelOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(167, 459)
        Me.labelOK.Name = "labelOK"
        Me.labelOK.Size = New System.Drawing.Size(50, 13)
        Me.labelOK.TabIndex = 54
        Me.labelOK.Text = "Đồng ý"
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(167, 414)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 51
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(231, 459)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 53
        Me.labelCancel.Text = "Bỏ qua"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(231, 414)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 52
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmGLAdjustExchange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(459, 474)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.pbWindow)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLAdjustExchange"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Phần mềm kế toán"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents strDigest As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelDigest As SolleVik.FieldLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents pbWindow As System.Windows.Forms.PictureBox
    Friend WithEvents labelOK As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents labelAdjustOriginalTable As System.Windows.Forms.CheckBox
    Friend WithEvents labelAutoPost As System.Windows.Forms.CheckBox
    Friend WithEvents labelTitle As System.Windows.Forms.Label
    Friend WithEvents dgvDataList As SolleVik.KeyNavigationGrid
    Friend WithEvents btnChangeCode As System.Windows.Forms.Button
    Friend WithEvents txtGLAdjustExchangeCode As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelGLAdjustExchangeCode As SolleVik.FieldLabel
    Friend WithEvents txtCodeDescription As SolleVik.Controls2.InputTextBox
End Class
