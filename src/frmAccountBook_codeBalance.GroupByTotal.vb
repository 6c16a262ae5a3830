' Builds a balance-by-code report in acc_codebalance. It first copies opening debit and credit
' from usr_beginbalance and appends one row per transaction dated from the start date. It then
' adds each in-period row's begin and ending amounts into the first row with the same code, and
' rolls BEGINDEBIT forward by ending debit minus ending credit. Next it inserts group rows for
' code prefixes, one grade at a time up to _codeGrade, blanks near-zero amounts, numbers the rows
' through ord and appends a total row. Each stage writes to acc_codebalance before the next stage
' reads it again, so the order of the stages matters. Option Compare Text makes string tests here,
' such as BalanceType = "ALL", ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports AppConfig
Imports DataConversion
Imports FinanceCommands
Imports Helpers
Imports Logging
Imports Status
Imports Tracking

Partial Public Class frmAccountBook_codeBalance
    Inherits System.Windows.Forms.Form

#Region " Calc_GroupByTotal "

    ''' <summary>
    ''' Runs every stage on connections from DatabaseModule.OpenUseConn(). The period, currency
    ''' filter and grade it uses are read from StartDate, EndDate, BalanceType, _includeSubordinate
    ''' and _codeGrade. Each stage ends in its own Update, so the stages reach the database as
    ''' separate writes. The finished DataTable goes to gDTLUsrCodeBalance and to dgvDataList.
    ''' </summary>
    Sub Calc_GroupByTotal(ByVal strStartDate As String, _
                ByVal strEndDate As String, ByVal strCurrency As String, _
                ByVal intCodeGrade As Integer, ByVal fIncludeUnpostData As Boolean)
        ' Screen setup has its own Try with an empty Catch. A failure in grid styling, usage
        ' logging or the header boxes is ignored, and the calculation below still runs.
        Try
            WorkspaceHelpers.StyleGridDefault(dgvDataList)

            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(280, "PROCESSING", "Processing..."))
            ' Processes pending window messages so the form can repaint before the database work
            ' below holds the UI thread.
            Application.DoEvents()

            Me.txtPeriod.Text = StartDate & " - " & EndDate
            ' Because of Option Compare Text, "all" or "All" also matches here and shows the
            ' localized All text. Any other value is shown as the currency code itself.
            Me.txtCurrency.Text = IIf(BalanceType = "ALL", AuditLog.FormatRecordText(180, "ALL", "All"), BalanceType)

        Catch
        End Try

        ' The waiting box is shown before the outer Try, and the Finally at the end hides it on
        ' every path.
        WorkspaceHelpers.ShowWaiting("Processing...")
        Try
        ' Copies the opening debit from usr_beginbalance onto each acc_codebalance row with the
        ' same CODEBALANCE. A code with no opening row gets NULL, because the correlated subquery
        ' returns no row for it.
        SqlExecutor.SqlAction("update acc_codebalance set acc_codebalance.DEBIT = " & _
                             "(select usr_beginbalance.debit from usr_beginbalance " & _
                             "where usr_beginbalance.CODEBALANCE = acc_codebalance.CODEBALANCE)", DatabaseModule.OpenUseConn())
        ' Same copy for the opening credit. It is a separate statement, so DEBIT and CREDIT are
        ' set in two passes over the table.
        SqlExecutor.SqlAction("update acc_codebalance set acc_codebalance.CREDIT = " & _
                             "(select usr_beginbalance.credit from usr_beginbalance " & _
                             "where usr_beginbalance.CODEBALANCE = acc_codebalance.CODEBALANCE)", DatabaseModule.OpenUseConn())
        WorkspaceHelpers.ShowWaiting("Calculating...")

        Dim tmpString As String
        ' Selects transactions dated on or after StartDate, limited to one currency unless
        ' BalanceType is ALL. VoucherDate is converted with style 103, which reads the text as
        ' dd/mm/yyyy. Each quote in an inserted value is doubled, so the value cannot end the SQL
        ' string literal early.
        If BalanceType = "ALL" Then
            tmpString = "select *from acc_transaction " & _
                    "where convert(datetime,acc_transaction.VoucherDate,103) >= '" & Replace(StartDate, "'", "''") & "'"
        Else
            tmpString = "select * from acc_transaction " & _
                            "where acc_transaction.Currency='" & Replace(BalanceType, "'", "''") & "'" & _
                    " and convert(datetime,acc_transaction.VoucherDate,103) >= '" & Replace(StartDate, "'", "''") & "'"
        End If

        ' Reads and the writes to acc_codebalance both go through DatabaseModule.OpenUseConn().
        Dim objDataAdapter As New OleDb.OleDbDataAdapter(tmpString, DatabaseModule.OpenUseConn())
        Dim objectTable2 As New DataTable()
        objDataAdapter.Fill(objectTable2)

        tmpString = "Select *from acc_codebalance"

        Dim ObjectDataAdapterCodeBalance As New OleDb.OleDbDataAdapter(tmpString, DatabaseModule.OpenUseConn())
        ' The command builder derives the INSERT command that Update uses for the rows added in
        ' the loop below.
        Dim ObjectCommandBuilderCodebalance As New OleDb.OleDbCommandBuilder(ObjectDataAdapterCodeBalance)
        Dim ObjectTableCodeBalance As New DataTable()
        'Lay bang acc_codebalance de cap nhat
        ObjectDataAdapterCodeBalance.Fill(ObjectTableCodeBalance)
        Dim ObjectRowCodeBalance_1 As DataRow
        Dim ObjectRowCodeBalanceAdd_1 As DataRow
        ' Adds one new acc_codebalance row per fetched transaction, with zero amounts and the
        ' transaction's code, description and currency. Three transactions on code 111 therefore
        ' give three new 111 rows.
        For Each ObjectRowCodeBalance_1 In objectTable2.Rows
            ObjectRowCodeBalanceAdd_1 = ObjectTableCodeBalance.NewRow()
            ' CDate parses EndDate with the current culture's date format. If EndDate cannot be
            ' parsed that way, it throws and the outer Catch logs the error.
            ObjectRowCodeBalanceAdd_1("COMPANY") = CDate(EndDate)
            ObjectRowCodeBalanceAdd_1("CODEBALANCE") = ObjectRowCodeBalance_1("CODEBALANCE")
            ObjectRowCodeBalanceAdd_1("DESCRIPTIONS") = ObjectRowCodeBalance_1("DESCRIPTION")
            ObjectRowCodeBalanceAdd_1("SUMDEBIT") = 0
            ObjectRowCodeBalanceAdd_1("SUMCREDIT") = 0
            ObjectRowCodeBalanceAdd_1("BEGINDEBIT") = 0
            ObjectRowCodeBalanceAdd_1("BEGINCREDIT") = 0
            ObjectRowCodeBalanceAdd_1("ENDINGDEBIT") = 0
            ObjectRowCodeBalanceAdd_1("CURRENCY") = ObjectRowCodeBalance_1("CURRENCY")
            ObjectTableCodeBalance.Rows.Add(ObjectRowCodeBalanceAdd_1)
        Next
        ' Writes all the new rows in one call. The queries that follow read acc_codebalance from
        ' the database, so they only see these rows after this Update.
        ObjectDataAdapterCodeBalance.Update(ObjectTableCodeBalance)

        ' Picks the acc_codebalance rows whose VoucherDate lies from StartDate to EndDate
        ' inclusive. The currency rule is the same as in the transaction query above.
        If BalanceType = "ALL" Then
            If _includeSubordinate Then
                tmpString = "Select *from acc_codebalance " & _
                        " where convert(datetime,acc_codebalance.VoucherDate,103) >= '" & Replace(StartDate, "'", "''") & "'" & _
                        " and convert(datetime,acc_codebalance.VoucherDate,103) <= '" & Replace(EndDate, "'", "''") & "'"
            Else
                tmpString = "Select *from acc_codebalance " & _
                        " where convert(datetime,acc_codebalance.VoucherDate,103) >= '" & Replace(StartDate, "'", "''") & "'" & _
                        " and convert(datetime,acc_codebalance.VoucherDate,103) <= '" & Replace(EndDate, "'", "''") & "'"
            End If
        ElseIf _includeSubordinate Then
            tmpString = "Select *from acc_codebalance " & _
                    " where acc_codebalance.Currency = '" & Replace(BalanceType, "'", "''") & "'" & _
                    " and convert(datetime,acc_codebalance.VoucherDate,103) >= '" & Replace(StartDate, "'", "''") & "'" & _
                    " and convert(datetime,acc_codebalance.VoucherDate,103) <= '" & Replace(EndDate, "'", "''") & "'"
        Else
            tmpString = "Select *from acc_codebalance " & _
                    " where acc_codebalance.Currency = '" & Replace(BalanceType, "'", "''") & "'" & _
                    " and convert(datetime,acc_codebalance.VoucherDate,103) >= '" & Replace(StartDate, "'", "''") & "'" & _
                    " and convert(datetime,acc_codebalance.VoucherDate,103) <= '" & Replace(EndDate, "'", "''") & "'"
        End If
        ' objDataAdapter and objectTable2 are reused for this list of in-period rows, and the
        ' transaction table read earlier is no longer referenced.
        objDataAdapter = New OleDbDataAdapter(tmpString, DatabaseModule.OpenUseConn())
        objectTable2 = New DataTable()
        objDataAdapter.Fill(objectTable2)

        ' For each in-period row, rereads all acc_codebalance rows with that code and adds the
        ' row's four begin and ending amounts into the first one. The added amounts come from the
        ' list read before the loop, so they are the values before any of these updates. Each pass
        ' ends in its own Update, so sums build up: a first row outside the period with BEGINDEBIT
        ' 100, plus in-period rows of 40 and 25, ends at 165.
        For Each ObjectRowCodeBalance_1 In objectTable2.Rows
            tmpString = "Select *from acc_codebalance " & _
                            " where acc_codebalance.CODEBALANCE = '" & Replace(ObjectRowCodeBalance_1("CODEBALANCE").ToString(), "'", "''") & "'"
            ObjectDataAdapterCodeBalance = New OleDbDataAdapter(tmpString, DatabaseModule.OpenUseConn())
            ObjectCommandBuilderCodebalance = New OleDbCommandBuilder(ObjectDataAdapterCodeBalance)
            ObjectTableCodeBalance = New DataTable()
            ObjectDataAdapterCodeBalance.Fill(ObjectTableCodeBalance)
            ' Taken only when the reread finds no row for the code. It inserts a fresh row
            ' carrying the source row's begin and ending amounts, with SUMDEBIT and CLOSING at 0.
            If ObjectTableCodeBalance.Rows.Count = 0 Then
                ObjectRowCodeBalanceAdd_1 = ObjectTableCodeBalance.NewRow()
                ObjectRowCodeBalanceAdd_1("COMPANY") = CDate(EndDate)
                ObjectRowCodeBalanceAdd_1("CODEBALANCE") = ObjectRowCodeBalance_1("CODEBALANCE")
                ObjectRowCodeBalanceAdd_1("SUMDEBIT") = 0
                ObjectRowCodeBalanceAdd_1("BEGINDEBIT") = ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("BEGINDEBIT"))
                ObjectRowCodeBalanceAdd_1("BEGINCREDIT") = ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("BEGINCREDIT"))
                ObjectRowCodeBalanceAdd_1("ENDINGDEBIT") = ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("ENDINGDEBIT"))
                ObjectRowCodeBalanceAdd_1("ENDINGCREDIT") = ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("ENDINGCREDIT"))
                ObjectRowCodeBalanceAdd_1("CLOSING") = 0
                ObjectRowCodeBalanceAdd_1("CURRENCY") = ObjectRowCodeBalance_1("CURRENCY")
                ObjectTableCodeBalance.Rows.Add(ObjectRowCodeBalanceAdd_1)
            Else
                ' Rows(0) is whichever row the database returns first, because the query has no
                ' ORDER BY.
                ObjectRowCodeBalanceAdd_1 = ObjectTableCodeBalance.Rows(0)
                ObjectRowCodeBalanceAdd_1("BEGINDEBIT") = ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("BEGINDEBIT")) + _
                                ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("BEGINDEBIT"))
                ObjectRowCodeBalanceAdd_1("BEGINCREDIT") = ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("BEGINCREDIT")) + _
                                ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("BEGINCREDIT"))
                ObjectRowCodeBalanceAdd_1("ENDINGDEBIT") = ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("ENDINGDEBIT")) + _
                                ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("ENDINGDEBIT"))

                ObjectRowCodeBalanceAdd_1("ENDINGCREDIT") = ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("ENDINGCREDIT")) + _
                               ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("ENDINGCREDIT"))
                ' CLOSING is reset to 0 on the target row on every pass, and CURRENCY is
                ' overwritten with the source row's currency.
                ObjectRowCodeBalanceAdd_1("CLOSING") = 0
                ObjectRowCodeBalanceAdd_1("CURRENCY") = ObjectRowCodeBalance_1("CURRENCY")
            End If
            ObjectDataAdapterCodeBalance.Update(ObjectTableCodeBalance) ' Update du lieu trong bang usr-GENERAL-CODEBALANCE
        Next

        tmpString = "Select *from acc_codebalance"
        ObjectDataAdapterCodeBalance = New OleDbDataAdapter(tmpString, DatabaseModule.OpenUseConn())
        ObjectCommandBuilderCodebalance = New OleDbCommandBuilder(ObjectDataAdapterCodeBalance)
        ObjectTableCodeBalance = New DataTable()
        ObjectDataAdapterCodeBalance.Fill(ObjectTableCodeBalance)
        ' Rolls the opening balance forward on every row: BEGINDEBIT becomes BEGINDEBIT +
        ' ENDINGDEBIT - ENDINGCREDIT, so 100, 30 and 50 give 80. A net credit stays in BEGINDEBIT
        ' as a negative number, and BEGINCREDIT is not changed here.
        For Each ObjectRowCodeBalanceAdd_1 In ObjectTableCodeBalance.Rows
            ObjectRowCodeBalanceAdd_1("BEGINDEBIT") = ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("BEGINDEBIT")) + ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("ENDINGDEBIT")) - ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("ENDINGCREDIT"))
        Next
        ObjectDataAdapterCodeBalance.Update(ObjectTableCodeBalance) ' Update du lieu trong bang usr-GENERAL-CODEBALANCE
        'Lay bang usr_general_codebalance
        tmpString = "Select *from acc_codebalance"
        ' objDataAdapter gets its own command builder, so each grade block's objDataAdapter.Update
        ' inserts that block's new rows. objectTable2 collects the group rows of all grades. After
        ' each Update the inserted rows count as unchanged, so a later grade's Update does not
        ' insert them again.
        objDataAdapter = New OleDbDataAdapter(tmpString, DatabaseModule.OpenUseConn())
        ObjectCommandBuilderCodebalance = New OleDbCommandBuilder(objDataAdapter)
        objectTable2 = New DataTable()
        objDataAdapter.Fill(objectTable2)
        ' The grade blocks add up. A _codeGrade of 3 runs the grade 1, 2 and 3 blocks in that
        ' order. Each grade groups by a longer code prefix, so with segment lengths 1 and 2, grade
        ' 2 puts code 11201 under 112. Grades 2 to 4 group only codes longer than the grade before,
        ' so the rows an earlier grade inserted (1 and 112) are not grouped again as their own
        ' prefix.
        If _codeGrade >= 1 Then
            WorkspaceHelpers.ShowWaiting("Group by totalbalance grade 1")
            ' Sums DEBIT, GINNING, closing and CREDIT per prefix of FirstSegmentLength characters
            ' over the whole table, including the rows added by earlier stages. The sum is
            ' computed in the database, which is why every earlier Update must finish first.
            tmpString = "Select Left(acc_codebalance.CODEBALANCE, " & DatabaseHelper.FirstSegmentLength & ") AS sumcodebalance, " & _
                             "Sum(acc_codebalance.DEBIT) AS sumDEBIT, " & _
                             "Sum(acc_codebalance.GINNING) AS sumGINNING, " & _
                             "Sum(acc_codebalance.closing) AS sumclosing, " & _
                             "Sum(acc_codebalance.CREDIT) AS sumCREDIT from acc_codebalance " & _
                              "group by Left(acc_codebalance.CODEBALANCE, " & DatabaseHelper.FirstSegmentLength & ")"
            ObjectDataAdapterCodeBalance = New OleDbDataAdapter(tmpString, DatabaseModule.OpenUseConn())
            ObjectTableCodeBalance = New DataTable()
            ObjectDataAdapterCodeBalance.Fill(ObjectTableCodeBalance)

            For Each ObjectRowCodeBalanceAdd_1 In ObjectTableCodeBalance.Rows
                ' Each grouped result becomes a new row. The sign of sumDEBIT picks the column:
                ' 250 goes to BEGINDEBIT, -250 goes to BEGINCREDIT as 250, and 0 leaves both
                ' unset. sumGINNING is split the same way into ENDINGDEBIT and ENDINGCREDIT.
                ' Column names differ in case between reads, and DataRow lookup by name accepts
                ' that.
                ObjectRowCodeBalance_1 = objectTable2.NewRow()
                ObjectRowCodeBalance_1("CODEBALANCE") = ObjectRowCodeBalanceAdd_1("sumcodebalance")
                ObjectRowCodeBalance_1("DESCRIPTIONS") = DatabaseHelper.GetLookupName(CStr(ObjectRowCodeBalanceAdd_1("sumcodebalance")))
                If ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("sumDEBIT")) > 0 Then
                    ObjectRowCodeBalance_1("BEGINDEBIT") = ObjectRowCodeBalanceAdd_1("SUMDEBIT")
                ElseIf ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("SUMDEBIT")) < 0 Then
                    ObjectRowCodeBalance_1("BEGINCREDIT") = -1 * ObjectRowCodeBalanceAdd_1("SUMDEBIT")
                End If
                ObjectRowCodeBalance_1("SUMDEBIT") = ObjectRowCodeBalanceAdd_1("SUMDEBIT")
                ObjectRowCodeBalance_1("SUMCREDIT") = ObjectRowCodeBalanceAdd_1("SUMCREDIT")
                ObjectRowCodeBalance_1("CLOSING") = ObjectRowCodeBalanceAdd_1("SUMCLOSING")
                ObjectRowCodeBalance_1("GINNING") = ObjectRowCodeBalanceAdd_1("SUMGINNING")
                If ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("SUMGINNING")) > 0 Then
                    ObjectRowCodeBalance_1("ENDINGDEBIT") = ObjectRowCodeBalanceAdd_1("SUMGINNING")
                ElseIf ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("SUMGINNING")) < 0 Then
                    ObjectRowCodeBalance_1("ENDINGCREDIT") = -1 * ObjectRowCodeBalanceAdd_1("SUMGINNING")
                End If
                objectTable2.Rows.Add(ObjectRowCodeBalance_1)
            Next
            ' Inserts this grade's rows before the next grade's query runs, so the next query
            ' reads over them as well, subject to its length filter.
            objDataAdapter.Update(objectTable2)
        End If
        If _codeGrade >= 2 Then
            WorkspaceHelpers.ShowWaiting("Group by totalbalance grade 2")
            ' Groups by the first two segments, only over codes longer than the first segment. The
            ' single ? placeholder is positional in OleDb, so the name passed to AddWithValue
            ' plays no part in binding.
            tmpString = "Select Left(acc_codebalance.CODEBALANCE, " & (DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength) & ") AS sumcodebalance, " & _
                             "Sum(acc_codebalance.DEBIT) AS sumDEBIT, " & _
                             "Sum(acc_codebalance.GINNING) AS sumGINNING, " & _
                             "Sum(acc_codebalance.closing) AS sumclosing, " & _
                             "Sum(acc_codebalance.CREDIT) AS sumCREDIT from acc_codebalance " & _
                             "where Len(acc_codebalance.CODEBALANCE) > ? " & _
                              "group by Left(acc_codebalance.CODEBALANCE, " & (DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength) & ")"
            ObjectDataAdapterCodeBalance = New OleDbDataAdapter(tmpString, DatabaseModule.OpenUseConn())
            ObjectDataAdapterCodeBalance.SelectCommand.Parameters.AddWithValue("?", DatabaseHelper.FirstSegmentLength)
            ObjectTableCodeBalance = New DataTable()
            ObjectDataAdapterCodeBalance.Fill(ObjectTableCodeBalance)
            For Each ObjectRowCodeBalanceAdd_1 In ObjectTableCodeBalance.Rows
                ObjectRowCodeBalance_1 = objectTable2.NewRow()
                ObjectRowCodeBalance_1("CODEBALANCE") = ObjectRowCodeBalanceAdd_1("sumcodebalance")
                ObjectRowCodeBalance_1("DESCRIPTIONS") = DatabaseHelper.GetLookupName(CStr(ObjectRowCodeBalanceAdd_1("sumcodebalance")))
                If ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("sumDEBIT")) > 0 Then
                    ObjectRowCodeBalance_1("BEGINDEBIT") = ObjectRowCodeBalanceAdd_1("SUMDEBIT")
                ElseIf ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("SUMDEBIT")) < 0 Then
                    ObjectRowCodeBalance_1("BEGINCREDIT") = -1 * ObjectRowCodeBalanceAdd_1("SUMDEBIT")
                End If
                ObjectRowCodeBalance_1("SUMDEBIT") = ObjectRowCodeBalanceAdd_1("SUMDEBIT")
                ObjectRowCodeBalance_1("SUMCREDIT") = ObjectRowCodeBalanceAdd_1("SUMCREDIT")
                ObjectRowCodeBalance_1("CLOSING") = ObjectRowCodeBalanceAdd_1("SUMCLOSING")
                ObjectRowCodeBalance_1("GINNING") = ObjectRowCodeBalanceAdd_1("SUMGINNING")
                If ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("SUMGINNING")) > 0 Then
                    ObjectRowCodeBalance_1("ENDINGDEBIT") = ObjectRowCodeBalanceAdd_1("SUMGINNING")
                ElseIf ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("SUMGINNING")) < 0 Then
                    ObjectRowCodeBalance_1("ENDINGCREDIT") = -1 * ObjectRowCodeBalanceAdd_1("SUMGINNING")
                End If
                objectTable2.Rows.Add(ObjectRowCodeBalance_1)
            Next
            ' Stores the grade 2 rows so that the grade 3 and 4 queries read them too.
            objDataAdapter.Update(objectTable2)
        End If
        If _codeGrade >= 3 Then
            WorkspaceHelpers.ShowWaiting("Group by totalbalance grade 3")
            ' Same pattern with three segments. With segment lengths 1, 2 and 2, codes longer than
            ' 3 characters are grouped by their first 5.
            tmpString = "Select Left(acc_codebalance.CODEBALANCE, " & (DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength) & ") AS sumcodebalance, " & _
                             "Sum(acc_codebalance.DEBIT) AS sumDEBIT, " & _
                             "Sum(acc_codebalance.GINNING) AS sumGINNING, " & _
                             "Sum(acc_codebalance.closing) AS sumclosing, " & _
                             "Sum(acc_codebalance.CREDIT) AS sumCREDIT from acc_codebalance " & _
                             "where Len(acc_codebalance.CODEBALANCE) > ? " & _
                              "group by Left(acc_codebalance.CODEBALANCE, " & (DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength) & ")"
            ObjectDataAdapterCodeBalance = New OleDbDataAdapter(tmpString, DatabaseModule.OpenUseConn())
            ObjectDataAdapterCodeBalance.SelectCommand.Parameters.AddWithValue("?", DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength)
            ObjectTableCodeBalance = New DataTable()
            ObjectDataAdapterCodeBalance.Fill(ObjectTableCodeBalance)
            For Each ObjectRowCodeBalanceAdd_1 In ObjectTableCodeBalance.Rows
                ObjectRowCodeBalance_1 = objectTable2.NewRow()
                ObjectRowCodeBalance_1("CODEBALANCE") = ObjectRowCodeBalanceAdd_1("sumcodebalance")
                ObjectRowCodeBalance_1("DESCRIPTIONS") = DatabaseHelper.GetLookupName(CStr(ObjectRowCodeBalanceAdd_1("sumcodebalance")))
                If ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("sumDEBIT")) > 0 Then
                    ObjectRowCodeBalance_1("BEGINDEBIT") = ObjectRowCodeBalanceAdd_1("SUMDEBIT")
                ElseIf ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("SUMDEBIT")) < 0 Then
                    ObjectRowCodeBalance_1("BEGINCREDIT") = -1 * ObjectRowCodeBalanceAdd_1("SUMDEBIT")
                End If
                ObjectRowCodeBalance_1("SUMDEBIT") = ObjectRowCodeBalanceAdd_1("SUMDEBIT")
                ObjectRowCodeBalance_1("SUMCREDIT") = ObjectRowCodeBalanceAdd_1("SUMCREDIT")
                ObjectRowCodeBalance_1("CLOSING") = ObjectRowCodeBalanceAdd_1("SUMCLOSING")
                ObjectRowCodeBalance_1("GINNING") = ObjectRowCodeBalanceAdd_1("SUMGINNING")
                If ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("SUMGINNING")) > 0 Then
                    ObjectRowCodeBalance_1("ENDINGDEBIT") = ObjectRowCodeBalanceAdd_1("SUMGINNING")
                ElseIf ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("SUMGINNING")) < 0 Then
                    ObjectRowCodeBalance_1("ENDINGCREDIT") = -1 * ObjectRowCodeBalanceAdd_1("SUMGINNING")
                End If
                objectTable2.Rows.Add(ObjectRowCodeBalance_1)
            Next
            objDataAdapter.Update(objectTable2)
        End If
        If _codeGrade >= 4 Then
            WorkspaceHelpers.ShowWaiting("Group by totalbalance grade 4")
            ' Fourth level: groups by the total length of all four segments, over codes longer
            ' than the first three segments together.
            tmpString = "Select Left(acc_codebalance.CODEBALANCE, " & (DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength + DatabaseHelper.FourthSegmentLength) & ") AS sumcodebalance, " & _
                             "Sum(acc_codebalance.DEBIT) AS sumDEBIT, " & _
                             "Sum(acc_codebalance.GINNING) AS sumGINNING, " & _
                             "Sum(acc_codebalance.closing) AS sumclosing, " & _
                             "Sum(acc_codebalance.CREDIT) AS sumCREDIT from acc_codebalance " & _
                             "where Len(acc_codebalance.CODEBALANCE) > ? " & _
                              "group by Left(acc_codebalance.CODEBALANCE, " & (DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength + DatabaseHelper.FourthSegmentLength) & ")"
            ObjectDataAdapterCodeBalance = New OleDbDataAdapter(tmpString, DatabaseModule.OpenUseConn())
            ObjectDataAdapterCodeBalance.SelectCommand.Parameters.AddWithValue("?", DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength)
            ObjectTableCodeBalance = New DataTable()
            ObjectDataAdapterCodeBalance.Fill(ObjectTableCodeBalance)
            For Each ObjectRowCodeBalanceAdd_1 In ObjectTableCodeBalance.Rows
                ObjectRowCodeBalance_1 = objectTable2.NewRow()
                ObjectRowCodeBalance_1("CODEBALANCE") = ObjectRowCodeBalanceAdd_1("sumcodebalance")
                ObjectRowCodeBalance_1("DESCRIPTIONS") = DatabaseHelper.GetLookupName(CStr(ObjectRowCodeBalanceAdd_1("sumcodebalance")))
                If ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("sumDEBIT")) > 0 Then
                    ObjectRowCodeBalance_1("BEGINDEBIT") = ObjectRowCodeBalanceAdd_1("SUMDEBIT")
                ElseIf ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("SUMDEBIT")) < 0 Then
                    ObjectRowCodeBalance_1("BEGINCREDIT") = -1 * ObjectRowCodeBalanceAdd_1("SUMDEBIT")
                End If
                ObjectRowCodeBalance_1("SUMDEBIT") = ObjectRowCodeBalanceAdd_1("SUMDEBIT")
                ObjectRowCodeBalance_1("SUMCREDIT") = ObjectRowCodeBalanceAdd_1("SUMCREDIT")
                ObjectRowCodeBalance_1("CLOSING") = ObjectRowCodeBalanceAdd_1("SUMCLOSING")
                ObjectRowCodeBalance_1("GINNING") = ObjectRowCodeBalanceAdd_1("SUMGINNING")
                If ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("SUMGINNING")) > 0 Then
                    ObjectRowCodeBalance_1("ENDINGDEBIT") = ObjectRowCodeBalanceAdd_1("SUMGINNING")
                ElseIf ImeHelper.ToDoubleOrZero(ObjectRowCodeBalanceAdd_1("SUMGINNING")) < 0 Then
                    ObjectRowCodeBalance_1("ENDINGCREDIT") = -1 * ObjectRowCodeBalanceAdd_1("SUMGINNING")
                End If
                objectTable2.Rows.Add(ObjectRowCodeBalance_1)
            Next
            objDataAdapter.Update(objectTable2)
        End If
        WorkspaceHelpers.ShowWaiting("Total balance grade1")
        ' Rereads the full table for the display pass. It now holds the original rows, the
        ' transaction rows, the rolled-forward amounts and the group rows.
        tmpString = "Select *from acc_codebalance"

        objDataAdapter = New OleDbDataAdapter(tmpString, DatabaseModule.OpenUseConn())
        ObjectCommandBuilderCodebalance = New OleDbCommandBuilder(objDataAdapter)
        objectTable2 = New DataTable()
        objDataAdapter.Fill(objectTable2)
        Dim numRecord As Long = 0
        Dim fltColumBalBeginDebit As Double = 0
        Dim fltColumBalBeginCredit As Double = 0

        Dim fltColumBalEndingDebit As Double = 0
        Dim fltColumBalEndingCredit As Double = 0

        Dim fltColumBalsumDebit As Double = 0
        Dim fltColumBalsumCredit As Double = 0
        Dim fltColumClosing As Double = 0
        Dim fltColumGinning As Double = 0

        For Each ObjectRowCodeBalance_1 In objectTable2.Rows
            ' The lookup name goes into descriptions, and it is written back to the table by the
            ' Update below. The code stays, so the IsDetailCode and GetLookupLevel checks see it.
            ObjectRowCodeBalance_1("descriptions") = DatabaseHelper.GetLookupName(CStr(ObjectRowCodeBalance_1("codebalance")))
            ' An amount whose absolute value is below DatabaseModule.ZERO_PRECISION is set to
            ' DBNull, so the grid shows a blank cell instead of a tiny residue. The blanks are
            ' also written back by the Update after the loop.
            If Math.Abs(ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("SUMDEBIT"))) < DatabaseModule.ZERO_PRECISION Then
                ObjectRowCodeBalance_1("SUMDEBIT") = System.DBNull.Value
            End If
            If Math.Abs(ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("SUMCREDIT"))) < DatabaseModule.ZERO_PRECISION Then
                ObjectRowCodeBalance_1("SUMCREDIT") = System.DBNull.Value
            End If
            If Math.Abs(ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("BEGINDEBIT"))) < DatabaseModule.ZERO_PRECISION Then
                ObjectRowCodeBalance_1("BEGINDEBIT") = System.DBNull.Value
            End If
            If Math.Abs(ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("BEGINCREDIT"))) < DatabaseModule.ZERO_PRECISION Then
                ObjectRowCodeBalance_1("BEGINCREDIT") = System.DBNull.Value
            End If
            If Math.Abs(ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("ENDINGDEBIT"))) < DatabaseModule.ZERO_PRECISION Then
                ObjectRowCodeBalance_1("ENDINGDEBIT") = System.DBNull.Value
            End If
            If Math.Abs(ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("ENDINGCREDIT"))) < DatabaseModule.ZERO_PRECISION Then
                ObjectRowCodeBalance_1("ENDINGCREDIT") = System.DBNull.Value
            End If
            If Math.Abs(ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("SUMDEBIT"))) < DatabaseModule.ZERO_PRECISION Then
                ObjectRowCodeBalance_1("SUMDEBIT") = System.DBNull.Value
            End If
            If Math.Abs(ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("SUMCREDIT"))) < DatabaseModule.ZERO_PRECISION Then
                ObjectRowCodeBalance_1("SUMCREDIT") = System.DBNull.Value
            End If

            ' ord numbers the rows 0, 1, 2 and so on, in the order the table was read. The grid
            ' sorts on ord.
            ObjectRowCodeBalance_1("ord") = numRecord
            ' Only detail codes and rows at exactly level _codeGrade are added into the total row.
            ' Rows at other levels are shown but not counted.
            If DatabaseHelper.IsDetailCode(CStr(ObjectRowCodeBalance_1("CODEBALANCE"))) _
                 OrElse (DatabaseHelper.GetLookupLevel(CStr(ObjectRowCodeBalance_1("codebalance"))) = _codeGrade) _
                 Then
                'Store total number of balance
                fltColumBalBeginDebit = fltColumBalBeginDebit + ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("BEGINDEBIT"))
                fltColumBalBeginCredit = fltColumBalBeginCredit + ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("BEGINCREDIT"))

                fltColumBalEndingDebit = fltColumBalEndingDebit + ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("ENDINGDEBIT"))
                fltColumBalEndingCredit = fltColumBalEndingCredit + ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("ENDINGCREDIT"))

                fltColumBalsumDebit = fltColumBalsumDebit + ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("SUMDEBIT"))
                fltColumBalsumCredit = fltColumBalsumCredit + ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("SUMCREDIT"))
                fltColumClosing = fltColumClosing + ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("CLOSING"))
                fltColumGinning = fltColumGinning + ImeHelper.ToDoubleOrZero(ObjectRowCodeBalance_1("GINNING"))
            End If
            ' numRecord counts every row, whether or not it was added to the totals, so after 5
            ' rows it is 5 and the total row gets ord 5.
            numRecord = numRecord + 1
        Next
        WorkspaceHelpers.ShowWaiting("Update table usr_general_codebalance")
        ' Writes the descriptions, blanked amounts and ord values back to acc_codebalance before
        ' the total row is added.
        objDataAdapter.Update(objectTable2)
        objectTable2.AcceptChanges()
        'Add Sum(total) records
        ObjectRowCodeBalance_1 = objectTable2.NewRow()
        ' The total row's code is the text from AuditLog.FormatRecordText, not an account code.
        ' Its amounts are the sums gathered in the loop.
        ObjectRowCodeBalance_1("CODEBALANCE") = AuditLog.FormatRecordText(246, "SUMTOTAL", "Total")
        ObjectRowCodeBalance_1("BEGINDEBIT") = fltColumBalBeginDebit
        ObjectRowCodeBalance_1("BEGINCREDIT") = fltColumBalBeginCredit

        ObjectRowCodeBalance_1("ENDINGDEBIT") = fltColumBalEndingDebit
        ObjectRowCodeBalance_1("ENDINGCREDIT") = fltColumBalEndingCredit

        ObjectRowCodeBalance_1("SUMDEBIT") = fltColumBalsumDebit
        ObjectRowCodeBalance_1("SUMCREDIT") = fltColumBalsumCredit
        ObjectRowCodeBalance_1("CLOSING") = fltColumClosing
        ObjectRowCodeBalance_1("GINNING") = fltColumGinning

        ObjectRowCodeBalance_1("ord") = numRecord
        ' IsSumRow marks this row as the total row.
        ObjectRowCodeBalance_1("IsSumRow") = True

        objectTable2.Rows.Add(ObjectRowCodeBalance_1)
        ' This second Update also inserts the total row into acc_codebalance, so the stored table
        ' carries it as well as the grid.
        objDataAdapter.Update(objectTable2)

        objectTable2.AcceptChanges()
        ' gDTLUsrCodeBalance and the grid binding refer to the same DataTable object, so a change
        ' made through one is seen through the other.
        gDTLUsrCodeBalance = objectTable2

        Try
            'Update data grid
            bsDayLog.DataSource = objectTable2
            ' Sorting on ord keeps the rows in the order they were read and puts the total row,
            ' which has the largest ord, at the bottom.
            bsDayLog.Sort = "ord"
            dgvDataList.DataSource = bsDayLog

            Application.DoEvents()

            'Set data grid style and give a header to the grid
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
            WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)

            dgvDataList.AllowUserToOrderColumns = False

        Catch ex As Exception
            ' A failure while binding or formatting the grid is logged here and does not reach the
            ' outer Catch. The data already written to acc_codebalance stays as it is.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, _
                                        Me.Name & ".Calc_GroupByTotal", MessageBoxIcon.Exclamation, False)
        End Try

        Catch ex As Exception
            ' Any failure in the database stages is logged with the Err number and text, which the
            ' VB runtime fills from the caught exception. The stages written before the failure
            ' are not rolled back here.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, _
                                        Me.Name & ".Calc_GroupByTotal", MessageBoxIcon.Exclamation, False)
        Finally
            ' Hides the waiting box shown before the outer Try, whether the run succeeded or
            ' failed.
            WorkspaceHelpers.HideWaiting()
        End Try

    End Sub
#End Region

End Class
