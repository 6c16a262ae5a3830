' Builds a quantity-and-amount subsidiary ledger for a date range and a code range. First it
' empties the voucher and subject work tables and writes one subject row for each selected code.
' For each code it then writes an opening row, one row per voucher entry with running balances,
' and a total row at the end of each listed month, passing each total row to AppendSummaryRow. A
' last pass over voucher blanks zero flows, sets the balance direction text, shows negative
' balances as positive and derives unit prices. Finally the code list grid is bound to subject,
' and the detail grid is bound to voucher through _bindingSource.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class frmAccountBook_qtySubsidiaryLedger
    Inherits System.Windows.Forms.Form

    Public Sub CalcShowResult(ByVal strStartDate As String, ByVal strEndDate As String _
            , ByVal strStartCode As String, ByVal strEndCode As String, ByVal fIncludeUnpostData As Boolean)

        ' Any error in this block is ignored, and the calculation continues with whatever the
        ' fields hold. Note the fields take swapped roles: _startAccount/_endAccount hold dates,
        ' _startDate/_endDate hold codes.
        Try
            ' Grid styling and the progress log line run before any data is read. DoEvents lets
            ' the form repaint before the long run that follows.
            Helpers.WorkspaceHelpers.StyleGridDefault(dgvCodeList)
            Helpers.WorkspaceHelpers.StyleGridDefault(dgvDataList)
            Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(283, "正在从数据库中提取数据，请稍后……", ""))
            Application.DoEvents()
            _startAccount = strStartDate
            _endAccount = strEndDate
            _startDate = strStartCode
            _endDate = strEndCode
            ' When this flag is False, only entries with state '2' are selected for each code (see
            ' the filter built further down).
            _flagState = fIncludeUnpostData

            txtPeriod.Text = _startAccount & " 至 " & _endAccount

        Catch
        End Try

        ' _textStateFive labels the opening row and _textStateSix labels each month total. Eight,
        ' Nine and Ten label a positive, a negative and a zero balance.
        _textStateFive = Logging.AuditLog.FormatRecordText(181, "", "")
        _textStateSix = Logging.AuditLog.FormatRecordText(182, "", "")
        _currencyName = Logging.AuditLog.FormatRecordText(183, "", "")
        _textStateEight = Logging.AuditLog.FormatRecordText(184, "", "")
        _textStateNine = Logging.AuditLog.FormatRecordText(185, "", "")
        _textStateTen = Logging.AuditLog.FormatRecordText(186, "", "")
        Helpers.WorkspaceHelpers.ShowWaiting("")
        ' Both work tables are emptied, so each run starts from empty tables. The "DELETE *" form
        ' is Access/Jet SQL.
        FinanceCommands.SqlExecutor.SqlAction("DELETE * FROM [voucher]", AppConfig.DatabaseModule.OpenUseConn())
        FinanceCommands.SqlExecutor.SqlAction("DELETE * FROM [subject]", AppConfig.DatabaseModule.OpenUseConn())

        '---------------------------------------------------
        '计算科目汇总，计算过程如下：
        '   1、从voucher表中提取指定的科目的信息（合计行）
        '   2、计算“期初数”
        '   3、从voucher表中提取指定的科目的凭证分录，按日期、凭证号、分录顺序号升序排序
        '---------------------------------------------------
        Dim ccd As Long '计数器
        Dim ca As OleDb.OleDbCommandBuilder
        Dim lDataAdapter1, lDataAdapter5, lDataAdapter6 As OleDbDataAdapter

        Dim dblDebitAmount As Double '借方金额
        Dim dblCreditAmount As Double '贷方金额
        Dim dblBalanceAmount As Double '余）额
        Dim dblDebitQty As Double '借方数量
        Dim dblCreditQty As Double '贷方数量
        Dim dblBalanceQty As Double '余）额

        Dim lDataTable, lDataTable5, lDataTable6 As DataTable
        Dim ladtBeginDate() As Date
        Dim ladtEndDate() As Date
        Dim lfChangeHuabun As Boolean
        Dim lnMaxRowNum As Long

        Dim lDataRow, lDataRow2, lDataRow5 As DataRow
        Dim lstrRelatedSQL As String, lstrSQL As String
        Dim i As Long

        '1、读取月份列表，其后，循环取出任一月份出现的任一科目
        '----------------------------------------------------
        lstrSQL = "SELECT DISTINCT DateSerial(year([date]), month([date]), 1) as [begin_date], DateSerial(year([date]), month([date]) + 1, 0) as [end_date] FROM voucher WHERE ([date] >= #" & Format(CDate(_startAccount), "yyyy-MM-dd") & "# AND [date] <= #" & Format(CDate(_endAccount), "yyyy-MM-dd") & "#)"
        ' Reads one row per distinct month that has a voucher date in the period. begin_date is
        ' day 1 of that month; end_date is day 0 of the next month, which is the last day of this
        ' one. For example, the 15th of a leap-year February gives the 1st and the 29th.
        lDataAdapter1 = New OleDbDataAdapter(lstrSQL, AppConfig.DatabaseModule.OpenUseConn())
        lDataTable = New DataTable()
        lDataAdapter1.Fill(lDataTable)
        lnMaxRowNum = lDataTable.Rows.Count '出现在凭证中的月份的数量
        ' ReDim with n gives indexes 0 to n; the loop below fills only 0 to n-1.
        ReDim ladtBeginDate(lnMaxRowNum)
        ReDim ladtEndDate(lnMaxRowNum)

        '2、取每个月份开始日期和结束日期
        '------------------------------
        For i = 0 To lnMaxRowNum - 1
            ladtBeginDate(i) = lDataTable.Rows(i).Item("begin_date")
            ladtEndDate(i) = lDataTable.Rows(i).Item("end_date")
        Next
        Helpers.WorkspaceHelpers.ShowWaiting("")

        'Start "科目汇总表"中的"期初数"行和本期合计======================================================================
        lstrRelatedSQL = ""
        ' Each empty bound leaves that side of the code range open, and both given bounds are
        ' inclusive. Every branch drops codes whose last character, after trailing blanks are
        ' trimmed, is '_'. Doubling single quotes keeps a code containing a quote from breaking
        ' the SQL literal.
        If _startDate.Length > 0 And _endDate.Length > 0 Then
            lstrRelatedSQL &= " AND B.code >= '" & Replace(_startDate, "'", "''") & "' AND B.code <= '" & Replace(_endDate, "'", "''") & "'" _
                & " AND RIGHT(RTRIM(B.code),1)<>'_'"
        ElseIf _startDate.Length = 0 And _endDate.Length > 0 Then
            lstrRelatedSQL &= " AND B.code <= '" & Replace(_endDate, "'", "''") & "'" _
                & " AND RIGHT(RTRIM(B.code),1)<>'_'"
        ElseIf _startDate.Length > 0 And _endDate.Length = 0 Then
            lstrRelatedSQL &= " AND B.code >= '" & Replace(_startDate, "'", "''") & "'" _
                & " AND RIGHT(RTRIM(B.code),1)<>'_'"
        Else
            lstrRelatedSQL &= " AND RIGHT(RTRIM(B.code),1)<>'_'"
        End If

        ' This ")" closes the "(" that is prefixed below. Ordering by length before code puts
        ' shorter codes first.
        lstrRelatedSQL &= " ) ORDER BY length,code"
        ' RightText drops the first four characters, the leading " AND" of the first condition,
        ' which every branch above supplies.
        lstrRelatedSQL = " WHERE (" & Text2.TextHelper.Right(lstrRelatedSQL, Len(lstrRelatedSQL) - 4)

        ' Alias B matches the "B.code" conditions built above.
        lstrSQL = "SELECT code,[length],name,year,exp,measure FROM subject B" & lstrRelatedSQL

        lDataAdapter1 = New OleDbDataAdapter(lstrSQL, AppConfig.DatabaseModule.OpenUseConn())
        lDataTable = New DataTable()
        lDataAdapter1.Fill(lDataTable)

        lstrSQL = "SELECT * FROM [subject]"
        lDataAdapter5 = New OleDbDataAdapter(lstrSQL, AppConfig.DatabaseModule.OpenUseConn())
        ' The command builder supplies the INSERT command that Update needs, because the adapter
        ' itself has only a SELECT.
        ca = New OleDbCommandBuilder(lDataAdapter5)
        lDataTable5 = New DataTable
        lDataAdapter5.Fill(lDataTable5)

        ' Each selected code becomes a new subject row: con7 holds the code, con9 its lookup name,
        ' con8 its text value and con1 the period text.
        For Each lDataRow In lDataTable.Rows
            lDataRow2 = lDataTable5.NewRow
            lDataRow2.Item("con7") = lDataRow.Item("code")
            lDataRow2.Item("con9") = Tracking.DatabaseHelper.GetLookupName(lDataRow.Item("code"))
            lDataRow2.Item("con8") = Tracking.DatabaseHelper.GetTextValue(lDataRow.Item("code"))
            lDataRow2.Item("con1") = _startAccount & " 至 " & _endAccount

            lDataTable5.Rows.Add(lDataRow2)
        Next

        ' Writes the new subject rows, so the query below reads back exactly what was just
        ' inserted. That table later feeds the code list grid.
        lDataAdapter5.Update(lDataTable5)

        lstrSQL = "SELECT * FROM [subject]"

        lDataAdapter1 = New OleDbDataAdapter(lstrSQL, AppConfig.DatabaseModule.OpenUseConn())
        lDataTable = New DataTable()
        lDataAdapter1.Fill(lDataTable)

        For Each lDataRow In lDataTable.Rows
            Helpers.WorkspaceHelpers.ShowWaiting("开始" & lDataRow.Item("con7"))
            lstrSQL = "SELECT * FROM [voucher]"
            ' voucher is re-read for every code, so lDataTable5 also holds rows written for
            ' earlier codes. Update only sends the rows added for this code.
            lDataAdapter5 = New OleDbDataAdapter(lstrSQL, AppConfig.DatabaseModule.OpenUseConn())
            ca = New OleDbCommandBuilder(lDataAdapter5)
            lDataTable5 = New DataTable
            lDataAdapter5.Fill(lDataTable5)

            ' The opening row is dated at the period start and carries no flows. bala1 and bala3
            ' come from the two helpers; lfChangeHuabun is passed to GetOpeningBalance and later
            ' to AppendSummaryRow.
            lDataRow2 = lDataTable5.NewRow
            lDataRow2.Item("type") = lDataRow.Item("con7")
            lDataRow2.Item("date") = CDate(_startAccount)
            lDataRow2.Item("voucher_no") = System.DBNull.Value
            lDataRow2.Item("abstract") = _textStateFive
            lDataRow2.Item("deb5") = System.DBNull.Value
            lDataRow2.Item("deb1") = System.DBNull.Value
            lDataRow2.Item("cre5") = System.DBNull.Value
            lDataRow2.Item("cre1") = System.DBNull.Value
            lDataRow2.Item("bala3") = Tracking.DatabaseHelper.GetPeriodSum(lDataRow.Item("con7"), CDate(_startAccount))
            lDataRow2.Item("bala1") = Tracking.DatabaseHelper.GetOpeningBalance(lDataRow.Item("con7"), CDate(_startAccount), lfChangeHuabun)
            dblDebitAmount = 0 '累计(月)发生借方
            dblCreditAmount = 0 '累计(月)发生贷方
            ' Running balances start from the opening row, and the monthly sums start from zero.
            dblBalanceAmount = lDataRow2.Item("bala1")
            dblDebitQty = 0 '累计(月)发生借方
            dblCreditQty = 0 '累计(月)发生贷方
            dblBalanceQty = lDataRow2.Item("bala3")

            lDataTable5.Rows.Add(lDataRow2)

            '3、生成每个月的科目汇总
            lstrRelatedSQL = " AND ([date] >= #" & Format(CDate(_startAccount), "yyyy-MM-dd") & "# AND [date] <= #" & Format(CDate(_endAccount), "yyyy-MM-dd") & "#)"
            ' This filter goes in before the code condition, so every branch still begins with "
            ' AND", which the Right call below removes.
            If Not _flagState Then lstrRelatedSQL &= " AND state='2'"
            lstrRelatedSQL = lstrRelatedSQL & " AND (con7='" & Replace(lDataRow.Item("con7").ToString(), "'", "''") & "')"
            lstrRelatedSQL = " WHERE (" & Text2.TextHelper.Right(lstrRelatedSQL, Len(lstrRelatedSQL) - 4)
            lstrSQL = "SELECT * FROM voucher" & lstrRelatedSQL & ") ORDER BY bookmark,type,voucher_no,entry"

            lDataAdapter6 = New OleDbDataAdapter(lstrSQL, AppConfig.DatabaseModule.OpenUseConn())
            lDataTable6 = New DataTable()
            lDataAdapter6.Fill(lDataTable6)
            ' ccd indexes the month arrays. It is reset for each code so that every code gets a
            ' total row for each listed month.
            ccd = 0

            For Each lDataRow5 In lDataTable6.Rows
                ' Every listed month that ends before the entry's day is closed: a total row is
                ' written and the monthly sums are reset, while the running balances carry over.
                ' The list holds only months with entries, so a month without any is skipped. This
                ' requires entries in date order, so that ccd only moves forward.
                Do While ladtEndDate(ccd) < CDate(lDataRow5.Item("date")).Date
                    ' The total row holds the month's sums before they are reset. For example,
                    ' debits of 100 and 50 in a month give deb1 150, and the balance stays
                    ' whatever the last entry left.
                    lDataRow2 = lDataTable5.NewRow
                    lDataRow2.Item("type") = lDataRow.Item("con7")
                    lDataRow2.Item("date") = ladtEndDate(ccd)
                    lDataRow2.Item("voucher_no") = System.DBNull.Value
                    lDataRow2.Item("abstract") = _textStateSix
                    lDataRow2.Item("deb5") = dblDebitQty
                    lDataRow2.Item("deb1") = dblDebitAmount
                    lDataRow2.Item("cre5") = dblCreditQty
                    lDataRow2.Item("cre1") = dblCreditAmount
                    dblDebitAmount = 0
                    dblCreditAmount = 0
                    dblDebitQty = 0
                    dblCreditQty = 0
                    lDataRow2.Item("bala1") = dblBalanceAmount
                    lDataRow2.Item("bala3") = dblBalanceQty
                    lDataTable5.Rows.Add(lDataRow2)
                    ' Receives the total row just added, together with that month's first and last
                    ' day.
                    AppendSummaryRow(lDataTable5, lDataRow2, ladtBeginDate(ccd), ladtEndDate(ccd), lfChangeHuabun)
                    ccd += 1
                Loop

                ' Each entry is copied with its date, number, abstract and both amounts.
                lDataRow2 = lDataTable5.NewRow
                lDataRow2.Item("type") = lDataRow.Item("con7")
                lDataRow2.Item("date") = lDataRow5.Item("date")
                lDataRow2.Item("voucher_no") = lDataRow5.Item("voucher_no")
                lDataRow2.Item("abstract") = lDataRow5.Item("abstract")
                lDataRow2.Item("deb1") = lDataRow5.Item("deb1")
                lDataRow2.Item("cre1") = lDataRow5.Item("cre1")

                ' Only one quantity side is kept. A non-zero debit amount takes deb5, otherwise
                ' cre5 is taken. For example, deb1 0, cre1 200 and cre5 4 give cre5 4 and leave
                ' deb5 empty.
                If (DataConversion.ImeHelper.ToDoubleOrZero(lDataRow2.Item("deb1")) <> 0) Then
                    lDataRow2.Item("deb5") = DataConversion.ImeHelper.ToDoubleOrZero(lDataRow5.Item("deb5"))
                Else
                    lDataRow2.Item("cre5") = DataConversion.ImeHelper.ToDoubleOrZero(lDataRow5.Item("cre5"))
                End If

                dblDebitAmount += DataConversion.ImeHelper.ToDoubleOrZero(lDataRow2.Item("deb1"))
                dblCreditAmount += DataConversion.ImeHelper.ToDoubleOrZero(lDataRow2.Item("cre1"))
                ' Each balance becomes the previous balance plus debit minus credit, for both
                ' amount and quantity. For example, an opening 1000 with a debit of 200 gives
                ' 1200, and a later credit of 300 gives 900.
                dblBalanceAmount = dblBalanceAmount + DataConversion.ImeHelper.ToDoubleOrZero(lDataRow2.Item("deb1")) - DataConversion.ImeHelper.ToDoubleOrZero(lDataRow2.Item("cre1"))
                dblDebitQty += DataConversion.ImeHelper.ToDoubleOrZero(lDataRow2.Item("deb5"))
                dblCreditQty += DataConversion.ImeHelper.ToDoubleOrZero(lDataRow2.Item("cre5"))
                dblBalanceQty = dblBalanceQty + DataConversion.ImeHelper.ToDoubleOrZero(lDataRow2.Item("deb5")) - DataConversion.ImeHelper.ToDoubleOrZero(lDataRow2.Item("cre5"))
                lDataRow2.Item("bala1") = dblBalanceAmount
                lDataRow2.Item("bala3") = dblBalanceQty
                lDataTable5.Rows.Add(lDataRow2)

            Next

            ' Months from ccd onward still get total rows. The first of them carries the sums of
            ' the last month with entries; later ones carry zeros with the unchanged balance. A
            ' code with no entries gets a zero total for every month. Here AppendSummaryRow is
            ' passed True rather than lfChangeHuabun.
            For i = ccd To lnMaxRowNum - 1
                lDataRow2 = lDataTable5.NewRow
                lDataRow2.Item("type") = lDataRow.Item("con7")
                lDataRow2.Item("date") = ladtEndDate(i)
                lDataRow2.Item("voucher_no") = System.DBNull.Value
                lDataRow2.Item("abstract") = _textStateSix
                lDataRow2.Item("deb1") = dblDebitAmount
                lDataRow2.Item("cre1") = dblCreditAmount
                lDataRow2.Item("deb5") = dblDebitQty
                lDataRow2.Item("cre5") = dblCreditQty
                dblDebitAmount = 0
                dblCreditAmount = 0
                dblDebitQty = 0
                dblCreditQty = 0
                lDataRow2.Item("bala1") = dblBalanceAmount
                lDataRow2.Item("bala3") = dblBalanceQty
                lDataTable5.Rows.Add(lDataRow2)
                AppendSummaryRow(lDataTable5, lDataRow2, ladtBeginDate(i), ladtEndDate(i), True)
            Next

            '7、更新滚动数据(DataAdapter.Update(DataTable))
            lDataAdapter5.Update(lDataTable5)

        Next

        ' The final pass re-reads voucher, which now holds the rows of every code, and edits them
        ' in place.
        Helpers.WorkspaceHelpers.ShowWaiting("")
        lstrSQL = "SELECT * FROM [voucher]"
        lDataAdapter5 = New OleDbDataAdapter(lstrSQL, AppConfig.DatabaseModule.OpenUseConn())
        ca = New OleDbCommandBuilder(lDataAdapter5)
        lDataTable5 = New DataTable
        lDataAdapter5.Fill(lDataTable5)

        ccd = 0
        For Each lDataRow In lDataTable5.Rows

            ' Zero flows become nulls so that their cells show blank.
            lDataRow.Item("deb1") = DataConversion.ImeHelper.ZeroToDbNull(lDataRow.Item("deb1"))
            lDataRow.Item("cre1") = DataConversion.ImeHelper.ZeroToDbNull(lDataRow.Item("cre1"))
            lDataRow.Item("deb5") = DataConversion.ImeHelper.ZeroToDbNull(lDataRow.Item("deb5"))
            lDataRow.Item("cre5") = DataConversion.ImeHelper.ZeroToDbNull(lDataRow.Item("cre5"))

            ' A balance within ZERO_PRECISION of zero gets the zero direction and empty balances.
            ' A negative balance gets _textStateNine, and both balances are negated: bala1 -300
            ' and bala3 -6 become 300 and 6.
            If (lDataRow.Item("bala1") > AppConfig.DatabaseModule.ZERO_PRECISION) Then
                lDataRow.Item("dir5") = _textStateEight '计算余额，必须是余额不为0时有方向，余额为0时无方向
            ElseIf System.Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(lDataRow.Item("bala1"))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                lDataRow.Item("dir5") = _textStateTen
                lDataRow.Item("bala1") = System.DBNull.Value
                lDataRow.Item("bala3") = System.DBNull.Value
            ElseIf lDataRow.Item("bala1") < -AppConfig.DatabaseModule.ZERO_PRECISION Then
                lDataRow.Item("dir5") = _textStateNine
                lDataRow.Item("bala1") = 0 - lDataRow.Item("bala1")
                lDataRow.Item("bala3") = 0 - lDataRow.Item("bala3")
            End If

            ' Unit price is amount divided by quantity, computed only where the amount is
            ' non-zero. For example, deb1 500 and deb5 4 give 125. An error skips the remaining
            ' prices for that row only. The balance price uses the balances after the sign change
            ' above.
            Try
                '计算单价列=金额/数量
                If System.Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(lDataRow.Item("deb1"))) > AppConfig.DatabaseModule.ZERO_PRECISION Then
                    lDataRow.Item("work_timing") = lDataRow.Item("deb1") / lDataRow.Item("deb5")
                End If

                If System.Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(lDataRow.Item("cre1"))) > AppConfig.DatabaseModule.ZERO_PRECISION Then
                    lDataRow.Item("work_hour") = lDataRow.Item("cre1") / lDataRow.Item("cre5")
                End If

                If System.Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(lDataRow.Item("bala1"))) > AppConfig.DatabaseModule.ZERO_PRECISION Then
                    lDataRow.Item("con16") = lDataRow.Item("bala1") / lDataRow.Item("bala3")
                End If

            Catch
            End Try

            ccd += 1
            ' True only when ccd is a multiple of 2500, for example 5000 gives 2 = 2. So pending
            ' changes are written in batches of at most 2500 rows.
            If ccd / 2500 = (ccd \ 2500) Then
                Helpers.WorkspaceHelpers.ShowWaiting("强制刷新第 " & lDataRow.Item("type"))
                lDataAdapter5.Update(lDataTable5)
                lDataTable5.AcceptChanges()
            End If

        Next
        ' Sends the rows left after the last full batch.
        lDataAdapter5.Update(lDataTable5)
        lDataTable5.AcceptChanges()


        Try
            ' The code list shows the subject rows read back after insertion.
            dgvCodeList.DataSource = lDataTable

            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvCodeList)

            If dgvCodeList.Rows.Count > 0 Then
                _bindingSource.DataSource = lDataTable5
                _bindingSource.Sort = "[type],bookmark,state,direction1,date,voucher_no,entry" '1\2目的是为了保证本月合计和累计始终排在最后一行
                dgvDataList.DataSource = _bindingSource

                Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
                Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)

                ' Puts the current cell on the first code row and selects that row.
                dgvCodeList.CurrentCell = dgvCodeList.Rows(0).Cells("con7")
                dgvCodeList.CurrentRow.Selected = True

            Else
                ' With no codes, the detail grid is emptied instead of being bound.
                dgvDataList.Rows.Clear()
            End If

            Application.DoEvents()


        Catch
            ' Any error while binding or formatting the grids is logged with the form name and not
            ' rethrown.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "，显示数据", MessageBoxIcon.Exclamation, False)
        End Try


        ' Runs after the display block, whether or not it raised an error.
        Helpers.WorkspaceHelpers.HideWaiting()

    End Sub
End Class
