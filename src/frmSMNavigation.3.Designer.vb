Partial Class frmSMNavigation
	Inherits System.Windows.Forms.Form

    Friend WithEvents FunctionIcon0607 As System.Windows.Forms.Button
    Friend WithEvents FunctionIcon0107 As System.Windows.Forms.Button
    Friend WithEvents FunctionIcon0405 As System.Windows.Forms.Button
    Friend WithEvents FunctionIcon0507 As System.Windows.Forms.Button
    Friend WithEvents FunctionIcon0608 As System.Windows.Forms.Button
    Friend WithEvents FunctionGroup07 As System.Windows.Forms.Panel
    Friend WithEvents FunctionGroup02 As System.Windows.Forms.Panel
    Friend WithEvents FunctionText0201 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0202 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0203 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0204 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0205 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0206 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0207 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0301 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0101 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0101 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0102 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0102 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0103 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0103 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0106 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0106 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0105 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0105 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0104 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0104 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0302 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0207 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0206 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0205 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0204 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0203 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0202 As System.Windows.Forms.Label
    Friend WithEvents FunctionIcon0201 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FunctionText0303 As System.Windows.Forms.Label
End Class
