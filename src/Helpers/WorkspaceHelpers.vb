' Loads TblSetupOption rows into process-wide tables and adapters, applies them to forms, grids
' and controls (captions, column layout, form positions, control widths, on/off flags), and writes
' edited rows back through commands generated by OleDbCommandBuilder. Each Load routine must run
' before its matching apply and save routines, because those read the table the loader assigned.
' SaveFormLocation and SaveControlWidths only change rows in memory; SaveSettingsData or
' SaveControlLayout then sends those rows to the database. ReportType picks the language column
' (zh, zt or en) that supplies captions and messages, and the grid style routines read the colour
' fields that LoadThemeColors sets at the moment they run. Other routines paint two-level grid
' headers, copy a grid into a new Excel workbook, filter key presses and open files or folders.
Option Compare Text

Imports SolleVik
Imports AppConfig
Imports AppData2
Imports DataConversion
Imports FileTextHelpers
Imports Logging
Imports Text2
Imports Excel = Microsoft.Office.Interop.Excel

Namespace Global.Helpers
''' <summary>
''' Option Compare Text makes every VB = and &lt;&gt; string comparison in this module
''' case-insensitive, including the late-bound comparisons of control names, Tag captions, key
''' characters and ReportType.
''' </summary>
Module WorkspaceHelpers

  Public InitialLevel As Integer = 1

#Region " Form variables"
  Public CalculatorForm As frmSMCalc
  Public NoteForm As frmSMNote
  Public NavigationForm As frmSMNavigation
  Public OperationLogForm As frmSMOperationLog
  Public SystemErrorForm As frmSMSysError
  '
  Public GlSetupForm As frmGLSetup
  Public GlPeriodBrowseForm As frmGLPeriod_browse
  Public GlCodeForm As frmGLCode
  Public GlJournalForm As frmGLJournal
  Public GlShowCodeBalanceForm As frmGLShowCodeBalance
  Public DepartmentForm As frmDepartment
  Public EmployeeForm As frmEmployee
  Public CustomerForm As frmCustomer
  Public VendorForm As frmVendor
  Public AuditItemUserDefine1Form As frmAuditItem_userDefine1
  Public AuditItemUserDefine2Form As frmAuditItem_userDefine2
  Public AssetForm As frmAsset
  '
  Public DailyAccountForm As frmAccountBook_dailyAccount
  Public SubsidiaryLedgerForm As frmAccountBook_subsidiaryLedger
  Public TrialBalanceForm As frmAccountBook_trialBalance
  Public MultiColumnAccountForm As frmAccountBook_multiColumnAccount
  Public GeneralLedgerForm As frmAccountBook_generalLedger
  Public QuantitySubsidiaryLedgerForm As frmAccountBook_qtySubsidiaryLedger
  Public QuantityGeneralLedgerForm As frmAccountBook_qtyGeneralLedger
  Public BiCurrencyAccountForm As frmAccountBook_BiCurrencyAccount
  Public CodeBalanceForm As frmAccountBook_codeBalance
  Public DailyReportForm As frmAccountBook_dailyReport
  Public UserDefineItemForm As frmAccountBook_userDefineItem
  '
  Public CashFlowDistributeVoucherForm As frmCashFlow_distributeVoucher
  Public VoucherSummaryForm As frmAccountBook_voucherSummary
  '
  Public UserDefineReportForm As frmUserDefineReport
  Public UserDefineReportManageForm As frmUserDefineReport_manage
#End Region


  ''' <summary>
  ''' Holds every TblSetupOption row, filled by LoadItemTable. FormatGridColumns reads its 'style'
  ''' rows, and SaveGridEdits writes them back through ItemAdapter, so LoadItemTable has to run
  ''' before either of them.
  ''' </summary>
  Public LoadedItemTable As DataTable
  Public ItemAdapter As OleDb.OleDbDataAdapter

#Region " Set/Get TblSetupOption "

  ''' <summary>
  ''' The connection is opened before the table is replaced, so a failed open returns False and
  ''' leaves the previous table in place. A failed fill returns False and leaves a new, empty table.
  ''' The adapter is kept so that SaveGridEdits can build update commands from its select.
  ''' </summary>
  Public Function LoadItemTable() As Boolean
    Try
      Dim cn As OleDb.OleDbConnection = DatabaseModule.OpenUseConn()
      LoadedItemTable = New DataTable
      Dim QueryString As String
      QueryString = "Select * from TblSetupOption"
      ItemAdapter = New OleDb.OleDbDataAdapter(QueryString, cn)
      ItemAdapter.Fill(LoadedItemTable)
      Return True
    Catch
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Each 'style' row keyed by the form's Name and the grid's Name describes one column, picked by
  ''' the row's index value. For ReportType "zt", for example, the caption comes from the zt field
  ''' and the Tag from zt_group; PaintGridHeader later draws that Tag as the group caption. The
  ''' whole loop sits in one Try, so the first bad row or missing column silently stops the rows
  ''' after it.
  ''' </summary>
  Public Sub FormatGridColumns(ByVal frm As Form, ByVal fx As DataGridView)
    Try
      Dim dr() As DataRow
      dr = LoadedItemTable.Select("optionTable = '" & frm.Name & "' and optionElement = '" & fx.Name & "' and type='style'")
      For Each r As DataRow In dr
        ' A ReportType other than zh, zt or en leaves the designer captions and Tags untouched,
        ' but width, alignment, read-only and format are still applied below.
        Select Case ReportType
          Case "zh"
            fx.Columns(r("index")).HeaderText = r("zh")
            fx.Columns(r("index")).Tag = ImeHelper.ToStringOrEmpty(r("zh_group"))
          Case "zt"
            fx.Columns(r("index")).HeaderText = r("zt")
            fx.Columns(r("index")).Tag = ImeHelper.ToStringOrEmpty(r("zt_group"))
          Case "en"
            fx.Columns(r("index")).HeaderText = r("en")
            fx.Columns(r("index")).Tag = ImeHelper.ToStringOrEmpty(r("en_group"))
        End Select
        fx.Columns(r("index")).Width = r("width")
        ' Alignment text other than left, center or right leaves the column's current alignment.
        Select Case r("cellstyle.alignment")
          Case "left"
            fx.Columns(r("index")).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
          Case "center"
            fx.Columns(r("index")).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
          Case "right"
            fx.Columns(r("index")).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End Select
        If r("readonly") = True Then
          fx.Columns(r("index")).ReadOnly = r("readonly")
        Else
          fx.Columns(r("index")).ReadOnly = False
        End If
        ' An empty or null format keeps whatever format the column already had.
        If ImeHelper.ToStringOrEmpty(r("format")).Length > 0 Then
          fx.Columns(r("index")).DefaultCellStyle.Format = r("format")
        End If
      Next
    Catch
    End Try
  End Sub

  ''' <summary>
  ''' Stores each styled column's current DisplayIndex and Width in its row, then sends only those
  ''' rows. The command builder has to exist before Update so the adapter can generate its UPDATE
  ''' command. AcceptChanges marks the rows as saved. Any error is swallowed, and rows not yet
  ''' written stay modified in LoadedItemTable.
  ''' </summary>
  Public Sub SaveGridEdits(ByVal frm As Form, ByVal fx As DataGridView)
    Try
      Dim odc As New OleDb.OleDbCommandBuilder(ItemAdapter)
      Dim dr() As DataRow
      dr = LoadedItemTable.Select("optionTable = '" & frm.Name & "' and optionElement = '" & fx.Name & "' and type='style'")
      For Each r As DataRow In dr
        r("displayindex") = fx.Columns(r("index")).DisplayIndex
        r("width") = fx.Columns(r("index")).Width
      Next
      ItemAdapter.Update(dr)
      LoadedItemTable.AcceptChanges()
    Catch
    End Try
  End Sub

#End Region


