Partial Class frmUserDefineReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelCalc As Controls2.ExtraInfoPanel
    Friend WithEvents rbResult As System.Windows.Forms.RadioButton
    Friend WithEvents rbFormula As System.Windows.Forms.RadioButton
    Friend WithEvents comboReportPeriod As OutlinedComboBox
    Friend WithEvents txtActiveCell As Controls2.InputTextBox
    Friend WithEvents btnCellFormulaWizard As System.Windows.Forms.Button
    Friend WithEvents txtCellValue As Controls2.InputTextBox
    Friend WithEvents labelReportPeriod As System.Windows.Forms.Label
    Friend WithEvents btnCalculate As System.Windows.Forms.Button
    Friend WithEvents pbProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents Grid1 As FlexCell.Grid
    Friend WithEvents Toolbar1 As ToolBarControl
    Friend WithEvents Toolbar2 As ToolBarControl
    Friend WithEvents cboFontName As FlatComboBox
    Friend WithEvents cboFontSize As FlatComboBox
    Friend WithEvents btnBorder As BorderButton
    Friend WithEvents btnAlign As AlignButton
    Friend WithEvents btnBackColor As ColorButton
    Friend WithEvents btnForeColor As ColorButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFile As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnbtnSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnExportAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnExport_Excel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnExport_CSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnExport_HTML As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnExport_PDF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnPageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnbtnCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnMerge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnMerge_undo As System.Windows.Forms.ToolStripMenuItem
End Class
