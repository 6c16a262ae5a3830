' Builds an Excel worksheet from this form's ledger through COM automation. It writes a three-row
' title and a two-row column header taken from dgvDataList. It then writes one header row for each
' record of an outer query, followed by that record's detail rows from a second query run for it.
' A single row cursor carries the sheet position through the title, group and detail phases, and
' its final value sets how far the later styling and number formats reach. Almost every sheet
' operation is a late-bound CallByName or InvokeMember call whose member names and range addresses
' come from the string table, so the layout can only be read together with those entries. Option
' Compare Text makes the string comparisons in the detail loop case-insensitive.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmAccountBook_qtySubsidiaryLedger
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ShowExcel gates only the per-group call made after each group's details are written. The
    ''' Excel window is made visible further down whatever this flag is. The new workbook is never
    ''' saved or closed here, so Excel stays running with the sheet open for the user.
    ''' </summary>
    Private Sub ExportLedgerToExcel(ByVal ShowExcel As Boolean)
        ' Sheet row cursor shared by every phase. It is 4 for the header, starts at 6 for the
        ' data, and goes up by one for each group header row and each detail row. When the loops
        ' end it is one past the last written row, so the closing ranges use i - 1.
        Dim i As Long
        Dim ds As OleDb.OleDbDataAdapter
        Dim dsx As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        Dim dtx As DataTable
        Dim IntR1 As Long
        ' Start row of an open run of detail rows that passed the prefix test in the detail loop.
        ' Zero means no run is open. Data never starts above row 7, so zero cannot be confused
        ' with a real row.
        Dim fiRst As Long
        Dim drw As DataRow
        Dim drx As DataRow
        ' Holds the text of a range address built from two row numbers joined by a string-table
        ' separator, such as the start and end of a run.
        Dim CncCellSign As String
        Dim sSql As String
        Dim objExcel As Excel.Application

        Try
            ' Creating the automation object is the first step because it fails when Excel cannot
            ' be started on this machine. In that case the user gets a message and nothing else is
            ' attempted.
            objExcel = New Excel.Application
        Catch ex As Exception
            ' This path returns before the waiting indicator is shown, so nothing needs hiding
            ' here.
            MessageBox.Show(Logging.AuditLog.FormatRecordText(608, StringTable.StringTable.GetString(168636), StringTable.StringTable.GetString(168646)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' Shown before the outer Try. The HideWaiting call after End Try therefore clears it on
        ' success and on every caught error alike.
        Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(168656))
        Try
            With objExcel
                ' Everything below works on .ActiveSheet, which after Workbooks.Add is the first
                ' sheet of the new workbook. Making the application visible straight away lets the
                ' user watch the sheet fill.
                .Workbooks.Add()
                .Visible = True
                ' The sheet name is cut to 31 characters because Excel rejects longer sheet names.
                ' A long form caption would otherwise raise an error here and abort the export.
                .ActiveSheet.Name = Microsoft.VisualBasic.Left(Me.Text, 31)
                .ActiveSheet.PageSetup.PrintTitleRows = 0
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(168760))
                'Title
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(168790), CallType.Let, 1, 1, AppData2.DatabaseService.GetLoadedValue())
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(168804), CallType.Let, 2, 1, Me.Text)
                ' Row 3, column 1 gets the period label's text and the period box's text joined by
                ' a string-table separator. The exported period is therefore whatever the form
                ' currently shows, not what was queried.
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(168818), CallType.Let, 3, 1, labelPeriod.Text & StringTable.StringTable.GetString(168832) & txtPeriod.Text)
                ' Rows 1 to 3 are styled through ranges whose addresses and member names come from
                ' the string table. Two ranges get a parameterless method call, one gets a
                ' sub-object property set to 20, and one is centred.
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(168840), CallType.Get, StringTable.StringTable.GetString(168854)), StringTable.StringTable.GetString(168868), CallType.Method)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(168882), CallType.Get, StringTable.StringTable.GetString(168896)), StringTable.StringTable.GetString(168910), CallType.Method)
                CallByName(CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(168924), CallType.Get, StringTable.StringTable.GetString(168938)), StringTable.StringTable.GetString(168952), CallType.Get), StringTable.StringTable.GetString(168964), CallType.Let, 20)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(168976), CallType.Get, StringTable.StringTable.GetString(168990)), StringTable.StringTable.GetString(169004), CallType.Let, Excel.Constants.xlCenter)

                ' The column header occupies rows 4 and 5. Columns 1 to 4 and 11 each have a
                ' single caption on row 4 followed by a method call on a string-table range. The
                ' grouped columns 5-7, 8-10 and 12-14 put their captions on row 5 (i + 1).
                i = 4
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169046), CallType.Let, i, 1, dgvDataList.Columns(StringTable.StringTable.GetString(169060)).HeaderText)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(169092), CallType.Get, StringTable.StringTable.GetString(169106)), StringTable.StringTable.GetString(169120), CallType.Method)
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169134), CallType.Let, i, 2, dgvDataList.Columns(StringTable.StringTable.GetString(169148)).HeaderText)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(169166), CallType.Get, StringTable.StringTable.GetString(169180)), StringTable.StringTable.GetString(169194), CallType.Method)
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169208), CallType.Let, i, 3, dgvDataList.Columns(StringTable.StringTable.GetString(169222)).HeaderText)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(169250), CallType.Get, StringTable.StringTable.GetString(169264)), StringTable.StringTable.GetString(169278), CallType.Method)
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169292), CallType.Let, i, 4, dgvDataList.Columns(StringTable.StringTable.GetString(169306)).HeaderText)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(169328), CallType.Get, StringTable.StringTable.GetString(169342)), StringTable.StringTable.GetString(169356), CallType.Method)
                ' Columns 5 to 7 form a group. Each caption goes on row 5, and the group's own
                ' heading goes on row 4 further down.
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169370), CallType.Let, i + 1, 5, dgvDataList.Columns(StringTable.StringTable.GetString(169384)).HeaderText)
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169410), CallType.Let, i + 1, 6, dgvDataList.Columns(StringTable.StringTable.GetString(169424)).HeaderText)
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169454), CallType.Let, i + 1, 7, dgvDataList.Columns(StringTable.StringTable.GetString(169468)).HeaderText)
                ' The group heading on row 4 comes from the grid column's Tag, not its HeaderText.
                ' If a column's Tag is Nothing, that heading cell is left empty.
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169488), CallType.Let, i, 7, dgvDataList.Columns(StringTable.StringTable.GetString(169502)).Tag)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(169522), CallType.Get, StringTable.StringTable.GetString(169536)), StringTable.StringTable.GetString(169550), CallType.Method)
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169564), CallType.Let, i + 1, 8, dgvDataList.Columns(StringTable.StringTable.GetString(169578)).HeaderText)
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169606), CallType.Let, i + 1, 9, dgvDataList.Columns(StringTable.StringTable.GetString(169620)).HeaderText)
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169652), CallType.Let, i + 1, 10, dgvDataList.Columns(StringTable.StringTable.GetString(169666)).HeaderText)
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169688), CallType.Let, i, 10, dgvDataList.Columns(StringTable.StringTable.GetString(169702)).Tag)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(169724), CallType.Get, StringTable.StringTable.GetString(169738)), StringTable.StringTable.GetString(169752), CallType.Method)
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169766), CallType.Let, i, 11, dgvDataList.Columns(StringTable.StringTable.GetString(169780)).HeaderText)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(169806), CallType.Get, StringTable.StringTable.GetString(169820)), StringTable.StringTable.GetString(169834), CallType.Method)
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169848), CallType.Let, i + 1, 12, dgvDataList.Columns(StringTable.StringTable.GetString(169862)).HeaderText)
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169892), CallType.Let, i + 1, 13, dgvDataList.Columns(StringTable.StringTable.GetString(169906)).HeaderText)
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169940), CallType.Let, i + 1, 14, dgvDataList.Columns(StringTable.StringTable.GetString(169954)).HeaderText)
                CallByName(.ActiveSheet, StringTable.StringTable.GetString(169978), CallType.Let, i, 14, dgvDataList.Columns(StringTable.StringTable.GetString(169992)).Tag)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(170016), CallType.Get, StringTable.StringTable.GetString(170030)), StringTable.StringTable.GetString(170044), CallType.Method)
                ' These lines style the whole two-row header: centring, a Boolean property on a
                ' sub-object set to True, and the row height taken from the shared
                ' DefaultRowHeight.
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(170058), CallType.Get, StringTable.StringTable.GetString(170072)), StringTable.StringTable.GetString(170086), CallType.Let, Excel.Constants.xlCenter)
                CallByName(CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(170128), CallType.Get, StringTable.StringTable.GetString(170142)), StringTable.StringTable.GetString(170156), CallType.Get), StringTable.StringTable.GetString(170168), CallType.Let, True)
                CallByName(CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(170180), CallType.Get, StringTable.StringTable.GetString(170194)), StringTable.StringTable.GetString(170208), CallType.Get), StringTable.StringTable.GetString(170228), CallType.Let, Helpers.WorkspaceHelpers.DefaultRowHeight)
                ' The page-setup change is made only when at least one printer is installed.
                ' Machines without a printer still get the sheet without hitting this step.
                If Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
                    Dim oPageSetup As Object = CallByName(.ActiveSheet, StringTable.StringTable.GetString(170252), CallType.Get)
                    CallByName(oPageSetup, StringTable.StringTable.GetString(170274), CallType.Let, StringTable.StringTable.GetString(170306))
                    ' Drops the local reference to the page-setup object once it has been
                    ' configured.
                    oPageSetup = Nothing
                End If

                ' Data starts at row 6, directly below the two header rows 4 and 5.
                i = 6
                sSql = StringTable.StringTable.GetString(170320)
                ' DataAdapter.Fill opens the connection if it is closed and returns it to its
                ' earlier state afterwards, so the connection from OpenUseConn needs no explicit
                ' handling here. The outer query text comes entirely from the string table.
                ds = New OleDb.OleDbDataAdapter(sSql, AppConfig.DatabaseModule.OpenUseConn())
                dt = New DataTable
                ds.Fill(dt)

                'Noi dung
                For Each drw In dt.Rows
                    ' The progress text names the current outer record so the user can follow
                    ' which group is being written.
                    Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(170544) & drw.Item(StringTable.StringTable.GetString(170562)))
                    CallByName(.ActiveSheet, StringTable.StringTable.GetString(170590), CallType.Let, i, 1, drw.Item(StringTable.StringTable.GetString(170604)))
                    ' Column 2 of the group header row joins two fields of the outer record
                    ' between string-table text pieces. Column 1 holds a single field.
                    CallByName(.ActiveSheet, StringTable.StringTable.GetString(170632), CallType.Let, i, 2, drw.Item(StringTable.StringTable.GetString(170646)) & StringTable.StringTable.GetString(170694) & drw.Item(StringTable.StringTable.GetString(170702)) & StringTable.StringTable.GetString(170720))
                    ' The address is built as prefix, row, separator, row, so it spans only the
                    ' current row; for row 6 both numbers are 6. A method is called on that
                    ' one-row range.
                    CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(170726), CallType.Get, StringTable.StringTable.GetString(170740) & i & StringTable.StringTable.GetString(170746) & i), StringTable.StringTable.GetString(170754), CallType.Method)
                    ' On the same one-row range, a property of a sub-object is set to 15. This
                    ' marks the group header row apart from the detail rows.
                    CallByName(CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(170768), CallType.Get, StringTable.StringTable.GetString(170782) & i & StringTable.StringTable.GetString(170788) & i), StringTable.StringTable.GetString(170796), CallType.Get), StringTable.StringTable.GetString(170816), CallType.Let, 15)
                    ' Moves past the group header so the first detail row goes directly below it.
                    i = i + 1
                    ' The detail query is rebuilt for each group by splicing a field of the outer
                    ' record into the SQL text between two string-table pieces. The export
                    ' therefore runs one extra query and one new adapter per group.
                    sSql = StringTable.StringTable.GetString(170840) & drw.Item(StringTable.StringTable.GetString(170992)) & StringTable.StringTable.GetString(171020)
                    dsx = New OleDb.OleDbDataAdapter(sSql, AppConfig.DatabaseModule.OpenUseConn())
                    dtx = New DataTable
                    dsx.Fill(dtx)
                    ' IntR1 is the first detail row of this group, and the range built after the
                    ' loop runs from here to the last detail row. Example: a group header on row 6
                    ' with three details fills rows 7 to 9 and leaves i at 10, so the range is 7
                    ' to 9. With no detail rows the range is skipped.
                    IntR1 = i
                    ' Each group starts with no open run, so a run can never span two groups.
                    fiRst = 0

                    ' Each detail record fills columns 2 to 14 of the current row, leaving column
                    ' 1 empty. The group header row is the one that uses column 1.
                    For Each drx In dtx.Rows
                        CallByName(.ActiveSheet, StringTable.StringTable.GetString(171060), CallType.Let, i, 2, drx.Item(StringTable.StringTable.GetString(171074)))
                        CallByName(.ActiveSheet, StringTable.StringTable.GetString(171092), CallType.Let, i, 3, drx.Item(StringTable.StringTable.GetString(171106)))
                        ' Only column 4 goes through ToStringOrEmpty. The other columns are
                        ' written as the raw field values.
                        CallByName(.ActiveSheet, StringTable.StringTable.GetString(171134), CallType.Let, i, 4, DataConversion.ImeHelper.ToStringOrEmpty(drx.Item(StringTable.StringTable.GetString(171148))))
                        CallByName(.ActiveSheet, StringTable.StringTable.GetString(171170), CallType.Let, i, 5, drx.Item(StringTable.StringTable.GetString(171184)))
                        CallByName(.ActiveSheet, StringTable.StringTable.GetString(171210), CallType.Let, i, 6, drx.Item(StringTable.StringTable.GetString(171224)))
                        CallByName(.ActiveSheet, StringTable.StringTable.GetString(171254), CallType.Let, i, 7, drx.Item(StringTable.StringTable.GetString(171268)))
                        CallByName(.ActiveSheet, StringTable.StringTable.GetString(171288), CallType.Let, i, 8, drx.Item(StringTable.StringTable.GetString(171302)))
                        CallByName(.ActiveSheet, StringTable.StringTable.GetString(171330), CallType.Let, i, 9, drx.Item(StringTable.StringTable.GetString(171344)))
                        CallByName(.ActiveSheet, StringTable.StringTable.GetString(171376), CallType.Let, i, 10, drx.Item(StringTable.StringTable.GetString(171390)))
                        CallByName(.ActiveSheet, StringTable.StringTable.GetString(171412), CallType.Let, i, 11, drx.Item(StringTable.StringTable.GetString(171426)))
                        CallByName(.ActiveSheet, StringTable.StringTable.GetString(171452), CallType.Let, i, 12, drx.Item(StringTable.StringTable.GetString(171466)))
                        CallByName(.ActiveSheet, StringTable.StringTable.GetString(171496), CallType.Let, i, 13, drx.Item(StringTable.StringTable.GetString(171510)))
                        CallByName(.ActiveSheet, StringTable.StringTable.GetString(171544), CallType.Let, i, 14, drx.Item(StringTable.StringTable.GetString(171558)))
                        ' A run opens at the first row whose field passes the first prefix test,
                        ' and later rows that pass both tests leave it open. The ElseIf closes the
                        ' run on the first row whose field fails its own prefix check, so the run
                        ' ends on the previous row. Example: rows 7 no, 8 yes, 9 yes, 10 no. Row 8
                        ' sets fiRst to 8, row 9 changes nothing, and row 10 applies the range
                        ' 8..9 and resets fiRst to 0. VB's And evaluates both sides, which is
                        ' harmless here.
                        If Microsoft.VisualBasic.Left(DataConversion.ImeHelper.ToStringOrEmpty(drx.Item(StringTable.StringTable.GetString(171582))), 1) = StringTable.StringTable.GetString(171610) And fiRst = 0 Then
                            fiRst = i
                        ElseIf Not (Microsoft.VisualBasic.Left(DataConversion.ImeHelper.ToStringOrEmpty(drx.Item(StringTable.StringTable.GetString(171616))), 1) = StringTable.StringTable.GetString(171644)) And fiRst > 0 Then
                            ' The end is i - 1 because the current row is the first one outside
                            ' the run.
                            CncCellSign = fiRst & StringTable.StringTable.GetString(171650) & (i - 1)
                            ' Gets the range for the run, then a sub-object of it, and invokes a
                            ' method on that sub-object. The same three-step call is repeated
                            ' after the loop for a run still open when the group ends.
                            CallByName(CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(171656), CallType.Get, CncCellSign), StringTable.StringTable.GetString(171670), CallType.Get), StringTable.StringTable.GetString(171682), CallType.Method)
                            fiRst = 0
                        End If
                        ' Each detail row gets a format produced by GetExcelFormat from
                        ' dgvDataList, applied over a one-row range built the same way as the
                        ' group header's.
                        CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(171696), CallType.Get, StringTable.StringTable.GetString(171710) & i & StringTable.StringTable.GetString(171716) & i), StringTable.StringTable.GetString(171724), CallType.Let, Helpers.WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.StringTable.GetString(171766)))
                        ' A method is invoked on column 1 of the detail row, the cell left empty
                        ' above.
                        CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(171784), CallType.Get, i, 1), StringTable.StringTable.GetString(171798), CallType.Method)
                        ' Moves to the next row. After the last detail, i points at the row where
                        ' the next group header will go.
                        i = i + 1
                    Next
                    ' Closes a run that reached the group's last detail row. Example: if rows 8 to
                    ' 10 all match and row 10 is the last detail, i is 11 and the range becomes
                    ' 8..10.
                    If fiRst > 0 Then
                        CncCellSign = fiRst & StringTable.StringTable.GetString(171650) & (i - 1)
                        CallByName(CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(171656), CallType.Get, CncCellSign), StringTable.StringTable.GetString(171670), CallType.Get), StringTable.StringTable.GetString(171682), CallType.Method)
                    End If
                    ' This range covers every detail row of the group. It is skipped when the
                    ' group has no details.
                    If i > IntR1 Then
                        ' Same address form as the run ranges, but with its own separator entry.
                        ' It spans from IntR1 to the last detail row.
                        CncCellSign = IntR1 & StringTable.StringTable.GetString(171814) & (i - 1)
                        CallByName(CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(171820), CallType.Get, CncCellSign), StringTable.StringTable.GetString(171834), CallType.Get), StringTable.StringTable.GetString(171846), CallType.Method)
                    End If
                    ' Runs once per group, after its details, only when ShowExcel is True.
                    If ShowExcel Then
                        Dim oTarget As Object = CallByName(.ActiveSheet, StringTable.StringTable.GetString(171860), CallType.Get)
                        ' InvokeMember with a names array binds the single argument by parameter
                        ' name instead of by position on the late-bound target. The argument is
                        ' the cell in column 1 of row i, the row just below the group's last
                        ' detail.
                        oTarget.GetType().InvokeMember(StringTable.StringTable.GetString(171886), Reflection.BindingFlags.InvokeMethod, Nothing, oTarget, New Object() {CallByName(.ActiveSheet, StringTable.StringTable.GetString(171896), CallType.Get, i, 1)}, Nothing, Nothing, New String() {StringTable.StringTable.GetString(171910)})
                    End If
                Next

                '==============================
                'Khai bao do rong cot
                '==============================
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(171940))
                ' Column widths follow the on-screen grid. Each grid column's pixel width is
                ' divided by ScaleFactor; for example, a 150-pixel column with a factor of 7.5
                ' would get a width of 20. Resizing a grid column changes the exported width.
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(171994), CallType.Get, StringTable.StringTable.GetString(172012)), StringTable.StringTable.GetString(172022), CallType.Let, dgvDataList.Columns(StringTable.StringTable.GetString(172048)).Width / Helpers.WorkspaceHelpers.ScaleFactor)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(172080), CallType.Get, StringTable.StringTable.GetString(172098)), StringTable.StringTable.GetString(172108), CallType.Let, dgvDataList.Columns(StringTable.StringTable.GetString(172134)).Width / Helpers.WorkspaceHelpers.ScaleFactor)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(172152), CallType.Get, StringTable.StringTable.GetString(172170)), StringTable.StringTable.GetString(172180), CallType.Let, dgvDataList.Columns(StringTable.StringTable.GetString(172206)).Width / Helpers.WorkspaceHelpers.ScaleFactor)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(172234), CallType.Get, StringTable.StringTable.GetString(172252)), StringTable.StringTable.GetString(172262), CallType.Let, dgvDataList.Columns(StringTable.StringTable.GetString(172288)).Width / Helpers.WorkspaceHelpers.ScaleFactor)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(172310), CallType.Get, StringTable.StringTable.GetString(172328)), StringTable.StringTable.GetString(172338), CallType.Let, dgvDataList.Columns(StringTable.StringTable.GetString(172364)).Width / Helpers.WorkspaceHelpers.ScaleFactor)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(172390), CallType.Get, StringTable.StringTable.GetString(172408)), StringTable.StringTable.GetString(172418), CallType.Let, dgvDataList.Columns(StringTable.StringTable.GetString(172444)).Width / Helpers.WorkspaceHelpers.ScaleFactor)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(172474), CallType.Get, StringTable.StringTable.GetString(172492)), StringTable.StringTable.GetString(172502), CallType.Let, dgvDataList.Columns(StringTable.StringTable.GetString(172528)).Width / Helpers.WorkspaceHelpers.ScaleFactor)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(172548), CallType.Get, StringTable.StringTable.GetString(172566)), StringTable.StringTable.GetString(172576), CallType.Let, dgvDataList.Columns(StringTable.StringTable.GetString(172602)).Width / Helpers.WorkspaceHelpers.ScaleFactor)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(172630), CallType.Get, StringTable.StringTable.GetString(172648)), StringTable.StringTable.GetString(172658), CallType.Let, dgvDataList.Columns(StringTable.StringTable.GetString(172684)).Width / Helpers.WorkspaceHelpers.ScaleFactor)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(172716), CallType.Get, StringTable.StringTable.GetString(172734)), StringTable.StringTable.GetString(172744), CallType.Let, dgvDataList.Columns(StringTable.StringTable.GetString(172770)).Width / Helpers.WorkspaceHelpers.ScaleFactor)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(172792), CallType.Get, StringTable.StringTable.GetString(172810)), StringTable.StringTable.GetString(172820), CallType.Let, dgvDataList.Columns(StringTable.StringTable.GetString(172846)).Width / Helpers.WorkspaceHelpers.ScaleFactor)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(172872), CallType.Get, StringTable.StringTable.GetString(172890)), StringTable.StringTable.GetString(172900), CallType.Let, dgvDataList.Columns(StringTable.StringTable.GetString(172926)).Width / Helpers.WorkspaceHelpers.ScaleFactor)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(172956), CallType.Get, StringTable.StringTable.GetString(172974)), StringTable.StringTable.GetString(172984), CallType.Let, dgvDataList.Columns(StringTable.StringTable.GetString(173010)).Width / Helpers.WorkspaceHelpers.ScaleFactor)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(173044), CallType.Get, StringTable.StringTable.GetString(173062)), StringTable.StringTable.GetString(173072), CallType.Let, dgvDataList.Columns(StringTable.StringTable.GetString(173098)).Width / Helpers.WorkspaceHelpers.ScaleFactor)

                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(173122))
                ' These ranges end at row i - 1, the last written row. A parameterised Get with
                ' indexes 7 to 12 returns one sub-object each, and each of those gets a property
                ' set to 1. With no outer rows, i is still 6 and every such range stops at header
                ' row 5.
                CallByName(CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(173174), CallType.Get, StringTable.StringTable.GetString(173188) & (i - 1)), StringTable.StringTable.GetString(173200), CallType.Get, 7), StringTable.StringTable.GetString(173218), CallType.Let, 1)
                CallByName(CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(173240), CallType.Get, StringTable.StringTable.GetString(173254) & (i - 1)), StringTable.StringTable.GetString(173266), CallType.Get, 8), StringTable.StringTable.GetString(173284), CallType.Let, 1)
                CallByName(CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(173306), CallType.Get, StringTable.StringTable.GetString(173320) & (i - 1)), StringTable.StringTable.GetString(173332), CallType.Get, 9), StringTable.StringTable.GetString(173350), CallType.Let, 1)
                CallByName(CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(173372), CallType.Get, StringTable.StringTable.GetString(173386) & (i - 1)), StringTable.StringTable.GetString(173398), CallType.Get, 10), StringTable.StringTable.GetString(173416), CallType.Let, 1)
                CallByName(CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(173438), CallType.Get, StringTable.StringTable.GetString(173452) & (i - 1)), StringTable.StringTable.GetString(173464), CallType.Get, 11), StringTable.StringTable.GetString(173482), CallType.Let, 1)
                CallByName(CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(173504), CallType.Get, StringTable.StringTable.GetString(173518) & (i - 1)), StringTable.StringTable.GetString(173530), CallType.Get, 12), StringTable.StringTable.GetString(173548), CallType.Let, 1)
                ' The whole block down to the last row is given top alignment, and then a Boolean
                ' property is set to True on the same span.
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(173570), CallType.Get, StringTable.StringTable.GetString(173584) & (i - 1)), StringTable.StringTable.GetString(173596), CallType.Let, Excel.Constants.xlTop)
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(173634), CallType.Get, StringTable.StringTable.GetString(173648) & (i - 1)), StringTable.StringTable.GetString(173660), CallType.Let, True)

                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(173680))
                ' The thirteen blocks below apply one number format each to a column span down to
                ' i - 1. Each format comes from GetExcelFormat for a named grid column, so the
                ' sheet's formats follow the grid's settings.
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(173734), CallType.Get, StringTable.StringTable.GetString(173748) & (i - 1)), StringTable.StringTable.GetString(173760), CallType.Let, Helpers.WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.StringTable.GetString(173802)))
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(173834))
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(173888), CallType.Get, StringTable.StringTable.GetString(173902) & (i - 1)), StringTable.StringTable.GetString(173914), CallType.Let, Helpers.WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.StringTable.GetString(173956)))
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(173984))
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(174038), CallType.Get, StringTable.StringTable.GetString(174052) & (i - 1)), StringTable.StringTable.GetString(174064), CallType.Let, Helpers.WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.StringTable.GetString(174106)))
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(174128))
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(174182), CallType.Get, StringTable.StringTable.GetString(174196) & (i - 1)), StringTable.StringTable.GetString(174208), CallType.Let, Helpers.WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.StringTable.GetString(174250)))
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(174276))
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(174330), CallType.Get, StringTable.StringTable.GetString(174344) & (i - 1)), StringTable.StringTable.GetString(174356), CallType.Let, Helpers.WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.StringTable.GetString(174398)))
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(174428))
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(174482), CallType.Get, StringTable.StringTable.GetString(174496) & (i - 1)), StringTable.StringTable.GetString(174508), CallType.Let, Helpers.WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.StringTable.GetString(174550)))
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(174570))
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(174624), CallType.Get, StringTable.StringTable.GetString(174638) & (i - 1)), StringTable.StringTable.GetString(174650), CallType.Let, Helpers.WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.StringTable.GetString(174692)))
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(174720))
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(174774), CallType.Get, StringTable.StringTable.GetString(174788) & (i - 1)), StringTable.StringTable.GetString(174800), CallType.Let, Helpers.WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.StringTable.GetString(174842)))
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(174874))
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(174928), CallType.Get, StringTable.StringTable.GetString(174942) & (i - 1)), StringTable.StringTable.GetString(174954), CallType.Let, Helpers.WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.StringTable.GetString(174996)))
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(175018))
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(175072), CallType.Get, StringTable.StringTable.GetString(175086) & (i - 1)), StringTable.StringTable.GetString(175098), CallType.Let, Helpers.WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.StringTable.GetString(175140)))
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(175166))
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(175220), CallType.Get, StringTable.StringTable.GetString(175234) & (i - 1)), StringTable.StringTable.GetString(175246), CallType.Let, Helpers.WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.StringTable.GetString(175288)))
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(175318))
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(175372), CallType.Get, StringTable.StringTable.GetString(175386) & (i - 1)), StringTable.StringTable.GetString(175398), CallType.Let, Helpers.WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.StringTable.GetString(175440)))
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(175474))
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(175528), CallType.Get, StringTable.StringTable.GetString(175542) & (i - 1)), StringTable.StringTable.GetString(175554), CallType.Let, Helpers.WorkspaceHelpers.GetExcelFormat(dgvDataList, StringTable.StringTable.GetString(175596)))

                'Freeze
                CallByName(CallByName(.ActiveSheet, StringTable.StringTable.GetString(175620), CallType.Get, 1, 1), StringTable.StringTable.GetString(175634), CallType.Method)
                ' The panes are split below row 5 and to the right of column 4, so the title, both
                ' header rows and the first four columns stay in view while scrolling. This only
                ' works because the header occupies exactly rows 1 to 5.
                .ActiveWindow.SplitRow = 5
                .ActiveWindow.SplitColumn = 4
                .ActiveWindow.FreezePanes = True
                ' Hides the indicator on the success path. The call after End Try hides it again,
                ' which also covers the error path.
                Helpers.WorkspaceHelpers.HideWaiting()
            End With
        Catch ex As Exception
            ' Inside a Catch, Err reflects the caught exception. The three numbers here share one
            ' message, 50290 gets another, and every other error is written to the audit log
            ' instead of being shown.
            If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
                MessageBox.Show(Logging.AuditLog.FormatRecordText(125, StringTable.StringTable.GetString(175654), StringTable.StringTable.GetString(175664)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf Err.Number = 50290 Then
                MessageBox.Show(Logging.AuditLog.FormatRecordText(562, StringTable.StringTable.GetString(175674), StringTable.StringTable.GetString(175684)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' The entry is attributed to this form's Name plus a string-table suffix. The
                ' exception object itself is not used.
                Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.GetString(175694), MessageBoxIcon.Exclamation, False)
            End If
        End Try
        ' Runs after both paths, so the waiting indicator is never left up once the method returns
        ' after the automation object was created.
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

End Class
