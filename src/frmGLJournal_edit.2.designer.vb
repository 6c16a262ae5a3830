Partial Class frmGLJournal_edit
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents labelTitle As System.Windows.Forms.Label
    Friend WithEvents labelJournalID As System.Windows.Forms.Label
    Friend WithEvents strDocMaker As System.Windows.Forms.TextBox
    Friend WithEvents btnDeleteCurrentRow As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvAccountList As System.Windows.Forms.DataGridView
    Friend WithEvents strJournalID As Controls2.InputTextBox
    Friend WithEvents strRemark As Controls2.InputTextBox
    Friend WithEvents btnHelpTip As System.Windows.Forms.ToolStripButton
    Friend WithEvents panelExtraInfo As Controls2.ExtraInfoPanel
    Friend WithEvents dblPrice As Controls2.InputTextBox
    Friend WithEvents dblQuantity As Controls2.InputTextBox
    Friend WithEvents labelUserDefine2 As System.Windows.Forms.Label
    Friend WithEvents labelExtraInfo As System.Windows.Forms.Label
    Friend WithEvents labelUserDefine1 As System.Windows.Forms.Label
    Friend WithEvents labelQuantity As System.Windows.Forms.Label
    Friend WithEvents labelEmployeeID As System.Windows.Forms.Label
    Friend WithEvents labelPrice As System.Windows.Forms.Label
    Friend WithEvents labelDepartmentID As System.Windows.Forms.Label
    Friend WithEvents labelExchangeRate As System.Windows.Forms.Label
    Friend WithEvents labelCompanyID As System.Windows.Forms.Label
    Friend WithEvents labelShowEnter As System.Windows.Forms.Label
    Friend WithEvents dtmDate As Controls2.InputTextBox
    Friend WithEvents labelDate As System.Windows.Forms.Label
    Friend WithEvents labelDocMaker As System.Windows.Forms.Label
    Friend WithEvents labelRemark As System.Windows.Forms.Label
    Friend WithEvents intAttachVoucherNumber_header As OutlinedComboBox
    Friend WithEvents btnInputDate As System.Windows.Forms.Button
    Friend WithEvents dgvVoucherContent As KeyNavigationGrid
    Friend WithEvents dblShowEnter As Controls2.InputTextBox
End Class