#Region "dataGridView Style Setting "

  ''' <summary>
  ''' Sets up a read-only grid with full-row selection and alternating light-grey rows, 24-pixel
  ''' rows and a 38-pixel header tall enough for PaintGridHeader's two lines. The theme colours are
  ''' copied when this runs, so a grid styled before LoadThemeColors keeps the default colours.
  ''' </summary>
  Public Sub StyleGridDefault(ByVal dgv As DataGridView)

    dgv.BorderStyle = BorderStyle.None
    dgv.CellBorderStyle = DataGridViewCellBorderStyle.Single
    dgv.GridColor = GridLineColor
    dgv.TopLeftHeaderCell.Style.BackColor = HeaderBackColor
    dgv.RowHeadersDefaultCellStyle.BackColor = HeaderBackColor
    dgv.RowHeadersDefaultCellStyle.SelectionBackColor = HeaderBackColor
    dgv.RowTemplate.Height = 24
    dgv.RowHeadersVisible = True
    dgv.RowHeadersWidth = 40
    dgv.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
    dgv.ColumnHeadersDefaultCellStyle.BackColor = HeaderBackColor
    dgv.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    dgv.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
    dgv.ColumnHeadersHeight = 38
    dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
    dgv.AllowUserToAddRows = False
    dgv.AllowUserToDeleteRows = False
    dgv.ReadOnly = True
    dgv.AllowUserToResizeRows = False
    dgv.DefaultCellStyle.SelectionBackColor = SelectionBackColor
    dgv.BackgroundColor = GridBackColor
    dgv.DefaultCellStyle.SelectionForeColor = SelectionForeColor
    dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
    dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(240, 240, 240)
    dgv.AllowUserToOrderColumns = True

  End Sub

  ''' <summary>
  ''' Sets up a read-only, single-selection grid with 20-pixel rows, no row headers and Arial 10
  ''' text. Background and selection colours are fixed here instead of coming from the theme fields,
  ''' and BorderStyle keeps its current value.
  ''' </summary>
  Public Sub StyleGridCompact(ByVal dgv As DataGridView)

    dgv.CellBorderStyle = DataGridViewCellBorderStyle.Single
    dgv.GridColor = GridLineColor
    dgv.TopLeftHeaderCell.Style.BackColor = HeaderBackColor
    dgv.RowHeadersDefaultCellStyle.BackColor = HeaderBackColor
    dgv.RowHeadersDefaultCellStyle.SelectionBackColor = HeaderBackColor
    dgv.ColumnHeadersDefaultCellStyle.BackColor = HeaderBackColor
    dgv.RowTemplate.Height = 20
    dgv.RowHeadersVisible = False
    dgv.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
    dgv.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    dgv.ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 10)
    dgv.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
    dgv.ColumnHeadersHeight = 32
    dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
    dgv.DefaultCellStyle.Font = New Font("Arial", 10)
    dgv.AllowUserToAddRows = False
    dgv.AllowUserToDeleteRows = False
    dgv.ReadOnly = True
    dgv.AllowUserToResizeRows = False
    dgv.BackgroundColor = Color.AliceBlue
    dgv.DefaultCellStyle.SelectionBackColor = Color.DarkCyan
    dgv.DefaultCellStyle.SelectionForeColor = Color.White
    dgv.MultiSelect = False
    dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect

  End Sub

  ''' <summary>
  ''' Sets up an editable grid with cell selection: typing starts an edit, and only one cell can be
  ''' selected. AllowUserToAddRows and AllowUserToDeleteRows keep whatever the grid already had.
  ''' </summary>
  Public Sub StyleGridEditable(ByVal dgv As DataGridView)

    dgv.BorderStyle = BorderStyle.None
    dgv.CellBorderStyle = DataGridViewCellBorderStyle.Single
    dgv.GridColor = GridLineColor
    dgv.TopLeftHeaderCell.Style.BackColor = HeaderBackColor
    dgv.RowHeadersDefaultCellStyle.BackColor = HeaderBackColor
    dgv.RowHeadersDefaultCellStyle.SelectionBackColor = HeaderBackColor
    dgv.ColumnHeadersDefaultCellStyle.BackColor = HeaderBackColor
    dgv.RowTemplate.Height = 24
    dgv.RowHeadersVisible = True
    dgv.RowHeadersWidth = 40
    dgv.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
    dgv.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    dgv.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
    dgv.ColumnHeadersHeight = 38
    dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
    dgv.ReadOnly = False
    dgv.EditMode = DataGridViewEditMode.EditOnKeystroke
    dgv.MultiSelect = False
    dgv.AllowUserToResizeRows = False
    dgv.DefaultCellStyle.SelectionBackColor = SelectionBackColor
    dgv.BackgroundColor = GridBackColor
    dgv.DefaultCellStyle.SelectionForeColor = SelectionForeColor
    dgv.SelectionMode = DataGridViewSelectionMode.CellSelect
    dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(240, 240, 240)
    dgv.AllowUserToOrderColumns = True

  End Sub

  ''' <summary>
  ''' Stops both column drag-reordering and header-click sorting. A column added after this call
  ''' keeps its own SortMode.
  ''' </summary>
  Sub DisableColumnSorting(ByVal dgv As DataGridView)
    dgv.AllowUserToOrderColumns = False
    For Each dgvc As DataGridViewColumn In dgv.Columns
      dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
    Next
  End Sub

#End Region

