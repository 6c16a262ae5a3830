Option Compare Text

Imports System.Data.OleDb
Imports FlexCell

Partial Public Class frmGLJournal_query

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closing undoes what HandleFormLoad set up: it drops the form from the MDI form list it
    ''' joined at the end of loading, keeps the edits in both grids, writes back PendingRemark only
    ''' when it holds text, and saves the location only in the Normal state, because a maximized or
    ''' minimized form's bounds are not the ones the user arranged.
    ''' </summary>
    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDataList_main)
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDataList_detail)

        ' PendingRemark is filled at load from ReadTextSetting and is also the caption of
        ' btnLastPrintFormat, so an empty value is not written back.
        If AppData.VoucherDb.PendingRemark.Length > 0 Then
            Call AppData.VoucherDb.SavePendingRemark()
        End If

        If Me.WindowState = FormWindowState.Normal Then
            Helpers.WorkspaceHelpers.SaveFormLocation(Me)
        End If
    End Sub

    ''' <summary>
    ''' Steps run in this order: restore the saved position, load the button icons, show the last
    ''' print format, translate captions, hide the waiting indicator, and finally add the form to
    ''' the MDI list.
    ''' </summary>
    Private Sub HandleFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)

        ' A missing or unreadable icon file throws here; the empty Catch lets the form open with
        ' the remaining buttons lacking images instead of failing to load.
        Try
            'Assign images for command buttons
            Me.btnSelectAll.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\images\" & "SelectAll.ico")
            Me.btnSelectNone.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\images\" & "SelectNone.ico")
            Me.btnFilter.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\images\" & "VoucherFind.ico")
            Me.btnPrint.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\images\" & "Print.ico")
            Me.btnShowVoucher.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\images\" & "showVoucher.ico")
            Me.btnExportExcel.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\images\" & "excel1.ico")
        Catch
        End Try

        ' The stored text becomes PendingRemark, which drives whether the last-print-format button
        ' shows and what it says.
        Dim strLastPrintFormat As String = AppData.VoucherDb.ReadTextSetting()
        If strLastPrintFormat.Length >= 0 Then
            AppData.VoucherDb.PendingRemark = strLastPrintFormat
        End If

        ' An empty remark hides btnLastPrintFormat; any other value becomes its caption.
        If AppData.VoucherDb.PendingRemark.Length > 0 Then
            btnLastPrintFormat.Visible = True
            btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        Else
            btnLastPrintFormat.Visible = False
        End If

        ' The grids have no data yet, so the column formatting done inside ChangeInterfaceLanguage
        ' is repeated in LoadParameterVoucher once data arrives.
        Call ChangeInterfaceLanguage()
        Helpers.WorkspaceHelpers.HideWaiting()

        'Add Form
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

#Region "2. Descriptions"

    'Filter and process data
    Private Sub OpenFilterDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        ' Created before the Try so the Catch can still close the dialog.
        Dim frmX As New frmGLJournal_filter
        Try
            ' The filter's clauses start with " and " (none for all vouchers).
            If frmX.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' A filter of " and VoucherType = 'PT'" yields the condition "1 = 1 and
                ' VoucherType = 'PT'", which LoadParameterVoucher uses for both the header and
                ' detail queries.
                Call LoadParameterVoucher("1 = 1" & frmX.mstrFilterCriteria)
                frmX.Close()
            End If
        Catch ex As Exception
            ' Closing may throw again, for example on a dialog already disposed; this inner Try
            ' keeps that from hiding the original error message.
            Try
                frmX.Close()
            Catch
            End Try
            MessageBox.Show(ex.Message, AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Load the vouchers that match the filter
    Public Sub LoadParameterVoucher(ByVal strWhereCondition As String)
        ' Fills the header grid and the detail grid from the same WHERE condition, so every column
        ' named in the filter must exist in both Tfi_GLBook and Tfi_GLBook_Detail, and both are
        ' sorted by DateDoc, VoucherType and DocNum so the two lists come in the same voucher
        ' order.
        Dim da As OleDbDataAdapter
        Dim dtb As DataTable
        Dim dtcol As DataColumn

        ' The constant 0 only reserves the SelectStatus name in the query result; the column is
        ' replaced below.
        Dim strSQL As String = _
                   "SELECT 0 as SelectStatus, * " & _
                   "FROM Tfi_GLBook " & _
                   " Where " & strWhereCondition & _
                   " Order by DateDoc,VoucherType,DocNum "
        da = New OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
        dtb = New DataTable
        da.Fill(dtb)
        ' Adding a column with a DefaultValue to a filled DataTable sets that value in the rows
        ' already present, so every loaded voucher starts unticked.
        dtcol = New DataColumn
        dtcol.ColumnName = "SelectStatus"
        dtcol.DataType = GetType(Boolean)
        dtcol.DefaultValue = False
        ' The query's numeric SelectStatus gives way to the Boolean one the tick box needs.
        dtb.Columns.Remove("SelectStatus")
        ' Columns.Add appends, so after the swap SelectStatus is the last column of the table
        ' rather than the first.
        dtb.Columns.Add(dtcol)
        Me.dgvDataList_main.DataSource = dtb

        Helpers.WorkspaceHelpers.StyleGridEditable(dgvDataList_main)
        Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList_main)

        ' Set after the helper styling so these settings win over whatever the helpers applied.
        Me.dgvDataList_main.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.dgvDataList_main.AllowUserToAddRows = False

        'Disable edit column
        For Each dgvCol As DataGridViewColumn In Me.dgvDataList_main.Columns
            ' Only the tick box stays editable; all voucher data in the main grid is read-only.
            If Not dgvCol.Name = "SelectStatus" Then
                dgvCol.ReadOnly = True
            End If
        Next

        'Detail
        strSQL = _
        "SELECT * " & _
        "FROM Tfi_GLBook_Detail " & _
        " Where " & strWhereCondition & _
        " Order by DateDoc,VoucherType,DocNum, Tfi_GLBook_Detail_AutoId "

        da = New OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
        dtb = New DataTable
        da.Fill(dtb)
        Me.dgvDataList_detail.DataSource = dtb
        Helpers.WorkspaceHelpers.StyleGridDefault(Me.dgvDataList_detail)
        Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList_detail)
    End Sub

    ''' <summary>
    ''' Both grids share one header painter, so their headers look the same.
    ''' </summary>
    Private Sub HandleGridCellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList_main.CellPainting, dgvDataList_detail.CellPainting
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub


