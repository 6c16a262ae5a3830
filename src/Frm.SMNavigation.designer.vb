Partial Class frmSMNavigation
    Inherits System.Windows.Forms.Form


    Friend WithEvents FunctionText0603 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0602 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0602 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0601 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0601 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0705 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0705 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0704 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0704 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0701 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0701 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0703 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0703 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0702 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0702 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0807 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0806 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0805 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0804 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0803 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0802 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0801 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0807 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0806 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0805 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0804 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0803 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0802 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0801 As System.Windows.Forms.Label
    Friend WithEvents labelReadReportData As System.Windows.Forms.Label
    Friend WithEvents btnHelpFile As System.Windows.Forms.Button
    Friend WithEvents btnFAQ As System.Windows.Forms.Button
    Friend WithEvents btnContactUs As System.Windows.Forms.Button
    Friend WithEvents labelHelpFile As System.Windows.Forms.Label
    Friend WithEvents labelFAQ As System.Windows.Forms.Label
End Class
