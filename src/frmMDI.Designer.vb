<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMDI
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMDI))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.btnFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem_OpenDataFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHelpContent = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAboutThisSW = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnReLogin = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolButton_Calculator = New System.Windows.Forms.ToolStripButton()
        Me.ToolButton_NotePad = New System.Windows.Forms.ToolStripButton()
        Me.btnMoreTools = New System.Windows.Forms.ToolStripButton()
        Me.btnNews = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabelLeft = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabelRight = New System.Windows.Forms.ToolStripStatusLabel()
        Me.timerAnimation = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOpenDataFileFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem_NewDataFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem_RepairDataFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem_UpgradeDataFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFile, Me.btnHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(689, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'btnFile
        '
        Me.btnFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem_OpenDataFile, Me.MenuItem_NewDataFile, Me.MenuItem_RepairDataFile, Me.MenuItem_UpgradeDataFile, Me.btnOpenDataFileFolder, Me.Menu_Exit})
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(41, 20)
        Me.btnFile.Text = "File"
        '
        'MenuItem_OpenDataFile
        '
        Me.MenuItem_OpenDataFile.Name = "MenuItem_OpenDataFile"
        Me.MenuItem_OpenDataFile.Size = New System.Drawing.Size(226, 22)
        Me.MenuItem_OpenDataFile.Text = "Open Datafile"
        '
        'MenuItem_NewDataFile
        '
        Me.MenuItem_NewDataFile.Name = "MenuItem_NewDataFile"
        Me.MenuItem_NewDataFile.Size = New System.Drawing.Size(226, 22)
        Me.MenuItem_NewDataFile.Text = "New Datafile"
        '
        'MenuItem_RepairDataFile
        '
        Me.MenuItem_RepairDataFile.Name = "MenuItem_RepairDataFile"
        Me.MenuItem_RepairDataFile.Size = New System.Drawing.Size(226, 22)
        Me.MenuItem_RepairDataFile.Text = "Repair Datafile"
        '
        'MenuItem_UpgradeDataFile
        '
        Me.MenuItem_UpgradeDataFile.Name = "MenuItem_UpgradeDataFile"
        Me.MenuItem_UpgradeDataFile.Size = New System.Drawing.Size(226, 22)
        Me.MenuItem_UpgradeDataFile.Text = "Upgrade Datafile"
        '
        'Menu_Exit
        '
        Me.Menu_Exit.Name = "Menu_Exit"
        Me.Menu_Exit.Size = New System.Drawing.Size(226, 22)
        Me.Menu_Exit.Text = "Exit"
        '
        'btnHelp
        '
        Me.btnHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHelpContent, Me.btnAboutThisSW})
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(41, 20)
        Me.btnHelp.Text = "Help"
        '
        'btnHelpContent
        '
        Me.btnHelpContent.Name = "btnHelpContent"
        Me.btnHelpContent.Size = New System.Drawing.Size(142, 22)
        Me.btnHelpContent.Text = "Help Content"
        '
        'btnAboutThisSW
        '
        Me.btnAboutThisSW.Name = "btnAboutThisSW"
        Me.btnAboutThisSW.Size = New System.Drawing.Size(142, 22)
        Me.btnAboutThisSW.Text = "About"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.btnReLogin, Me.ToolStripSeparator2, Me.ToolButton_Calculator, Me.ToolButton_NotePad, Me.btnMoreTools, Me.btnNews})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(689, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnReLogin
        '
        Me.btnReLogin.Image = CType(resources.GetObject("btnReLogin.Image"), System.Drawing.Image)
        Me.btnReLogin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnReLogin.Name = "btnReLogin"
        Me.btnReLogin.Size = New System.Drawing.Size(61, 22)
        Me.btnReLogin.Text = "ReLogin"
        Me.btnReLogin.ToolTipText = "ReLogin"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolButton_Calculator
        '
        Me.ToolButton_Calculator.Image = CType(resources.GetObject("ToolButton_Calculator.Image"), System.Drawing.Image)
        Me.ToolButton_Calculator.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButton_Calculator.Name = "ToolButton_Calculator"
        Me.ToolButton_Calculator.Size = New System.Drawing.Size(61, 22)
        Me.ToolButton_Calculator.Text = "Cal"
        Me.ToolButton_Calculator.ToolTipText = "Cal"
        '
        'ToolButton_NotePad
        '
        Me.ToolButton_NotePad.Image = CType(resources.GetObject("ToolButton_NotePad.Image"), System.Drawing.Image)
        Me.ToolButton_NotePad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButton_NotePad.Name = "ToolButton_NotePad"
        Me.ToolButton_NotePad.Size = New System.Drawing.Size(61, 22)
        Me.ToolButton_NotePad.Text = "Note"
        '
        'btnMoreTools
        '
        Me.btnMoreTools.Image = CType(resources.GetObject("btnMoreTools.Image"), System.Drawing.Image)
        Me.btnMoreTools.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMoreTools.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
        Me.btnMoreTools.Name = "btnMoreTools"
        Me.btnMoreTools.Size = New System.Drawing.Size(73, 22)
        Me.btnMoreTools.Text = "Browse"
        Me.btnMoreTools.ToolTipText = "Browse"
        '
        'btnNews
        '
        Me.btnNews.Image = CType(resources.GetObject("btnNews.Image"), System.Drawing.Image)
        Me.btnNews.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNews.Name = "btnNews"
        Me.btnNews.Size = New System.Drawing.Size(61, 22)
        Me.btnNews.Text = "News"
        Me.btnNews.ToolTipText = "News"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabelLeft, Me.StatusLabelRight})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 455)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(689, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabelLeft
        '
        Me.StatusLabelLeft.AutoSize = False
        Me.StatusLabelLeft.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.StatusLabelLeft.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StatusLabelLeft.Name = "StatusLabelLeft"
        Me.StatusLabelLeft.Size = New System.Drawing.Size(424, 17)
        Me.StatusLabelLeft.Spring = True
        Me.StatusLabelLeft.Text = "Ready..."
        Me.StatusLabelLeft.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StatusLabelLeft.ToolTipText = "Status"
        '
        'StatusLabelRight
        '
        Me.StatusLabelRight.AutoSize = False
        Me.StatusLabelRight.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusLabelRight.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.StatusLabelRight.Name = "StatusLabelRight"
        Me.StatusLabelRight.Size = New System.Drawing.Size(250, 17)
        Me.StatusLabelRight.Text = "Running Time"
        Me.StatusLabelRight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'timerAnimation
        '
        Me.timerAnimation.Interval = 200
        '
        'btnOpenDataFileFolder
        '
        Me.btnOpenDataFileFolder.Name = "btnOpenDataFileFolder"
        Me.btnOpenDataFileFolder.Size = New System.Drawing.Size(226, 22)
        Me.btnOpenDataFileFolder.Text = "Open Data Folder"
        '
        'frmMDI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(689, 477)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMDI"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SolleVik"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents btnFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_OpenDataFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabelLeft As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabelRight As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolButton_Calculator As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelpContent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAboutThisSW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents timerAnimation As System.Windows.Forms.Timer
    Friend WithEvents ToolButton_NotePad As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnReLogin As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnMoreTools As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNews As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnOpenDataFileFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_NewDataFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_RepairDataFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_UpgradeDataFile As System.Windows.Forms.ToolStripMenuItem
End Class
