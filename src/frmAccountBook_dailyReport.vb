' Builds a daily balance report per account code and shows it in a grid. CalcShowResult stores the
' filter settings in the form's fields and runs two preparatory SQL actions. It then totals
' matching rows per code through AccumulateCodeAmount and inserts code rows into a result table.
' Next it fills in opening and period balances, row numbers, direction labels and a total row, and
' binds the table to dgvDataList. Refresh replays CalcShowResult from the stored fields, and the
' filter dialog is opened with the same fields. Option Compare Text makes every string comparison
' in this file, including the code matching in CellClick and the currency checks,
' case-insensitive.
Option Compare Text

Public Class frmAccountBook_dailyReport
    ''' <summary>
    ''' Default report date, taken as text from the shared date range; CalcShowResult later parses
    ''' it back with CDate, so it must stay in a form CDate can read.
    ''' </summary>
    Dim strDate As String = CStr(Configuration.DateRangeStore.StartDate)
    Dim strCurrency As String = StringTable.StringTable.GetString(73270)
    ''' <summary>
    ''' These filter fields hold the last settings passed to CalcShowResult; btnRefresh_Click
    ''' replays them and btnFilter_Click hands them to the filter dialog.
    ''' </summary>
    Dim OnlyShowEndCode As Boolean = False
    ''' <summary>
    ''' Depth of code levels to list when OnlyShowEndCode is False: 1 runs only the first-level
    ''' block, 4 runs all four, and 0 or less runs none of them.
    ''' </summary>
    Dim CodeGrade As Integer = 1
    Dim StartCode As String = ""
    Dim EndCode As String = ""
    Dim IncludeUnpostedVoucher As Boolean = False

    ''' <summary>
    ''' Set to the finished result table at the end of CalcShowResult.
    ''' </summary>
    Dim sourceData As DataTable
    Dim mdaAccount As OleDb.OleDbDataAdapter
    Dim bdsDataList As New BindingSource
    ''' <summary>
    ''' Holds the grid whose header was last right-clicked; it stays Nothing until the first
    ''' right-click, and ToolStripMenuItem_CheckedChanged uses it to show or hide columns.
    ''' </summary>
    Dim dgvIsNothing As DataGridView

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Runs the whole report pipeline in a fixed order: store the settings, build the filter,
    ''' accumulate per code, insert code rows, compute balances, number and total the rows, set
    ''' directions, append the total row, bind. Each stage writes through rdaEnding.Update before
    ''' the next stage reads, so reordering stages would make later stages see stale or missing
    ''' values.
    ''' </summary>
    Public Sub CalcShowResult(ByVal strDate As String, ByVal strCurrency As String, ByVal fOnlyShowEndCode As Boolean, ByVal intCodeGrade As Integer, _
                              ByVal strStartCode As String, ByVal strEndCode As String, ByVal fIncludeUnpostedVoucher As Boolean)
        ' Only styling, usage logging and field assignment sit inside this Try; if any of it
        ' throws, the rest of the block is skipped and the calculation continues with the field
        ' values already in place.
        Try
            Helpers.WorkspaceHelpers.StyleGridDefault(dgvDataList)
            Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(529, StringTable.StringTable.GetString(73974), StringTable.StringTable.GetString(73984)))
            ' Lets the form repaint before the long database work below starts.
            Application.DoEvents()

            ' The parameters shadow the fields of the same names, so Me. is needed here to store
            ' them on the form.
            Me.strDate = strDate
            Me.strCurrency = strCurrency
            Me.OnlyShowEndCode = fOnlyShowEndCode
            Me.CodeGrade = intCodeGrade
            Me.StartCode = strStartCode
            Me.EndCode = strEndCode
            Me.IncludeUnpostedVoucher = fIncludeUnpostedVoucher

            txtPeriod.Text = Me.strDate
            ' When the currency equals one particular looked-up string, the box shows a formatted
            ' label instead of the raw value; IIf evaluates both branches, so FormatRecordText
            ' runs either way.
            txtCurrency.Text = IIf(Me.strCurrency = StringTable.StringTable.GetString(73994), Logging.AuditLog.FormatRecordText(180, StringTable.StringTable.GetString(74008), StringTable.StringTable.GetString(74018)), Me.strCurrency)

        Catch

        End Try

        '求ISO缩写
        Dim fUseISO As Boolean
        ' Direction labels written into each row by the direction pass further down; they are
        ' built once here rather than per row.
        Dim strDirectionDebit As String = Logging.AuditLog.FormatRecordText(184, StringTable.StringTable.GetString(74028), StringTable.StringTable.GetString(74038))
        Dim strDirectionCredit As String = Logging.AuditLog.FormatRecordText(185, StringTable.StringTable.GetString(74048), StringTable.StringTable.GetString(74058))
        Dim strDirectionFlat As String = Logging.AuditLog.FormatRecordText(186, StringTable.StringTable.GetString(74068), StringTable.StringTable.GetString(74078))

        Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(74088))
        ' Two SQL actions run on the shared connection before any data is gathered; every later
        ' query in this method depends on the state they leave.
        FinanceCommands.SqlExecutor.SqlAction(StringTable.StringTable.GetString(74120), AppConfig.DatabaseModule.OpenUseConn())
        FinanceCommands.SqlExecutor.SqlAction(StringTable.StringTable.GetString(74214), AppConfig.DatabaseModule.OpenUseConn())
        Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(74298))

        ' Apostrophes are doubled so a quote inside the value cannot end the SQL literal early,
        ' for example a'b becomes a''b; the code range and currency below are escaped the same
        ' way.
        Dim strWhere As String = StringTable.StringTable.GetString(74322) & Replace(Me.strDate, "'", "''") & StringTable.StringTable.GetString(74362)

        ' Three cases: both ends given, only the end given, or only the start given. When both are
        ' empty, no code restriction is added.
        If Me.StartCode.Length > 0 And Me.EndCode.Length > 0 Then
            strWhere = strWhere & StringTable.StringTable.GetString(74380) & Replace(Me.StartCode, "'", "''") & StringTable.StringTable.GetString(74430) & Replace(Me.EndCode, "'", "''") & StringTable.StringTable.GetString(74448)
        ElseIf Me.StartCode.Length = 0 And Me.EndCode.Length > 0 Then
            strWhere = strWhere & StringTable.StringTable.GetString(74466) & Replace(Me.EndCode, "'", "''") & StringTable.StringTable.GetString(74504)
        ElseIf Me.StartCode.Length > 0 And Me.EndCode.Length = 0 Then
            strWhere = strWhere & StringTable.StringTable.GetString(74522) & Replace(Me.StartCode, "'", "''") & StringTable.StringTable.GetString(74560)
        End If

        ' A currency equal to this looked-up string adds no currency filter and sets fUseISO,
        ' which selects the alternative column set in the read loop below and in the balance
        ' functions; any other value filters on that currency.
        If Me.strCurrency = StringTable.StringTable.GetString(74578) Then
            fUseISO = True
        Else
            strWhere = strWhere & StringTable.StringTable.GetString(74592) & Replace(Me.strCurrency, "'", "''") & StringTable.StringTable.GetString(74656)
            fUseISO = False
        End If

        ' The posting filter is added only when unposted vouchers are excluded; including them
        ' means adding no condition at all.
        If IncludeUnpostedVoucher = False Then
            strWhere = strWhere & StringTable.StringTable.GetString(74674)
        End If

        ' Cuts the last four characters off the assembled clause whatever they are, so whichever
        ' fragment is appended last must end with exactly four characters meant to be dropped.
        strWhere = Text2.TextHelper.Left(strWhere, Len(strWhere) - 4)

        '分为借贷两个栏目，但其实以后生成的时候只生成一行，借贷用到时才使用
        Dim strQuery, strSql As String

        ' The where clause sits between two fixed query fragments. This adapter takes the
        ' connection string rather than the shared connection used by the other adapters.
        strQuery = StringTable.StringTable.GetString(74738) & strWhere & StringTable.StringTable.GetString(75514)

        Dim rdaQuery As New OleDb.OleDbDataAdapter(strQuery, AppConfig.DatabaseModule.connstr)
        Dim dtQuery As New DataTable

        rdaQuery.Fill(dtQuery)

        ' Each row returned goes to AccumulateCodeAmount, which merges it into a running total per
        ' code; fUseISO decides which pair of amount columns is read. CByte needs a level value
        ' from 0 to 255.
        For Each drQuery As DataRow In dtQuery.Rows
            If fUseISO Then
                AccumulateCodeAmount(CStr(drQuery.Item(StringTable.StringTable.GetString(75646))), DataConversion.ImeHelper.ToDoubleOrZero(drQuery.Item(StringTable.StringTable.GetString(75674))), DataConversion.ImeHelper.ToDoubleOrZero(drQuery.Item(StringTable.StringTable.GetString(75694))), CByte(drQuery.Item(StringTable.StringTable.GetString(75716))))
            Else
                AccumulateCodeAmount(CStr(drQuery.Item(StringTable.StringTable.GetString(75736))), DataConversion.ImeHelper.ToDoubleOrZero(drQuery.Item(StringTable.StringTable.GetString(75764))), DataConversion.ImeHelper.ToDoubleOrZero(drQuery.Item(StringTable.StringTable.GetString(75792))), CByte(drQuery.Item(StringTable.StringTable.GetString(75822))))
            End If
        Next

        Dim rdaNew As OleDb.OleDbDataAdapter
        Dim cmdNew As OleDb.OleDbCommandBuilder
        Dim dtNew As DataTable
        Dim drNew As DataRow

        ' Two ways to fill the result table: one query of codes that carry data, or one block per
        ' code level up to CodeGrade.
        If OnlyShowEndCode Then
            '仅打印准备明细的科目，此时仅取出有关科目，但明细科目需要有数据
            Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(75842))

            strSql = StringTable.StringTable.GetString(75874)
            rdaQuery = New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.OpenUseConn())
            Dim dtCode As New DataTable
            rdaQuery.Fill(dtCode)

            ' The target table is loaded through an adapter with an OleDbCommandBuilder, so Update
            ' can generate INSERT statements for the rows added below; rows loaded by Fill are
            ' Unchanged and are not written again.
            strSql = StringTable.StringTable.GetString(75968)
            rdaNew = New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.OpenUseConn())
            cmdNew = New OleDb.OleDbCommandBuilder(rdaNew)
            dtNew = New DataTable

            rdaNew.Fill(dtNew)

            For Each drCode As DataRow In dtCode.Rows
                drNew = dtNew.NewRow

                drNew.Item(StringTable.StringTable.GetString(76094)) = drCode.Item(StringTable.StringTable.GetString(76122))
                drNew.Item(StringTable.StringTable.GetString(76150)) = DataConversion.ImeHelper.ToDoubleOrZero(drCode.Item(StringTable.StringTable.GetString(76180)))
                drNew.Item(StringTable.StringTable.GetString(76210)) = DataConversion.ImeHelper.ToDoubleOrZero(drCode.Item(StringTable.StringTable.GetString(76242)))
                drNew.Item(StringTable.StringTable.GetString(76274)) = DataConversion.ImeHelper.ToDoubleOrZero(drCode.Item(StringTable.StringTable.GetString(76308)))
                drNew.Item(StringTable.StringTable.GetString(76342)) = DataConversion.ImeHelper.ToDoubleOrZero(drCode.Item(StringTable.StringTable.GetString(76378)))

                dtNew.Rows.Add(drNew)
            Next

            ' Sends only the newly added rows to the database.
            rdaNew.Update(dtNew)
        Else
            Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(76414))
            '打印所有科目、不论有无都打印
            If Me.CodeGrade >= 1 Then
                ' The first segment length is spliced into the SQL text in three places. The level
                ' blocks below use running sums of the segment lengths instead, e.g. with segments
                ' 4, 2, 2 and 2 the levels use 4, 6, 8 and 10.
                strSql = StringTable.StringTable.GetString(76470) & Tracking.DatabaseHelper.FirstSegmentLength & StringTable.StringTable.GetString(76528) & Tracking.DatabaseHelper.FirstSegmentLength & StringTable.StringTable.GetString(77042) & Tracking.DatabaseHelper.FirstSegmentLength & StringTable.StringTable.GetString(77108)
                rdaQuery = New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.OpenUseConn())
                dtQuery = New DataTable
                rdaQuery.Fill(dtQuery)

                strSql = StringTable.StringTable.GetString(77116)
                rdaNew = New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.OpenUseConn())
                cmdNew = New OleDb.OleDbCommandBuilder(rdaNew)
                dtNew = New DataTable

                rdaNew.Fill(dtNew)

                For Each drQuery As DataRow In dtQuery.Rows
                    drNew = dtNew.NewRow

                    ' Five cells are copied as they are from the query row into the new row, with
                    ' no conversion.
                    drNew.Item(StringTable.StringTable.GetString(77242)) = drQuery.Item(StringTable.StringTable.GetString(77270))
                    drNew.Item(StringTable.StringTable.GetString(77288)) = drQuery.Item(StringTable.StringTable.GetString(77318))
                    drNew.Item(StringTable.StringTable.GetString(77348)) = drQuery.Item(StringTable.StringTable.GetString(77380))
                    drNew.Item(StringTable.StringTable.GetString(77412)) = drQuery.Item(StringTable.StringTable.GetString(77446))
                    drNew.Item(StringTable.StringTable.GetString(77480)) = drQuery.Item(StringTable.StringTable.GetString(77516))

                    dtNew.Rows.Add(drNew)
                Next

                rdaNew.Update(dtNew)
            End If
            '二级科目，需要从日记账主表中取值
            Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(77552))
            ' The level blocks are cumulative: CodeGrade 3 runs the level 1, 2 and 3 blocks in
            ' turn, each inserting its own rows before the next one queries.
            If Me.CodeGrade >= 2 Then
                '使用+也可以使用 & 来连接字符
                strSql = StringTable.StringTable.GetString(77610) & CStr(Tracking.DatabaseHelper.FirstSegmentLength + Tracking.DatabaseHelper.SecondSegmentLength) & StringTable.StringTable.GetString(77668) & CStr(Tracking.DatabaseHelper.FirstSegmentLength + Tracking.DatabaseHelper.SecondSegmentLength) & StringTable.StringTable.GetString(78182) & CStr(Tracking.DatabaseHelper.FirstSegmentLength + Tracking.DatabaseHelper.SecondSegmentLength) & StringTable.StringTable.GetString(78248)
                rdaQuery = New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.OpenUseConn())
                dtQuery = New DataTable
                rdaQuery.Fill(dtQuery)

                strSql = StringTable.StringTable.GetString(78256)
                rdaNew = New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.OpenUseConn())
                cmdNew = New OleDb.OleDbCommandBuilder(rdaNew)
                dtNew = New DataTable

                rdaNew.Fill(dtNew)

                For Each drQuery As DataRow In dtQuery.Rows
                    drNew = dtNew.NewRow

                    drNew.Item(StringTable.StringTable.GetString(78382)) = drQuery.Item(StringTable.StringTable.GetString(78410))
                    drNew.Item(StringTable.StringTable.GetString(78428)) = drQuery.Item(StringTable.StringTable.GetString(78458))
                    drNew.Item(StringTable.StringTable.GetString(78488)) = drQuery.Item(StringTable.StringTable.GetString(78520))
                    drNew.Item(StringTable.StringTable.GetString(78552)) = drQuery.Item(StringTable.StringTable.GetString(78586))
                    drNew.Item(StringTable.StringTable.GetString(78620)) = drQuery.Item(StringTable.StringTable.GetString(78656))

                    dtNew.Rows.Add(drNew)
                Next

                rdaNew.Update(dtNew)
            End If

            Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(78692))
            If Me.CodeGrade >= 3 Then
                '使用+也可以使用 & 来连接字符
                strSql = StringTable.StringTable.GetString(78748) & CStr(Tracking.DatabaseHelper.FirstSegmentLength + Tracking.DatabaseHelper.SecondSegmentLength + Tracking.DatabaseHelper.ThirdSegmentLength) & StringTable.StringTable.GetString(78806) & CStr(Tracking.DatabaseHelper.FirstSegmentLength + Tracking.DatabaseHelper.SecondSegmentLength + Tracking.DatabaseHelper.ThirdSegmentLength) & StringTable.StringTable.GetString(79320) & CStr(Tracking.DatabaseHelper.FirstSegmentLength + Tracking.DatabaseHelper.SecondSegmentLength + Tracking.DatabaseHelper.ThirdSegmentLength) & StringTable.StringTable.GetString(79386)
                rdaQuery = New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.OpenUseConn())
                dtQuery = New DataTable
                rdaQuery.Fill(dtQuery)

                strSql = StringTable.StringTable.GetString(79394)
                rdaNew = New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.OpenUseConn())
                cmdNew = New OleDb.OleDbCommandBuilder(rdaNew)
                dtNew = New DataTable

                rdaNew.Fill(dtNew)

                For Each drQuery As DataRow In dtQuery.Rows
                    drNew = dtNew.NewRow

                    drNew.Item(StringTable.StringTable.GetString(79520)) = drQuery.Item(StringTable.StringTable.GetString(79548))
                    drNew.Item(StringTable.StringTable.GetString(79566)) = drQuery.Item(StringTable.StringTable.GetString(79596))
                    drNew.Item(StringTable.StringTable.GetString(79626)) = drQuery.Item(StringTable.StringTable.GetString(79658))
                    drNew.Item(StringTable.StringTable.GetString(79690)) = drQuery.Item(StringTable.StringTable.GetString(79724))
                    drNew.Item(StringTable.StringTable.GetString(79758)) = drQuery.Item(StringTable.StringTable.GetString(79794))

                    dtNew.Rows.Add(drNew)
                Next

                rdaNew.Update(dtNew)
            End If
            Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(79830))
            If Me.CodeGrade >= 4 Then
                '使用+也可以使用 & 来连接字符
                strSql = StringTable.StringTable.GetString(79886) & CStr(Tracking.DatabaseHelper.FirstSegmentLength + Tracking.DatabaseHelper.SecondSegmentLength + Tracking.DatabaseHelper.ThirdSegmentLength + Tracking.DatabaseHelper.FourthSegmentLength) & StringTable.StringTable.GetString(79944) & CStr(Tracking.DatabaseHelper.FirstSegmentLength + Tracking.DatabaseHelper.SecondSegmentLength + Tracking.DatabaseHelper.ThirdSegmentLength + Tracking.DatabaseHelper.FourthSegmentLength) & StringTable.StringTable.GetString(80458) & CStr(Tracking.DatabaseHelper.FirstSegmentLength + Tracking.DatabaseHelper.SecondSegmentLength + Tracking.DatabaseHelper.ThirdSegmentLength + Tracking.DatabaseHelper.FourthSegmentLength) & StringTable.StringTable.GetString(80524)
                rdaQuery = New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.OpenUseConn())
                dtQuery = New DataTable
                rdaQuery.Fill(dtQuery)

                strSql = StringTable.StringTable.GetString(80532)
                rdaNew = New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.OpenUseConn())
                cmdNew = New OleDb.OleDbCommandBuilder(rdaNew)
                dtNew = New DataTable

                rdaNew.Fill(dtNew)

                For Each drQuery As DataRow In dtQuery.Rows
                    drNew = dtNew.NewRow

                    drNew.Item(StringTable.StringTable.GetString(80658)) = drQuery.Item(StringTable.StringTable.GetString(80686))
                    drNew.Item(StringTable.StringTable.GetString(80704)) = drQuery.Item(StringTable.StringTable.GetString(80734))
                    drNew.Item(StringTable.StringTable.GetString(80764)) = drQuery.Item(StringTable.StringTable.GetString(80796))
                    drNew.Item(StringTable.StringTable.GetString(80828)) = drQuery.Item(StringTable.StringTable.GetString(80862))
                    drNew.Item(StringTable.StringTable.GetString(80896)) = drQuery.Item(StringTable.StringTable.GetString(80932))

                    dtNew.Rows.Add(drNew)
                Next

                rdaNew.Update(dtNew)
            End If

        End If
        '金额求和期初、期末金额
        Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(80968))
        ' Reads back the result table filled above. The command builder lets each later Update
        ' write the computed cells back to it.
        strSql = StringTable.StringTable.GetString(81004)
        Dim rdaEnding As New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.OpenUseConn())

        Dim cmdEnding As New OleDb.OleDbCommandBuilder(rdaEnding)
        Dim dtEnding As New DataTable()

        rdaEnding.Fill(dtEnding)

        For Each drEnding As DataRow In dtEnding.Rows
            ' The opening amount comes from GetOpeningBalance, starting at the start of the report
            ' date's period; the next two cells come from GetEndingVoucherWordBalance, with fDebit
            ' True for one and False for the other.
            drEnding.Item(StringTable.StringTable.GetString(81132)) = Tracking.DatabaseHelper.GetOpeningBalance(CStr(drEnding.Item(StringTable.StringTable.GetString(81170))), Calendar.DateFormatter.GetPeriodStart(CDate(Me.strDate)), fUseISO)
            drEnding.Item(StringTable.StringTable.GetString(81198)) = GetEndingVoucherWordBalance(CStr(drEnding.Item(StringTable.StringTable.GetString(81244))), CDate(Me.strDate), fUseISO, IncludeUnpostedVoucher, True)
            drEnding.Item(StringTable.StringTable.GetString(81272)) = GetEndingVoucherWordBalance(CStr(drEnding.Item(StringTable.StringTable.GetString(81320))), CDate(Me.strDate), fUseISO, IncludeUnpostedVoucher, False)
            ' Each of these two cells is one cell plus a second minus a third, late-bound through
            ' Object, for example 100 + 30 - 50 gives 80. The cells filled just above must already
            ' hold numbers.
            drEnding.Item(StringTable.StringTable.GetString(81348)) = drEnding.Item(StringTable.StringTable.GetString(81390)) + drEnding.Item(StringTable.StringTable.GetString(81428)) - drEnding.Item(StringTable.StringTable.GetString(81474))
            drEnding.Item(StringTable.StringTable.GetString(81522)) = drEnding.Item(StringTable.StringTable.GetString(81556)) + drEnding.Item(StringTable.StringTable.GetString(81598)) - drEnding.Item(StringTable.StringTable.GetString(81628))

        Next

        ' Persists the balances, and AcceptChanges marks the rows Unchanged so the next Update
        ' writes only later edits.
        rdaEnding.Update(dtEnding)
        dtEnding.AcceptChanges()

        '求和，当OnlyShowEndCode=true时，由于仅取出有关科目，因此需要求和的行数是不确定的
        '求序号，# of Row
        Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(81660))

        ' Rows are numbered from 0 in table order. After the loop lngRowID equals the row count,
        ' so with three rows numbered 0, 1 and 2 the total row gets 3.
        Dim lngRowID As Long = 0
        Dim sumCurDebit, sumCurCredit As Double
        ' The two count totals are Integer, so each Double sum added to them is converted back to
        ' Integer on assignment.
        Dim sumCurDebitN, sumCurCreditN As Integer

        sumCurDebit = 0
        sumCurCredit = 0

        sumCurDebitN = 0
        sumCurCreditN = 0

        For Each drEnding As DataRow In dtEnding.Rows
            drEnding.Item(StringTable.StringTable.GetString(81686)) = lngRowID

            ' With OnlyShowEndCode every row is summed. Otherwise only rows whose code
            ' GetLookupLevel reports as level 1 are summed, so rows from deeper levels never enter
            ' the total.
            If OnlyShowEndCode Then
                sumCurDebit = sumCurDebit + DataConversion.ImeHelper.ToDoubleOrZero(drEnding.Item(StringTable.StringTable.GetString(81714)))
                sumCurCredit = sumCurCredit + DataConversion.ImeHelper.ToDoubleOrZero(drEnding.Item(StringTable.StringTable.GetString(81744)))
                sumCurDebitN = sumCurDebitN + DataConversion.ImeHelper.ToDoubleOrZero(drEnding.Item(StringTable.StringTable.GetString(81776)))
                sumCurCreditN = sumCurCreditN + DataConversion.ImeHelper.ToDoubleOrZero(drEnding.Item(StringTable.StringTable.GetString(81810)))
            Else
                If Tracking.DatabaseHelper.GetLookupLevel(CStr(drEnding.Item(StringTable.StringTable.GetString(81846)))) = 1 Then
                    sumCurDebit = sumCurDebit + DataConversion.ImeHelper.ToDoubleOrZero(drEnding.Item(StringTable.StringTable.GetString(81874)))
                    sumCurCredit = sumCurCredit + DataConversion.ImeHelper.ToDoubleOrZero(drEnding.Item(StringTable.StringTable.GetString(81904)))
                    sumCurDebitN = sumCurDebitN + DataConversion.ImeHelper.ToDoubleOrZero(drEnding.Item(StringTable.StringTable.GetString(81936)))
                    sumCurCreditN = sumCurCreditN + DataConversion.ImeHelper.ToDoubleOrZero(drEnding.Item(StringTable.StringTable.GetString(81970)))
                End If
            End If
            lngRowID = lngRowID + 1
        Next

        ' Saves the row numbers before the direction pass reads the rows again.
        rdaEnding.Update(dtEnding)
        dtEnding.AcceptChanges()

        '求期初、期末金额方向
        For Each drEnding As DataRow In dtEnding.Rows
            ' Each row gets the description that GetLookupDescription returns for its code.
            drEnding.Item(StringTable.StringTable.GetString(82006)) = Tracking.DatabaseHelper.GetLookupDescription(CStr(drEnding.Item(StringTable.StringTable.GetString(82046))))
            drEnding.Item(StringTable.StringTable.GetString(82074)) = DataConversion.ImeHelper.ZeroToDbNull(DataConversion.ImeHelper.ToDoubleOrZeroIfTiny(drEnding.Item(StringTable.StringTable.GetString(82104))))
            drEnding.Item(StringTable.StringTable.GetString(82134)) = DataConversion.ImeHelper.ZeroToDbNull(DataConversion.ImeHelper.ToDoubleOrZeroIfTiny(drEnding.Item(StringTable.StringTable.GetString(82166))))
            drEnding.Item(StringTable.StringTable.GetString(82198)) = DataConversion.ImeHelper.ZeroToDbNull(drEnding.Item(StringTable.StringTable.GetString(82232)))
            drEnding.Item(StringTable.StringTable.GetString(82266)) = DataConversion.ImeHelper.ZeroToDbNull(drEnding.Item(StringTable.StringTable.GetString(82302)))
            ' Three-way split against ZERO_PRECISION. Above it, the debit label is written. Within
            ' plus or minus ZERO_PRECISION, the flat label is written and a cell is set to DBNull.
            ' Below the negative threshold, the credit label is written and the amount is negated,
            ' so -25 is stored as 25.
            If drEnding.Item(StringTable.StringTable.GetString(82338)) > AppConfig.DatabaseModule.ZERO_PRECISION Then
                drEnding.Item(StringTable.StringTable.GetString(82380)) = strDirectionDebit
            ElseIf Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(drEnding.Item(StringTable.StringTable.GetString(82440)))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                drEnding.Item(StringTable.StringTable.GetString(82482)) = strDirectionFlat
                drEnding.Item(StringTable.StringTable.GetString(82542)) = DBNull.Value
            ElseIf drEnding.Item(StringTable.StringTable.GetString(82584)) < -AppConfig.DatabaseModule.ZERO_PRECISION Then
                drEnding.Item(StringTable.StringTable.GetString(82626)) = strDirectionCredit
                drEnding.Item(StringTable.StringTable.GetString(82686)) = 0 - drEnding.Item(StringTable.StringTable.GetString(82728))
            End If

            ' The same three-way split, applied to the second balance; a value exactly on the
            ' threshold falls into the flat branch, because that test uses <=.
            If drEnding.Item(StringTable.StringTable.GetString(82770)) > AppConfig.DatabaseModule.ZERO_PRECISION Then
                drEnding.Item(StringTable.StringTable.GetString(82804)) = strDirectionDebit
            ElseIf Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(drEnding.Item(StringTable.StringTable.GetString(82856)))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                drEnding.Item(StringTable.StringTable.GetString(82890)) = strDirectionFlat
                drEnding.Item(StringTable.StringTable.GetString(82942)) = DBNull.Value
            ElseIf drEnding.Item(StringTable.StringTable.GetString(82976)) < -AppConfig.DatabaseModule.ZERO_PRECISION Then
                drEnding.Item(StringTable.StringTable.GetString(83010)) = strDirectionCredit
                drEnding.Item(StringTable.StringTable.GetString(83062)) = 0 - drEnding.Item(StringTable.StringTable.GetString(83096))
            End If
        Next

        rdaEnding.Update(dtEnding)
        dtEnding.AcceptChanges()

        '+插入合计行
        '首先，插入一行
        Dim drAdd As DataRow
        ' The total row takes a formatted label, the four sums gathered in the numbering loop, and
        ' the next row number.
        drAdd = dtEnding.NewRow
        drAdd.Item(StringTable.StringTable.GetString(83130)) = Logging.AuditLog.FormatRecordText(246, StringTable.StringTable.GetString(83170), StringTable.StringTable.GetString(83180))
        drAdd.Item(StringTable.StringTable.GetString(83190)) = sumCurDebit
        drAdd.Item(StringTable.StringTable.GetString(83220)) = sumCurCredit
        drAdd.Item(StringTable.StringTable.GetString(83252)) = sumCurDebitN
        drAdd.Item(StringTable.StringTable.GetString(83286)) = sumCurCreditN
        drAdd.Item(StringTable.StringTable.GetString(83322)) = lngRowID

        ' The total row is added only after the direction pass, so it receives no description or
        ' direction label.
        dtEnding.Rows.Add(drAdd)

        rdaEnding.Update(dtEnding)
        dtEnding.AcceptChanges()
        sourceData = dtEnding

        Try
            ' The grid is bound through bdsDataList so the sort expression can be set on the
            ' binding source instead of the table.
            bdsDataList.DataSource = dtEnding
            '给bindingSource排序
            bdsDataList.Sort = StringTable.StringTable.GetString(83350)

            dgvDataList.DataSource = bdsDataList

            Application.DoEvents()

            '加载DataGridView的设置
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
            Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.GetString(83378), MessageBoxIcon.Exclamation, False)
        End Try

        ' Every path that gets past the first Try reaches this call, including a failed binding,
        ' which is logged above.
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' Adds one query row into the per-code work table: it selects the rows for strCode, inserts a
    ''' row if none exists, and otherwise adds to the first row found. Returns True on success, or
    ''' logs the error and returns False.
    ''' </summary>
    Private Function AccumulateCodeAmount(ByVal strCode As String, ByVal dblDebit As Double, ByVal dblCredit As Double, ByVal bytLevel As Byte) As Boolean
        Try
            Dim cmdCode As OleDb.OleDbCommandBuilder
            Dim rdaCode As OleDb.OleDbDataAdapter
            Dim dtCode As DataTable
            Dim drCode As DataRow
            Dim strSql As String = StringTable.StringTable.GetString(83412) & Replace(strCode, "'", "''") & StringTable.StringTable.GetString(83532)

            rdaCode = New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.OpenUseConn())
            cmdCode = New OleDb.OleDbCommandBuilder(rdaCode)
            dtCode = New DataTable
            rdaCode.Fill(dtCode)

            ' First sight of a code: the row starts with the given amounts and level, and one of
            ' two counters is set to 1.
            If dtCode.Rows.Count = 0 Then
                drCode = dtCode.NewRow
                drCode.Item(StringTable.StringTable.GetString(83538)) = strCode
                drCode.Item(StringTable.StringTable.GetString(83566)) = dblDebit
                drCode.Item(StringTable.StringTable.GetString(83596)) = dblCredit
                drCode.Item(StringTable.StringTable.GetString(83628)) = bytLevel
                ' A debit with magnitude above ZERO_PRECISION counts toward the first counter;
                ' anything else, even a row with both amounts zero, counts toward the second.
                If Math.Abs(dblDebit) > AppConfig.DatabaseModule.ZERO_PRECISION Then
                    drCode.Item(StringTable.StringTable.GetString(83648)) = 1
                Else
                    drCode.Item(StringTable.StringTable.GetString(83682)) = 1
                End If
                dtCode.Rows.Add(drCode)
                rdaCode.Update(dtCode)
            Else
                drCode = dtCode.Rows(0)
                drCode.Item(StringTable.StringTable.GetString(83718)) = DataConversion.ImeHelper.ToDoubleOrZero(drCode.Item(StringTable.StringTable.GetString(83748))) + dblDebit
                drCode.Item(StringTable.StringTable.GetString(83778)) = DataConversion.ImeHelper.ToDoubleOrZero(drCode.Item(StringTable.StringTable.GetString(83810))) + dblCredit
                If Math.Abs(dblDebit) > AppConfig.DatabaseModule.ZERO_PRECISION Then
                    drCode.Item(StringTable.StringTable.GetString(83842)) = DataConversion.ImeHelper.ToDoubleOrZero(drCode.Item(StringTable.StringTable.GetString(83876))) + 1
                Else
                    drCode.Item(StringTable.StringTable.GetString(83910)) = DataConversion.ImeHelper.ToDoubleOrZero(drCode.Item(StringTable.StringTable.GetString(83946))) + 1
                End If
                ' Update writes back only this modified row, through the UPDATE command generated
                ' by the builder.
                rdaCode.Update(dtCode)
            End If

            AccumulateCodeAmount = True
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.GetString(83982), MessageBoxIcon.Exclamation, False)
            AccumulateCodeAmount = False
        End Try
    End Function

    ''' <summary>
    ''' Returns one amount for a code, summed from the start of dtmDate's period up to dtmDate.
    ''' fUseISO and fDebit pick one of four columns from the first result row. It returns 0 when
    ''' there is no row or when anything fails; failures are logged first.
    ''' </summary>
    Private Function GetEndingVoucherWordBalance(ByVal strCode As String, ByVal dtmDate As Date, ByVal fUseISO As Boolean, ByVal fIncludeUnposted As Boolean, ByVal fDebit As Boolean) As Double
        Try
            Dim cmdBalance As OleDb.OleDbCommandBuilder
            Dim rdaBalance As OleDb.OleDbDataAdapter
            Dim dtBalance As DataTable
            Dim drBalance As DataRow
            Dim strWhere, strSql As String

            ' Both date bounds are formatted to text with a looked-up format string and spliced
            ' into the clause; only the code value is escaped.
            strWhere = StringTable.StringTable.GetString(84016) & Calendar.DateFormatter.GetPeriodStart(dtmDate).ToString(StringTable.StringTable.GetString(84058)) & StringTable.StringTable.GetString(84064) & dtmDate.ToString(StringTable.StringTable.GetString(84106)) & StringTable.StringTable.GetString(84112)
            strWhere = strWhere & StringTable.StringTable.GetString(84130) & Replace(strCode, "'", "''") & StringTable.StringTable.GetString(84156)
            If Not fIncludeUnposted Then
                strWhere = strWhere & StringTable.StringTable.GetString(84176)
            End If
            ' Like the clause in CalcShowResult, the last four characters are removed whatever
            ' fragment came last.
            strWhere = Text2.TextHelper.Left(strWhere, Len(strWhere) - 4)

            strSql = StringTable.StringTable.GetString(84240) & strWhere
            rdaBalance = New OleDb.OleDbDataAdapter(strSql, AppConfig.DatabaseModule.connstr)
            cmdBalance = New OleDb.OleDbCommandBuilder(rdaBalance)
            dtBalance = New DataTable
            rdaBalance.Fill(dtBalance)

            If dtBalance.Rows.Count > 0 Then
                drBalance = dtBalance.Rows(0)
                ' The four branches cover every combination of the two flags, so exactly one
                ' column is read.
                If fUseISO And fDebit Then
                    GetEndingVoucherWordBalance = DataConversion.ImeHelper.ToDoubleOrZero(drBalance.Item(StringTable.StringTable.GetString(84894)))
                ElseIf Not fUseISO And fDebit Then
                    GetEndingVoucherWordBalance = DataConversion.ImeHelper.ToDoubleOrZero(drBalance.Item(StringTable.StringTable.GetString(84924)))
                ElseIf fUseISO And Not fDebit Then
                    GetEndingVoucherWordBalance = DataConversion.ImeHelper.ToDoubleOrZero(drBalance.Item(StringTable.StringTable.GetString(84962)))
                ElseIf Not fUseISO And Not fDebit Then
                    GetEndingVoucherWordBalance = DataConversion.ImeHelper.ToDoubleOrZero(drBalance.Item(StringTable.StringTable.GetString(84994)))
                End If
            Else
                GetEndingVoucherWordBalance = 0
            End If
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.GetString(85034), MessageBoxIcon.Exclamation, False)
            GetEndingVoucherWordBalance = 0
        End Try
    End Function

    ''' <summary>
    ''' Restores the saved position, loads button icons from files beside the executable, applies
    ''' the interface language, then registers the form in the MDI parent's form list; FormClosing
    ''' removes it again.
    ''' </summary>
    Private Sub AccountBook_dailyReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '调用声明的函数
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        Application.DoEvents()

        '图片图标
        Try
            ' The icon loads share one Try, so if one file fails to load, the assignments after it
            ' are skipped and the buttons keep their earlier images.
            Me.btnFilter.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.GetString(85078))
            Me.btnRefresh.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.GetString(85134))
            Me.btnPrint.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.GetString(85192))
            Me.btnExport.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.GetString(85250))
        Catch

        End Try

        '载入界面语言
        ChangeInterfaceLanguage()

        '产生新的实例对象，放入全局变量中
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    ''' <summary>
    ''' Unregisters the form and saves the grid settings. The location is stored only in the Normal
    ''' window state, so a maximized or minimized size is never saved.
    ''' </summary>
    Private Sub frmAccountBook_dailyReport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '保存DateGridView的设置
        My.Forms.frmMDI.mFormList.Remove(Me)
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)

        If WindowState = FormWindowState.Normal Then
            Helpers.WorkspaceHelpers.SaveFormLocation(Me)
        End If
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        ' The dialog opens with the form's current settings, and is shown modally and disposed
        ' once it closes.
        Dim frmFilter As New frmAccountBook_dailyReport_filter(strDate, strCurrency, OnlyShowEndCode, CodeGrade, StartCode, EndCode, IncludeUnpostedVoucher)

        frmFilter.ShowDialog()
        frmFilter.Dispose()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(85318))
        ' Replays the stored settings. CalcShowResult assigns the same values back to the fields
        ' and calls HideWaiting itself before this one.
        CalcShowResult(strDate, strCurrency, OnlyShowEndCode, CodeGrade, StartCode, EndCode, IncludeUnpostedVoucher)
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub dgvDataList_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        ' With a handler attached, the grid does not show its default error dialog for cell data
        ' errors.
        e.Cancel = True
    End Sub

    Private Sub dgvDataList_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.RowEnter
        Try
            ' Shows the balance dialog for the entered row's code. A value that cannot be read or
            ' converted is ignored, along with any error from the dialog.
            Tracking.DatabaseHelper.ShowBalanceDialog(CStr(dgvDataList.Rows(e.RowIndex).Cells(StringTable.StringTable.GetString(85342)).Value))
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Selects every row whose code matches the clicked row's code. A header click gives RowIndex
    ''' -1, which throws at Rows(-1) and is caught.
    ''' </summary>
    Private Sub dgvDataList_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellClick
        Dim strCode As String
        Try
            strCode = CStr(dgvDataList.Rows(e.RowIndex).Cells(StringTable.StringTable.GetString(85774)).Value)

            For Each dgvRow As DataGridViewRow In dgvDataList.Rows
                ' The late-bound comparison follows Option Compare Text, so codes that differ only
                ' in case count as equal.
                If strCode = dgvRow.Cells(StringTable.StringTable.GetString(85814)).Value Then
                    dgvRow.Selected = True
                Else
                    dgvRow.Selected = False
                End If
            Next
        Catch

        End Try
    End Sub

    '新加的右键菜单
    Private Sub CreateContextMenu(ByVal strFormName As String, ByVal strDataGridViewName As String)
        Try
            Dim intItemCount As Short

            ' The upper bound is fixed when the loop starts, and index 0 is removed each time, so
            ' all items are cleared; removing at intItemCount would skip every second item.
            For intItemCount = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            ' The menu rows are picked from the shared item table by form name and grid name,
            ' which are spliced into the Select filter text.
            Dim drAry() As DataRow = Helpers.WorkspaceHelpers.LoadedItemTable.Select(StringTable.StringTable.GetString(85382) & strFormName _
                                                          & StringTable.StringTable.GetString(85412) & strDataGridViewName & StringTable.StringTable.GetString(85460))

            For intItemCount = 0 To drAry.Length - 1

                Dim mnuItem As New ToolStripMenuItem
                mnuItem.Name = CStr(drAry(intItemCount).Item(StringTable.StringTable.GetString(85518)))
                ' The menu items act as check boxes, and their state starts from the stored flag
                ' in each item row.
                mnuItem.CheckOnClick = True
                mnuItem.Checked = CBool(drAry(intItemCount).Item(StringTable.StringTable.GetString(85548)))

                ' ReportType decides which text column labels the item; any value other than the
                ' two looked-up strings uses the third column.
                Select Case Helpers.WorkspaceHelpers.ReportType
                    Case StringTable.StringTable.GetString(85568)
                        mnuItem.Text = CStr(drAry(intItemCount).Item(StringTable.StringTable.GetString(85586)))
                    Case StringTable.StringTable.GetString(85622)
                        mnuItem.Text = CStr(drAry(intItemCount).Item(StringTable.StringTable.GetString(85648)))
                    Case Else
                        mnuItem.Text = CStr(drAry(intItemCount).Item(StringTable.StringTable.GetString(85684)))
                End Select

                ' Tag holds the key that ToolStripMenuItem_CheckedChanged uses to find this item's
                ' row again.
                mnuItem.Tag = drAry(intItemCount).Item(StringTable.StringTable.GetString(85720))

                ' The handler is attached to the fresh items each time the menu is rebuilt; the
                ' old items were removed above.
                AddHandler mnuItem.CheckedChanged, AddressOf ToolStripMenuItem_CheckedChanged

                ContextMenuDGV.Items.Add(mnuItem)
            Next

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Stores the new check state in the item row whose key equals the menu item's Tag, saves it
    ''' through ItemAdapter, and shows or hides the grid column named like the menu item. If no row
    ''' matches, drAry(0) throws, and the error is logged.
    ''' </summary>
    Private Sub ToolStripMenuItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            Dim mnuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Dim drAry() As DataRow = Helpers.WorkspaceHelpers.LoadedItemTable.Select(StringTable.StringTable.GetString(85736) & mnuItem.Tag)

            drAry(0).Item(StringTable.StringTable.GetString(85754)) = mnuItem.Checked
            Helpers.WorkspaceHelpers.ItemAdapter.Update(Helpers.WorkspaceHelpers.LoadedItemTable)
            drAry(0).AcceptChanges()

            ' dgvIsNothing is set by the header right-click before the menu opens, so it names the
            ' grid that produced this menu.
            dgvIsNothing.Columns(mnuItem.Name).Visible = mnuItem.Checked
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".ToolStripMenuItem_CheckedChanged", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    ''' <summary>
    ''' On a right-click of a column header, remembers the grid, rebuilds the column menu for it and
    ''' opens the menu near the mouse.
    ''' </summary>
    Private Sub dgvDataList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            dgvIsNothing = CType(sender, DataGridView)

            ' e.Location is relative to the header cell, so the column's left edge is added to
            ' turn it into grid coordinates; the extra 2 pixels offset the menu from the pointer.
            Dim leftPositon As Long = dgvIsNothing.GetColumnDisplayRectangle(e.ColumnIndex, True).Left

            CreateContextMenu(Me.Name, dgvIsNothing.Name)
            ContextMenuDGV.Show(dgvIsNothing, leftPositon + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    Private Sub frmAccountBook_dailyReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help file. F2 switches the report type through
        ' ToggleReportTypeAndCloseForms.
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Public so other code can reapply the language; Load calls it once. Button captions are
    ''' looked up by form name and button name, and any failure leaves the current captions.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)

            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)

            btnFilter.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnFilter.Name)
            btnRefresh.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnRefresh.Name)
            btnPrint.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnPrint.Name)
            btnExport.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnExport.Name)

        Catch

        End Try
    End Sub

    Private Sub dgvDataList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvDataList.CellFormatting
        Try
            ' Cells in this one named column are shown as year, a separator, then the month
            ' formatted with a looked-up pattern; a value CDate cannot parse raises an error that
            ' is ignored, so the value displays unchanged.
            If dgvDataList.Columns(e.ColumnIndex).Name = StringTable.StringTable.GetString(85854) Then
                Dim DateValue As String = Year(CDate(e.Value)) & StringTable.StringTable.GetString(85894) & Format(Month(CDate(e.Value)), StringTable.StringTable.GetString(85900))
                e.Value = DateValue
            End If
        Catch

        End Try
    End Sub

    Private Sub dgvDataList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        ' All cell painting goes through PaintGridHeader.
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub dgvDataList_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList.Scroll
        ' Forces a full repaint after scrolling, so cells drawn by PaintGridHeader are redrawn at
        ' their new positions.
        Refresh()
    End Sub

    Private Sub frmAccountBook_dailyReport_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' Same full repaint after the user finishes resizing the form.
        Refresh()
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' The export title joins the form caption, looked-up text and the report date; the last
        ' argument passes 1.
        Helpers.WorkspaceHelpers.ExportGridToExcel(dgvDataList, Text & StringTable.StringTable.GetString(85908) & strDate & StringTable.StringTable.GetString(85916), 1)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Prints only when the grid has rows; the preview opens as an MDI child and receives a
        ' heading built from the period and currency labels and boxes.
        Try
            '是否存在打印数据
            If dgvDataList.RowCount = 0 Then Exit Sub

            '创建打印对象    
            Dim fReport As New frmFRReport_preview
            fReport.MdiParent = My.Forms.frmMDI
            fReport.Show()

            '放在 Mdi 窗体打印，有边缘；放在 Sdi 窗体打印，无边缘，并要注释上两行代码
            fReport.ShowReport(StringTable.StringTable.GetString(85922), labelPeriod.Text & StringTable.StringTable.GetString(85938) & txtPeriod.Text & StringTable.StringTable.GetString(85944) & labelCurrency.Text & StringTable.StringTable.GetString(85952) & txtCurrency.Text, AppData2.DatabaseService.GetLoadedValue(), "")

        Catch ex As Exception
            ' Error 53 is the Visual Basic file-not-found error and gets its own message box; any
            ' other error is logged.
            If Err.Number = 53 Then
                MessageBox.Show(StringTable.StringTable.GetString(85958), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Logging.AuditLog.WriteAuditEntry(Err.Number, StringTable.StringTable.GetString(86002) & Err.Description, Me.Name & StringTable.StringTable.GetString(86030), MessageBoxIcon.Error, False)
            End If
        End Try
    End Sub
End Class
