<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserDefineReport_moreSetting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cboCellBorderColor = New System.Windows.Forms.ComboBox
        Me.cboGridColor = New System.Windows.Forms.ComboBox
        Me.labelCellBorderColor = New System.Windows.Forms.Label
        Me.labelGridColor = New System.Windows.Forms.Label
        Me.labelBackColor = New System.Windows.Forms.Label
        Me.cboBackColor = New System.Windows.Forms.ComboBox
        Me.groupColor = New System.Windows.Forms.GroupBox
        Me.btnSetDefaultColor = New System.Windows.Forms.Button
        Me.groupFreeze = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboFreezeRows = New System.Windows.Forms.NumericUpDown
        Me.cboFreezeColumns = New System.Windows.Forms.NumericUpDown
        Me.labelFreezeColumn = New System.Windows.Forms.Label
        Me.labelFreezeRow = New System.Windows.Forms.Label
        Me.groupColor.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cboFreezeRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboFreezeColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboCellBorderColor
        '
        Me.cboCellBorderColor.BackColor = System.Drawing.SystemColors.Window
        Me.cboCellBorderColor.FormattingEnabled = True
        Me.cboCellBorderColor.Location = New System.Drawing.Point(118, 20)
        Me.cboCellBorderColor.Name = "cboCellBorderColor"
        Me.cboCellBorderColor.Size = New System.Drawing.Size(110, 20)
        Me.cboCellBorderColor.TabIndex = 0
        '
        'cboGridColor
        '
        Me.cboGridColor.FormattingEnabled = True
        Me.cboGridColor.Location = New System.Drawing.Point(118, 46)
        Me.cboGridColor.Name = "cboGridColor"
        Me.cboGridColor.Size = New System.Drawing.Size(110, 20)
        Me.cboGridColor.TabIndex = 1
        '
        'labelCellBorderColor
        '
        Me.labelCellBorderColor.AutoSize = True
        Me.labelCellBorderColor.Location = New System.Drawing.Point(14, 24)
        Me.labelCellBorderColor.Name = "labelCellBorderColor"
        Me.labelCellBorderColor.Size = New System.Drawing.Size(65, 12)
        Me.labelCellBorderColor.TabIndex = 2
        Me.labelCellBorderColor.Text = "边框颜色:"
        '
        'labelGridColor
        '
        Me.labelGridColor.AutoSize = True
        Me.labelGridColor.Location = New System.Drawing.Point(14, 50)
        Me.labelGridColor.Name = "labelGridColor"
        Me.labelGridColor.Size = New System.Drawing.Size(65, 12)
        Me.labelGridColor.TabIndex = 3
        Me.labelGridColor.Text = "网格颜色:"
        '
        'labelBackColor
        '
        Me.labelBackColor.AutoSize = True
        Me.labelBackColor.Location = New System.Drawing.Point(14, 76)
        Me.labelBackColor.Name = "labelBackColor"
        Me.labelBackColor.Size = New System.Drawing.Size(53, 12)
        Me.labelBackColor.TabIndex = 11
        Me.labelBackColor.Text = "背景色:"
        '
        'cboBackColor
        '
        Me.cboBackColor.FormattingEnabled = True
        Me.cboBackColor.Location = New System.Drawing.Point(118, 72)
        Me.cboBackColor.Name = "cboBackColor"
        Me.cboBackColor.Size = New System.Drawing.Size(110, 20)
        Me.cboBackColor.TabIndex = 10
        '
        'groupColor
        '
        Me.groupColor.Controls.Add(Me.btnSetDefaultColor)
        Me.groupColor.Controls.Add(Me.cboCellBorderColor)
        Me.groupColor.Controls.Add(Me.labelBackColor)
        Me.groupColor.Controls.Add(Me.cboGridColor)
        Me.groupColor.Controls.Add(Me.cboBackColor)
        Me.groupColor.Controls.Add(Me.labelCellBorderColor)
        Me.groupColor.Controls.Add(Me.labelGridColor)
        Me.groupColor.Location = New System.Drawing.Point(9, 9)
        Me.groupColor.Name = "groupColor"
        Me.groupColor.Size = New System.Drawing.Size(248, 139)
        Me.groupColor.TabIndex = 12
        Me.groupColor.TabStop = False
        Me.groupColor.Text = "颜色设置"
        '
        'btnSetDefaultColor
        '
        Me.btnSetDefaultColor.Location = New System.Drawing.Point(52, 108)
        Me.btnSetDefaultColor.Name = "btnSetDefaultColor"
        Me.btnSetDefaultColor.Size = New System.Drawing.Size(149, 23)
        Me.btnSetDefaultColor.TabIndex = 12
        Me.btnSetDefaultColor.Text = "设置为Excel默认值"
        Me.btnSetDefaultColor.UseVisualStyleBackColor = True
        '
        'groupFreeze
        '
        Me.groupFreeze.Location = New System.Drawing.Point(9, 176)
        Me.groupFreeze.Name = "groupFreeze"
        Me.groupFreeze.Size = New System.Drawing.Size(247, 82)
        Me.groupFreeze.TabIndex = 13
        Me.groupFreeze.TabStop = False
        Me.groupFreeze.Text = "冻结设置"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.labelFreezeColumn)
        Me.GroupBox1.Controls.Add(Me.labelFreezeRow)
        Me.GroupBox1.Controls.Add(Me.cboFreezeRows)
        Me.GroupBox1.Controls.Add(Me.cboFreezeColumns)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 176)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(247, 82)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "冻结设置"
        '
        'cboFreezeRows
        '
        Me.cboFreezeRows.Location = New System.Drawing.Point(118, 21)
        Me.cboFreezeRows.Name = "cboFreezeRows"
        Me.cboFreezeRows.Size = New System.Drawing.Size(109, 21)
        Me.cboFreezeRows.TabIndex = 8
        '
        'cboFreezeColumns
        '
        Me.cboFreezeColumns.Location = New System.Drawing.Point(118, 48)
        Me.cboFreezeColumns.Name = "cboFreezeColumns"
        Me.cboFreezeColumns.Size = New System.Drawing.Size(109, 21)
        Me.cboFreezeColumns.TabIndex = 9
        '
        'labelFreezeColumn
        '
        Me.labelFreezeColumn.AutoSize = True
        Me.labelFreezeColumn.Location = New System.Drawing.Point(14, 52)
        Me.labelFreezeColumn.Name = "labelFreezeColumn"
        Me.labelFreezeColumn.Size = New System.Drawing.Size(41, 12)
        Me.labelFreezeColumn.TabIndex = 13
        Me.labelFreezeColumn.Text = "前几列"
        '
        'labelFreezeRow
        '
        Me.labelFreezeRow.AutoSize = True
        Me.labelFreezeRow.Location = New System.Drawing.Point(14, 26)
        Me.labelFreezeRow.Name = "labelFreezeRow"
        Me.labelFreezeRow.Size = New System.Drawing.Size(41, 12)
        Me.labelFreezeRow.TabIndex = 12
        Me.labelFreezeRow.Text = "前几行"
        '
        'frmUserDefineReport_moreSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(266, 267)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.groupFreeze)
        Me.Controls.Add(Me.groupColor)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmUserDefineReport_moreSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "多功能设置"
        Me.groupColor.ResumeLayout(False)
        Me.groupColor.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cboFreezeRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboFreezeColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboCellBorderColor As System.Windows.Forms.ComboBox
    Friend WithEvents cboGridColor As System.Windows.Forms.ComboBox
    Friend WithEvents labelCellBorderColor As System.Windows.Forms.Label
    Friend WithEvents labelGridColor As System.Windows.Forms.Label
    Friend WithEvents labelBackColor As System.Windows.Forms.Label
    Friend WithEvents cboBackColor As System.Windows.Forms.ComboBox
    Friend WithEvents groupColor As System.Windows.Forms.GroupBox
    Friend WithEvents btnSetDefaultColor As System.Windows.Forms.Button
    Friend WithEvents groupFreeze As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboFreezeRows As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboFreezeColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents labelFreezeColumn As System.Windows.Forms.Label
    Friend WithEvents labelFreezeRow As System.Windows.Forms.Label
End Class
