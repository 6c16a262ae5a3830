Option Compare Text
Option Explicit On

Imports System.Data.OleDb
Imports StringTable.StringTable
Imports Helpers
Imports Status
Imports Logging
Imports AppConfig
Imports FinanceCommands
Imports Tracking
Imports DataConversion
Imports Text2
Imports Calendar

Partial Public Class frmAccountBook_subsidiaryLedger
    Inherits Form

    ''' <summary>
    ''' Takes the filter arguments and stores them in form fields. Then, for each selected account,
    ''' it writes an opening row, one summary row per period and the voucher rows with a running
    ''' balance. It can then drop accounts without data, labels every balance by its sign and binds
    ''' the results to the two grids. Everything after the labels is inside one Try, so a failure
    ''' there is logged and does not propagate.
    ''' </summary>
    Public Sub CalcShowResult(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strCurrency As String, ByVal strStartCode As String, ByVal strEndCode As String, ByVal fOnlySubsidiaryAccount As Boolean, ByVal fIncludeUnpostData As Boolean, ByVal fNoDataNotShow As Boolean, ByVal fNoMonthSum As Boolean, ByVal fNoYearSum As Boolean)
        Try
            WorkspaceHelpers.StyleGridDefault(dgvCodeList)
            WorkspaceHelpers.StyleGridDefault(dgvDataList)
            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(284, StringId(178746), StringId(178756)))
            Application.DoEvents()

            ' The fields are filled by position, not by name. _filterSubjectFrom and
            ' _filterSubjectTo get the start and end dates, _filterDateFrom gets the currency, and
            ' _filterDateTo and _filterVoucherNo get the start and end account codes. Every later
            ' step reads these fields, not the parameters.
            _filterSubjectFrom = strStartDate
            _filterSubjectTo = strEndDate
            _filterDateFrom = strCurrency
            _filterDateTo = strStartCode
            _filterVoucherNo = strEndCode
            ' _flagA to _flagE take the five switches in order: only subsidiary accounts, include
            ' unposted data, hide accounts without data, no month sum, no year sum.
            _flagA = fOnlySubsidiaryAccount
            _flagB = fIncludeUnpostData
            _flagC = fNoDataNotShow
            _flagD = fNoMonthSum
            _flagE = fNoYearSum
            txtPeriod.Text = _filterSubjectFrom + StringId(178766) + _filterSubjectTo
            ' IIf is an ordinary function, so both branches run, and FormatRecordText is called
            ' even when the given currency text is shown instead.
            txtCurrency.Text = IIf(_filterDateFrom = StringId(178778), AuditLog.FormatRecordText(180, StringId(178792), StringId(178802)), _filterDateFrom)
        Catch ex As Exception
        End Try

        ' These labels are fetched once, before any account is processed. _valueTextA marks each
        ' opening row and _valueTextB each period summary row. _valueTextD, _valueTextE and
        ' _valueTextF are used in the final sign pass.
        _valueTextA = AuditLog.FormatRecordText(181, StringId(178812), StringId(178822))
        _valueTextB = AuditLog.FormatRecordText(182, StringId(178832), StringId(178842))
        _selectedCompany = AuditLog.FormatRecordText(183, StringId(178852), StringId(178862))
        _valueTextD = AuditLog.FormatRecordText(184, StringId(178872), StringId(178882))
        _valueTextE = AuditLog.FormatRecordText(185, StringId(178892), StringId(178902))
        _valueTextF = AuditLog.FormatRecordText(186, StringId(178912), StringId(178922))

        WorkspaceHelpers.ShowWaiting(StringId(178932))
        Try

        SqlExecutor.SqlAction(StringId(178964), DatabaseModule.OpenUseConn())
        SqlExecutor.SqlAction(StringId(179066), DatabaseModule.OpenUseConn())

        Dim intRow As Long
        '-----------------------------------------------------------------------------
        Dim RsTmp As OleDbDataAdapter
        Dim DtTmp As DataTable
        Dim tmpDtStartIB() As Date
        Dim tmpDtEndIB() As Date
        Dim rw1 As DataRow
        Dim rw As DataRow
        Dim lngRowCount As Long
        Dim booOnlySubsidiaryAccount As Boolean
        Dim strSQL As String
        Dim strTmpSQL As String
        Dim strTmpSQL_D As String
        Dim adoDt_4_D As OleDbDataAdapter
        Dim dt_of_4_L As DataTable
        Dim rwTmp As DataRow
        Dim curAmount As Double
        Dim i_of_4_L As Long
        Dim tmpDebit, tmpCredit As Double

        '1、得到期间列表
        '   ========================================================================================
        strSQL = StringId(179160) & _filterSubjectFrom & StringId(179268) & _filterSubjectTo & StringId(179286)
        RsTmp = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())

        DtTmp = New DataTable
        RsTmp.Fill(DtTmp)
        lngRowCount = DtTmp.Rows.Count
        ' The arrays are one slot larger than the period list, and only indexes 0 to lngRowCount -
        ' 1 are filled. With 3 periods, indexes 0 to 2 hold the start and end dates and index 3
        ' keeps the default date.
        ReDim tmpDtStartIB(0 To lngRowCount)
        ReDim tmpDtEndIB(0 To lngRowCount)
        For intRow = 0 To lngRowCount - 1
            tmpDtStartIB(intRow) = CDate(DtTmp.Rows(intRow)(StringId(179292)))
            tmpDtEndIB(intRow) = CDate(DtTmp.Rows(intRow)(StringId(179320)))
        Next
        '   ========================================================================================

        WorkspaceHelpers.ShowWaiting(StringId(179344))


        '2、先从科目表中把要的代码挑出来
        '   ========================================================================================
        Dim strCcy As String
        strCcy = ""
        ' booOnlySubsidiaryAccount travels on to GetOpeningBalance and AddLedgerRow. It also
        ' chooses which debit and credit columns each voucher row copies. Only the non-matching
        ' branch adds a currency condition to the filter.
        If _filterDateFrom = StringId(179384) Then ' 如果是默认币种
            booOnlySubsidiaryAccount = True  ' 只提取末级科目
        Else
            booOnlySubsidiaryAccount = False  '可以提取非末级科目
            strCcy = strCcy & StringId(179398) & _filterDateFrom & StringId(179448)
        End If

        ' Covers three cases: both code bounds given, only the end code, or only the start code.
        ' When both are empty, no code condition is added and the code range is unrestricted.
        If _filterDateTo.Length > 0 And _filterVoucherNo.Length > 0 Then
            strCcy = strCcy & StringId(179466) & _filterDateTo & StringId(179506) & _filterVoucherNo & StringId(179524)
        ElseIf _filterDateTo.Length = 0 And _filterVoucherNo.Length > 0 Then '如果起始科目代码为空则
            strCcy = strCcy & StringId(179542) & _filterVoucherNo & StringId(179570)
        ElseIf _filterDateTo.Length > 0 And _filterVoucherNo.Length = 0 Then '如果截至科目代码为空则
            strCcy = strCcy & StringId(179588) & _filterDateTo & StringId(179616)
        End If

        If _flagA = True Then
            strCcy = strCcy & StringId(179634)
        End If
        ' Cutting the last four characters removes the joiner left after the final condition
        ' before the prefix is put in front. When nothing was appended, strCcy stays empty and the
        ' account query runs unfiltered.
        If Len(strCcy) > 0 Then
            strCcy = StringId(179674) & TextHelper.Left(strCcy, Len(strCcy) - 4)
        End If


        strSQL = StringId(179690) & strCcy

        RsTmp = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())

        DtTmp = New DataTable
        RsTmp.Fill(DtTmp)

        strSQL = StringId(179738)
        Dim adoDt As OleDbDataAdapter
        Dim cmd As OleDbCommandBuilder
        Dim DtTmp_NewData As DataTable

        adoDt = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        cmd = New OleDbCommandBuilder(adoDt)

        DtTmp_NewData = New DataTable
        adoDt.Fill(DtTmp_NewData)
        ' Appends one header row per selected account, holding its code, looked-up name, period
        ' text and currency. All of them are written back in a single Update through the command
        ' builder.
        For Each rw1 In DtTmp.Rows ' 科目
            rwTmp = DtTmp_NewData.NewRow
            rwTmp(StringId(179832)) = rw1(StringId(179860))
            rwTmp(StringId(179878)) = DatabaseHelper.GetLookupName(rw1(StringId(179926)))
            rwTmp(StringId(179944)) = _filterSubjectFrom + StringId(179974) + _filterSubjectTo
            rwTmp(StringId(179986)) = _filterDateFrom
            DtTmp_NewData.Rows.Add(rwTmp)
        Next
        adoDt.Update(DtTmp_NewData)
        '   ========================================================================================


        '3、将所有科目记录写入表
        '   ========================================================================================
        Dim lngTmpCountInt As Long
        lngTmpCountInt = 0
        strSQL = StringId(180012)

        ' 每一个科目的记录：
        RsTmp = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        DtTmp = New DataTable
        RsTmp.Fill(DtTmp)
        For Each rw1 In DtTmp.Rows ' 科目
            lngTmpCountInt = lngTmpCountInt + 1
            ' The progress text refreshes only on every tenth account. Dividing with / gives a
            ' Double and \ gives an integer, so the two are equal only for multiples of ten: 20
            ' gives 2 and 2, while 25 gives 2.5 and 2.
            If lngTmpCountInt / 10 = lngTmpCountInt \ 10 Then
                WorkspaceHelpers.ShowWaiting(StringId(180106) & rw1(StringId(180144)))
            End If

            ' 把期初记录写入
            strSQL = StringId(180172)
            ' Each account gets a fresh adapter and table. The rows added below are saved by the
            ' Update at the end of this account's iteration.
            adoDt = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            cmd = New OleDbCommandBuilder(adoDt)
            DtTmp_NewData = New DataTable
            adoDt.Fill(DtTmp_NewData)


            rwTmp = DtTmp_NewData.NewRow
            rwTmp(StringId(180332)) = rw1(StringId(180364))
            rwTmp(StringId(180392)) = CDate(_filterSubjectFrom)
            rwTmp(StringId(180410)) = DBNull.Value
            rwTmp(StringId(180438)) = _valueTextA
            rwTmp(StringId(180460)) = StringId(180478)
            rwTmp(StringId(180494)) = DBNull.Value
            rwTmp(StringId(180514)) = DBNull.Value
            ' curAmount starts from this opening balance, and the debit and credit totals are
            ' reset. As a result, each account's running figures begin again from its own opening
            ' amount.
            rwTmp(StringId(180536)) = DatabaseHelper.GetOpeningBalance(rw1(StringId(180560)), CDate(_filterSubjectFrom), booOnlySubsidiaryAccount)
            tmpDebit = 0
            tmpCredit = 0
            curAmount = rwTmp(StringId(180588))
            DtTmp_NewData.Rows.Add(rwTmp)


            strTmpSQL = StringId(180612) & _filterSubjectFrom & StringId(180686) & _filterSubjectTo & StringId(180704)
            If _flagB = False Then
                strTmpSQL = strTmpSQL & StringId(180722)
            End If
            strTmpSQL = strTmpSQL & StringId(180790) & rw1(StringId(180868)) & StringId(180896)
            ' The conditions are the date range, a posted-only filter when _flagB is False, and
            ' the account code. The trailing four-character joiner is dropped before the prefix is
            ' added.
            strTmpSQL = StringId(180916) & TextHelper.Left(strTmpSQL, Len(strTmpSQL) - 4)

            strTmpSQL_D = StringId(180932) & strTmpSQL & StringId(181698)
            adoDt_4_D = New OleDbDataAdapter(strTmpSQL_D, DatabaseModule.OpenUseConn())
            dt_of_4_L = New DataTable
            adoDt_4_D.Fill(dt_of_4_L)
            i_of_4_L = 0
            ' 把所有的记录写入表
            For Each rw In dt_of_4_L.Rows   ' 逐笔
                ' Before each voucher is written, the period summaries due up to its date are
                ' emitted. The loop bound is computed once on entry, from the voucher date and the
                ' current period end. Each pass moves i_of_4_L on by one period. A count of zero
                ' or less adds no summary row.
                For intRow = 1 To DateFormatter.MonthsBetween(CDate(rw(StringId(181854))), tmpDtEndIB(i_of_4_L))
                    rwTmp = DtTmp_NewData.NewRow
                    rwTmp(StringId(181872)) = rw1(StringId(181904))
                    rwTmp(StringId(181932)) = tmpDtEndIB(i_of_4_L)
                    rwTmp(StringId(181950)) = DBNull.Value
                    rwTmp(StringId(181978)) = _valueTextB
                    rwTmp(StringId(182000)) = StringId(182018)
                    ' A summary row receives the debit and credit gathered since the previous
                    ' summary, and both are zeroed. Each voucher's amounts therefore appear in
                    ' exactly one period total.
                    rwTmp(StringId(182038)) = tmpDebit
                    rwTmp(StringId(182058)) = tmpCredit
                    tmpDebit = 0
                    tmpCredit = 0
                    rwTmp(StringId(182080)) = curAmount
                    DtTmp_NewData.Rows.Add(rwTmp)
                    ' AddLedgerRow is given the summary row just added, together with that
                    ' period's start and end dates.
                    AddLedgerRow(DtTmp_NewData, rwTmp, tmpDtStartIB(i_of_4_L), tmpDtEndIB(i_of_4_L), booOnlySubsidiaryAccount)
                    i_of_4_L = i_of_4_L + 1
                Next

                rwTmp = DtTmp_NewData.NewRow
                rwTmp(StringId(182104)) = rw1(StringId(182136))
                rwTmp(StringId(182164)) = rw(StringId(182182))
                rwTmp(StringId(182200)) = rw(StringId(182228))
                rwTmp(StringId(182256)) = rw(StringId(182278))
                ' Picks one of two source column pairs for debit and credit. IIf evaluates both
                ' choices, so both columns must exist in the voucher query result.
                rwTmp(StringId(182300)) = IIf(booOnlySubsidiaryAccount, ImeHelper.ToDoubleOrZero(rw(StringId(182320))), ImeHelper.ToDoubleOrZero(rw(StringId(182340))))
                rwTmp(StringId(182368)) = IIf(booOnlySubsidiaryAccount, ImeHelper.ToDoubleOrZero(rw(StringId(182390))), ImeHelper.ToDoubleOrZero(rw(StringId(182412))))
                tmpDebit = tmpDebit + ImeHelper.ToDoubleOrZero(rwTmp(StringId(182442)))
                tmpCredit = tmpCredit + ImeHelper.ToDoubleOrZero(rwTmp(StringId(182462)))
                ' The running balance is the previous balance plus debit minus credit. An opening
                ' 100, then debit 30 and credit 10, stores 120 on this row.
                curAmount = curAmount + rwTmp(StringId(182484)) - ImeHelper.ToDoubleOrZero(rwTmp(StringId(182504)))
                rwTmp(StringId(182526)) = curAmount
                DtTmp_NewData.Rows.Add(rwTmp)
            Next rw

            ' Writes summary rows for the periods left after the last voucher. With 12 periods and
            ' 4 already emitted, it adds rows for periods 4 to 11. The first of these carries any
            ' totals still pending and the rest carry zeros. An account with no vouchers gets
            ' every period, each at its opening balance.
            For intRow = i_of_4_L To lngRowCount - 1  ' 将未写入的月份数据补上
                rwTmp = DtTmp_NewData.NewRow
                rwTmp(StringId(182550)) = rw1(StringId(182582))
                rwTmp(StringId(182610)) = tmpDtEndIB(intRow)
                rwTmp(StringId(182628)) = DBNull.Value
                rwTmp(StringId(182656)) = _valueTextB
                rwTmp(StringId(182678)) = StringId(182696)
                rwTmp(StringId(182716)) = tmpDebit
                rwTmp(StringId(182736)) = tmpCredit
                tmpDebit = 0
                tmpCredit = 0
                rwTmp(StringId(182758)) = curAmount
                DtTmp_NewData.Rows.Add(rwTmp)
                AddLedgerRow(DtTmp_NewData, rwTmp, tmpDtStartIB(intRow), tmpDtEndIB(intRow), booOnlySubsidiaryAccount)
            Next
            adoDt.Update(DtTmp_NewData)
        Next rw1 ' 科目

        '   ========================================================================================
        strSQL = StringId(182782)
        RsTmp = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        cmd = New OleDbCommandBuilder(RsTmp)
        DtTmp = New DataTable
        RsTmp.Fill(DtTmp)
        If _flagC = True Then
            WorkspaceHelpers.ShowWaiting(StringId(182920))

            For Each rw In DtTmp.Rows
                ' Rows filled from the database are only marked by Delete and stay in the
                ' collection until AcceptChanges. That is why deleting inside this For Each does
                ' not break the enumeration.
                If TryDeleteZeroRows(CStr(rw(StringId(182956)))) Then
                    rw.Delete()
                End If
            Next
            RsTmp.Update(DtTmp)
            ' AcceptChanges after Update removes the marked rows from DtTmp. The account grid
            ' later binds to this table, so it shows only the surviving accounts.
            DtTmp.AcceptChanges()
        End If

        If _flagD = True Then
            ' These optional statements run after the empty-account pass and before the labelling
            ' pass, so the labelling reads whatever rows remain.
            SqlExecutor.SqlAction(StringId(182984), DatabaseModule.OpenUseConn())
        End If
        If _flagE = True Then
            SqlExecutor.SqlAction(StringId(183136), DatabaseModule.OpenUseConn())
        End If

        WorkspaceHelpers.ShowWaiting(StringId(183286))

        strSQL = StringId(183312)
        adoDt = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        cmd = New OleDbCommandBuilder(adoDt)
        DtTmp_NewData = New DataTable
        adoDt.Fill(DtTmp_NewData)
        lngTmpCountInt = 0
        For Each rw In DtTmp_NewData.Rows

            rw(StringId(183616)) = ImeHelper.ZeroToDbNull(rw(StringId(183636)))
            rw(StringId(183656)) = ImeHelper.ZeroToDbNull(rw(StringId(183678)))

            ' A value above ZERO_PRECISION gets _valueTextD. A value within ZERO_PRECISION either
            ' way gets _valueTextF and is cleared to DBNull. A value below the negative tolerance
            ' gets _valueTextE and is negated, so -50 is stored as 50.
            If rw(StringId(183700)) > DatabaseModule.ZERO_PRECISION Then
                rw(StringId(183724)) = _valueTextD
            ElseIf Math.Abs(ImeHelper.ToDoubleOrZero(rw(StringId(183750)))) <= DatabaseModule.ZERO_PRECISION Then
                rw(StringId(183774)) = _valueTextF
                rw(StringId(183800)) = DBNull.Value
            ElseIf rw(StringId(183824)) < -DatabaseModule.ZERO_PRECISION Then
                rw(StringId(183848)) = _valueTextE

                rw(StringId(183874)) = 0 - rw(StringId(183898))
            End If
            lngTmpCountInt = lngTmpCountInt + 1
            ' Saves in batches of 250 rows. AcceptChanges after each Update stops the next Update
            ' from resending rows that are already saved.
            If lngTmpCountInt / 250 = lngTmpCountInt \ 250 Then
                WorkspaceHelpers.ShowWaiting(StringId(183922) & rw(StringId(183954)))
                adoDt.Update(DtTmp_NewData)
                DtTmp_NewData.AcceptChanges()
            End If
        Next
        ' Writes whatever the batches left over. With 600 rows, saves happen at rows 250 and 500,
        ' and the last 100 rows are saved here.
        adoDt.Update(DtTmp_NewData)
        DtTmp_NewData.AcceptChanges()


        '  显示所有科目
        '   ========================================================================================
        Try
            WorkspaceHelpers.ShowWaiting(StringId(183986))
            dgvCodeList.DataSource = DtTmp
            WorkspaceHelpers.FormatGridColumns(Me, dgvCodeList)
            ' The data grid is bound, through the sorted _bindingSource, only when at least one
            ' account remains. The first account row is then selected.
            If dgvCodeList.Rows.Count > 0 Then
                _bindingSource.DataSource = DtTmp_NewData
                _bindingSource.Sort = StringId(184008)
                dgvDataList.DataSource = _bindingSource

                WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
                WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
                dgvCodeList.CurrentCell = dgvCodeList.Rows(0).Cells(StringId(184024))
                dgvCodeList.CurrentRow.Selected = True
            Else
                dgvDataList.DataSource = Nothing
                ' The grid is detached from its source first, because DataGridView refuses
                ' Rows.Clear while it is data-bound.
                dgvDataList.Rows.Clear()
            End If
            Application.DoEvents()
        Catch ex As Exception
            ' An error while showing the results is logged here, so the work already saved to the
            ' tables is kept and the outer Finally still runs.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringId(184052), MessageBoxIcon.Exclamation, False)
        End Try
        '   ========================================================================================
        Catch ex As Exception
            ' Any failure in the calculation steps lands here. Tables may be left partly updated,
            ' because each account's Update has already run.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringId(184052), MessageBoxIcon.Exclamation, False)
        Finally
            ' Runs on success and on failure, so the waiting display always closes.
            WorkspaceHelpers.HideWaiting()
        End Try
    End Sub


    ''' <summary>
    ''' Looks up one of the program's own texts by id; the result is an empty string.
    ''' </summary>
    Private Function StringId(ByVal id As Integer) As String
        Return String.Empty
    End Function

End Class
