' Builds a multi-level summary report in the database and shows it in the form's grid.
' CalcShowResult stores its arguments in form fields and runs two preparatory statements. It then
' copies rows from a date-, code- and currency-filtered query into a table written back in
' batches. Depending on the integer level argument, up to four cumulative passes group rows by
' longer code prefixes, writing an opening row per new code and two detail rows per kept group. A
' final pass normalises amounts and labels each row by sign, after which the result is bound,
' sorted and formatted. Option Compare Text makes every = string comparison here case-insensitive,
' including the code-change test and the currency test.
Option Compare Text

Imports Helpers
Imports Status
Imports Logging
Imports FinanceCommands
Imports AppConfig
Imports Text2
Imports Tracking
Imports DataConversion

Partial Public Class frmAccountBook_generalLedger
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole report in one call on the UI thread; Application.DoEvents and ShowWaiting are
    ''' the only progress feedback. Statements outside the two Try blocks are unguarded, so a
    ''' failing query, an unparseable date or a failing Update propagates to the caller before
    ''' HideWaiting is reached.
    ''' </summary>
    Public Sub CalcShowResult(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strCurrency As String, ByVal intCodeGrade As Integer, _
ByVal strStartCode As String, ByVal strEndCode As String, ByVal fDontShowIfNoData As Boolean)
        ' Anything thrown while styling, logging, storing arguments or filling the two text boxes
        ' is swallowed by the empty Catch, and the report continues with whatever fields were
        ' already set.
        Try
            Call WorkspaceHelpers.StyleGridDefault(dgvDataList)
            Call UsageTelemetry.LogUsage(AuditLog.FormatRecordText(281, GetLiteralStr(89326), GetLiteralStr(89336)))
            ' Lets the form repaint before the long synchronous database work that follows.
            Application.DoEvents()

            ' The arguments are copied into form fields because the rest of the method reads only
            ' the fields. _fiscalYear receives intCodeGrade and decides how many level passes run.
            ' _dateTo and _accountCode receive the start and end codes. _includeUnposted receives
            ' fDontShowIfNoData.
            _accountFrom = strStartDate
            _accountTo = strEndDate
            _cachedText = strCurrency
            _fiscalYear = intCodeGrade
            _dateTo = strStartCode
            _accountCode = strEndCode
            _includeUnposted = fDontShowIfNoData

            txtPeriod.Text = _accountFrom & GetLiteralStr(89346) & _accountTo
            ' When the currency argument equals the special literal, the box shows a formatted
            ' record text instead of the raw value. The same comparison later sets fOneCurrency.
            txtCurrency.Text = IIf(_cachedText = GetLiteralStr(89358), AuditLog.FormatRecordText(180, GetLiteralStr(89372), GetLiteralStr(89382)), _cachedText)
        Catch
        End Try

        ' fOneCurrency is set once from the currency argument and then, in every level pass,
        ' chooses which of two source columns feeds each amount cell through IIf.
        Dim fOneCurrency As Boolean
        ' Counts rows in the copy loop and again in the final pass, so that the batch writes can
        ' be triggered every 50 and every 100 rows respectively.
        Dim intLineNumber As Long = 0
        Dim objCommandBuilder As OleDb.OleDbCommandBuilder
        Dim DbDataAdapter_source, DbDataAdapter_target As OleDb.OleDbDataAdapter
        Dim DataTable_source, DataTable_target As DataTable
        Dim DataRow_source, DataRow_target As DataRow
        ' strSubjectCode_last remembers the code of the last row that received an opening row, so
        ' that consecutive rows with the same code share one opening row.
        Dim strSubjectCode_last, strName4, strName3, strName_floating, strDate As String
        Dim strName_fixed As String
        Dim strName1 As String
        Dim strSQL As String
        Dim strName2 As String

        ' These six texts are resolved once, up front, and reused as row labels. strName_fixed,
        ' strName1 and strName2 label the rows built in the level passes. strName_floating,
        ' strName3 and strName4 label rows by sign in the final pass.
        strName_fixed = AuditLog.FormatRecordText(181, GetLiteralStr(89392), GetLiteralStr(89402))
        strName1 = AuditLog.FormatRecordText(182, GetLiteralStr(89412), GetLiteralStr(89422))
        strName2 = AuditLog.FormatRecordText(183, GetLiteralStr(89432), GetLiteralStr(89442))
        strName_floating = AuditLog.FormatRecordText(184, GetLiteralStr(89452), GetLiteralStr(89462))
        strName3 = AuditLog.FormatRecordText(185, GetLiteralStr(89472), GetLiteralStr(89482))
        strName4 = AuditLog.FormatRecordText(186, GetLiteralStr(89492), GetLiteralStr(89502))
        Call WorkspaceHelpers.ShowWaiting(GetLiteralStr(89512))
        ' Both statements run on the shared connection before any table is filled, so the tables
        ' read below reflect whatever these statements leave behind.
        Call SqlExecutor.SqlAction(GetLiteralStr(89550), DatabaseModule.OpenUseConn())
        Call SqlExecutor.SqlAction(GetLiteralStr(89648), DatabaseModule.OpenUseConn())

        strSQL = GetLiteralStr(89736)
        ' The command builder attaches to this adapter so that the Update calls in the copy loop
        ' can generate insert commands for the rows added to DataTable_source.
        DbDataAdapter_source = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        objCommandBuilder = New OleDb.OleDbCommandBuilder(DbDataAdapter_source)
        DataTable_source = New DataTable
        DbDataAdapter_source.Fill(DataTable_source)
        ' CDate parses each stored date string with the current culture and throws if it is not a
        ' date. The dates are then re-rendered in a fixed format so that the filter text does not
        ' depend on how the user typed them.
        strDate = GetLiteralStr(89834) & CDate(_accountFrom).ToString(GetLiteralStr(89908)) & GetLiteralStr(89914) & CDate(_accountTo).ToString(GetLiteralStr(89932)) & GetLiteralStr(89938)
        ' Each of the three branches adds a code filter: both bounds, only the end bound, or only
        ' the start bound. With both codes empty, no code filter is added. Single quotes are
        ' doubled so that a code containing an apostrophe stays inside its SQL string literal.
        If _dateTo.Length > 0 And _accountCode.Length > 0 Then
            strDate = strDate & GetLiteralStr(89956) & Replace(_dateTo, "'", "''") & GetLiteralStr(90006) & Replace(_accountCode, "'", "''") & GetLiteralStr(90024)
        ElseIf _dateTo.Length = 0 And _accountCode.Length > 0 Then
            strDate = strDate & GetLiteralStr(90042) & Replace(_accountCode, "'", "''") & GetLiteralStr(90080)
        ElseIf _dateTo.Length > 0 And _accountCode.Length = 0 Then
            strDate = strDate & GetLiteralStr(90098) & Replace(_dateTo, "'", "''") & GetLiteralStr(90136)
        End If
        ' When the currency equals the special literal, no currency filter is added and
        ' fOneCurrency becomes True. Any other value restricts the query to that currency and
        ' leaves the flag False.
        If _cachedText = GetLiteralStr(90154) Then
            fOneCurrency = True
        Else
            strDate = strDate & GetLiteralStr(90168) & Replace(_cachedText, "'", "''") & GetLiteralStr(90232)
            fOneCurrency = False
        End If
        Call WorkspaceHelpers.ShowWaiting(GetLiteralStr(90250))
        ' Drops the last four characters of the assembled filter text before it is appended to the
        ' query. Every fragment above therefore contributes to what ends up trimmed, and
        ' reordering or changing the fragments changes the resulting SQL.
        strDate = TextHelper.Left(strDate, Len(strDate) - 4)
        strSQL = GetLiteralStr(90274) + strDate
        DbDataAdapter_target = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        DataTable_target = New DataTable
        DbDataAdapter_target.Fill(DataTable_target)
        intLineNumber = 0
        For Each DataRow_target In DataTable_target.Rows
            DataRow_source = DataTable_source.NewRow
            DataRow_source.Item(GetLiteralStr(91290)) = DataRow_target.Item(GetLiteralStr(91330))
            DataRow_source.Item(GetLiteralStr(91370)) = DataRow_target.Item(GetLiteralStr(91398))
            DataRow_source.Item(GetLiteralStr(91426)) = ImeHelper.ToDoubleOrZero(DataRow_target.Item(GetLiteralStr(91452)))
            DataRow_source.Item(GetLiteralStr(91478)) = ImeHelper.ToDoubleOrZero(DataRow_target.Item(GetLiteralStr(91512)))
            DataRow_source.Item(GetLiteralStr(91546)) = ImeHelper.ToDoubleOrZero(DataRow_target.Item(GetLiteralStr(91574)))
            DataRow_source.Item(GetLiteralStr(91602)) = ImeHelper.ToDoubleOrZero(DataRow_target.Item(GetLiteralStr(91638)))
            DataRow_source.Item(GetLiteralStr(91674)) = ImeHelper.ToDoubleOrZero(DataRow_target.Item(GetLiteralStr(91708)))
            DataRow_source.Item(GetLiteralStr(91742)) = ImeHelper.ToDoubleOrZero(DataRow_target.Item(GetLiteralStr(91784)))
            DataRow_source.Item(GetLiteralStr(91826)) = ImeHelper.ToDoubleOrZero(DataRow_target.Item(GetLiteralStr(91862)))
            DataRow_source.Item(GetLiteralStr(91898)) = ImeHelper.ToDoubleOrZero(DataRow_target.Item(GetLiteralStr(91942)))
            DataRow_source.Item(GetLiteralStr(91986)) = ImeHelper.ToDoubleOrZero(DataRow_target.Item(GetLiteralStr(92024)))
            DataRow_source.Item(GetLiteralStr(92062)) = ImeHelper.ToDoubleOrZero(DataRow_target.Item(GetLiteralStr(92108)))
            DataRow_source.Item(GetLiteralStr(92154)) = ImeHelper.ToDoubleOrZero(DataRow_target.Item(GetLiteralStr(92178)))
            DataRow_source.Item(GetLiteralStr(92202)) = ImeHelper.ToDoubleOrZero(DataRow_target.Item(GetLiteralStr(92234)))
            DataRow_source.Item(GetLiteralStr(92266)) = DataRow_target.Item(GetLiteralStr(92286))
            DataTable_source.Rows.Add(DataRow_source)
            intLineNumber = intLineNumber + 1
            ' Integer division equals floating division only when the count is a multiple of 50.
            ' For example, 100\50 = 2 and 100/50 = 2.0 match, while 101\50 = 2 and 101/50 = 2.02
            ' do not. So every fiftieth row shows progress and writes the pending rows.
            If intLineNumber \ 50 = intLineNumber / 50 Then
                Call WorkspaceHelpers.ShowWaiting(GetLiteralStr(92306) & DataRow_target.Item(GetLiteralStr(92336)))
                DbDataAdapter_source.Update(DataTable_source)
                ' AcceptChanges marks the rows just written as Unchanged, so the next Update sends
                ' only rows added since the last batch.
                DataTable_source.AcceptChanges()
            End If
        Next
        ' Writes the rows left after the last full batch. For example, with 120 rows, batches go
        ' out at 50 and 100, and this call writes the remaining 20.
        DbDataAdapter_source.Update(DataTable_source)

        ' Reset only here, not between the level passes. A pass therefore writes no opening row
        ' for its first group when that group's code equals the last code seen in the previous
        ' pass.
        strSubjectCode_last = ""
        Call WorkspaceHelpers.ShowWaiting(GetLiteralStr(92364))

        ' The passes are cumulative: a level of 3 runs the passes guarded by >= 1, >= 2 and >= 3,
        ' while a level of 0 or below skips all four and goes straight to the final pass.
        If _fiscalYear >= 1 Then
            ' The first-segment length is spliced into the query three times, so level-1 grouping
            ' is by codes of that length. The three later passes differ only in the summed length
            ' they splice in.
            strSQL = GetLiteralStr(92420) & DatabaseHelper.FirstSegmentLength & GetLiteralStr(92478) & DatabaseHelper.FirstSegmentLength & GetLiteralStr(93826) & DatabaseHelper.FirstSegmentLength & GetLiteralStr(93930)
            DbDataAdapter_source = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            DataTable_source = New DataTable
            DbDataAdapter_source.Fill(DataTable_source)

            strSQL = GetLiteralStr(93978)
            DbDataAdapter_target = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            ' The command builder belongs to the target adapter in each level pass, because new
            ' rows are added to DataTable_target here, unlike the copy loop, where the source
            ' adapter is written.
            objCommandBuilder = New OleDb.OleDbCommandBuilder(DbDataAdapter_target)
            DataTable_target = New DataTable
            DbDataAdapter_target.Fill(DataTable_target)
            For Each DataRow_source In DataTable_source.Rows
                ' A row is skipped only when the flag is set and both tested amounts are within
                ' ZERO_PRECISION of zero. With the flag off, every row is kept. VB's And does not
                ' short-circuit, so both amount columns are read for every row.
                If _includeUnposted And System.Math.Abs(DataRow_source.Item(GetLiteralStr(94118))) < DatabaseModule.ZERO_PRECISION And System.Math.Abs(DataRow_source.Item(GetLiteralStr(94164))) < DatabaseModule.ZERO_PRECISION Then
                Else
                    ' Because of Option Compare Text, codes differing only in letter case count as
                    ' the same code here and share one opening row.
                    If strSubjectCode_last = DataRow_source.Item(GetLiteralStr(94202)) Then
                    Else
                        strSubjectCode_last = DataRow_source.Item(GetLiteralStr(94220))

                        ' The opening row carries the code, the name returned by GetLookupName,
                        ' the strName_fixed label, three empty cells and one amount chosen by
                        ' fOneCurrency.
                        DataRow_target = DataTable_target.NewRow
                        DataRow_target.Item(GetLiteralStr(94238)) = DataRow_source.Item(GetLiteralStr(94270))
                        DataRow_target.Item(GetLiteralStr(94288)) = DatabaseHelper.GetLookupName(DataRow_source.Item(GetLiteralStr(94336)))
                        DataRow_target.Item(GetLiteralStr(94354)) = DataRow_source.Item(GetLiteralStr(94394))
                        DataRow_target.Item(GetLiteralStr(94434)) = strName_fixed
                        DataRow_target.Item(GetLiteralStr(94456)) = System.DBNull.Value
                        DataRow_target.Item(GetLiteralStr(94490)) = System.DBNull.Value
                        DataRow_target.Item(GetLiteralStr(94526)) = System.DBNull.Value
                        DataRow_target.Item(GetLiteralStr(94552)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(94576)), DataRow_source.Item(GetLiteralStr(94624)))
                        DataRow_target.Item(GetLiteralStr(94680)) = DataRow_source.Item(GetLiteralStr(94720))
                        DataTable_target.Rows.Add(DataRow_target)
                    End If

                    ' Each kept source row always yields two rows, labelled strName1 and strName2,
                    ' whose amounts are each chosen by fOneCurrency. For example, three kept rows
                    ' with codes 1001, 1001 and 1002 produce one opening row, two rows, two rows,
                    ' another opening row and two rows: eight rows in all.
                    DataRow_target = DataTable_target.NewRow
                    DataRow_target.Item(GetLiteralStr(94738)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(94770)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(94818)) = DataRow_source.Item(GetLiteralStr(94858))
                    DataRow_target.Item(GetLiteralStr(94898)) = strName1
                    DataRow_target.Item(GetLiteralStr(94920)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(94954)), DataRow_source.Item(GetLiteralStr(94990)))
                    DataRow_target.Item(GetLiteralStr(95034)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(95070)), DataRow_source.Item(GetLiteralStr(95108)))
                    DataRow_target.Item(GetLiteralStr(95154)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(95180)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(95204)), DataRow_source.Item(GetLiteralStr(95238)))
                    DataRow_target.Item(GetLiteralStr(95280)) = DataRow_source.Item(GetLiteralStr(95320))
                    DataTable_target.Rows.Add(DataRow_target)

                    DataRow_target = DataTable_target.NewRow
                    DataRow_target.Item(GetLiteralStr(95338)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(95370)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(95418)) = DataRow_source.Item(GetLiteralStr(95458))
                    DataRow_target.Item(GetLiteralStr(95498)) = strName2
                    DataRow_target.Item(GetLiteralStr(95520)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(95554)), DataRow_source.Item(GetLiteralStr(95598)))
                    DataRow_target.Item(GetLiteralStr(95650)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(95686)), DataRow_source.Item(GetLiteralStr(95732)))
                    DataRow_target.Item(GetLiteralStr(95786)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(95812)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(95836)), DataRow_source.Item(GetLiteralStr(95870)))
                    DataRow_target.Item(GetLiteralStr(95912)) = DataRow_source.Item(GetLiteralStr(95952))
                    DataTable_target.Rows.Add(DataRow_target)
                End If
            Next
            ' Unlike the copy loop, each level pass writes all of its new rows in a single Update
            ' after the loop.
            DbDataAdapter_target.Update(DataTable_target)
        End If

        Call WorkspaceHelpers.ShowWaiting(GetLiteralStr(95970))
        ' Same row-building as the first pass, but grouped by the sum of the first two segment
        ' lengths. For example, lengths of 4 and 2 would give 6-character prefixes.
        If _fiscalYear >= 2 Then
            strSQL = GetLiteralStr(96028) & (DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength) & GetLiteralStr(96086) & (DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength) & GetLiteralStr(97434) & (DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength) & GetLiteralStr(97538)
            DbDataAdapter_source = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            DataTable_source = New DataTable
            DbDataAdapter_source.Fill(DataTable_source)

            strSQL = GetLiteralStr(97586)
            DbDataAdapter_target = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            objCommandBuilder = New OleDb.OleDbCommandBuilder(DbDataAdapter_target)
            DataTable_target = New DataTable
            DbDataAdapter_target.Fill(DataTable_target)
            For Each DataRow_source In DataTable_source.Rows
                If _includeUnposted And System.Math.Abs(DataRow_source.Item(GetLiteralStr(97726))) < DatabaseModule.ZERO_PRECISION And System.Math.Abs(DataRow_source.Item(GetLiteralStr(97772))) < DatabaseModule.ZERO_PRECISION Then
                Else
                    If strSubjectCode_last = DataRow_source.Item(GetLiteralStr(97810)) Then
                    Else
                        strSubjectCode_last = DataRow_source.Item(GetLiteralStr(97828))

                        DataRow_target = DataTable_target.NewRow
                        DataRow_target.Item(GetLiteralStr(97846)) = DataRow_source.Item(GetLiteralStr(97878))
                        DataRow_target.Item(GetLiteralStr(97896)) = DatabaseHelper.GetLookupName(DataRow_source.Item(GetLiteralStr(97944)))
                        DataRow_target.Item(GetLiteralStr(97962)) = DataRow_source.Item(GetLiteralStr(98002))
                        DataRow_target.Item(GetLiteralStr(98042)) = strName_fixed
                        DataRow_target.Item(GetLiteralStr(98064)) = System.DBNull.Value
                        DataRow_target.Item(GetLiteralStr(98098)) = System.DBNull.Value
                        DataRow_target.Item(GetLiteralStr(98134)) = System.DBNull.Value
                        DataRow_target.Item(GetLiteralStr(98160)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(98184)), DataRow_source.Item(GetLiteralStr(98232)))
                        DataRow_target.Item(GetLiteralStr(98288)) = DataRow_source.Item(GetLiteralStr(98328))
                        DataTable_target.Rows.Add(DataRow_target)
                    End If

                    DataRow_target = DataTable_target.NewRow
                    DataRow_target.Item(GetLiteralStr(98346)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(98378)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(98426)) = DataRow_source.Item(GetLiteralStr(98466))
                    DataRow_target.Item(GetLiteralStr(98506)) = strName1
                    DataRow_target.Item(GetLiteralStr(98528)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(98562)), DataRow_source.Item(GetLiteralStr(98598)))
                    DataRow_target.Item(GetLiteralStr(98642)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(98678)), DataRow_source.Item(GetLiteralStr(98716)))
                    DataRow_target.Item(GetLiteralStr(98762)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(98788)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(98812)), DataRow_source.Item(GetLiteralStr(98846)))
                    DataRow_target.Item(GetLiteralStr(98888)) = DataRow_source.Item(GetLiteralStr(98928))
                    DataTable_target.Rows.Add(DataRow_target)

                    DataRow_target = DataTable_target.NewRow
                    DataRow_target.Item(GetLiteralStr(98946)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(98978)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(99026)) = DataRow_source.Item(GetLiteralStr(99066))
                    DataRow_target.Item(GetLiteralStr(99106)) = strName2
                    DataRow_target.Item(GetLiteralStr(99128)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(99162)), DataRow_source.Item(GetLiteralStr(99206)))
                    DataRow_target.Item(GetLiteralStr(99258)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(99294)), DataRow_source.Item(GetLiteralStr(99340)))
                    DataRow_target.Item(GetLiteralStr(99394)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(99420)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(99444)), DataRow_source.Item(GetLiteralStr(99478)))
                    DataRow_target.Item(GetLiteralStr(99520)) = DataRow_source.Item(GetLiteralStr(99560))
                    DataTable_target.Rows.Add(DataRow_target)
                End If
            Next
            DbDataAdapter_target.Update(DataTable_target)
        End If

        Call WorkspaceHelpers.ShowWaiting(GetLiteralStr(99578))
        ' Third pass, grouped by the sum of the first three segment lengths, and otherwise
        ' identical to the first pass.
        If _fiscalYear >= 3 Then
            strSQL = GetLiteralStr(99634) & (DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength) & GetLiteralStr(99692) & (DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength) & GetLiteralStr(101040) & (DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength) & GetLiteralStr(101144)
            DbDataAdapter_source = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            DataTable_source = New DataTable
            DbDataAdapter_source.Fill(DataTable_source)

            strSQL = GetLiteralStr(101192)
            DbDataAdapter_target = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            objCommandBuilder = New OleDb.OleDbCommandBuilder(DbDataAdapter_target)
            DataTable_target = New DataTable
            DbDataAdapter_target.Fill(DataTable_target)
            For Each DataRow_source In DataTable_source.Rows
                If _includeUnposted And System.Math.Abs(DataRow_source.Item(GetLiteralStr(101332))) < DatabaseModule.ZERO_PRECISION And System.Math.Abs(DataRow_source.Item(GetLiteralStr(101378))) < DatabaseModule.ZERO_PRECISION Then
                Else
                    If strSubjectCode_last = DataRow_source.Item(GetLiteralStr(101416)) Then
                    Else
                        strSubjectCode_last = DataRow_source.Item(GetLiteralStr(101434))

                        DataRow_target = DataTable_target.NewRow
                        DataRow_target.Item(GetLiteralStr(101452)) = DataRow_source.Item(GetLiteralStr(101484))
                        DataRow_target.Item(GetLiteralStr(101502)) = DatabaseHelper.GetLookupName(DataRow_source.Item(GetLiteralStr(101550)))
                        DataRow_target.Item(GetLiteralStr(101568)) = DataRow_source.Item(GetLiteralStr(101608))
                        DataRow_target.Item(GetLiteralStr(101648)) = strName_fixed
                        DataRow_target.Item(GetLiteralStr(101670)) = System.DBNull.Value
                        DataRow_target.Item(GetLiteralStr(101704)) = System.DBNull.Value
                        DataRow_target.Item(GetLiteralStr(101740)) = System.DBNull.Value
                        DataRow_target.Item(GetLiteralStr(101766)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(101790)), DataRow_source.Item(GetLiteralStr(101838)))
                        DataRow_target.Item(GetLiteralStr(101894)) = DataRow_source.Item(GetLiteralStr(101934))
                        DataTable_target.Rows.Add(DataRow_target)
                    End If

                    DataRow_target = DataTable_target.NewRow
                    DataRow_target.Item(GetLiteralStr(101952)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(101984)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(102032)) = DataRow_source.Item(GetLiteralStr(102072))
                    DataRow_target.Item(GetLiteralStr(102112)) = strName1
                    DataRow_target.Item(GetLiteralStr(102134)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(102168)), DataRow_source.Item(GetLiteralStr(102204)))
                    DataRow_target.Item(GetLiteralStr(102248)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(102284)), DataRow_source.Item(GetLiteralStr(102322)))
                    DataRow_target.Item(GetLiteralStr(102368)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(102394)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(102418)), DataRow_source.Item(GetLiteralStr(102452)))
                    DataRow_target.Item(GetLiteralStr(102494)) = DataRow_source.Item(GetLiteralStr(102534))
                    DataTable_target.Rows.Add(DataRow_target)

                    DataRow_target = DataTable_target.NewRow
                    DataRow_target.Item(GetLiteralStr(102552)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(102584)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(102632)) = DataRow_source.Item(GetLiteralStr(102672))
                    DataRow_target.Item(GetLiteralStr(102712)) = strName2
                    DataRow_target.Item(GetLiteralStr(102734)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(102768)), DataRow_source.Item(GetLiteralStr(102812)))
                    DataRow_target.Item(GetLiteralStr(102864)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(102900)), DataRow_source.Item(GetLiteralStr(102946)))
                    DataRow_target.Item(GetLiteralStr(103000)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(103026)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(103050)), DataRow_source.Item(GetLiteralStr(103084)))
                    DataRow_target.Item(GetLiteralStr(103126)) = DataRow_source.Item(GetLiteralStr(103166))
                    DataTable_target.Rows.Add(DataRow_target)
                End If
            Next
            DbDataAdapter_target.Update(DataTable_target)
        End If

        Call WorkspaceHelpers.ShowWaiting(GetLiteralStr(103184))
        ' Fourth and deepest pass, grouped by the sum of all four segment lengths. It runs only
        ' for a level of 4 or more.
        If _fiscalYear >= 4 Then
            strSQL = GetLiteralStr(103240) & (DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength + DatabaseHelper.FourthSegmentLength) & GetLiteralStr(103298) & (DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength + DatabaseHelper.FourthSegmentLength) & GetLiteralStr(104646) & (DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength + DatabaseHelper.FourthSegmentLength) & GetLiteralStr(104750)
            DbDataAdapter_source = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            DataTable_source = New DataTable
            DbDataAdapter_source.Fill(DataTable_source)

            strSQL = GetLiteralStr(104798)
            DbDataAdapter_target = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            objCommandBuilder = New OleDb.OleDbCommandBuilder(DbDataAdapter_target)
            DataTable_target = New DataTable
            DbDataAdapter_target.Fill(DataTable_target)
            For Each DataRow_source In DataTable_source.Rows
                If _includeUnposted And System.Math.Abs(DataRow_source.Item(GetLiteralStr(104938))) < DatabaseModule.ZERO_PRECISION And System.Math.Abs(DataRow_source.Item(GetLiteralStr(104984))) < DatabaseModule.ZERO_PRECISION Then
                Else
                    If strSubjectCode_last = DataRow_source.Item(GetLiteralStr(105022)) Then
                    Else
                        strSubjectCode_last = DataRow_source.Item(GetLiteralStr(105040))

                        DataRow_target = DataTable_target.NewRow
                        DataRow_target.Item(GetLiteralStr(105058)) = DataRow_source.Item(GetLiteralStr(105090))
                        DataRow_target.Item(GetLiteralStr(105108)) = DatabaseHelper.GetLookupName(DataRow_source.Item(GetLiteralStr(105156)))
                        DataRow_target.Item(GetLiteralStr(105174)) = DataRow_source.Item(GetLiteralStr(105214))
                        DataRow_target.Item(GetLiteralStr(105254)) = strName_fixed
                        DataRow_target.Item(GetLiteralStr(105276)) = System.DBNull.Value
                        DataRow_target.Item(GetLiteralStr(105310)) = System.DBNull.Value
                        DataRow_target.Item(GetLiteralStr(105346)) = System.DBNull.Value
                        DataRow_target.Item(GetLiteralStr(105372)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(105396)), DataRow_source.Item(GetLiteralStr(105444)))
                        DataRow_target.Item(GetLiteralStr(105500)) = DataRow_source.Item(GetLiteralStr(105540))
                        DataTable_target.Rows.Add(DataRow_target)
                    End If

                    DataRow_target = DataTable_target.NewRow
                    DataRow_target.Item(GetLiteralStr(105558)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(105590)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(105638)) = DataRow_source.Item(GetLiteralStr(105678))
                    DataRow_target.Item(GetLiteralStr(105718)) = strName1
                    DataRow_target.Item(GetLiteralStr(105740)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(105774)), DataRow_source.Item(GetLiteralStr(105810)))
                    DataRow_target.Item(GetLiteralStr(105854)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(105890)), DataRow_source.Item(GetLiteralStr(105928)))
                    DataRow_target.Item(GetLiteralStr(105974)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(106000)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(106024)), DataRow_source.Item(GetLiteralStr(106058)))
                    DataRow_target.Item(GetLiteralStr(106100)) = DataRow_source.Item(GetLiteralStr(106140))
                    DataTable_target.Rows.Add(DataRow_target)

                    DataRow_target = DataTable_target.NewRow
                    DataRow_target.Item(GetLiteralStr(106158)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(106190)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(106238)) = DataRow_source.Item(GetLiteralStr(106278))
                    DataRow_target.Item(GetLiteralStr(106318)) = strName2
                    DataRow_target.Item(GetLiteralStr(106340)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(106374)), DataRow_source.Item(GetLiteralStr(106418)))
                    DataRow_target.Item(GetLiteralStr(106470)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(106506)), DataRow_source.Item(GetLiteralStr(106552)))
                    DataRow_target.Item(GetLiteralStr(106606)) = System.DBNull.Value
                    DataRow_target.Item(GetLiteralStr(106632)) = IIf(fOneCurrency, DataRow_source.Item(GetLiteralStr(106656)), DataRow_source.Item(GetLiteralStr(106690)))
                    DataRow_target.Item(GetLiteralStr(106732)) = DataRow_source.Item(GetLiteralStr(106772))
                    DataTable_target.Rows.Add(DataRow_target)
                End If
            Next
            DbDataAdapter_target.Update(DataTable_target)
        End If

        Call WorkspaceHelpers.ShowWaiting(GetLiteralStr(106790))

        ' Reloads the finished report rows through an adapter with its own command builder, so
        ' that the normalisation below is written back to the database.
        strSQL = GetLiteralStr(106816)
        DbDataAdapter_source = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        objCommandBuilder = New OleDb.OleDbCommandBuilder(DbDataAdapter_source)
        DataTable_source = New DataTable
        DbDataAdapter_source.Fill(DataTable_source)
        intLineNumber = 0
        For Each DataRow_source In DataTable_source.Rows
            DataRow_source.Item(GetLiteralStr(106974)) = ImeHelper.ZeroToDbNull(ImeHelper.ToDoubleOrZeroIfTiny(DataRow_source.Item(GetLiteralStr(107008))))
            DataRow_source.Item(GetLiteralStr(107042)) = ImeHelper.ZeroToDbNull(ImeHelper.ToDoubleOrZeroIfTiny(DataRow_source.Item(GetLiteralStr(107078))))
            ' Rows are labelled by the sign of this amount, using ZERO_PRECISION as the tolerance.
            ' Above the tolerance, the row gets the strName_floating label. Within the tolerance
            ' either side of zero, it gets strName4 and the amount is cleared. Below minus the
            ' tolerance, it gets strName3.
            If DataRow_source.Item(GetLiteralStr(107114)) > DatabaseModule.ZERO_PRECISION Then
                DataRow_source.Item(GetLiteralStr(107138)) = strName_floating
            ElseIf System.Math.Abs(ImeHelper.ToDoubleOrZero(DataRow_source.Item(GetLiteralStr(107164)))) <= DatabaseModule.ZERO_PRECISION Then
                DataRow_source.Item(GetLiteralStr(107188)) = strName4
                DataRow_source.Item(GetLiteralStr(107214)) = System.DBNull.Value
            ElseIf DataRow_source.Item(GetLiteralStr(107238)) < -DatabaseModule.ZERO_PRECISION Then
                DataRow_source.Item(GetLiteralStr(107262)) = strName3
                ' The negative amount is stored as its magnitude, so -12.5 becomes 12.5 and the
                ' sign is carried only by the strName3 label.
                DataRow_source.Item(GetLiteralStr(107288)) = 0 - DataRow_source.Item(GetLiteralStr(107312))
            End If
            intLineNumber = intLineNumber + 1
            ' Same multiple test as in the copy loop, with batches of 100: progress is shown and
            ' modified rows are written every hundredth row.
            If intLineNumber \ 100 = intLineNumber / 100 Then
                Call WorkspaceHelpers.ShowWaiting(GetLiteralStr(107336) & DataRow_source.Item(GetLiteralStr(107368)))
                DbDataAdapter_source.Update(DataTable_source)
                DataTable_source.AcceptChanges()
            End If
        Next
        ' Writes the rows modified after the last full batch, then accepts them so that the bound
        ' table starts with no pending changes.
        DbDataAdapter_source.Update(DataTable_source)
        DataTable_source.AcceptChanges()

        ' _dataTable keeps a reference to the same table instance the grid is bound to.
        _dataTable = DataTable_source
        Try
            _bindingSource.DataSource = DataTable_source
            ' Sorting is applied through the binding source, so the grid shows the sorted view
            ' without reordering the DataTable's rows.
            _bindingSource.Sort = GetLiteralStr(107408)
            dgvDataList.DataSource = _bindingSource

            Application.DoEvents()
            Call WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
            Call WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
        Catch ex As Exception
            ' Binding or formatting errors are reported through the audit log with the form name
            ' attached, and execution continues so that the waiting indicator is still hidden.
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & GetLiteralStr(107462), MessageBoxIcon.Exclamation, False)
        End Try

        Call WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' Looks up one of the program's own texts by id; the result is an empty string.
    ''' </summary>
    Private Function GetLiteralStr(ByVal id As Integer) As String
        ' Every SQL text, column name, date format, separator and label used by CalcShowResult
        ' comes from this function, so the queries, filters and column mappings there all depend
        ' on what it returns.
        Return String.Empty
    End Function

End Class