#Region "format DataGridView as a two level headers style. The upper for classfication, and the lowwer for detailed field"
  ''' <summary>
  ''' Handler with the CellPainting signature. A column whose Tag holds text belongs to a group: one
  ''' caption is drawn across all visible columns that share that Tag in the upper half of the
  ''' header, and each column's own caption goes in the lower half. A column with an empty Tag gets
  ''' a single caption over the full header height. Row headers show 1-based row numbers.
  ''' </summary>
  Public Sub PaintGridHeader(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
    Try
      Dim ObjdgView As DataGridView = sender
      '======= Setting text at upper header when rowIndex =-1 
      If e.RowIndex = -1 Then
        ' Drawing goes through a Graphics for the whole grid window instead of e.Graphics, so the
        ' group band can reach beyond the bounds of the cell being painted.
        Using objGraphic As Graphics = Graphics.FromHwnd(ObjdgView.Handle), headerBackBrush As New SolidBrush(ObjdgView.ColumnHeadersDefaultCellStyle.BackColor), headerForeBrush As New SolidBrush(ObjdgView.ColumnHeadersDefaultCellStyle.ForeColor), gridPen As New Pen(ObjdgView.GridColor)
        '
        objGraphic.FillRectangle(headerBackBrush, e.CellBounds)
        ' DrawRectangle puts the right and bottom edges at X+Width and Y+Height. Shifting one
        ' pixel left keeps the right edge on the cell's last pixel and lets the left edge overlap
        ' the previous cell's right edge; one pixel less height keeps the bottom edge inside the
        ' cell.
        Dim objRectangle As Rectangle = New Rectangle
        objRectangle.X = e.CellBounds.X - 1
        objRectangle.Y = e.CellBounds.Y
        objRectangle.Width = e.CellBounds.Width
        objRectangle.Height = e.CellBounds.Height - 1
        objGraphic.DrawRectangle(gridPen, objRectangle)
        '
        Dim objStringFormat As StringFormat = New StringFormat()
        objStringFormat.Alignment = StringAlignment.Center
        objStringFormat.LineAlignment = StringAlignment.Center
        '======= Setting cell text at lower header when rowIndex =-1
        If e.ColumnIndex >= 0 AndAlso ObjdgView.Columns(e.ColumnIndex).Tag = "" Then
          Using aFontDefault As Font = New Font("Microsoft Sans Serif", 14, FontStyle.Regular, GraphicsUnit.Pixel, 0)
          objRectangle.Y = objRectangle.Y + 2
          objGraphic.DrawString(e.Value, aFontDefault, headerForeBrush, objRectangle, objStringFormat)
          End Using
          '
        ElseIf e.ColumnIndex >= 0 AndAlso ObjdgView.Columns(e.ColumnIndex).Tag <> "" Then
          '======= Setting text at upper header ======================
          'To assure which is the first column that needs to apply style
          Dim firstColumnIndex As Short = 9999
          Dim lastColumnIndex As Short = -1
          ' Finds the lowest and highest Index among visible columns with this Tag; 9999 and -1
          ' start above and below any index. For example, with columns 3, 4 and 5 tagged "Amount"
          ' and column 4 hidden, first is 3 and last is 5.
          For Each aDgvColumn As DataGridViewColumn In ObjdgView.Columns
            If aDgvColumn.Tag = ObjdgView.Columns(e.ColumnIndex).Tag AndAlso aDgvColumn.Visible Then
              If firstColumnIndex > aDgvColumn.Index Then
                firstColumnIndex = aDgvColumn.Index
              End If
              If lastColumnIndex < aDgvColumn.Index Then
                lastColumnIndex = aDgvColumn.Index
              End If
            End If
          Next
          '
          If firstColumnIndex > lastColumnIndex Then
            ' This line runs only when no visible column carries this Tag. The cell is marked
            ' painted with its background and outline but no text, and leaving the Using block
            ' disposes the drawing objects.
            e.Handled = True
            Exit Sub
          ElseIf lastColumnIndex = e.ColumnIndex Then
            ' Only the group's last column draws the band, because a band drawn by an earlier
            ' column would be covered when the next column of the group fills its own bounds.
            ' Example: first column left 100, last column left 260 and width 80 give a band width
            ' of 260 + 80 - 100 - 1 = 239; a 38-pixel header gives a band height of 19.
            objRectangle = New Rectangle
            objRectangle.X = ObjdgView.GetCellDisplayRectangle(firstColumnIndex, -1, True).Left
            objRectangle.Y = e.CellBounds.Y
            objRectangle.Width = ObjdgView.GetCellDisplayRectangle(lastColumnIndex, -1, True).Left + ObjdgView.Columns(lastColumnIndex).Width - objRectangle.X - 1
            objRectangle.Height = CInt(e.CellBounds.Height / 2)
            objGraphic.FillRectangle(headerBackBrush, objRectangle)
            ' The divider is drawn at y equal to the band height, which is the band's bottom edge
            ' when the header row starts at the top of the grid. The caption then starts two
            ' pixels from the top, in the header's font.
            objGraphic.DrawLine(gridPen, objRectangle.X, objRectangle.Height, objRectangle.X + objRectangle.Width, objRectangle.Height)
            objRectangle.Y = 2
            objGraphic.DrawString(ObjdgView.Columns(e.ColumnIndex).Tag, ObjdgView.ColumnHeadersDefaultCellStyle.Font, headerForeBrush, objRectangle, objStringFormat)
          End If
          '
          '============== Setting cell text at lower header 
          objRectangle = New Rectangle
          ' The lower half is drawn for every grouped column, whether or not it drew the band.
          ' With a 38-pixel header, the caption box starts at y = CInt(19 + 2) = 21 and is CInt(19
          ' - 2) = 17 high.
          objRectangle.X = e.CellBounds.X - 1
          objRectangle.Y = CInt(e.CellBounds.Height / 2 + 2)
          objRectangle.Width = e.CellBounds.Width
          objRectangle.Height = CInt(e.CellBounds.Height / 2 - 2)
          objGraphic.DrawString(e.Value, ObjdgView.ColumnHeadersDefaultCellStyle.Font, headerForeBrush, objRectangle, objStringFormat)
          '
        ElseIf e.ColumnIndex = -1 Then
        End If
        End Using
        ' Every header cell, the top-left cell included, is marked handled so the default painting
        ' does not draw over the custom header.
        e.Handled = True
        Exit Sub
      End If
      '================= Change the number column from 0, 1, 2 ... to 1, 2, 3 ..
      If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
        e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
        Dim aRectangle As Rectangle = e.CellBounds
        aRectangle.Inflate(-2, -2)
        TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), e.CellStyle.Font, aRectangle, e.CellStyle.ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
        e.Handled = True
      End If
      '
    Catch aex As Exception
      '
    End Try
  End Sub

#End Region


#Region " set backcolor of all the controls given as argument "
  ''' <summary>
  ''' Controls are changed in argument order. A Nothing entry raises an error that is swallowed, so
  ''' the controls before it take the colour and the ones after it do not.
  ''' </summary>
  Public Sub SetControlsBackColor(ByVal aColor As Color, ByVal ParamArray Ctls As Control())
    Try
      For Each aCtl As Control In Ctls
        aCtl.BackColor = aColor
      Next
    Catch
    End Try
  End Sub
#End Region


#Region " Set image of all the given buttons"
  ''' <summary>
  ''' Each button loads its own Image from the file. If the file cannot be read, the first load
  ''' fails, no button changes, and the error is swallowed.
  ''' </summary>
  Public Sub SetButtonImages(ByVal imageFileName As String, ByVal ParamArray _
  ctlButtons() As Button)
    Try
      Dim aButton As Button
      For Each aButton In ctlButtons
        aButton.Image = Image.FromFile(imageFileName)
        aButton.TextImageRelation = TextImageRelation.ImageBeforeText
      Next
    Catch
    End Try
  End Sub
#End Region


#Region " Caclulate global color "

  ''' <summary>
  ''' These colours hold their defaults until LoadThemeColors replaces them from LocalOption. The
  ''' style routines copy them at the time they are called.
  ''' </summary>
  Public GridBackColor As Color = Color.Gainsboro                     'Color dataGridView backcolor
  Public SelectionBackColor As Color = Color.LemonChiffon             'Color for highlight a selected datacell in dataGridView
  Public SelectionForeColor As Color = Color.Black                    'Color for text on highlighted datacell
  Public HeaderBackColor As Color = Color.FromArgb(201, 228, 214)     'Color for label backcolor of non editable controlls
  ''' <summary>
  ''' Holds no colour until LoadThemeColors runs, which sets it to DimGray before it queries.
  ''' </summary>
  Public GridLineColor As Color                                       'dataGridView gridcolor
  Public DetailLineColor As Color                                     'Color for detail line
  Public HighlightColor As Color = Color.AliceBlue
  ''' <summary>
  ''' Reads the LocalOption row of the base system file once frmSMLocalOption has saved its colours.
  ''' DimGray is assigned before the query, so a failed query still leaves both line colours set.
  ''' Colours assigned before a failing column keep their new values.
  ''' </summary>
  Public Sub LoadThemeColors()
    Try
      DetailLineColor = Color.DimGray
      GridLineColor = Color.DimGray
      Dim theDataTable As New DataTable
      ' The query renames the LocalOption columns to generic aliases and skips rows whose
      ' ControlBorderColor is null.
      Dim theOleDbDataAdapter As New OleDb.OleDbDataAdapter("select DesktopBackgroundPicture AS [option], ControlBorderColor AS [primary], GridColor AS [secondary], GridHeaderBackColor AS [thirdly], GridSelectionBackColor AS [fourthly], GridTotalRowBackColor AS [fifthly] from LocalOption where ControlBorderColor is not null", DatabaseModule.OpenSysConn())
      theOleDbDataAdapter.Fill(theDataTable)
      ' Only the first returned row is used. With no rows, the MDI background and all colours
      ' except the two DimGray line colours keep their previous values.
      If theDataTable.Rows.Count > 0 Then
        'Setting user favor color which is loaded from LocalOption table
        SetMdiBackground(ImeHelper.ToNumberOrDefault(theDataTable.Rows(0)("option"), ""))
        ' Each stored value is turned into an integer by ImeHelper.ToNumberOrDefault, which
        ' receives DimGray's ARGB text as its second argument, and is then rebuilt with
        ' Color.FromArgb. The fifth column sets HighlightColor, not a grid colour.
        DetailLineColor = Color.FromArgb(ImeHelper.ToNumberOrDefault(theDataTable.Rows(0)("primary"), Color.DimGray.ToArgb.ToString))
        GridLineColor = Color.FromArgb(ImeHelper.ToNumberOrDefault(theDataTable.Rows(0)("secondary"), Color.DimGray.ToArgb.ToString))
        HeaderBackColor = Color.FromArgb(ImeHelper.ToNumberOrDefault(theDataTable.Rows(0)("thirdly"), Color.DimGray.ToArgb.ToString))
        SelectionBackColor = Color.FromArgb(ImeHelper.ToNumberOrDefault(theDataTable.Rows(0)("fourthly"), Color.DimGray.ToArgb.ToString))
        HighlightColor = Color.FromArgb(ImeHelper.ToNumberOrDefault(theDataTable.Rows(0)("fifthly"), Color.DimGray.ToArgb.ToString))
      End If
    Catch
    End Try
  End Sub

