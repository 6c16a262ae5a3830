' Builds the in-memory table behind a multi-column account book. LoadAccountColumns queries the
' account's items, stores the qualifying names in _columnNames and creates _dataTable with fixed
' text and date columns, a "C" and a "D" Double column per name, and trailing total and
' bookkeeping columns. EnsureOpeningRow then adds a carried-forward balance row to a table unless
' its own query returns rows. EnsureOpeningRow reads _columnNames and _columnCount, so
' LoadAccountColumns must have succeeded first, and _bookId and _accountFilter must already be
' set.
Option Strict Off
Option Explicit On

Imports Logging
Imports Helpers
Imports AppConfig
Imports Tracking
Imports DataConversion

Partial Public Class frmAccountBook_multiColumnAccount
    Inherits System.Windows.Forms.Form
    '设置DataTable的列明
    '扩展列的数字集
    ' The SQL pieces hold empty strings, as StringTable gives BuildMultiColumnTable and
    ' EnsureAccountRow for the same queries. CalcShow_all passes "" to
    ' FormatRecordText(183, ...) as well.
    Private Const sqlNameString1 As String = ""
    Private Const sqlNameString2 As String = ""
    Private Const sqlNameString3 As String = ""
    Private Const sqlNameString4 As String = ""
    Private Const sqlNameString5 As String = ""
    Private Const sqlNameString6 As String = ""
    Private Const mId18Bit As String = ""
    Private Const mIdSuffix As String = ""

    ''' <summary>
    ''' Returns False if anything throws or more than 100 names qualify. _dataTable is only replaced
    ''' after the limit check, so on the limit path the previous table stays in place. Slot 0 of
    ''' _columnNames receives the argument, and item names fill slots from 1.
    ''' </summary>
    Private Function LoadAccountColumns(ByVal voucherSummaryColumn As String) As Boolean
        Try
            Dim rs As DataTable
            Dim sqlNameString As String
            Dim rsAccount As DataRow
            Dim I As Long
            Dim myColumn As DataColumn

            ' The argument and _bookId are concatenated straight into the query text.
            sqlNameString = sqlNameString1 & voucherSummaryColumn & sqlNameString2 & _bookId & sqlNameString3

            Dim mySQLAD As New OleDb.OleDbDataAdapter(sqlNameString, DatabaseModule.OpenUseConn())
            rs = New DataTable
            mySQLAD.Fill(rs)

            _columnNames(0) = voucherSummaryColumn
            I = 1

            'add information to _dataTable about account
            '找到明细科目是属于该科目的下级科目，将这些下级科目的名称放到数组中，方便中后面的使用
            'for each item
            For Each rsAccount In rs.Rows
                ' VB's Or evaluates both sides, so fatherCode and vKind are read for every row. A
                ' DBNull in either field makes CStr throw, which ends in the Catch and returns
                ' False.
                If DatabaseHelper.IsDetailCode(CStr(rsAccount.Item("fatherCode"))) Or DatabaseHelper.GetLookupLevel(CStr(rsAccount("vKind"))) = _bookId Then
                    ' Names are written before the limit check, so _columnNames must already have
                    ' room for every qualifying row.
                    _columnNames(I) = CStr(rsAccount.Item("itemName"))
                    I = I + 1
                End If
            Next
            _columnCount = I - 1


            '_columnCount>100,会导致自定义表格中不能维护，降低了软件的可用性，将限制提高到100
            If _columnCount > 100 Then
                ' The waiting indicator is hidden before the modal stop message is shown.
                Call WorkspaceHelpers.HideWaiting()
                MessageBox.Show("包含的明细科目大于100个，不建议使用此软件进行账务处理！！！", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                LoadAccountColumns = False
                Exit Function
            End If

            '创建_dataTable这个数据表
            _dataTable = New DataTable

            'make some fixed column
            'create a DateColumn
            myColumn = New DataColumn
            myColumn.ColumnName = "vDate"
            myColumn.DataType = System.Type.GetType("System.DateTime")
            _dataTable.Columns.Add(myColumn)

            'create a StringColumn
            myColumn = New DataColumn
            myColumn.ColumnName = "vIndex"
            myColumn.DataType = System.Type.GetType("System.String")
            myColumn.MaxLength = 20
            _dataTable.Columns.Add(myColumn)

            'create a String Column for summary
            myColumn = New DataColumn
            myColumn.ColumnName = "vSummary"
            myColumn.DataType = System.Type.GetType("System.String")
            myColumn.MaxLength = 250
            _dataTable.Columns.Add(myColumn)

            '把_columnNames数组中的所有数据都读入到_dataTable中，通常是明细科目的名称，但也有可能是科目的本身
            For I = 1 To _columnCount
                ' The "C" and "D" prefixes keep an item's two columns distinct. Two items with the
                ' same name would still make Columns.Add throw DuplicateNameException, which is
                ' caught and returns False.
                sqlNameString = "C" & _columnNames(I)
                myColumn = New DataColumn
                myColumn.ColumnName = sqlNameString
                myColumn.DataType = System.Type.GetType("System.Double")
                _dataTable.Columns.Add(myColumn)
            Next

            ' The resulting layout is vDate, vIndex, vSummary, the C columns, dSum, the D columns,
            ' total, orderNo, svSum, rowAt and remark. With two items that makes 13 columns.
            myColumn = New DataColumn
            myColumn.ColumnName = "dSum"
            myColumn.DataType = System.Type.GetType("System.Double")
            _dataTable.Columns.Add(myColumn)

            For I = 1 To _columnCount
                sqlNameString = "D" & _columnNames(I)
                myColumn = New DataColumn
                myColumn.ColumnName = sqlNameString
                myColumn.DataType = System.Type.GetType("System.Double")
                _dataTable.Columns.Add(myColumn)
            Next


            myColumn = New DataColumn
            myColumn.ColumnName = "total"
            myColumn.DataType = System.Type.GetType("System.Double")
            _dataTable.Columns.Add(myColumn)

            'add the orderNo column
            myColumn = New DataColumn
            myColumn.ColumnName = "orderNo"
            myColumn.DataType = System.Type.GetType("System.String")
            myColumn.MaxLength = 20
            _dataTable.Columns.Add(myColumn)

            '增加svSum,考虑科目余额在第一行按照科目合计，如果没有，默认为零
            myColumn = New DataColumn
            myColumn.ColumnName = "svSum"
            myColumn.DataType = System.Type.GetType("System.Double")
            _dataTable.Columns.Add(myColumn)

            'add the rowat column
            myColumn = New DataColumn
            myColumn.ColumnName = "rowAt"
            myColumn.DataType = System.Type.GetType("System.Int64")
            _dataTable.Columns.Add(myColumn)

            'add the remark
            myColumn = New DataColumn
            myColumn.ColumnName = "remark"
            myColumn.DataType = System.Type.GetType("System.String")
            myColumn.MaxLength = 250
            _dataTable.Columns.Add(myColumn)

            LoadAccountColumns = True
        Catch
            ' The error is logged under this form's name and the function reports failure.
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ":SetColumn函数", MessageBoxIcon.Stop, False)
            LoadAccountColumns = False
        End Try
    End Function


    '将上期余额的行加入表中
    Private Function EnsureOpeningRow(ByVal mytable As DataTable, ByVal fromDate As DateTime, ByVal toDate As DateTime) As Boolean
        ' CStr(fromDate) formats the date with the current culture, so the query text varies with
        ' regional settings.
        Dim sqlString As String = sqlNameString4 & CStr(fromDate) & sqlNameString5 & _accountFilter & sqlNameString6
        Dim mySQLAD As New OleDb.OleDbDataAdapter(sqlString, DatabaseModule.OpenUseConn())
        Dim rs As New DataTable
        mySQLAD.Fill(rs)
        ' Any returned row counts as "already present", and mytable is left untouched.
        If rs.Rows.Count > 0 Then
            Return True
        End If

        '将上期余额的行加入表中,重新计算余额
        Dim rsName As DataRow
        Dim i As Int16

        ' There is no Try here, so exceptions reach the caller. mytable must have C and D columns
        ' for every current name, as a table built by LoadAccountColumns does, or Item throws.
        rsName = mytable.NewRow()
        rsName.Item("vSummary") = "上期余额结转"
        ' The row carries toDate as its date, while the balances below are taken as of fromDate.
        rsName.Item("vDate") = toDate
        rsName.Item("vIndex") = DBNull.Value
        rsName.Item("orderNo") = AuditLog.FormatRecordText(183, mId18Bit, mIdSuffix)
        For i = 1 To _columnCount
            ' Each item gets two balance lookups that differ only in the Boolean flag: True fills
            ' the C column and False fills the D column.
            rsName.Item("C" & _columnNames(i)) = ImeHelper.ZeroToDbNull(DatabaseHelper.GetBalanceOnDate(fromDate, _columnNames(i), True))
            rsName.Item("D" & _columnNames(i)) = ImeHelper.ZeroToDbNull(DatabaseHelper.GetBalanceOnDate(fromDate, _columnNames(i), False))
        Next

        ' The row is appended at the end of the table. dSum, total, svSum, rowAt and remark are
        ' never assigned here and stay null.
        mytable.Rows.Add(rsName)
        Return True
    End Function

End Class
