Partial Class frmGLJournal_edit
    Inherits System.Windows.Forms.Form

    Friend WithEvents dblExchangeRate As Controls2.InputTextBox
    Friend WithEvents strUserDefine2 As Controls2.InputTextBox
    Friend WithEvents strUserDefine1 As Controls2.InputTextBox
    Friend WithEvents strEmployeeID As Controls2.InputTextBox
    Friend WithEvents strDepartmentID As Controls2.InputTextBox
    Friend WithEvents strCompanyID As Controls2.InputTextBox
    Friend WithEvents btnInputCompanyID As System.Windows.Forms.Button
    Friend WithEvents labelUnit As System.Windows.Forms.Label
    Friend WithEvents labelCurrency As System.Windows.Forms.Label
    Friend WithEvents btnInputUserDefine2 As System.Windows.Forms.Button
    Friend WithEvents btnInputUserDefine1 As System.Windows.Forms.Button
    Friend WithEvents btnInputEmployeeID As System.Windows.Forms.Button
    Friend WithEvents btnInputDepartmentID As System.Windows.Forms.Button
    Friend WithEvents btnMoveup As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAccountDetail As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnChangeDC As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAutoBalance As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents fCloseForwardProfit As System.Windows.Forms.CheckBox
    Friend WithEvents strEmployeeID_desc As Controls2.InputTextBox
    Friend WithEvents strCompanyID_desc As Controls2.InputTextBox
    Friend WithEvents txtRightBox As Controls2.InputTextBox
    Friend WithEvents txtCreditSum As Controls2.InputTextBox
    Friend WithEvents txtDebitSum As Controls2.InputTextBox
    Friend WithEvents labelSummary As Controls2.InputTextBox
    Friend WithEvents labelAttachVoucherNumber_footer As Controls2.InputTextBox
    Friend WithEvents labelAttachVoucherNumber_header As System.Windows.Forms.Label
    Friend WithEvents intAttachVoucherNumber_footer As Controls2.InputTextBox
    Friend WithEvents dgvDigest As DataGridView
    Friend WithEvents checkAutoAppendNewDigest As System.Windows.Forms.CheckBox
    Friend WithEvents checkShowDigestSelectList As System.Windows.Forms.CheckBox
    Friend WithEvents btnFindAccountID As System.Windows.Forms.Button
    Friend WithEvents labelError2 As System.Windows.Forms.Label
    Friend WithEvents labelError1 As System.Windows.Forms.Label
    Friend WithEvents labelError4 As System.Windows.Forms.Label
    Friend WithEvents labelError3 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents panelError As System.Windows.Forms.Panel
End Class
