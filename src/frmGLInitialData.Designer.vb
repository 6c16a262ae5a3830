<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLInitialData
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGLInitialData))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.labelRemark = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnCheck = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnExportToExcel = New System.Windows.Forms.ToolStripButton()
        Me.btnHelpTip = New System.Windows.Forms.ToolStripButton()
        Me.pbWindow = New System.Windows.Forms.PictureBox()
        Me.labelGrey = New SolleVik.Controls2.InputTextBox()
        Me.labelPink = New SolleVik.Controls2.InputTextBox()
        Me.labelWhite = New SolleVik.Controls2.InputTextBox()
        Me.dgvDataList = New SolleVik.KeyNavigationGrid()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pbWindow)
        Me.Panel1.Controls.Add(Me.labelGrey)
        Me.Panel1.Controls.Add(Me.labelPink)
        Me.Panel1.Controls.Add(Me.labelWhite)
        Me.Panel1.Controls.Add(Me.labelRemark)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(673, 66)
        Me.Panel1.TabIndex = 7
        '
        'labelRemark
        '
        Me.labelRemark.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelRemark.Font = New System.Drawing.Font("Viner Hand ITC", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(75, 2)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.Size = New System.Drawing.Size(364, 61)
        Me.labelRemark.TabIndex = 0
        Me.labelRemark.Text = "在初次使用本软件时，您需要输入企业期初的会计科目余额。如果您已经使用过一段时间" & _
            "本软件来进行账务处理，您可能需要在年初的时候输入期初数据。"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("微软雅黑", 12.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRefresh, Me.btnCheck, Me.btnSave, Me.ToolStripSeparator1, Me.btnExportToExcel, Me.btnHelpTip})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(673, 25)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(60, 22)
        Me.btnRefresh.Text = "刷新"
        Me.btnRefresh.Visible = False
        '
        'btnCheck
        '
        Me.btnCheck.Image = CType(resources.GetObject("btnCheck.Image"), System.Drawing.Image)
        Me.btnCheck.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(60, 22)
        Me.btnCheck.Text = "检查"
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(60, 22)
        Me.btnSave.Text = "保存"
        Me.btnSave.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnExportToExcel
        '
        Me.btnExportToExcel.Image = CType(resources.GetObject("btnExportToExcel.Image"), System.Drawing.Image)
        Me.btnExportToExcel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExportToExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportToExcel.Name = "btnExportToExcel"
        Me.btnExportToExcel.Size = New System.Drawing.Size(116, 22)
        Me.btnExportToExcel.Text = "导出至 Excel"
        '
        'btnHelpTip
        '
        Me.btnHelpTip.Image = CType(resources.GetObject("btnHelpTip.Image"), System.Drawing.Image)
        Me.btnHelpTip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnHelpTip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelpTip.Name = "btnHelpTip"
        Me.btnHelpTip.Size = New System.Drawing.Size(60, 22)
        Me.btnHelpTip.Text = "帮助"
        '
        'pbWindow
        '
        Me.pbWindow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbWindow.Location = New System.Drawing.Point(5, 2)
        Me.pbWindow.Name = "pbWindow"
        Me.pbWindow.Size = New System.Drawing.Size(60, 60)
        Me.pbWindow.TabIndex = 4
        Me.pbWindow.TabStop = False
        '
        'labelGrey
        '
        Me.labelGrey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelGrey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGrey.Location = New System.Drawing.Point(445, 46)
        Me.labelGrey.Multiline = True
        Me.labelGrey.Name = "labelGrey"
        Me.labelGrey.Size = New System.Drawing.Size(207, 16)
        Me.labelGrey.TabIndex = 3
        '
        'labelPink
        '
        Me.labelPink.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelPink.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelPink.Location = New System.Drawing.Point(445, 25)
        Me.labelPink.Multiline = True
        Me.labelPink.Name = "labelPink"
        Me.labelPink.Size = New System.Drawing.Size(207, 16)
        Me.labelPink.TabIndex = 2
        '
        'labelWhite
        '
        Me.labelWhite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelWhite.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelWhite.Location = New System.Drawing.Point(445, 4)
        Me.labelWhite.Multiline = True
        Me.labelWhite.Name = "labelWhite"
        Me.labelWhite.Size = New System.Drawing.Size(207, 16)
        Me.labelWhite.TabIndex = 1
        '
        'dgvDataList
        '
        Me.dgvDataList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDataList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDataList.Location = New System.Drawing.Point(0, 92)
        Me.dgvDataList.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvDataList.Name = "dgvDataList"
        Me.dgvDataList.RowTemplate.Height = 23
        Me.dgvDataList.Size = New System.Drawing.Size(673, 347)
        Me.dgvDataList.TabIndex = 6
        '
        'frmGLInitialData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(673, 439)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.dgvDataList)
        Me.Controls.Add(Me.ToolStrip1)
        Me.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLInitialData"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "初次启动，输入期初数据"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents labelRemark As System.Windows.Forms.Label
    Friend WithEvents dgvDataList As SolleVik.KeyNavigationGrid
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExportToExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelpTip As System.Windows.Forms.ToolStripButton
    Friend WithEvents labelGrey As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelPink As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelWhite As SolleVik.Controls2.InputTextBox
    Friend WithEvents pbWindow As System.Windows.Forms.PictureBox
End Class
