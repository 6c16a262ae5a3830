' Exports the account book's multi-column grid and its backing data table to a new Excel workbook,
' driving Excel through COM automation. It writes four title rows and a two-row header (rows 5 and
' 6) and fills one worksheet row per data row from row 7. Between the fixed columns it places one
' debit column per entry in _columnNames, so every column position past the third is offset by
' _columnCount. It then sizes columns from the on-screen grid, formats the used area and freezes
' the header. Option Compare Text makes the marker comparisons in the row loop ignore case.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports AppConfig
Imports AppData2
Imports DataConversion
Imports Helpers
Imports Logging
Imports Text2
Imports Tracking

Partial Public Class frmAccountBook_multiColumnAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the whole sheet in one pass; _columnCount, _columnNames, _dataTable, dgvDataList and
    ''' _includeSubAccounts must already hold the displayed data, because all column positions and
    ''' rows come from them.
    ''' </summary>
    Private Sub OutputToExcel()

        Dim objApp As Excel.Application
        Dim groupStart As Integer
        ' Creating the Excel instance is kept in its own Try so a missing or broken Excel
        ' installation gives a warning and leaves before the waiting indicator appears.
        Try
            objApp = New Excel.ApplicationClass
        Catch ex As Exception
            MessageBox.Show(AuditLog.FormatRecordText(608, StringTable.StringTable.GetString(141872), StringTable.StringTable.GetString(141882)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(141892))
        Try
            With objApp
                .Workbooks.Add()
                ' The workbook is made visible at once, so the user watches the sheet being filled
                ' rather than getting it only at the end.
                .Visible = True
                ' The sheet name is cut to 31 characters, the longest worksheet name Excel
                ' accepts.
                .ActiveSheet.name = TextHelper.Left(Text, 31)

                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(141954), CallType.Get), StringTable.StringTable.GetString(141972), CallType.Let, 0)
                WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(141996))

                ' Rows 1 to 4 are the title block: a loaded value, the form caption, then the
                ' period and code labels, each paired with its text box.
                .ActiveSheet.Cells(1, 1) = DatabaseService.GetLoadedValue()
                .ActiveSheet.Cells(2, 1) = Text
                .ActiveSheet.Cells(3, 1) = labelPeriod.Text & " " & txtPeriod.Text
                .ActiveSheet.Cells(4, 1) = labelCode.Text & " " & txtCode.Text

                Dim rgStr As String
                ' The title merge runs from A to column _columnCount * 2 + 7; for example, with 3
                ' debit columns that is column 13, giving "A1:M1".
                rgStr = "A1:" & ImeHelper.ColumnNumberToLetters(_columnCount * 2 + 7) & "1"

                .ActiveSheet.Range(rgStr).merge()
                .ActiveSheet.Range(rgStr).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                rgStr = "A2:" & ImeHelper.ColumnNumberToLetters(_columnCount * 2 + 7) & "2"

                .ActiveSheet.Range(rgStr).merge()
                CallByName(CallByName(.ActiveSheet.Range(rgStr), StringTable.StringTable.GetString(142256), CallType.Get), StringTable.StringTable.GetString(142268), CallType.Let, 20)
                .ActiveSheet.Range(rgStr).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                ' The header uses rows 5 and 6; every fixed column is merged across both rows,
                ' while the debit block has a group caption in row 5 and its own captions in row
                ' 6.
                Dim rw As Int64 = 5

                .ActiveSheet.Cells(rw, 1) = dgvDataList.Columns(StringTable.StringTable.GetString(142350)).HeaderText
                .ActiveSheet.Range(StringTable.StringTable.GetString(142382) & rw & StringTable.StringTable.GetString(142388) & rw + 1).Merge()

                .ActiveSheet.Cells(rw, 2) = dgvDataList.Columns(StringTable.StringTable.GetString(142424)).HeaderText
                .ActiveSheet.Range(StringTable.StringTable.GetString(142466) & rw & StringTable.StringTable.GetString(142472) & rw + 1).Merge()

                .ActiveSheet.Cells(rw, 3) = dgvDataList.Columns(StringTable.StringTable.GetString(142508)).HeaderText
                .ActiveSheet.Range(StringTable.StringTable.GetString(142544) & rw & StringTable.StringTable.GetString(142550) & rw + 1).Merge()

                ' Merges row 5 from the start of the debit block through column _columnCount + 4,
                ' so the caption written into column 4 spans every debit column plus the column
                ' after them.
                rgStr = StringTable.StringTable.GetString(142572) & rw & StringTable.StringTable.GetString(142578) & ImeHelper.ColumnNumberToLetters(_columnCount + 4) & rw
                .ActiveSheet.Range(rgStr).Merge()

                .ActiveSheet.Cells(rw, 4) = WorkspaceHelpers.GetReportValue(Name, StringTable.StringTable.GetString(142626))

                ' Each debit column's row-6 caption joins its name, a separator and the
                ' description that DatabaseHelper.GetLookupDescription returns for that name, in
                ' the order of _columnNames from index 1.
                For aw As Int64 = 1 To _columnCount
                    .ActiveSheet.Cells(rw + 1, aw + 3) = _columnNames(aw) & StringTable.StringTable.GetString(142666) & DatabaseHelper.GetLookupDescription(_columnNames(aw))
                Next

                .ActiveSheet.Cells(rw + 1, _columnCount + 4) = dgvDataList.Columns(StringTable.StringTable.GetString(142686)).HeaderText
                ' Column _columnCount + 5 has its own captions in both header rows, so it is not
                ' merged.
                .ActiveSheet.Cells(rw, _columnCount + 5) = WorkspaceHelpers.GetReportValue(Name, StringTable.StringTable.GetString(142736))
                .ActiveSheet.Cells(rw + 1, _columnCount + 5) = dgvDataList.Columns(StringTable.StringTable.GetString(142778)).HeaderText

                rgStr = ImeHelper.ColumnNumberToLetters(_columnCount + 6) & rw & StringTable.StringTable.GetString(142816) & ImeHelper.ColumnNumberToLetters(_columnCount + 6) & rw + 1
                .ActiveSheet.Range(rgStr).Merge()
                .ActiveSheet.Cells(rw, _columnCount + 6) = dgvDataList.Columns(StringTable.StringTable.GetString(142864)).HeaderText

                rgStr = ImeHelper.ColumnNumberToLetters(_columnCount + 7) & rw & StringTable.StringTable.GetString(142890) & ImeHelper.ColumnNumberToLetters(_columnCount + 7) & rw + 1
                .ActiveSheet.Range(rgStr).Merge()
                .ActiveSheet.Cells(rw, _columnCount + 7) = dgvDataList.Columns(StringTable.StringTable.GetString(142938)).HeaderText

                ' The page setup property is set only when at least one printer is installed, so
                ' on machines with no printer the call is skipped.
                If Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
                    CallByName(.ActiveSheet.pagesetup, StringTable.StringTable.GetString(142984), CallType.Let, StringTable.StringTable.GetString(143016))
                End If

                ' Data starts on row 7, directly under the two header rows.
                rw = 7

                For Each dtrd As DataRow In _dataTable.Rows

                    ' The date is written as a Date value, so Excel does not re-parse any text
                    ' and the value does not depend on the current culture. A DBNull date makes
                    ' CDate throw, and that lands in the Catch below.
                    .ActiveSheet.Cells(rw, 1) = CDate(dtrd.Item(StringTable.StringTable.GetString(143044)))
                    .ActiveSheet.Cells(rw, 2) = dtrd.Item(StringTable.StringTable.GetString(143082))
                    .ActiveSheet.Cells(rw, 3) = dtrd.Item(StringTable.StringTable.GetString(143124))

                    For aw As Int64 = 1 To _columnCount
                        ' A debit column's value is read from the data-table column whose name is
                        ' a fixed prefix plus that entry of _columnNames, so the table must have
                        ' one such column per name.
                        .ActiveSheet.Cells(rw, aw + 3) = dtrd.Item(StringTable.StringTable.GetString(143160) & _columnNames(aw))
                    Next

                    .ActiveSheet.Cells(rw, _columnCount + 4) = dtrd.Item(StringTable.StringTable.GetString(143188))
                    .ActiveSheet.Cells(rw, _columnCount + 5) = dtrd.Item(StringTable.StringTable.GetString(143238))

                    .ActiveSheet.Cells(rw, _columnCount + 6) = dtrd.Item(StringTable.StringTable.GetString(143290))
                    .ActiveSheet.Cells(rw, _columnCount + 7) = dtrd.Item(StringTable.StringTable.GetString(143330))

                    ' Selecting the first cell of each row keeps the selection on the row just
                    ' written as the sheet fills.
                    .ActiveSheet.Cells(rw, 1).Select()

                    ' Row grouping applies only when sub-accounts are left out. One marker value
                    ' opens a group that starts on the next row; another closes it and applies a
                    ' method to the rows from groupStart to the row above. For example, a marker
                    ' on row 7 sets groupStart to 8, and a closing marker on row 11 acts on rows 8
                    ' to 10.
                    If Not _includeSubAccounts Then
                        If dtrd.Item(StringTable.StringTable.GetString(143384)) = StringTable.StringTable.GetString(143406) Then
                            groupStart = CInt(rw + 1)
                        ElseIf dtrd.Item(StringTable.StringTable.GetString(143424)) = StringTable.StringTable.GetString(143446) Then
                            ' If the closing marker comes straight after the opening one, for
                            ' example on row 8 with groupStart 8, there are no rows between them,
                            ' so nothing is applied.
                            If rw > groupStart Then
                                rgStr = groupStart & StringTable.StringTable.GetString(143462) & rw - 1
                                CallByName(CallByName(.ActiveSheet.Range(rgStr), StringTable.StringTable.GetString(143482), CallType.Get), StringTable.StringTable.GetString(143494), CallType.Method)
                            End If
                            ' groupStart is reset after a closing marker as well, so a following
                            ' group can begin without its own opening marker.
                            groupStart = CInt(rw + 1)
                        End If
                    End If
                    ' After the loop rw points one row past the last data row, which is why the
                    ' formatting below uses rw - 1. With an empty table rw stays at 7, so those
                    ' ranges end on header row 6.
                    rw += 1
                Next

                ' Excel column widths are taken from the grid's pixel widths divided by
                ' WorkspaceHelpers.ScaleFactor, so the sheet keeps the proportions the user sees
                ' on screen.
                .ActiveSheet.Columns(StringTable.StringTable.GetString(143526)).ColumnWidth = dgvDataList.Columns(StringTable.StringTable.GetString(143562)).Width / WorkspaceHelpers.ScaleFactor
                .ActiveSheet.Columns(StringTable.StringTable.GetString(143598)).ColumnWidth = dgvDataList.Columns(StringTable.StringTable.GetString(143634)).Width / WorkspaceHelpers.ScaleFactor
                .ActiveSheet.Columns(StringTable.StringTable.GetString(143680)).ColumnWidth = dgvDataList.Columns(StringTable.StringTable.GetString(143716)).Width / WorkspaceHelpers.ScaleFactor

                ' The loop covers columns 4 through _columnCount + 5, all the debit columns plus
                ' the two after them, and gives each the width of one grid column.
                For aw As Int64 = 1 To _columnCount + 2
                    rgStr = ImeHelper.ColumnNumberToLetters(aw + 3)
                    rgStr = rgStr & ":" & rgStr

                    With .ActiveSheet.Range(rgStr)
                        .ColumnWidth =
                            dgvDataList.Columns(StringTable.StringTable.GetString(143788)).Width / WorkspaceHelpers.ScaleFactor
                    End With
                Next

                rgStr = ImeHelper.ColumnNumberToLetters(_columnCount + 6)
                rgStr = rgStr & ":" & rgStr

                With .ActiveSheet.Range(rgStr)
                    .ColumnWidth =
                        dgvDataList.Columns(StringTable.StringTable.GetString(143862)).Width / WorkspaceHelpers.ScaleFactor
                End With

                rgStr = ImeHelper.ColumnNumberToLetters(_columnCount + 7)
                rgStr = rgStr & ":" & rgStr

                With .ActiveSheet.Range(rgStr)
                    .ColumnWidth =
                           dgvDataList.Columns(StringTable.StringTable.GetString(143938)).Width / WorkspaceHelpers.ScaleFactor
                End With

                rgStr = ImeHelper.ColumnNumberToLetters(_columnCount + 7)

                ' The same setting is applied six times over the table area ending at column
                ' _columnCount + 7 and the last data row, each time through an indexed member with
                ' indices 7 through 12.
                CallByName(CallByName(.ActiveSheet.Range(StringTable.StringTable.GetString(143976) & rgStr & rw - 1), StringTable.StringTable.GetString(143986), CallType.Get, 7), StringTable.StringTable.GetString(144004), CallType.Let, 1)
                CallByName(CallByName(.ActiveSheet.Range(StringTable.StringTable.GetString(144040) & rgStr & rw - 1), StringTable.StringTable.GetString(144050), CallType.Get, 8), StringTable.StringTable.GetString(144068), CallType.Let, 1)
                CallByName(CallByName(.ActiveSheet.Range(StringTable.StringTable.GetString(144104) & rgStr & rw - 1), StringTable.StringTable.GetString(144114), CallType.Get, 9), StringTable.StringTable.GetString(144132), CallType.Let, 1)
                CallByName(CallByName(.ActiveSheet.Range(StringTable.StringTable.GetString(144168) & rgStr & rw - 1), StringTable.StringTable.GetString(144178), CallType.Get, 10), StringTable.StringTable.GetString(144196), CallType.Let, 1)
                CallByName(CallByName(.ActiveSheet.Range(StringTable.StringTable.GetString(144232) & rgStr & rw - 1), StringTable.StringTable.GetString(144242), CallType.Get, 11), StringTable.StringTable.GetString(144260), CallType.Let, 1)
                CallByName(CallByName(.ActiveSheet.Range(StringTable.StringTable.GetString(144296) & rgStr & rw - 1), StringTable.StringTable.GetString(144306), CallType.Get, 12), StringTable.StringTable.GetString(144324), CallType.Let, 1)

                ' These settings use range strings that end at column _columnCount + 7: some run
                ' down to the last data row and others end at fixed suffixes.
                CallByName(.ActiveSheet.Range(StringTable.StringTable.GetString(144360) & rgStr & rw - 1), StringTable.StringTable.GetString(144370), CallType.Let, -4160)
                CallByName(.ActiveSheet.Range(StringTable.StringTable.GetString(144422) & rgStr & rw - 1), StringTable.StringTable.GetString(144432), CallType.Let, True)
                CallByName(.ActiveSheet.Range(StringTable.StringTable.GetString(144466) & rgStr & StringTable.StringTable.GetString(144476)), StringTable.StringTable.GetString(144482), CallType.Let, -4108)
                CallByName(CallByName(.ActiveSheet.Range(StringTable.StringTable.GetString(144538) & rgStr & StringTable.StringTable.GetString(144548)), StringTable.StringTable.GetString(144554), CallType.Get), StringTable.StringTable.GetString(144566), CallType.Let, True)
                CallByName(CallByName(.ActiveSheet.Range(StringTable.StringTable.GetString(144592) & rgStr & StringTable.StringTable.GetString(144602)), StringTable.StringTable.GetString(144608), CallType.Get), StringTable.StringTable.GetString(144628), CallType.Let, 36)
                CallByName(.ActiveSheet.Range(StringTable.StringTable.GetString(144666) & rw - 1), StringTable.StringTable.GetString(144678), CallType.Let, -4108)
                CallByName(.ActiveSheet.Range(StringTable.StringTable.GetString(144734) & rw - 1), StringTable.StringTable.GetString(144746), CallType.Let, -4108)

                ' Column _columnCount + 6 gets its own setting from its top suffix down to the
                ' last data row.
                rgStr = ImeHelper.ColumnNumberToLetters(_columnCount + 6)
                CallByName(.ActiveSheet.Range(rgStr & StringTable.StringTable.GetString(144802) & rgStr & rw - 1), StringTable.StringTable.GetString(144810), CallType.Let, -4108)

                ' Covers only the debit columns, from column 4 through _columnCount + 3, and calls
                ' a method on the range derived from them.
                rgStr = ImeHelper.ColumnNumberToLetters(4) & StringTable.StringTable.GetString(144852) & ImeHelper.ColumnNumberToLetters(_columnCount + 3)
                CallByName(CallByName(.ActiveSheet.Range(rgStr), StringTable.StringTable.GetString(144872), CallType.Get), StringTable.StringTable.GetString(144890), CallType.Method)

                CallByName(.ActiveSheet.Cells(2, 1), StringTable.StringTable.GetString(144918), CallType.Method)

                ' Splitting after row 6 and column 3 freezes the title and header rows and the
                ' three leading columns while the data scrolls.
                With .ActiveWindow
                    .SplitRow = 6
                    .SplitColumn = 3
                    .FreezePanes = True
                End With

                WorkspaceHelpers.HideWaiting()

            End With
        Catch ex As Exception
            ' Err.Number is filled from the caught exception. Two groups of error numbers each
            ' show their own warning message, and any other error is written to the audit log
            ' under the form's name.
            If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
                MessageBox.Show(AuditLog.FormatRecordText(125, StringTable.StringTable.GetString(144938), StringTable.StringTable.GetString(144948)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf Err.Number = 50290 Then
                MessageBox.Show(AuditLog.FormatRecordText(562, StringTable.StringTable.GetString(144958), StringTable.StringTable.GetString(144968)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                AuditLog.WriteAuditEntry(Err.Number, Err.Description, Name & StringTable.StringTable.GetString(144978), MessageBoxIcon.Warning, False)
            End If
        End Try
        ' HideWaiting is called again after the Try, because an exception skips the call inside it
        ' and the indicator would otherwise stay on screen.
        WorkspaceHelpers.HideWaiting()

    End Sub

End Class
