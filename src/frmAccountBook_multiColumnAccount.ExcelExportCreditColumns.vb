' Exports the form's multi-column account book from _dataTable into a new, visible Excel workbook
' through COM interop. It writes a title block, a two-row header and one sheet row per data row,
' then sets widths, borders, outline groups and frozen panes. The layout is driven by _columnCount
' and _columnNames: columns A to D are fixed, one column per name follows from E, and three more
' columns close each row, so the last column is _columnCount + 7. Header texts come from
' dgvDataList headers and report values, and column widths are copied from dgvDataList. A waiting
' indicator brackets the work, and failures are reported by error number.
Option Compare Text
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports Helpers
Imports Logging
Imports AppConfig
Imports Tracking
Imports AppData2
Imports DataConversion
Imports Text2
Partial Public Class frmAccountBook_multiColumnAccount
    Inherits System.Windows.Forms.Form
#Region "Acount Book Excel"
    Private Sub ExportAccountBookToExcel()
        ' Current sheet row. It is 5 for the header and 7 for the first data row. After the data
        ' loop it is one past the last data row, so e - 1 is the bottom of every data range.
        Dim e As Long
        ' First row of the outline group being collected. It is set to the row just after each
        ' group-opening data row.
        Dim curRowIndex As Integer
        Dim URL As String
        Dim xlApp As Excel.Application
        Try
            ' If Excel cannot be started, the user gets a message and the export stops before any
            ' waiting indicator is shown.
            xlApp = New Excel.Application
        Catch ex As Exception
            MessageBox.Show(AuditLog.FormatRecordText(608, StringTable.StringTable.GetString(145018), StringTable.StringTable.GetString(145028)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(145038))
        Dim dr As DataRow
        Try
            xlApp.Workbooks.Add()
            xlApp.Visible = True
            ' Excel rejects sheet names longer than 31 characters, so the form caption is
            ' truncated.
            xlApp.ActiveSheet.Name = TextHelper.Left(Text, 31)
            'Gan thuoc tinh trang in
            xlApp.ActiveSheet.PageSetup.Orientation = 0
            WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(145142))
            ' Rows 1 to 4 hold the title block. The header starts at row 5 and data at row 7,
            ' which the freeze split at row 6 relies on.
            xlApp.ActiveSheet.cells(1, 1) = DatabaseService.GetLoadedValue()
            xlApp.ActiveSheet.cells(2, 1) = Text
            xlApp.ActiveSheet.cells(3, 1) = labelPeriod.Text & ": " & txtPeriod.Text
            xlApp.ActiveSheet.cells(4, 1) = labelCode.Text & ": " & txtCode.Text
            'TITLE
            URL = StringTable.StringTable.GetString(145244) & ImeHelper.ColumnNumberToLetters(_columnCount + 7) & StringTable.StringTable.GetString(145254)
            ' The title range ends in the last sheet column, _columnCount + 7.
            xlApp.ActiveSheet.Range(URL).Select()
            xlApp.ActiveSheet.Range(URL).HorizontalAlignment = -4108
            URL = StringTable.StringTable.GetString(145344) & ImeHelper.ColumnNumberToLetters(_columnCount + 7) & StringTable.StringTable.GetString(145354)
            xlApp.ActiveSheet.Range(URL).Select()
            xlApp.ActiveSheet.Range(URL).Columns.ColumnWidth = 20
            xlApp.ActiveSheet.Range(URL).HorizontalAlignment = -4108
            'HEADER GRID COLUMN
            e = 5
            ' Each of the first three header cells spans rows 5 and 6 by merging.
            xlApp.ActiveSheet.cells(e, 1) = dgvDataList.Columns(StringTable.StringTable.GetString(145496)).HeaderText
            xlApp.ActiveSheet.Range("A" & e & ":" & "A" & (e + 1)).Merge()

            xlApp.ActiveSheet.cells(e, 2) = dgvDataList.Columns(StringTable.StringTable.GetString(145570)).HeaderText
            xlApp.ActiveSheet.Range("B" & e & ":" & "B" & (e + 1)).Merge()

            xlApp.ActiveSheet.cells(e, 3) = dgvDataList.Columns(StringTable.StringTable.GetString(145654)).HeaderText
            xlApp.ActiveSheet.Range("C" & e & ":" & "C" & (e + 1)).Merge()

            ' Column D has separate texts in the two header rows, so it is not merged.
            xlApp.ActiveSheet.cells(e, 4) = WorkspaceHelpers.GetReportValue(Me.Name, "colLogEntity.HeaderText")

            xlApp.ActiveSheet.cells(e + 1, 4) = dgvDataList.Columns(StringTable.StringTable.GetString(145772)).HeaderText

            ' Row 5 above the per-name columns and the following column is one merged cell. For
            ' example, with _columnCount = 3 it spans E5 through H5 (columns 5 to 8).
            URL = ImeHelper.ColumnNumberToLetters(5) & e & StringTable.StringTable.GetString(145808) & ImeHelper.ColumnNumberToLetters(_columnCount + 5) & e
            xlApp.ActiveSheet.Range(URL).Merge()
            xlApp.ActiveSheet.cells(e, 5) = WorkspaceHelpers.GetReportValue(Me.Name, "colThuChi2.HeaderText")
            For j As Long = 1 To _columnCount
                ' Row 6 gets one header per entry of _columnNames, indexed from 1, each joined
                ' with its lookup description. Entry j lands in column j + 4.
                xlApp.ActiveSheet.cells(e + 1, j + 4) = _columnNames(j) & StringTable.StringTable.GetString(145898) & DatabaseHelper.GetLookupDescription(_columnNames(j))
            Next

            xlApp.ActiveSheet.cells(e + 1, _columnCount + 5) = dgvDataList.Columns(StringTable.StringTable.GetString(145918)).HeaderText

            ' The last two columns, _columnCount + 6 and _columnCount + 7, span both header rows
            ' like A to C.
            URL = ImeHelper.ColumnNumberToLetters(_columnCount + 6) & e & StringTable.StringTable.GetString(145956) & ImeHelper.ColumnNumberToLetters(_columnCount + 6) & (e + 1)
            xlApp.ActiveSheet.Range(URL).Merge()
            xlApp.ActiveSheet.cells(e, _columnCount + 6) = dgvDataList.Columns(StringTable.StringTable.GetString(146004)).HeaderText

            URL = ImeHelper.ColumnNumberToLetters(_columnCount + 7) & e & StringTable.StringTable.GetString(146030) & ImeHelper.ColumnNumberToLetters(_columnCount + 7) & (e + 1)
            xlApp.ActiveSheet.Range(URL).Merge()
            xlApp.ActiveSheet.cells(e, _columnCount + 7) = dgvDataList.Columns(StringTable.StringTable.GetString(146078)).HeaderText

            ' Zoom is set only when at least one printer is installed.
            If System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
                With xlApp.ActiveSheet.PageSetup
                    .Zoom = StringTable.StringTable.GetString(146156)
                End With
            End If

            'ITEMS DATA
            e = 7
            For Each dr In _dataTable.Rows
                ' The date is written as formatted text rather than as a date value.
                xlApp.ActiveSheet.cells(e, 1) = CDate(dr(StringTable.StringTable.GetString(146184))).ToString(StringTable.StringTable.GetString(146202))
                xlApp.ActiveSheet.cells(e, 2) = dr(StringTable.StringTable.GetString(146222))
                xlApp.ActiveSheet.cells(e, 3) = dr(StringTable.StringTable.GetString(146264))
                xlApp.ActiveSheet.cells(e, 4) = dr(StringTable.StringTable.GetString(146300))
                For j As Long = 1 To _columnCount
                    ' Each per-name value is read from a DataRow field named by a fixed prefix
                    ' plus the column name, so every entry of _columnNames needs a matching field
                    ' in _dataTable.
                    xlApp.ActiveSheet.cells(e, j + 4) = dr(StringTable.StringTable.GetString(146350) & _columnNames(j))
                Next

                xlApp.ActiveSheet.cells(e, _columnCount + 5) = dr(StringTable.StringTable.GetString(146378))
                xlApp.ActiveSheet.cells(e, _columnCount + 6) = dr(StringTable.StringTable.GetString(146430))
                xlApp.ActiveSheet.cells(e, _columnCount + 7) = dr(StringTable.StringTable.GetString(146470))

                xlApp.ActiveSheet.cells(e, 1).Select()

                ' Outline groups are built only when sub-accounts are not included.
                If Not _includeSubAccounts Then
                    If dr(StringTable.StringTable.GetString(146524)) = StringTable.StringTable.GetString(146546) Then
                        ' A row with the opening value starts a new group just below itself.
                        curRowIndex = CInt(e + 1)
                    ElseIf dr(StringTable.StringTable.GetString(146564)) = StringTable.StringTable.GetString(146586) Then
                        ' A closing row groups the rows between the last opening row and itself.
                        ' For example, with an opening row at 7, details at rows 8 to 10 and a
                        ' closing row at 11, rows 8 to 10 are grouped. When the closing row
                        ' follows directly, nothing is grouped.
                        If e > curRowIndex Then
                            URL = curRowIndex & StringTable.StringTable.GetString(146602) & (e - 1)
                            xlApp.ActiveSheet.Rows(URL).EntireRow.Group()
                        End If

                        ' The closing row also sets the start of the next group.
                        curRowIndex = CInt(e + 1)
                    End If
                End If

                e += 1
            Next

            ' Widths convert the grid's pixel widths through WorkspaceHelpers.ScaleFactor.
            xlApp.ActiveSheet.Columns(StringTable.StringTable.GetString(146666)).ColumnWidth = dgvDataList.Columns(StringTable.StringTable.GetString(146702)).Width / WorkspaceHelpers.ScaleFactor
            xlApp.ActiveSheet.Columns(StringTable.StringTable.GetString(146738)).ColumnWidth = dgvDataList.Columns(StringTable.StringTable.GetString(146774)).Width / WorkspaceHelpers.ScaleFactor
            xlApp.ActiveSheet.Columns(StringTable.StringTable.GetString(146820)).ColumnWidth = dgvDataList.Columns(StringTable.StringTable.GetString(146856)).Width / WorkspaceHelpers.ScaleFactor

            ' Columns D through _columnCount + 5 all take the width of one grid column. The
            ' per-name columns are auto-fitted later, which overrides this width.
            For j As Long = 1 To _columnCount + 2
                URL = ImeHelper.ColumnNumberToLetters(j + 3)
                URL = URL & StringTable.StringTable.GetString(146878) & URL
                xlApp.ActiveSheet.Columns(URL).ColumnWidth = dgvDataList.Columns(StringTable.StringTable.GetString(146928)).Width / WorkspaceHelpers.ScaleFactor
            Next

            URL = ImeHelper.ColumnNumberToLetters(_columnCount + 6)
            URL = URL & StringTable.StringTable.GetString(146952) & URL
            xlApp.ActiveSheet.Columns(URL).ColumnWidth = dgvDataList.Columns(StringTable.StringTable.GetString(147002)).Width / WorkspaceHelpers.ScaleFactor

            URL = ImeHelper.ColumnNumberToLetters(_columnCount + 7)
            URL = URL & StringTable.StringTable.GetString(147028) & URL
            xlApp.ActiveSheet.Columns(URL).ColumnWidth = dgvDataList.Columns(StringTable.StringTable.GetString(147078)).Width / WorkspaceHelpers.ScaleFactor

            ' BORDER AROUND DATA FOR WHOLE SHEET
            URL = ImeHelper.ColumnNumberToLetters(_columnCount + 7)
            ' Every data range runs from a fixed start to the last column and row e - 1, so
            ' borders must be drawn after the data loop has advanced e.
            xlApp.ActiveSheet.Range(StringTable.StringTable.GetString(147116) & URL & (e - 1)).Borders(7).LineStyle = 1
            xlApp.ActiveSheet.Range(StringTable.StringTable.GetString(147180) & URL & (e - 1)).Borders(8).LineStyle = 1
            xlApp.ActiveSheet.Range(StringTable.StringTable.GetString(147244) & URL & (e - 1)).Borders(9).LineStyle = 1
            xlApp.ActiveSheet.Range(StringTable.StringTable.GetString(147308) & URL & (e - 1)).Borders(10).LineStyle = 1
            xlApp.ActiveSheet.Range(StringTable.StringTable.GetString(147372) & URL & (e - 1)).Borders(11).LineStyle = 1
            xlApp.ActiveSheet.Range(StringTable.StringTable.GetString(147436) & URL & (e - 1)).Borders(12).LineStyle = 1
            xlApp.ActiveSheet.Range(StringTable.StringTable.GetString(147500) & URL & (e - 1)).VerticalAlignment = -4160
            xlApp.ActiveSheet.Range(StringTable.StringTable.GetString(147562) & URL & (e - 1)).WrapText = True
            xlApp.ActiveSheet.Range(StringTable.StringTable.GetString(147606) & URL & StringTable.StringTable.GetString(147616)).HorizontalAlignment = -4108
            xlApp.ActiveSheet.Range(StringTable.StringTable.GetString(147678) & URL & StringTable.StringTable.GetString(147688)).Font.Bold = True
            xlApp.ActiveSheet.Range(StringTable.StringTable.GetString(147732) & URL & StringTable.StringTable.GetString(147742)).Interior.ColorIndex = 36
            xlApp.ActiveSheet.Range(StringTable.StringTable.GetString(147806) & (e - 1)).HorizontalAlignment = -4108
            xlApp.ActiveSheet.Range(StringTable.StringTable.GetString(147874) & (e - 1)).HorizontalAlignment = -4108

            URL = ImeHelper.ColumnNumberToLetters(_columnCount + 6)
            xlApp.ActiveSheet.Range(URL & StringTable.StringTable.GetString(147942) & URL & (e - 1)).HorizontalAlignment = -4108

            URL = ImeHelper.ColumnNumberToLetters(5) & StringTable.StringTable.GetString(147992) & ImeHelper.ColumnNumberToLetters(_columnCount + 4)
            ' AutoFit runs after all values are written, so it sizes the per-name columns, E
            ' through _columnCount + 4, to their content.
            xlApp.ActiveSheet.Range(URL).Columns.AutoFit()

            xlApp.ActiveSheet.cells(2, 1).Select()
            ' Freezing at row 6 and column 3 keeps the title, both header rows and columns A to C
            ' in view while scrolling.
            xlApp.ActiveWindow.SplitRow = 6
            xlApp.ActiveWindow.SplitColumn = 3
            xlApp.ActiveWindow.FreezePanes = True
            WorkspaceHelpers.HideWaiting()

        Catch ex As Exception
            ' The three error numbers here and 50290 each get a specific message. Any other error
            ' is written to the audit log with the form name.
            If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
                MessageBox.Show(AuditLog.FormatRecordText(125, StringTable.StringTable.GetString(148078), StringTable.StringTable.GetString(148088)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf Err.Number = 50290 Then
                MessageBox.Show(AuditLog.FormatRecordText(562, StringTable.StringTable.GetString(148098), StringTable.StringTable.GetString(148108)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.GetString(148118), MessageBoxIcon.Exclamation, False)
            End If
        End Try
        ' Called again after the Try block so the waiting indicator is also hidden when the export
        ' fails.
        WorkspaceHelpers.HideWaiting()
    End Sub
#End Region
End Class
