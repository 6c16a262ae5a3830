Option Compare Text

Imports System.Data.OleDb
Imports Tracking
Imports AppConfig
Imports Calendar
Imports DataConversion
Imports Helpers
Imports Logging
Imports Status
Imports Text2

Partial Public Class frmAccountBook_multiColumnAccount
   Inherits Form

#Region " ===== 貸方多欄 ===== "
   ''' <summary>
   ''' Stores the six arguments in form fields and, once LoadReportColumns succeeds, fills
   ''' _dataTable with an opening row, one row per matching record and subtotal rows between them.
   ''' It then works out running balances, per-column sums and rounding in several passes, strips
   ''' columns whose names start with REC_9, and binds the result to dgvDataList. Field names differ
   ''' from the arguments: the start and end dates go into _filterAccountName and _codeText, and
   ''' later code reads them with CDate.
   ''' </summary>
   Public Sub CalcShow_credit(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strStartCode As String, ByVal intCodeGrade As Integer, ByVal fIncludeUnpostData As Boolean, ByVal fIncludeYearSummary As Boolean)
      Dim m_da As OleDbDataAdapter
      Dim dr As DataRow
      Dim drSource As DataRow
      Dim Column As DataColumn

      Try
         WorkspaceHelpers.StyleGridDefault(dgvDataList)
         ' DoEvents lets the restyled grid repaint before the long work below.
         Application.DoEvents()

         ' The fields are set first in the Try, so a failure in the header text or in usage
         ' logging is swallowed and the report still runs. A CDate failure later on is outside any
         ' Try and leaves the sub.
         _filterAccountName = strStartDate
         _codeText = strEndDate
         _accountFilter = strStartCode
         _bookId = intCodeGrade
         _includeZeroBalances = fIncludeUnpostData
         _includeSubAccounts = fIncludeYearSummary

         txtPeriod.Text = _filterAccountName & M_lang(31) & _codeText
         txtCode.Text = _accountFilter & M_lang(46) & DatabaseHelper.GetLookupName(_accountFilter)
         Call UsageTelemetry.LogUsage(AuditLog.FormatRecordText(594, _accountFilter, M_lang(37)))
      Catch ex As Exception
      End Try

      '首先進行查詢符合條件
      Dim m_strSqlText As String, m_StrTemp As String

      Dim strFormText As String = AuditLog.FormatRecordText(181, "", "")
      Dim strSubtotalFormName1 As String = AuditLog.FormatRecordText(182, "", "")
      Dim strSubtotalFormName As String = AuditLog.FormatRecordText(183, "", "")
      Dim strYearToMonthBalanceFormName As String = AuditLog.FormatRecordText(184, "", "")
      Dim strYearBalanceFormName As String = AuditLog.FormatRecordText(185, "", "")
      Dim strNegativeYearBalanceFormName As String = AuditLog.FormatRecordText(186, "", "")

      Dim intIsCreditSign As Integer
      If DatabaseHelper.IsLookupEnabled(_accountFilter) = True Then
         intIsCreditSign = 1
      Else
         intIsCreditSign = -1
      End If

      '選定要印帳冊的會計科目
      If Not LoadReportColumns(_accountFilter) Then
         Exit Sub
      End If

      ' OleDb binds ? placeholders by position, so the parameters must be added in placeholder
      ' order: the five codes, then the start and end dates.
      m_strSqlText = "SELECT REC_DATE, REC_CONTENT, REC_REFERENCE, REC_CODE1, REC_CODE2, REC_CODE3, REC_CODE4, REC_CODE5, REC_VALUE_1, REC_VALUE_2, REC_VALUE_3, REC_VALUE_4, REC_VALUE_5 FROM " & _
          " Where (REC_CODE1 = ? OR REC_CODE2 = ? OR REC_CODE3 = ? OR REC_CODE4 = ? OR REC_CODE5 = ? ) And REC_DATE >=? And REC_DATE <=? Order By REC_DATE"
      m_da = New OleDbDataAdapter(m_strSqlText, DatabaseModule.OpenUseConn())
      For i As Long = 1 To 5
         m_da.SelectCommand.Parameters.AddWithValue("@Code" & i, _accountFilter)
      Next
      m_da.SelectCommand.Parameters.Add("@StartDate", OleDbType.Date).Value = CDate(_filterAccountName)
      m_da.SelectCommand.Parameters.Add("@EndDate", OleDbType.Date).Value = CDate(_codeText)
      Dim m_RsTemp As New DataTable
      m_da.Fill(m_RsTemp)
      Dim m_RecCount As Long = m_RsTemp.Rows.Count
      ' VB array bounds are inclusive, so each array has m_RecCount + 1 slots and the last one
      ' keeps the default Date. Both arrays hold the records' dates in query order.
      Dim DateS(m_RecCount) As Date
      Dim DateE(m_RecCount) As Date
      For i As Long = 0 To m_RecCount - 1
         DateS(i) = CDate(m_RsTemp.Rows(i)("REC_DATE"))
         DateE(i) = CDate(m_RsTemp.Rows(i)("REC_DATE"))
      Next

      Dim cnt As Long
      Dim dtTemp As DataTable
      dtTemp = _dataTable

      Dim m_BalanceValue As Double

      ' The opening row is added first, and the balance pass below relies on that order.
      dr = dtTemp.NewRow
      dr("REC_CONTENT") = strFormText
      dr("REC_REFERENCE") = CDate(_filterAccountName)
      dr("REC_CODE4") = DBNull.Value
      dr("REC_CODE5") = strFormText

      ' A positive opening balance goes into the name's column and is added to the REC_VALUE_3
      ' total. A zero or negative one is negated and added under REC_VALUE_4. For example,
      ' balances 50 and -20 give 50 in REC_VALUE_3 and 20 in REC_VALUE_4.
      For i As Long = 1 To _columnCount
         m_BalanceValue = DatabaseHelper.GetOpeningBalance(_columnNames(i), CDate(_filterAccountName), True)
         If m_BalanceValue > 0 Then
            dr("REC_VALUE_" & _columnNames(i)) = m_BalanceValue
            dr("REC_VALUE_3") = ImeHelper.ToDoubleOrZero(dr("REC_VALUE_3")) + m_BalanceValue
         Else
            dr("REC_VALUE_4" & _columnNames(i)) = m_BalanceValue * -1
            dr("REC_VALUE_4") = ImeHelper.ToDoubleOrZero(dr("REC_VALUE_4")) + m_BalanceValue * -1
         End If
      Next
      dtTemp.Rows.Add(dr)
      dtTemp.AcceptChanges()

      ' The post-flag condition is added only when _includeZeroBalances is False. This query has
      ' the date placeholders first, so the dates are added before the five codes.
      m_StrTemp = "SELECT * FROM " & _
                  " WHERE REC_DATE >= ? AND REC_DATE <= ? "
      If _includeZeroBalances = False Then
         m_StrTemp = m_StrTemp & " AND REC_POST_FLAG ='" & M_lang(2782) & "'"
      End If
      m_StrTemp = m_StrTemp & " AND (REC_CODE1 = ? OR REC_CODE2 = ? OR REC_CODE3 = ? OR REC_CODE4 = ? OR REC_CODE5 = ?) AND "
      ' Drops the last four characters, "AND ", that the code condition leaves at the end.
      m_StrTemp = TextHelper.Left(m_StrTemp, Len(m_StrTemp) - 4)
      m_strSqlText = m_StrTemp & " ORDER BY REC_DATE, REC_UID, REC_CODE1, REC_CODE2, REC_CODE3, REC_CODE4, REC_CODE5"

      Dim m_da3 As OleDbDataAdapter = New OleDbDataAdapter(m_strSqlText, DatabaseModule.OpenUseConn())
      m_da3.SelectCommand.Parameters.Add("@StartDate", OleDbType.Date).Value = CDate(_filterAccountName)
      m_da3.SelectCommand.Parameters.Add("@EndDate", OleDbType.Date).Value = CDate(_codeText)
      For i As Long = 1 To 5
         m_da3.SelectCommand.Parameters.AddWithValue("@Code" & i, _accountFilter)
      Next
      Dim m_RsTemp3 As DataTable
      m_RsTemp3 = New DataTable
      m_da3.Fill(m_RsTemp3)

      ' cnt indexes DateS and DateE and moves on once for each subtotal row inserted. Before each
      ' record, MonthsBetween(record date, DateE(cnt)) subtotal rows are added; a count of zero or
      ' less adds none. VB reads a For loop's upper bound once, so advancing cnt inside the loop
      ' does not change how many rows it adds.
      cnt = 0
      For Each drSource In m_RsTemp3.Rows
         For i1 As Long = 1 To DateFormatter.MonthsBetween(CDate(drSource("REC_DATE")), DateE(cnt))
            dr = dtTemp.NewRow
            dr("REC_CONTENT") = strSubtotalFormName1
            dr("REC_REFERENCE") = DateE(cnt)
            dr("REC_CODE4") = DBNull.Value
            dr("REC_CODE5") = strSubtotalFormName1
            dtTemp.Rows.Add(dr)
            If _includeSubAccounts = True Then
               Call InsertPeriodRowIfMissing(dtTemp, DateS(cnt), DateE(cnt))
            End If
            cnt += 1
         Next i1

         dr = dtTemp.NewRow
         dr("REC_CONTENT") = drSource("REC_CONTENT")
         dr("REC_REFERENCE") = drSource("REC_REFERENCE")
         dr("REC_CODE4") = drSource("REC_CODE4")
         dr("REC_CODE5") = drSource("REC_CODE5")

         ' When code 4 is nonzero, the REC_VALUE_4 amount goes into the column FindMatchingColumn
         ' names and REC_VALUE_1 goes into REC_VALUE_3. Otherwise code 5 is used with REC_VALUE_5
         ' and REC_VALUE_2. When both are zero, only the text fields are copied.
         If ImeHelper.ToDoubleOrZero(drSource("REC_CODE4")) <> 0 Then
            dr("REC_VALUE_" & FindMatchingColumn(drSource("REC_CODE4"))) = ImeHelper.ToDoubleOrZero(drSource("REC_VALUE_4"))
            dr("REC_VALUE_3") = ImeHelper.ToDoubleOrZero(drSource("REC_VALUE_1"))
         ElseIf ImeHelper.ToDoubleOrZero(drSource("REC_CODE5")) <> 0 Then
            dr("REC_VALUE_" & FindMatchingColumn(drSource("REC_CODE5"))) = ImeHelper.ToDoubleOrZero(drSource("REC_VALUE_5"))
            dr("REC_VALUE_3") = ImeHelper.ToDoubleOrZero(drSource("REC_VALUE_2"))
         End If
         dtTemp.Rows.Add(dr)
      Next
      dtTemp.AcceptChanges()

      ' Periods not used inside the record loop get subtotal rows at the end, starting from the
      ' cnt it left off at.
      For i As Long = cnt To m_RecCount - 1
         dr = dtTemp.NewRow
         dr("REC_CONTENT") = strSubtotalFormName1
         dr("REC_REFERENCE") = DateE(i)
         dr("REC_CODE4") = DBNull.Value
         dr("REC_CODE5") = strSubtotalFormName1
         dtTemp.Rows.Add(dr)
         If _includeSubAccounts = True Then
            Call InsertPeriodRowIfMissing(dtTemp, DateS(i), DateE(i))
         End If
      Next i
      dtTemp.AcceptChanges()

      ' Only record rows change the running balance, by REC_VALUE_3 minus REC_VALUE_4; subtotal
      ' and opening rows just show it. A balance above ZERO_PRECISION is stored with one label,
      ' one within ZERO_PRECISION as DBNull, and a negative one negated with another label. For
      ' example, 100 followed by a row with 150 in REC_VALUE_4 gives -50, stored as 50.
      m_BalanceValue = 0.0
      Dim SubtotalValue As Double = 0.0

      '計算每筆交易後的餘額
      For Each dr In dtTemp.Rows
         ' Option Compare Text makes these label comparisons case-insensitive.
         If dr("REC_CONTENT") <> strSubtotalFormName1 AndAlso dr("REC_CONTENT") <> strFormText Then
            SubtotalValue = SubtotalValue + ImeHelper.ToDoubleOrZero(dr("REC_VALUE_3")) - ImeHelper.ToDoubleOrZero(dr("REC_VALUE_4"))
            m_BalanceValue = SubtotalValue
            If m_BalanceValue > DatabaseModule.ZERO_PRECISION Then
               dr("REC_CODE3") = strYearToMonthBalanceFormName
               dr("REC_VALUE_3") = Math.Round(m_BalanceValue, 2)
            ElseIf Math.Abs(m_BalanceValue) <= DatabaseModule.ZERO_PRECISION Then
               dr("REC_CODE3") = strNegativeYearBalanceFormName
               dr("REC_VALUE_3") = DBNull.Value
            ElseIf m_BalanceValue < -DatabaseModule.ZERO_PRECISION Then
               dr("REC_CODE3") = strYearBalanceFormName
               dr("REC_VALUE_3") = -Math.Round(m_BalanceValue, 2)
            End If

         ElseIf dr("REC_CONTENT") = strSubtotalFormName1 Then
            If m_BalanceValue > DatabaseModule.ZERO_PRECISION Then
               dr("REC_CODE3") = strYearToMonthBalanceFormName
               dr("REC_VALUE_3") = Math.Round(m_BalanceValue, 2)
            ElseIf Math.Abs(m_BalanceValue) <= DatabaseModule.ZERO_PRECISION Then
               dr("REC_CODE3") = strNegativeYearBalanceFormName
               dr("REC_VALUE_3") = DBNull.Value
            ElseIf m_BalanceValue < -DatabaseModule.ZERO_PRECISION Then
               dr("REC_CODE3") = strYearBalanceFormName
               dr("REC_VALUE_3") = -Math.Round(m_BalanceValue, 2)
            End If
         ElseIf dr("REC_CONTENT") = strFormText Then
            If m_BalanceValue > DatabaseModule.ZERO_PRECISION Then
               dr("REC_CODE3") = strYearToMonthBalanceFormName
               dr("REC_VALUE_3") = Math.Round(m_BalanceValue, 2)
            ElseIf Math.Abs(m_BalanceValue) <= DatabaseModule.ZERO_PRECISION Then
               dr("REC_CODE3") = strNegativeYearBalanceFormName
               dr("REC_VALUE_3") = DBNull.Value
            ElseIf m_BalanceValue < -DatabaseModule.ZERO_PRECISION Then
               dr("REC_CODE3") = strYearBalanceFormName
               dr("REC_VALUE_3") = -Math.Round(m_BalanceValue, 2)
            End If
            ' Because it comes first, the opening row is classified while the balance is still 0.
            ' Its per-column figures are then added into REC_VALUE_3 and REC_VALUE_4.
            For i As Long = 1 To _columnCount
               dr("REC_VALUE_3") = ImeHelper.ToDoubleOrZero(dr("REC_VALUE_4" & _columnNames(i))) + ImeHelper.ToDoubleOrZero(dr("REC_VALUE_3"))
               dr("REC_VALUE_4") = ImeHelper.ToDoubleOrZero(dr("REC_VALUE_" & _columnNames(i))) + ImeHelper.ToDoubleOrZero(dr("REC_VALUE_4"))
            Next i
            dr("REC_VALUE_3") = ImeHelper.ZeroToDbNull(dr("REC_VALUE_3"))
            dr("REC_VALUE_4") = ImeHelper.ZeroToDbNull(dr("REC_VALUE_4"))
         End If
      Next
      dtTemp.AcceptChanges()

      '計算year_summary ending balance
      For i As Long = 1 To _columnCount
         m_BalanceValue = 0.0
         For Each dr In dtTemp.Rows
            If dr("REC_CODE5") = strYearBalanceFormName Then
               If Math.Abs(m_BalanceValue) <= DatabaseModule.ZERO_PRECISION Then
                  dr("REC_VALUE_" & _columnNames(i)) = DBNull.Value
               Else
                  dr("REC_VALUE_" & _columnNames(i)) = Math.Round(m_BalanceValue, 2)
               End If
               m_BalanceValue = 0.0
            Else
               If dr("REC_CODE5") = "" Then
                  Continue For
               End If
               If dr("REC_CODE5") = strSubtotalFormName1 Then
                  If Math.Abs(ImeHelper.ToDoubleOrZero(dr("REC_VALUE_" & _columnNames(i)))) <= DatabaseModule.ZERO_PRECISION Then
                     dr("REC_VALUE_" & _columnNames(i)) = DBNull.Value
                  Else
                     dr("REC_VALUE_" & _columnNames(i)) = Math.Round(dr("REC_VALUE_" & _columnNames(i)), 2)
                  End If
               Else
                  m_BalanceValue += ImeHelper.ToDoubleOrZero(dr("REC_VALUE_" & _columnNames(i)))
                  If Math.Abs(ImeHelper.ToDoubleOrZero(dr("REC_VALUE_" & _columnNames(i)))) <= DatabaseModule.ZERO_PRECISION Then
                     dr("REC_VALUE_" & _columnNames(i)) = DBNull.Value
                  Else
                     dr("REC_VALUE_" & _columnNames(i)) = Math.Round(dr("REC_VALUE_" & _columnNames(i)), 2)
                  End If
               End If
            End If
         Next
      Next i
      dtTemp.AcceptChanges()

      ' The same pass runs again, this time over values the first pass has already rounded or
      ' blanked.
      For i As Long = 1 To _columnCount
         m_BalanceValue = 0.0
         For Each dr In dtTemp.Rows
            If dr("REC_CODE5") = strYearBalanceFormName Then
               If Math.Abs(m_BalanceValue) <= DatabaseModule.ZERO_PRECISION Then
                  dr("REC_VALUE_" & _columnNames(i)) = DBNull.Value
               Else
                  dr("REC_VALUE_" & _columnNames(i)) = Math.Round(m_BalanceValue, 2)
               End If
               m_BalanceValue = 0.0
            Else
               If dr("REC_CODE5") = "" Then
                  Continue For
               End If
               If dr("REC_CODE5") = strSubtotalFormName1 Then
                  If Math.Abs(ImeHelper.ToDoubleOrZero(dr("REC_VALUE_" & _columnNames(i)))) <= DatabaseModule.ZERO_PRECISION Then
                     dr("REC_VALUE_" & _columnNames(i)) = DBNull.Value
                  Else
                     dr("REC_VALUE_" & _columnNames(i)) = Math.Round(dr("REC_VALUE_" & _columnNames(i)), 2)
                  End If
               Else
                  m_BalanceValue += ImeHelper.ToDoubleOrZero(dr("REC_VALUE_" & _columnNames(i)))
                  If Math.Abs(ImeHelper.ToDoubleOrZero(dr("REC_VALUE_" & _columnNames(i)))) <= DatabaseModule.ZERO_PRECISION Then
                     dr("REC_VALUE_" & _columnNames(i)) = DBNull.Value
                  Else
                     dr("REC_VALUE_" & _columnNames(i)) = Math.Round(dr("REC_VALUE_" & _columnNames(i)), 2)
                  End If
               End If
            End If
         Next
      Next i
      dtTemp.AcceptChanges()

      ' The same section summing is applied to REC_VALUE_3.
      m_BalanceValue = 0.0
      For Each dr In dtTemp.Rows
         If dr("REC_CODE5") = strYearBalanceFormName Then
            If Math.Abs(m_BalanceValue) <= DatabaseModule.ZERO_PRECISION Then
               dr("REC_VALUE_3") = DBNull.Value
            Else
               dr("REC_VALUE_3") = Math.Round(m_BalanceValue, 2)
            End If
            m_BalanceValue = 0.0
         Else
            If dr("REC_CODE5") = "" Then
               Continue For
            End If
            If dr("REC_CODE5") = strSubtotalFormName1 Then
               If Math.Abs(ImeHelper.ToDoubleOrZero(dr("REC_VALUE_3"))) <= DatabaseModule.ZERO_PRECISION Then
                  dr("REC_VALUE_3") = DBNull.Value
               Else
                  dr("REC_VALUE_3") = Math.Round(dr("REC_VALUE_3"), 2)
               End If
            Else
               m_BalanceValue += ImeHelper.ToDoubleOrZero(dr("REC_VALUE_3"))
               If Math.Abs(ImeHelper.ToDoubleOrZero(dr("REC_VALUE_3"))) <= DatabaseModule.ZERO_PRECISION Then
                  dr("REC_VALUE_3") = DBNull.Value
               Else
                  dr("REC_VALUE_3") = Math.Round(dr("REC_VALUE_3"), 2)
               End If
            End If
         End If
      Next
      dtTemp.AcceptChanges()

      ' The same section summing is applied to REC_VALUE_4.
      m_BalanceValue = 0.0
      For Each dr In dtTemp.Rows
         If dr("REC_CODE5") = strYearBalanceFormName Then
            If Math.Abs(m_BalanceValue) <= DatabaseModule.ZERO_PRECISION Then
               dr("REC_VALUE_4") = DBNull.Value
            Else
               dr("REC_VALUE_4") = Math.Round(m_BalanceValue, 2)
            End If
            m_BalanceValue = 0.0
         Else
            If dr("REC_CODE5") = "" Then
               Continue For
            End If
            If dr("REC_CODE5") = strSubtotalFormName1 Then
               If Math.Abs(ImeHelper.ToDoubleOrZero(dr("REC_VALUE_4"))) <= DatabaseModule.ZERO_PRECISION Then
                  dr("REC_VALUE_4") = DBNull.Value
               Else
                  dr("REC_VALUE_4") = Math.Round(dr("REC_VALUE_4"), 2)
               End If
            Else
               m_BalanceValue += ImeHelper.ToDoubleOrZero(dr("REC_VALUE_4"))
               If Math.Abs(ImeHelper.ToDoubleOrZero(dr("REC_VALUE_4"))) <= DatabaseModule.ZERO_PRECISION Then
                  dr("REC_VALUE_4") = DBNull.Value
               Else
                  dr("REC_VALUE_4") = Math.Round(dr("REC_VALUE_4"), 2)
               End If
            End If
         End If
      Next
      dtTemp.AcceptChanges()

      ' Columns are visited from last to first so that a removal does not shift the ones still to
      ' check. Under Option Compare Text the REC_9 prefix test ignores case.
      For i As Long = _dataTable.Columns.Count To 1 Step -1
         Column = _dataTable.Columns(CInt(i - 1))
         If TextHelper.Left(Column.ColumnName, 5) = "REC_9" Then
            _dataTable.Columns.Remove(Column)
         End If
      Next

      Try
         ' Sort acts on the binding source's view and leaves _dataTable's row order unchanged.
         _bindingSource.DataSource = _dataTable
         _bindingSource.Sort = "REC_DATE"
         dgvDataList.DataSource = _bindingSource

         Call ChangeInterfaceLanguage()
      Catch objErr As System.Exception
         ' A failure in binding or in ChangeInterfaceLanguage is logged under the form's name and
         ' not rethrown.
         Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & M_lang(1729), MessageBoxIcon.Exclamation, False)
      End Try

   End Sub

#End Region

   ''' <summary>
   ''' Looks up one of the program's own texts by id; the result is an empty string.
   ''' </summary>
   Private Function M_lang(ByVal id As Integer) As String
      Return String.Empty
   End Function

End Class
