Imports System.Data.OleDb

Partial Public Class frmAccountBook_multiColumnAccount
    Inherits Form

    ''' <summary>
    ''' Fills _columnNames from one query and rebuilds _dataTable's schema from them, returning
    ''' False when more than 100 names pass or anything throws. Index 0 holds rootValue and each
    ''' accepted name goes in slots 1 to _columnCount. EnsureAccountRow and CalcShow_credit loop
    ''' over slots 1 to _columnCount and address cells as prefix plus name, so this must run before
    ''' them.
    ''' </summary>
    Private Function BuildMultiColumnTable(ByVal rootValue As String) As Boolean
        Try
            Dim i As Long
            Dim j As Long

            Dim colname As String
            Dim sql As String
            Dim adt As OleDbDataAdapter
            Dim dtgc As DataTable

            ' rootValue and the book id are put straight into the SQL text between string-table
            ' pieces, with no parameters.
            sql = StringTable.StringTable.GetString(122638) + rootValue + StringTable.StringTable.GetString(122728) + CStr(Me._bookId) + StringTable.StringTable.GetString(122770)
            adt = New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
            dtgc = New DataTable

            adt.Fill(dtgc)
            ' Slot 0 never becomes a column; every loop over the names, here and in the other
            ' methods, starts at 1.
            Me._columnNames(0) = rootValue
            ' j is the next free slot, so after the loop j - 1 is the number of accepted rows: 5
            ' rows with 3 accepted leave j = 4 and _columnCount = 3.
            j = 1
            For Each dr As DataRow In dtgc.Rows
                ' VB's Or does not short-circuit, so both helpers run for every row, even when the
                ' flag test alone already accepts it.
                If Tracking.DatabaseHelper.IsFlagSet(CStr(dr(StringTable.StringTable.GetString(122808)))) Or Tracking.DatabaseHelper.GetLookupLevel(CStr(dr(StringTable.StringTable.GetString(122826)))) = Me._bookId Then
                    Me._columnNames(j) = CStr(dr(StringTable.StringTable.GetString(122844)))
                    j = j + 1
                End If
            Next
            _columnCount = j - 1

            ' The waiting indicator is hidden before the message box is shown. Returning here
            ' leaves the previous _dataTable in place, but _columnNames and _columnCount have
            ' already been changed.
            If (_columnCount > 100) Then
                Call Helpers.WorkspaceHelpers.HideWaiting()
                MessageBox.Show(StringTable.StringTable.GetString(122862), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If


            ' The order of the Add calls below fixes the column order of the new table, which
            ' replaces the old one.
            Me._dataTable = New DataTable
            Dim mycolumn As DataColumn

            mycolumn = New DataColumn
            mycolumn.ColumnName = StringTable.StringTable.GetString(122888)
            mycolumn.DataType = Type.GetType("System.DateTime")
            Me._dataTable.Columns.Add(mycolumn)


            mycolumn = New DataColumn
            mycolumn.ColumnName = StringTable.StringTable.GetString(122906)
            mycolumn.DataType = Type.GetType("System.String")
            mycolumn.MaxLength = 20
            Me._dataTable.Columns.Add(mycolumn)


            mycolumn = New DataColumn
            mycolumn.ColumnName = StringTable.StringTable.GetString(122934)
            mycolumn.DataType = Type.GetType("System.String")
            mycolumn.MaxLength = 250
            Me._dataTable.Columns.Add(mycolumn)

            ' Each name gets a Double column under the first prefix. Two identical names would
            ' make Columns.Add throw, and the Catch would then return False.
            For i = 1 To _columnCount
                colname = StringTable.StringTable.GetString(122956) + Me._columnNames(i)
                mycolumn = New DataColumn
                mycolumn.ColumnName = colname
                mycolumn.DataType = Type.GetType("System.Double")
                Me._dataTable.Columns.Add(mycolumn)
            Next

            mycolumn = New DataColumn
            mycolumn.ColumnName = StringTable.StringTable.GetString(122970)
            mycolumn.DataType = Type.GetType("System.Double")
            Me._dataTable.Columns.Add(mycolumn)

            ' A second Double column for each name, under another prefix and in the same order as
            ' the first set.
            For i = 1 To _columnCount
                colname = StringTable.StringTable.GetString(123006) + Me._columnNames(i)
                mycolumn = New DataColumn
                mycolumn.ColumnName = colname
                mycolumn.DataType = Type.GetType("System.Double")
                Me._dataTable.Columns.Add(mycolumn)
            Next
            mycolumn = New DataColumn
            mycolumn.ColumnName = StringTable.StringTable.GetString(123020)
            mycolumn.DataType = Type.GetType("System.Double")
            Me._dataTable.Columns.Add(mycolumn)

            mycolumn = New DataColumn
            mycolumn.ColumnName = StringTable.StringTable.GetString(123058)
            mycolumn.DataType = Type.GetType("System.String")
            mycolumn.MaxLength = 20
            Me._dataTable.Columns.Add(mycolumn)

            mycolumn = New DataColumn
            mycolumn.ColumnName = StringTable.StringTable.GetString(123084)
            mycolumn.DataType = Type.GetType("System.Double")
            Me._dataTable.Columns.Add(mycolumn)

            mycolumn = New DataColumn
            mycolumn.ColumnName = StringTable.StringTable.GetString(123108)
            mycolumn.DataType = Type.GetType("System.Int64")
            Me._dataTable.Columns.Add(mycolumn)


            mycolumn = New DataColumn
            mycolumn.ColumnName = StringTable.StringTable.GetString(123124)
            mycolumn.DataType = Type.GetType("System.String")
            mycolumn.MaxLength = 250
            Me._dataTable.Columns.Add(mycolumn)


            Return True


        Catch ex As Exception
            ' VB fills Err.Number and Err.Description from the caught exception. The error is
            ' logged under the form's name and not rethrown, so the caller only sees False.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + StringTable.StringTable.GetString(123146), MessageBoxIcon.Error, False)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Adds one row to dt unless the check query for dateStart and _accountFilter returns a row,
    ''' and returns True either way. There is no Try, so database or cell-name errors go to the
    ''' caller. dt must already have the columns BuildMultiColumnTable creates for each name.
    ''' </summary>
    Private Function EnsureAccountRow(ByVal dt As DataTable, ByVal dateStart As Date, ByVal dateEnd As Date) As Boolean
        Dim sql As String

        ' CStr(dateStart) formats the date with the current culture, and that text is placed
        ' straight into the SQL.
        sql = StringTable.StringTable.GetString(123182) + CStr(dateStart) + StringTable.StringTable.GetString(123688) + Me._accountFilter + StringTable.StringTable.GetString(123780)

        Dim adapter As System.Data.OleDb.OleDbDataAdapter
        Dim ds As DataTable

        adapter = New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
        ds = New DataTable()


        adapter.Fill(ds)
        If ds.Rows.Count > 0 Then
            '这段时期有月结，就不需要这个期初记录
            Return True
        End If

        ' The new row is dated dateEnd, but its balances are taken at dateStart.
        Dim newrow As DataRow = dt.NewRow
        newrow.Item(StringTable.StringTable.GetString(123792)) = StringTable.StringTable.GetString(123814)
        newrow.Item(StringTable.StringTable.GetString(123826)) = dateEnd
        newrow.Item(StringTable.StringTable.GetString(123844)) = DBNull.Value
        newrow.Item(StringTable.StringTable.GetString(123872)) = Logging.AuditLog.FormatRecordText(183, StringTable.StringTable.GetString(123894), StringTable.StringTable.GetString(123904))
        ' A Short is enough here because BuildMultiColumnTable refuses more than 100 names.
        Dim i As Short

        For i = 1 To _columnCount
            ' Each name gets two balances at dateStart, one with True and one with False, under
            ' the two column prefixes. A zero balance is stored as DBNull, so the cell stays
            ' blank.
            newrow.Item(StringTable.StringTable.GetString(123914) + Me._columnNames(i)) = DataConversion.ImeHelper.ZeroToDbNull(Tracking.DatabaseHelper.GetBalanceOnDate(dateStart, Me._columnNames(i), True))
            newrow.Item(StringTable.StringTable.GetString(123928) + Me._columnNames(i)) = DataConversion.ImeHelper.ZeroToDbNull(Tracking.DatabaseHelper.GetBalanceOnDate(dateStart, Me._columnNames(i), False))

        Next

        '然后加进表里
        dt.Rows.Add(newrow)
        Return True
    End Function


End Class
