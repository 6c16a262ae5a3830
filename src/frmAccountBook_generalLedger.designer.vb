Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAccountBook_generalLedger
    Inherits System.Windows.Forms.Form

    Dim _accountFrom As String = ""
    Dim _accountTo As String = ""
    Dim _cachedText As String = "Tài khoản"
    Dim _fiscalYear As Integer = 1
    Dim _dateTo As String = ""
    Dim _accountCode As String = ""
    Dim _includeUnposted As Boolean = False
    Dim _dataTable As System.Data.DataTable
    Dim _ledgerAdapter As System.Data.OleDb.OleDbDataAdapter
    Dim _bindingSource As System.Windows.Forms.BindingSource = New System.Windows.Forms.BindingSource
    Dim _activeGrid As System.Windows.Forms.DataGridView

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountBook_generalLedger))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnFilter = New System.Windows.Forms.ToolStripButton
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton
        Me.btnSubsidiaryLedger = New System.Windows.Forms.ToolStripButton
        Me.btnPrint = New System.Windows.Forms.ToolStripSplitButton
        Me.btnPrint_nopagebreak = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_pagebreak = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExport = New System.Windows.Forms.ToolStripSplitButton
        Me.btnExportGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportGroupPageBreak = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportDirect = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.labelTitle = New System.Windows.Forms.Label
        Me.btnExportError = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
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
        Me.ToolStrip1.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFilter, Me.btnRefresh, Me.btnSubsidiaryLedger, Me.btnPrint, Me.btnExport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(576, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnFilter
        '
        Me.btnFilter.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.btnFilter.Image = CType(resources.GetObject("btnFilter.Image"), System.Drawing.Image)
        Me.btnFilter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(60, 22)
        Me.btnFilter.Text = "F&ilter"
        '
        'btnRefresh
        '
        Me.btnRefresh.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(60, 22)
        Me.btnRefresh.Text = "&Show"
        '
        'btnSubsidiaryLedger
        '
        Me.btnSubsidiaryLedger.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.btnSubsidiaryLedger.Image = CType(resources.GetObject("btnSubsidiaryLedger.Image"), System.Drawing.Image)
        Me.btnSubsidiaryLedger.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSubsidiaryLedger.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSubsidiaryLedger.Name = "btnSubsidiaryLedger"
        Me.btnSubsidiaryLedger.Size = New System.Drawing.Size(76, 22)
        Me.btnSubsidiaryLedger.Text = "Accounts"
        '
        'btnPrint
        '
        Me.btnPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPrint_nopagebreak, Me.btnPrint_pagebreak})
        Me.btnPrint.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 22)
        Me.btnPrint.Text = "&Print"
        '
        'btnPrint_nopagebreak
        '
        Me.btnPrint_nopagebreak.Name = "btnPrint_nopagebreak"
        Me.btnPrint_nopagebreak.Size = New System.Drawing.Size(156, 22)
        Me.btnPrint_nopagebreak.Text = "No page break"
        '
        'btnPrint_pagebreak
        '
        Me.btnPrint_pagebreak.Name = "btnPrint_pagebreak"
        Me.btnPrint_pagebreak.Size = New System.Drawing.Size(156, 22)
        Me.btnPrint_pagebreak.Text = "With page break"
        '
        'btnExport
        '
        Me.btnExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExportGroup, Me.btnExportGroupPageBreak, Me.btnExportDirect, Me.ToolStripSeparator1, Me.btnExportError})
        Me.btnExport.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(72, 22)
        Me.btnExport.Text = "Export"
        '
        'btnExportGroup
        '
        Me.btnExportGroup.Name = "btnExportGroup"
        Me.btnExportGroup.Size = New System.Drawing.Size(228, 22)
        Me.btnExportGroup.Text = "Grouping data and no page break"
        '
        'btnExportGroupPageBreak
        '
        Me.btnExportGroupPageBreak.Name = "btnExportGroupPageBreak"
        Me.btnExportGroupPageBreak.Size = New System.Drawing.Size(228, 22)
        Me.btnExportGroupPageBreak.Text = "Grouping data and with page break"
        '
        'btnExportDirect
        '
        Me.btnExportDirect.Name = "btnExportDirect"
        Me.btnExportDirect.Size = New System.Drawing.Size(228, 22)
        Me.btnExportDirect.Text = "Export directly to Excel"
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = "ContextMenuDGV"
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'labelTitle
        '
        Me.labelTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelTitle.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelTitle.Location = New System.Drawing.Point(0, 31)
        Me.labelTitle.Name = "labelTitle"
        Me.labelTitle.Size = New System.Drawing.Size(297, 32)
        Me.labelTitle.TabIndex = 55
        Me.labelTitle.Text = "Title"
        Me.labelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExportError
        '
        Me.btnExportError.Name = "btnExportError"
        Me.btnExportError.Size = New System.Drawing.Size(228, 22)
        Me.btnExportError.Text = "Export error to Word"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(225, 6)
        '
        'txtCurrency
        '
        Me.txtCurrency.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCurrency.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCurrency.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCurrency.Location = New System.Drawing.Point(394, 48)
        Me.txtCurrency.Multiline = True
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.ReadOnly = True
        Me.txtCurrency.Size = New System.Drawing.Size(164, 16)
        Me.txtCurrency.TabIndex = 54
        Me.txtCurrency.TabStop = False
        Me.txtCurrency.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCurrency.WordWrap = False
        '
        'labelCurrency
        '
        Me.labelCurrency.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCurrency.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCurrency.Location = New System.Drawing.Point(316, 49)
        Me.labelCurrency.Name = "labelCurrency"
        Me.labelCurrency.Size = New System.Drawing.Size(78, 15)
        Me.labelCurrency.TabIndex = 53
        Me.labelCurrency.Text = "Unit Currency"
        '
        'txtPeriod
        '
        Me.txtPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPeriod.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPeriod.Location = New System.Drawing.Point(394, 28)
        Me.txtPeriod.Multiline = True
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.ReadOnly = True
        Me.txtPeriod.Size = New System.Drawing.Size(164, 16)
        Me.txtPeriod.TabIndex = 52
        Me.txtPeriod.TabStop = False
        Me.txtPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPeriod.WordWrap = False
        '
        'labelPeriod
        '
        Me.labelPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelPeriod.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelPeriod.Location = New System.Drawing.Point(316, 29)
        Me.labelPeriod.Name = "labelPeriod"
        Me.labelPeriod.Size = New System.Drawing.Size(78, 15)
        Me.labelPeriod.TabIndex = 51
        Me.labelPeriod.Text = "Period"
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
        Me.dgvDataList.Size = New System.Drawing.Size(576, 365)
        Me.dgvDataList.TabIndex = 1
        '
        'frmAccountBook_generalLedger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(576, 435)
        Me.Controls.Add(Me.labelTitle)
        Me.Controls.Add(Me.txtCurrency)
        Me.Controls.Add(Me.labelCurrency)
        Me.Controls.Add(Me.txtPeriod)
        Me.Controls.Add(Me.labelPeriod)
        Me.Controls.Add(Me.dgvDataList)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmAccountBook_generalLedger"
        Me.Text = "General Ledger"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvDataList As SolleVik.KeyNavigationGrid
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSubsidiaryLedger As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtPeriod As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelPeriod As SolleVik.FieldLabel
    Friend WithEvents txtCurrency As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelCurrency As SolleVik.FieldLabel
    Friend WithEvents btnExport As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnExportGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportGroupPageBreak As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportDirect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labelTitle As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnPrint_nopagebreak As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_pagebreak As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExportError As System.Windows.Forms.ToolStripMenuItem
End Class
