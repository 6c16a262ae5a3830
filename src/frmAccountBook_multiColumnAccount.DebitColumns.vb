Option Compare Text
Imports System.Data.OleDb

Partial Public Class frmAccountBook_multiColumnAccount
    Inherits Form

    ''' <summary>
    ''' Builds the ledger in _dataTable in the order rows are added. It adds an opening row, one row
    ''' per detail record, and period rows inserted between and after them. It then writes running
    ''' balances with direction labels, fills subtotal rows column by column, removes the CODE
    ''' column and binds the grid. Each pass reads the values that earlier passes left, so the
    ''' passes must keep this order.
    ''' </summary>
    Public Sub CalcShow_debit(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strStartCode As String, ByVal intCodeGrade As Integer, ByVal fIncludeUnpostData As Boolean, ByVal fIncludeYearSummary As Boolean)
        ' Failures in grid styling, header text or usage logging are swallowed, so the ledger is
        ' still built after them.
        Try
            Helpers.WorkspaceHelpers.StyleGridDefault(dgvDataList)
            ' Lets pending window messages be handled before the queries run.
            Application.DoEvents()

            ' Each later step reads these form fields, not the parameters. _filterAccountName and
            ' _codeText go through CDate below, outside any Try, so they must parse as dates or
            ' the method throws.
            _filterAccountName = strStartDate
            _codeText = strEndDate
            _accountFilter = strStartCode
            _bookId = intCodeGrade
            _includeZeroBalances = fIncludeUnpostData
            _includeSubAccounts = fIncludeYearSummary

            txtPeriod.Text = _filterAccountName & " - " & _codeText
            txtCode.Text = _accountFilter & " " & Tracking.DatabaseHelper.GetLookupName(_accountFilter)

            ' Usage is logged with the account filter as the record argument.
            Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(594, _accountFilter, StringTable.StringTable.GetString(123960)))
        Catch
        End Try
        Dim i As Long
        Dim j As Long
        Dim lngYearCount As Long
        Dim YearDataTable As DataTable
        Dim SDCommand As OleDbDataAdapter
        Dim rsLoad As DataTable
        Dim SD As OleDbDataAdapter
        Dim rs As DataTable
        Dim dbQuery As String
        Dim strCondition As String
        Dim drCurrentRow As DataRow
        Dim drTotalType As DataRow
        Dim dbl_PeriodEndAmount As Double
        Dim dbl_PeriodRun As Double
        Dim dDate() As Date
        Dim dShowDate() As Date
        Dim intBalanceDir As Integer
        Dim strDebitDir As String
        Dim strCreditDir As String
        Dim strBalanced As String
        ' Each label comes from FormatRecordText with a record number and two fallback texts. The
        ' opening row's remark uses strYearTotal, and period rows use strMonthTotal. The balance
        ' pass writes strDebitDir, strCreditDir or strBalanced into CODE.
        Dim strYearTotal As String = Logging.AuditLog.FormatRecordText(181, "本年累计", "Year to date")
        Dim strMonthTotal As String = Logging.AuditLog.FormatRecordText(182, "本月共计", "Month to date")
        Dim strMonthBalance As String = Logging.AuditLog.FormatRecordText(183, "本月平衡", "")
        strDebitDir = Logging.AuditLog.FormatRecordText(184, "+", "+")
        strCreditDir = Logging.AuditLog.FormatRecordText(185, "-", "-")
        strBalanced = Logging.AuditLog.FormatRecordText(186, "=", "=")
        If Tracking.DatabaseHelper.IsLookupEnabled(_accountFilter) Then
            intBalanceDir = 1
        Else
            intBalanceDir = -1
        End If
        ' If the column layout cannot be loaded, the method stops before any row is added, but the
        ' form fields and header text are already set.
        If LoadAccountColumns(_accountFilter) = False Then Exit Sub
        ' OleDb binds "?" by position: the first value is the start date and the second is the end
        ' date. The distinct years come back sorted, so the slots filled below are in ascending
        ' order.
        dbQuery = "SELECT DISTINCT TELLAVEX_ACCOUNT_YEAR FROM WD_VOUCHER_LIST WHERE TELLAVEX_ACCOUNT_DATE BETWEEN ? AND ? " & _
          " ORDER BY TELLAVEX_ACCOUNT_YEAR"
        SDCommand = New OleDbDataAdapter(dbQuery, AppConfig.DatabaseModule.OpenUseConn())
        SDCommand.SelectCommand.Parameters.Add("@StartDate", OleDbType.Date).Value = CDate(_filterAccountName)
        SDCommand.SelectCommand.Parameters.Add("@EndDate", OleDbType.Date).Value = CDate(_codeText)
        YearDataTable = New DataTable
        SDCommand.Fill(YearDataTable)
        ' VB array bounds are inclusive, so 3 years give slots 0 to 3. The extra last slot keeps
        ' the default Date.
        lngYearCount = YearDataTable.Rows.Count
        ReDim dDate(lngYearCount)
        ReDim dShowDate(lngYearCount)
        For i = 0 To lngYearCount - 1
            ' Both arrays get the same value per slot. EnsureOpeningRow receives one as the start
            ' and the other as the end of that slot.
            dDate(i) = CDate(YearDataTable.Rows(i).Item("TELLAVEX_ACCOUNT_YEAR"))
            dShowDate(i) = CDate(YearDataTable.Rows(i).Item("TELLAVEX_ACCOUNT_YEAR"))
        Next
        ' rsLoad is the same object as _dataTable, so every row added through it is in the table
        ' the grid is bound to.
        rsLoad = _dataTable
        drTotalType = rsLoad.NewRow
        drTotalType("CODE") = StringTable.StringTable.GetString(124296)
        drTotalType("DATE") = CDate(_filterAccountName)
        drTotalType("VOUCHER_NO") = DBNull.Value
        drTotalType("ABSTRACT") = strYearTotal
        For i = 1 To _columnCount
            ' Each column's opening balance is split by sign. A positive amount goes to DEBIT_ and
            ' DEBIT_TOTAL. Zero or negative goes to CREDIT_ as a magnitude. Example: columns at
            ' 100 and -40 give DEBIT_TOTAL 100 and CREDIT_TOTAL 40.
            dbl_PeriodEndAmount = Tracking.DatabaseHelper.GetOpeningBalance(_columnNames(i), CDate(_filterAccountName), True)
            If dbl_PeriodEndAmount > 0 Then
                drTotalType("DEBIT_" & _columnNames(i)) = dbl_PeriodEndAmount
                drTotalType("DEBIT_TOTAL") = DataConversion.ImeHelper.ToDoubleOrZero(drTotalType("DEBIT_TOTAL")) + dbl_PeriodEndAmount
            Else
                drTotalType("CREDIT_" & _columnNames(i)) = dbl_PeriodEndAmount * -1
                drTotalType("CREDIT_TOTAL") = DataConversion.ImeHelper.ToDoubleOrZero(drTotalType("CREDIT_TOTAL")) + dbl_PeriodEndAmount * -1
            End If
        Next
        rsLoad.Rows.Add(drTotalType)
        rsLoad.AcceptChanges()
        ' The detail query is assembled in pieces. An extra condition from the string table is
        ' added only when _includeZeroBalances is False. The query is then wrapped in string-table
        ' prefix and suffix texts.
        strCondition = "select * from [wd_monthReport] where [tellavex_Account_Year]Between ? And ?"
        If _includeZeroBalances = False Then
            strCondition = strCondition & StringTable.StringTable.GetString(124668)
        End If
        strCondition = strCondition & " and tellavex_Account_Code=? and "
        ' Dropping the last four characters removes the trailing "and " so the condition ends
        ' after the code placeholder.
        strCondition = StringTable.StringTable.GetString(124834) & Text2.TextHelper.Left(strCondition, Len(strCondition) - 4)
        dbQuery = StringTable.StringTable.GetString(124850) & strCondition & StringTable.StringTable.GetString(125568)
        SD = New OleDbDataAdapter(dbQuery, AppConfig.DatabaseModule.OpenUseConn())
        ' The values must be added in placeholder order: start, end, code. Here the dates are
        ' passed as strings, unlike the typed Date parameters of the year query.
        SD.SelectCommand.Parameters.AddWithValue("@StartDate", _filterAccountName)
        SD.SelectCommand.Parameters.AddWithValue("@EndDate", _codeText)
        SD.SelectCommand.Parameters.AddWithValue("@Code", _accountFilter)
        rs = New DataTable
        SD.Fill(rs)
        ' i indexes dDate and dShowDate and advances only when a period row is added, so it tracks
        ' how many slots have been closed.
        i = 0
        For Each drCurrentRow In rs.Rows
            ' Before each detail row, one period row is added for each month MonthsBetween reports
            ' up to slot i. Each such row moves i on by one. A result of 0 or less adds none.
            ' Example: a result of 2 adds rows dated dShowDate(i) and dShowDate(i+1), and then i
            ' is 2 higher.
            For j = 1 To Calendar.DateFormatter.MonthsBetween(CDate(drCurrentRow.Item("TELLAVEX_ACCOUNT_YEAR")), dShowDate(i))
                drTotalType = rsLoad.NewRow
                drTotalType("CODE") = StringTable.StringTable.GetString(125716)
                drTotalType("DATE") = dShowDate(i)
                drTotalType("VOUCHER_NO") = DBNull.Value
                drTotalType("ABSTRACT") = strMonthTotal
                rsLoad.Rows.Add(drTotalType)
                ' Extra rows for the slot are added only when _includeSubAccounts is True.
                If _includeSubAccounts = True Then EnsureOpeningRow(rsLoad, dDate(i), dShowDate(i))
                i = i + 1
            Next
            drTotalType = rsLoad.NewRow
            drTotalType("CODE") = drCurrentRow.Item("TELLAVEX_ACCOUNT_YEAR")
            drTotalType("DATE") = drCurrentRow.Item("TELLAVEX_ACCOUNT_DATE")
            drTotalType("VOUCHER_NO") = drCurrentRow.Item("TELLAVEX_Voucher_Code")
            drTotalType("ABSTRACT") = drCurrentRow.Item("TELLAVEX_DESCRIPTION")
            ' A nonzero debit wins over the credit. The amount goes both to the column
            ' FindMatchingColumn picks and to the matching total. A record with both amounts zero
            ' adds a row with no amounts.
            If DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("TELLAVEX_VOUCHER_DEBIT")) <> 0 Then
                drTotalType("DEBIT_" & FindMatchingColumn(CStr(drCurrentRow.Item("TELLAVEX_Account_Code")))) = DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("TELLAVEX_VOUCHER_DEBIT"))
                drTotalType("DEBIT_TOTAL") = DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("TELLAVEX_VOUCHER_DEBIT"))
            ElseIf DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("TELLAVEX_VOUCHER_CREDIT")) <> 0 Then
                drTotalType("CREDIT_" & FindMatchingColumn(CStr(drCurrentRow.Item("TELLAVEX_Account_Code")))) = DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("TELLAVEX_VOUCHER_CREDIT"))
                drTotalType("CREDIT_TOTAL") = DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("TELLAVEX_VOUCHER_CREDIT"))
            End If
            rsLoad.Rows.Add(drTotalType)
        Next
        rsLoad.AcceptChanges()

        ' Slots that no detail row reached are closed with period rows here. If the detail loop
        ' already closed every slot, this loop does not run.
        For j = i To lngYearCount - 1
            drTotalType = rsLoad.NewRow
            drTotalType("CODE") = StringTable.StringTable.GetString(126292)
            drTotalType("DATE") = dShowDate(j)
            drTotalType("VOUCHER_NO") = DBNull.Value
            drTotalType("ABSTRACT") = strMonthTotal
            rsLoad.Rows.Add(drTotalType)
            If _includeSubAccounts = True Then EnsureOpeningRow(rsLoad, dDate(j), dShowDate(j))
        Next
        rsLoad.AcceptChanges()
        ' Rows whose CODE matches neither of the two string-table values add DEBIT_TOTAL minus
        ' CREDIT_TOTAL to the running sum. The magnitude of the sum then overwrites one total cell
        ' and a direction label overwrites CODE. Example: debit 100 then credit 150 gives 100 and
        ' then -50, so the second row gets strCreditDir and CREDIT_TOTAL 50. A positive or zero
        ' result leaves CREDIT_TOTAL as it was.
        dbl_PeriodEndAmount = 0
        dbl_PeriodRun = 0
        For Each drCurrentRow In rsLoad.Rows
            If drCurrentRow.Item("CODE") <> StringTable.StringTable.GetString(126398) AndAlso drCurrentRow.Item("CODE") <> StringTable.StringTable.GetString(126436) Then
                dbl_PeriodRun = dbl_PeriodRun + DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("DEBIT_TOTAL")) - DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("CREDIT_TOTAL"))
                dbl_PeriodEndAmount = dbl_PeriodRun
                If dbl_PeriodEndAmount > AppConfig.DatabaseModule.ZERO_PRECISION Then
                    drCurrentRow.Item("CODE") = strDebitDir
                    drCurrentRow.Item("DEBIT_TOTAL") = Math.Round(dbl_PeriodEndAmount, 2)
                ElseIf Math.Abs(dbl_PeriodEndAmount) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                    drCurrentRow.Item("CODE") = strBalanced
                    drCurrentRow.Item("DEBIT_TOTAL") = DBNull.Value
                ElseIf dbl_PeriodEndAmount < -AppConfig.DatabaseModule.ZERO_PRECISION Then
                    drCurrentRow.Item("CODE") = strCreditDir
                    drCurrentRow.Item("CREDIT_TOTAL") = -Math.Round(dbl_PeriodEndAmount, 2)
                End If
            ElseIf drCurrentRow.Item("CODE") = StringTable.StringTable.GetString(126694) Then
                If dbl_PeriodEndAmount > AppConfig.DatabaseModule.ZERO_PRECISION Then
                    drCurrentRow.Item("CODE") = strDebitDir
                    drCurrentRow.Item("DEBIT_TOTAL") = Math.Round(dbl_PeriodEndAmount, 2)
                ElseIf Math.Abs(dbl_PeriodEndAmount) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                    drCurrentRow.Item("CODE") = strBalanced
                    drCurrentRow.Item("DEBIT_TOTAL") = DBNull.Value
                ElseIf dbl_PeriodEndAmount < -AppConfig.DatabaseModule.ZERO_PRECISION Then
                    drCurrentRow.Item("CODE") = strCreditDir
                    drCurrentRow.Item("CREDIT_TOTAL") = -Math.Round(dbl_PeriodEndAmount, 2)
                End If
            ElseIf drCurrentRow.Item("CODE") = StringTable.StringTable.GetString(126882) Then
                If dbl_PeriodEndAmount > AppConfig.DatabaseModule.ZERO_PRECISION Then
                    drCurrentRow.Item("CODE") = strDebitDir
                    drCurrentRow.Item("DEBIT_TOTAL") = Math.Round(dbl_PeriodEndAmount, 2)
                ElseIf Math.Abs(dbl_PeriodEndAmount) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                    drCurrentRow.Item("CODE") = strBalanced
                    drCurrentRow.Item("DEBIT_TOTAL") = DBNull.Value
                ElseIf dbl_PeriodEndAmount < -AppConfig.DatabaseModule.ZERO_PRECISION Then
                    drCurrentRow.Item("CODE") = strCreditDir
                    drCurrentRow.Item("CREDIT_TOTAL") = -Math.Round(dbl_PeriodEndAmount, 2)
                End If
                For i = 1 To _columnCount
                    drCurrentRow.Item("YEAR_TOTAL") = DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("DEBIT_" & _columnNames(i))) + DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item(StringTable.StringTable.GetString(127094)))
                    drCurrentRow.Item("YEAR_RUNNING") = DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("DEBIT_" & _columnNames(i))) + DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item(StringTable.StringTable.GetString(127182)))
                Next
                ' The totals are kept in the OLD_ columns, with zero turned into an empty cell.
                drCurrentRow.Item("OLD_DEBIT_TOTAL") = DataConversion.ImeHelper.ZeroToDbNull(drCurrentRow.Item("DEBIT_TOTAL"))
                drCurrentRow.Item("OLD_CREDIT_TOTAL") = DataConversion.ImeHelper.ZeroToDbNull(drCurrentRow.Item("CREDIT_TOTAL"))
            End If
        Next
        rsLoad.AcceptChanges()
        ' Per-column debit subtotals. Every later pass tests CODE, so it sees the direction labels
        ' the balance pass wrote, not the codes the rows were built with. A row matching the first
        ' value gets the sum of the rows above it since the previous such row, and the sum
        ' restarts. A row matching the second value is skipped. A row matching the third is only
        ' rounded or emptied. All other rows add to the sum before rounding. The sum uses
        ' unrounded values: 1.004 and 2.004 show as 1.00 and 2.00, but the subtotal is 3.01.
        For i = 1 To _columnCount
            dbl_PeriodEndAmount = 0
            For Each drCurrentRow In rsLoad.Rows
                If drCurrentRow.Item("CODE") = StringTable.StringTable.GetString(127390) Then
                    If Math.Abs(dbl_PeriodEndAmount) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                        drCurrentRow.Item("DEBIT_" & _columnNames(i)) = DBNull.Value
                    Else
                        drCurrentRow.Item("DEBIT_" & _columnNames(i)) = Math.Round(dbl_PeriodEndAmount, 2)
                    End If
                    dbl_PeriodEndAmount = 0
                ElseIf drCurrentRow.Item("CODE") <> StringTable.StringTable.GetString(127456) Then
                    If drCurrentRow.Item("CODE") = StringTable.StringTable.GetString(127490) Then
                        If Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("DEBIT_" & _columnNames(i)))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                            drCurrentRow.Item("DEBIT_" & _columnNames(i)) = DBNull.Value
                        Else
                            drCurrentRow.Item("DEBIT_" & _columnNames(i)) = Math.Round(drCurrentRow.Item("DEBIT_" & _columnNames(i)), 2)
                        End If
                    Else
                        dbl_PeriodEndAmount = dbl_PeriodEndAmount + DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("DEBIT_" & _columnNames(i)))
                        If Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("DEBIT_" & _columnNames(i)))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                            drCurrentRow.Item("DEBIT_" & _columnNames(i)) = DBNull.Value
                        Else
                            drCurrentRow.Item("DEBIT_" & _columnNames(i)) = Math.Round(drCurrentRow.Item("DEBIT_" & _columnNames(i)), 2)
                        End If
                    End If
                End If
            Next
        Next

        rsLoad.AcceptChanges()

        ' Same subtotal rule as the debit pass, applied to each CREDIT_ column.
        For i = 1 To _columnCount
            dbl_PeriodEndAmount = 0
            For Each drCurrentRow In rsLoad.Rows
                If drCurrentRow.Item("CODE") = StringTable.StringTable.GetString(127684) Then
                    If Math.Abs(dbl_PeriodEndAmount) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                        drCurrentRow.Item("CREDIT_" & _columnNames(i)) = DBNull.Value
                    Else
                        drCurrentRow.Item("CREDIT_" & _columnNames(i)) = Math.Round(dbl_PeriodEndAmount, 2)
                    End If
                    dbl_PeriodEndAmount = 0
                ElseIf drCurrentRow.Item("CODE") <> StringTable.StringTable.GetString(127750) Then
                    If drCurrentRow.Item("CODE") = StringTable.StringTable.GetString(127784) Then
                        If Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("CREDIT_" & _columnNames(i)))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                            drCurrentRow.Item("CREDIT_" & _columnNames(i)) = DBNull.Value
                        Else
                            drCurrentRow.Item("CREDIT_" & _columnNames(i)) = Math.Round(drCurrentRow.Item("CREDIT_" & _columnNames(i)), 2)
                        End If
                    Else
                        dbl_PeriodEndAmount = dbl_PeriodEndAmount + DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("CREDIT_" & _columnNames(i)))
                        If Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("CREDIT_" & _columnNames(i)))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                            drCurrentRow.Item("CREDIT_" & _columnNames(i)) = DBNull.Value
                        Else
                            drCurrentRow.Item("CREDIT_" & _columnNames(i)) = Math.Round(drCurrentRow.Item("CREDIT_" & _columnNames(i)), 2)
                        End If
                    End If
                End If
            Next
        Next

        rsLoad.AcceptChanges()
        ' Same rule for DEBIT_TOTAL. The values summed are those the balance pass left, which for
        ' most rows are the rounded running balances written there.
        dbl_PeriodEndAmount = 0
        For Each drCurrentRow In rsLoad.Rows
            If drCurrentRow.Item("CODE") = StringTable.StringTable.GetString(127978) Then
                If Math.Abs(dbl_PeriodEndAmount) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                    drCurrentRow.Item("DEBIT_TOTAL") = DBNull.Value
                Else
                    drCurrentRow.Item("DEBIT_TOTAL") = Math.Round(dbl_PeriodEndAmount, 2)
                End If
                dbl_PeriodEndAmount = 0
            ElseIf drCurrentRow.Item("CODE") <> StringTable.StringTable.GetString(128088) Then
                If drCurrentRow.Item("CODE") = StringTable.StringTable.GetString(128122) Then
                    If Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("DEBIT_TOTAL"))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                        drCurrentRow.Item("DEBIT_TOTAL") = DBNull.Value
                    Else
                        drCurrentRow.Item("DEBIT_TOTAL") = Math.Round(drCurrentRow.Item("DEBIT_TOTAL"), 2)
                    End If
                Else
                    dbl_PeriodEndAmount = dbl_PeriodEndAmount + DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("DEBIT_TOTAL"))
                    If Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("DEBIT_TOTAL"))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                        drCurrentRow.Item("DEBIT_TOTAL") = DBNull.Value
                    Else
                        drCurrentRow.Item("DEBIT_TOTAL") = Math.Round(drCurrentRow.Item("DEBIT_TOTAL"), 2)
                    End If
                End If
            End If
        Next
        rsLoad.AcceptChanges()
        ' Same rule for CREDIT_TOTAL, again over the values the balance pass left.
        dbl_PeriodEndAmount = 0
        For Each drCurrentRow In rsLoad.Rows
            If drCurrentRow.Item("CODE") = StringTable.StringTable.GetString(128514) Then
                If Math.Abs(dbl_PeriodEndAmount) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                    drCurrentRow.Item("CREDIT_TOTAL") = DBNull.Value
                Else
                    drCurrentRow.Item("CREDIT_TOTAL") = Math.Round(dbl_PeriodEndAmount, 2)
                End If
                dbl_PeriodEndAmount = 0
            ElseIf drCurrentRow.Item("CODE") <> StringTable.StringTable.GetString(128628) Then
                If drCurrentRow.Item("CODE") = StringTable.StringTable.GetString(128662) Then
                    If Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("CREDIT_TOTAL"))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                        drCurrentRow.Item("CREDIT_TOTAL") = DBNull.Value
                    Else
                        drCurrentRow.Item("CREDIT_TOTAL") = Math.Round(drCurrentRow.Item("CREDIT_TOTAL"), 2)
                    End If
                Else
                    dbl_PeriodEndAmount = dbl_PeriodEndAmount + DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("CREDIT_TOTAL"))
                    If Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(drCurrentRow.Item("CREDIT_TOTAL"))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                        drCurrentRow.Item("CREDIT_TOTAL") = DBNull.Value
                    Else
                        drCurrentRow.Item("CREDIT_TOTAL") = Math.Round(drCurrentRow.Item("CREDIT_TOTAL"), 2)
                    End If
                End If
            End If
        Next
        rsLoad.AcceptChanges()
        ' The loop walks backwards so removing a column does not shift the indexes still to be
        ' visited. Under Option Compare Text the test ignores case. A five-character prefix can
        ' equal "CODE" only when the name is exactly four letters long.
        For i = _dataTable.Columns.Count To 1 Step -1
            Dim dcColumn As DataColumn
            dcColumn = _dataTable.Columns(CInt(i - 1))
            If Text2.TextHelper.Left(dcColumn.ColumnName, 5) = "CODE" Then
                _dataTable.Columns.Remove(dcColumn)
            End If
        Next
        ' Binding or language errors are written to the audit log and not rethrown. No sort is
        ' set, so the view keeps the insertion order that the subtotal passes depended on.
        Try
            _bindingSource.DataSource = _dataTable
            _bindingSource.Sort = Nothing
            dgvDataList.DataSource = _bindingSource
            ChangeInterfaceLanguage()
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & " calc show debit error!", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
End Class