#End Region


#Region " Set background image of the MDI client"
  ''' <summary>
  ''' Only the first MdiClient found on frmMDI is changed. A missing or unreadable image leaves the
  ''' background unchanged.
  ''' </summary>
  Public Sub SetMdiBackground(ByVal backgroundImage_full_file_name As String)
    ' The image is loaded into a new Bitmap and assigned to the MDI client found among frmMDI's
    ' controls.
    Try
      ' Run Through the controls of the Form 
      ' Find the MdiClient Control 
      Dim aControl As Object
      For Each aControl In My.Forms.frmMDI.Controls
        If TypeOf aControl Is MdiClient Then
          ' Change the Backgroung Image of the MdiControl 
          DirectCast(aControl, MdiClient).BackgroundImage = New Bitmap(backgroundImage_full_file_name)
          ' Exit the SUB ( done ) 
          Exit Sub
        End If
      Next
    Catch
    End Try
  End Sub
#End Region


#Region " Setup TblSetupOption form records"
  ''' <summary>
  ''' Holds the 'form' rows in a table named TblSetupOption, which RestoreFormLocation and
  ''' SaveFormLocation look up by that name. SettingsAdapter keeps the select so that
  ''' SaveSettingsData can generate update commands.
  ''' </summary>
  Public SettingsDataSet As DataSet
  Public SettingsAdapter As OleDb.OleDbDataAdapter

  ''' <summary>
  ''' Only rows of type 'form' are loaded. Like LoadItemTable, a failed open leaves the previous
  ''' data set, and a failed fill leaves a new, empty one; both return False.
  ''' </summary>
  Public Function LoadSettingsData() As Boolean
    Try
      Dim cn As OleDb.OleDbConnection = DatabaseModule.OpenUseConn()
      SettingsDataSet = New DataSet
      Dim queryString As String
      queryString = "Select * from TblSetupOption where type='form'"
      SettingsAdapter = New OleDb.OleDbDataAdapter(queryString, cn)
      SettingsAdapter.Fill(SettingsDataSet, "TblSetupOption")
      Return True
    Catch
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Needs a 'form' row named after the form. With no row, the index error is caught, False is
  ''' returned and the form is left untouched. Top resets to 0 when it is more than 200 above
  ''' frmMDI's bottom limit: with frmMDI 900 high, any Top over 700 becomes 0. Size is restored
  ''' only when optionStretch is True, with a minimum of 200 x 100.
  ''' </summary>
  Public Function RestoreFormLocation(ByVal Getformdata As Form) As Boolean
    Try
      Dim frows() As DataRow
      ' Within the rows already limited to type 'form', rows are matched on optionTable 'form' and
      ' the form's Name; only the first match is used.
      frows = SettingsDataSet.Tables("TblSetupOption").Select("optionTable='form' and optionElement='" & Getformdata.Name & "'")
      With Getformdata
        .Left = frows(0)("optionLeft")
        .Top = frows(0)("optionTop")
        If .Top > (My.Forms.frmMDI.Height - 200) Then
          .Top = 0
        End If
        If frows(0)("optionStretch") = True Then
          .Width = frows(0)("optionWidth")
          .Height = frows(0)("optionHeight")
          If .Width < 200 Then
            .Width = 200
          End If
          If .Height < 100 Then
            .Height = 100
          End If
        End If
        Return True
      End With
    Catch
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Changes only the in-memory row; SaveSettingsData has to run afterwards to store it. A negative
  ''' position is stored as 0, and a Left over 3000 or Top over 1500 is stored as 0. A form at Left
  ''' -15, Top 1600 is saved as 0, 0. If the form has no row, the index error returns False.
  ''' </summary>
  Public Function SaveFormLocation(ByVal SaveformData As Form) As Boolean
    Try
      Dim trow() As DataRow
      trow = SettingsDataSet.Tables("TblSetupOption").Select("optionTable='form' and optionElement='" & SaveformData.Name & "'")
      With SaveformData
        trow(0)("optionLeft") = IIf(.Left < 0, 0, .Left)
        trow(0)("optionTop") = IIf(.Top < 0, 0, .Top)
        ' This line reads back the value just written above, so the upper limit applies after the
        ' negative check.
        trow(0)("optionLeft") = IIf(trow(0)("optionLeft") > 3000, 0, trow(0)("optionLeft"))
        trow(0)("optionTop") = IIf(trow(0)("optionTop") > 1500, 0, trow(0)("optionTop"))
        ' Width and height are saved only for rows marked stretchable, matching
        ' RestoreFormLocation, which restores size only for those rows.
        If trow(0)("optionStretch") = True Then
          trow(0)("optionWidth") = .Width
          trow(0)("optionHeight") = .Height
        End If
        Return True
      End With
    Catch
      Return False
    End Try
  End Function

  ''' <summary>
  ''' The command builder has to exist before Update so the adapter can build UPDATE commands from
  ''' its select. If an error occurs, False is returned and rows not yet written stay modified for a
  ''' later call.
  ''' </summary>
  Public Function SaveSettingsData() As Boolean
    Try
      Dim cb As New OleDb.OleDbCommandBuilder(SettingsAdapter)
      SettingsAdapter.Update(SettingsDataSet, "TblSetupOption")
      SettingsDataSet.AcceptChanges()
      Return True
    Catch
      Return False
    End Try
  End Function
#End Region


#Region " Resize from with their currect left and top positions"
  ''' <summary>
  ''' Snaps a form within 20 pixels of an MDI client edge onto that edge, five pixels in from the
  ''' right and bottom and flush at the left and top. Example: client width 1000, form left 690 and
  ''' width 300 put the right edge at 990, ten pixels away, so Left becomes 695. Right and bottom
  ''' are checked before left and top. A form 990 wide at Left 5 is therefore set to 5 and then to
  ''' 0.
  ''' </summary>
  Public Sub SnapFormToEdges(ByVal frm As Form)
    Try
      If Math.Abs(frm.Left + frm.Width - GetMdiClientWidth()) < 20 Then
        frm.Left = GetMdiClientWidth() - frm.Width - 5
      End If
      If Math.Abs(frm.Top + frm.Height - GetMdiClientHeight()) < 20 Then
        frm.Top = GetMdiClientHeight() - frm.Height - 5
      End If
      If Math.Abs(frm.Left) < 20 Then
        frm.Left = 0
      End If
      If Math.Abs(frm.Top) < 20 Then
        frm.Top = 0
      End If
    Catch : End Try
  End Sub

  ''' <summary>
  ''' 1024 is returned only when enumerating frmMDI's controls throws.
  ''' </summary>
  Public Function GetMdiClientWidth() As Integer
    Try
      Dim aControl As Object
      For Each aControl In My.Forms.frmMDI.Controls
        If TypeOf aControl Is MdiClient Then
          Return DirectCast(aControl, MdiClient).Width
        End If
      Next
    Catch
      Return 1024
    End Try
  End Function

  ''' <summary>
  ''' When frmMDI has no MdiClient the loop ends without a Return and the Integer default 0 is
  ''' returned; 768 comes only from an exception.
  ''' </summary>
  Public Function GetMdiClientHeight() As Integer
    Try
      Dim aControl As Object
      For Each aControl In My.Forms.frmMDI.Controls
        If TypeOf aControl Is MdiClient Then
          Return DirectCast(aControl, MdiClient).Height
        End If
      Next
    Catch
      Return 768
    End Try
  End Function
#End Region


#Region "Setting control width from table TblSetupOption"
  ''' <summary>
  ''' Holds the 'datagridview' rows, which map a form's Name (tableName) and a control's Name
  ''' (elementName) to a stored elementWidth. LoadControlLayout must fill it before widths are
  ''' applied or saved.
  ''' </summary>
  Public ControlLayoutTable As DataTable
  Public ControlLayoutAdapter As OleDb.OleDbDataAdapter

  Public Function LoadControlLayout() As Boolean
    Try
      Dim cn As OleDb.OleDbConnection = DatabaseModule.OpenUseConn()
      ControlLayoutTable = New DataTable
      Dim queryString As String
      queryString = "Select * from TblSetupOption where type='datagridview'"
      ControlLayoutAdapter = New OleDb.OleDbDataAdapter(queryString, cn)
      ControlLayoutAdapter.Fill(ControlLayoutTable)
      Return True
    Catch
      Return False
    End Try
  End Function

  Public Function ApplyControlWidths(ByVal Getformdata As Form) As Boolean
    Dim r As Long
    Try
      ' Only rows with index 0 to 99 inclusive are used. FindControlByName also searches nested
      ' containers.
      Dim MDrow() As DataRow = ControlLayoutTable.Select("tableName='" & Getformdata.Name & "' and index>=0 and index<=99") 'Filter by module caption
      For r = 0 To MDrow.Length - 1
        Dim SOctl As Control = FindControlByName(Getformdata, MDrow(r)("elementName"))
        ' A missing control comes back as Nothing, so setting its Width raises an error. The Catch
        ' returns False, the rows before it have already been applied, and the rows after it are
        ' skipped.
        SOctl.Width = MDrow(r)("elementWidth")
      Next
      Return True
    Catch
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Copies the current widths into the in-memory rows only; SaveControlLayout sends them to the
  ''' database. A missing control stops the loop in the same way as ApplyControlWidths.
  ''' </summary>
  Public Function SaveControlWidths(ByVal Getformdata As Form) As Boolean
    Dim r As Long
    Try
      Dim MDrow() As DataRow = ControlLayoutTable.Select("tableName='" & Getformdata.Name & "' and index>=0 and index<=99") 'Filter by module caption
      For r = 0 To MDrow.Length - 1
        Dim SrController As Control = FindControlByName(Getformdata, MDrow(r)("elementName"))
        MDrow(r)("elementWidth") = SrController.Width
      Next
      Return True
    Catch
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Same pattern as SaveSettingsData: the builder is created before Update, and AcceptChanges runs
  ''' only after a successful write.
  ''' </summary>
  Public Function SaveControlLayout() As Boolean
    Try
      Dim cbStn As New OleDb.OleDbCommandBuilder(ControlLayoutAdapter)
      ControlLayoutAdapter.Update(ControlLayoutTable)
      ControlLayoutTable.AcceptChanges()
      Return True
    Catch
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Pixel gap that CenterControlsHorizontally leaves between neighbouring controls.
  ''' </summary>
  Public Const ControlSpacing As Integer = 12

  'Alter the commandButtons to set them in Center of FromParent by their order ---------
  Public Function CenterControlsHorizontally(ByVal ParamArray _
Ctls() As Control) As Object
    Try
      Dim CtlButton As Control
      Dim startPos As Integer
      ' The total width counts every control plus one gap between each pair. Example: three
      ' 80-pixel buttons in a 400-pixel parent give 240 + 2 × 12 = 264, start at (400 - 264) / 2 =
      ' 68, and are placed at 68, 160 and 252. An odd remainder is rounded when assigned to the
      ' Integer. Only the first control's parent is measured, and True is returned even when an
      ' empty list makes Ctls(0) fail.
      Dim totalWidth As Integer = (Ctls.Length - 1) * ControlSpacing
      For Each CtlButton In Ctls
        totalWidth = (CtlButton.Width + totalWidth)
      Next
      startPos = ((Ctls(0).Parent.Width - totalWidth) / 2)
      For Each CtlButton In Ctls
        CtlButton.Left = startPos
        startPos = (startPos + CtlButton.Width + ControlSpacing)
      Next
    Catch : End Try
    Return True
  End Function
#End Region


#Region " Resource "
  ''' <summary>
  ''' One waiting form is created on the first ShowWaiting call and reused afterwards; HideWaiting
  ''' only hides it.
  ''' </summary>
  Public WaitingForm As frmSMWaiting
  ''' <summary>
  ''' Divides a grid column's pixel width to get an Excel column width: 150 pixels become 20.
  ''' </summary>
  Public ScaleFactor As Double = 7.5
  ''' <summary>
  ''' DoEvents lets the waiting form paint its caption before the caller's long job continues on the
  ''' UI thread.
  ''' </summary>
  Public Sub ShowWaiting(Optional ByVal txtCaption As String = "Job processing")
    Try
      If WaitingForm Is Nothing Then
        WaitingForm = New frmSMWaiting
        WaitingForm.ShowJob(txtCaption)
        WaitingForm.Show()
        Application.DoEvents()
      Else
        WaitingForm.ShowJob(txtCaption)
        Application.DoEvents()
      End If
    Catch
    End Try
  End Sub
  Public Sub HideWaiting()
    Try
      If WaitingForm Is Nothing Then Exit Sub
      WaitingForm.Visible = False
    Catch
    End Try
  End Sub
