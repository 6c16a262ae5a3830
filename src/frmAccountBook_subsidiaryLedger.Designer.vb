Partial Class frmAccountBook_subsidiaryLedger
    Inherits System.Windows.Forms.Form

    Friend WithEvents dgvDataList As KeyNavigationGrid
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnVoucher As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtPeriod As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelPeriod As FieldLabel
    Friend WithEvents txtCurrency As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelCurrency As FieldLabel
    Friend WithEvents btnExport As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnExportGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportGroupPageBreak As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportDirect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labelTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents dgvCodeList As KeyNavigationGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnPrint_nopagebreak As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_pagebreak As System.Windows.Forms.ToolStripMenuItem
End Class
