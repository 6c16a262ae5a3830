Partial Class frmUserDefineReport
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserDefineReport))
        Me.Grid1 = New FlexCell.Grid
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnFile = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnbtnSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnExportAs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnExport_Excel = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnExport_CSV = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnExport_HTML = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnExport_PDF = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnbtnPageSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.btnEdit = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnbtnCut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnbtnClear = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnClear_content = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnClear_format = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnClear_bkc = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnClear_all = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnbtnMerge = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnMerge_undo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnbtnRow_insert = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnColumn_insert = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnRow_delete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnColumn_delete = New System.Windows.Forms.ToolStripMenuItem
        Me.btnFormat = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnbtnAutoWrap = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnNoAutoWrap = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnbtnPrintable = New System.Windows.Forms.ToolStripMenuItem
        Me.mnbtnUnPrintable = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnbtnNumberRound = New System.Windows.Forms.ToolStripMenuItem
        Me.mncboNumberRound = New System.Windows.Forms.ToolStripComboBox
        Me.mnbtnMoreSetting = New System.Windows.Forms.ToolStripMenuItem
        Me.btnForeColor = New SolleVik.ColorButton
        Me.btnBackColor = New SolleVik.ColorButton
        Me.btnAlign = New SolleVik.AlignButton
        Me.btnBorder = New SolleVik.BorderButton
        Me.cboFontSize = New SolleVik.FlatComboBox
        Me.cboFontName = New SolleVik.FlatComboBox
        Me.Toolbar2 = New SolleVik.ToolBarControl
        Me.Toolbar1 = New SolleVik.ToolBarControl
        Me.panelCalc = New SolleVik.Controls2.ExtraInfoPanel
        Me.txtActiveCell = New SolleVik.Controls2.InputTextBox
        Me.pbProgress = New System.Windows.Forms.ProgressBar
        Me.btnCellFormulaWizard = New System.Windows.Forms.Button
        Me.btnCalculate = New System.Windows.Forms.Button
        Me.txtCellValue = New SolleVik.Controls2.InputTextBox
        Me.comboReportPeriod = New OutlinedComboBox
        Me.labelReportPeriod = New System.Windows.Forms.Label
        Me.rbResult = New System.Windows.Forms.RadioButton
        Me.rbFormula = New System.Windows.Forms.RadioButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.ToolStrip1.SuspendLayout()
        CType(Me.btnForeColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnBackColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAlign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnBorder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboFontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboFontName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Toolbar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Toolbar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelCalc.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grid1
        '
        Me.Grid1.CheckedImage = CType(resources.GetObject("Grid1.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid1.DefaultFont = New System.Drawing.Font("Arial", 9.0!)
        Me.Grid1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Grid1.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Grid1.Location = New System.Drawing.Point(1, 161)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(630, 327)
        Me.Grid1.TabIndex = 12
        Me.Grid1.UncheckedImage = CType(resources.GetObject("Grid1.UncheckedImage"), System.Drawing.Bitmap)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFile, Me.btnEdit, Me.btnFormat})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(634, 25)
        Me.ToolStrip1.TabIndex = 21
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnFile
        '
        Me.btnFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnbtnSave, Me.mnbtnSaveAs, Me.mnbtnExportAs, Me.ToolStripSeparator4, Me.mnbtnPageSetup, Me.mnbtnPreview, Me.mnbtnPrint})
        Me.btnFile.Image = CType(resources.GetObject("btnFile.Image"), System.Drawing.Image)
        Me.btnFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(42, 22)
        Me.btnFile.Text = "Báo cáo"
        '
        'mnbtnSave
        '
        Me.mnbtnSave.Name = "mnbtnSave"
        Me.mnbtnSave.Size = New System.Drawing.Size(118, 22)
        Me.mnbtnSave.Text = "Lưu"
        '
        'mnbtnSaveAs
        '
        Me.mnbtnSaveAs.Name = "mnbtnSaveAs"
        Me.mnbtnSaveAs.Size = New System.Drawing.Size(118, 22)
        Me.mnbtnSaveAs.Text = "Lưu thành"
        '
        'mnbtnExportAs
        '
        Me.mnbtnExportAs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnbtnExport_Excel, Me.mnbtnExport_CSV, Me.mnbtnExport_HTML, Me.mnbtnExport_PDF})
        Me.mnbtnExportAs.Name = "mnbtnExportAs"
        Me.mnbtnExportAs.Size = New System.Drawing.Size(118, 22)
        Me.mnbtnExportAs.Text = "Xuất ra"
        '
        'mnbtnExport_Excel
        '
        Me.mnbtnExport_Excel.Name = "mnbtnExport_Excel"
        Me.mnbtnExport_Excel.Size = New System.Drawing.Size(136, 22)
        Me.mnbtnExport_Excel.Text = "Microsoft Excel"
        '
        'mnbtnExport_CSV
        '
        Me.mnbtnExport_CSV.Name = "mnbtnExport_CSV"
        Me.mnbtnExport_CSV.Size = New System.Drawing.Size(136, 22)
        Me.mnbtnExport_CSV.Text = "Tách bằng dấu phẩy"
        '
        'mnbtnExport_HTML
        '
        Me.mnbtnExport_HTML.Name = "mnbtnExport_HTML"
        Me.mnbtnExport_HTML.Size = New System.Drawing.Size(136, 22)
        Me.mnbtnExport_HTML.Text = "File HTML"
        '
        'mnbtnExport_PDF
        '
        Me.mnbtnExport_PDF.Name = "mnbtnExport_PDF"
        Me.mnbtnExport_PDF.Size = New System.Drawing.Size(136, 22)
        Me.mnbtnExport_PDF.Text = "Acrobat Reader"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(115, 6)
        '
        'mnbtnPageSetup
        '
        Me.mnbtnPageSetup.Name = "mnbtnPageSetup"
        Me.mnbtnPageSetup.Size = New System.Drawing.Size(118, 22)
        Me.mnbtnPageSetup.Text = "Thiết lập..."
        '
        'mnbtnPreview
        '
        Me.mnbtnPreview.Name = "mnbtnPreview"
        Me.mnbtnPreview.Size = New System.Drawing.Size(118, 22)
        Me.mnbtnPreview.Text = "Xem trước"
        '
        'mnbtnPrint
        '
        Me.mnbtnPrint.Name = "mnbtnPrint"
        Me.mnbtnPrint.Size = New System.Drawing.Size(118, 22)
        Me.mnbtnPrint.Text = "In"
        Me.mnbtnPrint.Visible = False
        '
        'btnEdit
        '
        Me.btnEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnbtnCut, Me.mnbtnCopy, Me.mnbtnPaste, Me.ToolStripSeparator5, Me.mnbtnClear, Me.ToolStripSeparator2, Me.mnbtnMerge, Me.mnbtnMerge_undo, Me.ToolStripSeparator3, Me.mnbtnRow_insert, Me.mnbtnColumn_insert, Me.mnbtnRow_delete, Me.mnbtnColumn_delete})
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(42, 22)
        Me.btnEdit.Text = "Soạn thảo"
        '
        'mnbtnCut
        '
        Me.mnbtnCut.Name = "mnbtnCut"
        Me.mnbtnCut.Size = New System.Drawing.Size(154, 22)
        Me.mnbtnCut.Text = "Cắt"
        '
        'mnbtnCopy
        '
        Me.mnbtnCopy.Name = "mnbtnCopy"
        Me.mnbtnCopy.Size = New System.Drawing.Size(154, 22)
        Me.mnbtnCopy.Text = "Sao chép"
        '
        'mnbtnPaste
        '
        Me.mnbtnPaste.Name = "mnbtnPaste"
        Me.mnbtnPaste.Size = New System.Drawing.Size(154, 22)
        Me.mnbtnPaste.Text = "Dán thêm"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(151, 6)
        '
        'mnbtnClear
        '
        Me.mnbtnClear.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnbtnClear_content, Me.mnbtnClear_format, Me.mnbtnClear_bkc, Me.mnbtnClear_all})
        Me.mnbtnClear.Name = "mnbtnClear"
        Me.mnbtnClear.Size = New System.Drawing.Size(154, 22)
        Me.mnbtnClear.Text = "Xóa bỏ"
        '
        'mnbtnClear_content
        '
        Me.mnbtnClear_content.Name = "mnbtnClear_content"
        Me.mnbtnClear_content.Size = New System.Drawing.Size(106, 22)
        Me.mnbtnClear_content.Text = "Nội dung"
        '
        'mnbtnClear_format
        '
        Me.mnbtnClear_format.Name = "mnbtnClear_format"
        Me.mnbtnClear_format.Size = New System.Drawing.Size(106, 22)
        Me.mnbtnClear_format.Text = "Định dạng"
        '
        'mnbtnClear_bkc
        '
        Me.mnbtnClear_bkc.Name = "mnbtnClear_bkc"
        Me.mnbtnClear_bkc.Size = New System.Drawing.Size(106, 22)
        Me.mnbtnClear_bkc.Text = "Nền nhạt"
        '
        'mnbtnClear_all
        '
        Me.mnbtnClear_all.Name = "mnbtnClear_all"
        Me.mnbtnClear_all.Size = New System.Drawing.Size(106, 22)
        Me.mnbtnClear_all.Text = "Tất cả "
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(151, 6)
        '
        'mnbtnMerge
        '
        Me.mnbtnMerge.Name = "mnbtnMerge"
        Me.mnbtnMerge.Size = New System.Drawing.Size(154, 22)
        Me.mnbtnMerge.Text = "Kết hợp ô"
        '
        'mnbtnMerge_undo
        '
        Me.mnbtnMerge_undo.Name = "mnbtnMerge_undo"
        Me.mnbtnMerge_undo.Size = New System.Drawing.Size(154, 22)
        Me.mnbtnMerge_undo.Text = "Hủy kết hợp ô"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(151, 6)
        '
        'mnbtnRow_insert
        '
        Me.mnbtnRow_insert.Name = "mnbtnRow_insert"
        Me.mnbtnRow_insert.Size = New System.Drawing.Size(154, 22)
        Me.mnbtnRow_insert.Text = "Thêm dòng"
        '
        'mnbtnColumn_insert
        '
        Me.mnbtnColumn_insert.Name = "mnbtnColumn_insert"
        Me.mnbtnColumn_insert.Size = New System.Drawing.Size(154, 22)
        Me.mnbtnColumn_insert.Text = "Thêm cột"
        '
        'mnbtnRow_delete
        '
        Me.mnbtnRow_delete.Name = "mnbtnRow_delete"
        Me.mnbtnRow_delete.Size = New System.Drawing.Size(154, 22)
        Me.mnbtnRow_delete.Text = "Xóa dòng"
        '
        'mnbtnColumn_delete
        '
        Me.mnbtnColumn_delete.Name = "mnbtnColumn_delete"
        Me.mnbtnColumn_delete.Size = New System.Drawing.Size(154, 22)
        Me.mnbtnColumn_delete.Text = "Xóa cột"
        '
        'btnFormat
        '
        Me.btnFormat.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnbtnAutoWrap, Me.mnbtnNoAutoWrap, Me.ToolStripSeparator1, Me.mnbtnPrintable, Me.mnbtnUnPrintable, Me.ToolStripMenuItem1, Me.mnbtnNumberRound, Me.mnbtnMoreSetting})
        Me.btnFormat.Image = CType(resources.GetObject("btnFormat.Image"), System.Drawing.Image)
        Me.btnFormat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFormat.Name = "btnFormat"
        Me.btnFormat.Size = New System.Drawing.Size(42, 22)
        Me.btnFormat.Text = "Định dạng"
        '
        'mnbtnAutoWrap
        '
        Me.mnbtnAutoWrap.Name = "mnbtnAutoWrap"
        Me.mnbtnAutoWrap.Size = New System.Drawing.Size(154, 22)
        Me.mnbtnAutoWrap.Text = "Tự động ngắt dòng"
        '
        'mnbtnNoAutoWrap
        '
        Me.mnbtnNoAutoWrap.Name = "mnbtnNoAutoWrap"
        Me.mnbtnNoAutoWrap.Size = New System.Drawing.Size(154, 22)
        Me.mnbtnNoAutoWrap.Text = "Không ngắt dòng"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(151, 6)
        '
        'mnbtnPrintable
        '
        Me.mnbtnPrintable.Name = "mnbtnPrintable"
        Me.mnbtnPrintable.Size = New System.Drawing.Size(154, 22)
        Me.mnbtnPrintable.Text = "Vùng in ấn"
        '
        'mnbtnUnPrintable
        '
        Me.mnbtnUnPrintable.Name = "mnbtnUnPrintable"
        Me.mnbtnUnPrintable.Size = New System.Drawing.Size(154, 22)
        Me.mnbtnUnPrintable.Text = "Vùng không in ấn"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(151, 6)
        '
        'mnbtnNumberRound
        '
        Me.mnbtnNumberRound.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mncboNumberRound})
        Me.mnbtnNumberRound.Name = "mnbtnNumberRound"
        Me.mnbtnNumberRound.Size = New System.Drawing.Size(154, 22)
        Me.mnbtnNumberRound.Text = "Số leo rào"
        '
        'mncboNumberRound
        '
        Me.mncboNumberRound.DropDownHeight = 121
        Me.mncboNumberRound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mncboNumberRound.DropDownWidth = 100
        Me.mncboNumberRound.IntegralHeight = False
        Me.mncboNumberRound.Items.AddRange(New Object() {"None", "1000", "100", "10", "1", "0.1"})
        Me.mncboNumberRound.Name = "mncboNumberRound"
        Me.mncboNumberRound.Size = New System.Drawing.Size(121, 20)
        '
        'mnbtnMoreSetting
        '
        Me.mnbtnMoreSetting.Name = "mnbtnMoreSetting"
        Me.mnbtnMoreSetting.Size = New System.Drawing.Size(154, 22)
        Me.mnbtnMoreSetting.Text = "Thêm thiêt đặt..."
        '
        'btnForeColor
        '
        Me.btnForeColor.ButtonType = SolleVik.ColorButton.ColorButtonType.forecolorButton
        Me.btnForeColor.Location = New System.Drawing.Point(461, 131)
        Me.btnForeColor.Name = "btnForeColor"
        Me.btnForeColor.Size = New System.Drawing.Size(35, 22)
        Me.btnForeColor.TabIndex = 20
        Me.btnForeColor.TabStop = False
        Me.btnForeColor.Value = 0
        '
        'btnBackColor
        '
        Me.btnBackColor.ButtonType = SolleVik.ColorButton.ColorButtonType.backcolorButton
        Me.btnBackColor.Location = New System.Drawing.Point(420, 131)
        Me.btnBackColor.Name = "btnBackColor"
        Me.btnBackColor.Size = New System.Drawing.Size(35, 22)
        Me.btnBackColor.TabIndex = 19
        Me.btnBackColor.TabStop = False
        Me.btnBackColor.Value = 0
        '
        'btnAlign
        '
        Me.btnAlign.Location = New System.Drawing.Point(379, 131)
        Me.btnAlign.Name = "btnAlign"
        Me.btnAlign.Size = New System.Drawing.Size(35, 22)
        Me.btnAlign.TabIndex = 18
        Me.btnAlign.TabStop = False
        '
        'btnBorder
        '
        Me.btnBorder.Location = New System.Drawing.Point(338, 131)
        Me.btnBorder.Name = "btnBorder"
        Me.btnBorder.Size = New System.Drawing.Size(35, 22)
        Me.btnBorder.TabIndex = 17
        Me.btnBorder.TabStop = False
        '
        'cboFontSize
        '
        Me.cboFontSize.Location = New System.Drawing.Point(164, 132)
        Me.cboFontSize.Name = "cboFontSize"
        Me.cboFontSize.Size = New System.Drawing.Size(50, 21)
        Me.cboFontSize.TabIndex = 16
        Me.cboFontSize.TabStop = False
        Me.cboFontSize.Text = Nothing
        '
        'cboFontName
        '
        Me.cboFontName.Location = New System.Drawing.Point(6, 132)
        Me.cboFontName.Name = "cboFontName"
        Me.cboFontName.Size = New System.Drawing.Size(152, 21)
        Me.cboFontName.TabIndex = 15
        Me.cboFontName.TabStop = False
        Me.cboFontName.Text = Nothing
        '
        'Toolbar2
        '
        Me.Toolbar2.Location = New System.Drawing.Point(1, 129)
        Me.Toolbar2.Name = "Toolbar2"
        Me.Toolbar2.Size = New System.Drawing.Size(517, 26)
        Me.Toolbar2.TabIndex = 14
        Me.Toolbar2.TabStop = False
        '
        'Toolbar1
        '
        Me.Toolbar1.Location = New System.Drawing.Point(1, 105)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(514, 23)
        Me.Toolbar1.TabIndex = 13
        Me.Toolbar1.TabStop = False
        '
        'panelCalc
        '
        Me.panelCalc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelCalc.BackColor = System.Drawing.SystemColors.Control
        Me.panelCalc.Controls.Add(Me.txtActiveCell)
        Me.panelCalc.Controls.Add(Me.pbProgress)
        Me.panelCalc.Controls.Add(Me.btnCellFormulaWizard)
        Me.panelCalc.Controls.Add(Me.btnCalculate)
        Me.panelCalc.Controls.Add(Me.txtCellValue)
        Me.panelCalc.Controls.Add(Me.comboReportPeriod)
        Me.panelCalc.Controls.Add(Me.labelReportPeriod)
        Me.panelCalc.Controls.Add(Me.rbResult)
        Me.panelCalc.Controls.Add(Me.rbFormula)
        Me.panelCalc.Location = New System.Drawing.Point(0, 27)
        Me.panelCalc.Name = "panelCalc"
        Me.panelCalc.Size = New System.Drawing.Size(634, 72)
        Me.panelCalc.TabIndex = 2
        '
        'txtActiveCell
        '
        Me.txtActiveCell.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtActiveCell.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtActiveCell.Location = New System.Drawing.Point(8, 41)
        Me.txtActiveCell.Multiline = True
        Me.txtActiveCell.Name = "txtActiveCell"
        Me.txtActiveCell.ReadOnly = True
        Me.txtActiveCell.Size = New System.Drawing.Size(68, 26)
        Me.txtActiveCell.TabIndex = 6
        Me.txtActiveCell.TabStop = False
        Me.txtActiveCell.Text = "A1"
        Me.txtActiveCell.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtActiveCell.WordWrap = False
        '
        'pbProgress
        '
        Me.pbProgress.Location = New System.Drawing.Point(295, 13)
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(135, 17)
        Me.pbProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbProgress.TabIndex = 9
        Me.pbProgress.Visible = False
        '
        'btnCellFormulaWizard
        '
        Me.btnCellFormulaWizard.FlatAppearance.BorderSize = 0
        Me.btnCellFormulaWizard.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCellFormulaWizard.Location = New System.Drawing.Point(78, 40)
        Me.btnCellFormulaWizard.Name = "btnCellFormulaWizard"
        Me.btnCellFormulaWizard.Size = New System.Drawing.Size(28, 28)
        Me.btnCellFormulaWizard.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btnCellFormulaWizard, "Thuật sĩ công thức")
        Me.btnCellFormulaWizard.UseVisualStyleBackColor = True
        '
        'btnCalculate
        '
        Me.btnCalculate.FlatAppearance.BorderSize = 0
        Me.btnCalculate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCalculate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCalculate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCalculate.Location = New System.Drawing.Point(214, 4)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(74, 34)
        Me.btnCalculate.TabIndex = 8
        Me.btnCalculate.Text = "Tính"
        Me.btnCalculate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCalculate, "Thực hiện tính toán lại báo cáo")
        Me.btnCalculate.UseVisualStyleBackColor = True
        '
        'txtCellValue
        '
        Me.txtCellValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCellValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCellValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCellValue.Location = New System.Drawing.Point(108, 41)
        Me.txtCellValue.MaxLength = 250
        Me.txtCellValue.Multiline = True
        Me.txtCellValue.Name = "txtCellValue"
        Me.txtCellValue.Size = New System.Drawing.Size(513, 26)
        Me.txtCellValue.TabIndex = 1
        Me.txtCellValue.WordWrap = False
        '
        'comboReportPeriod
        '
        Me.comboReportPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboReportPeriod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboReportPeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboReportPeriod.FormattingEnabled = True
        Me.comboReportPeriod.Location = New System.Drawing.Point(108, 10)
        Me.comboReportPeriod.Name = "comboReportPeriod"
        Me.comboReportPeriod.Size = New System.Drawing.Size(104, 21)
        Me.comboReportPeriod.TabIndex = 5
        '
        'labelReportPeriod
        '
        Me.labelReportPeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelReportPeriod.Location = New System.Drawing.Point(9, 15)
        Me.labelReportPeriod.Name = "labelReportPeriod"
        Me.labelReportPeriod.Size = New System.Drawing.Size(99, 14)
        Me.labelReportPeriod.TabIndex = 2
        Me.labelReportPeriod.Text = "Kỳ báo cáo :"
        '
        'rbResult
        '
        Me.rbResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbResult.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbResult.Enabled = False
        Me.rbResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.rbResult.Location = New System.Drawing.Point(554, 10)
        Me.rbResult.Name = "rbResult"
        Me.rbResult.Size = New System.Drawing.Size(67, 22)
        Me.rbResult.TabIndex = 1
        Me.rbResult.Text = "Kết quả"
        Me.rbResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.rbResult, "Kết quả tính toán")
        Me.rbResult.UseVisualStyleBackColor = True
        '
        'rbFormula
        '
        Me.rbFormula.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbFormula.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbFormula.Checked = True
        Me.rbFormula.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.rbFormula.Location = New System.Drawing.Point(474, 10)
        Me.rbFormula.Name = "rbFormula"
        Me.rbFormula.Size = New System.Drawing.Size(69, 22)
        Me.rbFormula.TabIndex = 0
        Me.rbFormula.TabStop = True
        Me.rbFormula.Text = "Công thức"
        Me.rbFormula.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.rbFormula, "Công thức tính trong ô")
        Me.rbFormula.UseVisualStyleBackColor = True
        '
        'frmUserDefineReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 489)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.btnForeColor)
        Me.Controls.Add(Me.btnBackColor)
        Me.Controls.Add(Me.btnAlign)
        Me.Controls.Add(Me.btnBorder)
        Me.Controls.Add(Me.cboFontSize)
        Me.Controls.Add(Me.cboFontName)
        Me.Controls.Add(Me.Toolbar2)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.panelCalc)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmUserDefineReport"
        Me.Text = "Báo cáo tùy ý"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.btnForeColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnBackColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAlign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnBorder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboFontName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Toolbar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Toolbar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelCalc.ResumeLayout(False)
        Me.panelCalc.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
