<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLJournal_query_exportFormat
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
        Me.nudPageBreakHeight = New System.Windows.Forms.NumericUpDown
        Me.labelPageBreakHeight = New System.Windows.Forms.Label
        Me.nudRecordsInOnePage = New System.Windows.Forms.NumericUpDown
        Me.labelRecordsInOnePage = New System.Windows.Forms.Label
        CType(Me.nudPageBreakHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRecordsInOnePage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nudPageBreakHeight
        '
        Me.nudPageBreakHeight.Location = New System.Drawing.Point(172, 18)
        Me.nudPageBreakHeight.Name = "nudPageBreakHeight"
        Me.nudPageBreakHeight.ReadOnly = True
        Me.nudPageBreakHeight.Size = New System.Drawing.Size(68, 21)
        Me.nudPageBreakHeight.TabIndex = 0
        '
        'labelPageBreakHeight
        '
        Me.labelPageBreakHeight.AutoSize = True
        Me.labelPageBreakHeight.Location = New System.Drawing.Point(22, 23)
        Me.labelPageBreakHeight.Name = "labelPageBreakHeight"
        Me.labelPageBreakHeight.Size = New System.Drawing.Size(95, 12)
        Me.labelPageBreakHeight.TabIndex = 1
        Me.labelPageBreakHeight.Text = "手动分页大小(厘米)"
        '
        'nudRecordsInOnePage
        '
        Me.nudRecordsInOnePage.Location = New System.Drawing.Point(172, 58)
        Me.nudRecordsInOnePage.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudRecordsInOnePage.Name = "nudRecordsInOnePage"
        Me.nudRecordsInOnePage.ReadOnly = True
        Me.nudRecordsInOnePage.Size = New System.Drawing.Size(68, 21)
        Me.nudRecordsInOnePage.TabIndex = 2
        Me.nudRecordsInOnePage.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'labelRecordsInOnePage
        '
        Me.labelRecordsInOnePage.AutoSize = True
        Me.labelRecordsInOnePage.Location = New System.Drawing.Point(21, 61)
        Me.labelRecordsInOnePage.Name = "labelRecordsInOnePage"
        Me.labelRecordsInOnePage.Size = New System.Drawing.Size(119, 12)
        Me.labelRecordsInOnePage.TabIndex = 3
        Me.labelRecordsInOnePage.Text = "每页打印的最少记录数"
        '
        'frmGLJournal_query_setExportFormat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(260, 95)
        Me.Controls.Add(Me.labelRecordsInOnePage)
        Me.Controls.Add(Me.nudRecordsInOnePage)
        Me.Controls.Add(Me.labelPageBreakHeight)
        Me.Controls.Add(Me.nudPageBreakHeight)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmGLJournal_query_setExportFormat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "导出格式设置"
        CType(Me.nudPageBreakHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRecordsInOnePage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents nudPageBreakHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents labelPageBreakHeight As System.Windows.Forms.Label
    Friend WithEvents nudRecordsInOnePage As System.Windows.Forms.NumericUpDown
    Friend WithEvents labelRecordsInOnePage As System.Windows.Forms.Label
End Class
