<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountBook_dailyAccount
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnFilter = New System.Windows.Forms.ToolStripButton
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton
        Me.labelTitle = New System.Windows.Forms.Label
        Me.labelPeriod = New SolleVik.FieldLabel
        Me.txtPeriod = New SolleVik.Controls2.InputTextBox
        Me.labelCode = New SolleVik.FieldLabel
        Me.txtCode = New SolleVik.Controls2.InputTextBox
        Me.dgvDataList = New SolleVik.KeyNavigationGrid
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFilter, Me.btnRefresh})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(730, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'btnFilter
        '
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(60, 22)
        Me.btnFilter.Text = "Filter"
        '
        'btnRefresh
        '
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(60, 22)
        Me.btnRefresh.Text = "Refresh"
        '
        'labelTitle
        '
        Me.labelTitle.Font = New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold)
        Me.labelTitle.Location = New System.Drawing.Point(0, 31)
        Me.labelTitle.Name = "labelTitle"
        Me.labelTitle.Size = New System.Drawing.Size(250, 32)
        Me.labelTitle.Text = "Daily account"
        Me.labelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelPeriod
        '
        Me.labelPeriod.Location = New System.Drawing.Point(260, 41)
        Me.labelPeriod.Name = "labelPeriod"
        Me.labelPeriod.Size = New System.Drawing.Size(70, 15)
        Me.labelPeriod.Text = "Period:"
        '
        'txtPeriod
        '
        Me.txtPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPeriod.Location = New System.Drawing.Point(330, 40)
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.ReadOnly = True
        Me.txtPeriod.Size = New System.Drawing.Size(150, 18)
        Me.txtPeriod.TabStop = False
        '
        'labelCode
        '
        Me.labelCode.Location = New System.Drawing.Point(490, 41)
        Me.labelCode.Name = "labelCode"
        Me.labelCode.Size = New System.Drawing.Size(70, 15)
        Me.labelCode.Text = "Account:"
        '
        'txtCode
        '
        Me.txtCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCode.Location = New System.Drawing.Point(560, 40)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.ReadOnly = True
        Me.txtCode.Size = New System.Drawing.Size(150, 18)
        Me.txtCode.TabStop = False
        '
        'dgvDataList
        '
        Me.dgvDataList.AllowUserToAddRows = False
        Me.dgvDataList.AllowUserToDeleteRows = False
        Me.dgvDataList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDataList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDataList.Location = New System.Drawing.Point(0, 70)
        Me.dgvDataList.Name = "dgvDataList"
        Me.dgvDataList.ReadOnly = True
        Me.dgvDataList.Size = New System.Drawing.Size(730, 380)
        Me.dgvDataList.TabIndex = 1
        '
        'frmAccountBook_dailyAccount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(730, 450)
        Me.Controls.Add(Me.dgvDataList)
        Me.Controls.Add(Me.txtPeriod)
        Me.Controls.Add(Me.labelPeriod)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.labelCode)
        Me.Controls.Add(Me.labelTitle)
        Me.Controls.Add(Me.ToolStrip1)
        Me.KeyPreview = True
        Me.Name = "frmAccountBook_dailyAccount"
        Me.Text = "Daily account"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents labelTitle As System.Windows.Forms.Label
    Friend WithEvents labelPeriod As SolleVik.FieldLabel
    Friend WithEvents txtPeriod As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelCode As SolleVik.FieldLabel
    Friend WithEvents txtCode As SolleVik.Controls2.InputTextBox
    Friend WithEvents dgvDataList As SolleVik.KeyNavigationGrid
End Class
