' Runs the keyboard-driven suggestion lists of the voucher grid: a digest list (dgvDigest) and an
' account list (dgvAccountList) that appear over dgvVoucherContent while the matching column is
' edited. Key handlers show and hide these lists and move their selection. When an edit ends, the
' selected digest or account code is copied into the cell, the row's exchange rate and converted
' amount are refreshed, and totals and validation run again. A debit or credit edit zeroes the
' other side of the row, and on Enter a typed non-numeric amount is replaced by its evaluated
' value when that is numeric. Entering a row reloads the detail text boxes from that row's cells.
' The editing text box fields mdgvTextBox_accountID and mdgvTextBox_digest are shared: the
' visibility handlers and the Enter handling act only while they are set, and CellEndEdit clears
' them.
Partial Public Class frmGLJournal_edit
    Inherits System.Windows.Forms.Form

#Region " 自定义变量 "

#End Region

#Region " 凭证分录 "

    ''' <summary>
    ''' 在光标离开单元格并提交已更改的值后发生。
    ''' </summary>
    Private Sub VoucherCellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEndEdit
        ' The uncommitted new row is skipped entirely, so no list value is copied and totals and
        ' validation are not rerun for it.
        If e.RowIndex = dgvVoucherContent.NewRowIndex Then
            Exit Sub
        End If
        Dim aCurrentRow As DataGridViewRow = dgvVoucherContent.Rows(e.RowIndex)

        Try
            If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns("c_digest").Index Then
                Try
                    If dgvDigest.Visible Then  '如果是选择的摘要
                        ' The digest is copied only when a list row is selected; otherwise the
                        ' typed text stays in the cell.
                        If dgvDigest.SelectedRows.Count > 0 Then
                            Dim strDigest As String = dgvDigest.SelectedRows(0).Cells("摘要").Value
                            dgvVoucherContent.CurrentCell.Value = strDigest
                            dgvVoucherContent.Refresh()
                        End If
                    End If
                Catch ex As Exception

                End Try

            ElseIf dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns("c_account").Index Then
                If dgvAccountList.Visible Then  '如果是选择的科目
                    ' Unlike the digest branch, there is no selected-row check here, so an empty
                    ' selection throws and the error reaches the outer handler, which logs it.
                    dgvVoucherContent.CurrentCell.Value = dgvAccountList.SelectedRows(0).Cells("会计科目编码").Value
                    dgvVoucherContent.Refresh()
                    Call RefreshAccountFieldStates(dgvVoucherContent.CurrentCell.Value)
                    ' The rate is looked up from the chosen account code and written both to the
                    ' text box and to the row's c_rate cell, which is where LoadVoucherRowDetails
                    ' reads it back when the row is entered again.
                    dblExchangeRate.Text = NumberSpelling.NumberSpeller.QueryNumber(Tracking.DatabaseHelper.GetDisplayText(dgvVoucherContent.CurrentCell.Value))
                    dgvVoucherContent.Item(dgvVoucherContent.Columns("c_rate").Index, dgvVoucherContent.CurrentRow.Index).Value = dblExchangeRate.Text
                    ' The entered amount is the row's debit plus credit divided by the rate and
                    ' rounded to 2 places, e.g. debit 100, credit empty, rate 6.5 gives 100 / 6.5
                    ' = 15.3846, shown as 15.38.
                    dblShowEnter.Text = Math.Round((DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Item(dgvVoucherContent.Columns("c_debit").Index, dgvVoucherContent.CurrentRow.Index).Value) + DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Item(dgvVoucherContent.Columns("c_credit").Index, dgvVoucherContent.CurrentRow.Index).Value)) / dblExchangeRate.Text, 2)
                    '清除相关控件的值
                    dblQuantity.Text = ""   '数量
                    dblPrice.Text = ""   '单价
                    strCompanyID.Text = ""   '公司
                    strDepartmentID.Text = ""   '部门
                    strEmployeeID.Text = ""   '员工
                    strUserDefine1.Text = ""   '自定义1
                    strUserDefine2.Text = ""   '自定义2
                End If
            ElseIf dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns("j_jfje").Index Then '借方金额
                '如果对借方金额进行更改,则将 贷方金额设该行为 0
                dgvVoucherContent.Item(dgvVoucherContent.Columns("d_dffse").Index, dgvVoucherContent.CurrentRow.Index).Value = 0
                ' The opposite side is zeroed first, so a row never keeps both a debit and a
                ' credit amount, even when the parse below fails.
                dblShowEnter.Text = 0
                Try
                    Dim strDebit As String = mdgvTextBox_accountID.Text
                    If strDebit.Length > 0 Then
                        ' The amount is taken from the editing text box rather than the cell and
                        ' rounded to 2 places, e.g. "123.456" becomes 123.46; non-numeric text
                        ' makes CDbl throw, the inner Catch ignores it, and the shown amount stays
                        ' 0.
                        Dim dblDebit As Double = Math.Round(CDbl(strDebit), 2)
                        dgvVoucherContent.Item(dgvVoucherContent.Columns("j_jfje").Index, dgvVoucherContent.CurrentRow.Index).Value = dblDebit
                        dblShowEnter.Text = Math.Round(dblDebit / dblExchangeRate.Text, 2)
                    Else
                        dblShowEnter.Text = 0
                    End If
                Catch ex As Exception
                End Try
            ElseIf dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns("d_dffse").Index Then
                '如果对贷方金额进行更改,则将 借方金额设该行为 0
                dgvVoucherContent.Item(dgvVoucherContent.Columns("j_jfje").Index, dgvVoucherContent.CurrentRow.Index).Value = 0
                dblShowEnter.Text = 0
                Try
                    Dim strDebit As String = mdgvTextBox_accountID.Text
                    If strDebit.Length > 0 Then
                        ' Same rounding and conversion as the debit branch, written to the credit
                        ' column.
                        Dim dblDebit As Double = Math.Round(CDbl(strDebit), 2)
                        dgvVoucherContent.Item(dgvVoucherContent.Columns("d_dffse").Index, dgvVoucherContent.CurrentRow.Index).Value = dblDebit
                        dblShowEnter.Text = Math.Round(dblDebit / dblExchangeRate.Text, 2)
                    Else
                        dblShowEnter.Text = 0
                    End If
                Catch ex As Exception

                End Try

            End If

        Catch ex As Exception
            ' Unexpected errors in the column handling are logged rather than shown, and the
            ' recalculation below still runs.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "发生错误", MessageBoxIcon.Exclamation, False)
        End Try
        ' Totals and validation run after every committed edit, whichever column it was in and
        ' whether or not the branch above failed.
        Call ReCalcTotalRowNumber()
        Call ValidateVoucher()
        Try
            ' Clearing the editing text box references makes the visibility handlers and
            ' NormalizeAccountInput return early until the references are set again.
            mdgvTextBox_accountID = Nothing
            mdgvTextBox_digest = Nothing
        Catch ex As Exception

        End Try
    End Sub

    '显示摘要下拉框
    Private Sub UpdateDigestVisibility(sender As Object, e As KeyEventArgs)
        Try
            ' Without an active digest editing text box there is nothing to attach the list to, so
            ' key presses are ignored.
            If mdgvTextBox_digest Is Nothing Then Exit Sub
            If e.KeyCode = Keys.Right Then
                dgvDigest.Visible = False   '隐藏下拉列表
                Exit Sub
            ElseIf e.KeyCode = Keys.Escape Then
                dgvDigest.Visible = False   '隐藏下拉列表
                Exit Sub
            End If
            ' When this setting is False the digest list is always kept hidden, whatever the
            ' column.
            If AppData.VoucherDb.ShowErrorDialogs = False Then
                dgvDigest.Visible = False   '隐藏下拉列表
                Exit Sub
            End If
            If Me.dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns("c_Digest").Index Then
                ' An already visible list is left as it is, so its current selection is kept while
                ' typing.
                If dgvDigest.Visible Then
                Else
                    dgvDigest.Visible = True   '显示下拉列表
                    dgvDigest.BringToFront()    '提至最前
                End If
            Else
                dgvDigest.Visible = False   '隐藏下拉列表
            End If
        Catch ex As Exception
        End Try
    End Sub

    '显示科目下拉框
    Private Sub UpdateAccountListVisibility(sender As Object, e As KeyEventArgs)
        Try
            ' Same flow as the digest handler, but with no setting that suppresses the account
            ' list.
            If mdgvTextBox_accountID Is Nothing Then Exit Sub
            If e.KeyCode = Keys.Right Then
                dgvAccountList.Visible = False  '隐藏下拉列表
                Exit Sub
            ElseIf e.KeyCode = Keys.Escape Then
                dgvAccountList.Visible = False  '隐藏下拉列表
                Exit Sub
            End If

            If Me.dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns("c_account").Index Then
                If dgvAccountList.Visible Then

                Else
                    dgvAccountList.Visible = True
                    dgvAccountList.BringToFront()
                End If
            Else
                dgvAccountList.Visible = False  '隐藏下拉列表
            End If
        Catch ex As Exception
        End Try
    End Sub

    '上箭头事件
    Private Sub SelectPreviousSuggestion(ByRef blnhand As Boolean) Handles dgvVoucherContent.ArrowUpKeyDown
        Try
            ' The account list is checked first, so if both lists are visible, only the account
            ' list moves.
            If dgvAccountList.Visible Then
                Try
                    Dim intA1 As Long = dgvAccountList.SelectedRows(0).Index
                    ' At the first row the index becomes -1, Rows(-1) throws, and the Catch leaves
                    ' the selection where it was; with no selected row, SelectedRows(0) throws the
                    ' same way.
                    intA1 = intA1 - 1
                    dgvAccountList.Rows(intA1).Selected = True   '选择单元格，并告知DataGridView滚动到该单元格
                    dgvAccountList.CurrentCell = dgvAccountList.Rows(intA1).Cells("会计科目编码") '选择单元格，并告知DataGridView滚动到该单元格
                    Try
                        ' The balance dialog follows the highlighted account code so it tracks the
                        ' selection as it moves.
                        Call Tracking.DatabaseHelper.ShowBalanceDialog(dgvAccountList.CurrentCell.Value)
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
                ' blnhand is True whenever a list is visible, even if the move failed, and False
                ' only when neither list is visible.
                blnhand = True
                Exit Sub
            ElseIf dgvDigest.Visible Then
                Try
                    Dim intA1 As Long = dgvDigest.SelectedRows(0).Index
                    intA1 = intA1 - 1
                    dgvDigest.Rows(intA1).Selected = True   '选择单元格，并告知DataGridView滚动到该单元格
                    dgvDigest.CurrentCell = dgvDigest.Rows(intA1).Cells("摘要") '选择单元格，并告知DataGridView滚动到该单元格
                Catch ex As Exception
                End Try
                blnhand = True
                Exit Sub
            End If

            blnhand = False

        Catch ex As Exception
        End Try
    End Sub

    '下箭头事件
    Private Sub SelectNextSuggestion(ByRef blnhand As Boolean) Handles dgvVoucherContent.ArrowDownKeyDown
        Try
            If dgvAccountList.Visible Then
                Try
                    Dim intA1 As Long = dgvAccountList.SelectedRows(0).Index
                    ' Past the last account row Rows(index) throws and the selection stays put, so
                    ' the account list does not wrap.
                    intA1 = intA1 + 1
                    dgvAccountList.Rows(intA1).Selected = True   '选择单元格，并告知DataGridView滚动到该单元格
                    dgvAccountList.CurrentCell = dgvAccountList.Rows(intA1).Cells("会计科目编码") '选择单元格，并告知DataGridView滚动到该单元格
                    Try
                        Call Tracking.DatabaseHelper.ShowBalanceDialog(dgvAccountList.CurrentCell.Value)
                    Catch ex As Exception
                    End Try
                Catch ex As Exception

                End Try


                blnhand = True
                Exit Sub
            ElseIf dgvDigest.Visible Then
                Try
                    Dim intA1 As Long = dgvDigest.SelectedRows(0).Index
                    intA1 = intA1 + 1
                    dgvDigest.Rows(intA1).Selected = True   '选择单元格，并告知DataGridView滚动到该单元格
                    dgvDigest.CurrentCell = dgvDigest.Rows(intA1).Cells("摘要") '选择单元格，并告知DataGridView滚动到该单元格
                Catch ex As Exception
                    ' The digest list wraps instead: moving past the last row, or having no row
                    ' selected, selects row 0, e.g. with 5 rows and index 4 selected, Rows(5)
                    ' throws and row 0 is chosen.
                    dgvDigest.Rows(0).Selected = True   '选择单元格，并告知DataGridView滚动到开头的单元格
                    dgvDigest.CurrentCell = dgvDigest.Rows(0).Cells("摘要") '选择单元格，并告知DataGridView滚动到开头的单元格
                End Try
                blnhand = True
                Exit Sub
            End If

            blnhand = False

        Catch ex As Exception
        End Try
    End Sub

    Private Sub HideSuggestionLists() Handles dgvVoucherContent.EscKeyDown
        ' Both lists are hidden together so neither stays visible over the grid after Esc.
        dgvDigest.Visible = False   '隐藏下拉列表
        dgvAccountList.Visible = False  '隐藏下拉列表
    End Sub

    Private Sub NormalizeAccountInput() Handles dgvVoucherContent.EnterKeyDown
        ' Only the c_debit and d_dffse columns are handled; Enter in any other column leaves the
        ' text unchanged.
        If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns("c_debit").Index Then
            If mdgvTextBox_accountID Is Nothing Then Exit Sub
            Dim strDebit As String = mdgvTextBox_accountID.Text
            If strDebit.Length = 0 Then Exit Sub

            ' Text that is already numeric is left untouched; other text is replaced only when its
            ' evaluated result is numeric, otherwise it stays as typed.
            If Not IsNumeric(strDebit) Then
                Dim strValue As Object = DataConversion.ImeHelper.EvaluateExpression(strDebit)
                If IsNumeric(strValue) Then
                    mdgvTextBox_accountID.Text = strValue
                End If
            End If
        ElseIf dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns("d_dffse").Index Then
            If mdgvTextBox_accountID Is Nothing Then Exit Sub
            Dim strCredit As String = mdgvTextBox_accountID.Text
            If strCredit.Length = 0 Then Exit Sub

            If Not IsNumeric(strCredit) Then
                Dim strValue As Object = DataConversion.ImeHelper.EvaluateExpression(strCredit)
                If IsNumeric(strValue) Then
                    mdgvTextBox_accountID.Text = strValue
                End If
            End If
        End If
    End Sub

    '按 Esc 隐藏下拉列表
    Private Sub HideListsOnEscape(sender As Object, e As KeyEventArgs) Handles dgvVoucherContent.KeyDown
        ' The grid's plain KeyDown Esc hides both lists the same way as the EscKeyDown handler
        ' above.
        If e.KeyCode = Keys.Escape Then
            dgvAccountList.Visible = False  '隐藏下拉列表
            dgvDigest.Visible = False   '隐藏下拉列表
        End If
    End Sub

    '行选择改变
    Private Sub LoadVoucherRowDetails(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVoucherContent.RowEnter
        If mfTriggerEvent = False Then Exit Sub
        mfTriggerEvent = False
        Try
            Dim aCurrentRow As DataGridViewRow = dgvVoucherContent.Rows(e.RowIndex)
            Dim strAccount As String = DataConversion.ImeHelper.ToStringOrEmpty(aCurrentRow.Cells("c_account").Value)
            Try
                Call Tracking.DatabaseHelper.ShowBalanceDialog(strAccount)
            Catch ex As Exception
            End Try
            ' The account is normalized to an empty string so the Length check below never runs on
            ' Nothing.
            If strAccount Is Nothing Then strAccount = ""
            If strAccount.Length = 0 Then
                ' A row with no account resets the field states and leaves by Exit Try, which
                ' still reaches the flag reset at the end.
                RefreshAccountFieldStates("")
                Exit Try
            Else
                ' The fields are blanked before they are refilled, so if a later line throws, they
                ' end up empty instead of showing values from the previous row.
                dblQuantity.Text = ""   '数量
                dblPrice.Text = ""   '单价
                dblExchangeRate.Text = ""   '汇率
                dblShowEnter.Text = ""
                strCompanyID.Text = ""   '公司
                strDepartmentID.Text = ""   '部门
                strEmployeeID.Text = ""   '员工
                strUserDefine1.Text = ""   '自定义1
                strUserDefine2.Text = ""   '自定义2
                RefreshAccountFieldStates(strAccount)
                dblQuantity.Text = DataConversion.ImeHelper.ToStringOrEmpty(aCurrentRow.Cells("c_quantity").Value)
                dblPrice.Text = DataConversion.ImeHelper.ToStringOrEmpty(aCurrentRow.Cells("c_price").Value)
                ' A missing or non-numeric rate is shown as 0.
                dblExchangeRate.Text = DataConversion.ImeHelper.ToDoubleOrZero(aCurrentRow.Cells("c_rate").Value)
                ' Here the shown amount is debit plus credit without dividing by the rate, e.g.
                ' debit 200 and an empty credit show 200.
                dblShowEnter.Text = DataConversion.ImeHelper.ToDoubleOrZero(aCurrentRow.Cells("c_debit").Value) + DataConversion.ImeHelper.ToDoubleOrZero(aCurrentRow.Cells("c_credit").Value)
                strCompanyID.Text = DataConversion.ImeHelper.ToStringOrEmpty(aCurrentRow.Cells("c_company").Value)
                strDepartmentID.Text = DataConversion.ImeHelper.ToStringOrEmpty(aCurrentRow.Cells("c_department").Value)
                strEmployeeID.Text = DataConversion.ImeHelper.ToStringOrEmpty(aCurrentRow.Cells("c_employee").Value)
                strUserDefine1.Text = DataConversion.ImeHelper.ToStringOrEmpty(aCurrentRow.Cells("c_userdefine1").Value)
                strUserDefine2.Text = DataConversion.ImeHelper.ToStringOrEmpty(aCurrentRow.Cells("c_userdefine2").Value)
            End If
        Catch ex As Exception
        End Try
        mfTriggerEvent = True
    End Sub
#End Region

End Class
