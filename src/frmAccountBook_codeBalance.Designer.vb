<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountBook_codeBalance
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
        Me.components = New System.ComponentModel.Container
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnFilter = New System.Windows.Forms.ToolStripButton
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton
        Me.btnSubsidiaryLedger = New System.Windows.Forms.ToolStripButton
        Me.btnPrint = New System.Windows.Forms.ToolStripButton
        Me.btnExport = New System.Windows.Forms.ToolStripSplitButton
        Me.btnExportGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportDirect = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.labelTitle = New System.Windows.Forms.Label
        Me.txtCurrency = New SolleVik.Controls2.InputTextBox
        Me.labelCurrency = New SolleVik.FieldLabel
        Me.txtPeriod = New SolleVik.Controls2.InputTextBox
        Me.labelPeriod = New SolleVik.FieldLabel
        Me.dgvDataList = New SolleVik.KeyNavigationGrid
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFilter, Me.btnRefresh, Me.btnSubsidiaryLedger, Me.btnPrint, Me.btnExport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(700, 25)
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
        'btnSubsidiaryLedger
        '
        Me.btnSubsidiaryLedger.Name = "btnSubsidiaryLedger"
        Me.btnSubsidiaryLedger.Size = New System.Drawing.Size(76, 22)
        Me.btnSubsidiaryLedger.Text = "Ledger"
        '
        'btnPrint
        '
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(60, 22)
        Me.btnPrint.Text = "Print"
        '
        'btnExport
        '
        Me.btnExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExportGroup, Me.btnExportDirect})
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(72, 22)
        Me.btnExport.Text = "Export"
        '
        'btnExportGroup
        '
        Me.btnExportGroup.Name = "btnExportGroup"
        Me.btnExportGroup.Size = New System.Drawing.Size(228, 22)
        Me.btnExportGroup.Text = "Grouped"
        '
        'btnExportDirect
        '
        Me.btnExportDirect.Name = "btnExportDirect"
        Me.btnExportDirect.Size = New System.Drawing.Size(228, 22)
        Me.btnExportDirect.Text = "Directly"
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = "ContextMenuDGV"
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'labelTitle
        '
        Me.labelTitle.Font = New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold)
        Me.labelTitle.Location = New System.Drawing.Point(0, 31)
        Me.labelTitle.Name = "labelTitle"
        Me.labelTitle.Size = New System.Drawing.Size(300, 32)
        Me.labelTitle.Text = "Account balances"
        Me.labelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelPeriod
        '
        Me.labelPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelPeriod.Location = New System.Drawing.Point(440, 29)
        Me.labelPeriod.Name = "labelPeriod"
        Me.labelPeriod.Size = New System.Drawing.Size(78, 15)
        Me.labelPeriod.Text = "Period"
        '
        'txtPeriod
        '
        Me.txtPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPeriod.Location = New System.Drawing.Point(518, 28)
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.ReadOnly = True
        Me.txtPeriod.Size = New System.Drawing.Size(164, 18)
        Me.txtPeriod.TabStop = False
        '
        'labelCurrency
        '
        Me.labelCurrency.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCurrency.Location = New System.Drawing.Point(440, 49)
        Me.labelCurrency.Name = "labelCurrency"
        Me.labelCurrency.Size = New System.Drawing.Size(78, 15)
        Me.labelCurrency.Text = "Currency"
        '
        'txtCurrency
        '
        Me.txtCurrency.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCurrency.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCurrency.Location = New System.Drawing.Point(518, 48)
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.ReadOnly = True
        Me.txtCurrency.Size = New System.Drawing.Size(164, 18)
        Me.txtCurrency.TabStop = False
        '
        'dgvDataList
        '
        Me.dgvDataList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDataList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDataList.Location = New System.Drawing.Point(0, 70)
        Me.dgvDataList.Name = "dgvDataList"
        Me.dgvDataList.RowTemplate.Height = 23
        Me.dgvDataList.Size = New System.Drawing.Size(700, 380)
        Me.dgvDataList.TabIndex = 1
        '
        'frmAccountBook_codeBalance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 450)
        Me.Controls.Add(Me.dgvDataList)
        Me.Controls.Add(Me.txtCurrency)
        Me.Controls.Add(Me.labelCurrency)
        Me.Controls.Add(Me.txtPeriod)
        Me.Controls.Add(Me.labelPeriod)
        Me.Controls.Add(Me.labelTitle)
        Me.Controls.Add(Me.ToolStrip1)
        Me.KeyPreview = True
        Me.Name = "frmAccountBook_codeBalance"
        Me.Text = "Account balances"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
End Class
