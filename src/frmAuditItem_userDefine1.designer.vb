<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAuditItem_userDefine1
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuditItem_userDefine1))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnNew = New System.Windows.Forms.ToolStripButton
        Me.btnEdit = New System.Windows.Forms.ToolStripButton
        Me.btnDelete = New System.Windows.Forms.ToolStripButton
        Me.btnExportToExcel = New System.Windows.Forms.ToolStripButton
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.dgvDBList = New SolleVik.KeyNavigationGrid
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvDBList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font(StringTable.StringTable.ConfigDescription(251390), 12.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnEdit, Me.btnDelete, Me.btnExportToExcel})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = StringTable.StringTable.ConfigDescription(251398)
        Me.ToolStrip1.Size = New System.Drawing.Size(529, 25)
        Me.ToolStrip1.TabIndex = 6
        Me.ToolStrip1.Text = StringTable.StringTable.ConfigDescription(251422)
        '
        'btnNew
        '
        Me.btnNew.Image = CType(resources.GetObject(StringTable.StringTable.ConfigDescription(251446)), System.Drawing.Image)
        Me.btnNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = StringTable.StringTable.ConfigDescription(251474)
        Me.btnNew.Size = New System.Drawing.Size(60, 22)
        Me.btnNew.Text = StringTable.StringTable.ConfigDescription(251490)
        Me.btnNew.ToolTipText = StringTable.StringTable.ConfigDescription(251498)
        '
        'btnEdit
        '
        Me.btnEdit.Image = CType(resources.GetObject(StringTable.StringTable.ConfigDescription(251506)), System.Drawing.Image)
        Me.btnEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = StringTable.StringTable.ConfigDescription(251536)
        Me.btnEdit.Size = New System.Drawing.Size(60, 22)
        Me.btnEdit.Text = StringTable.StringTable.ConfigDescription(251554)
        Me.btnEdit.ToolTipText = StringTable.StringTable.ConfigDescription(251562)
        '
        'btnDelete
        '
        Me.btnDelete.Image = CType(resources.GetObject(StringTable.StringTable.ConfigDescription(251570)), System.Drawing.Image)
        Me.btnDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = StringTable.StringTable.ConfigDescription(251604)
        Me.btnDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnDelete.Text = StringTable.StringTable.ConfigDescription(251626)
        Me.btnDelete.ToolTipText = StringTable.StringTable.ConfigDescription(251634)
        '
        'btnExportToExcel
        '
        Me.btnExportToExcel.Image = CType(resources.GetObject(StringTable.StringTable.ConfigDescription(251642)), System.Drawing.Image)
        Me.btnExportToExcel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExportToExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportToExcel.Name = StringTable.StringTable.ConfigDescription(251690)
        Me.btnExportToExcel.Size = New System.Drawing.Size(116, 22)
        Me.btnExportToExcel.Text = StringTable.StringTable.ConfigDescription(251726)
        Me.btnExportToExcel.ToolTipText = StringTable.StringTable.ConfigDescription(251746)
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = StringTable.StringTable.ConfigDescription(251766)
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'dgvDBList
        '
        Me.dgvDBList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDBList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDBList.Location = New System.Drawing.Point(0, 25)
        Me.dgvDBList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dgvDBList.Name = StringTable.StringTable.ConfigDescription(251798)
        Me.dgvDBList.RowTemplate.Height = 23
        Me.dgvDBList.Size = New System.Drawing.Size(529, 351)
        Me.dgvDBList.TabIndex = 7
        '
        'frmAuditItem_userDefine1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(529, 376)
        Me.Controls.Add(Me.dgvDBList)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font(StringTable.StringTable.ConfigDescription(251820), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(264, 191)
        Me.Name = StringTable.StringTable.ConfigDescription(251828)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringTable.StringTable.ConfigDescription(251880)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvDBList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExportToExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents dgvDBList As SolleVik.KeyNavigationGrid
End Class
