' Exports the rows ticked in dgvDataList_main to a new, visible Excel workbook, laid out in groups
' of intGroupSize records. The method first counts the ticked rows and joins their key cells into
' one separator-delimited list. It passes that list and the group size to
' VoucherDb.BuildSplitVoucherTable, then walks the returned table once. Before each group it
' writes a header block, then two sheet rows per record, and after each complete group a total row
' and a footer. Every sheet operation is a late-bound CallByName whose member names and address
' fragments come from StringTable, and lRow carries the next free sheet row through the walk.
' Option Compare Text makes every string = and <> test here ignore case, including the strColList
' layout checks and the object comparison in the record loop.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.CompilerServices
Imports Helpers
Imports Logging
Imports AppData
Imports AppConfig
Imports AppData2
Imports DataConversion
Imports NumberSpelling

Partial Public Class frmGLJournal_query
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' intColList sets how many completed groups pass between the extra late-bound call made after
    ''' a footer; zero or less never makes it. strColList picks one of two layouts: when it equals
    ''' the StringTable entry, the shorter layout is used and only column 2 is filled between the
    ''' first column and column 6; any other value gives the layout that fills columns 2 to 5.
    ''' </summary>
    Private Sub ExportJournalToExcel(ByVal intColList As Integer, ByVal strColList As String)
        ' The waiting indicator stays up for the whole export. Both early exits hide it
        ' themselves, because Exit Sub inside the Try leaves before the HideWaiting at the end of
        ' the method.
        WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(440152))
        pbProgress.Visible = True
        pbProgress.Value = 0

        Dim lRow As Long, dblRate As Double
        Dim dt As DataTable, j As Long
        Dim stepProgress As Integer = 0 'Bién xác định vị trí của ProcessBar
        Dim intTemp As Integer, intGroupSize As Integer
        Dim countTotalRecordChecking As Integer = 0
        ' lRowBeginTotal and lRowEndTotal bound the sheet rows of the group being written. They
        ' are set when its header is written and when it closes, and only the ranges built from
        ' them refer back to earlier rows.
        Dim cntRow As Long, lRowEndTotal As Long, lRowBeginTotal As Long
        Dim strCaption1 As String, strCaption2 As String, strCaption3 As String, strCaption4 As String
        Dim strCaption5 As String, strCaption6 As String, strCaption7 As String, strCaption8 As String
        Dim strCaption9 As String, strCaption10 As String, strCaption11 As String, strCaption12 As String
        Dim strCaption13 As String, strCaption14 As String, strCaption15 As String, strCaption16 As String
        Dim strCaption17 As String, strCaption18 As String, strCaption19 As String
        Dim strTemp As String, strFooter As String, strListOrder As String
        Dim drRow As DataRow
        Dim objExcel As Excel.Application
        Dim RowCheck As DataGridViewRow, MyRowCheck As DataGridViewRow
        Try
            ' These counters are reset again inside the Try, so the progress maths below always
            ' starts from zero regardless of the declarations above.
            countTotalRecordChecking = 0
            stepProgress = 0
            intTemp = 0
            ' The first pass only counts ticked rows, so the second pass can turn its step count
            ' into a percentage. The tick is read as a cell value compared with True.
            For Each RowCheck In dgvDataList_main.Rows
                If RowCheck.Cells(StringTable.StringTable.GetString(440190)).Value = True Then
                    countTotalRecordChecking = countTotalRecordChecking + 1
                End If
            Next
            ' With nothing ticked, no database or Excel work is done. The indicator and the
            ' progress bar are both hidden before returning.
            If countTotalRecordChecking = 0 Then
                WorkspaceHelpers.HideWaiting()
                MessageBox.Show(AuditLog.FormatRecordText(485, StringTable.StringTable.GetString(440212), StringTable.StringTable.GetString(440222)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                pbProgress.Visible = False
                Exit Sub
            End If

            ' Add to list order
            strListOrder = ""
            ' The second pass appends each ticked row's key cell followed by a separator, so three
            ' rows give key1, sep, key2, sep, key3, sep, with a trailing separator. Progress for
            ' three rows runs 33, 67, 100, because CInt(200 / 3) rounds 66.67 up to 67.
            For Each MyRowCheck In dgvDataList_main.Rows
                If MyRowCheck.Cells(StringTable.StringTable.GetString(440232)).Value = True Then
                    strListOrder = strListOrder & MyRowCheck.Cells(StringTable.StringTable.GetString(440254)).Value & StringTable.StringTable.GetString(440282)
                    stepProgress = stepProgress + 1
                    ' The IIf clamp keeps the bar at 100 at most if stepProgress ever grows past
                    ' countTotalRecordChecking, since the two passes test cells named by separate
                    ' StringTable entries.
                    intTemp = CInt((stepProgress * 100) / countTotalRecordChecking)
                    pbProgress.Value = IIf(intTemp <= 100, intTemp, 100)
                End If
            Next

            ' The bar is hidden before the database calls and the Excel work, which report
            ' progress only through the waiting indicator.
            pbProgress.Visible = False
            ' dblRate is used only after each footer, where it is written to the two spacing rows.
            ' intGroupSize both shapes the table built next and drives the header and total tests
            ' in the loop, so both sides work with the same group length. A group size of zero
            ' makes j \ intGroupSize throw on the first pass, if the table build has not already
            ' failed, and the error lands in the outer handler.
            dblRate = VoucherDb.ReadRateSetting()
            intGroupSize = VoucherDb.ReadMaxAttempts()
            dt = VoucherDb.BuildSplitVoucherTable(strListOrder, intGroupSize, 1)

            ' Excel creation has its own Try so that a failure to start it gets its own message
            ' instead of reaching the generic handler. The progress bar is already hidden, so only
            ' the waiting indicator needs clearing before returning.
            Try
                objExcel = New Excel.ApplicationClass
            Catch exExcel As Exception
                WorkspaceHelpers.HideWaiting()
                MessageBox.Show(AuditLog.FormatRecordText(608, StringTable.StringTable.GetString(440288), StringTable.StringTable.GetString(440298)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
            ' Each later call re-reads objExcel.ActiveSheet, so output goes to whichever sheet is
            ' active at that moment. Nothing below switches sheets, so the new workbook's first
            ' sheet receives everything.
            objExcel.Workbooks.Add()
            objExcel.Visible = True

            ' This sheet-level property is set once from a report setting, before any rows are
            ' written.
            CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(440308), CallType.Let,
                WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(440320), StringTable.StringTable.GetString(440372)))
            ' Sub-objects fetched from the sheet by StringTable names get numeric settings. The
            ' first gets 20. The next four get 6 each in the shorter layout and 18, 8, 8, 8 in the
            ' other. The last two get 16 in both layouts.
            CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(440412), CallType.Get, StringTable.StringTable.GetString(440430)),
                StringTable.StringTable.GetString(440440), CallType.Let, 20)
            If strColList = StringTable.StringTable.GetString(440466) Then
                CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(440482), CallType.Get, StringTable.StringTable.GetString(440500)),
                    StringTable.StringTable.GetString(440510), CallType.Let, 6)
                CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(440536), CallType.Get, StringTable.StringTable.GetString(440554)),
                    StringTable.StringTable.GetString(440564), CallType.Let, 6)
                CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(440590), CallType.Get, StringTable.StringTable.GetString(440608)),
                    StringTable.StringTable.GetString(440618), CallType.Let, 6)
                CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(440644), CallType.Get, StringTable.StringTable.GetString(440662)),
                    StringTable.StringTable.GetString(440672), CallType.Let, 6)
            Else
                CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(440698), CallType.Get, StringTable.StringTable.GetString(440716)),
                    StringTable.StringTable.GetString(440726), CallType.Let, 18)
                CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(440752), CallType.Get, StringTable.StringTable.GetString(440770)),
                    StringTable.StringTable.GetString(440780), CallType.Let, 8)
                CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(440806), CallType.Get, StringTable.StringTable.GetString(440824)),
                    StringTable.StringTable.GetString(440834), CallType.Let, 8)
                CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(440860), CallType.Get, StringTable.StringTable.GetString(440878)),
                    StringTable.StringTable.GetString(440888), CallType.Let, 8)
            End If
            CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(440914), CallType.Get, StringTable.StringTable.GetString(440932)),
                StringTable.StringTable.GetString(440942), CallType.Let, 16)
            CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(440968), CallType.Get, StringTable.StringTable.GetString(440986)),
                StringTable.StringTable.GetString(440996), CallType.Let, 16)

            ' All captions are read once, before the loop, and reused for every group. Captions 1
            ' to 14 label the header and total rows, and 15 to 19 label the footer. strFooter is
            ' cleared here, but each group rebuilds it from scratch.
            strCaption1 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(441022), StringTable.StringTable.GetString(441074))
            strCaption2 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(441114), StringTable.StringTable.GetString(441166))
            strCaption3 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(441196), StringTable.StringTable.GetString(441248))
            strCaption4 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(441272), StringTable.StringTable.GetString(441324))
            strCaption5 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(441358), StringTable.StringTable.GetString(441410))
            strCaption6 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(441438), StringTable.StringTable.GetString(441490))
            strCaption7 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(441526), StringTable.StringTable.GetString(441578))
            strCaption8 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(441618), StringTable.StringTable.GetString(441670))
            strCaption9 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(441690), StringTable.StringTable.GetString(441742))
            strCaption10 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(441764), StringTable.StringTable.GetString(441816))
            strCaption11 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(441844), StringTable.StringTable.GetString(441896))
            strCaption12 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(441918), StringTable.StringTable.GetString(441970))
            strCaption13 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(441994), StringTable.StringTable.GetString(442046))
            strCaption14 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(442084), StringTable.StringTable.GetString(442136))
            strFooter = ""
            strCaption15 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(442162), StringTable.StringTable.GetString(442214))
            strCaption16 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(442242), StringTable.StringTable.GetString(442294))
            strCaption17 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(442318), StringTable.StringTable.GetString(442370))
            strCaption18 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(442394), StringTable.StringTable.GetString(442446))
            strCaption19 = WorkspaceHelpers.GetReportValue(StringTable.StringTable.GetString(442472), StringTable.StringTable.GetString(442524))
            ' These are only placeholders; each group sets them again before they are read.
            lRowBeginTotal = 0
            lRowEndTotal = 0
            strTemp = ""
            ' If the table is empty, the loop does not run and the sheet keeps only the column
            ' settings and the final call after the loop.
            cntRow = dt.Rows.Count
            ' lRow is the 1-based number of the next sheet row to write. Every block below
            ' advances it by exactly the rows it used.
            lRow = 1

            For j = 0 To cntRow - 1
                ' j / intGroupSize is floating-point and j \ intGroupSize is integer division, so
                ' they are equal only when j is an exact multiple. With a group size of 3, headers
                ' start at j = 0, 3, 6. drRow then holds the group's first record, and the header
                ' fields come from it.
                If j / intGroupSize = j \ intGroupSize Then
                    drRow = dt.Rows(CInt(j))
                    ' The header uses five rows: the loaded value, caption1, the field row, and
                    ' two caption rows. Cell (lRow + 5, 1) is therefore where this group's first
                    ' record will land; with lRow = 1 that is row 6.
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(442546), CallType.Get, lRow + 5, 1),
                        StringTable.StringTable.GetString(442560), CallType.Method)
                    ' Header row one holds DatabaseService.GetLoadedValue(). A nested property of
                    ' that cell is set to 2 less than its current value, then a method runs on,
                    ' and -4108 is set on, a range addressed from this single row.
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(442576), CallType.Let, lRow, 1, DatabaseService.GetLoadedValue())
                    CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(442590), CallType.Get, lRow, 1),
                        StringTable.StringTable.GetString(442604), CallType.Get), StringTable.StringTable.GetString(442616), CallType.Let,
                        CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(442628), CallType.Get, lRow, 1),
                        StringTable.StringTable.GetString(442642), CallType.Get), StringTable.StringTable.GetString(442654), CallType.Get) - 2)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(442666), CallType.Get,
                        StringTable.StringTable.GetString(442680) & lRow & StringTable.StringTable.GetString(442686) & lRow),
                        StringTable.StringTable.GetString(442694), CallType.Method)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(442708), CallType.Get,
                        StringTable.StringTable.GetString(442722) & lRow & StringTable.StringTable.GetString(442728) & lRow),
                        StringTable.StringTable.GetString(442736), CallType.Let, -4108)
                    ' Header row two holds caption1. The same nested property is raised by 2 from
                    ' its current value, a second nested property is set to True, and the
                    ' single-row range gets the same method and -4108 treatment.
                    lRow = lRow + 1
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(442778), CallType.Let, lRow, 1, strCaption1)
                    CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(442792), CallType.Get, lRow, 1),
                        StringTable.StringTable.GetString(442806), CallType.Get), StringTable.StringTable.GetString(442818), CallType.Let,
                        CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(442830), CallType.Get, lRow, 1),
                        StringTable.StringTable.GetString(442844), CallType.Get), StringTable.StringTable.GetString(442856), CallType.Get) + 2)
                    CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(442868), CallType.Get, lRow, 1),
                        StringTable.StringTable.GetString(442882), CallType.Get), StringTable.StringTable.GetString(442894), CallType.Let, True)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(442906), CallType.Get,
                        StringTable.StringTable.GetString(442920) & lRow & StringTable.StringTable.GetString(442926) & lRow),
                        StringTable.StringTable.GetString(442934), CallType.Method)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(442948), CallType.Get,
                        StringTable.StringTable.GetString(442962) & lRow & StringTable.StringTable.GetString(442968) & lRow),
                        StringTable.StringTable.GetString(442976), CallType.Let, -4108)
                    ' Header row three puts a record field in column 1, with a string setting and
                    ' -4131. Column 6 joins caption2, one field, a separator and another field. A
                    ' property is lowered by 1 from its current value, and the range addressed by
                    ' bare row numbers gets 18.
                    lRow = lRow + 1
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443018), CallType.Let, lRow, 1, drRow(StringTable.StringTable.GetString(443032)))
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443050), CallType.Get, lRow, 1),
                        StringTable.StringTable.GetString(443064), CallType.Let, StringTable.StringTable.GetString(443092))
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443116), CallType.Get, lRow, 1),
                        StringTable.StringTable.GetString(443130), CallType.Let, -4131)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443172), CallType.Get,
                        StringTable.StringTable.GetString(443186) & lRow & StringTable.StringTable.GetString(443192) & lRow),
                        StringTable.StringTable.GetString(443200), CallType.Method)
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443214), CallType.Let, lRow, 6,
                        strCaption2 & drRow(StringTable.StringTable.GetString(443228)) & StringTable.StringTable.GetString(443256) & drRow(StringTable.StringTable.GetString(443264)))
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443294), CallType.Get, lRow, 6),
                        StringTable.StringTable.GetString(443308), CallType.Let, -4152)
                    CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443350), CallType.Get,
                        StringTable.StringTable.GetString(443364) & lRow & StringTable.StringTable.GetString(443370) & lRow),
                        StringTable.StringTable.GetString(443378), CallType.Get), StringTable.StringTable.GetString(443390), CallType.Let,
                        CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443402), CallType.Get,
                        StringTable.StringTable.GetString(443416) & lRow & StringTable.StringTable.GetString(443422) & lRow),
                        StringTable.StringTable.GetString(443430), CallType.Get), StringTable.StringTable.GetString(443442), CallType.Get) - 1)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443454), CallType.Get,
                        StringTable.StringTable.GetString(443468) & lRow & StringTable.StringTable.GetString(443474) & lRow),
                        StringTable.StringTable.GetString(443482), CallType.Let, -4160)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443520), CallType.Get,
                        lRow & StringTable.StringTable.GetString(443532) & lRow),
                        StringTable.StringTable.GetString(443538), CallType.Let, 18)
                    ' lRowBeginTotal marks the first of the two caption rows. The group's total
                    ' ranges later start at lRowBeginTotal + 2, which is the first record row.
                    ' With lRow = 4 here, records begin at row 6.
                    lRow = lRow + 1
                    lRowBeginTotal = lRow
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443560), CallType.Get,
                        lRow & StringTable.StringTable.GetString(443572) & lRow),
                        StringTable.StringTable.GetString(443578), CallType.Let, 15)
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443600), CallType.Let, lRow, 1, strCaption3)
                    ' Each caption cell's range spans lRow to lRow + 1, so the column captions
                    ' fill two sheet rows, matching the two rows each record uses.
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443614), CallType.Get,
                        StringTable.StringTable.GetString(443628) & lRow & StringTable.StringTable.GetString(443634) & (lRow + 1)),
                        StringTable.StringTable.GetString(443642), CallType.Method)
                    ' The shorter layout puts only caption4 in column 2 over both rows, sets a
                    ' nested property to True, and gives the two rows 11.
                    If strColList = StringTable.StringTable.GetString(443656) Then
                        CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443672), CallType.Let, lRow, 2, strCaption4)
                        CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443686), CallType.Get,
                            StringTable.StringTable.GetString(443700) & lRow & StringTable.StringTable.GetString(443706) & (lRow + 1)),
                            StringTable.StringTable.GetString(443714), CallType.Method)
                        CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443728), CallType.Get,
                            StringTable.StringTable.GetString(443742) & lRow & StringTable.StringTable.GetString(443748) & (lRow + 1)),
                            StringTable.StringTable.GetString(443756), CallType.Get), StringTable.StringTable.GetString(443768), CallType.Let, True)
                        CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443780), CallType.Get,
                            lRow & StringTable.StringTable.GetString(443792) & (lRow + 1)),
                            StringTable.StringTable.GetString(443798), CallType.Let, 11)
                    Else
                        ' The other layout puts caption4 in column 2 over both rows, captions 5 to
                        ' 7 in columns 3 to 5 of the top row, and 8 to 10 in the bottom row. It
                        ' sets a property to 2 less than column 3's, and gives the rows 14.
                        CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443820), CallType.Let, lRow, 2, strCaption4)
                        CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443834), CallType.Get,
                            StringTable.StringTable.GetString(443848) & lRow & StringTable.StringTable.GetString(443854) & (lRow + 1)),
                            StringTable.StringTable.GetString(443862), CallType.Method)
                        CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443876), CallType.Let, lRow, 3, strCaption5)
                        CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443890), CallType.Let, lRow, 4, strCaption6)
                        CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443904), CallType.Let, lRow, 5, strCaption7)
                        CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443918), CallType.Let, lRow + 1, 3, strCaption8)
                        CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443932), CallType.Let, lRow + 1, 4, strCaption9)
                        CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443946), CallType.Let, lRow + 1, 5, strCaption10)
                        CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(443960), CallType.Get,
                            StringTable.StringTable.GetString(443974) & lRow & StringTable.StringTable.GetString(443980) & (lRow + 1)),
                            StringTable.StringTable.GetString(443988), CallType.Get), StringTable.StringTable.GetString(444000), CallType.Let,
                            CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444012), CallType.Get, lRow, 3),
                            StringTable.StringTable.GetString(444026), CallType.Get), StringTable.StringTable.GetString(444038), CallType.Get) - 2)
                        CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444050), CallType.Get,
                            lRow & StringTable.StringTable.GetString(444062) & (lRow + 1)),
                            StringTable.StringTable.GetString(444068), CallType.Let, 14)
                    End If
                    ' Captions 11 and 12 go in columns 6 and 7 over both rows in either layout.
                    ' Both ranges get -4108 in two settings, and lRow then skips the two caption
                    ' rows.
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444090), CallType.Let, lRow, 6, strCaption11)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444104), CallType.Get,
                        StringTable.StringTable.GetString(444118) & lRow & StringTable.StringTable.GetString(444124) & (lRow + 1)),
                        StringTable.StringTable.GetString(444132), CallType.Method)
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444146), CallType.Let, lRow, 7, strCaption12)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444160), CallType.Get,
                        StringTable.StringTable.GetString(444174) & lRow & StringTable.StringTable.GetString(444180) & (lRow + 1)),
                        StringTable.StringTable.GetString(444188), CallType.Method)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444202), CallType.Get,
                        StringTable.StringTable.GetString(444216) & lRow & StringTable.StringTable.GetString(444222) & (lRow + 1)),
                        StringTable.StringTable.GetString(444230), CallType.Let, -4108)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444268), CallType.Get,
                        StringTable.StringTable.GetString(444282) & lRow & StringTable.StringTable.GetString(444288) & (lRow + 1)),
                        StringTable.StringTable.GetString(444296), CallType.Let, -4108)
                    lRow = lRow + 2
                End If

                ' drRow is fetched again for every record. On a header pass this is the same row
                ' the header used. Each record fills rows lRow and lRow + 1, and columns 1, 2, 6
                ' and 7 use ranges that span both.
                drRow = dt.Rows(CInt(j))
                CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444338), CallType.Let, lRow, 1,
                    ImeHelper.ToStringOrEmpty(drRow(StringTable.StringTable.GetString(444352))))
                CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444374), CallType.Get,
                    StringTable.StringTable.GetString(444388) & lRow & StringTable.StringTable.GetString(444394) & (lRow + 1)),
                    StringTable.StringTable.GetString(444402), CallType.Method)
                ' The shorter layout writes only column 2. The other layout also fills columns 3
                ' to 5 across both rows.
                If strColList = StringTable.StringTable.GetString(444416) Then
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444432), CallType.Let, lRow, 2, drRow(StringTable.StringTable.GetString(444446)))
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444474), CallType.Get,
                        StringTable.StringTable.GetString(444488) & lRow & StringTable.StringTable.GetString(444494) & (lRow + 1)),
                        StringTable.StringTable.GetString(444502), CallType.Method)
                Else
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444516), CallType.Let, lRow, 2, drRow(StringTable.StringTable.GetString(444530)))
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444558), CallType.Get,
                        StringTable.StringTable.GetString(444572) & lRow & StringTable.StringTable.GetString(444578) & (lRow + 1)),
                        StringTable.StringTable.GetString(444586), CallType.Method)
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444600), CallType.Let, lRow, 3, drRow(StringTable.StringTable.GetString(444614)))
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444644), CallType.Let, lRow, 4, drRow(StringTable.StringTable.GetString(444658)))
                    If ImeHelper.ToStringOrEmpty(drRow(StringTable.StringTable.GetString(444692))) <> "" AndAlso drRow(StringTable.StringTable.GetString(444722)) <> NumberSpeller.QueryString() Then
                        CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444752), CallType.Let, lRow, 5,
                            ImeHelper.ToDoubleOrZero(drRow(StringTable.StringTable.GetString(444766))) + ImeHelper.ToDoubleOrZero(drRow(StringTable.StringTable.GetString(444794))))
                    End If
                    ' The bottom row's columns 3 to 5 take three more fields as strings, each
                    ' empty when its field holds no value.
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444824), CallType.Let, lRow + 1, 3,
                        ImeHelper.ToStringOrEmpty(drRow(StringTable.StringTable.GetString(444838))))
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444856), CallType.Let, lRow + 1, 4,
                        ImeHelper.ToStringOrEmpty(drRow(StringTable.StringTable.GetString(444870))))
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444890), CallType.Let, lRow + 1, 5,
                        ImeHelper.ToStringOrEmpty(drRow(StringTable.StringTable.GetString(444904))))
                    ' The two-row range starting in column 3 gets a nested property set to 2 less
                    ' than that of cell (lRow, 3), the same adjustment the wide header uses.
                    CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444930), CallType.Get,
                        StringTable.StringTable.GetString(444944) & lRow & StringTable.StringTable.GetString(444950) & (lRow + 1)),
                        StringTable.StringTable.GetString(444958), CallType.Get), StringTable.StringTable.GetString(444970), CallType.Let,
                        CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(444982), CallType.Get, lRow, 3),
                        StringTable.StringTable.GetString(444996), CallType.Get), StringTable.StringTable.GetString(445008), CallType.Get) - 2)
                End If
                ' Columns 6 and 7 take string fields over both record rows in either layout. lRow
                ' then moves past the record's two rows.
                CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445020), CallType.Let, lRow, 6,
                    ImeHelper.ToStringOrEmpty(drRow(StringTable.StringTable.GetString(445034))))
                CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445054), CallType.Get,
                    StringTable.StringTable.GetString(445068) & lRow & StringTable.StringTable.GetString(445074) & (lRow + 1)),
                    StringTable.StringTable.GetString(445082), CallType.Method)
                CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445096), CallType.Let, lRow, 7,
                    ImeHelper.ToStringOrEmpty(drRow(StringTable.StringTable.GetString(445110))))
                CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445132), CallType.Get,
                    StringTable.StringTable.GetString(445146) & lRow & StringTable.StringTable.GetString(445152) & (lRow + 1)),
                    StringTable.StringTable.GetString(445160), CallType.Method)
                lRow = lRow + 2

                ' A voucher is closed once its last row (j + 1 a multiple of intGroupSize) has
                ' been written. When intGroupSize is 1, every row, the first included, closes its
                ' own group. Rows left over after the last full group get no total,
                ' footer, page break or spacing.
                If (j + 1) / intGroupSize = (j + 1) \ intGroupSize Then
                    ' lRowEndTotal is the row just after the group's last record, where the total
                    ' goes. Ranges from lRowBeginTotal + 2 to lRowEndTotal cover every record row
                    ' plus the total row. With a group size of 2 starting at row 1: header rows 1
                    ' to 5, records 6 to 9, total row 10, range 6 to 10.
                    lRowEndTotal = lRow
                    ' The shorter layout applies three settings to that range and the other layout
                    ' applies six. The settings after this If are shared by both layouts.
                    If strColList = StringTable.StringTable.GetString(445174) Then
                        CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445190), CallType.Get,
                            StringTable.StringTable.GetString(445204) & (lRowBeginTotal + 2) & StringTable.StringTable.GetString(445210) & lRowEndTotal),
                            StringTable.StringTable.GetString(445218), CallType.Let, -4131)
                        CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445260), CallType.Get,
                            StringTable.StringTable.GetString(445274) & (lRowBeginTotal + 2) & StringTable.StringTable.GetString(445280) & lRowEndTotal),
                            StringTable.StringTable.GetString(445288), CallType.Let, -4160)
                        CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445326), CallType.Get,
                            StringTable.StringTable.GetString(445340) & (lRowBeginTotal + 2) & StringTable.StringTable.GetString(445346) & lRowEndTotal),
                            StringTable.StringTable.GetString(445354), CallType.Let, True)
                    Else
                        CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445374), CallType.Get,
                            StringTable.StringTable.GetString(445388) & (lRowBeginTotal + 2) & StringTable.StringTable.GetString(445394) & lRowEndTotal),
                            StringTable.StringTable.GetString(445402), CallType.Let, -4131)
                        CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445444), CallType.Get,
                            StringTable.StringTable.GetString(445458) & (lRowBeginTotal + 2) & StringTable.StringTable.GetString(445464) & lRowEndTotal),
                            StringTable.StringTable.GetString(445472), CallType.Let, -4160)
                        CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445510), CallType.Get,
                            StringTable.StringTable.GetString(445524) & (lRowBeginTotal + 2) & StringTable.StringTable.GetString(445530) & lRowEndTotal),
                            StringTable.StringTable.GetString(445538), CallType.Let, True)
                        CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445558), CallType.Get,
                            StringTable.StringTable.GetString(445572) & (lRowBeginTotal + 2) & StringTable.StringTable.GetString(445578) & lRowEndTotal),
                            StringTable.StringTable.GetString(445586), CallType.Let, -4152)
                        CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445628), CallType.Get,
                            StringTable.StringTable.GetString(445642) & (lRowBeginTotal + 2) & StringTable.StringTable.GetString(445648) & lRowEndTotal),
                            StringTable.StringTable.GetString(445656), CallType.Let, -4108)
                        CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445694), CallType.Get,
                            StringTable.StringTable.GetString(445708) & (lRowBeginTotal + 2) & StringTable.StringTable.GetString(445714) & lRowEndTotal),
                            StringTable.StringTable.GetString(445722), CallType.Let, True)
                    End If
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445742), CallType.Get,
                        StringTable.StringTable.GetString(445756) & (lRowBeginTotal + 2) & StringTable.StringTable.GetString(445762) & lRowEndTotal),
                        StringTable.StringTable.GetString(445770), CallType.Let, -4152)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445812), CallType.Get,
                        StringTable.StringTable.GetString(445826) & (lRowBeginTotal + 2) & StringTable.StringTable.GetString(445832) & lRowEndTotal),
                        StringTable.StringTable.GetString(445840), CallType.Let, -4108)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445878), CallType.Get,
                        StringTable.StringTable.GetString(445892) & (lRowBeginTotal + 2) & StringTable.StringTable.GetString(445898) & lRowEndTotal),
                        StringTable.StringTable.GetString(445906), CallType.Let, StringTable.StringTable.GetString(445934))
                    ' The range's nested property is set to 2 less than that of cell
                    ' (lRowBeginTotal, 1), the first caption row of the group.
                    CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(445954), CallType.Get,
                        StringTable.StringTable.GetString(445968) & (lRowBeginTotal + 2) & StringTable.StringTable.GetString(445974) & lRowEndTotal),
                        StringTable.StringTable.GetString(445982), CallType.Get), StringTable.StringTable.GetString(445994), CallType.Let,
                        CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446006), CallType.Get, lRowBeginTotal, 1),
                        StringTable.StringTable.GetString(446020), CallType.Get), StringTable.StringTable.GetString(446032), CallType.Get) - 2)
                    ' The total row reads from drRow, which now holds the group's last record, not
                    ' its first. It writes caption13, a field from that record, and caption14.
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446044), CallType.Let, lRow, 1, strCaption13)
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446058), CallType.Let, lRow, 2, drRow(StringTable.StringTable.GetString(446072)))
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446120), CallType.Let, lRow, 3, strCaption14)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446134), CallType.Get,
                        StringTable.StringTable.GetString(446148) & lRow & StringTable.StringTable.GetString(446154) & lRow),
                        StringTable.StringTable.GetString(446162), CallType.Method)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446176), CallType.Get,
                        StringTable.StringTable.GetString(446190) & lRow & StringTable.StringTable.GetString(446196) & lRow),
                        StringTable.StringTable.GetString(446204), CallType.Let, -4108)
                    ' CStr on a DBNull field throws, which ends the export in the outer handler.
                    ' When IsPrefixSuffixMatch accepts the field, a System.Math member is called
                    ' late-bound by its StringTable name with the field and 2. Its text result
                    ' goes into both columns 6 and 7; otherwise those cells stay blank.
                    If IsPrefixSuffixMatch(CStr(drRow(StringTable.StringTable.GetString(446246)))) Then
                        strTemp = NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.StringTable.GetString(446276),
                            New Object() {drRow(StringTable.StringTable.GetString(446290)), 2}, Nothing, Nothing, Nothing).ToString()
                        CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446322), CallType.Let, lRow, 6, strTemp)
                        CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446336), CallType.Let, lRow, 7, strTemp)
                    End If
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446350), CallType.Get,
                        StringTable.StringTable.GetString(446364) & lRow & StringTable.StringTable.GetString(446370) & lRow),
                        StringTable.StringTable.GetString(446378), CallType.Let, -4108)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446416), CallType.Get,
                        lRow & StringTable.StringTable.GetString(446428) & lRow),
                        StringTable.StringTable.GetString(446434), CallType.Let, 18)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446456), CallType.Get, lRow, 4),
                        StringTable.StringTable.GetString(446470), CallType.Let, -4152)
                    ' lRowEndTotal gets the same value again, since lRow has not moved. strTemp is
                    ' reused as a range address from the first caption row through the total row,
                    ' rows 4 to 10 in the example. Items 5 to 12 of a collection on that range
                    ' then get -4142, -4138 or 1.
                    lRowEndTotal = lRow
                    strTemp = StringTable.StringTable.GetString(446512) & lRowBeginTotal & StringTable.StringTable.GetString(446518) & lRowEndTotal
                    CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446526), CallType.Get, strTemp),
                        StringTable.StringTable.GetString(446540), CallType.Get, 5), StringTable.StringTable.GetString(446558), CallType.Let, -4142)
                    CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446580), CallType.Get, strTemp),
                        StringTable.StringTable.GetString(446594), CallType.Get, 6), StringTable.StringTable.GetString(446612), CallType.Let, -4142)
                    CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446634), CallType.Get, strTemp),
                        StringTable.StringTable.GetString(446648), CallType.Get, 7), StringTable.StringTable.GetString(446666), CallType.Let, -4138)
                    CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446682), CallType.Get, strTemp),
                        StringTable.StringTable.GetString(446696), CallType.Get, 8), StringTable.StringTable.GetString(446714), CallType.Let, -4138)
                    CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446730), CallType.Get, strTemp),
                        StringTable.StringTable.GetString(446744), CallType.Get, 9), StringTable.StringTable.GetString(446762), CallType.Let, -4138)
                    CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446778), CallType.Get, strTemp),
                        StringTable.StringTable.GetString(446792), CallType.Get, 10), StringTable.StringTable.GetString(446810), CallType.Let, -4138)
                    CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446826), CallType.Get, strTemp),
                        StringTable.StringTable.GetString(446840), CallType.Get, 11), StringTable.StringTable.GetString(446858), CallType.Let, 1)
                    CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(446880), CallType.Get, strTemp),
                        StringTable.StringTable.GetString(446894), CallType.Get, 12), StringTable.StringTable.GetString(446912), CallType.Let, 1)
                    ' The footer row follows the total row. It joins captions 15 to 19 with fields
                    ' from the closing record, padded by PadText to widths 10, 10 and 8, so the
                    ' columns line up from group to group.
                    lRow = lRow + 1
                    strFooter = strCaption15 & StringTable.StringTable.GetString(446934) & strCaption16 &
                        Text2.TextHelper.PadText(ImeHelper.ToStringOrEmpty(drRow(StringTable.StringTable.GetString(446966))), 10) & StringTable.StringTable.GetString(446994)
                    strFooter = strFooter & strCaption17 & StringTable.StringTable.GetString(447002) & strCaption18 &
                        Text2.TextHelper.PadText(ImeHelper.ToStringOrEmpty(drRow(StringTable.StringTable.GetString(447034))), 10) & StringTable.StringTable.GetString(447060)
                    strFooter = strFooter & strCaption19 & Text2.TextHelper.PadText(ImeHelper.ToStringOrEmpty(drRow(StringTable.StringTable.GetString(447068))), 8)
                    CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(447098), CallType.Let, lRow, 1, strFooter)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(447112), CallType.Get,
                        StringTable.StringTable.GetString(447126) & lRow & StringTable.StringTable.GetString(447132) & lRow),
                        StringTable.StringTable.GetString(447140), CallType.Method)
                    ' The footer row gets 20 on the row, -4107 on its range, a property lowered by
                    ' 1 from its current value, and a nested property set to True.
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(447154), CallType.Get,
                        lRow & StringTable.StringTable.GetString(447166) & lRow),
                        StringTable.StringTable.GetString(447172), CallType.Let, 20)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(447194), CallType.Get,
                        StringTable.StringTable.GetString(447208) & lRow & StringTable.StringTable.GetString(447214) & lRow),
                        StringTable.StringTable.GetString(447222), CallType.Let, -4107)
                    CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(447260), CallType.Get,
                        StringTable.StringTable.GetString(447274) & lRow & StringTable.StringTable.GetString(447280) & lRow),
                        StringTable.StringTable.GetString(447288), CallType.Get), StringTable.StringTable.GetString(447300), CallType.Let,
                        CallByName(CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(447312), CallType.Get,
                        StringTable.StringTable.GetString(447326) & lRow & StringTable.StringTable.GetString(447332) & lRow),
                        StringTable.StringTable.GetString(447340), CallType.Get), StringTable.StringTable.GetString(447352), CallType.Get) - 1)
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(447364), CallType.Get,
                        StringTable.StringTable.GetString(447378) & lRow & StringTable.StringTable.GetString(447384) & lRow),
                        StringTable.StringTable.GetString(447392), CallType.Let, True)
                    ' Inside this If, (j + 1) / intGroupSize is a whole count g of completed
                    ' groups. g / intColList equals g \ intColList only when g is a multiple of
                    ' intColList. With a group size of 2 and intColList = 3: j + 1 = 6 gives g =
                    ' 3, so the call runs; j + 1 = 4 gives g = 2, so it does not. AndAlso skips
                    ' the division whenever intColList is 0 or less.
                    If intColList > 0 AndAlso (j + 1) / intGroupSize / intColList = CLng((j + 1) / intGroupSize) \ intColList Then
                        Dim objPageBreaks As Object = CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(447418), CallType.Get)
                        Dim strBreakMethod As String = StringTable.StringTable.GetString(447444)
                        Dim objSheet As Object = objExcel.ActiveSheet
                        ' lBreakRow is the first row of the next group's header, because lRow
                        ' moves forward by 3 just below and the next header starts there.
                        Dim lBreakRow As Long = lRow + 3
                        ' The cell is passed as a named argument with the copy-back flag set. If
                        ' the late binder reports that the argument came back by reference, the
                        ' value is written back through the same indexed property at (lBreakRow,
                        ' 1).
                        Dim arrBreakArgs() As Object = {CallByName(objSheet, StringTable.StringTable.GetString(447454), CallType.Get, lBreakRow, 1)}
                        Dim arrCopyBack() As Boolean = {True}
                        NewLateBinding.LateCall(objPageBreaks, Nothing, strBreakMethod, arrBreakArgs,
                            New String() {StringTable.StringTable.GetString(447468)}, Nothing, arrCopyBack, True)
                        If arrCopyBack(0) Then
                            CallByName(objSheet, StringTable.StringTable.GetString(447484), CallType.Let, lBreakRow, 1, arrBreakArgs(0))
                        End If
                    End If
                    ' The two spacing rows after the footer get dblRate on a row-level property.
                    ' Moving lRow by 3 steps over the footer and both spacing rows: footer at row
                    ' 11, spacing at rows 12 and 13, next header at row 14.
                    CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(447498), CallType.Get,
                        (lRow + 1) & StringTable.StringTable.GetString(447510) & (lRow + 2)),
                        StringTable.StringTable.GetString(447516), CallType.Let, dblRate)
                    lRow = lRow + 3
                End If
            Next

            ' After the loop, a method runs on cell (1, 1).
            CallByName(CallByName(objExcel.ActiveSheet, StringTable.StringTable.GetString(447538), CallType.Get, 1, 1),
                StringTable.StringTable.GetString(447552), CallType.Method)
            ' Only the local reference to Excel is cleared; no Quit or Close call is made, and the
            ' workbook was made visible earlier.
            WorkspaceHelpers.HideWaiting()
            objExcel = Nothing

        Catch ex As Exception
            ' Err.Number comes from the caught exception. Three numbers share one message, 50290
            ' has its own, and every other error goes to AuditLog.WriteAuditEntry, labelled with
            ' the form name plus a suffix.
            If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
                MessageBox.Show(AuditLog.FormatRecordText(125, StringTable.StringTable.GetString(447572), StringTable.StringTable.GetString(447582)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf Err.Number = 50290 Then
                MessageBox.Show(AuditLog.FormatRecordText(562, StringTable.StringTable.GetString(447592), StringTable.StringTable.GetString(447602)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.GetString(447612), MessageBoxIcon.Exclamation, False)
            End If
        End Try
        ' This runs after normal completion and after any caught error, so the waiting indicator
        ' is hidden either way. On the normal path it repeats the call made just before the Catch.
        WorkspaceHelpers.HideWaiting()
    End Sub

End Class