#End Region

#Region "抄写datagridview的内容到excel中"
  ''' <summary>
  ''' Writes the visible grid columns into a new, visible Excel sheet. Row T (XlTitleRowLineNum, at
  ''' least 1) holds the value from DatabaseService.GetLoadedValue, row T+1 holds CellFitStyle, rows
  ''' T+3 and T+4 hold group Tags and column captions, and data starts at row T+5. CellFitStyle, or
  ''' "0.00_ " when it is empty, also names the sheet. An empty grid shows a message and returns
  ''' False before Excel is started.
  ''' </summary>
  Public Function ExportGridToExcel(ByVal Dgv As DataGridView, ByVal CellFitStyle As String, ByVal XlTitleRowLineNum As Integer) As Boolean
    If Dgv.RowCount = 0 Then
      MessageBox.Show("内容为空", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Return 0
    Else
      ShowWaiting("正在写入Excel表格...")
    End If
    If CellFitStyle.Length = 0 Then CellFitStyle = "0.00_ "
    If XlTitleRowLineNum < 1 Then XlTitleRowLineNum = 1
    Dim Xapp As Excel.Application
    Try
      Xapp = New Excel.ApplicationClass
    Catch ex As Exception
      HideWaiting()
      MessageBox.Show(AuditLog.FormatRecordText(608L, "404: Server fault", "Excel没有安装,请联系我们购买安装光盘"), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Return 0
    End Try
    Try
      Xapp.Workbooks.Add()
      Xapp.Visible = True
      ' Excel allows sheet names of at most 31 characters, so longer text is cut.
      Xapp.ActiveSheet.Name = TextHelper.Left(CellFitStyle, 31)
      Xapp.ActiveSheet.Cells(XlTitleRowLineNum, 1) = DatabaseService.GetLoadedValue()
      Xapp.ActiveSheet.Cells(XlTitleRowLineNum + 1, 1) = CellFitStyle
      Dim iRowIDX As Integer = XlTitleRowLineNum + 3
      Dim aStr As String
      '+++++++++++++++++++++++++++++++++++++++++++

      Dim dt As New DataTable
      Dim acc As DataColumn
      Dim dr As DataRow
      '==========================================
      acc = New DataColumn()
      acc.ColumnName = "name"
      acc.DataType = GetType(String)
      acc.MaxLength = 250
      dt.Columns.Add(acc)
      '
      acc = New DataColumn()
      acc.ColumnName = "headername"
      acc.DataType = GetType(String)
      acc.MaxLength = 250
      dt.Columns.Add(acc)
      '
      acc = New DataColumn()
      acc.ColumnName = "displayindex"
      acc.DataType = GetType(Integer)
      dt.Columns.Add(acc)
      '
      acc = New DataColumn()
      acc.ColumnName = "type"
      acc.DataType = GetType(String)
      acc.MaxLength = 3
      dt.Columns.Add(acc)
      '
      acc = New DataColumn()
      acc.ColumnName = "width"
      acc.DataType = GetType(Decimal)
      dt.Columns.Add(acc)
      '
      acc = New DataColumn()
      acc.ColumnName = "format"
      acc.DataType = GetType(String)
      acc.MaxLength = 100
      dt.Columns.Add(acc)
      Dim iColumnNum As Integer
      '==========================================
      For Each dgvc As DataGridViewColumn In Dgv.Columns
        If dgvc.Visible = True Then
          dr = dt.NewRow
          dr("name") = dgvc.Name
          dr("headername") = dgvc.Tag
          dr("displayindex") = dgvc.DisplayIndex + 1
          dr("type") = ImeHelper.ColumnNumberToLetters(CLng(dr("displayindex")))
          dr("width") = dgvc.Width
          Select Case dgvc.DefaultCellStyle.Alignment
            Case DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.BottomLeft
              dr("format") = "-4131"
            Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight
              dr("format") = "-4152"
            Case Else
              dr("format") = "-4108"
          End Select
          dt.Rows.Add(dr)
        End If
      Next
      iColumnNum = dt.Rows.Count
      ' Sorting by display position and renumbering removes the gaps left by hidden columns.
      ' Visible DisplayIndex values 0, 2 and 5 become 1, 3 and 6, and then sheet columns 1, 2 and
      ' 3, or A, B and C.
      Dim DV As New DataView(dt)
      DV.Sort = "displayindex"
      Dim dtt As DataTable = dt.Clone
      For i As Integer = 0 To dt.Rows.Count - 1
        dr = dtt.NewRow
        dr("name") = DV(i)("name")
        dr("headername") = DV(i)("headername")
        dr("displayindex") = i + 1
        dr("type") = ImeHelper.ColumnNumberToLetters(i + 1)
        dr("width") = DV(i)("width")
        dr("format") = DV(i)("format")
        dtt.Rows.Add(dr)
      Next
      For Each dr In dtt.Rows
        Xapp.ActiveSheet.Cells(iRowIDX, dr("displayindex")) = Dgv.Columns(dr("name")).Tag
        Xapp.ActiveSheet.Cells(iRowIDX + 1, dr("displayindex")) = Dgv.Columns(dr("name")).HeaderText
        ' A column with no Tag has its two header cells merged vertically. A column whose Tag
        ' equals that of the grid column just before it by Index has its upper cell cleared and
        ' merged with the cell to its left in the sheet. With T = 1 and sheet columns C and D both
        ' tagged, C4:D4 is merged.
        If Dgv.Columns(dr("name")).Tag = "" Then
          aStr = ImeHelper.ColumnNumberToLetters(CLng(dr("displayindex"))) & iRowIDX & ":" & ImeHelper.ColumnNumberToLetters(CLng(dr("displayindex"))) & (iRowIDX + 1)
          Xapp.ActiveSheet.Range(aStr).Merge()
        ElseIf Dgv.Columns(dr("name")).Index > 0 AndAlso Dgv.Columns(dr("name")).Tag = Dgv.Columns(Dgv.Columns(dr("name")).Index - 1).Tag Then
          Xapp.ActiveSheet.Cells(iRowIDX, dr("displayindex")) = ""
          aStr = ImeHelper.ColumnNumberToLetters(CLng(dr("displayindex") - 1)) & iRowIDX & ":" & ImeHelper.ColumnNumberToLetters(CLng(dr("displayindex"))) & iRowIDX
          Xapp.ActiveSheet.Range(aStr).Merge()
        End If
      Next
      iRowIDX += 1
      iRowIDX += 1
      '+++++++++++++++++++++++++++++++++++++++++++
      For Each dgvr As DataGridViewRow In Dgv.Rows
        For Each dr In dtt.Rows
          Xapp.ActiveSheet.Cells(iRowIDX, dr("displayindex")) = dgvr.Cells(dr("name")).Value
        Next
        iRowIDX += 1
        Xapp.ActiveSheet.Cells(iRowIDX, 1).Select()
        Application.DoEvents()
      Next
      For Each dr In dtt.Rows
        aStr = dr("type") & ":" & dr("type")
        Xapp.ActiveSheet.Range(aStr).ColumnWidth = Dgv.Columns(dr("name")).Width / ScaleFactor
      Next
      ' The title row and the subtitle row are each merged across all exported columns and
      ' centred; the subtitle uses a 20-point font.
      aStr = "A" & XlTitleRowLineNum & ":" & ImeHelper.ColumnNumberToLetters(iColumnNum) & XlTitleRowLineNum
      Xapp.ActiveSheet.Range(aStr).Merge()
      Xapp.ActiveSheet.Range(aStr).HorizontalAlignment = -4108 'center,-4131:left; -4152: right
      aStr = "A" & (XlTitleRowLineNum + 1) & ":" & ImeHelper.ColumnNumberToLetters(iColumnNum) & (XlTitleRowLineNum + 1)
      Xapp.ActiveSheet.Range(aStr).Merge()
      Xapp.ActiveSheet.Range(aStr).Font.Size = 20
      Xapp.ActiveSheet.Range(aStr).HorizontalAlignment = -4108
      ' This range covers both header rows and all data rows. Each border is set inside its own
      ' Try, so a failure on one border does not stop the others or the export.
      aStr = "A" & (XlTitleRowLineNum + 3) & ":" & ImeHelper.ColumnNumberToLetters(iColumnNum) & (iRowIDX - 1)
      Try
        Xapp.ActiveSheet.Range(aStr).Borders(7).LineStyle = 1
      Catch
      End Try
      Try
        Xapp.ActiveSheet.Range(aStr).Borders(8).LineStyle = 1
      Catch
      End Try
      Try
        Xapp.ActiveSheet.Range(aStr).Borders(9).LineStyle = 1
      Catch
      End Try
      Try
        Xapp.ActiveSheet.Range(aStr).Borders(10).LineStyle = 1
      Catch
      End Try
      Try
        Xapp.ActiveSheet.Range(aStr).Borders(11).LineStyle = 1
      Catch
      End Try
      Try
        Xapp.ActiveSheet.Range(aStr).Borders(12).LineStyle = 1
      Catch
      End Try
      Xapp.ActiveSheet.Range(aStr).VerticalAlignment = -4160
      Xapp.ActiveSheet.Range(aStr).WrapText = True
      ' Each column is aligned to match its grid alignment code collected earlier.
      For Each dr In dtt.Rows
        aStr = dr("type") & (XlTitleRowLineNum + 3) & ":" & dr("type") & iRowIDX
        Select Case dr("format")
          Case "-4131" 'xlLeft
            Xapp.ActiveSheet.Range(aStr).HorizontalAlignment = -4131
          Case "-4152" 'xlRight
            Xapp.ActiveSheet.Range(aStr).HorizontalAlignment = -4152
          Case Else 'xlCenter
            Xapp.ActiveSheet.Range(aStr).HorizontalAlignment = -4108
        End Select
      Next dr
      ' The two header rows are centred, made bold and set to DefaultRowHeight.
      aStr = "A" & (XlTitleRowLineNum + 3) & ":" & ImeHelper.ColumnNumberToLetters(iColumnNum) & (XlTitleRowLineNum + 4)
      Xapp.ActiveSheet.Range(aStr).HorizontalAlignment = -4108
      Xapp.ActiveSheet.Range(aStr).Font.Bold = True
      Xapp.ActiveSheet.Range(aStr).EntireRow.RowHeight = DefaultRowHeight
      Xapp.ActiveSheet.Cells(XlTitleRowLineNum, 1).Select()
      ' Freezing below row T+4 keeps the title and both header rows in view while the data
      ' scrolls; with T = 1, rows 1 to 5 stay fixed.
      Xapp.ActiveWindow.SplitRow = XlTitleRowLineNum + 4
      Xapp.ActiveWindow.FreezePanes = True
      ' Excel stays open and visible for the user; only this reference is dropped.
      Xapp = Nothing
      HideWaiting()
    Catch ex As Exception
      ' Err.Number is taken from the caught exception. These codes choose a specific message; any
      ' other error is sent to AuditLog.WriteAuditEntry. Every failure returns False.
      If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
        MessageBox.Show(AuditLog.FormatRecordText(125L, "147: You forget to install Microsoft office Excel first.", "没安装excel文件或者添加不成功，请重新安装excel"), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      ElseIf Err.Number = 50290 Then
        MessageBox.Show(AuditLog.FormatRecordText(562L, "50290: Interrupted automation  operation.", "EXCEL出错，请先关闭您当前的Excel窗口"), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Else
        AuditLog.WriteAuditEntry(Err.Number, Err.Description, "薪资系统出错: ", MessageBoxIcon.Exclamation, False)
      End If
      Return 0
    End Try
    HideWaiting()
    Return True
  End Function
  ''' <summary>
  ''' Row height used for the two exported header rows.
  ''' </summary>
  Public DefaultRowHeight As Integer = 36
  ''' <summary>
  ''' Uses the same alignment-to-Excel mapping as ExportGridToExcel. An unknown or missing column
  ''' returns -4108, the centre code.
  ''' </summary>
  Public Function GetExcelHorizontalAlignment(ByVal Dgv As DataGridView, ByVal fldname As String) As Integer
    Try
      Select Case Dgv.Columns(fldname).DefaultCellStyle.Alignment
        Case DataGridViewContentAlignment.BottomLeft, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.TopLeft
          Return -4131
        Case DataGridViewContentAlignment.BottomRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.TopRight
          Return -4152
        Case Else
          Return -4108
      End Select
    Catch
      Return -4108
    End Try
  End Function

#End Region

  ''' <summary>
  ''' The Excel number format of a grid column, from its display format ("N2" gives "#,##0.00").
  ''' A missing column or another format falls back to "General".
  ''' </summary>
  Public Function GetExcelFormat(ByVal Dgv As DataGridView, ByVal fldname As String) As String
    Try
      Dim fmt As String = Dgv.Columns(fldname).DefaultCellStyle.Format
      If fmt.StartsWith("N") Or fmt.StartsWith("F") Then
        ' StartsWith is case-sensitive regardless of Option Compare Text, so "n2" gives "General".
        ' "F0" gives "0", and a bare "N" has Val("") = 0, giving "#,##0".
        Dim digits As Integer = CInt(Val(fmt.Substring(1)))
        Return IIf(fmt.StartsWith("N"), "#,##0", "0") & IIf(digits > 0, "." & New String("0"c, digits), "")
      End If
      Return "General"
    Catch
      Return "General"
    End Try
  End Function

#Region "Use the = key to move back to the previous field"
  ''' <summary>
  ''' "+{TAB}" sends Shift+Tab, and setting Handled keeps the "=" character from being typed into a
  ''' field that uses this filter.
  ''' </summary>
  Public Sub ConvertEqualsKeyToShiftTab(ByVal e As System.Windows.Forms.KeyPressEventArgs)
    If e.KeyChar = "=" Then
      SendKeys.Send("+{TAB}")
      e.Handled = True
    End If
  End Sub
#End Region

#Region "Key filters for KeyPress"
  ''' <summary>Enter moves focus to the next field, as Tab would, and is swallowed.</summary>
  Public Sub EnterKeyToTab(ByVal e As System.Windows.Forms.KeyPressEventArgs)
    If e.KeyChar = Chr(13) Then
      SendKeys.Send("{TAB}")
      e.Handled = True
    End If
  End Sub

  ''' <summary>Only digits, the decimal point, the minus sign and editing keys are typed.</summary>
  Public Sub OnlyNumericKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
    ' Each keystroke is judged on its own, so position and count are not checked: "1-2..3" can
    ' still be typed, and pasted text bypasses this filter.
    If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-") Then
      e.Handled = True
    End If
  End Sub

  ''' <summary>Quotes, which would break the SQL the text goes into, are not typed.</summary>
  Public Sub CheckIsExcludeChar(ByVal e As System.Windows.Forms.KeyPressEventArgs)
    ' Only typed keys are filtered; text pasted into the field is not checked.
    If e.KeyChar = "'" Or e.KeyChar = """" Then
      e.Handled = True
    End If
  End Sub
#End Region

#Region " Language support "
  ''' <summary>
  ''' Language code read by FormatGridColumns, ApplyFormLanguage and GetReportValue. The last two
  ''' treat any value except "zh" or "zt" as English, while FormatGridColumns changes captions only
  ''' for "zh", "zt" or "en".
  ''' </summary>
  Public ReportType As String = "zh"
  Public CommonString As String = ""
  ''' <summary>
  ''' Filled by LoadReportTable. ApplyFormLanguage selects its 'Contol' rows and GetReportValue its
  ''' 'message' rows.
  ''' </summary>
  Public ReportTable As DataTable
  ''' <summary>
  ''' If loading fails, ReportTable keeps its previous value, which may be Nothing. Later lookups
  ''' then fail inside their own Try blocks.
  ''' </summary>
  Public Sub LoadReportTable()
    Try
      Dim QueryString As String
      QueryString = "Select * from TblSetupOption where type='language'"
      Dim theOleDbDataAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(QueryString, DatabaseModule.OpenUseConn())
      ReportTable = New DataTable
      theOleDbDataAdapter.Fill(ReportTable)
    Catch
    End Try
  End Sub

  ''' <summary>
  ''' For each row selected for this form: when the element name equals the form's Name, the form
  ''' caption is set; otherwise each top-level control tree is searched for a control with that
  ''' name. The work grows with rows × controls, and any error stops the rows that follow.
  ''' </summary>
  Public Sub ApplyFormLanguage(ByVal e As Form)
    Try
      Dim ayArr() As DataRow
      ayArr = ReportTable.Select("optionTable='" & e.Name & "' and type='Contol'")
      Select Case ReportType
        Case "zh" 'simple chinese
          For Each tfrmRow As DataRow In ayArr
            If tfrmRow("optionElement") = e.Name Then
              e.Text = tfrmRow("zh")
            Else
              For Each crtl As Object In e.Controls
                SetControlCaption(crtl, tfrmRow("optionElement"), tfrmRow("zh"))
              Next
            End If
          Next
        Case "zt" 'traditional chinese
          For Each tfrmRow As DataRow In ayArr
            If tfrmRow("optionElement") = e.Name Then
              e.Text = tfrmRow("zt")
            Else
              For Each crtl As Object In e.Controls
                SetControlCaption(crtl, tfrmRow("optionElement"), tfrmRow("zt"))
              Next
            End If
          Next
        Case Else 'use English as default language
          For Each tfrmRow As DataRow In ayArr
            If tfrmRow("optionElement") = e.Name Then
              e.Text = tfrmRow("en")
            Else
              For Each crtl As Object In e.Controls
                SetControlCaption(crtl, tfrmRow("optionElement"), tfrmRow("en"))
              Next
            End If
          Next
      End Select
    Catch
    End Try
  End Sub

  ''' <summary>
  ''' Checks the control itself, then its direct children, recursing into any child that has
  ''' children. A direct child match ends the search at this level, but a match found in a deeper
  ''' call does not stop the loop that made the call.
  ''' </summary>
  Private Sub SetControlCaption(ByVal crtl As Control, ByVal element_name As String, ByVal element_newCaption As String)
    Dim clst As Control
    If crtl.Name = element_name Then
      crtl.Text = element_newCaption
    Else
      For Each clst In crtl.Controls
        If clst.Name = element_name Then
          clst.Text = element_newCaption
          Exit Sub
        Else
          If clst.Controls.Count > 0 Then
            Call SetControlCaption(clst, element_name, element_newCaption)
          End If
        End If
      Next
    End If
  End Sub
#End Region


#Region " Switch language"
  ''' <summary>
  ''' Switches between "zh" and "zt". Any other value becomes "en", the English setting.
  ''' Each form in mFormList is called late-bound, so the first form without
  ''' ChangeInterfaceLanguage ends the loop.
  ''' </summary>
  Public Sub ToggleReportTypeAndCloseForms()
    If ReportType = "zh" Then
      ReportType = "zt"
    ElseIf ReportType = "zt" Then
      ReportType = "zh"  'Update current language to be simple chinese
    ElseIf ReportType = "zh" Then
      ReportType = "en"
    Else
      ReportType = "en"
    End If
    ' The shared title used in message boxes is rebuilt after each switch from
    ' AuditLog.FormatRecordText and a fixed suffix.
    DatabaseModule.Title = _
    AuditLog.FormatRecordText(0L, String.Empty, "SolleVik") & " Contoso Ledger Corp."
    Try
      ' Each form is called late-bound through Object, so its ChangeInterfaceLanguage method is
      ' found only at run time.
      For Each frm As Object In My.Forms.frmMDI.mFormList
        frm.ChangeInterfaceLanguage()
      Next
    Catch
    End Try
  End Sub

#End Region

#Region " Setup for part of language_support"
  ''' <summary>
  ''' Returns the first matching 'message' row's text in the current language. A missing row, or a
  ''' null text that cannot convert to String, returns the literal string "Nothing", not a null
  ''' reference.
  ''' </summary>
  Public Function GetReportValue(ByVal frm_name As String, ByVal element_name As String) As String
    Try
      Dim rows() As DataRow
      rows = ReportTable.Select("optionTable='" & frm_name & "' and optionElement='" & element_name & "' and type='message'")
      Select Case ReportType
        Case "zh"
          Return rows(0)("zh")
        Case "zt"
          Return rows(0)("zt")
        Case Else 'Default is English
          Return rows(0)("en")
      End Select
    Catch
      Return "Nothing"
    End Try
  End Function
#End Region

#Region "Find all related controls with .Find method under mdi Forms"
  ''' <summary>
  ''' Searches depth-first: each top-level control is checked, then its whole subtree, before the
  ''' next top-level control. The result passes through foundControl, which is cleared at the start
  ''' of every call, and Nothing comes back when no control has the name.
  ''' </summary>
  Public Function FindControlByName(ByVal Getformdata As Form, ByVal SaCtlName As String) As Control
    foundControl = Nothing

    '--------Search form's controls first
    For Each ct As Object In Getformdata.Controls
      If ct.Name = SaCtlName Then
        Return ct
      End If
      SearchChildControls(ct, SaCtlName)
      If foundControl IsNot Nothing Then
        Return foundControl
      End If
    Next 'form control
    Return foundControl
  End Function

  ''' <summary>
  ''' Shared result slot written by SearchChildControls and read by FindControlByName.
  ''' </summary>
  Private foundControl As Control
  ''' <summary>
  ''' Exit Sub leaves only the current level of the recursion. The caller checks foundControl after
  ''' each subtree to stop further searching.
  ''' </summary>
  Private Sub SearchChildControls(ByVal formCtl As Control, ByVal sCtl As String)
    For Each ct As Control In formCtl.Controls 'form control'recursive search
      If ct.Name = sCtl Then
        foundControl = ct
        Exit Sub
      End If
      If ct.Controls.Count > 0 Then
        SearchChildControls(ct, sCtl)
      End If
    Next
  End Sub
#End Region

#Region "Runs the file explorer, and navigates to the launchpath"
  Public Sub OpenToolkitFolder()
    ' Process.Start on a folder path opens it in the shell's file browser. The folder is looked
    ' for under the application's startup directory.
    Dim FOLDERTOOPEN As String = Application.StartupPath & "\ComputerACSkit\"
    If FileHelper.DirectoryExists(FOLDERTOOPEN) = True Then
      Try
        Process.Start(FOLDERTOOPEN)
      Catch ex As Exception
        MessageBox.Show(ex.Message, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End Try
    Else
      MessageBox.Show("Directory not exists !", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End If
  End Sub
#End Region

#Region "Opens the help file of the program"
  Public Sub OpenHelpHTMLFile()
    ' The help page opens in whatever program the system associates with .htm files.
    Dim HELPFILE As String = Application.StartupPath & "\Help\index.htm"
    If FileHelper.FileExists(HELPFILE) = True Then
      Try
        Process.Start(HELPFILE)
      Catch ex As Exception
        MessageBox.Show(ex.Message, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End Try
    Else
      MessageBox.Show("Help file not exists !", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End If
  End Sub
#End Region

#Region " sound_effect"
  ''' <summary>
  ''' Cached sound switch, True until LoadSoundSetting reads the stored value. PlaySound checks it
  ''' before each sound.
  ''' </summary>
  Public SoundEnabled As Boolean = True
  ''' <summary>
  ''' The in-memory flag and the stored value change only when the 'sound_effect_on' row exists;
  ''' without it, nothing changes. The command builder supplies the UPDATE command for apa.Update.
  ''' </summary>
  Public Sub SaveSoundSetting(ByVal sound_effect_on As Boolean)
    Try
      Dim aSqlStr As String
      aSqlStr = "Select * from TblSetupOption where type='general' and index='sound_effect_on'"
      Dim apa As New OleDb.OleDbDataAdapter(aSqlStr, DatabaseModule.OpenUseConn())
      Dim cbstnc As New OleDb.OleDbCommandBuilder(apa)
      Dim dt As New DataTable
      apa.Fill(dt)
      If dt.Rows.Count >= 1 Then
        SoundEnabled = sound_effect_on
        dt.Rows(0)("value_b") = sound_effect_on
        apa.Update(dt)
      End If
    Catch
    End Try
  End Sub

  ''' <summary>
  ''' Returns the current flag after trying to refresh it. Any error, including a value that cannot
  ''' convert to Boolean, returns True without changing SoundEnabled.
  ''' </summary>
  Public Function LoadSoundSetting() As Boolean
    Try
      Dim aSqlStr As String
      aSqlStr = "Select * from TblSetupOption where type='general' and index='sound_effect_on'"
      Dim apa As New OleDb.OleDbDataAdapter(aSqlStr, DatabaseModule.OpenUseConn())
      Dim dt As New DataTable
      apa.Fill(dt)
      If dt.Rows.Count >= 1 Then
        SoundEnabled = dt.Rows(0)("value_b")
      End If
      Return SoundEnabled
    Catch
      Return True
    End Try
  End Function

  ''' <summary>
  ''' Load reads the file before playback, and Play then plays it without waiting. A missing or
  ''' unreadable file fails silently.
  ''' </summary>
  Public Sub PlaySound(ByVal sound_file_name As String)
    Try
      If SoundEnabled Then
        Dim sp As New Media.SoundPlayer
        sp.SoundLocation = sound_file_name
        sp.Load()
        sp.Play()
      End If
    Catch
    End Try
  End Sub

#End Region

#Region " use interface shows last year's current date or last month's footer information"
  ''' <summary>
  ''' Cached switch for the 'display_dmy_in_last_year' row, True until LoadShowExtraSetting reads
  ''' it. It is saved and loaded the same way as SoundEnabled.
  ''' </summary>
  Public ShowExtraInfo As Boolean = True
  ''' <summary>
  ''' The flag and the stored value change only when the row exists; otherwise the call has no
  ''' effect.
  ''' </summary>
  Public Sub SaveShowExtraSetting(ByVal display_way_boolean As Boolean)
    Try
      Dim aSqlStr As String
      aSqlStr = "Select * from TblSetupOption where type='general' and index='display_dmy_in_last_year'"
      Dim apa As New OleDb.OleDbDataAdapter(aSqlStr, DatabaseModule.OpenUseConn())
      Dim cbstnc As New OleDb.OleDbCommandBuilder(apa)
      Dim dt As New DataTable
      apa.Fill(dt)
      If dt.Rows.Count >= 1 Then
        ShowExtraInfo = display_way_boolean
        dt.Rows(0)("value_b") = display_way_boolean
        apa.Update(dt)
      End If
    Catch
    End Try
  End Sub

  ''' <summary>
  ''' Any error returns True and leaves ShowExtraInfo unchanged.
  ''' </summary>
  Public Function LoadShowExtraSetting() As Boolean
    Try
      Dim aSqlStr As String
      aSqlStr = "Select * from TblSetupOption where type='general' and index='display_dmy_in_last_year'"
      Dim apa As New OleDb.OleDbDataAdapter(aSqlStr, DatabaseModule.OpenUseConn())
      Dim dt As New DataTable
      apa.Fill(dt)
      If dt.Rows.Count >= 1 Then
        ShowExtraInfo = dt.Rows(0)("value_b")
      End If
      Return ShowExtraInfo
    Catch
      Return True
    End Try
  End Function
#End Region

#Region " Close mdi forms by name"
  ''' <summary>
  ''' Every form in frmMDI's list whose Name matches, ignoring case, is closed. An error, such as an
  ''' entry that is not a Form, ends the loop silently.
  ''' </summary>
  Public Sub CloseFormByName(ByVal ParentForm As String)
    Try
      Dim ayn As Object
      For Each ayn In My.Forms.frmMDI.mFormList
        If CType(ayn, Form).Name = ParentForm Then CType(ayn, Form).Close()
      Next
    Catch
    End Try
  End Sub
#End Region

End Module
End Namespace
