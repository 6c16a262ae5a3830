Partial Class frmUserDefineReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnbtnRow_insert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnColumn_insert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnRow_delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnColumn_delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFormat As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnbtnAutoWrap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnNoAutoWrap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnPrintable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnUnPrintable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnClear_content As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnClear_format As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnClear_bkc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnClear_all As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnbtnNumberRound As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mncboNumberRound As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents mnbtnSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbtnMoreSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
