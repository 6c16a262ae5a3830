' Lets the user choose which columns of the two journal grids are shown, and sends the checked
' vouchers to print or preview. A right-click on a column header rebuilds a context menu from the
' shared item table, with one checkable entry per column of the clicked grid. Toggling an entry
' writes the flag back through the item adapter and shows or hides the column. Row selection lives
' in the SelectStatus cell of the main grid, and the print handlers collect the ItemIDs of checked
' rows into a comma list for a preview form. The numbered format buttons store their report name
' in AppData.VoucherDb.PendingRemark, which the last-format button reuses, and Option Compare Text
' makes the ReportType Select Case tests ignore case.
Option Compare Text
Option Explicit On
Partial Public Class frmGLJournal_query
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills ContextMenuDGV with one checkable item per item-table row whose CallingFormName and
    ''' CallingMenu match the given form and grid names. Any exception is swallowed, so the menu may
    ''' be left partly built.
    ''' </summary>
    Private Sub BuildColumnMenu(ByVal callingFormName As String, ByVal callingDgvName As String)
        Try
            Dim intNo As Short, Dr() As DataRow, mnuCheck As ToolStripMenuItem
            ' The upper bound is evaluated once before the loop, so removing index 0 Count times
            ' clears every old entry before the new ones are added.
            For intNo = 0 To Me.ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            Dr = Helpers.WorkspaceHelpers.LoadedItemTable.Select("CallingFormName = '" & callingFormName & "' AND CallingMenu = '" & callingDgvName & "'")
            For intNo = 0 To Dr.Length - 1
                mnuCheck = New ToolStripMenuItem
                mnuCheck.Name = CType(Dr(intNo).Item("ColumnName"), String)
                mnuCheck.CheckOnClick = True
                ' The initial check state comes from the stored Visible flag, so the menu mirrors
                ' the saved layout rather than the grid's current state.
                mnuCheck.Checked = CType(Dr(intNo).Item("Visible"), Boolean)

                ' The caption language follows ReportType: "vn" and "en" pick their own caption
                ' column, and any other value falls back to Caption_JP.
                Select Case Helpers.WorkspaceHelpers.ReportType
                    Case "vn"
                        mnuCheck.Text = CType(Dr(intNo).Item("Caption_VN"), String)
                    Case "en"
                        mnuCheck.Text = CType(Dr(intNo).Item("Caption_EN"), String)
                    Case Else : mnuCheck.Text = CType(Dr(intNo).Item("Caption_JP"), String)
                End Select

                ' Tag carries the BindingColumn value, which the toggle handler uses to find the
                ' row to update; Name holds the grid column name used to show or hide the column.
                mnuCheck.Tag = Dr(intNo).Item("BindingColumn")
                AddHandler mnuCheck.CheckedChanged, AddressOf OnColumnMenuItemToggled
                Me.ContextMenuDGV.Items.Add(mnuCheck)
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Saves the new visibility to the item table and the database, then applies it to the grid. If
    ''' no row matches, Dr(0) throws and the Catch logs it and leaves everything unchanged.
    ''' </summary>
    Private Sub OnColumnMenuItemToggled(ByVal e As Object, ByVal m As System.EventArgs)
        Try
            Dim mnuCheck As ToolStripMenuItem, Dr() As DataRow
            mnuCheck = CType(e, ToolStripMenuItem)
            ' The lookup filters on BindingColumn alone, not on form or grid name, so the first
            ' matching row in the whole item table is the one updated.
            Dr = Helpers.WorkspaceHelpers.LoadedItemTable.Select("BindingColumn = '" & mnuCheck.Tag & "'")
            Dr(0)("Visible") = mnuCheck.Checked
            Helpers.WorkspaceHelpers.ItemAdapter.Update(Helpers.WorkspaceHelpers.LoadedItemTable)
            Dr(0).AcceptChanges()

            ' The target grid is picked from the selected tab, not from the grid that opened the
            ' menu: tab 0 means the main grid, any other tab the detail grid.
            If Me.tabControlData.SelectedIndex = 0 Then
                Me.dgvDataList_main.Columns(mnuCheck.Name).Visible = mnuCheck.Checked
            Else
                Me.dgvDataList_detail.Columns(mnuCheck.Name).Visible = mnuCheck.Checked
            End If
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".OnColumnMenuItemToggled", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both grids; a left click falls through and does nothing here.
    ''' </summary>
    Private Sub ShowGridContextMenu(ByVal e As Object, ByVal m As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles _
            dgvDataList_main.ColumnHeaderMouseClick, _
            dgvDataList_detail.ColumnHeaderMouseClick
        If m.Button = Windows.Forms.MouseButtons.Right Then
            Dim src As DataGridView, xInt As Long
            src = CType(e, DataGridView)
            ' The menu's X position is the visible left edge of the clicked column plus the click
            ' offset inside the header cell plus 2 pixels. For example, a column starting at 120
            ' clicked 15 pixels in opens the menu at 137. Y uses the offset within the header
            ' cell, which sits at the top of the grid.
            xInt = src.GetColumnDisplayRectangle(m.ColumnIndex, True).Left
            ' The menu is rebuilt on each right-click, so it always reflects the current item
            ' table for this grid.
            Call BuildColumnMenu(Me.Name, src.Name) 'Setup Menu
            Me.ContextMenuDGV.Show(src, CType(xInt + m.Location.X + 2, Integer), m.Location.Y + 2)
        End If
    End Sub

    ''' <summary>
    ''' Pending cell edits are committed before and after the loop so that every row, including the
    ''' one being edited, ends up holding the new SelectStatus value.
    ''' </summary>
    Private Sub CheckAllRows(ByVal e As Object, ByVal m As System.EventArgs) Handles btnSelectAll.Click
        Try
            Me.dgvDataList_main.EndEdit()
            Me.Validate()
        Catch ex As Exception
        End Try
        Dim dgvr As DataGridViewRow
        For Each dgvr In Me.dgvDataList_main.Rows
            dgvr.Cells("SelectStatus").Value = True
        Next
        Try
            Me.dgvDataList_main.EndEdit()
            Me.Validate()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as CheckAllRows, with every SelectStatus cell set to False.
    ''' </summary>
    Private Sub UncheckAllRows(ByVal e As Object, ByVal m As System.EventArgs) Handles btnSelectNone.Click
        Try
            Me.dgvDataList_main.EndEdit()
            Me.Validate()
        Catch ex As Exception
        End Try
        Dim dgvr As DataGridViewRow
        For Each dgvr In Me.dgvDataList_main.Rows
            dgvr.Cells("SelectStatus").Value = False
        Next
        Try
            Me.dgvDataList_main.EndEdit()
            Me.Validate()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub OnPrintButtonClick(ByVal e As Object, ByVal m As System.EventArgs) Handles btnPrint.Click
        ' Clicking the button face opens its drop-down, so the format choices are reached with a
        ' single click.
        Me.btnPrint.ShowDropDown()
    End Sub
    Private Sub OnPrintRequested(ByVal e As Object, ByVal m As System.EventArgs) Handles btnLastPrintFormat.Click
        ' Reprints with the format last chosen through one of the numbered buttons. While none has
        ' been chosen and PendingRemark is empty, it falls back to "voucher_I".
        If AppData.VoucherDb.PendingRemark.Length > 0 Then
            ExportFromFastReport(AppData.VoucherDb.PendingRemark)
        Else
            ExportFromFastReport("voucher_I") : Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Builds a comma list of the ItemIDs of checked rows and opens a preview form as an MDI child
    ''' showing those vouchers.
    ''' </summary>
    Private Sub PrintSelectedVouchers(ByVal e As Object, ByVal m As System.EventArgs) Handles btnPrint_general.Click
        Dim intNo As Integer, cntProcessed As Integer, cntTotal As Integer, strVoucherID_list As String, drTmp As DataGridViewRow
        Dim p As frmFRVoucher_preview

        Try
            Try
                Me.dgvDataList_main.EndEdit()
                Me.Validate()
            Catch ex As Exception
            End Try

            Call Helpers.WorkspaceHelpers.ShowWaiting("")
            Me.pbProgress.Visible = True
            Me.pbProgress.Value = 0
            cntTotal = 0
            cntProcessed = 0
            intNo = 0
            ' The first pass only counts checked rows, so the second pass can report progress as a
            ' percentage of a known total.
            For Each drTmp In Me.dgvDataList_main.Rows
                If drTmp.Cells("SelectStatus").Value = True Then cntTotal += 1
            Next
            ' With nothing checked, the waiting indicator and progress bar are hidden before the
            ' warning and early exit, so no preview form is opened.
            If cntTotal = 0 Then
                Helpers.WorkspaceHelpers.HideWaiting()
                MessageBox.Show(Logging.AuditLog.FormatRecordText(485, "(L_MSG14)", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.pbProgress.Visible = False
                Exit Sub
            End If

            strVoucherID_list = ""
            For Each drTmp In Me.dgvDataList_main.Rows
                If drTmp.Cells("SelectStatus").Value = True Then
                    ' Every ID is followed by a comma, so checked IDs 12 and 15 give "12,15," with
                    ' a trailing comma.
                    strVoucherID_list = strVoucherID_list & drTmp.Cells("ItemID").Value & ","
                    cntProcessed += 1
                    ' For 3 checked rows the bar goes 33, 67, 100. The IIf cap keeps the value
                    ' within the bar's 0–100 range.
                    intNo = CInt(cntProcessed * 100 / cntTotal)
                    pbProgress.Value = CInt(IIf(intNo <= 100, intNo, 100))
                End If
            Next

            Me.pbProgress.Visible = False
            p = New frmFRVoucher_preview
            p.MdiParent = My.Forms.frmMDI
            p.Show()
            ' Only "vn" gets the Vietnamese report; "en" and every other value use the English
            ' detail report.
            Select Case Helpers.WorkspaceHelpers.ReportType
                Case "vn" : p.ShowVoucher("voucher_I_vn.ChungTu", strVoucherID_list)
                Case "en" : p.ShowVoucher("voucher_I_en.VoucherDetail", strVoucherID_list)
                Case Else : p.ShowVoucher("voucher_I_en.VoucherDetail", strVoucherID_list)
            End Select
            Helpers.WorkspaceHelpers.HideWaiting()
        Catch ex As Exception
            ' Error 53 is the runtime's file-not-found code and is shown as a message box; any
            ' other error is written to the audit log instead.
            If Err.Number = 53 Then
                MessageBox.Show("", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Logging.AuditLog.WriteAuditEntry(Err.Number, "" & Err.Description, Me.Name & "", MessageBoxIcon.Error, False)
            End If
        End Try
        ' Runs after both the normal and the error path, so the waiting indicator is also hidden
        ' when an exception stops the method partway.
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' Follows the same steps as PrintSelectedVouchers, with the same selection check, list format
    ''' and report names.
    ''' </summary>
    Private Sub PreviewSelectedVouchers(ByVal e As Object, ByVal m As System.EventArgs) Handles btnPrint_X1.Click
        Dim intNo As Integer, cntProcessed As Integer, cntTotal As Integer, strVoucherID_list As String, drTmp As DataGridViewRow
        Dim p As frmFRVoucher_preview

        Try
            Try
                Me.dgvDataList_main.EndEdit()
                Me.Validate()
            Catch ex As Exception
            End Try

            Call Helpers.WorkspaceHelpers.ShowWaiting("")
            Me.pbProgress.Visible = True
            Me.pbProgress.Value = 0
            cntTotal = 0
            cntProcessed = 0
            intNo = 0
            For Each drTmp In Me.dgvDataList_main.Rows
                If drTmp.Cells("SelectStatus").Value = True Then cntTotal += 1
            Next
            If cntTotal = 0 Then
                Helpers.WorkspaceHelpers.HideWaiting()
                MessageBox.Show(Logging.AuditLog.FormatRecordText(485, "(L_MSG14)", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.pbProgress.Visible = False
                Exit Sub
            End If

            strVoucherID_list = ""
            For Each drTmp In Me.dgvDataList_main.Rows
                If drTmp.Cells("SelectStatus").Value = True Then
                    strVoucherID_list = strVoucherID_list & drTmp.Cells("ItemID").Value & ","
                    cntProcessed += 1
                    intNo = CInt(cntProcessed * 100 / cntTotal)
                    pbProgress.Value = CInt(IIf(intNo <= 100, intNo, 100))
                End If
            Next

            Me.pbProgress.Visible = False
            p = New frmFRVoucher_preview
            p.MdiParent = My.Forms.frmMDI
            p.Show()
            Select Case Helpers.WorkspaceHelpers.ReportType
                Case "vn" : p.ShowVoucher("voucher_I_vn.ChungTu", strVoucherID_list)
                Case "en" : p.ShowVoucher("voucher_I_en.VoucherDetail", strVoucherID_list)
                Case Else : p.ShowVoucher("voucher_I_en.VoucherDetail", strVoucherID_list)
            End Select
            Helpers.WorkspaceHelpers.HideWaiting()
        Catch ex As Exception
            If Err.Number = 53 Then
                MessageBox.Show("", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Logging.AuditLog.WriteAuditEntry(Err.Number, "" & Err.Description, Me.Name & "", MessageBoxIcon.Error, False)
            End If
        End Try
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' Prints the data-only layout directly. PendingRemark is not changed, so the last-format
    ''' button keeps its earlier choice.
    ''' </summary>
    Private Sub PrintWithDefaultFormat(ByVal e As Object, ByVal m As System.EventArgs) Handles btnPrint_general_onlydata.Click
        ExportFromFastReport("voucher_A.Voucher_data")
    End Sub

    ''' <summary>
    ''' Like PrintWithDefaultFormat, but with the body-only data layout; PendingRemark is likewise
    ''' left untouched.
    ''' </summary>
    Private Sub PrintWithAlternateFormat(ByVal e As Object, ByVal m As System.EventArgs) Handles btnPrint_X1_onlydata.Click
        ExportFromFastReport("voucher_A.Voucher_data_Body")
    End Sub

    ''' <summary>
    ''' Each numbered format handler stores its report name in PendingRemark before printing. It
    ''' also reveals the last-format button captioned with that name, so later reprints through
    ''' OnPrintRequested reuse the same format.
    ''' </summary>
    Private Sub SelectPrintFormatOne(ByVal e As Object, ByVal m As System.EventArgs) Handles btnPrint_more_01.Click
        AppData.VoucherDb.PendingRemark = "voucher_I"
        Me.btnLastPrintFormat.Visible = True : Me.btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ExportFromFastReport("voucher_I")
    End Sub
    ''' <summary>
    ''' Same pattern as SelectPrintFormatOne, for "voucher_II".
    ''' </summary>
    Private Sub SelectPrintFormatTwo(ByVal e As Object, ByVal m As System.EventArgs) Handles btnPrint_more_02.Click
        AppData.VoucherDb.PendingRemark = "voucher_II"
        Me.btnLastPrintFormat.Visible = True : Me.btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ExportFromFastReport("voucher_II")
    End Sub
    ''' <summary>
    ''' Same pattern as SelectPrintFormatOne, for "voucher_III".
    ''' </summary>
    Private Sub SelectPrintFormatThree(ByVal e As Object, ByVal m As System.EventArgs) Handles btnPrint_more_03.Click
        AppData.VoucherDb.PendingRemark = "voucher_III"
        Me.btnLastPrintFormat.Visible = True : Me.btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ExportFromFastReport("voucher_III")
    End Sub
    ''' <summary>
    ''' Same pattern as SelectPrintFormatOne, for "voucher_IV".
    ''' </summary>
    Private Sub SelectPrintFormatFour(ByVal e As Object, ByVal m As System.EventArgs) Handles btnPrint_more_04.Click
        AppData.VoucherDb.PendingRemark = "voucher_IV"
        Me.btnLastPrintFormat.Visible = True : Me.btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ExportFromFastReport("voucher_IV")
    End Sub
    ''' <summary>
    ''' Same pattern as SelectPrintFormatOne, for "voucher_V".
    ''' </summary>
    Private Sub SelectPrintFormatFive(ByVal e As Object, ByVal m As System.EventArgs) Handles btnPrint_more_05.Click
        AppData.VoucherDb.PendingRemark = "voucher_V"
        Me.btnLastPrintFormat.Visible = True : Me.btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ExportFromFastReport("voucher_V")
    End Sub
    ''' <summary>
    ''' Same pattern as SelectPrintFormatOne, for "voucher_VI".
    ''' </summary>
    Private Sub SelectPrintFormatSix(ByVal e As Object, ByVal m As System.EventArgs) Handles btnPrint_more_06.Click
        AppData.VoucherDb.PendingRemark = "voucher_VI"
        Me.btnLastPrintFormat.Visible = True : Me.btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ExportFromFastReport("voucher_VI")
    End Sub
    ''' <summary>
    ''' Same pattern as SelectPrintFormatOne, for "voucher_VII".
    ''' </summary>
    Private Sub SelectPrintFormatSeven(ByVal e As Object, ByVal m As System.EventArgs) Handles btnPrint_more_07.Click
        AppData.VoucherDb.PendingRemark = "voucher_VII"
        Me.btnLastPrintFormat.Visible = True : Me.btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ExportFromFastReport("voucher_VII")
    End Sub
    ''' <summary>
    ''' Same pattern as SelectPrintFormatOne, for "voucher_VIII".
    ''' </summary>
    Private Sub SelectPrintFormatEight(ByVal e As Object, ByVal m As System.EventArgs) Handles btnPrint_more_08.Click
        AppData.VoucherDb.PendingRemark = "voucher_VIII"
        Me.btnLastPrintFormat.Visible = True : Me.btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ExportFromFastReport("voucher_VIII")
    End Sub
    ''' <summary>
    ''' Same pattern as SelectPrintFormatOne, for "voucher_IX". Since PendingRemark lives in
    ''' AppData.VoucherDb rather than on this form, the chosen format is shared with any other code
    ''' that reads it.
    ''' </summary>
    Private Sub SelectPrintFormatNine(ByVal e As Object, ByVal m As System.EventArgs) Handles btnPrint_more_09.Click
        AppData.VoucherDb.PendingRemark = "voucher_IX"
        Me.btnLastPrintFormat.Visible = True : Me.btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ExportFromFastReport("voucher_IX")
    End Sub

End Class
