<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLJournal_edit_getBalance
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
        Me.components = New System.ComponentModel.Container()
        Me.btnSelectCode = New System.Windows.Forms.Button()
        Me.nudPercentage = New System.Windows.Forms.NumericUpDown()
        Me.lblPercentage = New System.Windows.Forms.Label()
        Me.btnFillVoucher = New System.Windows.Forms.Button()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.lblProperty = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.btnGetBalance = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblDigest = New System.Windows.Forms.Label()
        Me.txtDigest = New System.Windows.Forms.TextBox()
        Me.TipLabel = New System.Windows.Forms.Label()
        Me.tmChangeButtonColor = New System.Windows.Forms.Timer(Me.components)
        Me.dgvCodeBalance = New SolleVik.KeyNavigationGrid()
        CType(Me.nudPercentage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCodeBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSelectCode
        '
        Me.btnSelectCode.Location = New System.Drawing.Point(280, 32)
        Me.btnSelectCode.Name = "btnSelectCode"
        Me.btnSelectCode.Size = New System.Drawing.Size(23, 23)
        Me.btnSelectCode.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnSelectCode, "选取科目编码")
        Me.btnSelectCode.UseVisualStyleBackColor = True
        '
        'nudPercentage
        '
        Me.nudPercentage.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.nudPercentage.Location = New System.Drawing.Point(84, 64)
        Me.nudPercentage.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPercentage.Name = "nudPercentage"
        Me.nudPercentage.Size = New System.Drawing.Size(48, 21)
        Me.nudPercentage.TabIndex = 2
        Me.nudPercentage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nudPercentage, "查询出数据后，可以选择数值百分比例修改数据，年初金额不受影响。")
        Me.nudPercentage.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'lblPercentage
        '
        Me.lblPercentage.AutoSize = True
        Me.lblPercentage.Location = New System.Drawing.Point(17, 69)
        Me.lblPercentage.Name = "lblPercentage"
        Me.lblPercentage.Size = New System.Drawing.Size(29, 12)
        Me.lblPercentage.TabIndex = 3
        Me.lblPercentage.Text = "数值"
        '
        'btnFillVoucher
        '
        Me.btnFillVoucher.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFillVoucher.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFillVoucher.Enabled = False
        Me.btnFillVoucher.Location = New System.Drawing.Point(14, 422)
        Me.btnFillVoucher.Name = "btnFillVoucher"
        Me.btnFillVoucher.Size = New System.Drawing.Size(460, 25)
        Me.btnFillVoucher.TabIndex = 6
        Me.btnFillVoucher.Text = "根据选择框生成凭证"
        Me.btnFillVoucher.UseVisualStyleBackColor = True
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(17, 39)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(29, 12)
        Me.lblCode.TabIndex = 7
        Me.lblCode.Text = "编码"
        '
        'txtCode
        '
        Me.txtCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCode.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCode.Location = New System.Drawing.Point(84, 33)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.ReadOnly = True
        Me.txtCode.Size = New System.Drawing.Size(192, 22)
        Me.txtCode.TabIndex = 8
        '
        'lblProperty
        '
        Me.lblProperty.Location = New System.Drawing.Point(231, 68)
        Me.lblProperty.Name = "lblProperty"
        Me.lblProperty.Size = New System.Drawing.Size(51, 12)
        Me.lblProperty.TabIndex = 9
        Me.lblProperty.Text = "取值："
        Me.lblProperty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(288, 67)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(83, 16)
        Me.RadioButton1.TabIndex = 10
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "账本余额"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(377, 67)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(83, 16)
        Me.RadioButton2.TabIndex = 11
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "财务余额"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'btnGetBalance
        '
        Me.btnGetBalance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGetBalance.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGetBalance.Enabled = False
        Me.btnGetBalance.Location = New System.Drawing.Point(14, 129)
        Me.btnGetBalance.Name = "btnGetBalance"
        Me.btnGetBalance.Size = New System.Drawing.Size(612, 25)
        Me.btnGetBalance.TabIndex = 12
        Me.btnGetBalance.Text = "查询"
        Me.btnGetBalance.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(134, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 17)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "%"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(497, 422)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(129, 25)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "退出"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblDigest
        '
        Me.lblDigest.AutoSize = True
        Me.lblDigest.Location = New System.Drawing.Point(17, 100)
        Me.lblDigest.Name = "lblDigest"
        Me.lblDigest.Size = New System.Drawing.Size(29, 12)
        Me.lblDigest.TabIndex = 15
        Me.lblDigest.Text = "摘要"
        '
        'txtDigest
        '
        Me.txtDigest.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDigest.Location = New System.Drawing.Point(84, 94)
        Me.txtDigest.MaxLength = 75
        Me.txtDigest.Name = "txtDigest"
        Me.txtDigest.Size = New System.Drawing.Size(390, 21)
        Me.txtDigest.TabIndex = 16
        '
        'TipLabel
        '
        Me.TipLabel.AutoSize = True
        Me.TipLabel.Location = New System.Drawing.Point(17, 12)
        Me.TipLabel.Name = "TipLabel"
        Me.TipLabel.Size = New System.Drawing.Size(401, 12)
        Me.TipLabel.TabIndex = 17
        Me.TipLabel.Text = "查询出的数据直接填充凭证时，只能填一年情况，即不能选择一年下的所有月份。"
        '
        'tmChangeButtonColor
        '
        Me.tmChangeButtonColor.Interval = 500
        '
        'dgvCodeBalance
        '
        Me.dgvCodeBalance.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCodeBalance.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCodeBalance.Location = New System.Drawing.Point(14, 170)
        Me.dgvCodeBalance.Name = "dgvCodeBalance"
        Me.dgvCodeBalance.RowTemplate.Height = 23
        Me.dgvCodeBalance.Size = New System.Drawing.Size(612, 238)
        Me.dgvCodeBalance.TabIndex = 0
        '
        'frmGLJournal_edit_getBalance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(640, 461)
        Me.Controls.Add(Me.TipLabel)
        Me.Controls.Add(Me.txtDigest)
        Me.Controls.Add(Me.lblDigest)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnGetBalance)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.lblProperty)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.btnFillVoucher)
        Me.Controls.Add(Me.lblPercentage)
        Me.Controls.Add(Me.nudPercentage)
        Me.Controls.Add(Me.btnSelectCode)
        Me.Controls.Add(Me.dgvCodeBalance)
        Me.Controls.Add(Me.Label4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLJournal_edit_getBalance"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "获取科目余额"
        CType(Me.nudPercentage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCodeBalance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvCodeBalance As SolleVik.KeyNavigationGrid
    Friend WithEvents btnSelectCode As System.Windows.Forms.Button
    Friend WithEvents nudPercentage As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPercentage As System.Windows.Forms.Label
    Friend WithEvents btnFillVoucher As System.Windows.Forms.Button
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lblProperty As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents btnGetBalance As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblDigest As System.Windows.Forms.Label
    Friend WithEvents txtDigest As System.Windows.Forms.TextBox
    Friend WithEvents TipLabel As System.Windows.Forms.Label
    Friend WithEvents tmChangeButtonColor As System.Windows.Forms.Timer
End Class
