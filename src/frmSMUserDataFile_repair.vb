<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSMUserDataFile_repair
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _componentContainer As System.ComponentModel.IContainer

#Region "变量"

    ''' <summary>
    ''' Holds two characters, an apostrophe and a double quote; the doubled quote inside the literal
    ''' is how VB writes one double quote.
    ''' </summary>
    Private Const _quoteCharacters As String = "'"""

#End Region

    ''' <summary>
    ''' InitializeComponent must run first; until then every control field below is Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are touched only when disposing is True, not from the finalizer;
            ' the container stays Nothing unless components were added.
            If disposing AndAlso _componentContainer IsNot Nothing Then
                ' Disposes only the components registered in the container; child controls in the
                ' Controls collection are released by the base form's Dispose instead.
                _componentContainer.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form still releases its window handle even if disposing
            ' the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.labelOldVersionFile = New System.Windows.Forms.Label
        Me.btnSelectOldFile = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabFileInfo = New System.Windows.Forms.TabPage
        Me.labelNewVersionFile = New System.Windows.Forms.Label
        Me.btnSelectNewFile = New System.Windows.Forms.Button
        Me.labelOK = New System.Windows.Forms.Label
        Me.labelExit = New System.Windows.Forms.Label
        Me.labelRemark = New System.Windows.Forms.RichTextBox
        Me.labelFreeRepair = New System.Windows.Forms.Label
        Me.txtNewDataFile = New SolleVik.Controls2.InputTextBox
        Me.txtOldDataFile = New SolleVik.Controls2.InputTextBox
        Me.TabControl1.SuspendLayout()
        Me.tabFileInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExit.Location = New System.Drawing.Point(212, 242)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(50, 40)
        Me.btnExit.TabIndex = 1
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(156, 242)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 0
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'labelOldVersionFile
        '
        Me.labelOldVersionFile.AutoSize = True
        Me.labelOldVersionFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOldVersionFile.Location = New System.Drawing.Point(6, 9)
        Me.labelOldVersionFile.Name = "labelOldVersionFile"
        Me.labelOldVersionFile.Size = New System.Drawing.Size(77, 12)
        Me.labelOldVersionFile.TabIndex = 7
        Me.labelOldVersionFile.Text = "源数据文件:"
        '
        'btnSelectOldFile
        '
        Me.btnSelectOldFile.Location = New System.Drawing.Point(371, 24)
        Me.btnSelectOldFile.Name = "btnSelectOldFile"
        Me.btnSelectOldFile.Size = New System.Drawing.Size(21, 20)
        Me.btnSelectOldFile.TabIndex = 0
        Me.btnSelectOldFile.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabFileInfo)
        Me.TabControl1.Location = New System.Drawing.Point(3, 70)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(406, 157)
        Me.TabControl1.TabIndex = 14
        '
        'tabFileInfo
        '
        Me.tabFileInfo.Controls.Add(Me.labelNewVersionFile)
        Me.tabFileInfo.Controls.Add(Me.btnSelectNewFile)
        Me.tabFileInfo.Controls.Add(Me.txtNewDataFile)
        Me.tabFileInfo.Controls.Add(Me.labelOldVersionFile)
        Me.tabFileInfo.Controls.Add(Me.btnSelectOldFile)
        Me.tabFileInfo.Controls.Add(Me.txtOldDataFile)
        Me.tabFileInfo.Location = New System.Drawing.Point(4, 22)
        Me.tabFileInfo.Name = "tabFileInfo"
        Me.tabFileInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFileInfo.Size = New System.Drawing.Size(398, 131)
        Me.tabFileInfo.TabIndex = 0
        Me.tabFileInfo.Text = "数据文件设置"
        Me.tabFileInfo.UseVisualStyleBackColor = True
        '
        'labelNewVersionFile
        '
        Me.labelNewVersionFile.AutoSize = True
        Me.labelNewVersionFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelNewVersionFile.Location = New System.Drawing.Point(6, 72)
        Me.labelNewVersionFile.Name = "labelNewVersionFile"
        Me.labelNewVersionFile.Size = New System.Drawing.Size(77, 12)
        Me.labelNewVersionFile.TabIndex = 14
        Me.labelNewVersionFile.Text = "目标文件名:"
        '
        'btnSelectNewFile
        '
        Me.btnSelectNewFile.Location = New System.Drawing.Point(371, 87)
        Me.btnSelectNewFile.Name = "btnSelectNewFile"
        Me.btnSelectNewFile.Size = New System.Drawing.Size(21, 20)
        Me.btnSelectNewFile.TabIndex = 13
        Me.btnSelectNewFile.UseVisualStyleBackColor = True
        '
        'labelOK
        '
        Me.labelOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(156, 285)
        Me.labelOK.Name = "labelOK"
        Me.labelOK.Size = New System.Drawing.Size(50, 12)
        Me.labelOK.TabIndex = 15
        Me.labelOK.Text = "确定"
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelExit
        '
        Me.labelExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelExit.Location = New System.Drawing.Point(212, 285)
        Me.labelExit.Name = "labelExit"
        Me.labelExit.Size = New System.Drawing.Size(50, 12)
        Me.labelExit.TabIndex = 16
        Me.labelExit.Text = "退出"
        Me.labelExit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelRemark
        '
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Location = New System.Drawing.Point(5, 4)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.Size = New System.Drawing.Size(400, 57)
        Me.labelRemark.TabIndex = 17
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "        软件包含数据文件修复功能。若您无法正常登录或无法正常运行，"& _
            "则可能数据库数据发生意外。建议您使用本功能重新生成一个新的数据文件。你的数据仍然"& _
            "可以保存！"
        '
        'labelFreeRepair
        '
        Me.labelFreeRepair.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.labelFreeRepair.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFreeRepair.ForeColor = System.Drawing.Color.Blue
        Me.labelFreeRepair.Location = New System.Drawing.Point(0, 316)
        Me.labelFreeRepair.Name = "labelFreeRepair"
        Me.labelFreeRepair.Size = New System.Drawing.Size(411, 51)
        Me.labelFreeRepair.TabIndex = 19
        Me.labelFreeRepair.Text = "注意：易财专家的数据文件修复是免费服务" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            但使用前请备份好您的" & _
            "数据文件！"
        Me.labelFreeRepair.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtNewDataFile
        '
        Me.txtNewDataFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewDataFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtNewDataFile.Location = New System.Drawing.Point(9, 87)
        Me.txtNewDataFile.Multiline = True
        Me.txtNewDataFile.Name = "txtNewDataFile"
        Me.txtNewDataFile.ReadOnly = True
        Me.txtNewDataFile.Size = New System.Drawing.Size(356, 37)
        Me.txtNewDataFile.TabIndex = 15
        Me.txtNewDataFile.TabStop = False
        '
        'txtOldDataFile
        '
        Me.txtOldDataFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOldDataFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtOldDataFile.Location = New System.Drawing.Point(9, 24)
        Me.txtOldDataFile.Multiline = True
        Me.txtOldDataFile.Name = "txtOldDataFile"
        Me.txtOldDataFile.ReadOnly = True
        Me.txtOldDataFile.Size = New System.Drawing.Size(356, 37)
        Me.txtOldDataFile.TabIndex = 12
        Me.txtOldDataFile.TabStop = False
        '
        'frmSMUserDataFile_repair
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(411, 367)
        Me.Controls.Add(Me.labelFreeRepair)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.labelExit)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMUserDataFile_repair"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "数据文件修复"
        Me.TabControl1.ResumeLayout(False)
        Me.tabFileInfo.ResumeLayout(False)
        Me.tabFileInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these controls.
    ''' </summary>
    Friend WithEvents btnExit As System.Windows.Forms.Button
    ''' <summary>
    ''' Unlike btnExit, which has DialogResult Cancel and is the form's CancelButton so Esc closes a
    ''' dialog, btnOK sets no DialogResult, so clicking it does not close the form by itself.
    ''' </summary>
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents labelOldVersionFile As System.Windows.Forms.Label
    Friend WithEvents btnSelectOldFile As System.Windows.Forms.Button
    ''' <summary>
    ''' Read-only with no tab stop, so the path is set by code rather than typed; txtNewDataFile is
    ''' set up the same way.
    ''' </summary>
    Friend WithEvents txtOldDataFile As SolleVik.Controls2.InputTextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabFileInfo As System.Windows.Forms.TabPage
    ''' <summary>
    ''' labelExit and labelOK sit under the 50-pixel buttons with matching left edges and
    ''' bottom-left anchors, serving as captions because the buttons have no text.
    ''' </summary>
    Friend WithEvents labelExit As System.Windows.Forms.Label
    Friend WithEvents labelOK As System.Windows.Forms.Label
    Friend WithEvents labelNewVersionFile As System.Windows.Forms.Label
    Friend WithEvents btnSelectNewFile As System.Windows.Forms.Button
    Friend WithEvents txtNewDataFile As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents labelFreeRepair As System.Windows.Forms.Label
End Class
