' Exports the account balance rows in gDTLUsrCodeBalance to a new Excel workbook through COM
' interop, laid out like the dgvDataList grid on this form. A two-row merged header is built from
' the grid's column captions and Tags. One sheet row is then written per data row, starting at row
' 6, and the account level of each row drives nested row outline groups. Afterwards the grid's
' column widths and horizontal alignment are copied, borders are drawn over the header and data
' block, and the panes are frozen under the header. A waiting indicator stays up during the export
' and is hidden on both success and failure.
Imports Microsoft.Office.Interop
Imports Helpers
Imports Logging
Imports AppConfig
Imports AppData2
Imports Tracking
Imports DataConversion
Imports Text2

Partial Public Class frmAccountBook_codeBalance
    Inherits Form

    ''' <summary>
    ''' The Excel instance is created first. If that fails, a warning is shown and the method
    ''' returns before the waiting indicator appears, so nothing else runs. Every later Excel error
    ''' falls into the outer Catch, which reads the VB Err object to choose between a warning
    ''' message and an audit log entry.
    ''' </summary>
    Private Sub ExportBalanceToExcel(ByVal e As Boolean)
        Dim StartRow As Long
        Dim AccountLevel As Long
        Dim SubtotalRange As String
        Dim xls As Excel.Application
        Try
            xls = New Excel.Application
        Catch
            MessageBox.Show(AuditLog.FormatRecordText(608, "Không thể mở Excel. Hãy kiểm tra xem bạn đã cài đặt phần mềm Microsoft Office chưa!", "Cannot open Excel. Check if you installed Microsoft Office!"), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        WorkspaceHelpers.ShowWaiting("Đang kết xuất dữ liệu ra Excel...")
        Try
            xls.Workbooks.Add()
            ' Excel is made visible before it is filled, so the user watches the sheet being
            ' built. Rows 1 to 3 hold the loaded value, the form caption, and the period and
            ' currency labels, with rows 1 and 2 merged across A to K.
            xls.Visible = True

            ' Excel sheet names may be at most 31 characters, so the form caption is cut to that
            ' length.
            xls.ActiveSheet.Name = TextHelper.Left(Text, 31)
            xls.ActiveSheet.Outline.SummaryRow = 0
            xls.ActiveSheet.Cells(1, 1) = DatabaseService.GetLoadedValue()
            xls.ActiveSheet.Cells(2, 1) = Text
            xls.ActiveSheet.Cells(3, 1) = labelPeriod.Text & " " & txtPeriod.Text
            xls.ActiveSheet.Cells(3, 6) = labelCurrency.Text & " " & txtCurrency.Text
            xls.ActiveSheet.Range("A1:K1").Merge()
            xls.ActiveSheet.Range("A2:K2").Merge()
            xls.ActiveSheet.Range("A2:K2").Font.Size = 20
            xls.ActiveSheet.Range("A2:K2").HorizontalAlignment = -4108

            'TaoTieuDeNhom
            StartRow = 4
            xls.ActiveSheet.Cells(StartRow, 1) = dgvDataList.Columns("VoucherDate").HeaderText
            xls.ActiveSheet.Range("A4:A5").Merge()
            xls.ActiveSheet.Cells(StartRow, 2) = dgvDataList.Columns("VoucherCode").HeaderText
            xls.ActiveSheet.Range("B4:B5").Merge()
            xls.ActiveSheet.Cells(StartRow, 3) = dgvDataList.Columns("VoucherContent").HeaderText
            xls.ActiveSheet.Range("C4:C5").Merge()
            xls.ActiveSheet.Cells(StartRow, 4) = dgvDataList.Columns("accountCode").Tag
            xls.ActiveSheet.Range("D4:E4").Merge()
            xls.ActiveSheet.Cells(StartRow + 1, 4) = dgvDataList.Columns("accountCode").HeaderText
            xls.ActiveSheet.Cells(StartRow + 1, 5) = dgvDataList.Columns("accountName").HeaderText
            xls.ActiveSheet.Cells(StartRow, 6) = dgvDataList.Columns("accountBalanceNameOpenDr").Tag
            xls.ActiveSheet.Range("F4:G4").Merge()
            xls.ActiveSheet.Cells(StartRow + 1, 6) = dgvDataList.Columns("accountBalanceNameOpenDr").HeaderText
            xls.ActiveSheet.Cells(StartRow + 1, 7) = dgvDataList.Columns("accountBalanceNameOpenCr").HeaderText
            xls.ActiveSheet.Cells(StartRow, 8) = dgvDataList.Columns("accountBalanceNameCloseDr").Tag
            xls.ActiveSheet.Range("H4:I4").Merge()
            xls.ActiveSheet.Cells(StartRow + 1, 8) = dgvDataList.Columns("accountBalanceNameCloseDr").HeaderText
            xls.ActiveSheet.Cells(StartRow + 1, 9) = dgvDataList.Columns("accountBalanceNameCloseCr").HeaderText
            xls.ActiveSheet.Cells(StartRow, 10) = dgvDataList.Columns("accountBalanceVoucherNameDr").Tag
            xls.ActiveSheet.Range("J4:K4").Merge()
            xls.ActiveSheet.Cells(StartRow + 1, 10) = dgvDataList.Columns("accountBalanceVoucherNameDr").HeaderText
            xls.ActiveSheet.Cells(StartRow + 1, 11) = dgvDataList.Columns("accountBalanceVoucherNameCr").HeaderText
            xls.ActiveSheet.Range("A4:K5").HorizontalAlignment = -4108
            xls.ActiveSheet.Range("A4:K5").Font.Bold = True
            xls.ActiveSheet.Range("A4:K5").Interior.ColorIndex = WorkspaceHelpers.DefaultRowHeight
            ' PageSetup is touched only when at least one printer is installed; header rows 4 and
            ' 5 then repeat at the top of every printed page.
            If System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
                With xls.ActiveSheet.PageSetup
                    .PrintTitleRows = "$4:$5"
                End With
            End If

            StartRow = 6
            ' TypeCode1, TypeCode2 and TypeCode3 hold the first sheet row of the currently open
            ' run of level 2, 3 and 4 accounts, with 0 meaning no run is open. Data starts at row
            ' 6, so 0 can never be a real row.
            Dim TypeCode1 As Long = 0, TypeCode2 As Long = 0, TypeCode3 As Long = 0
            For Each RowList As DataRow In gDTLUsrCodeBalance.Rows
                ' If VoucherDate is null or not a date, Year throws. Both the period cell and the
                ' voucher code cell are then left empty, because the code is written after the
                ' date inside the same Try. A month of 3 is written as the year, a hyphen and 03.
                Try
                    xls.ActiveSheet.Cells(StartRow, 1) = Year(RowList("VoucherDate")) & "-" & Format(Month(RowList("VoucherDate")), "00")
                    xls.ActiveSheet.Cells(StartRow, 2) = RowList("VoucherCode")
                Catch
                End Try
                xls.ActiveSheet.Cells(StartRow, 3) = RowList("VoucherContent")
                xls.ActiveSheet.Cells(StartRow, 4) = RowList("accountCode")
                xls.ActiveSheet.Cells(StartRow, 5) = RowList("accountName")
                xls.ActiveSheet.Cells(StartRow, 6) = RowList("accountBalanceNameOpenDr")
                xls.ActiveSheet.Cells(StartRow, 7) = RowList("accountBalanceNameOpenCr")
                xls.ActiveSheet.Cells(StartRow, 8) = RowList("accountBalanceNameCloseDr")
                xls.ActiveSheet.Cells(StartRow, 9) = RowList("accountBalanceNameCloseCr")
                xls.ActiveSheet.Cells(StartRow, 10) = RowList("accountBalanceVoucherNameDr")

                xls.ActiveSheet.Cells(StartRow, 11) = RowList("accountBalanceVoucherNameCr")
                ' The level comes from the account code, with "1" passed as the default to the
                ' number conversion. Each run start is recorded before runs are closed, so a row
                ' can open its own run in the same pass.
                AccountLevel = DatabaseHelper.GetLookupLevel(CStr(ImeHelper.ToNumberOrDefault(RowList("accountCode"), "1")))
                If AccountLevel = 2 And TypeCode1 = 0 Then
                    TypeCode1 = StartRow
                End If
                If AccountLevel = 3 And TypeCode2 = 0 Then
                    TypeCode2 = StartRow
                End If

                If AccountLevel = 4 And TypeCode3 = 0 Then
                    TypeCode3 = StartRow
                End If
                ' A row closes every open run deeper than itself, grouping from the run's start to
                ' the row above. Example: levels 1, 2, 3, 3, 2, 1 on rows 6 to 11 open TypeCode1
                ' at 7 and TypeCode2 at 8. Row 10 (level 2) then groups 8:9, and row 11 (level 1)
                ' groups 7:10.
                If AccountLevel < 2 And Not (TypeCode1 = 0) Then

                    SubtotalRange = TypeCode1 & ":" & CStr(StartRow - 1)

                    xls.ActiveSheet.Range(SubtotalRange).Rows.Group()
                    TypeCode1 = 0
                End If
                If AccountLevel < 3 And Not (TypeCode2 = 0) Then

                    SubtotalRange = TypeCode2 & ":" & CStr(StartRow - 1)

                    xls.ActiveSheet.Range(SubtotalRange).Rows.Group()
                    TypeCode2 = 0
                End If
                If AccountLevel < 4 And Not (TypeCode3 = 0) Then

                    SubtotalRange = TypeCode3 & ":" & CStr(StartRow - 1)

                    xls.ActiveSheet.Range(SubtotalRange).Rows.Group()
                    TypeCode3 = 0
                End If
                xls.ActiveSheet.Cells(StartRow, 1).Select()
                StartRow = StartRow + 1
            Next
            ' Runs still open after the last row end at that row.
            If Not (TypeCode1 = 0) Then xls.ActiveSheet.Range(TypeCode1 & ":" & CStr(StartRow - 1)).Rows.Group()
            If Not (TypeCode2 = 0) Then xls.ActiveSheet.Range(TypeCode2 & ":" & CStr(StartRow - 1)).Rows.Group()
            If Not (TypeCode3 = 0) Then xls.ActiveSheet.Range(TypeCode3 & ":" & CStr(StartRow - 1)).Rows.Group()
            WorkspaceHelpers.ShowWaiting("Định dạng")
            ' Each Excel column width is the matching grid column's pixel width divided by
            ' WorkspaceHelpers.ScaleFactor, so the sheet keeps the grid's relative widths.
            xls.ActiveSheet.Columns("A:A").ColumnWidth = dgvDataList.Columns("VoucherDate").Width / WorkspaceHelpers.ScaleFactor
            xls.ActiveSheet.Columns("B:B").ColumnWidth = dgvDataList.Columns("VoucherCode").Width / WorkspaceHelpers.ScaleFactor
            xls.ActiveSheet.Columns("C:C").ColumnWidth = dgvDataList.Columns("VoucherContent").Width / WorkspaceHelpers.ScaleFactor
            xls.ActiveSheet.Columns("D:D").ColumnWidth = dgvDataList.Columns("accountCode").Width / WorkspaceHelpers.ScaleFactor

            xls.ActiveSheet.Columns("E:E").ColumnWidth = dgvDataList.Columns("accountName").Width / WorkspaceHelpers.ScaleFactor
            xls.ActiveSheet.Columns("F:F").ColumnWidth = dgvDataList.Columns("accountBalanceNameOpenDr").Width / WorkspaceHelpers.ScaleFactor
            xls.ActiveSheet.Columns("G:G").ColumnWidth = dgvDataList.Columns("accountBalanceNameOpenCr").Width / WorkspaceHelpers.ScaleFactor
            xls.ActiveSheet.Columns("H:H").ColumnWidth = dgvDataList.Columns("accountBalanceNameCloseDr").Width / WorkspaceHelpers.ScaleFactor
            xls.ActiveSheet.Columns("I:I").ColumnWidth = dgvDataList.Columns("accountBalanceNameCloseCr").Width / WorkspaceHelpers.ScaleFactor
            xls.ActiveSheet.Columns("J:J").ColumnWidth = dgvDataList.Columns("accountBalanceVoucherNameDr").Width / WorkspaceHelpers.ScaleFactor

            xls.ActiveSheet.Columns("K:K").ColumnWidth = dgvDataList.Columns("accountBalanceVoucherNameCr").Width / WorkspaceHelpers.ScaleFactor
            WorkspaceHelpers.ShowWaiting("Đường viền")
            ' StartRow is now one past the last data row, so A4:K(StartRow-1) covers the header
            ' and the data. With no data rows it covers only header rows 4 and 5. Borders 7
            ' through 12 all get the same line style over that block.
            xls.ActiveSheet.Range("A4:K" & CStr(StartRow - 1)).Borders(7).LineStyle = 1
            xls.ActiveSheet.Range("A4:K" & CStr(StartRow - 1)).Borders(8).LineStyle = 1
            xls.ActiveSheet.Range("A4:K" & CStr(StartRow - 1)).Borders(9).LineStyle = 1
            xls.ActiveSheet.Range("A4:K" & CStr(StartRow - 1)).Borders(10).LineStyle = 1
            xls.ActiveSheet.Range("A4:K" & CStr(StartRow - 1)).Borders(11).LineStyle = 1
            xls.ActiveSheet.Range("A4:K" & CStr(StartRow - 1)).Borders(12).LineStyle = 1
            xls.ActiveSheet.Range("A4:K" & CStr(StartRow - 1)).VerticalAlignment = -4160
            xls.ActiveSheet.Range("A4:K" & CStr(StartRow - 1)).WrapText = True
            WorkspaceHelpers.ShowWaiting("Định dạng")
            ' Data alignment for each column from row 6 down is taken from the matching grid
            ' column via GetExcelHorizontalAlignment. The waiting message is refreshed before each
            ' call.
            xls.ActiveSheet.Range("A6:A" & CStr(StartRow - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "VoucherDate")
            WorkspaceHelpers.ShowWaiting("Định dạng")
            xls.ActiveSheet.Range("B6:B" & CStr(StartRow - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "VoucherCode")
            WorkspaceHelpers.ShowWaiting("Định dạng")
            xls.ActiveSheet.Range("C6:C" & CStr(StartRow - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "VoucherContent")
            WorkspaceHelpers.ShowWaiting("Định dạng")
            xls.ActiveSheet.Range("D6:D" & CStr(StartRow - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "accountCode")
            WorkspaceHelpers.ShowWaiting("Định dạng")
            xls.ActiveSheet.Range("E6:E" & CStr(StartRow - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "accountName")
            WorkspaceHelpers.ShowWaiting("Định dạng")
            xls.ActiveSheet.Range("F6:F" & CStr(StartRow - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "accountBalanceNameOpenDr")
            WorkspaceHelpers.ShowWaiting("Định dạng")
            xls.ActiveSheet.Range("G6:G" & CStr(StartRow - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "accountBalanceNameOpenCr")
            WorkspaceHelpers.ShowWaiting("Định dạng")
            xls.ActiveSheet.Range("H6:H" & CStr(StartRow - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "accountBalanceNameCloseDr")
            WorkspaceHelpers.ShowWaiting("Định dạng")
            xls.ActiveSheet.Range("I6:I" & CStr(StartRow - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "accountBalanceNameCloseCr")
            WorkspaceHelpers.ShowWaiting("Định dạng")
            xls.ActiveSheet.Range("J6:J" & CStr(StartRow - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "accountBalanceVoucherNameDr")
            WorkspaceHelpers.ShowWaiting("Định dạng")
            xls.ActiveSheet.Range("K6:K" & CStr(StartRow - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "accountBalanceVoucherNameCr")

            xls.ActiveSheet.Cells(1, 1).Select()
            ' The split at row 5 and column 3 is then frozen, so the two header rows and the date,
            ' code and content columns stay in view while scrolling.
            xls.ActiveWindow.SplitRow = 5
            xls.ActiveWindow.SplitColumn = 3
            xls.ActiveWindow.FreezePanes = True
            WorkspaceHelpers.HideWaiting()
        Catch
            ' Err.Number is filled from the caught exception. The three listed codes get an
            ' install warning and 50290 gets its own message. Any other error is written to the
            ' audit log with the form name and method, without a dialog.
            If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
                MessageBox.Show(AuditLog.FormatRecordText(125, "Không thể xuất dữ liệu ra Excel. Hãy kiểm tra xem bạn đã cài đặt phần mềm Microsoft Office chưa!", "Cannot export data to Excel. Check if you installed Microsoft Office"), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf Err.Number = 50290 Then
                MessageBox.Show(AuditLog.FormatRecordText(562, "Không thể xuất dữ liệu ra Excel do bạn đã bỏ chức năng này đi. Hãy gọi lại hàm InitExcelExportfirst()", "Cannot export data to Excel because you have removed this function. Please recall the function InitExcelExportfirst()"), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".ExportBalanceToExcel", MessageBoxIcon.Warning, False)
            End If
        End Try
        ' This runs after both the success path and the Catch, so the waiting indicator is hidden
        ' either way; on success it is hidden a second time.
        WorkspaceHelpers.HideWaiting()
    End Sub

End Class
