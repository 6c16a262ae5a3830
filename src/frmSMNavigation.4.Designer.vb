Partial Class frmSMNavigation
    Inherits System.Windows.Forms.Form

    Friend WithEvents FunctionText0306 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0305 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0304 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0306 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0305 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0304 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0303 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0302 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0301 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0404 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0404 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0403 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0403 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0402 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0402 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0401 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0401 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0505 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0505 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0504 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0504 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0503 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0503 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0502 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0502 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0501 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0501 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0606 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0606 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0605 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0605 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0604 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0604 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0603 As System.Windows.Forms.Label
End Class
