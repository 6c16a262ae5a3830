Partial Class frmSMNavigation
    Inherits System.Windows.Forms.Form

    Friend WithEvents timerSetRegisterPayStatus As System.Windows.Forms.Timer
    Friend WithEvents FunctionGroup05 As System.Windows.Forms.Panel
    Friend WithEvents rctMenuBG1 As System.Windows.Forms.Label
    Friend WithEvents rctMenuBG2 As System.Windows.Forms.Label
    Friend WithEvents labelWebLink As System.Windows.Forms.Label
    Friend WithEvents MMT01 As System.Windows.Forms.Label
    Friend WithEvents MMT02 As System.Windows.Forms.Label
    Friend WithEvents MMT03 As System.Windows.Forms.Label
    Friend WithEvents MMT04 As System.Windows.Forms.Label
    Friend WithEvents MMT05 As System.Windows.Forms.Label
    Friend WithEvents MMT06 As System.Windows.Forms.Label
    Friend WithEvents MMT07 As System.Windows.Forms.Label
    Friend WithEvents MMT08 As System.Windows.Forms.Label

    Friend WithEvents MMI01 As System.Windows.Forms.Label
    Friend WithEvents MMI02 As System.Windows.Forms.Label
    Friend WithEvents MMI03 As System.Windows.Forms.Label
    Friend WithEvents MMI04 As System.Windows.Forms.Label
    Friend WithEvents MMI05 As System.Windows.Forms.Label
    Friend WithEvents MMI06 As System.Windows.Forms.Label
    Friend WithEvents MMI07 As System.Windows.Forms.Label
    Friend WithEvents MMI08 As System.Windows.Forms.Label
    Friend WithEvents MMBorder1 As System.Windows.Forms.Label
    Friend WithEvents MMBorder2 As System.Windows.Forms.Label
    Friend WithEvents MMBorder4 As System.Windows.Forms.Label
    Friend WithEvents MMBorder3 As System.Windows.Forms.Label
    Friend WithEvents labelSeperatorLine1 As System.Windows.Forms.Label
    Friend WithEvents labelSeperatorLine2 As System.Windows.Forms.Label
    Friend WithEvents pbSeperatorBar As System.Windows.Forms.PictureBox
    Friend WithEvents FunctionGroup01 As System.Windows.Forms.Panel
    Friend WithEvents FunctionGroup04 As System.Windows.Forms.Panel
    Friend WithEvents FunctionGroup08 As System.Windows.Forms.Panel
    Friend WithEvents FunctionGroup06 As System.Windows.Forms.Panel
    Friend WithEvents FunctionGroup03 As System.Windows.Forms.Panel
    Friend WithEvents FunctionIcon0307 As System.Windows.Forms.Button
    Friend WithEvents FunctionIcon0308 As System.Windows.Forms.Button
End Class
