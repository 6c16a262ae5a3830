' Builds a multi-column ledger for one account over a date range and binds it to dgvDataList.
' CalcShow_all stores its arguments in form fields and asks BuildMultiColumnTable to prepare
' _dataTable. It then adds an opening row, a marker row for each overlapping period and a row for
' each matching detail record. Several passes over the finished rows fill running balances,
' per-column subtotals and debit and credit totals. Rows are told apart by the status value in the
' COL_VOUCHER_NO column, and every pass relies on the rows staying in insertion order.
Option Compare Text

Imports DataConversion

Partial Public Class frmAccountBook_multiColumnAccount
    Inherits System.Windows.Forms.Form

    ' Column names of _dataTable: BuildMultiColumnTable names them from StringTable, which gives
    ' empty strings, so these hold empty strings too. The separator is the one CalcShow_debit
    ' uses; the sort suffix is used nowhere.
    Private Const COL_VOUCHER_NO As String = ""
    Private Const COL_POST_DATE As String = ""
    Private Const COL_TEXT As String = ""
    Private Const COL_COMMON_REMARK As String = ""
    Private Const COL_DEBIT As String = ""
    Private Const COL_CREDIT As String = ""
    Private Const COL_BALANCE_DIRECTION As String = ""
    Private Const COL_BALANCE As String = ""
    Private Const cCommonRemark As String = ""
    Private Const cCtrl As String = ""
    ''' <summary>
    ''' Joins the start and end dates in txtPeriod, and the account code and its looked-up name in
    ''' txtCode.
    ''' </summary>
    Private Const strDivideString As String = " - "
    Private Const cSqlSortASC As String = " ASC"

    ''' <summary>
    ''' The arguments are kept in form fields, and later steps read only those fields: the start
    ''' date in _filterAccountName, the end date in _codeText, the account code in _accountFilter,
    ''' the grade in _bookId and the two flags in _includeZeroBalances and _includeSubAccounts. Both
    ''' date strings go through CDate later, which throws if they do not parse.
    ''' </summary>
    Public Sub CalcShow_all(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strStartCode As String, _
    ByVal intCodeGrade As Integer, ByVal fIncludeUnpostData As Boolean, ByVal fIncludeYearSummary As Boolean)
        Dim lngRecNum, lngI, lngJ As Long
        Dim MyDa As System.Data.OleDb.OleDbDataAdapter
        Dim MyDa1 As System.Data.OleDb.OleDbDataAdapter
        Dim dblTemp As Double
        Dim dblSum1 As Double
        Dim MyDt As DataTable
        Dim MyDt1 As DataTable
        Dim MyDt2 As DataTable
        Dim MyDr As DataRow
        Dim MyDr1 As DataRow
        Dim datStart() As Date
        Dim datEnd() As Date
        Dim intDirection As Integer
        Dim strSqlCommand As String

        Try
            Helpers.WorkspaceHelpers.StyleGridDefault(dgvDataList)
            ' Lets the restyled grid repaint before the slower database work starts.
            System.Windows.Forms.Application.DoEvents()
            _filterAccountName = strStartDate
            _codeText = strEndDate
            _accountFilter = strStartCode
            _bookId = intCodeGrade
            _includeZeroBalances = fIncludeUnpostData
            _includeSubAccounts = fIncludeYearSummary
            txtPeriod.Text = _filterAccountName + strDivideString + _codeText
            txtCode.Text = _accountFilter + strDivideString + Tracking.DatabaseHelper.GetLookupName(_accountFilter)
            'Write log file
            Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(594, _accountFilter, ""))
        Catch excpError As Exception
        End Try

        ' Label texts are fetched by number: title heads the opening row, Name1 labels period
        ' rows, and Name2, Name3 and Name5 label a positive, negative or near-zero balance.
        Dim title As String = Logging.AuditLog.FormatRecordText(181, "", "") 'Initial the strings to be displayed according to the current language definition.
        Dim Name1 As String = Logging.AuditLog.FormatRecordText(182, "", "")
        Dim Name4 As String = Logging.AuditLog.FormatRecordText(183, "", "")
        Dim Name2 As String = Logging.AuditLog.FormatRecordText(184, "", "")
        Dim Name3 As String = Logging.AuditLog.FormatRecordText(185, "", "")
        Dim Name5 As String = Logging.AuditLog.FormatRecordText(186, "", "")

        '----------判断是资产类(借方方向)，还是负债和所有者权益类账户
        If Tracking.DatabaseHelper.IsLookupEnabled(_accountFilter) Then
            intDirection = 1
        Else
            intDirection = -1
        End If
        ' When the table cannot be prepared, the method returns before any query runs and the grid
        ' keeps what it showed.
        If BuildMultiColumnTable(_accountFilter) = False Then
            Exit Sub
        End If
        '1.先计算起止期间内有余额的末级科目代码,跟期间起止日
        strSqlCommand = "Select AccountCode, AccountName, Direction, StartTime, EndTime, JOIN(StartTime, EndTime) AS time From  (Select AccountCode, AccountName, Direction, StartTime, EndTime From PeriodInfo WHERE (PeriodInfo.EndTime >= ?) AND (PeriodInfo.StartTime<= ?)))"
        MyDa = New System.Data.OleDb.OleDbDataAdapter(strSqlCommand, AppConfig.DatabaseModule.OpenUseConn())
        ' OleDb binds parameters by position, so these two Add calls must stay in the same order
        ' as the two ? marks.
        MyDa.SelectCommand.Parameters.Add("@StartDate", System.Data.OleDb.OleDbType.Date).Value = CDate(_filterAccountName)
        MyDa.SelectCommand.Parameters.Add("@EndDate", System.Data.OleDb.OleDbType.Date).Value = CDate(_codeText)
        MyDt = New DataTable
        MyDa.Fill(MyDt)
        lngRecNum = MyDt.Rows.Count
        ' VB upper bounds are inclusive, so each array gets lngRecNum + 1 slots. Only indexes 0 to
        ' lngRecNum - 1 are filled from the period rows.
        ReDim datStart(lngRecNum), datEnd(lngRecNum)

        For lngI = 0 To lngRecNum - 1
            datStart(lngI) = CDate(MyDt.Rows(lngI).Item("StartTime"))
            datEnd(lngI) = CDate(MyDt.Rows(lngI).Item("EndTime"))
        Next
        ' MyDt1 refers to the same table object as _dataTable, so every row added through it is
        ' what gets bound at the end.
        MyDt1 = _dataTable
        MyDr = MyDt1.NewRow
        MyDr.Item(COL_VOUCHER_NO) = "1" 'Status
        MyDr.Item(COL_POST_DATE) = CDate(_filterAccountName) 'Post_date
        MyDr.Item(COL_TEXT) = DBNull.Value 'Text,Note is null
        MyDr.Item(COL_COMMON_REMARK) = title 'CommonRemark
        ' Each amount column receives its opening balance as a magnitude, with negative values
        ' flipped. Each magnitude is also added into one running cell of the row. Example:
        ' balances 300 and -120 are stored as 300 and 120, and that cell ends at 420.
        For lngI = 1 To _columnCount
            dblTemp = Tracking.DatabaseHelper.GetOpeningBalance(_columnNames(lngI), CDate(_filterAccountName), True)
            If dblTemp > 0.0# Then
                MyDr.Item("" & _columnNames(lngI)) = dblTemp
                MyDr.Item("") = ImeHelper.ToDoubleOrZero(MyDr.Item("")) + dblTemp
            Else
                MyDr.Item("" & _columnNames(lngI)) = dblTemp * -1.0#
                MyDr.Item("") = ImeHelper.ToDoubleOrZero(MyDr.Item("")) + dblTemp * -1.0#
            End If
        Next
        ' The opening row goes in first, so it is the first row the balance passes meet.
        MyDt1.Rows.Add(MyDr)
        MyDt1.AcceptChanges()

        'Then insert the period's every item to dataset
        strSqlCommand = "SELECT JOIN2(Status,PostDate,Text,Code1,Code2,Code3,Code4,Code5,Code6,Debit1,Credit1,Debit2,Credit2,Debit3,Credit3,Debit4,Credit4,Debit5,Credit5,Debit6,Credit6) AS strDetailData FROM Detail WHERE  (PostDate >= ?) AND (PostDate <= ?) AND (Status LIKE '1'"
        ' Status '3' details are included only when _includeZeroBalances is True.
        If _includeZeroBalances Then
            strSqlCommand = strSqlCommand + " OR Status LIKE '3'"
        End If
        strSqlCommand = strSqlCommand + ") AND (  Code1 LIKE ? OR "
        ' Removes the trailing four characters " OR " and closes the code condition.
        strSqlCommand = Text2.TextHelper.Left(strSqlCommand, Len(strSqlCommand) - 4) & ")"
        ' The inner query is wrapped so the result is ordered by rId. The detail rows arrive in
        ' that order, and the period-marker loop below expects it.
        strSqlCommand = "SELECT strDetailData FROM (" & strSqlCommand & ") ORDER BY rId"
        MyDa1 = New System.Data.OleDb.OleDbDataAdapter(strSqlCommand, AppConfig.DatabaseModule.OpenUseConn())
        MyDa1.SelectCommand.Parameters.Add("@StartDate", System.Data.OleDb.OleDbType.Date).Value = CDate(_filterAccountName)
        MyDa1.SelectCommand.Parameters.Add("@EndDate", System.Data.OleDb.OleDbType.Date).Value = CDate(_codeText)
        ' This is the third positional parameter and fills the Code1 LIKE placeholder after the
        ' two dates.
        MyDa1.SelectCommand.Parameters.AddWithValue("@Code1", _accountFilter)
        MyDt2 = New DataTable
        MyDa1.Fill(MyDt2)

        ' Here lngI indexes the period arrays, not the detail rows. It moves forward only when a
        ' period row is emitted.
        lngI = 0
        For Each MyDr1 In MyDt2.Rows
            'For each period item's records
            For lngJ = 1 To Calendar.DateFormatter.MonthsBetween(CDate(MyDr1.Item("strDetailData")), datEnd(lngI)) 'First find the period Item according to period date, then calculate all accounts during the period.
                MyDr = MyDt1.NewRow
                ' Status "2" marks a period row dated at the end of its period, so it falls
                ' between the details of consecutive periods.
                MyDr.Item(COL_VOUCHER_NO) = "2" 'Status
                MyDr.Item(COL_POST_DATE) = datEnd(lngI) 'Post_date
                MyDr.Item(COL_TEXT) = DBNull.Value 'Text,Note is null
                MyDr.Item(COL_COMMON_REMARK) = Name1 '摘 要
                MyDt1.Rows.Add(MyDr)
                ' EnsureAccountRow is called with that period's bounds right after the marker row,
                ' so anything it adds follows the marker row.
                If _includeSubAccounts Then
                    EnsureAccountRow(MyDt1, datStart(lngI), datEnd(lngI))
                End If
                lngI = lngI + 1
            Next

            ' Begin To calculate every item add to dataset
            '1.1记录当期记录
            MyDr = MyDt1.NewRow
            ' The detail's status value is copied into the status column, so the later passes
            ' treat the detail as an ordinary posting row.
            MyDr.Item(COL_VOUCHER_NO) = MyDr1.Item("strDetailData")
            MyDr.Item(COL_POST_DATE) = MyDr1.Item("")
            MyDr.Item(COL_TEXT) = MyDr1.Item("")
            MyDr.Item(COL_COMMON_REMARK) = MyDr1.Item("")
            ' Only the first branch with a nonzero amount runs. It writes the amount both into the
            ' column chosen by FindMatchingColumn and into the credit or debit total. A detail
            ' with no nonzero amount gets no amounts at all.
            If ImeHelper.ToDoubleOrZero(MyDr1.Item("")) <> 0 Then
                MyDr.Item("" & FindMatchingColumn(CStr(MyDr1.Item("")))) = ImeHelper.ToDoubleOrZero(MyDr1.Item(""))
                MyDr.Item(COL_CREDIT) = ImeHelper.ToDoubleOrZero(MyDr1.Item(""))
            ElseIf ImeHelper.ToDoubleOrZero(MyDr1.Item("")) <> 0 Then
                MyDr.Item("" & FindMatchingColumn(CStr(MyDr1.Item("")))) = ImeHelper.ToDoubleOrZero(MyDr1.Item(""))
                MyDr.Item(COL_DEBIT) = ImeHelper.ToDoubleOrZero(MyDr1.Item(""))
            End If
            MyDt1.Rows.Add(MyDr)
        Next

        '2.计算期间发生额和累计发生额
        MyDt1.AcceptChanges()
        ' Periods that no detail reached get a status "4" row each. Example: with 5 periods and
        ' lngI at 3 after the details, rows are added for indexes 3 and 4.
        For lngJ = lngI To lngRecNum - 1
            MyDr = MyDt1.NewRow
            MyDr.Item(COL_VOUCHER_NO) = "4"
            MyDr.Item(COL_POST_DATE) = datEnd(lngJ)
            MyDr.Item(COL_TEXT) = DBNull.Value
            MyDr.Item(COL_COMMON_REMARK) = Name1 '摘 要
            MyDt1.Rows.Add(MyDr)
            If _includeSubAccounts Then
                EnsureAccountRow(MyDt1, datStart(lngJ), datEnd(lngJ))
            End If
        Next
        MyDt1.AcceptChanges()

        dblTemp = 0.0#
        dblSum1 = 0.0#
        ' Opening rows ("1"), "3" rows and "5" rows never change the running balance. Every other row
        ' adds debit minus credit to it. Example: debit
        ' 100 then credit 150 gives 100, then -50, shown as 50 with the Name3 label.
        For Each MyDr In MyDt1.Rows
            'Calculate balance direction and balance
            If (MyDr.Item(COL_VOUCHER_NO) <> "1") AndAlso (MyDr.Item(COL_VOUCHER_NO) <> "3") AndAlso (MyDr.Item(COL_VOUCHER_NO) <> "5") Then
                ' dblSum1 carries the balance across all rows, and dblTemp keeps the latest value,
                ' so "3" and "5" rows can show it without changing it.
                dblSum1 = dblSum1 + ImeHelper.ToDoubleOrZero(MyDr.Item(COL_DEBIT)) - ImeHelper.ToDoubleOrZero(MyDr.Item(COL_CREDIT))
                dblTemp = dblSum1
                ' Amounts within ZERO_PRECISION of zero count as zero. Such a balance gets the
                ' Name5 label and a blank cell instead of a rounded 0.
                If dblTemp > AppConfig.DatabaseModule.ZERO_PRECISION Then
                    MyDr.Item(COL_BALANCE_DIRECTION) = Name2
                    MyDr.Item(COL_BALANCE) = Math.Round(dblTemp, 2)
                ElseIf Math.Abs(dblTemp) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                    MyDr.Item(COL_BALANCE_DIRECTION) = Name5
                    MyDr.Item(COL_BALANCE) = DBNull.Value
                ElseIf dblTemp < -AppConfig.DatabaseModule.ZERO_PRECISION Then
                    MyDr.Item(COL_BALANCE_DIRECTION) = Name3
                    ' A negative balance is shown as a positive figure, and its side is given by
                    ' the Name3 label.
                    MyDr.Item(COL_BALANCE) = -Math.Round(dblTemp, 2)
                End If
            ElseIf MyDr.Item(COL_VOUCHER_NO) = "3" Then
                If dblTemp > AppConfig.DatabaseModule.ZERO_PRECISION Then
                    MyDr.Item(COL_BALANCE_DIRECTION) = Name2
                    MyDr.Item(COL_BALANCE) = Math.Round(dblTemp, 2)
                ElseIf Math.Abs(dblTemp) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                    MyDr.Item(COL_BALANCE_DIRECTION) = Name5
                    MyDr.Item(COL_BALANCE) = DBNull.Value
                ElseIf dblTemp < -AppConfig.DatabaseModule.ZERO_PRECISION Then
                    MyDr.Item(COL_BALANCE_DIRECTION) = Name3
                    MyDr.Item(COL_BALANCE) = -Math.Round(dblTemp, 2)
                End If
            ElseIf MyDr.Item(COL_VOUCHER_NO) = "5" Then
                If dblTemp > AppConfig.DatabaseModule.ZERO_PRECISION Then
                    MyDr.Item(COL_BALANCE_DIRECTION) = Name2
                    MyDr.Item(COL_BALANCE) = Math.Round(dblTemp, 2)
                ElseIf Math.Abs(dblTemp) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                    MyDr.Item(COL_BALANCE_DIRECTION) = Name5
                    MyDr.Item(COL_BALANCE) = DBNull.Value
                ElseIf dblTemp < -AppConfig.DatabaseModule.ZERO_PRECISION Then
                    MyDr.Item(COL_BALANCE_DIRECTION) = Name3
                    MyDr.Item(COL_BALANCE) = -Math.Round(dblTemp, 2)
                End If
                '小计行和累计行需要累加当月发生额数据
                For lngI = 1 To _columnCount
                    MyDr.Item("") = ImeHelper.ToDoubleOrZero(MyDr.Item("" & _columnNames(lngI))) + ImeHelper.ToDoubleOrZero(MyDr.Item(COL_DEBIT))
                    MyDr.Item("") = ImeHelper.ToDoubleOrZero(MyDr.Item("" & _columnNames(lngI))) + ImeHelper.ToDoubleOrZero(MyDr.Item(COL_CREDIT))
                Next
                ' Zero debit or credit cells on "5" rows are turned into DBNull so the grid shows
                ' them blank.
                MyDr.Item(COL_DEBIT) = ImeHelper.ZeroToDbNull(MyDr.Item(COL_DEBIT))
                MyDr.Item(COL_CREDIT) = ImeHelper.ZeroToDbNull(MyDr.Item(COL_CREDIT))
            End If
        Next

        ' 3, Calculating
        MyDt1.AcceptChanges()
        ' For each amount column, values of ordinary rows are summed into dblTemp. Each "9" row
        ' receives that subtotal and then resets it. "4" rows are only rounded or blanked and are
        ' left out of the sum. The sum uses values before rounding. Example: 10.004 and 5 give
        ' 15.004, and the "9" row shows 15.
        For lngI = 1 To _columnCount
            'This column end period
            dblTemp = 0.0#
            For Each MyDr In MyDt1.Rows
                If MyDr.Item(COL_VOUCHER_NO) = "9" Then
                    If Math.Abs(dblTemp) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                        MyDr.Item("" & _columnNames(lngI)) = DBNull.Value
                    Else
                        MyDr.Item("" & _columnNames(lngI)) = Math.Round(dblTemp, 2)
                    End If
                    dblTemp = 0.0#
                    '记录发生额
                ElseIf MyDr.Item("") = "" Then
                ElseIf MyDr.Item(COL_VOUCHER_NO) = "4" Then
                    If Math.Abs(ImeHelper.ToDoubleOrZero(MyDr.Item("" & _columnNames(lngI)))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                        MyDr.Item("" & _columnNames(lngI)) = DBNull.Value
                    Else
                        MyDr.Item("" & _columnNames(lngI)) = Math.Round(MyDr.Item("" & _columnNames(lngI)), 2)
                    End If
                Else
                    ' The unrounded value is added before the cell is rounded, so subtotals do not
                    ' accumulate rounding errors.
                    dblTemp = dblTemp + ImeHelper.ToDoubleOrZero(MyDr.Item("" & _columnNames(lngI)))
                    If Math.Abs(ImeHelper.ToDoubleOrZero(MyDr.Item("" & _columnNames(lngI)))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                        MyDr.Item("" & _columnNames(lngI)) = DBNull.Value
                    Else
                        MyDr.Item("" & _columnNames(lngI)) = Math.Round(MyDr.Item("" & _columnNames(lngI)), 2)
                    End If
                End If
            Next
        Next
        MyDt1.AcceptChanges()
        ' A second pass uses the same scheme with "5" rows left out instead of "4" rows. "4" rows
        ' now count towards the "9" subtotals, and the cells the first pass already rounded are
        ' summed as rounded values.
        For lngI = 1 To _columnCount
            dblTemp = 0.0#
            For Each MyDr In MyDt1.Rows
                'continue to calculate
                If MyDr.Item(COL_VOUCHER_NO) = "9" Then
                    If Math.Abs(dblTemp) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                        MyDr.Item("" & _columnNames(lngI)) = DBNull.Value
                    Else
                        MyDr.Item("" & _columnNames(lngI)) = Math.Round(dblTemp, 2)
                    End If
                    dblTemp = 0.0#
                    '记录发生额
                ElseIf MyDr.Item("") = "" Then
                ElseIf MyDr.Item(COL_VOUCHER_NO) = "5" Then
                    If Math.Abs(ImeHelper.ToDoubleOrZero(MyDr.Item("" & _columnNames(lngI)))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                        MyDr.Item("" & _columnNames(lngI)) = DBNull.Value
                    Else
                        MyDr.Item("" & _columnNames(lngI)) = Math.Round(MyDr.Item("" & _columnNames(lngI)), 2)
                    End If
                Else
                    dblTemp = dblTemp + ImeHelper.ToDoubleOrZero(MyDr.Item("" & _columnNames(lngI)))
                    If Math.Abs(ImeHelper.ToDoubleOrZero(MyDr.Item("" & _columnNames(lngI)))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                        MyDr.Item("" & _columnNames(lngI)) = DBNull.Value
                    Else
                        MyDr.Item("" & _columnNames(lngI)) = Math.Round(MyDr.Item("" & _columnNames(lngI)), 2)
                    End If
                End If
            Next
        Next
        'Get blance debit and credit
        MyDt1.AcceptChanges()
        ' The same subtotal scheme is applied to the debit column. Each "9" row gets the debit sum
        ' since the previous "9" row, and "5" rows are left out.
        dblTemp = 0.0#

        For Each MyDr In MyDt1.Rows
            If MyDr.Item(COL_VOUCHER_NO) = "9" Then
                If Math.Abs(dblTemp) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                    MyDr.Item(COL_DEBIT) = DBNull.Value
                Else
                    MyDr.Item(COL_DEBIT) = Math.Round(dblTemp, 2)
                End If
                dblTemp = 0.0#
                '记录发生额
            ElseIf MyDr.Item("") = "" Then
            ElseIf MyDr.Item(COL_VOUCHER_NO) = "5" Then
                If Math.Abs(ImeHelper.ToDoubleOrZero(MyDr.Item(COL_DEBIT))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                    MyDr.Item(COL_DEBIT) = DBNull.Value
                Else
                    MyDr.Item(COL_DEBIT) = Math.Round(MyDr.Item(COL_DEBIT), 2)
                End If
            Else
                dblTemp = dblTemp + ImeHelper.ToDoubleOrZero(MyDr.Item(COL_DEBIT))
                If Math.Abs(ImeHelper.ToDoubleOrZero(MyDr.Item(COL_DEBIT))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                    MyDr.Item(COL_DEBIT) = DBNull.Value
                Else
                    MyDr.Item(COL_DEBIT) = Math.Round(MyDr.Item(COL_DEBIT), 2)
                End If
            End If
        Next
        '
        'Get period summary
        MyDt1.AcceptChanges()
        ' The credit column gets the same treatment, so each "9" row ends with both debit and
        ' credit subtotals for its block.
        dblTemp = 0.0#
        For Each MyDr In MyDt1.Rows
            If MyDr.Item(COL_VOUCHER_NO) = "9" Then
                If Math.Abs(dblTemp) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                    MyDr.Item(COL_CREDIT) = DBNull.Value
                Else
                    MyDr.Item(COL_CREDIT) = Math.Round(dblTemp, 2)
                End If
                dblTemp = 0.0#
                '记录发生额
            ElseIf MyDr.Item("") = "" Then
            ElseIf MyDr.Item(COL_VOUCHER_NO) = "5" Then
                If Math.Abs(ImeHelper.ToDoubleOrZero(MyDr.Item(COL_CREDIT))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                    MyDr.Item(COL_CREDIT) = DBNull.Value
                Else
                    MyDr.Item(COL_CREDIT) = Math.Round(MyDr.Item(COL_CREDIT), 2)
                End If
            Else
                dblTemp = dblTemp + ImeHelper.ToDoubleOrZero(MyDr.Item(COL_CREDIT))
                If Math.Abs(ImeHelper.ToDoubleOrZero(MyDr.Item(COL_CREDIT))) <= AppConfig.DatabaseModule.ZERO_PRECISION Then
                    MyDr.Item(COL_CREDIT) = DBNull.Value
                Else
                    MyDr.Item(COL_CREDIT) = Math.Round(MyDr.Item(COL_CREDIT), 2)
                End If
            End If
        Next
        MyDt1.AcceptChanges()
        Try
            ' The fully computed table is bound only after all passes finish, so the grid never
            ' shows partial sums.
            _bindingSource.DataSource = _dataTable
            ' No sort is applied, so the view keeps the insertion order that
            ' the subtotal passes depended on.
            _bindingSource.Sort = Nothing
            dgvDataList.DataSource = _bindingSource
            ' Language texts are applied after binding, once the grid has generated its columns
            ' from the table.
            ChangeInterfaceLanguage()
        Catch excpError As Exception
            ' Binding failures are written to the audit log with the error number and description,
            ' tagged with the form name joined to cCtrl, and the form stays open.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Name + cCtrl, MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
End Class
