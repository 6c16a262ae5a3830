Partial Class frmGLJournal
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNewVoucher As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEditVoucher As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDeleteVoucher As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPost As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUnPost As System.Windows.Forms.ToolStripButton
    Friend WithEvents labelTitle As System.Windows.Forms.Label
    Friend WithEvents labelExtraInfo As System.Windows.Forms.Label
    Friend WithEvents labelQuantity As System.Windows.Forms.Label
    Friend WithEvents labelPrice As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents dgvVoucherList As KeyNavigationGrid
    Friend WithEvents dgvVoucherContent As KeyNavigationGrid
    Friend WithEvents btnFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelpTip As System.Windows.Forms.ToolStripButton
    Friend WithEvents labelDate As System.Windows.Forms.Label
    Friend WithEvents labelJournalID As System.Windows.Forms.Label
    Friend WithEvents labelRemark As System.Windows.Forms.Label
    Friend WithEvents labelDocAuditor As System.Windows.Forms.Label
    Friend WithEvents labelDocPoster As System.Windows.Forms.Label
    Friend WithEvents labelDocMaker As System.Windows.Forms.Label
    Friend WithEvents labelDepartmentID As System.Windows.Forms.Label
    Friend WithEvents labelCompanyID As System.Windows.Forms.Label
    Friend WithEvents labelShowEnter As System.Windows.Forms.Label
    Friend WithEvents labelExchangeRate As System.Windows.Forms.Label
    Friend WithEvents labelUserDefine2 As System.Windows.Forms.Label
    Friend WithEvents labelUserDefine1 As System.Windows.Forms.Label
    Friend WithEvents labelEmployeeID As System.Windows.Forms.Label
    Friend WithEvents panelExtraInfo As SolleVik.Controls2.ExtraInfoPanel
    Friend WithEvents btnDistributeCashFlow As System.Windows.Forms.Button
    Friend WithEvents dtmDate As System.Windows.Forms.TextBox
    Friend WithEvents strJournalID As System.Windows.Forms.TextBox
    Friend WithEvents strRemark As System.Windows.Forms.TextBox
    Friend WithEvents strDocMaker As System.Windows.Forms.TextBox
    Friend WithEvents strDocAuditor As System.Windows.Forms.TextBox
    Friend WithEvents strDocPoster As System.Windows.Forms.TextBox
    Friend WithEvents dblPrice As SolleVik.Controls2.InputTextBox
    Friend WithEvents dblQuantity As SolleVik.Controls2.InputTextBox
    Friend WithEvents dblShowEnter As SolleVik.Controls2.InputTextBox
    Friend WithEvents dblExchangeRate As SolleVik.Controls2.InputTextBox
End Class
