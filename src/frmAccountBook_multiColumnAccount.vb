Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountBook_multiColumnAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Under Option Compare Text, any = or &lt;&gt; comparison of these strings in this file
    ''' ignores case; each starts as an empty string, not Nothing.
    ''' </summary>
    Dim _filterAccountName As String = ""
    Dim _codeText As String = ""
    Dim _accountFilter As String = ""
    ''' <summary>
    ''' Starts at 0, and both flags below start False, until code in the form changes them.
    ''' </summary>
    Dim _currentIndex As Integer = 0
    Dim _bookId As Integer = 2
    Dim _includeZeroBalances As Boolean = False
    Dim _includeSubAccounts As Boolean = False
#Region "mySub for Forms"
    ''' <summary>
    ''' Field initializers run before the constructor body, so this BindingSource already exists
    ''' when InitializeComponent creates the grid.
    ''' </summary>
    Dim _bindingSource As New BindingSource
    ''' <summary>
    ''' Starts as Nothing; code reading it must check for Nothing until a table is assigned.
    ''' </summary>
    Dim _dataTable As DataTable
    ''' <summary>
    ''' Declared with upper bound 100, so it holds 101 names at indices 0 through 100; any index
    ''' above 100 throws IndexOutOfRangeException.
    ''' </summary>
    Private _columnNames(100) As String
    ''' <summary>
    ''' Defaults to 0 and is kept apart from the array, so it must stay at most 101 for indices 0 to
    ''' _columnCount - 1 to fit _columnNames.
    ''' </summary>
    Dim _columnCount As Integer

#End Region

    ''' <summary>
    ''' All controls are created here, so every control field is Nothing until InitializeComponent
    ''' has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose, not from the finalizer, where
            ' managed objects may already be finalized.
            If disposing AndAlso _components IsNot Nothing Then
                ' ContextMenuDGV was created with this container, so disposing the container also
                ' disposes that menu.
                _components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form still releases its window resources even if
            ' disposing the component container throws.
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
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountBook_multiColumnAccount))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnFilter = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnVoucher = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnExport = New System.Windows.Forms.ToolStripSplitButton()
        Me.btnExportGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnExportDirect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.labelTitle = New System.Windows.Forms.Label()
        Me.dgvDataList = New KeyNavigationGrid()
        Me.txtPeriod = New Controls2.InputTextBox()
        Me.labelPeriod = New FieldLabel()
        Me.txtCode = New Controls2.InputTextBox()
        Me.labelCode = New FieldLabel()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnExportError = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.btnFilter.Text = "Lọc"
        '
        'btnRefresh
        '
        Me.btnRefresh.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(60, 22)
        Me.btnRefresh.Text = "Lấy lại"
        '
        'btnVoucher
        '
        Me.btnVoucher.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.btnVoucher.Image = CType(resources.GetObject("btnVoucher.Image"), System.Drawing.Image)
        Me.btnVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnVoucher.Name = "btnVoucher"
        Me.btnVoucher.Size = New System.Drawing.Size(60, 22)
        Me.btnVoucher.Text = "Xem"
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(60, 22)
        Me.btnPrint.Text = "In"
        Me.btnPrint.Visible = False
        '
        'btnExport
        '
        Me.btnExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExportGroup, Me.btnExportDirect, Me.ToolStripSeparator1, Me.btnExportError})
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
        Me.btnExportGroup.Size = New System.Drawing.Size(172, 22)
        Me.btnExportGroup.Text = "Xuất danh sách"
        '
        'btnExportDirect
        '
        Me.btnExportDirect.Name = "btnExportDirect"
        Me.btnExportDirect.Size = New System.Drawing.Size(172, 22)
        Me.btnExportDirect.Text = "Xuất trực tiếp"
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
        Me.labelTitle.Text = "Labeltitle"
        Me.labelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.dgvDataList.Size = New System.Drawing.Size(617, 365)
        Me.dgvDataList.TabIndex = 1
        '
        'txtPeriod
        '
        Me.txtPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPeriod.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPeriod.Location = New System.Drawing.Point(435, 28)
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
        Me.labelPeriod.Location = New System.Drawing.Point(357, 29)
        Me.labelPeriod.Name = "labelPeriod"
        Me.labelPeriod.Size = New System.Drawing.Size(78, 15)
        Me.labelPeriod.TabIndex = 51
        Me.labelPeriod.Text = "Labelperiod"
        '
        'txtCode
        '
        Me.txtCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCode.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCode.Location = New System.Drawing.Point(435, 49)
        Me.txtCode.Multiline = True
        Me.txtCode.Name = "txtCode"
        Me.txtCode.ReadOnly = True
        Me.txtCode.Size = New System.Drawing.Size(164, 16)
        Me.txtCode.TabIndex = 57
        Me.txtCode.TabStop = False
        Me.txtCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCode.WordWrap = False
        '
        'labelCode
        '
        Me.labelCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCode.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCode.Location = New System.Drawing.Point(357, 50)
        Me.labelCode.Name = "labelCode"
        Me.labelCode.Size = New System.Drawing.Size(78, 15)
        Me.labelCode.TabIndex = 56
        Me.labelCode.Text = "Labelcode"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(169, 6)
        '
        'btnExportError
        '
        Me.btnExportError.Name = "btnExportError"
        Me.btnExportError.Size = New System.Drawing.Size(172, 22)
        Me.btnExportError.Text = "Xuất để rà sai"
        '
        'frmAccountBook_multiColumnAccount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(617, 435)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.labelCode)
        Me.Controls.Add(Me.dgvDataList)
        Me.Controls.Add(Me.labelTitle)
        Me.Controls.Add(Me.txtPeriod)
        Me.Controls.Add(Me.labelPeriod)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmAccountBook_multiColumnAccount"
        Me.Text = "SỔ TỔNG HỢP ..."
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents is what lets Handles clauses bind to these controls; without it any such clause
    ''' fails to compile.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvDataList As KeyNavigationGrid
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnVoucher As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' txtPeriod and txtCode are read-only and skipped by Tab, so they only show text set from
    ''' code.
    ''' </summary>
    Friend WithEvents txtPeriod As Controls2.InputTextBox
    Friend WithEvents labelPeriod As FieldLabel
    Friend WithEvents labelTitle As System.Windows.Forms.Label
    ''' <summary>
    ''' InitializeComponent sets this button's Visible to False, so it appears only if code sets
    ''' Visible back to True.
    ''' </summary>
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtCode As Controls2.InputTextBox
    Friend WithEvents labelCode As FieldLabel
    Friend WithEvents btnExport As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnExportGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportDirect As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' In the export drop-down this separator sits between btnExportDirect and btnExportError.
    ''' </summary>
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExportError As System.Windows.Forms.ToolStripMenuItem
End Class
