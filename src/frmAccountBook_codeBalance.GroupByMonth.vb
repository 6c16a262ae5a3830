Option Compare Text
Imports System.Data.OleDb
Imports AppConfig
Imports DataConversion
Imports FinanceCommands
Imports Helpers
Imports Localization
Imports Logging
Imports Status
Imports Tracking

Partial Public Class frmAccountBook_codeBalance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the balance table in stages. Source rows are read and inserted into a working table,
    ''' the subordinate balances are optionally updated, and summed rows are added for each account
    ''' level up to _codeGrade. The table is then re-read, near-zero amounts are blanked, a total
    ''' row is appended and the result is bound to the grid. It reads the form's StartDate, EndDate,
    ''' BalanceType and _codeGrade.
    ''' </summary>
    Public Sub Calc_GroupByMonth(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strCurrency As String, _
                                ByVal intCodeGrade As Integer, ByVal fIncludeUnpostData As Boolean)

        ' The header texts are set in their own Try, so a failure there does not stop the
        ' calculation that follows.
        Try
            WorkspaceHelpers.StyleGridDefault(dgvDataList)
            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(280, "prb_day", "月份"))
            System.Windows.Forms.Application.DoEvents()
            '==显示时间
            Me.txtPeriod.Text = StartDate & StringTable.GetString(23882) & EndDate


            '==显示币种
            Me.txtCurrency.Text = CStr(IIf(BalanceType = "RMB", AuditLog.FormatRecordText(180, "prb_PeopleMoney", "人民币"), BalanceType))


        Catch ex As Exception


        End Try
        ' The Finally at the end hides this indicator whether the calculation completes or throws.
        WorkspaceHelpers.ShowWaiting(StringTable.GetString(23928))
        Try

        '0==循环所有科目,计算科目在某个月的余额----------------------
        SqlExecutor.SqlAction(StringTable.GetString(23960), DatabaseModule.OpenUseConn())
        ' Both statements run on the shared connection before the source query, so whatever they
        ' set up is in place when the rows are read and inserted.
        SqlExecutor.SqlAction(StringTable.GetString(24044), DatabaseModule.OpenUseConn())
        '2.1创建计算的数据表
        WorkspaceHelpers.ShowWaiting(StringTable.GetString(24138))
        Dim strSQL As String
        ' The query is chosen by comparing BalanceType with a fixed string-table entry. Only the
        ' other branch concatenates BalanceType into the SQL. Start and end dates are concatenated
        ' in both branches.
        If BalanceType = StringTable.GetString(24162) Then
            strSQL = StringTable.GetString(24176) & StartDate & StringTable.GetString(25078) & EndDate & StringTable.GetString(25096)

        Else
            strSQL = StringTable.GetString(25102) & BalanceType & StringTable.GetString(26036) & StartDate & StringTable.GetString(26134) & EndDate & StringTable.GetString(26152)

        End If

        Dim oleDataAdapter_source As New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        Dim DataTable_Excel As New DataTable
        oleDataAdapter_source.Fill(DataTable_Excel)

        strSQL = StringTable.GetString(26160)
        Dim oleDataAdapter As New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        Dim oleDataAdapterCommandBuilder As New OleDbCommandBuilder(oleDataAdapter)

        Dim objDataTable As New DataTable
        ' The table is filled first so NewRow returns rows with the query's schema.
        oleDataAdapter.Fill(objDataTable)
        Dim lngDate As Long

        For Each lrowTmp As DataRow In DataTable_Excel.Rows
            '增加一行记录
            Dim objDataRow_Tmp As DataRow

            objDataRow_Tmp = objDataTable.NewRow
            objDataRow_Tmp("cn_custid") = lrowTmp("cn_custid")
            objDataRow_Tmp("yf_print_flag") = lrowTmp("yf_print_flag")

            objDataRow_Tmp("cn_qcye") = ImeHelper.ToDoubleOrZero(lrowTmp("cn_qcye"))
            objDataRow_Tmp("cn_mcjf") = ImeHelper.ToDoubleOrZero(lrowTmp("cn_mcjf"))
            objDataRow_Tmp("cn_mcdf") = ImeHelper.ToDoubleOrZero(lrowTmp("cn_mcdf"))
            objDataRow_Tmp("cn_mcjf_ps") = ImeHelper.ToDoubleOrZero(lrowTmp("cn_mcjf_ps"))
            objDataRow_Tmp("cn_mcdf_ps") = ImeHelper.ToDoubleOrZero(lrowTmp("cn_mcdf_ps"))
            objDataRow_Tmp("cn_qmye") = ImeHelper.ToDoubleOrZero(lrowTmp("cn_qmye"))
            objDataRow_Tmp(StringTable.GetString(26814)) = lrowTmp(StringTable.GetString(26834))

            objDataTable.Rows.Add(objDataRow_Tmp)

        Next

        ' All rows added in the loop are inserted in a single Update.
        oleDataAdapter.Update(objDataTable)

        ' Subordinate balances are updated only when _includeSubordinate is set. This happens
        ' before the table is re-read, so the level steps below see the updated data.
        If _includeSubordinate Then
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(26854))
            UpdateAccountBalances()
        End If

        ' The table is re-read after the inserts, and a new command builder is tied to the new
        ' adapter. Each level block below appends to this same table and writes through this
        ' adapter.
        strSQL = StringTable.GetString(26888)
        oleDataAdapter = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        oleDataAdapterCommandBuilder = New OleDbCommandBuilder(oleDataAdapter)
        objDataTable = New DataTable
        oleDataAdapter.Fill(objDataTable)

        '一级到四级科目
        If _codeGrade >= 1 Then
            '子类科目，把发生额加入到相应的父科目中
            Call WorkspaceHelpers.ShowWaiting(StringTable.GetString(27060))

            ' The first-segment length is concatenated into the query twice. For example, a length
            ' of 3 puts "3" in both places. The levels are cumulative: a _codeGrade of 3 runs the
            ' blocks for levels 1, 2 and 3 in that order.
            strSQL = StringTable.GetString(27116) & CStr(DatabaseHelper.FirstSegmentLength) & _
            StringTable.GetString(27218) & CStr(DatabaseHelper.FirstSegmentLength) & _
            StringTable.GetString(27974)

            Dim oleDataAdapterSum As New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            Dim DataTable_ExcelSum As New DataTable
            oleDataAdapterSum.Fill(DataTable_ExcelSum)
            For Each lrowTmp As DataRow In DataTable_ExcelSum.Rows
                '增加一行记录
                Dim objDataRow_Tmp As DataRow

                objDataRow_Tmp = objDataTable.NewRow
                ' Each summed row becomes a new row keyed by cn_custid_mid.
                objDataRow_Tmp("cn_custid") = lrowTmp("cn_custid_mid")
                objDataRow_Tmp(StringTable.GetString(28062)) = lrowTmp(StringTable.GetString(28094))
                If ImeHelper.ToDoubleOrZero(lrowTmp("cn_qcye")) > 0 Then
                    objDataRow_Tmp("cn_qcye") = lrowTmp("cn_qcye")
                ElseIf ImeHelper.ToDoubleOrZero(lrowTmp("cn_qcye")) < 0 Then
                    objDataRow_Tmp("cn_qcye") = -1 * lrowTmp("cn_qcye")
                End If
                ' The four movement columns are copied unchanged, with no conversion or sign
                ' handling.
                objDataRow_Tmp("cn_mcjf") = lrowTmp("cn_mcjf")
                objDataRow_Tmp("cn_mcdf") = lrowTmp("cn_mcdf")
                objDataRow_Tmp("cn_mcjf_ps") = lrowTmp("cn_mcjf_ps")
                objDataRow_Tmp("cn_mcdf_ps") = lrowTmp("cn_mcdf_ps")
                ' The closing balance follows the same sign rule as the opening balance above.
                If ImeHelper.ToDoubleOrZero(lrowTmp("cn_qmye")) > 0 Then
                    objDataRow_Tmp("cn_qmye") = lrowTmp("cn_qmye")
                ElseIf ImeHelper.ToDoubleOrZero(lrowTmp("cn_qmye")) < 0 Then
                    objDataRow_Tmp("cn_qmye") = -1 * lrowTmp("cn_qmye")
                End If
                objDataTable.Rows.Add(objDataRow_Tmp)

            Next
            ' By default, DataAdapter.Update accepts changes after writing. Rows inserted here are
            ' therefore not inserted again by the next level's Update, which sends only that
            ' level's new rows.
            oleDataAdapter.Update(objDataTable)

        End If

        If _codeGrade >= 2 Then
            '子类科目，把发生额加入到相应的父科目中
            Call WorkspaceHelpers.ShowWaiting(StringTable.GetString(28844))

            ' The prefix length is the sum of the first two segment lengths. For example, 3 and 2
            ' give 5.
            strSQL = StringTable.GetString(28902) & CStr(DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength) & _
            StringTable.GetString(29004) & CStr(DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength) & _
            StringTable.GetString(29760)

            Dim oleDataAdapterSum As New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            Dim DataTable_ExcelSum As New DataTable
            oleDataAdapterSum.Fill(DataTable_ExcelSum)
            For Each lrowTmp As DataRow In DataTable_ExcelSum.Rows
                '增加一行记录
                Dim objDataRow_Tmp As DataRow

                objDataRow_Tmp = objDataTable.NewRow
                objDataRow_Tmp("cn_custid") = lrowTmp("cn_custid_mid")
                objDataRow_Tmp(StringTable.GetString(29848)) = lrowTmp(StringTable.GetString(29880))
                If ImeHelper.ToDoubleOrZero(lrowTmp("cn_qcye")) > 0 Then
                    objDataRow_Tmp("cn_qcye") = lrowTmp("cn_qcye")
                ElseIf ImeHelper.ToDoubleOrZero(lrowTmp("cn_qcye")) < 0 Then
                    objDataRow_Tmp("cn_qcye") = -1 * lrowTmp("cn_qcye")
                End If
                objDataRow_Tmp("cn_mcjf") = lrowTmp("cn_mcjf")
                objDataRow_Tmp("cn_mcdf") = lrowTmp("cn_mcdf")
                objDataRow_Tmp("cn_mcjf_ps") = lrowTmp("cn_mcjf_ps")
                objDataRow_Tmp("cn_mcdf_ps") = lrowTmp("cn_mcdf_ps")
                If ImeHelper.ToDoubleOrZero(lrowTmp("cn_qmye")) > 0 Then
                    objDataRow_Tmp("cn_qmye") = lrowTmp("cn_qmye")
                ElseIf ImeHelper.ToDoubleOrZero(lrowTmp("cn_qmye")) < 0 Then
                    objDataRow_Tmp("cn_qmye") = -1 * lrowTmp("cn_qmye")
                End If
                objDataTable.Rows.Add(objDataRow_Tmp)

            Next
            oleDataAdapter.Update(objDataTable)

        End If

        If _codeGrade >= 3 Then
            '子类科目，把发生额加入到相应的父科目中
            Call WorkspaceHelpers.ShowWaiting(StringTable.GetString(30630))

            ' The prefix length is the sum of the first three segment lengths. For example, 3, 2
            ' and 2 give 7.
            strSQL = StringTable.GetString(30686) & CStr(DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength) & _
            StringTable.GetString(30788) & CStr(DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength) & _
            StringTable.GetString(31544)

            Dim oleDataAdapterSum As New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            Dim DataTable_ExcelSum As New DataTable
            oleDataAdapterSum.Fill(DataTable_ExcelSum)
            For Each lrowTmp As DataRow In DataTable_ExcelSum.Rows
                '增加一行记录
                Dim objDataRow_Tmp As DataRow

                objDataRow_Tmp = objDataTable.NewRow
                objDataRow_Tmp("cn_custid") = lrowTmp("cn_custid_mid")
                objDataRow_Tmp(StringTable.GetString(31632)) = lrowTmp(StringTable.GetString(31664))
                If ImeHelper.ToDoubleOrZero(lrowTmp("cn_qcye")) > 0 Then
                    objDataRow_Tmp("cn_qcye") = lrowTmp("cn_qcye")
                ElseIf ImeHelper.ToDoubleOrZero(lrowTmp("cn_qcye")) < 0 Then
                    objDataRow_Tmp("cn_qcye") = -1 * lrowTmp("cn_qcye")
                End If
                objDataRow_Tmp("cn_mcjf") = lrowTmp("cn_mcjf")
                objDataRow_Tmp("cn_mcdf") = lrowTmp("cn_mcdf")
                objDataRow_Tmp("cn_mcjf_ps") = lrowTmp("cn_mcjf_ps")
                objDataRow_Tmp("cn_mcdf_ps") = lrowTmp("cn_mcdf_ps")
                If ImeHelper.ToDoubleOrZero(lrowTmp("cn_qmye")) > 0 Then
                    objDataRow_Tmp("cn_qmye") = lrowTmp("cn_qmye")
                ElseIf ImeHelper.ToDoubleOrZero(lrowTmp("cn_qmye")) < 0 Then
                    objDataRow_Tmp("cn_qmye") = -1 * lrowTmp("cn_qmye")
                End If
                objDataTable.Rows.Add(objDataRow_Tmp)

            Next
            oleDataAdapter.Update(objDataTable)

        End If

        If _codeGrade >= 4 Then
            '子类科目，把发生额加入到相应的父科目中
            Call WorkspaceHelpers.ShowWaiting(StringTable.GetString(32414))

            ' The prefix length is the sum of all four segment lengths. For example, 3, 2, 2 and 2
            ' give 9.
            strSQL = StringTable.GetString(32470) & CStr(DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength + DatabaseHelper.FourthSegmentLength) & _
            StringTable.GetString(32572) & CStr(DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength + DatabaseHelper.FourthSegmentLength) & _
            StringTable.GetString(33328)

            Dim oleDataAdapterSum As New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            Dim DataTable_ExcelSum As New DataTable
            oleDataAdapterSum.Fill(DataTable_ExcelSum)
            For Each lrowTmp As DataRow In DataTable_ExcelSum.Rows
                '增加一行记录
                Dim objDataRow_Tmp As DataRow

                objDataRow_Tmp = objDataTable.NewRow
                objDataRow_Tmp("cn_custid") = lrowTmp("cn_custid_mid")
                objDataRow_Tmp(StringTable.GetString(33416)) = lrowTmp(StringTable.GetString(33448))
                If ImeHelper.ToDoubleOrZero(lrowTmp("cn_qcye")) > 0 Then
                    objDataRow_Tmp("cn_qcye") = lrowTmp("cn_qcye")
                ElseIf ImeHelper.ToDoubleOrZero(lrowTmp("cn_qcye")) < 0 Then
                    objDataRow_Tmp("cn_qcye") = -1 * lrowTmp("cn_qcye")
                End If
                objDataRow_Tmp("cn_mcjf") = lrowTmp("cn_mcjf")
                objDataRow_Tmp("cn_mcdf") = lrowTmp("cn_mcdf")
                objDataRow_Tmp("cn_mcjf_ps") = lrowTmp("cn_mcjf_ps")
                objDataRow_Tmp("cn_mcdf_ps") = lrowTmp("cn_mcdf_ps")
                If ImeHelper.ToDoubleOrZero(lrowTmp("cn_qmye")) > 0 Then
                    objDataRow_Tmp("cn_qmye") = lrowTmp("cn_qmye")
                ElseIf ImeHelper.ToDoubleOrZero(lrowTmp("cn_qmye")) < 0 Then
                    objDataRow_Tmp("cn_qmye") = -1 * lrowTmp("cn_qmye")
                End If
                objDataTable.Rows.Add(objDataRow_Tmp)

            Next
            oleDataAdapter.Update(objDataTable)

        End If

        '汇总求合计
        Call WorkspaceHelpers.ShowWaiting(StringTable.GetString(34198))
        ' A fresh adapter and command builder read the finished table, so the edits in the loop
        ' below can be written back.
        strSQL = StringTable.GetString(34224)
        oleDataAdapter = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        oleDataAdapterCommandBuilder = New OleDbCommandBuilder(oleDataAdapter)

        objDataTable = New DataTable
        oleDataAdapter.Fill(objDataTable)
        ' lngDate is reset and reused as a row counter for the ln column.
        lngDate = 0

        ''对啦，加入期初与期末余额的平衡
        Dim dblqcyeOfsum As Double = 0
        Dim dblmcjfOfsum As Double = 0

        Dim dblqmyeOfsum As Double = 0
        Dim dblmcdfOfsum As Double = 0
        Dim dbltzjfOfsum As Double = 0
        Dim dbltzdfOfsum As Double = 0

        Dim dblmcjf_psOfsum As Double = 0
        Dim dblmcdf_psOfsum As Double = 0

        For Each objDataRow As DataRow In objDataTable.Rows
            ' custid receives the lookup name of each row's cn_custid.
            objDataRow("custid") = DatabaseHelper.GetLookupName(CStr(objDataRow("cn_custid")))
            If System.Math.Abs(ImeHelper.ToDoubleOrZero(objDataRow("cn_qcye"))) < DatabaseModule.ZERO_PRECISION Then objDataRow("cn_qcye") = System.DBNull.Value
            If System.Math.Abs(ImeHelper.ToDoubleOrZero(objDataRow("cn_mcjf"))) < DatabaseModule.ZERO_PRECISION Then objDataRow("cn_mcjf") = System.DBNull.Value
            If System.Math.Abs(ImeHelper.ToDoubleOrZero(objDataRow("cn_mcdf"))) < DatabaseModule.ZERO_PRECISION Then objDataRow("cn_mcdf") = System.DBNull.Value
            If System.Math.Abs(ImeHelper.ToDoubleOrZero(objDataRow("cn_mcjf_ps"))) < DatabaseModule.ZERO_PRECISION Then objDataRow("cn_mcjf_ps") = System.DBNull.Value
            If System.Math.Abs(ImeHelper.ToDoubleOrZero(objDataRow("cn_mcdf_ps"))) < DatabaseModule.ZERO_PRECISION Then objDataRow("cn_mcdf_ps") = System.DBNull.Value
            If System.Math.Abs(ImeHelper.ToDoubleOrZero(objDataRow("cn_qmye"))) < DatabaseModule.ZERO_PRECISION Then objDataRow("cn_qmye") = System.DBNull.Value
            If System.Math.Abs(ImeHelper.ToDoubleOrZero(objDataRow("cn_tzjf"))) < DatabaseModule.ZERO_PRECISION Then objDataRow("cn_tzjf") = System.DBNull.Value
            If System.Math.Abs(ImeHelper.ToDoubleOrZero(objDataRow("cn_tzdf"))) < DatabaseModule.ZERO_PRECISION Then objDataRow("cn_tzdf") = System.DBNull.Value

            ' ln numbers the rows 0, 1, 2 and so on, in the order the query returned them.
            objDataRow("ln") = lngDate
            ' Only detail codes and codes whose level equals _codeGrade add to the totals.
            ' Rolled-up parent rows at other levels are therefore not added on top of the rows
            ' beneath them. A detail code at the selected level is still counted once.
            If DatabaseHelper.IsDetailCode(CStr(objDataRow("cn_custid"))) OrElse DatabaseHelper.GetLookupLevel(CStr(objDataRow("cn_custid"))) = _codeGrade Then
                dblqcyeOfsum = dblqcyeOfsum + ImeHelper.ToDoubleOrZero(objDataRow("cn_qcye"))
                dblmcjfOfsum = dblmcjfOfsum + ImeHelper.ToDoubleOrZero(objDataRow("cn_mcjf"))
                dblmcdfOfsum = dblmcdfOfsum + ImeHelper.ToDoubleOrZero(objDataRow("cn_mcdf"))
                dblmcjf_psOfsum = dblmcjf_psOfsum + ImeHelper.ToDoubleOrZero(objDataRow("cn_mcjf_ps"))
                dblmcdf_psOfsum = dblmcdf_psOfsum + ImeHelper.ToDoubleOrZero(objDataRow("cn_mcdf_ps"))
                dblqmyeOfsum = dblqmyeOfsum + ImeHelper.ToDoubleOrZero(objDataRow("cn_qmye"))
                dbltzjfOfsum = dbltzjfOfsum + ImeHelper.ToDoubleOrZero(objDataRow("cn_tzjf"))
                dbltzdfOfsum = dbltzdfOfsum + ImeHelper.ToDoubleOrZero(objDataRow("cn_tzdf"))
            End If

            ' After the loop the counter equals the row count. For example, 12 rows get ln 0 to
            ' 11, and the total row gets 12.
            lngDate = lngDate + 1
        Next
        Call WorkspaceHelpers.ShowWaiting(StringTable.GetString(35312))
        ' The names, blanks and ln values are written back before the total row exists.
        oleDataAdapter.Update(objDataTable)
        objDataTable.AcceptChanges()
        Dim dr As DataRow = objDataTable.NewRow
        dr("cn_custid") = AuditLog.FormatRecordText(246, "cn_total", "合计")
        dr("cn_qcye") = dblqcyeOfsum
        dr("cn_mcjf") = dblmcjfOfsum
        dr("cn_mcdf") = dblmcdfOfsum
        dr("cn_mcjf_ps") = dblmcjf_psOfsum
        dr("cn_mcdf_ps") = dblmcdf_psOfsum
        dr("cn_qmye") = dblqmyeOfsum
        dr("cn_tzjf") = dbltzjfOfsum
        dr("cn_tzdf") = dbltzdfOfsum
        dr("ln") = lngDate
        dr("subcode") = True
        objDataTable.Rows.Add(dr)
        oleDataAdapter.Update(objDataTable)
        objDataTable.AcceptChanges()

        '显示数据
        Me.gDTLUsrCodeBalance = objDataTable

        Try
            ' The grid is bound through bsDayLog sorted by cn_custid. The displayed order,
            ' including where the total row appears, therefore follows that text sort rather than
            ' ln.
            Me.bsDayLog.DataSource = objDataTable
            Me.bsDayLog.Sort = "cn_custid"
            dgvDataList.DataSource = bsDayLog
            System.Windows.Forms.Application.DoEvents()
            ' Columns are formatted after binding, and user column reordering is switched off only
            ' after SaveGridEdits.
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
            WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
            dgvDataList.AllowUserToOrderColumns = False
        Catch ex As Exception
            ' A display failure is logged here. The calculated table has already been stored in
            ' gDTLUsrCodeBalance.
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(35726), System.Windows.Forms.MessageBoxIcon.Exclamation, False)
        End Try

        Catch ex As Exception
            ' An error at any calculation step is logged, and the remaining steps are skipped.
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(35726), System.Windows.Forms.MessageBoxIcon.Exclamation, False)
        Finally
            Call WorkspaceHelpers.HideWaiting()
        End Try

    End Sub

End Class
