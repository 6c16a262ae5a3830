<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVendor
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVendor))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnExportToExcel = New System.Windows.Forms.ToolStripButton()
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.dgvDBList = New SolleVik.KeyNavigationGrid()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvDBList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font(StringTable.StringTable.GetString(701640), 12.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnEdit, Me.btnDelete, Me.btnExportToExcel})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = StringTable.StringTable.GetString(701648)
        Me.ToolStrip1.Size = New System.Drawing.Size(529, 25)
        Me.ToolStrip1.TabIndex = 6
        Me.ToolStrip1.Text = StringTable.StringTable.GetString(701672)
        '
        'btnNew
        '
        Me.btnNew.Image = CType(resources.GetObject(StringTable.StringTable.GetString(701696)), System.Drawing.Image)
        Me.btnNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = StringTable.StringTable.GetString(701724)
        Me.btnNew.Size = New System.Drawing.Size(60, 22)
        Me.btnNew.Text = StringTable.StringTable.GetString(701740)
        Me.btnNew.ToolTipText = StringTable.StringTable.GetString(701748)
        '
        'btnEdit
        '
        Me.btnEdit.Image = CType(resources.GetObject(StringTable.StringTable.GetString(701756)), System.Drawing.Image)
        Me.btnEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = StringTable.StringTable.GetString(701786)
        Me.btnEdit.Size = New System.Drawing.Size(60, 22)
        Me.btnEdit.Text = StringTable.StringTable.GetString(701804)
        Me.btnEdit.ToolTipText = StringTable.StringTable.GetString(701812)
        '
        'btnDelete
        '
        Me.btnDelete.Image = CType(resources.GetObject(StringTable.StringTable.GetString(701820)), System.Drawing.Image)
        Me.btnDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = StringTable.StringTable.GetString(701854)
        Me.btnDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnDelete.Text = StringTable.StringTable.GetString(701876)
        Me.btnDelete.ToolTipText = StringTable.StringTable.GetString(701884)
        '
        'btnExportToExcel
        '
        Me.btnExportToExcel.Image = CType(resources.GetObject(StringTable.StringTable.GetString(701892)), System.Drawing.Image)
        Me.btnExportToExcel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExportToExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportToExcel.Name = StringTable.StringTable.GetString(701940)
        Me.btnExportToExcel.Size = New System.Drawing.Size(116, 22)
        Me.btnExportToExcel.Text = StringTable.StringTable.GetString(701976)
        Me.btnExportToExcel.ToolTipText = StringTable.StringTable.GetString(701996)
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = StringTable.StringTable.GetString(702016)
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'dgvDBList
        '
        Me.dgvDBList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDBList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDBList.Location = New System.Drawing.Point(0, 25)
        Me.dgvDBList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dgvDBList.Name = StringTable.StringTable.GetString(702048)
        Me.dgvDBList.RowTemplate.Height = 23
        Me.dgvDBList.Size = New System.Drawing.Size(529, 351)
        Me.dgvDBList.TabIndex = 7
        '
        'frmVendor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(529, 376)
        Me.Controls.Add(Me.dgvDBList)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font(StringTable.StringTable.GetString(702070), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(264, 191)
        Me.Name = StringTable.StringTable.GetString(702078)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringTable.StringTable.GetString(702100)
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
