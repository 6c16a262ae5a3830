Partial Class frmGLJournal
    Inherits System.Windows.Forms.Form

    Friend WithEvents strUserDefine2 As Controls2.InputTextBox
    Friend WithEvents strUserDefine1 As Controls2.InputTextBox
    Friend WithEvents strEmployeeID As Controls2.InputTextBox
    Friend WithEvents strDepartmentID As Controls2.InputTextBox
    Friend WithEvents strCompanyID As Controls2.InputTextBox
    Friend WithEvents labelCurrency As System.Windows.Forms.Label
    Friend WithEvents labelUnit As System.Windows.Forms.Label
    Friend WithEvents btnAudit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUnAudit As System.Windows.Forms.ToolStripButton
    Friend WithEvents fCloseForwardProfit As System.Windows.Forms.CheckBox
    Friend WithEvents strCompanyID_desc As Controls2.InputTextBox
    Friend WithEvents strEmployeeID_desc As Controls2.InputTextBox
    Friend WithEvents labelAttachVoucherNumber As Controls2.InputTextBox
    Friend WithEvents labelSummary As Controls2.InputTextBox
    Friend WithEvents intAttachVoucherNumber As Controls2.InputTextBox
    Friend WithEvents txtDebitSum As Controls2.InputTextBox
    Friend WithEvents txtCreditSum As Controls2.InputTextBox
    Friend WithEvents txtRightBox As Controls2.InputTextBox
    Friend WithEvents btnShowCodeBalance As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDuplicate As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnPrint_general As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_X1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_general_onlydata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_X1_onlydata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbShowNumberLine As System.Windows.Forms.CheckBox
    Friend WithEvents nudRowHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents labelRowHeight As System.Windows.Forms.Label
    Friend WithEvents btnPrint_more As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_01 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_02 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_03 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_04 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_05 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_06 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_07 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_08 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_09 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_99 As System.Windows.Forms.ToolStripMenuItem
End Class
