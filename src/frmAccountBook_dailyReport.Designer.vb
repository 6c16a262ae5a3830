<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountBook_dailyReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountBook_dailyReport))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnFilter = New System.Windows.Forms.ToolStripButton
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton
        Me.btnPrint = New System.Windows.Forms.ToolStripButton
        Me.btnExport = New System.Windows.Forms.ToolStripButton
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.labelTitle = New System.Windows.Forms.Label
        Me.txtCurrency = New SolleVik.Controls2.InputTextBox
        Me.labelCurrency = New FieldLabel
        Me.txtPeriod = New SolleVik.Controls2.InputTextBox
        Me.labelPeriod = New FieldLabel
        Me.dgvDataList = New KeyNavigationGrid
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("文泉驿微米黑", 12.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFilter, Me.btnRefresh, Me.btnPrint, Me.btnExport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(576, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnFilter
        '
        Me.btnFilter.Font = New System.Drawing.Font("文泉驿微米黑", 12.0!)
        Me.btnFilter.Image = CType(resources.GetObject("btnFilter.Image"), System.Drawing.Image)
        Me.btnFilter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(60, 22)
        Me.btnFilter.Text = "筛选"
        '
        'btnRefresh
        '
        Me.btnRefresh.Font = New System.Drawing.Font("文泉驿微米黑", 12.0!)
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(60, 22)
        Me.btnRefresh.Text = "刷新"
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("文泉驿微米黑", 12.0!)
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(60, 22)
        Me.btnPrint.Text = "打印"
        '
        'btnExport
        '
        Me.btnExport.Font = New System.Drawing.Font("文泉驿微米黑", 12.0!)
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(60, 22)
        Me.btnExport.Text = "导出"
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = "ContextMenuDGV"
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'labelTitle
        '
        Me.labelTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelTitle.Font = New System.Drawing.Font("文泉驿微米黑", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelTitle.Location = New System.Drawing.Point(0, 31)
        Me.labelTitle.Name = "labelTitle"
        Me.labelTitle.Size = New System.Drawing.Size(340, 32)
        Me.labelTitle.TabIndex = 55
        Me.labelTitle.Text = "                                 日记账"
        Me.labelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCurrency
        '
        Me.txtCurrency.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCurrency.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCurrency.Font = New System.Drawing.Font("文泉驿微米黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCurrency.Location = New System.Drawing.Point(424, 48)
        Me.txtCurrency.Multiline = True
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.ReadOnly = True
        Me.txtCurrency.Size = New System.Drawing.Size(130, 16)
        Me.txtCurrency.TabIndex = 54
        Me.txtCurrency.TabStop = False
        Me.txtCurrency.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCurrency.WordWrap = False
        '
        'labelCurrency
        '
        Me.labelCurrency.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCurrency.Font = New System.Drawing.Font("文泉驿微米黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCurrency.Location = New System.Drawing.Point(346, 49)
        Me.labelCurrency.Name = "labelCurrency"
        Me.labelCurrency.Size = New System.Drawing.Size(78, 15)
        Me.labelCurrency.TabIndex = 53
        Me.labelCurrency.Text = "币别："
        '
        'txtPeriod
        '
        Me.txtPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPeriod.Font = New System.Drawing.Font("文泉驿微米黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPeriod.Location = New System.Drawing.Point(424, 28)
        Me.txtPeriod.Multiline = True
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.ReadOnly = True
        Me.txtPeriod.Size = New System.Drawing.Size(130, 16)
        Me.txtPeriod.TabIndex = 52
        Me.txtPeriod.TabStop = False
        Me.txtPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPeriod.WordWrap = False
        '
        'labelPeriod
        '
        Me.labelPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelPeriod.Font = New System.Drawing.Font("文泉驿微米黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelPeriod.Location = New System.Drawing.Point(346, 29)
        Me.labelPeriod.Name = "labelPeriod"
        Me.labelPeriod.Size = New System.Drawing.Size(78, 15)
        Me.labelPeriod.TabIndex = 51
        Me.labelPeriod.Text = "期间："
        '
        'dgvDataList
        '
        Me.dgvDataList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDataList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDataList.Location = New System.Drawing.Point(0, 70)
        Me.dgvDataList.Name = "dgvDataList"
        Me.dgvDataList.RowTemplate.Height = 23
        Me.dgvDataList.Size = New System.Drawing.Size(576, 365)
        Me.dgvDataList.TabIndex = 1
        '
        'frmAccountBook_dailyReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(576, 435)
        Me.Controls.Add(Me.labelTitle)
        Me.Controls.Add(Me.txtCurrency)
        Me.Controls.Add(Me.labelCurrency)
        Me.Controls.Add(Me.txtPeriod)
        Me.Controls.Add(Me.labelPeriod)
        Me.Controls.Add(Me.dgvDataList)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("文泉驿微米黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmAccountBook_dailyReport"
        Me.Text = "日报表"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvDataList As KeyNavigationGrid
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtPeriod As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelPeriod As FieldLabel
    Friend WithEvents txtCurrency As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelCurrency As FieldLabel
    Friend WithEvents labelTitle As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExport As System.Windows.Forms.ToolStripButton
End Class
