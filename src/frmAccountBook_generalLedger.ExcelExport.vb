' Exports the general ledger held in _dataTable to a new, visible Excel workbook, one sheet row
' per data row. It writes a title block and column headers taken from dgvDataList, then writes the
' data rows from row 6. Rows whose IsBold value is nonempty act as headings: the detail rows
' beneath each one are grouped into an outline, and page breaks can be added where that value
' changes. Column widths and number formats are then copied from the grid, borders are drawn and
' the header is frozen. A waiting indicator runs for the whole export, and Option Compare Text
' makes the string comparisons here case-insensitive, including the IsBold change test.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports Helpers
Imports Logging
Imports AppConfig
Imports AppData2
Imports DataConversion

Partial Public Class frmAccountBook_generalLedger
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The parameter e only decides whether page breaks are inserted where the IsBold value
    ''' changes; all other output is the same either way.
    ''' </summary>
    Private Sub ExportGeneralLedger(ByVal e As Boolean)
        Dim Rc As Long, SoDongNot As Long
        Dim ChuyenPhatTiep, RowRange As String
        Dim ExcelApp As Excel.Application
        Dim KhoiTao As DataRow

        ' If Excel cannot be started, the user is told and the method returns before the waiting
        ' indicator is shown, so there is nothing to hide.
        Try
            ExcelApp = New Excel.ApplicationClass
        Catch
            MessageBox.Show(AuditLog.FormatRecordText(608, "Exel", "Termination"), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        WorkspaceHelpers.ShowWaiting(StringTable.GetString(109004))
        Try
            With ExcelApp
                .Workbooks.Add()
                .Visible = True
                ' Excel limits sheet names to 31 characters, so the form title is cut to fit.
                .ActiveSheet.Name = Text2.TextHelper.Left(Me.Text, 31)
                ' A value of 0 puts outline summary rows above their detail, which matches the
                ' grouping below, where each heading row sits above the rows it covers.
                .ActiveSheet.Outline.SummaryRow = 0
                .ActiveSheet.Cells(1, 1) = DatabaseService.GetLoadedValue()
                .ActiveSheet.Cells(2, 1) = Me.Text
                .ActiveSheet.Cells(3, 1) = Me.labelPeriod.Text & " " & Me.txtPeriod.Text
                .ActiveSheet.Cells(3, 6) = Me.labelCurrency.Text & " " & txtCurrency.Text
                .ActiveSheet.Range(StringTable.GetString(109194)).Merge()
                .ActiveSheet.Range(StringTable.GetString(109236)).Merge()
                .ActiveSheet.Range("A2:D3").Font.Size = 20
                ' -4108 is Excel's centre alignment constant.
                .ActiveSheet.Range("A2:D3").HorizontalAlignment = -4108

                ' Headers go in row 4 and use the grid's header captions, so the sheet carries the
                ' same labels as the screen.
                Rc = 4
                'Viết tieu de
                .ActiveSheet.Cells(Rc, 1) = dgvDataList.Columns("Date").HeaderText
                .ActiveSheet.Range(StringTable.GetString(109446)).Merge()
                .ActiveSheet.Cells(Rc, 2) = dgvDataList.Columns("Sh.EnosGroupCode").HeaderText
                .ActiveSheet.Range(StringTable.GetString(109550)).Merge()
                .ActiveSheet.Cells(Rc, 3) = dgvDataList.Columns("Description").HeaderText
                .ActiveSheet.Range(StringTable.GetString(109646)).Merge()
                .ActiveSheet.Cells(Rc, 4) = dgvDataList.Columns("Debit").HeaderText
                .ActiveSheet.Range(StringTable.GetString(109724)).Merge()
                .ActiveSheet.Cells(Rc, 5) = dgvDataList.Columns("Credit").HeaderText
                .ActiveSheet.Range(StringTable.GetString(109814)).Merge()
                .ActiveSheet.Cells(Rc, 6) = dgvDataList.Columns("Balance").HeaderText
                .ActiveSheet.Range(StringTable.GetString(109906)).Merge()
                .ActiveSheet.Cells(Rc, 7) = dgvDataList.Columns("EntryNoCode").HeaderText
                .ActiveSheet.Range(StringTable.GetString(109988)).Merge()
                .ActiveSheet.Cells(Rc, 8) = dgvDataList.Columns("BatchNoCode").HeaderText
                .ActiveSheet.Range(StringTable.GetString(110068)).Merge()

                .ActiveSheet.Range(StringTable.GetString(110110)).HorizontalAlignment = -4108
                .ActiveSheet.Range(StringTable.GetString(110180)).Font.Bold = True
                .ActiveSheet.Range(StringTable.GetString(110232)).EntireRow.RowHeight = WorkspaceHelpers.DefaultRowHeight

                ' Print-title rows are set only when Windows reports at least one installed
                ' printer; otherwise this step is skipped and the export carries on.
                If PrinterSettings.InstalledPrinters.Count > 0 Then
                    With .ActiveSheet.PageSetup
                        .PrintTitleRows = StringTable.GetString(110344)
                    End With
                End If

                ' ChuyenPhatTiep holds the previous row's IsBold value for the page-break test.
                ' SoDongNot is the first row of the outline group being collected; starting it at
                ' 7 lets a heading written at row 6 head a group that begins right below it.
                Rc = 6
                ChuyenPhatTiep = ""
                SoDongNot = 7

                'ghi giá trị

                For Each KhoiTao In _dataTable.Rows

                    ' The waiting text is refreshed only on heading rows, so progress updates once
                    ' per heading rather than once per row.
                    If ImeHelper.ToStringOrEmpty(KhoiTao("IsBold")).Length > 0 Then
                        WorkspaceHelpers.ShowWaiting(StringTable.GetString(110390) & KhoiTao(StringTable.GetString(110408)))
                    End If

                    '//Write data
                    .ActiveSheet.Cells(Rc, 1) = KhoiTao("Date")
                    .ActiveSheet.Cells(Rc, 2) = KhoiTao("Sh.EnosGroupCode")
                    ' Column 3 is built from the year and the formatted month of date fields named
                    ' through StringTable, joined by another StringTable string, rather than
                    ' filled from Description.
                    .ActiveSheet.Cells(Rc, 3) = Year(KhoiTao(StringTable.GetString(110562))) & StringTable.GetString(110602) & Format(Month(KhoiTao(StringTable.GetString(110608))), StringTable.GetString(110648))
                    .ActiveSheet.Cells(Rc, 4) = KhoiTao("Debit")
                    .ActiveSheet.Cells(Rc, 5) = KhoiTao("Credit")
                    .ActiveSheet.Cells(Rc, 6) = KhoiTao("Balance")
                    .ActiveSheet.Cells(Rc, 7) = KhoiTao("EntryNo")
                    .ActiveSheet.Cells(Rc, 8) = KhoiTao("BatchNo")
                    If Len(ImeHelper.ToStringOrEmpty(KhoiTao("Description"))) > 0 Then
                        .ActiveSheet.Range("C" & Rc & ":" & "C" & Rc).EntireRow.RowHeight = 15
                    End If

                    ' The expression ChuyenPhatTiep = "" = False reads as (ChuyenPhatTiep = "") =
                    ' False, meaning the previous row's IsBold was nonempty. With e True, a break
                    ' is placed before this row when its IsBold differs from the row above and
                    ' that row's value was nonempty. No break comes before the first data row,
                    ' because ChuyenPhatTiep starts empty.
                    If ChuyenPhatTiep <> KhoiTao("IsBold") And (ChuyenPhatTiep = "" = False) Then
                        If e = True Then
                            .ActiveSheet.HPageBreaks.Add(Before:=.ActiveSheet.Cells(Rc, 1))
                        End If
                    End If

                    ' On each heading row, the rows since the last group start are grouped.
                    ' Example: a heading at row 6 leaves SoDongNot at 7, because 7 < 6 fails.
                    ' Details follow at rows 7–9, and a heading at row 10 groups "7:9" and sets
                    ' SoDongNot to 11. The SoDongNot < Rc test stops a reversed or empty range
                    ' when two headings are adjacent.
                    If Len(ImeHelper.ToStringOrEmpty(KhoiTao("IsBold"))) > 0 And (SoDongNot < Rc) Then
                        RowRange = SoDongNot & ":" & Rc - 1
                        .ActiveSheet.Rows(RowRange).EntireRow.Group()
                        SoDongNot = Rc + 1
                    End If
                    ' This is updated on every row, not only on headings, so the page-break test
                    ' always compares neighbouring rows.
                    ChuyenPhatTiep = KhoiTao("IsBold")
                    .ActiveSheet.Cells(Rc, 1).Select()
                    Rc = Rc + 1
                Next

                ' The last group has no later heading to close it inside the loop, so it is
                ' grouped here; Rc - 1 is the last row written.
                RowRange = SoDongNot & ":" & Rc - 1
                .ActiveSheet.Rows(RowRange).EntireRow.Group()

                WorkspaceHelpers.ShowWaiting(StringTable.GetString(111286))
                'Set Column Width
                .ActiveSheet.Columns("A").ColumnWidth = dgvDataList.Columns("Date").Width / WorkspaceHelpers.ScaleFactor
                .ActiveSheet.Columns("B").ColumnWidth = dgvDataList.Columns("Sh.EnosGroupCode").Width / WorkspaceHelpers.ScaleFactor
                .ActiveSheet.Columns("C").ColumnWidth = dgvDataList.Columns("Description").Width / WorkspaceHelpers.ScaleFactor
                .ActiveSheet.Columns("D").ColumnWidth = dgvDataList.Columns("Debit").Width / WorkspaceHelpers.ScaleFactor
                .ActiveSheet.Columns("E").ColumnWidth = dgvDataList.Columns("Credit").Width / WorkspaceHelpers.ScaleFactor
                .ActiveSheet.Columns("F").ColumnWidth = dgvDataList.Columns("Balance").Width / WorkspaceHelpers.ScaleFactor
                .ActiveSheet.Columns("G").ColumnWidth = dgvDataList.Columns("EntryNoCode").Width / WorkspaceHelpers.ScaleFactor
                .ActiveSheet.Columns("H").ColumnWidth = dgvDataList.Columns("BatchNoCode").Width / WorkspaceHelpers.ScaleFactor

                WorkspaceHelpers.ShowWaiting(StringTable.GetString(112034))
                ' Border indices 7 to 12 are Excel's left, top, bottom, right, inside-vertical and
                ' inside-horizontal edges, and LineStyle 1 is a continuous line. Each border range
                ' ends at the last data row, Rc - 1.
                .ActiveSheet.Range("A1:H" & Rc - 1).Borders(7).LineStyle = 1
                .ActiveSheet.Range(StringTable.GetString(112166) & Rc - 1).Borders(8).LineStyle = 1
                .ActiveSheet.Range(StringTable.GetString(112232) & Rc - 1).Borders(9).LineStyle = 1
                .ActiveSheet.Range(StringTable.GetString(112298) & Rc - 1).Borders(10).LineStyle = 1
                .ActiveSheet.Range(StringTable.GetString(112364) & Rc - 1).Borders(11).LineStyle = 1
                .ActiveSheet.Range(StringTable.GetString(112430) & Rc - 1).Borders(12).LineStyle = 1
                ' -4160 is Excel's top vertical alignment.
                .ActiveSheet.Range(StringTable.GetString(112496) & Rc - 1).VerticalAlignment = -4160
                .ActiveSheet.Range("A1:H" & Rc - 1).WrapText = True

                WorkspaceHelpers.ShowWaiting(StringTable.GetString(112592))
                ' Each column's number format comes from dgvDataList through GetExcelFormat, with
                ' a waiting message shown before each one because these range operations run one
                ' at a time.
                .ActiveSheet.Range(StringTable.GetString(112660) & Rc - 1).NumberFormat = WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.GetString(112714))
                WorkspaceHelpers.ShowWaiting(StringTable.GetString(112746))
                .ActiveSheet.Range(StringTable.GetString(112814) & Rc - 1).NumberFormat = WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.GetString(112868))
                WorkspaceHelpers.ShowWaiting(StringTable.GetString(112916))
                .ActiveSheet.Range(StringTable.GetString(112984) & Rc - 1).NumberFormat = WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.GetString(113038))
                WorkspaceHelpers.ShowWaiting(StringTable.GetString(113078))
                .ActiveSheet.Range(StringTable.GetString(113146) & Rc - 1).NumberFormat = WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.GetString(113200))
                WorkspaceHelpers.ShowWaiting(StringTable.GetString(113222))
                .ActiveSheet.Range(StringTable.GetString(113290) & Rc - 1).NumberFormat = WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.GetString(113344))
                WorkspaceHelpers.ShowWaiting(StringTable.GetString(113378))
                .ActiveSheet.Range(StringTable.GetString(113446) & Rc - 1).NumberFormat = WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.GetString(113500))
                WorkspaceHelpers.ShowWaiting(StringTable.GetString(113536))
                .ActiveSheet.Range(StringTable.GetString(113604) & Rc - 1).NumberFormat = WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.GetString(113658))
                WorkspaceHelpers.ShowWaiting(StringTable.GetString(113684))
                .ActiveSheet.Range(StringTable.GetString(113752) & Rc - 1).NumberFormat = WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.GetString(113806))

                .ActiveSheet.Cells(1, 1).Select()
                ' Splitting below row 5 and freezing keeps rows 1 to 5, the title block and
                ' headers, in view while scrolling.
                .ActiveWindow.SplitRow = 5
                .ActiveWindow.FreezePanes = True
                WorkspaceHelpers.HideWaiting()
            End With
        Catch
            ' Inside a Catch, VB fills Err from the caught exception. These three numbers share
            ' one message and 50290 gets another; any other error is written to the audit log
            ' together with the form name.
            If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
                MessageBox.Show(AuditLog.FormatRecordText(125, StringTable.GetString(113864), StringTable.GetString(113874)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf Err.Number = 50290 Then
                MessageBox.Show(AuditLog.FormatRecordText(562, StringTable.GetString(113884), StringTable.GetString(113894)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(113904), MessageBoxIcon.Exclamation, False)
            End If
        End Try
        ' This runs after both the success path and the handled error paths, so the waiting
        ' indicator is cleared even if the export stops partway.
        WorkspaceHelpers.HideWaiting()
    End Sub


End Class
