Partial Class frmGLJournal_query
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGLJournal_query))
        Me.tsFormToolBar = New System.Windows.Forms.ToolStrip
        Me.btnFilter = New System.Windows.Forms.ToolStripButton
        Me.btnSelectAll = New System.Windows.Forms.ToolStripButton
        Me.btnSelectNone = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPrint = New System.Windows.Forms.ToolStripSplitButton
        Me.btnLastPrintFormat = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_general = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_X1 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_01 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_02 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_03 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_06 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_04 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_05 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_07 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_08 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_14 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_15 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_09 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_10 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_11 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_12 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_13 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_more_99 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_general_onlydata = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_X1_onlydata = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportExcel = New System.Windows.Forms.ToolStripSplitButton
        Me.btnExportDirectly = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnSetExportFormat = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExportPrintFormat = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportPrintFormat1 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportPrintFormat2 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportPrintFormat3 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportPrintFormat4 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportPrintFormat5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExportPrintFormat_X1_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportPrintFormat_X1_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportPrintFormat_X1_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportPrintFormat_X1_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportPrintFormat_X1_4 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportPrintFormat_X1_5 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnShowVoucher = New System.Windows.Forms.ToolStripButton
        Me.pbProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.labelRemark = New System.Windows.Forms.RichTextBox
        Me.tabControlData = New System.Windows.Forms.TabControl
        Me.tpMain = New System.Windows.Forms.TabPage
        Me.dgvDataList_main = New Global.SolleVik.KeyNavigationGrid
        Me.tpDetail = New System.Windows.Forms.TabPage
        Me.dgvDataList_detail = New Global.SolleVik.KeyNavigationGrid
        Me.tsFormToolBar.SuspendLayout()
        Me.tabControlData.SuspendLayout()
        Me.tpMain.SuspendLayout()
        CType(Me.dgvDataList_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDetail.SuspendLayout()
        CType(Me.dgvDataList_detail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsFormToolBar
        '
        Me.tsFormToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFilter, Me.btnSelectAll, Me.btnSelectNone, Me.ToolStripSeparator1, Me.btnPrint, Me.btnExportExcel, Me.btnShowVoucher, Me.pbProgress})
        Me.tsFormToolBar.Location = New System.Drawing.Point(0, 0)
        Me.tsFormToolBar.Name = "tsFormToolBar"
        Me.tsFormToolBar.Size = New System.Drawing.Size(705, 25)
        Me.tsFormToolBar.TabIndex = 48
        Me.tsFormToolBar.Text = "ToolStrip1"
        '
        'btnFilter
        '
        Me.btnFilter.Font = New System.Drawing.Font("Calibri", 10.0!)
        Me.btnFilter.Image = CType(resources.GetObject("btnFilter.Image"), System.Drawing.Image)
        Me.btnFilter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(55, 22)
        Me.btnFilter.Text = "查询"
        Me.btnFilter.ToolTipText = "Filter data"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Font = New System.Drawing.Font("Calibri", 10.0!)
        Me.btnSelectAll.Image = CType(resources.GetObject("btnSelectAll.Image"), System.Drawing.Image)
        Me.btnSelectAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(55, 22)
        Me.btnSelectAll.Text = "全選"
        Me.btnSelectAll.ToolTipText = "Select all"
        '
        'btnSelectNone
        '
        Me.btnSelectNone.Font = New System.Drawing.Font("Calibri", 10.0!)
        Me.btnSelectNone.Image = CType(resources.GetObject("btnSelectNone.Image"), System.Drawing.Image)
        Me.btnSelectNone.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSelectNone.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectNone.Name = "btnSelectNone"
        Me.btnSelectNone.Size = New System.Drawing.Size(55, 22)
        Me.btnSelectNone.Text = "反選"
        Me.btnSelectNone.ToolTipText = "Select none"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnPrint
        '
        Me.btnPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnLastPrintFormat, Me.btnPrint_general, Me.btnPrint_more, Me.btnPrint_X1, Me.btnPrint_general_onlydata, Me.btnPrint_X1_onlydata})
        Me.btnPrint.Font = New System.Drawing.Font("Calibri", 10.0!)
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(67, 22)
        Me.btnPrint.Text = "列印"
        Me.btnPrint.ToolTipText = "Print"
        '
        'btnLastPrintFormat
        '
        Me.btnLastPrintFormat.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnLastPrintFormat.ForeColor = System.Drawing.Color.Blue
        Me.btnLastPrintFormat.Name = "btnLastPrintFormat"
        Me.btnLastPrintFormat.Size = New System.Drawing.Size(186, 22)
        Me.btnLastPrintFormat.Text = "客戶自訂上次列印格式"
        Me.btnLastPrintFormat.Visible = False
        '
        'btnPrint_general
        '
        Me.btnPrint_general.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnPrint_general.Name = "btnPrint_general"
        Me.btnPrint_general.Size = New System.Drawing.Size(186, 22)
        Me.btnPrint_general.Text = "總帳超欄式(03general)"
        '
        'btnPrint_X1
        '
        Me.btnPrint_X1.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnPrint_X1.Name = "btnPrint_X1"
        Me.btnPrint_X1.Size = New System.Drawing.Size(186, 22)
        Me.btnPrint_X1.Text = "總帳直式(03general_X1)"
        '
        'btnPrint_more
        '
        Me.btnPrint_more.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPrint_more_01, Me.btnPrint_more_02, Me.btnPrint_more_03, Me.btnPrint_more_06, Me.btnPrint_more_04, Me.btnPrint_more_05, Me.btnPrint_more_07, Me.btnPrint_more_08, Me.btnPrint_more_14, Me.btnPrint_more_15, Me.btnPrint_more_09, Me.btnPrint_more_10, Me.btnPrint_more_11, Me.btnPrint_more_12, Me.btnPrint_more_13, Me.btnPrint_more_99})
        Me.btnPrint_more.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnPrint_more.Name = "btnPrint_more"
        Me.btnPrint_more.Size = New System.Drawing.Size(186, 22)
        Me.btnPrint_more.Text = "客戶自訂列印格式"
        '
        'btnPrint_more_01
        '
        Me.btnPrint_more_01.Name = "btnPrint_more_01"
        Me.btnPrint_more_01.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_01.Text = "客戶自訂格式01"
        '
        'btnPrint_more_02
        '
        Me.btnPrint_more_02.Name = "btnPrint_more_02"
        Me.btnPrint_more_02.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_02.Text = "客戶自訂格式02"
        '
        'btnPrint_more_03
        '
        Me.btnPrint_more_03.Name = "btnPrint_more_03"
        Me.btnPrint_more_03.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_03.Text = "客戶自訂格式03"
        '
        'btnPrint_more_06
        '
        Me.btnPrint_more_06.Name = "btnPrint_more_06"
        Me.btnPrint_more_06.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_06.Text = "客戶自訂格式06"
        '
        'btnPrint_more_04
        '
        Me.btnPrint_more_04.Name = "btnPrint_more_04"
        Me.btnPrint_more_04.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_04.Text = "客戶自訂格式04"
        '
        'btnPrint_more_05
        '
        Me.btnPrint_more_05.Name = "btnPrint_more_05"
        Me.btnPrint_more_05.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_05.Text = "客戶自訂格式05"
        '
        'btnPrint_more_07
        '
        Me.btnPrint_more_07.Name = "btnPrint_more_07"
        Me.btnPrint_more_07.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_07.Text = "客戶自訂格式07"
        '
        'btnPrint_more_08
        '
        Me.btnPrint_more_08.Name = "btnPrint_more_08"
        Me.btnPrint_more_08.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_08.Text = "客戶自訂格式08"
        '
        'btnPrint_more_14
        '
        Me.btnPrint_more_14.Name = "btnPrint_more_14"
        Me.btnPrint_more_14.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_14.Text = "客戶自訂格式14"
        '
        'btnPrint_more_15
        '
        Me.btnPrint_more_15.Name = "btnPrint_more_15"
        Me.btnPrint_more_15.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_15.Text = "客戶自訂格式15"
        '
        'btnPrint_more_09
        '
        Me.btnPrint_more_09.Name = "btnPrint_more_09"
        Me.btnPrint_more_09.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_09.Text = "客戶自訂格式09"
        '
        'btnPrint_more_10
        '
        Me.btnPrint_more_10.Name = "btnPrint_more_10"
        Me.btnPrint_more_10.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_10.Text = "客戶自訂格式10"
        '
        'btnPrint_more_11
        '
        Me.btnPrint_more_11.Name = "btnPrint_more_11"
        Me.btnPrint_more_11.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_11.Text = "客戶自訂格式11"
        '
        'btnPrint_more_12
        '
        Me.btnPrint_more_12.Name = "btnPrint_more_12"
        Me.btnPrint_more_12.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_12.Text = "客戶自訂格式12"
        '
        'btnPrint_more_13
        '
        Me.btnPrint_more_13.Name = "btnPrint_more_13"
        Me.btnPrint_more_13.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_13.Text = "客戶自訂格式13"
        '
        'btnPrint_more_99
        '
        Me.btnPrint_more_99.Name = "btnPrint_more_99"
        Me.btnPrint_more_99.Size = New System.Drawing.Size(214, 22)
        Me.btnPrint_more_99.Text = "客戶自訂格式99"
        '
        'btnPrint_general_onlydata
        '
        Me.btnPrint_general_onlydata.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnPrint_general_onlydata.Name = "btnPrint_general_onlydata"
        Me.btnPrint_general_onlydata.Size = New System.Drawing.Size(186, 22)
        Me.btnPrint_general_onlydata.Text = "總帳超欄式(03general無表頭)"
        '
        'btnPrint_X1_onlydata
        '
        Me.btnPrint_X1_onlydata.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnPrint_X1_onlydata.Name = "btnPrint_X1_onlydata"
        Me.btnPrint_X1_onlydata.Size = New System.Drawing.Size(186, 22)
        Me.btnPrint_X1_onlydata.Text = "總帳直式(03general_X1無表頭)"
        '
        'btnExportExcel
        '
        Me.btnExportExcel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExportDirectly, Me.ToolStripSeparator3, Me.btnSetExportFormat, Me.ToolStripSeparator4, Me.btnExportPrintFormat, Me.btnExportPrintFormat1, Me.btnExportPrintFormat2, Me.btnExportPrintFormat3, Me.btnExportPrintFormat4, Me.btnExportPrintFormat5, Me.ToolStripSeparator2, Me.btnExportPrintFormat_X1_0, Me.btnExportPrintFormat_X1_1, Me.btnExportPrintFormat_X1_2, Me.btnExportPrintFormat_X1_3, Me.btnExportPrintFormat_X1_4, Me.btnExportPrintFormat_X1_5})
        Me.btnExportExcel.Font = New System.Drawing.Font("Calibri", 10.0!)
        Me.btnExportExcel.Image = CType(resources.GetObject("btnExportExcel.Image"), System.Drawing.Image)
        Me.btnExportExcel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExportExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportExcel.Name = "btnExportExcel"
        Me.btnExportExcel.Size = New System.Drawing.Size(67, 22)
        Me.btnExportExcel.Text = "匯出"
        '
        'btnExportDirectly
        '
        Me.btnExportDirectly.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnExportDirectly.Name = "btnExportDirectly"
        Me.btnExportDirectly.Size = New System.Drawing.Size(216, 22)
        Me.btnExportDirectly.Text = "直接存檔(檔案格式.xls)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(213, 6)
        '
        'btnSetExportFormat
        '
        Me.btnSetExportFormat.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnSetExportFormat.Name = "btnSetExportFormat"
        Me.btnSetExportFormat.Size = New System.Drawing.Size(216, 22)
        Me.btnSetExportFormat.Text = "設定自訂匯出格式"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(213, 6)
        '
        'btnExportPrintFormat
        '
        Me.btnExportPrintFormat.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnExportPrintFormat.Name = "btnExportPrintFormat"
        Me.btnExportPrintFormat.Size = New System.Drawing.Size(216, 22)
        Me.btnExportPrintFormat.Text = "列印格式(超欄連續式)"
        '
        'btnExportPrintFormat1
        '
        Me.btnExportPrintFormat1.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnExportPrintFormat1.Name = "btnExportPrintFormat1"
        Me.btnExportPrintFormat1.Size = New System.Drawing.Size(216, 22)
        Me.btnExportPrintFormat1.Text = "客戶自訂列印格式01"
        '
        'btnExportPrintFormat2
        '
        Me.btnExportPrintFormat2.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnExportPrintFormat2.Name = "btnExportPrintFormat2"
        Me.btnExportPrintFormat2.Size = New System.Drawing.Size(216, 22)
        Me.btnExportPrintFormat2.Text = "客戶自訂列印格式02"
        '
        'btnExportPrintFormat3
        '
        Me.btnExportPrintFormat3.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnExportPrintFormat3.Name = "btnExportPrintFormat3"
        Me.btnExportPrintFormat3.Size = New System.Drawing.Size(216, 22)
        Me.btnExportPrintFormat3.Text = "客戶自訂列印格式03"
        '
        'btnExportPrintFormat4
        '
        Me.btnExportPrintFormat4.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnExportPrintFormat4.Name = "btnExportPrintFormat4"
        Me.btnExportPrintFormat4.Size = New System.Drawing.Size(216, 22)
        Me.btnExportPrintFormat4.Text = "客戶自訂列印格式04"
        '
        'btnExportPrintFormat5
        '
        Me.btnExportPrintFormat5.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnExportPrintFormat5.Name = "btnExportPrintFormat5"
        Me.btnExportPrintFormat5.Size = New System.Drawing.Size(216, 22)
        Me.btnExportPrintFormat5.Text = "客戶自訂列印格式05"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(213, 6)
        '
        'btnExportPrintFormat_X1_0
        '
        Me.btnExportPrintFormat_X1_0.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnExportPrintFormat_X1_0.Name = "btnExportPrintFormat_X1_0"
        Me.btnExportPrintFormat_X1_0.Size = New System.Drawing.Size(216, 22)
        Me.btnExportPrintFormat_X1_0.Text = "列印格式(直式連續式)X1"
        '
        'btnExportPrintFormat_X1_1
        '
        Me.btnExportPrintFormat_X1_1.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnExportPrintFormat_X1_1.Name = "btnExportPrintFormat_X1_1"
        Me.btnExportPrintFormat_X1_1.Size = New System.Drawing.Size(216, 22)
        Me.btnExportPrintFormat_X1_1.Text = "客戶自訂列印格式(X1)01"
        '
        'btnExportPrintFormat_X1_2
        '
        Me.btnExportPrintFormat_X1_2.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnExportPrintFormat_X1_2.Name = "btnExportPrintFormat_X1_2"
        Me.btnExportPrintFormat_X1_2.Size = New System.Drawing.Size(216, 22)
        Me.btnExportPrintFormat_X1_2.Text = "客戶自訂列印格式(X1)02"
        '
        'btnExportPrintFormat_X1_3
        '
        Me.btnExportPrintFormat_X1_3.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnExportPrintFormat_X1_3.Name = "btnExportPrintFormat_X1_3"
        Me.btnExportPrintFormat_X1_3.Size = New System.Drawing.Size(216, 22)
        Me.btnExportPrintFormat_X1_3.Text = "客戶自訂列印格式(X1)03"
        '
        'btnExportPrintFormat_X1_4
        '
        Me.btnExportPrintFormat_X1_4.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnExportPrintFormat_X1_4.Name = "btnExportPrintFormat_X1_4"
        Me.btnExportPrintFormat_X1_4.Size = New System.Drawing.Size(216, 22)
        Me.btnExportPrintFormat_X1_4.Text = "客戶自訂列印格式(X1)04"
        '
        'btnExportPrintFormat_X1_5
        '
        Me.btnExportPrintFormat_X1_5.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.btnExportPrintFormat_X1_5.Name = "btnExportPrintFormat_X1_5"
        Me.btnExportPrintFormat_X1_5.Size = New System.Drawing.Size(216, 22)
        Me.btnExportPrintFormat_X1_5.Text = "客戶自訂列印格式(X1)05"
        '
        'btnShowVoucher
        '
        Me.btnShowVoucher.Font = New System.Drawing.Font("Calibri", 10.0!)
        Me.btnShowVoucher.Image = CType(resources.GetObject("btnShowVoucher.Image"), System.Drawing.Image)
        Me.btnShowVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnShowVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShowVoucher.Name = "btnShowVoucher"
        Me.btnShowVoucher.Size = New System.Drawing.Size(55, 22)
        Me.btnShowVoucher.Text = "傳票"
        Me.btnShowVoucher.ToolTipText = "Show Voucher"
        '
        'pbProgress
        '
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(100, 22)
        Me.pbProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbProgress.Visible = False
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = "ContextMenuDGV"
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'labelRemark
        '
        Me.labelRemark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelRemark.BackColor = System.Drawing.SystemColors.Control
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(0, 28)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelRemark.Size = New System.Drawing.Size(705, 24)
        Me.labelRemark.TabIndex = 51
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "由於會計結帳或其他操作而變更記錄資料時，按【確定】鈕執行刷新，以免資料錯誤。"
        '
        'tabControlData
        '
        Me.tabControlData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabControlData.Controls.Add(Me.tpMain)
        Me.tabControlData.Controls.Add(Me.tpDetail)
        Me.tabControlData.Location = New System.Drawing.Point(0, 61)
        Me.tabControlData.Name = "tabControlData"
        Me.tabControlData.SelectedIndex = 0
        Me.tabControlData.Size = New System.Drawing.Size(705, 341)
        Me.tabControlData.TabIndex = 52
        '
        'tpMain
        '
        Me.tpMain.Controls.Add(Me.dgvDataList_main)
        Me.tpMain.Location = New System.Drawing.Point(4, 22)
        Me.tpMain.Name = "tpMain"
        Me.tpMain.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMain.Size = New System.Drawing.Size(697, 315)
        Me.tpMain.TabIndex = 0
        Me.tpMain.Text = "明細頁簽"
        Me.tpMain.UseVisualStyleBackColor = True
        '
        'dgvDataList_main
        '
        Me.dgvDataList_main.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDataList_main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDataList_main.Location = New System.Drawing.Point(3, 3)
        Me.dgvDataList_main.Name = "dgvDataList_main"
        Me.dgvDataList_main.RowTemplate.Height = 23
        Me.dgvDataList_main.Size = New System.Drawing.Size(691, 309)
        Me.dgvDataList_main.TabIndex = 50
        '
        'tpDetail
        '
        Me.tpDetail.Controls.Add(Me.dgvDataList_detail)
        Me.tpDetail.Location = New System.Drawing.Point(4, 22)
        Me.tpDetail.Name = "tpDetail"
        Me.tpDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDetail.Size = New System.Drawing.Size(697, 315)
        Me.tpDetail.TabIndex = 1
        Me.tpDetail.Text = "分錄資料"
        Me.tpDetail.UseVisualStyleBackColor = True
        '
        'dgvDataList_detail
        '
        Me.dgvDataList_detail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDataList_detail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDataList_detail.Location = New System.Drawing.Point(3, 3)
        Me.dgvDataList_detail.Name = "dgvDataList_detail"
        Me.dgvDataList_detail.RowTemplate.Height = 23
        Me.dgvDataList_detail.Size = New System.Drawing.Size(691, 309)
        Me.dgvDataList_detail.TabIndex = 54
        '
        'frmGLJournal_query
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(705, 402)
        Me.Controls.Add(Me.tabControlData)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.tsFormToolBar)
        Me.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLJournal_query"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "信用/借貸餘額查詢-每日收支表"
        Me.tsFormToolBar.ResumeLayout(False)
        Me.tsFormToolBar.PerformLayout()
        Me.tabControlData.ResumeLayout(False)
        Me.tpMain.ResumeLayout(False)
        CType(Me.dgvDataList_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDetail.ResumeLayout(False)
        CType(Me.dgvDataList_detail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
