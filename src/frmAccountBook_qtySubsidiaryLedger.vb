<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAccountBook_qtySubsidiaryLedger
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        ' Field initializers, such as the empty-string fields and _bindingSource, run right after
        ' this base call and before InitializeComponent builds the controls.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the component container
        ' throws.
        Try
            ' _components is only created inside InitializeComponent, so it is still Nothing if
            ' construction stopped before that call.
            If disposing AndAlso _components IsNot Nothing Then
                ' ContextMenuDGV is the only component created with this container, so this call
                ' releases it; the child controls are disposed by the base form.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountBook_qtySubsidiaryLedger))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnFilter = New System.Windows.Forms.ToolStripButton
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton
        Me.btnVoucher = New System.Windows.Forms.ToolStripButton
        Me.btnPrint = New System.Windows.Forms.ToolStripSplitButton
        Me.btnPrint_nopagebreak = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_pagebreak = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExport = New System.Windows.Forms.ToolStripSplitButton
        Me.btnExportGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportGroupPageBreak = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportDirect = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.labelTitle = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dgvDataList = New KeyNavigationGrid
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.dgvCodeList = New KeyNavigationGrid
        Me.txtPeriod = New Controls2.InputTextBox
        Me.labelPeriod = New FieldLabel
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCodeList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFilter, Me.btnRefresh, Me.btnVoucher, Me.btnPrint, Me.btnExport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(617, 25)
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
        Me.btnFilter.Text = "Lọc "
        '
        'btnRefresh
        '
        Me.btnRefresh.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(60, 22)
        Me.btnRefresh.Text = "Tính lại"
        '
        'btnVoucher
        '
        Me.btnVoucher.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.btnVoucher.Image = CType(resources.GetObject("btnVoucher.Image"), System.Drawing.Image)
        Me.btnVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnVoucher.Name = "btnVoucher"
        Me.btnVoucher.Size = New System.Drawing.Size(60, 22)
        Me.btnVoucher.Text = "Voucher"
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
        Me.btnPrint.Text = "In"
        '
        'btnPrint_nopagebreak
        '
        Me.btnPrint_nopagebreak.Name = "btnPrint_nopagebreak"
        Me.btnPrint_nopagebreak.Size = New System.Drawing.Size(156, 22)
        Me.btnPrint_nopagebreak.Text = "In không Xuống trang"
        '
        'btnPrint_pagebreak
        '
        Me.btnPrint_pagebreak.Name = "btnPrint_pagebreak"
        Me.btnPrint_pagebreak.Size = New System.Drawing.Size(156, 22)
        Me.btnPrint_pagebreak.Text = "In có Xuống trang"
        '
        'btnExport
        '
        Me.btnExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExportGroup, Me.btnExportGroupPageBreak, Me.btnExportDirect})
        Me.btnExport.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(72, 22)
        Me.btnExport.Text = "Xuất"
        '
        'btnExportGroup
        '
        Me.btnExportGroup.Name = "btnExportGroup"
        Me.btnExportGroup.Size = New System.Drawing.Size(228, 22)
        Me.btnExportGroup.Text = "Xuất lấy TK đối ứng"
        '
        'btnExportGroupPageBreak
        '
        Me.btnExportGroupPageBreak.Name = "btnExportGroupPageBreak"
        Me.btnExportGroupPageBreak.Size = New System.Drawing.Size(228, 22)
        Me.btnExportGroupPageBreak.Text = "Xuất lấy TK đối ứng và ngắt trang"
        '
        'btnExportDirect
        '
        Me.btnExportDirect.Name = "btnExportDirect"
        Me.btnExportDirect.Size = New System.Drawing.Size(228, 22)
        Me.btnExportDirect.Text = "Xuất Nhanh"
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
        Me.labelTitle.Size = New System.Drawing.Size(338, 32)
        Me.labelTitle.TabIndex = 55
        Me.labelTitle.Text = "Sổ chi tiết vật tư hàng hóa"
        Me.labelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.dgvCodeList)
        Me.Panel1.Location = New System.Drawing.Point(0, 70)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(617, 365)
        Me.Panel1.TabIndex = 56
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dgvDataList)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(207, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(410, 365)
        Me.Panel2.TabIndex = 4
        '
        'dgvDataList
        '
        Me.dgvDataList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDataList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDataList.Location = New System.Drawing.Point(0, 0)
        Me.dgvDataList.Name = "dgvDataList"
        Me.dgvDataList.RowTemplate.Height = 23
        Me.dgvDataList.Size = New System.Drawing.Size(410, 365)
        Me.dgvDataList.TabIndex = 1
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(202, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(5, 365)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'dgvCodeList
        '
        Me.dgvCodeList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCodeList.Dock = System.Windows.Forms.DockStyle.Left
        Me.dgvCodeList.Location = New System.Drawing.Point(0, 0)
        Me.dgvCodeList.MinimumSize = New System.Drawing.Size(50, 0)
        Me.dgvCodeList.Name = "dgvCodeList"
        Me.dgvCodeList.RowTemplate.Height = 23
        Me.dgvCodeList.Size = New System.Drawing.Size(202, 365)
        Me.dgvCodeList.TabIndex = 2
        '
        'txtPeriod
        '
        Me.txtPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPeriod.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPeriod.Location = New System.Drawing.Point(435, 41)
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
        Me.labelPeriod.Location = New System.Drawing.Point(357, 42)
        Me.labelPeriod.Name = "labelPeriod"
        Me.labelPeriod.Size = New System.Drawing.Size(78, 15)
        Me.labelPeriod.TabIndex = 51
        Me.labelPeriod.Text = "Thời kỳ"
        '
        'frmAccountBook_qtySubsidiaryLedger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(617, 435)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.labelTitle)
        Me.Controls.Add(Me.txtPeriod)
        Me.Controls.Add(Me.labelPeriod)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmAccountBook_qtySubsidiaryLedger"
        Me.Text = "Sổ chi tiết vật tư hàng hóa"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCodeList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFilter As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Lives in Panel2, which fills what remains of Panel1 after dgvCodeList docks left at 202
    ''' pixels and Splitter1 takes 5 pixels beside it.
    ''' </summary>
    Friend WithEvents dgvDataList As KeyNavigationGrid
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnVoucher As System.Windows.Forms.ToolStripButton

#End Region
#Region "Commom "
    ''' <summary>
    ''' The account and date bounds are held as strings and start empty rather than Nothing.
    ''' </summary>
    Dim _startAccount As String = ""
    Dim _endAccount As String = ""
    Dim _startDate As String = ""
    Dim _endDate As String = ""

    Dim _flagState As Boolean = False
    ''' <summary>
    ''' A single binding source is created with each form instance and kept for its lifetime.
    ''' </summary>
    Dim _bindingSource As New BindingSource

    ''' <summary>
    ''' These fields start as Nothing, unlike the empty-string fields above, so check them for
    ''' Nothing before use.
    ''' </summary>
    Dim _textStateFive As String
    Dim _textStateSix As String
    Dim _currencyName As String
    Dim _textStateEight As String
    Dim _textStateNine As String
    Dim _textStateTen As String

    ''' <summary>
    ''' Holds Nothing until a grid is assigned to it.
    ''' </summary>
    Dim _activeGrid As DataGridView

#End Region

End Class
