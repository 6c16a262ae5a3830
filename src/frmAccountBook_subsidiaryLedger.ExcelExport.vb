' Builds a subsidiary ledger in a new, visible Excel instance. It writes a title block and a
' two-row column header copied from dgvDataList. Then, for each qualifying account read from
' AccountCodes, it writes a title row followed by that account's GeneralLedger lines. Rows are
' collapsed into an outline: each account's lines form one group under its title row, and runs of
' lines whose text starts with "*" form a nested group inside it. Column widths and alignments
' come from the grid afterwards, once the last written row is known, and errors become warning
' messages or audit entries.
Option Compare Text
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports FlexCell
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports FastReport
Imports FastReport.Data
Imports Helpers
Imports Logging
Imports AppConfig
Imports AppData2
Imports DataConversion


Partial Public Class frmAccountBook_subsidiaryLedger
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When e is True, a horizontal page break is added after each account's block, so each
    ''' following account starts a new printed page. A single row counter is shared by the header,
    ''' data and formatting steps.
    ''' </summary>
    Private Sub ExportSubsidiaryLedgerToExcel(ByVal e As Boolean)

        WorkspaceHelpers.ShowWaiting("در حال ارتباط با نرم افزار اکسل")

        Dim app As Excel.Application
        ' If Excel cannot be started, a warning message is shown and nothing else runs.
        Try
            app = New Excel.Application()
        Catch
            MessageBox.Show(AuditLog.FormatRecordText(608, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        Try

            'load excel
            app.Workbooks.Add()
            app.Visible = True
            ' Excel sheet names are limited to 31 characters, so the form caption is cut to that
            ' length.
            app.ActiveSheet.Name = Text2.TextHelper.Left(Text, 31)
            ' With summary rows above, each account's title row, which sits above its grouped
            ' lines, stays visible when the group is collapsed.
            app.ActiveSheet.Outline.SummaryRow = Excel.XlSummaryRow.xlSummaryAbove

            WorkspaceHelpers.ShowWaiting("در حال ارائه گزارش در نرم افزار اکسل")

            ' Rows 1 to 3 form the title block. Rows 1 and 2 are merged across A to H and centred,
            ' and row 3 carries the period in column A and the currency in column F.
            app.ActiveSheet.Cells(1, 1) = DatabaseService.GetLoadedValue()
            app.ActiveSheet.Cells(2, 1) = Text
            app.ActiveSheet.Cells(3, 1) = labelPeriod.Text & ":    " & txtPeriod.Text
            app.ActiveSheet.Cells(3, 6) = labelCurrency.Text & ": " & txtCurrency.Text
            app.ActiveSheet.Range("A1:H1").Merge()
            app.ActiveSheet.Range("A2:H2").Merge()
            app.ActiveSheet.Rows("1:1").Font.Size = 20
            app.ActiveSheet.Range("A1:H2").HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

            Dim l As Long
            ' l is the next sheet row to write and keeps growing across all accounts. The later
            ' border and alignment ranges end at l - 1, the last row written.
            l = 4
            'write header into excel
            app.ActiveSheet.Cells(l, 1) = dgvDataList.Columns("ID").HeaderText
            ' Each header cell is merged over rows 4 and 5, so the header is two rows tall and
            ' data begins at row 6.
            app.ActiveSheet.Range("A4:A5").Merge()
            app.ActiveSheet.Cells(l, 2) = dgvDataList.Columns("date2").HeaderText
            app.ActiveSheet.Range("B4:B5").Merge()
            app.ActiveSheet.Cells(l, 3) = dgvDataList.Columns("Num").HeaderText
            app.ActiveSheet.Range("C4:C5").Merge()
            app.ActiveSheet.Cells(l, 4) = dgvDataList.Columns("Text").HeaderText
            app.ActiveSheet.Range("D4:D5").Merge()
            app.ActiveSheet.Cells(l, 5) = dgvDataList.Columns("Debit").HeaderText
            app.ActiveSheet.Range("E4:E5").Merge()
            app.ActiveSheet.Cells(l, 6) = dgvDataList.Columns("Credit").HeaderText
            app.ActiveSheet.Range("F4:F5").Merge()
            app.ActiveSheet.Cells(l, 7) = dgvDataList.Columns("code").HeaderText
            app.ActiveSheet.Range("G4:G5").Merge()
            app.ActiveSheet.Cells(l, 8) = dgvDataList.Columns("mrj3").HeaderText
            app.ActiveSheet.Range("H4:H5").Merge()
            app.ActiveSheet.Range("A4:H5").HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            app.ActiveSheet.Range("A4:H5").Font.Bold = True
            app.ActiveSheet.Range("A4:H5").Interior.ColorIndex = WorkspaceHelpers.DefaultRowHeight
            ' The header rows are set to repeat on printed pages only when at least one printer is
            ' installed.
            If System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
                With app.ActiveSheet.PageSetup
                    .PrintTitleRows = "$4:$5"
                End With
            End If
            l = 6

            ' Only accounts whose del is '0' and whose mahiat is 2, 3 or 4 are listed, in code
            ' order. Each one becomes a title row followed by its lines.
            Dim sQueryDW As String = "SELECT codeAcc, text, level FROM AccountCodes WHERE (del = '0') AND (mahiat = '2' OR mahiat = '3' OR mahiat = '4') order by code"

            Dim DWAdapter As New OleDb.OleDbDataAdapter(sQueryDW, DatabaseModule.OpenUseConn())
            Dim DWTable As New System.Data.DataTable
            DWAdapter.Fill(DWTable)

            Dim sRange As String

            ' Example: an account titled at row 6 has four lines on rows 7 to 10, and rows 8 and 9
            ' start with "*". Rows 8:9 are grouped when row 10 arrives, then rows 7:10 are grouped
            ' as the outer level, and l ends at 11.
            For Each DWRow As System.Data.DataRow In DWTable.Rows
                WorkspaceHelpers.ShowWaiting("در حال ارائه گزارش در نرم افزار اکسل" & DWRow("codeAcc"))

                app.ActiveSheet.Cells(l, 1) = DWRow("codeAcc")
                app.ActiveSheet.Cells(l, 2) = DWRow("text")

                ' The title row is merged over A to C and enlarged so it stands apart from the
                ' ledger lines below it.
                app.ActiveSheet.Range("A" & l & ":C" & l).Merge()
                app.ActiveSheet.Range("A" & l & ":C" & l).Font.Size = 15

                l += 1

                ' Lines come in sj then ID order, so the "*" runs are detected in that sequence.
                Dim sQuery As String = "SELECT ID, Num, date2, text, debit, credit, user2, code, correspondingPerson FROM GeneralLedger as t where code=? order by sj,ID"

                Dim Adapter As New OleDb.OleDbDataAdapter(sQuery, DatabaseModule.OpenUseConn())
                ' OleDb binds parameters by position, so this value fills the single ? in the
                ' query; the given name plays no part in matching.
                Adapter.SelectCommand.Parameters.AddWithValue("@code", DWRow("codeAcc"))
                Dim da As New System.Data.DataTable
                Dim i As Long
                Adapter.Fill(da)
                ' firstRow is the first line row, one below the title, so the outer group leaves
                ' the title row outside and visible.
                Dim firstRow As Long = l
                i = 0

                For Each r As System.Data.DataRow In da.Rows
                    'row for  account

                    app.ActiveSheet.Cells(l, 2) = r("date2")
                    app.ActiveSheet.Cells(l, 3) = r("Num")
                    app.ActiveSheet.Cells(l, 4) = ImeHelper.ToStringOrEmpty(r("text"))
                    app.ActiveSheet.Cells(l, 5) = r("debit")
                    app.ActiveSheet.Cells(l, 6) = r("credit")
                    app.ActiveSheet.Cells(l, 7) = r("code")
                    app.ActiveSheet.Cells(l, 8) = r("correspondingPerson")

                    ' A run of consecutive lines whose text starts with "*" is grouped as its own
                    ' nested level. i holds the run's first row and stays 0 while no run is open.
                    ' The run closes on the first following line without "*", or after the
                    ' account's last line, so the group covers rows i to l - 1.
                    If Text2.TextHelper.Left(ImeHelper.ToStringOrEmpty(r("text")), 1) = "*" And i = 0 Then
                        i = l
                    ElseIf Not (Text2.TextHelper.Left(ImeHelper.ToStringOrEmpty(r("text")), 1) = "*") And i > 0 Then
                        sRange = i & ":" & (l - 1)
                        app.ActiveSheet.Range(sRange).Rows.Group()
                        i = 0
                    End If

                    ' Both the debit and credit cells use the alignment of the grid's Debit
                    ' column.
                    app.ActiveSheet.Range("E" & l & ":F" & l).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "Debit")
                    ' Selecting each row's first cell moves Excel's selection along with the rows
                    ' being written.
                    app.ActiveSheet.Cells(l, 1).Select()
                    l += 1
                Next

                ' A run still open when the account's lines end is closed here, so a "*" run
                ' reaching the last line is still grouped.
                If i > 0 Then
                    sRange = i & ":" & (l - 1)
                    app.ActiveSheet.Range(sRange).Rows.Group()
                    i = 0
                End If

                ' An account with no lines leaves l equal to firstRow, so no empty group is
                ' created.
                If l > firstRow Then
                    sRange = firstRow & ":" & (l - 1)
                    app.ActiveSheet.Range(sRange).Rows.Group()
                End If

                If e Then
                    app.ActiveSheet.HPageBreaks.Add(Before:=app.ActiveSheet.Cells(l, 1))
                End If

            Next

            WorkspaceHelpers.ShowWaiting("در حال ارائه گزارش در نرم افزار اکسل")


            'design

            app.ActiveSheet.Columns("A:A").ColumnWidth = dgvDataList.Columns("ID").Width / WorkspaceHelpers.ScaleFactor
            ' Columns A to H take the width of their matching grid columns divided by
            ' WorkspaceHelpers.ScaleFactor, in the same order as the header.
            app.ActiveSheet.Columns("B:B").ColumnWidth = dgvDataList.Columns("date2").Width / WorkspaceHelpers.ScaleFactor
            app.ActiveSheet.Columns("C:C").ColumnWidth = dgvDataList.Columns("Num").Width / WorkspaceHelpers.ScaleFactor
            app.ActiveSheet.Columns("D:D").ColumnWidth = dgvDataList.Columns("Text").Width / WorkspaceHelpers.ScaleFactor
            app.ActiveSheet.Columns("E:E").ColumnWidth = dgvDataList.Columns("Debit").Width / WorkspaceHelpers.ScaleFactor
            app.ActiveSheet.Columns("F:F").ColumnWidth = dgvDataList.Columns("Credit").Width / WorkspaceHelpers.ScaleFactor
            app.ActiveSheet.Columns("G:G").ColumnWidth = dgvDataList.Columns("code").Width / WorkspaceHelpers.ScaleFactor
            app.ActiveSheet.Columns("H:H").ColumnWidth = dgvDataList.Columns("mrj3").Width / WorkspaceHelpers.ScaleFactor

            WorkspaceHelpers.ShowWaiting("در حال ارائه گزارش در نرم افزار اکسل")
            ' Borders cover the header and every written row; with no accounts the range stops at
            ' row 5.
            app.ActiveSheet.Range("A4:H" & (l - 1)).Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            app.ActiveSheet.Range("A4:H" & (l - 1)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
            app.ActiveSheet.Range("A4:H" & (l - 1)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            app.ActiveSheet.Range("A4:H" & (l - 1)).Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            app.ActiveSheet.Range("A4:H" & (l - 1)).Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.XlLineStyle.xlContinuous
            app.ActiveSheet.Range("A4:H" & (l - 1)).Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlContinuous
            app.ActiveSheet.Range("A5:U" & (l - 1)).VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            ' Only the text column wraps, so long descriptions grow the row height instead of
            ' spilling into the debit column.
            app.ActiveSheet.Range("D5:D" & (l - 1)).WrapText = True
            WorkspaceHelpers.ShowWaiting("در حال ارائه گزارش در نرم افزار اکسل")
            app.ActiveSheet.Range("B5:B" & (l - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "date2")
            WorkspaceHelpers.ShowWaiting("در حال ارائه گزارش در نرم افزار اکسل")
            app.ActiveSheet.Range("C5:C" & (l - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "Num")
            WorkspaceHelpers.ShowWaiting("در حال ارائه گزارش در نرم افزار اکسل")
            app.ActiveSheet.Range("D5:D" & (l - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "Text")
            WorkspaceHelpers.ShowWaiting("در حال ارائه گزارش در نرم افزار اکسل")
            app.ActiveSheet.Range("E5:E" & (l - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "Debit")
            WorkspaceHelpers.ShowWaiting("در حال ارائه گزارش در نرم افزار اکسل")
            app.ActiveSheet.Range("F5:F" & (l - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "Credit")
            WorkspaceHelpers.ShowWaiting("در حال ارائه گزارش در نرم افزار اکسل")
            app.ActiveSheet.Range("G5:G" & (l - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "code")
            WorkspaceHelpers.ShowWaiting("در حال ارائه گزارش در نرم افزار اکسل")
            app.ActiveSheet.Range("H5:H" & (l - 1)).HorizontalAlignment = WorkspaceHelpers.GetExcelHorizontalAlignment(dgvDataList, "mrj3")
            ' A1 is activated before the split is set at row 5 and frozen, so rows 1 to 5 stay
            ' fixed while the lines scroll.
            app.ActiveSheet.Cells(1, 1).Activate()
            app.ActiveWindow.SplitRow = 5
            app.ActiveWindow.FreezePanes = True

            WorkspaceHelpers.HideWaiting()

        Catch ex As Exception

            ' Err is filled from the caught exception. These specific numbers get fixed warning
            ' messages chosen by message id, and any other error is written to the audit log
            ' instead.
            If Err.Number = 424 Or Err.Number = 91 Or Err.Number = &H80010001 Then
                MessageBox.Show(AuditLog.FormatRecordText(125, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf Err.Number = 50290 Then
                MessageBox.Show(AuditLog.FormatRecordText(562, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "-->Method:Excel-->Err.Number:", MessageBoxIcon.Warning, False)
            End If
        End Try

        ' The waiting indicator is hidden here whether the export finished or an error was
        ' handled.
        WorkspaceHelpers.HideWaiting()

    End Sub
End Class
