' Builds a new Excel workbook that mirrors the multi-column account grid: title lines, a two-row
' header, one sheet row per row of _dataTable, then grouping, column widths, borders and frozen
' panes. The sheet layout depends on _columnCount (n): columns A to C are fixed, D to n+3 hold the
' first dynamic block, n+4 its total, n+5 to 2n+4 the second block, and 2n+5 to 2n+7 the three
' closing columns. For example, with n = 2 the last column is 11, which is K. Header text and
' widths come from dgvDataList, dynamic names from the 1-based _columnNames, and row grouping
' depends on _includeSubAccounts.
Option Compare Text

Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports Helpers
Imports Logging
Imports AppConfig
Imports DataConversion
Imports Tracking
Imports AppData2
Imports Text2

Partial Public Class frmAccountBook_multiColumnAccount
    Inherits Form

    Private Sub ExportAllColumnsToExcel()
        Dim irow As Long
        Dim icol As Long
        Dim rs As DataRow
        Dim Range_Excel As String
        Dim tempicol As Integer

        Dim xl As Excel.Application 'Khai bao 
        Try
            ' If Excel cannot be created, the method warns and exits before the waiting indicator
            ' is shown, so there is nothing to hide.
            xl = New Excel.ApplicationClass() 'Gan gia tri
        Catch
            MessageBox.Show(AuditLog.FormatRecordText(608, "Bạn chưa cài đặt ", "Please install "), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        WorkspaceHelpers.ShowWaiting("")

        Try
            xl.Workbooks.Add() 'Tao Workbook
            xl.Visible = True 'Hien Workbook
            ' Excel rejects sheet names longer than 31 characters, so the form caption is cut to
            ' that length.
            xl.ActiveSheet.Name = TextHelper.Left(Text, 31)
            ' Setting the summary row to 0 puts each row group's summary above its details, so a
            ' master row sits over the rows grouped beneath it.
            xl.ActiveSheet.Outline.SummaryRow = 0
            WorkspaceHelpers.ShowWaiting("")

            xl.ActiveSheet.Cells(1, 1) = DatabaseService.GetLoadedValue()
            xl.ActiveSheet.Cells(2, 1) = Text
            xl.ActiveSheet.Cells(3, 1) = labelPeriod.Text & " " & txtPeriod.Text
            xl.ActiveSheet.Cells(4, 1) = labelCode.Text & " " & txtCode.Text
            ' Both title rows are merged across all 2n+7 columns, so their width follows the
            ' number of dynamic columns.
            Range_Excel = "A1:" & ImeHelper.ColumnNumberToLetters(_columnCount * 2 + 7) & "1"
            xl.ActiveSheet.Range(Range_Excel).Merge()
            xl.ActiveSheet.Range(Range_Excel).HorizontalAlignment = -4108
            Range_Excel = "A2:" & ImeHelper.ColumnNumberToLetters(_columnCount * 2 + 7) & "2"
            xl.ActiveSheet.Range(Range_Excel).Merge()
            xl.ActiveSheet.Range(Range_Excel).Font.Size = 20
            xl.ActiveSheet.Range(Range_Excel).HorizontalAlignment = -4108

            irow = 5
            xl.ActiveSheet.Cells(irow, 1) = dgvDataList.Columns("AccountNo_ColumnHD").HeaderText
            xl.ActiveSheet.Range("A" & irow & ":A" & irow + 1).Merge()
            xl.ActiveSheet.Cells(irow, 2) = dgvDataList.Columns("DrSyNumber").HeaderText
            xl.ActiveSheet.Range("B" & irow & ":B" & irow + 1).Merge()
            xl.ActiveSheet.Cells(irow, 3) = dgvDataList.Columns("DrName").HeaderText
            xl.ActiveSheet.Range("C" & irow & ":C" & irow + 1).Merge()
            ' The row-5 caption spans D to n+4, covering the first block and its total column,
            ' whose own caption goes in row 6.
            Range_Excel = "D" & irow & ":" & ImeHelper.ColumnNumberToLetters(_columnCount + 4) & irow
            xl.ActiveSheet.Range(Range_Excel).Merge()
            xl.ActiveSheet.Cells(irow, 4) = WorkspaceHelpers.GetReportValue(Me.Name, "dynPhatsinhno")

            For icol = 1 To _columnCount
                xl.ActiveSheet.Cells(irow + 1, icol + 3) = _columnNames(icol) & vbLf & DatabaseHelper.GetLookupDescription(_columnNames(icol))
            Next

            xl.ActiveSheet.Cells(irow + 1, _columnCount + 4) = dgvDataList.Columns("dgvcCreditAmount").HeaderText
            ' The second row-5 caption spans n+5 to 2n+5, covering the second block and the debit
            ' closing column beneath it.
            Range_Excel = ImeHelper.ColumnNumberToLetters(_columnCount + 5) & irow & ":" & ImeHelper.ColumnNumberToLetters(_columnCount + _columnCount + 5) & irow
            xl.ActiveSheet.Range(Range_Excel).Merge()
            xl.ActiveSheet.Cells(irow, _columnCount + 5) = WorkspaceHelpers.GetReportValue(Me.Name, "dynPhatsinhco")

            For icol = _columnCount + 1 To _columnCount + _columnCount
                xl.ActiveSheet.Cells(irow + 1, icol + 4) = _columnNames(icol - _columnCount) & vbLf & DatabaseHelper.GetLookupDescription(_columnNames(icol - _columnCount))
            Next

            xl.ActiveSheet.Cells(irow + 1, _columnCount + _columnCount + 5) = dgvDataList.Columns("dgvDrClosingAmount").HeaderText
            ' The last two closing columns have no group caption, so each is merged down over rows
            ' 5 and 6.
            Range_Excel = ImeHelper.ColumnNumberToLetters(_columnCount * 2 + 6) & irow & ":" & ImeHelper.ColumnNumberToLetters(_columnCount * 2 + 6) & irow + 1
            xl.ActiveSheet.Range(Range_Excel).Merge()
            xl.ActiveSheet.Cells(irow, _columnCount * 2 + 6) = dgvDataList.Columns("ClosingAmount").HeaderText
            Range_Excel = ImeHelper.ColumnNumberToLetters(_columnCount * 2 + 7) & irow & ":" & ImeHelper.ColumnNumberToLetters(_columnCount * 2 + 7) & irow + 1
            xl.ActiveSheet.Range(Range_Excel).Merge()
            xl.ActiveSheet.Cells(irow, _columnCount * 2 + 7) = dgvDataList.Columns("dgvCrClosingAmount").HeaderText
            ' The repeating print-title rows are set only when at least one printer is installed.
            If PrinterSettings.InstalledPrinters.Count > 0 Then
                With xl.ActiveSheet.PageSetup
                    .PrintTitleRows = "$5:$6"
                End With
            End If

            irow = 7
            For Each rs In _dataTable.Rows
                ' The first column is read as a date and written as short-date text in the current
                ' culture.
                xl.ActiveSheet.Cells(irow, 1) = CDate(rs("AccountNo_ColumnHD")).ToString("d")
                xl.ActiveSheet.Cells(irow, 2) = rs("DrSyNumber")
                xl.ActiveSheet.Cells(irow, 3) = rs("DrName")
                For icol = 1 To _columnCount
                    ' Values for the first block come from fields named "dyn2" plus the column
                    ' name, and values for the second block come from fields prefixed "Cl".
                    xl.ActiveSheet.Cells(irow, icol + 3) = rs("dyn2" & _columnNames(icol))
                Next

                xl.ActiveSheet.Cells(irow, _columnCount + 4) = rs("dgvcCreditAmount")
                For icol = (_columnCount + 1) To _columnCount + _columnCount
                    xl.ActiveSheet.Cells(irow, icol + 4) = rs("Cl" & _columnNames(icol - _columnCount))
                Next
                xl.ActiveSheet.Cells(irow, _columnCount * 2 + 5) = rs("dgvDrClosingAmount")
                xl.ActiveSheet.Cells(irow, _columnCount * 2 + 6) = rs("ClosingAmount")
                xl.ActiveSheet.Cells(irow, _columnCount * 2 + 7) = rs("dgvCrClosingAmount")
                'Nhay dong
                xl.ActiveSheet.Cells(irow, 1).Select()
                ' tempicol holds the first row after the most recent marker row. When a "Detail
                ' Detail" marker arrives, the rows between it and the previous marker are grouped.
                ' Trace: a Sub Row at row 7 sets tempicol to 8, and a Detail Detail Row at row 10
                ' groups rows 8:9 and sets it to 11. Rows after the last marker are not grouped by
                ' this loop.
                If Not _includeSubAccounts Then
                    If rs("dgvAcc_RowType") = "Master Row and Detail Sub Row" Then
                        tempicol = irow + 1
                    ElseIf rs("dgvAcc_RowType") = "Master Row and Detail Detail Row" Then
                        ' When a marker directly follows another marker, irow equals tempicol and
                        ' no empty group is made.
                        If irow > tempicol Then
                            Range_Excel = tempicol & ":" & irow - 1
                            xl.ActiveSheet.Range(Range_Excel).Rows.Group()
                        End If
                        tempicol = irow + 1
                    End If
                End If
                irow = irow + 1
            Next

            ' Grid pixel widths are divided by WorkspaceHelpers.ScaleFactor to set the Excel
            ' column widths.
            xl.ActiveSheet.Columns("A").ColumnWidth = dgvDataList.Columns("AccountNo_ColumnHD").Width / WorkspaceHelpers.ScaleFactor
            xl.ActiveSheet.Columns("B").ColumnWidth = dgvDataList.Columns("DrSyNumber").Width / WorkspaceHelpers.ScaleFactor
            xl.ActiveSheet.Columns("C").ColumnWidth = dgvDataList.Columns("DrName").Width / WorkspaceHelpers.ScaleFactor

            ' The loop covers columns 4 to 2n+5, both blocks plus their totals and the debit
            ' closing column, and sizes them all from the credit-closing grid column.
            For icol = 1 To _columnCount * 2 + 2
                Range_Excel = ImeHelper.ColumnNumberToLetters(icol + 3)
                Range_Excel = Range_Excel & ":" & Range_Excel
                xl.ActiveSheet.Columns(Range_Excel).ColumnWidth = dgvDataList.Columns("dgvCrClosingAmount").Width / WorkspaceHelpers.ScaleFactor
            Next
            Range_Excel = ImeHelper.ColumnNumberToLetters(_columnCount * 2 + 6)
            Range_Excel = Range_Excel & ":" & Range_Excel
            xl.ActiveSheet.Columns(Range_Excel).ColumnWidth = dgvDataList.Columns("ClosingAmount").Width / WorkspaceHelpers.ScaleFactor

            Range_Excel = ImeHelper.ColumnNumberToLetters(_columnCount * 2 + 7)
            Range_Excel = Range_Excel & ":" & Range_Excel
            xl.ActiveSheet.Columns(Range_Excel).ColumnWidth = dgvDataList.Columns("dgvCrClosingAmount").Width / WorkspaceHelpers.ScaleFactor

            Range_Excel = ImeHelper.ColumnNumberToLetters(_columnCount * 2 + 7)
            ' Border indexes 7 to 12 are the left, top, bottom and right edges plus the inside
            ' vertical and horizontal lines, so the whole table from row 5 to the last data row is
            ' gridded.
            xl.ActiveSheet.Range("A5:" & Range_Excel & irow - 1).Borders(7).LineStyle = 1
            xl.ActiveSheet.Range("A5:" & Range_Excel & irow - 1).Borders(8).LineStyle = 1
            xl.ActiveSheet.Range("A5:" & Range_Excel & irow - 1).Borders(9).LineStyle = 1
            xl.ActiveSheet.Range("A5:" & Range_Excel & irow - 1).Borders(10).LineStyle = 1
            xl.ActiveSheet.Range("A5:" & Range_Excel & irow - 1).Borders(11).LineStyle = 1
            xl.ActiveSheet.Range("A5:" & Range_Excel & irow - 1).Borders(12).LineStyle = 1
            ' -4160 aligns cells to the top and -4108 centers them. Only the header rows 5 and 6
            ' get bold text and the fill color.
            xl.ActiveSheet.Range("A5:" & Range_Excel & irow - 1).VerticalAlignment = -4160
            xl.ActiveSheet.Range("A5:" & Range_Excel & irow - 1).WrapText = True
            xl.ActiveSheet.Range("A5:" & Range_Excel & "6").HorizontalAlignment = -4108
            xl.ActiveSheet.Range("A5:" & Range_Excel & "6").Font.Bold = True
            xl.ActiveSheet.Range("A5:" & Range_Excel & "6").Interior.ColorIndex = 36
            xl.ActiveSheet.Range("A7:A" & irow - 1).HorizontalAlignment = -4108
            xl.ActiveSheet.Range("B7:B" & irow - 1).HorizontalAlignment = -4108
            Range_Excel = ImeHelper.ColumnNumberToLetters(_columnCount * 2 + 6)
            xl.ActiveSheet.Range(Range_Excel & "7:" & Range_Excel & irow - 1).HorizontalAlignment = -4108
            Range_Excel = ImeHelper.ColumnNumberToLetters(4) & ":" & ImeHelper.ColumnNumberToLetters(_columnCount + 3)
            ' Only the two dynamic blocks are grouped (D to n+3 and n+5 to 2n+4), so collapsing
            ' them leaves each block's total column visible.
            xl.ActiveSheet.Range(Range_Excel).Columns.Group()
            Range_Excel = ImeHelper.ColumnNumberToLetters(_columnCount + 5) & ":" & ImeHelper.ColumnNumberToLetters(_columnCount + _columnCount + 4)
            xl.ActiveSheet.Range(Range_Excel).Columns.Group()

            ' The split is counted from the top visible row. Moving the selection back from the
            ' last data row and scrolling to row 1 brings the view to the top, so the freeze lands
            ' below row 6 and after column C.
            xl.ActiveSheet.Cells(1, 1).Activate()
            xl.ActiveWindow.ScrollRow = 1
            xl.ActiveWindow.SplitRow = 6
            xl.ActiveWindow.SplitColumn = 3
            xl.ActiveWindow.FreezePanes = True
            WorkspaceHelpers.HideWaiting()
        Catch ex As Exception
            ' Certain error numbers get a specific message. Any other error is written to the
            ' audit log with the form name instead of being shown directly.
            If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
                MessageBox.Show(AuditLog.FormatRecordText(125, "Microsoft Excel chưa được khởi động hoặc hiện đang bận.", "Microsoft Excel is not launched."), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf Err.Number = 50290 Then
                MessageBox.Show(AuditLog.FormatRecordText(562, "Bạn đã nhập dấu phẩy, đây là máy Tiếng Pháp nên hãy nhập dấu chấm, ví dụ: 8.567", "Please change comma(,) by point(.), for example 1,000.99 --> 1.000,99"), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Exclamation, False)
            End If
        End Try
        ' This call repeats the hide at the end of the Try block so the waiting indicator also
        ' closes when an exception ends the export early.
        WorkspaceHelpers.HideWaiting()
    End Sub
End Class
