' Builds the in-memory table behind a multi-column account book and handles this form's lifecycle,
' toolbar and grid events. LoadReportColumns reads account rows for one aggregation system from
' 科目員数表 and stores the names in _columnNames from index 1, with the count in _columnCount. It then
' shapes _dataTable with one debit and one credit column per account. InsertPeriodRowIfMissing and
' FindMatchingColumn read that same _columnNames/_columnCount state, so LoadReportColumns must run
' before them. Load adds the form to the MDI form list and Closing removes it; Option Compare Text
' makes string comparisons here case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports AppConfig
Imports AppData
Imports DataConversion
Imports Helpers
Imports Logging
Imports Tracking

Partial Public Class frmAccountBook_multiColumnAccount
    Inherits System.Windows.Forms.Form

    '保存检索条件

    '新建表

    Private Function LoadReportColumns(ByVal wkAccount As String) As Boolean
        ' Returns True once _dataTable is built, and False when more than 100 accounts qualify or
        ' any error occurs. _columnNames(0) holds the aggregation key and entries 1 to
        ' _columnCount hold the account names.
        Dim wkSourceTable As DataTable
        Dim wkSql As String
        Dim wkAccountBalanceAdapter As OleDbDataAdapter
        Dim wkDataColumn As DataColumn
        Dim i As Long
        Dim wkDataRow As DataRow
        Dim wkColumnName As String

        Try
            '抽出集計体系下所有科目
            wkSql = "SELECT 科目名称,集計レベル,集計体系番号," & _
                    "借方期首残高,貸方期首残高," & _
                    "借方発生額,貸方発生額" & _
                    " FROM 科目員数表" & _
                    " WHERE 集計体系番号='" & Replace(wkAccount, "'", "''") & _
                    "' AND 集計レベル<=" & _bookId & _
                    " Order by 集計体系番号 asc,内部ID asc"
            ' Apostrophes in wkAccount are doubled, while _bookId is concatenated as a number.
            ' Ordering by 内部ID fixes the left-to-right order of the account columns.
            wkAccountBalanceAdapter = New OleDbDataAdapter(wkSql, DatabaseModule.OpenUseConn())
            wkSourceTable = New DataTable
            wkAccountBalanceAdapter.Fill(wkSourceTable)

            _columnNames(0) = wkAccount
            i = 1
            For Each wkDataRow In wkSourceTable.Rows
                ' Rows at levels below _bookId are fetched but skipped. For example, with _bookId
                ' 2, level-1 rows are dropped and level-2 or blank-level rows become columns.
                ' Because the test uses Or, GetLookupLevel is evaluated even when the level is
                ' empty.
                If ImeHelper.IsEmptyValue(wkDataRow("集計レベル")) Or DatabaseHelper.GetLookupLevel(wkDataRow("集計レベル")) = _bookId Then
                    _columnNames(i) = wkDataRow("科目名称")
                    i = i + 1
                End If
            Next

            ' The loop leaves i one past the last filled slot. Three kept accounts give i = 4 and
            ' _columnCount = 3; none kept gives 0, and the column loops below then add nothing.
            _columnCount = i - 1

            '一个科目登录数限制
            If _columnCount > 100 Then
                ' Hides the waiting display first so it does not stay over the modal error
                ' message.
                WorkspaceHelpers.HideWaiting()
                MessageBox.Show("一つの会計帳に最大100科目しか登録できません。", DatabaseModule.Title, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                LoadReportColumns = False
                Exit Function
            End If

            ' Any previous table is replaced. Column order is 日付, 伝票№, 摘要, the debit columns,
            ' 借方_その他, the credit columns, 貸方_その他, then 相手勘定科目, 金額, IDカラム and 通貨. For example,
            ' three accounts give 15 columns.
            _dataTable = New DataTable

            '添加固定列
            wkDataColumn = New DataColumn
            wkDataColumn.ColumnName = "日付"
            wkDataColumn.DataType = Type.GetType("System.DateTime")
            _dataTable.Columns.Add(wkDataColumn)
            wkDataColumn = New DataColumn
            wkDataColumn.ColumnName = "伝票№"
            wkDataColumn.DataType = Type.GetType("System.String")
            wkDataColumn.MaxLength = 20
            _dataTable.Columns.Add(wkDataColumn)
            wkDataColumn = New DataColumn
            wkDataColumn.ColumnName = "摘要"
            wkDataColumn.DataType = Type.GetType("System.String")
            wkDataColumn.MaxLength = 250
            _dataTable.Columns.Add(wkDataColumn)

            '添加借方列
            For i = 1 To _columnCount
                ' The 借方_ and 貸方_ prefixes keep debit and credit names distinct, and
                ' InsertPeriodRowIfMissing rebuilds the same names to address cells. Two accounts
                ' with the same name make Columns.Add throw, which ends in the Catch block and
                ' returns False.
                wkColumnName = "借方_" & _columnNames(i)
                wkDataColumn = New DataColumn
                wkDataColumn.ColumnName = wkColumnName
                wkDataColumn.DataType = Type.GetType("System.Double")
                _dataTable.Columns.Add(wkDataColumn)
            Next i

            wkDataColumn = New DataColumn
            wkDataColumn.ColumnName = "借方_その他"
            wkDataColumn.DataType = Type.GetType("System.Double")
            _dataTable.Columns.Add(wkDataColumn)

            '添加贷方列
            For i = 1 To _columnCount
                wkColumnName = "貸方_" & _columnNames(i)
                wkDataColumn = New DataColumn
                wkDataColumn.ColumnName = wkColumnName
                wkDataColumn.DataType = Type.GetType("System.Double")
                _dataTable.Columns.Add(wkDataColumn)
            Next i

            wkDataColumn = New DataColumn
            wkDataColumn.ColumnName = "貸方_その他"
            wkDataColumn.DataType = Type.GetType("System.Double")
            _dataTable.Columns.Add(wkDataColumn)

            '添加固定列
            wkDataColumn = New DataColumn
            wkDataColumn.ColumnName = "相手勘定科目"
            wkDataColumn.DataType = Type.GetType("System.String")
            wkDataColumn.MaxLength = 20
            _dataTable.Columns.Add(wkDataColumn)

            wkDataColumn = New DataColumn
            wkDataColumn.ColumnName = "金額"
            wkDataColumn.DataType = Type.GetType("System.Double")
            _dataTable.Columns.Add(wkDataColumn)

            wkDataColumn = New DataColumn
            wkDataColumn.ColumnName = "IDカラム"
            wkDataColumn.DataType = Type.GetType("System.Int64")
            _dataTable.Columns.Add(wkDataColumn)

            wkDataColumn = New DataColumn
            wkDataColumn.ColumnName = "通貨"
            wkDataColumn.DataType = Type.GetType("System.String")
            wkDataColumn.MaxLength = 250
            _dataTable.Columns.Add(wkDataColumn)

            LoadReportColumns = True

        Catch
            'エラーメセージ表示
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "/SpliteAccount", MessageBoxIcon.Error, False)
            ' On error, _dataTable may already hold a partly built set of columns.
            LoadReportColumns = False
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Returns True and adds nothing when 科目員数表 has rows for wkDate under _accountFilter. Otherwise
    ''' it appends one row dated wkEndDate holding each account's debit and credit balance on
    ''' wkDate, and returns False.
    ''' </summary>
    Private Function InsertPeriodRowIfMissing(ByVal wkTable As DataTable, _
                                              ByVal wkDate As Date, _
                                              ByVal wkEndDate As Date) As Boolean
        Dim wkAccountBalanceAdapter As OleDbDataAdapter
        Dim wkSourceTable As DataTable
        Dim wkSql As String
        Dim i As Int16
        Dim wkDataRow As DataRow

        wkSql = "SELECT 科目名称,集計レベル,集計体系番号," & _
                "借方期首残高,貸方期首残高," & _
                "借方発生額,貸方発生額" & _
                " FROM 科目員数表 WHERE 日付='" & wkDate & _
                "' AND 会計期間='" & Replace(_accountFilter, "'", "''") & _
                "' Order by 集計体系番号 asc,内部ID asc"
        wkAccountBalanceAdapter = New OleDbDataAdapter(wkSql, DatabaseModule.OpenUseConn())
        wkSourceTable = New DataTable
        wkAccountBalanceAdapter.Fill(wkSourceTable)

        If wkSourceTable.Rows.Count > 0 Then
            InsertPeriodRowIfMissing = True
            Exit Function
        End If

        ' The row comes from wkTable.NewRow, so wkTable must have the column layout built by
        ' LoadReportColumns.
        wkDataRow = wkTable.NewRow
        wkDataRow("日付") = wkEndDate
        wkDataRow("伝票№") = DBNull.Value
        wkDataRow("相手勘定科目") = DBNull.Value
        wkDataRow("通貨") = AuditLog.FormatRecordText(183, "YENT", "YENT")
        ' Zero balances become DBNull so they show as blank cells. The その他, 摘要, 金額 and IDカラム cells
        ' are left unset.
        For i = 1 To _columnCount
            wkDataRow("借方_" & _columnNames(i)) = ImeHelper.ZeroToDbNull(DatabaseHelper.GetBalanceOnDate(wkDate, _columnNames(i), True))
            wkDataRow("貸方_" & _columnNames(i)) = ImeHelper.ZeroToDbNull(DatabaseHelper.GetBalanceOnDate(wkDate, _columnNames(i), False))
        Next
        wkTable.Rows.Add(wkDataRow)

        InsertPeriodRowIfMissing = False
    End Function

    ''' <summary>
    ''' Returns the first column name that wkAccountName starts with, compared case-insensitively.
    ''' For example, with columns 現金 and 預金, the input 預金普通 gives 預金. When nothing matches, the
    ''' input is returned unchanged. An empty name in _columnNames matches every input, because
    ''' InStr reports position 1 for an empty search string.
    ''' </summary>
    Private Function FindMatchingColumn(ByVal wkAccountName As String) As String
        Dim wkIndex As Integer

        wkIndex = 0

        Try
            For wkIndex = 1 To _columnCount
                If InStr(wkAccountName, _columnNames(wkIndex), vbTextCompare) = 1 Then
                    FindMatchingColumn = _columnNames(wkIndex)
                    Exit Function
                End If
            Next
        Catch ex As Exception

        End Try

        FindMatchingColumn = wkAccountName
        Exit Function
    End Function

    ''' <summary>
    ''' Saves grid edits on close. The location is stored only in the Normal state, so minimized or
    ''' maximized bounds are not recorded.
    ''' </summary>
    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        '关闭form时删除formlist内的该form
        My.Forms.frmMDI.mFormList.Remove(Me)

        Call WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)

        'プロシージャー呼び出し、現在の画面の状態を保存する
        If Me.WindowState = FormWindowState.Normal Then
            Call WorkspaceHelpers.SaveFormLocation(Me)
        End If

    End Sub

    Private Sub HandleFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'プロシージャー呼び出し、現在の画面の大きさを取得する
        Call WorkspaceHelpers.RestoreFormLocation(Me)

        ' Processes pending messages so the restored size and position take effect before the
        ' icons load.
        Application.DoEvents()

        'ボタンアイコン
        Try
            ' All icons share one Try block. The first missing file skips the remaining loads, so
            ' later buttons keep no image.
            Me.btnFilter.Image = Image.FromFile(Application.StartupPath & "\image\filter.bmp")
            Me.btnRefresh.Image = Image.FromFile(Application.StartupPath & "\image\refresh.bmp")
            Me.btnVoucher.Image = Image.FromFile(Application.StartupPath & "\image\voucher.bmp")
            Me.btnPrint.Image = Image.FromFile(Application.StartupPath & "\image\print.bmp")
            Me.btnExport.Image = Image.FromFile(Application.StartupPath & "\image\excel.bmp")
            Me.btnExportError.Image = Image.FromFile(Application.StartupPath & "\image\export_error.bmp")
        Catch
        End Try

        ChangeInterfaceLanguage()

        ' Registration happens last in Load, matching the removal in HandleFormClosing.
        My.Forms.frmMDI.mFormList.Add(Me)

    End Sub

    Private Sub OpenFilterDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Dim frm As frmAccountBook_multiColumnAccount_filter
        ' Hands the dialog the current filter fields. This handler does not rerun the query after
        ' the dialog closes.
        frm = New frmAccountBook_multiColumnAccount_filter(_filterAccountName, _codeText, _accountFilter, _currentIndex, _bookId, _includeZeroBalances, _includeSubAccounts)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub RefreshData(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        WorkspaceHelpers.ShowWaiting("_btnRefresh_Click")
        ' Reruns the query with the stored filter fields while the waiting display is shown.
        CalcShowResult(_filterAccountName, _codeText, _accountFilter, _currentIndex, _bookId, _includeZeroBalances, _includeSubAccounts)
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub HandleDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        ' Logs grid data errors as warnings, using the exception's HRESULT as the error number,
        ' and cancels the failed grid operation.
        AuditLog.WriteAuditEntry(System.Runtime.InteropServices.Marshal.GetHRForException(e.Exception), e.Exception.Message, Me.Name & "/dgvDataList_DataError", MessageBoxIcon.Warning, True)
        e.Cancel = True
    End Sub

    Private Sub OpenVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoucher.Click
        Try
            ' Exceptions are swallowed, so no current row or a DBNull voucher number opens
            ' nothing. Rows added by InsertPeriodRowIfMissing always carry DBNull here, so they
            ' never open a voucher.
            Dim strSign As String = dgvDataList.Rows(dgvDataList.CurrentRow.Index).Cells("伝票№").Value
            VoucherDb.OpenVoucher(strSign)
        Catch

        End Try
    End Sub

    Private Sub HandleCellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick
        Try
            ' Double-clicking the header row gives RowIndex -1, and the resulting exception is
            ' swallowed.
            Dim strSign As String = dgvDataList.Rows(e.RowIndex).Cells("伝票№").Value
            VoucherDb.OpenVoucher(strSign)
        Catch

        End Try
    End Sub

    Private Sub HandleKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the HTML help and F2 calls the report-type toggle; other keys are ignored.
        If e.KeyCode = Keys.F1 Then
            Call WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub
End Class
