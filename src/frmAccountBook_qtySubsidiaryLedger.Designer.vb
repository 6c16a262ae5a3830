Partial Class frmAccountBook_qtySubsidiaryLedger
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtPeriod As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelPeriod As SolleVik.FieldLabel
    Friend WithEvents btnExport As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnExportGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportGroupPageBreak As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportDirect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labelTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents dgvCodeList As SolleVik.KeyNavigationGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnPrint_nopagebreak As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_pagebreak As System.Windows.Forms.ToolStripMenuItem

End Class
