<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountBook_userDefineItem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountBook_userDefineItem))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnFilter = New System.Windows.Forms.ToolStripButton
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton
        Me.btnVoucher = New System.Windows.Forms.ToolStripButton
        Me.btnPrint = New System.Windows.Forms.ToolStripButton
        Me.btnExport = New System.Windows.Forms.ToolStripSplitButton
        Me.btnExportItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportCode = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportDetailCurrent = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportDetailAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.labelTitle = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.tabSort = New System.Windows.Forms.TabControl
        Me.pageSortItem = New System.Windows.Forms.TabPage
        Me.pageSortCode = New System.Windows.Forms.TabPage
        Me.dgvDataList = New KeyNavigationGrid
        Me.dgvItemList = New KeyNavigationGrid
        Me.dgvCodeList = New KeyNavigationGrid
        Me.txtPeriod = New SolleVik.Controls2.InputTextBox
        Me.labelPeriod = New FieldLabel
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tabSort.SuspendLayout()
        Me.pageSortItem.SuspendLayout()
        Me.pageSortCode.SuspendLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvItemList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCodeList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFilter, Me.btnRefresh, Me.btnVoucher, Me.btnPrint, Me.btnExport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(617, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnFilter
        '
        Me.btnFilter.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.btnFilter.Image = CType(resources.GetObject("btnFilter.Image"), System.Drawing.Image)
        Me.btnFilter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(60, 22)
        Me.btnFilter.Text = "筛选"
        '
        'btnRefresh
        '
        Me.btnRefresh.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(60, 22)
        Me.btnRefresh.Text = "刷新"
        '
        'btnVoucher
        '
        Me.btnVoucher.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.btnVoucher.Image = CType(resources.GetObject("btnVoucher.Image"), System.Drawing.Image)
        Me.btnVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnVoucher.Name = "btnVoucher"
        Me.btnVoucher.Size = New System.Drawing.Size(60, 22)
        Me.btnVoucher.Text = "凭证"
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(60, 22)
        Me.btnPrint.Text = "打印"
        Me.btnPrint.Visible = False
        '
        'btnExport
        '
        Me.btnExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExportItem, Me.btnExportCode, Me.btnExportDetailCurrent, Me.btnExportDetailAll})
        Me.btnExport.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(72, 22)
        Me.btnExport.Text = "导出"
        '
        'btnExportItem
        '
        Me.btnExportItem.Name = "btnExportItem"
        Me.btnExportItem.Size = New System.Drawing.Size(172, 22)
        Me.btnExportItem.Text = "导出项目级统计列表"
        '
        'btnExportCode
        '
        Me.btnExportCode.Name = "btnExportCode"
        Me.btnExportCode.Size = New System.Drawing.Size(172, 22)
        Me.btnExportCode.Text = "导出科目级统计列表"
        '
        'btnExportDetailCurrent
        '
        Me.btnExportDetailCurrent.Name = "btnExportDetailCurrent"
        Me.btnExportDetailCurrent.Size = New System.Drawing.Size(172, 22)
        Me.btnExportDetailCurrent.Text = "导出本条统计记录的详细列表"
        '
        'btnExportDetailAll
        '
        Me.btnExportDetailAll.Name = "btnExportDetailAll"
        Me.btnExportDetailAll.Size = New System.Drawing.Size(172, 22)
        Me.btnExportDetailAll.Text = "导出统计列表中所有统计记录的详细列表"
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = "ContextMenuStrip1"
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'labelTitle
        '
        Me.labelTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelTitle.Font = New System.Drawing.Font("SimSun", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelTitle.Location = New System.Drawing.Point(0, 31)
        Me.labelTitle.Name = "labelTitle"
        Me.labelTitle.Size = New System.Drawing.Size(338, 32)
        Me.labelTitle.TabIndex = 55
        Me.labelTitle.Text = "自定义汇总列表"
        Me.labelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.tabSort)
        Me.Panel1.Location = New System.Drawing.Point(0, 70)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(617, 365)
        Me.Panel1.TabIndex = 56
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dgvDataList)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(233, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(384, 365)
        Me.Panel2.TabIndex = 7
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(228, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(5, 365)
        Me.Splitter1.TabIndex = 6
        Me.Splitter1.TabStop = False
        '
        'tabSort
        '
        Me.tabSort.Controls.Add(Me.pageSortItem)
        Me.tabSort.Controls.Add(Me.pageSortCode)
        Me.tabSort.Dock = System.Windows.Forms.DockStyle.Left
        Me.tabSort.Location = New System.Drawing.Point(0, 0)
        Me.tabSort.Name = "tabSort"
        Me.tabSort.SelectedIndex = 0
        Me.tabSort.Size = New System.Drawing.Size(228, 365)
        Me.tabSort.TabIndex = 5
        '
        'pageSortItem
        '
        Me.pageSortItem.Controls.Add(Me.dgvItemList)
        Me.pageSortItem.Location = New System.Drawing.Point(4, 22)
        Me.pageSortItem.Name = "pageSortItem"
        Me.pageSortItem.Padding = New System.Windows.Forms.Padding(3)
        Me.pageSortItem.Size = New System.Drawing.Size(220, 339)
        Me.pageSortItem.TabIndex = 0
        Me.pageSortItem.Text = "按项目"
        Me.pageSortItem.UseVisualStyleBackColor = True
        '
        'pageSortCode
        '
        Me.pageSortCode.Controls.Add(Me.dgvCodeList)
        Me.pageSortCode.Location = New System.Drawing.Point(4, 22)
        Me.pageSortCode.Name = "pageSortCode"
        Me.pageSortCode.Padding = New System.Windows.Forms.Padding(3)
        Me.pageSortCode.Size = New System.Drawing.Size(220, 339)
        Me.pageSortCode.TabIndex = 1
        Me.pageSortCode.Text = "按科目"
        Me.pageSortCode.UseVisualStyleBackColor = True
        '
        'dgvDataList
        '
        Me.dgvDataList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDataList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDataList.Location = New System.Drawing.Point(0, 0)
        Me.dgvDataList.Name = "dgvDataList"
        Me.dgvDataList.RowTemplate.Height = 23
        Me.dgvDataList.Size = New System.Drawing.Size(384, 365)
        Me.dgvDataList.TabIndex = 1
        '
        'dgvItemList
        '
        Me.dgvItemList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvItemList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvItemList.Location = New System.Drawing.Point(3, 3)
        Me.dgvItemList.MinimumSize = New System.Drawing.Size(50, 0)
        Me.dgvItemList.Name = "dgvItemList"
        Me.dgvItemList.RowTemplate.Height = 23
        Me.dgvItemList.Size = New System.Drawing.Size(214, 333)
        Me.dgvItemList.TabIndex = 3
        '
        'dgvCodeList
        '
        Me.dgvCodeList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCodeList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCodeList.Location = New System.Drawing.Point(3, 3)
        Me.dgvCodeList.MinimumSize = New System.Drawing.Size(50, 0)
        Me.dgvCodeList.Name = "dgvCodeList"
        Me.dgvCodeList.RowTemplate.Height = 23
        Me.dgvCodeList.Size = New System.Drawing.Size(214, 334)
        Me.dgvCodeList.TabIndex = 2
        '
        'txtPeriod
        '
        Me.txtPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPeriod.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPeriod.Location = New System.Drawing.Point(435, 41)
        Me.txtPeriod.Multiline = True
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.ReadOnly = True
        Me.txtPeriod.Size = New System.Drawing.Size(164, 16)
        Me.txtPeriod.TabIndex = 52
        Me.txtPeriod.TabStop = False
        Me.txtPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPeriod.WordWrap = False
        '
        'labelPeriod
        '
        Me.labelPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelPeriod.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelPeriod.Location = New System.Drawing.Point(357, 42)
        Me.labelPeriod.Name = "labelPeriod"
        Me.labelPeriod.Size = New System.Drawing.Size(78, 15)
        Me.labelPeriod.TabIndex = 51
        Me.labelPeriod.Text = "分析期间："
        '
        'frmAccountBook_userDefineItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(617, 435)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.labelTitle)
        Me.Controls.Add(Me.txtPeriod)
        Me.Controls.Add(Me.labelPeriod)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmAccountBook_userDefineItem"
        Me.Text = "自定义汇总列表"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.tabSort.ResumeLayout(False)
        Me.pageSortItem.ResumeLayout(False)
        Me.pageSortCode.ResumeLayout(False)
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvItemList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCodeList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvDataList As KeyNavigationGrid
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnVoucher As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtPeriod As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelPeriod As FieldLabel
    Friend WithEvents btnExport As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnExportItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportDetailCurrent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labelTitle As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvCodeList As KeyNavigationGrid
    Friend WithEvents tabSort As System.Windows.Forms.TabControl
    Friend WithEvents pageSortItem As System.Windows.Forms.TabPage
    Friend WithEvents pageSortCode As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents dgvItemList As KeyNavigationGrid
    Friend WithEvents btnExportDetailAll As System.Windows.Forms.ToolStripMenuItem
End Class