#End Region

#Region "Toolbar"

    'Using short cut keys
    Private Sub HandleKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help page; F2 switches the report type and closes open forms through the
        ' helper.
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

#End Region

#Region "Multi-Language"

    ''' <summary>
    ''' Public so the form can be re-translated while open; captions are looked up by form name and
    ''' button name, and an exception from any lookup stops the remaining captions and is swallowed.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try

            'Description
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList_main)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList_detail)

            'text
            Me.btnSelectAll.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnSelectAll.Name)
            Me.btnSelectNone.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnSelectNone.Name)
            Me.btnFilter.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnFilter.Name)
            Me.btnPrint.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnPrint.Name)
            ' The print menu entries, general and X1 layouts each with a data-only variant, are
            ' translated like the toolbar buttons.
            Me.btnPrint_general.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnPrint_general.Name)
            Me.btnPrint_X1.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnPrint_X1.Name)
            Me.btnPrint_general_onlydata.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnPrint_general_onlydata.Name)
            Me.btnPrint_X1_onlydata.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnPrint_X1_onlydata.Name)

            Me.btnShowVoucher.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnShowVoucher.Name)
            Me.btnPrint_more.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnPrint_more.Name)

            Me.btnExportExcel.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportExcel.Name)
            Me.btnExportDirectly.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportDirectly.Name)

            ' The export print-format entries, numbered one to five, get their captions the same
            ' way.
            Me.btnExportPrintFormat.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportPrintFormat.Name)
            Me.btnExportPrintFormat1.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportPrintFormat1.Name)
            Me.btnExportPrintFormat2.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportPrintFormat2.Name)
            Me.btnExportPrintFormat3.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportPrintFormat3.Name)
            Me.btnExportPrintFormat4.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportPrintFormat4.Name)
            Me.btnExportPrintFormat5.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportPrintFormat5.Name)

            ' The X1 export formats are numbered from 0 to 5, unlike the general set above, which
            ' starts at 1.
            Me.btnExportPrintFormat_X1_0.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportPrintFormat_X1_0.Name)
            Me.btnExportPrintFormat_X1_1.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportPrintFormat_X1_1.Name)
            Me.btnExportPrintFormat_X1_2.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportPrintFormat_X1_2.Name)
            Me.btnExportPrintFormat_X1_3.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportPrintFormat_X1_3.Name)
            Me.btnExportPrintFormat_X1_4.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportPrintFormat_X1_4.Name)
            Me.btnExportPrintFormat_X1_5.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportPrintFormat_X1_5.Name)

        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
