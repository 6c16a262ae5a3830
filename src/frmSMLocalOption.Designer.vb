<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMLocalOption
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
        Me.components = New System.ComponentModel.Container
        Me.btnFindBackGroundPicture = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnClearPicture = New System.Windows.Forms.Button
        Me.picturePreview = New System.Windows.Forms.PictureBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tcSetting = New System.Windows.Forms.TabControl
        Me.pageBackGroundPicture = New System.Windows.Forms.TabPage
        Me.txtDesktopBackgroundPicture = New SolleVik.Controls2.InputTextBox
        Me.pageGridView = New System.Windows.Forms.TabPage
        Me.Style0 = New System.Windows.Forms.Label
        Me.Style3 = New System.Windows.Forms.Label
        Me.Style2 = New System.Windows.Forms.Label
        Me.Style1 = New System.Windows.Forms.Label
        Me.panelTotalRow = New System.Windows.Forms.Panel
        Me.btnFindTotalRowBackColor = New System.Windows.Forms.Button
        Me.dgvPreview = New System.Windows.Forms.DataGridView
        Me.btnFindBorderColor = New System.Windows.Forms.Button
        Me.btnFindGridSelectionBackColor = New System.Windows.Forms.Button
        Me.btnFindGridHeaderBackColor = New System.Windows.Forms.Button
        Me.btnFindGridLineColor = New System.Windows.Forms.Button
        Me.labelTotalRowColor = New FieldLabel
        Me.txtGridTotalRowBackColor = New SolleVik.Controls2.InputTextBox
        Me.labelCurrentRowColor = New FieldLabel
        Me.txtGridSelectionBackColor = New SolleVik.Controls2.InputTextBox
        Me.txtControlBorderColor = New SolleVik.Controls2.InputTextBox
        Me.labelHeaderColor = New FieldLabel
        Me.labelBorderColor = New FieldLabel
        Me.txtGridHeaderBackColor = New SolleVik.Controls2.InputTextBox
        Me.labelGridColor = New FieldLabel
        Me.txtGridLineColor = New SolleVik.Controls2.InputTextBox
        Me.labelRestartValid = New System.Windows.Forms.Label
        Me.labelOK = New System.Windows.Forms.Label
        Me.labelCancel = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.picturePreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcSetting.SuspendLayout()
        Me.pageBackGroundPicture.SuspendLayout()
        Me.pageGridView.SuspendLayout()
        CType(Me.dgvPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnFindBackGroundPicture
        '
        Me.btnFindBackGroundPicture.Location = New System.Drawing.Point(327, 8)
        Me.btnFindBackGroundPicture.Name = "btnFindBackGroundPicture"
        Me.btnFindBackGroundPicture.Size = New System.Drawing.Size(23, 21)
        Me.btnFindBackGroundPicture.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnFindBackGroundPicture, "查找图片 F1")
        Me.btnFindBackGroundPicture.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(135, 294)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 0
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(191, 294)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnClearPicture
        '
        Me.btnClearPicture.Location = New System.Drawing.Point(327, 35)
        Me.btnClearPicture.Name = "btnClearPicture"
        Me.btnClearPicture.Size = New System.Drawing.Size(23, 21)
        Me.btnClearPicture.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btnClearPicture, "清除 F2")
        Me.btnClearPicture.UseVisualStyleBackColor = True
        '
        'picturePreview
        '
        Me.picturePreview.BackColor = System.Drawing.Color.Gray
        Me.picturePreview.Location = New System.Drawing.Point(6, 7)
        Me.picturePreview.Name = "picturePreview"
        Me.picturePreview.Size = New System.Drawing.Size(313, 200)
        Me.picturePreview.TabIndex = 6
        Me.picturePreview.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 200
        '
        'tcSetting
        '
        Me.tcSetting.Controls.Add(Me.pageBackGroundPicture)
        Me.tcSetting.Controls.Add(Me.pageGridView)
        Me.tcSetting.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.tcSetting.Location = New System.Drawing.Point(2, 5)
        Me.tcSetting.Name = "tcSetting"
        Me.tcSetting.SelectedIndex = 0
        Me.tcSetting.Size = New System.Drawing.Size(363, 260)
        Me.tcSetting.TabIndex = 12
        '
        'pageBackGroundPicture
        '
        Me.pageBackGroundPicture.Controls.Add(Me.picturePreview)
        Me.pageBackGroundPicture.Controls.Add(Me.btnFindBackGroundPicture)
        Me.pageBackGroundPicture.Controls.Add(Me.btnClearPicture)
        Me.pageBackGroundPicture.Controls.Add(Me.txtDesktopBackgroundPicture)
        Me.pageBackGroundPicture.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.pageBackGroundPicture.Location = New System.Drawing.Point(4, 22)
        Me.pageBackGroundPicture.Name = "pageBackGroundPicture"
        Me.pageBackGroundPicture.Padding = New System.Windows.Forms.Padding(3)
        Me.pageBackGroundPicture.Size = New System.Drawing.Size(355, 234)
        Me.pageBackGroundPicture.TabIndex = 1
        Me.pageBackGroundPicture.Text = "桌面背景图片设置"
        Me.pageBackGroundPicture.UseVisualStyleBackColor = True
        '
        'txtDesktopBackgroundPicture
        '
        Me.txtDesktopBackgroundPicture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDesktopBackgroundPicture.Enabled = False
        Me.txtDesktopBackgroundPicture.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDesktopBackgroundPicture.Location = New System.Drawing.Point(325, 62)
        Me.txtDesktopBackgroundPicture.Multiline = True
        Me.txtDesktopBackgroundPicture.Name = "txtDesktopBackgroundPicture"
        Me.txtDesktopBackgroundPicture.Size = New System.Drawing.Size(25, 21)
        Me.txtDesktopBackgroundPicture.TabIndex = 0
        Me.txtDesktopBackgroundPicture.Visible = False
        Me.txtDesktopBackgroundPicture.WordWrap = False
        '
        'pageGridView
        '
        Me.pageGridView.Controls.Add(Me.Style0)
        Me.pageGridView.Controls.Add(Me.Style3)
        Me.pageGridView.Controls.Add(Me.Style2)
        Me.pageGridView.Controls.Add(Me.Style1)
        Me.pageGridView.Controls.Add(Me.panelTotalRow)
        Me.pageGridView.Controls.Add(Me.btnFindTotalRowBackColor)
        Me.pageGridView.Controls.Add(Me.dgvPreview)
        Me.pageGridView.Controls.Add(Me.btnFindBorderColor)
        Me.pageGridView.Controls.Add(Me.btnFindGridSelectionBackColor)
        Me.pageGridView.Controls.Add(Me.btnFindGridHeaderBackColor)
        Me.pageGridView.Controls.Add(Me.btnFindGridLineColor)
        Me.pageGridView.Controls.Add(Me.labelTotalRowColor)
        Me.pageGridView.Controls.Add(Me.txtGridTotalRowBackColor)
        Me.pageGridView.Controls.Add(Me.labelCurrentRowColor)
        Me.pageGridView.Controls.Add(Me.txtGridSelectionBackColor)
        Me.pageGridView.Controls.Add(Me.txtControlBorderColor)
        Me.pageGridView.Controls.Add(Me.labelHeaderColor)
        Me.pageGridView.Controls.Add(Me.labelBorderColor)
        Me.pageGridView.Controls.Add(Me.txtGridHeaderBackColor)
        Me.pageGridView.Controls.Add(Me.labelGridColor)
        Me.pageGridView.Controls.Add(Me.txtGridLineColor)
        Me.pageGridView.Location = New System.Drawing.Point(4, 22)
        Me.pageGridView.Name = "pageGridView"
        Me.pageGridView.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGridView.Size = New System.Drawing.Size(355, 234)
        Me.pageGridView.TabIndex = 2
        Me.pageGridView.Text = "表格设置"
        Me.pageGridView.UseVisualStyleBackColor = True
        '
        'Style0
        '
        Me.Style0.BackColor = System.Drawing.Color.Gray
        Me.Style0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Style0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Style0.Location = New System.Drawing.Point(108, 216)
        Me.Style0.Name = "Style0"
        Me.Style0.Size = New System.Drawing.Size(25, 14)
        Me.Style0.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.Style0, "默认值")
        '
        'Style3
        '
        Me.Style3.BackColor = System.Drawing.Color.Blue
        Me.Style3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Style3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Style3.Location = New System.Drawing.Point(75, 216)
        Me.Style3.Name = "Style3"
        Me.Style3.Size = New System.Drawing.Size(25, 14)
        Me.Style3.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.Style3, "天蓝色")
        '
        'Style2
        '
        Me.Style2.BackColor = System.Drawing.Color.Teal
        Me.Style2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Style2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Style2.Location = New System.Drawing.Point(42, 216)
        Me.Style2.Name = "Style2"
        Me.Style2.Size = New System.Drawing.Size(25, 14)
        Me.Style2.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.Style2, "青蓝色")
        '
        'Style1
        '
        Me.Style1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Style1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Style1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Style1.Location = New System.Drawing.Point(9, 216)
        Me.Style1.Name = "Style1"
        Me.Style1.Size = New System.Drawing.Size(25, 14)
        Me.Style1.TabIndex = 40
        Me.ToolTip1.SetToolTip(Me.Style1, "杏黄色")
        '
        'panelTotalRow
        '
        Me.panelTotalRow.Location = New System.Drawing.Point(7, 196)
        Me.panelTotalRow.Name = "panelTotalRow"
        Me.panelTotalRow.Size = New System.Drawing.Size(343, 14)
        Me.panelTotalRow.TabIndex = 39
        '
        'btnFindTotalRowBackColor
        '
        Me.btnFindTotalRowBackColor.Location = New System.Drawing.Point(143, 53)
        Me.btnFindTotalRowBackColor.Name = "btnFindTotalRowBackColor"
        Me.btnFindTotalRowBackColor.Size = New System.Drawing.Size(22, 20)
        Me.btnFindTotalRowBackColor.TabIndex = 38
        Me.btnFindTotalRowBackColor.UseVisualStyleBackColor = True
        '
        'dgvPreview
        '
        Me.dgvPreview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvPreview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPreview.Location = New System.Drawing.Point(7, 78)
        Me.dgvPreview.Name = "dgvPreview"
        Me.dgvPreview.RowTemplate.Height = 23
        Me.dgvPreview.Size = New System.Drawing.Size(343, 118)
        Me.dgvPreview.TabIndex = 35
        '
        'btnFindBorderColor
        '
        Me.btnFindBorderColor.Location = New System.Drawing.Point(143, 6)
        Me.btnFindBorderColor.Name = "btnFindBorderColor"
        Me.btnFindBorderColor.Size = New System.Drawing.Size(22, 20)
        Me.btnFindBorderColor.TabIndex = 25
        Me.btnFindBorderColor.UseVisualStyleBackColor = True
        '
        'btnFindGridSelectionBackColor
        '
        Me.btnFindGridSelectionBackColor.Location = New System.Drawing.Point(329, 53)
        Me.btnFindGridSelectionBackColor.Name = "btnFindGridSelectionBackColor"
        Me.btnFindGridSelectionBackColor.Size = New System.Drawing.Size(22, 20)
        Me.btnFindGridSelectionBackColor.TabIndex = 34
        Me.btnFindGridSelectionBackColor.UseVisualStyleBackColor = True
        '
        'btnFindGridHeaderBackColor
        '
        Me.btnFindGridHeaderBackColor.Location = New System.Drawing.Point(329, 29)
        Me.btnFindGridHeaderBackColor.Name = "btnFindGridHeaderBackColor"
        Me.btnFindGridHeaderBackColor.Size = New System.Drawing.Size(22, 20)
        Me.btnFindGridHeaderBackColor.TabIndex = 31
        Me.btnFindGridHeaderBackColor.UseVisualStyleBackColor = True
        '
        'btnFindGridLineColor
        '
        Me.btnFindGridLineColor.Location = New System.Drawing.Point(143, 30)
        Me.btnFindGridLineColor.Name = "btnFindGridLineColor"
        Me.btnFindGridLineColor.Size = New System.Drawing.Size(22, 20)
        Me.btnFindGridLineColor.TabIndex = 28
        Me.btnFindGridLineColor.UseVisualStyleBackColor = True
        '
        'labelTotalRowColor
        '
        Me.labelTotalRowColor.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelTotalRowColor.Location = New System.Drawing.Point(4, 56)
        Me.labelTotalRowColor.Name = "labelTotalRowColor"
        Me.labelTotalRowColor.Size = New System.Drawing.Size(99, 16)
        Me.labelTotalRowColor.TabIndex = 36
        Me.labelTotalRowColor.Text = "合计行背景色"
        '
        'txtGridTotalRowBackColor
        '
        Me.txtGridTotalRowBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGridTotalRowBackColor.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtGridTotalRowBackColor.Location = New System.Drawing.Point(103, 54)
        Me.txtGridTotalRowBackColor.Multiline = True
        Me.txtGridTotalRowBackColor.Name = "txtGridTotalRowBackColor"
        Me.txtGridTotalRowBackColor.ReadOnly = True
        Me.txtGridTotalRowBackColor.Size = New System.Drawing.Size(39, 18)
        Me.txtGridTotalRowBackColor.TabIndex = 37
        Me.txtGridTotalRowBackColor.WordWrap = False
        '
        'labelCurrentRowColor
        '
        Me.labelCurrentRowColor.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCurrentRowColor.Location = New System.Drawing.Point(190, 56)
        Me.labelCurrentRowColor.Name = "labelCurrentRowColor"
        Me.labelCurrentRowColor.Size = New System.Drawing.Size(99, 16)
        Me.labelCurrentRowColor.TabIndex = 32
        Me.labelCurrentRowColor.Text = "当前行背景色"
        '
        'txtGridSelectionBackColor
        '
        Me.txtGridSelectionBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGridSelectionBackColor.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtGridSelectionBackColor.Location = New System.Drawing.Point(289, 54)
        Me.txtGridSelectionBackColor.Multiline = True
        Me.txtGridSelectionBackColor.Name = "txtGridSelectionBackColor"
        Me.txtGridSelectionBackColor.ReadOnly = True
        Me.txtGridSelectionBackColor.Size = New System.Drawing.Size(39, 18)
        Me.txtGridSelectionBackColor.TabIndex = 33
        Me.txtGridSelectionBackColor.WordWrap = False
        '
        'txtControlBorderColor
        '
        Me.txtControlBorderColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtControlBorderColor.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtControlBorderColor.Location = New System.Drawing.Point(103, 7)
        Me.txtControlBorderColor.Multiline = True
        Me.txtControlBorderColor.Name = "txtControlBorderColor"
        Me.txtControlBorderColor.ReadOnly = True
        Me.txtControlBorderColor.Size = New System.Drawing.Size(39, 18)
        Me.txtControlBorderColor.TabIndex = 24
        Me.txtControlBorderColor.WordWrap = False
        '
        'labelHeaderColor
        '
        Me.labelHeaderColor.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelHeaderColor.Location = New System.Drawing.Point(190, 32)
        Me.labelHeaderColor.Name = "labelHeaderColor"
        Me.labelHeaderColor.Size = New System.Drawing.Size(99, 16)
        Me.labelHeaderColor.TabIndex = 29
        Me.labelHeaderColor.Text = "标题背景色"
        '
        'labelBorderColor
        '
        Me.labelBorderColor.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelBorderColor.Location = New System.Drawing.Point(4, 9)
        Me.labelBorderColor.Name = "labelBorderColor"
        Me.labelBorderColor.Size = New System.Drawing.Size(99, 16)
        Me.labelBorderColor.TabIndex = 23
        Me.labelBorderColor.Text = "控件边框颜色"
        '
        'txtGridHeaderBackColor
        '
        Me.txtGridHeaderBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGridHeaderBackColor.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtGridHeaderBackColor.Location = New System.Drawing.Point(289, 30)
        Me.txtGridHeaderBackColor.Multiline = True
        Me.txtGridHeaderBackColor.Name = "txtGridHeaderBackColor"
        Me.txtGridHeaderBackColor.ReadOnly = True
        Me.txtGridHeaderBackColor.Size = New System.Drawing.Size(39, 18)
        Me.txtGridHeaderBackColor.TabIndex = 30
        Me.txtGridHeaderBackColor.WordWrap = False
        '
        'labelGridColor
        '
        Me.labelGridColor.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelGridColor.Location = New System.Drawing.Point(4, 33)
        Me.labelGridColor.Name = "labelGridColor"
        Me.labelGridColor.Size = New System.Drawing.Size(99, 16)
        Me.labelGridColor.TabIndex = 26
        Me.labelGridColor.Text = "网格线颜色"
        '
        'txtGridLineColor
        '
        Me.txtGridLineColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGridLineColor.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtGridLineColor.Location = New System.Drawing.Point(103, 31)
        Me.txtGridLineColor.Multiline = True
        Me.txtGridLineColor.Name = "txtGridLineColor"
        Me.txtGridLineColor.ReadOnly = True
        Me.txtGridLineColor.Size = New System.Drawing.Size(39, 18)
        Me.txtGridLineColor.TabIndex = 27
        Me.txtGridLineColor.WordWrap = False
        '
        'labelRestartValid
        '
        Me.labelRestartValid.ForeColor = System.Drawing.Color.Blue
        Me.labelRestartValid.Location = New System.Drawing.Point(12, 268)
        Me.labelRestartValid.Name = "labelRestartValid"
        Me.labelRestartValid.Size = New System.Drawing.Size(349, 12)
        Me.labelRestartValid.TabIndex = 23
        Me.labelRestartValid.Text = "表格设置需要过"
        '
        'labelOK
        '
        Me.labelOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelOK.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(135, 337)
        Me.labelOK.Name = "labelOK"
        Me.labelOK.Size = New System.Drawing.Size(50, 13)
        Me.labelOK.TabIndex = 45
        Me.labelOK.Text = "确定 F6"
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(191, 337)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 44
        Me.labelCancel.Text = "取消 ESC"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmSMLocalOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(367, 351)
        Me.Controls.Add(Me.labelRestartValid)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.tcSetting)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMLocalOption"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "选项"
        CType(Me.picturePreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcSetting.ResumeLayout(False)
        Me.pageBackGroundPicture.ResumeLayout(False)
        Me.pageBackGroundPicture.PerformLayout()
        Me.pageGridView.ResumeLayout(False)
        Me.pageGridView.PerformLayout()
        CType(Me.dgvPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtDesktopBackgroundPicture As SolleVik.Controls2.InputTextBox
    Friend WithEvents btnFindBackGroundPicture As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents picturePreview As System.Windows.Forms.PictureBox
    Friend WithEvents btnClearPicture As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents tcSetting As System.Windows.Forms.TabControl
    Friend WithEvents pageBackGroundPicture As System.Windows.Forms.TabPage
    Friend WithEvents labelRestartValid As System.Windows.Forms.Label
    Friend WithEvents labelOK As System.Windows.Forms.Label
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents pageGridView As System.Windows.Forms.TabPage
    Friend WithEvents btnFindTotalRowBackColor As System.Windows.Forms.Button
    Friend WithEvents dgvPreview As System.Windows.Forms.DataGridView
    Friend WithEvents btnFindBorderColor As System.Windows.Forms.Button
    Friend WithEvents btnFindGridSelectionBackColor As System.Windows.Forms.Button
    Friend WithEvents btnFindGridHeaderBackColor As System.Windows.Forms.Button
    Friend WithEvents btnFindGridLineColor As System.Windows.Forms.Button
    Friend WithEvents labelTotalRowColor As FieldLabel
    Friend WithEvents txtGridTotalRowBackColor As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelCurrentRowColor As FieldLabel
    Friend WithEvents txtGridSelectionBackColor As SolleVik.Controls2.InputTextBox
    Friend WithEvents txtControlBorderColor As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelHeaderColor As FieldLabel
    Friend WithEvents labelBorderColor As FieldLabel
    Friend WithEvents txtGridHeaderBackColor As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelGridColor As FieldLabel
    Friend WithEvents txtGridLineColor As SolleVik.Controls2.InputTextBox
    Friend WithEvents panelTotalRow As System.Windows.Forms.Panel
    Friend WithEvents Style1 As System.Windows.Forms.Label
    Friend WithEvents Style0 As System.Windows.Forms.Label
    Friend WithEvents Style3 As System.Windows.Forms.Label
    Friend WithEvents Style2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
