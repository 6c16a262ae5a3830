' Drives in-cell editing of the voucher grid dgvVoucherContent. When a text cell in the accountID
' or strDigest column starts editing, the shared editing text box is hooked to filter handlers,
' and a pop-up grid (dgvAccountList or dgvDigest) is filled and placed next to the cell. As the
' user types, FilterAccountList and FilterDigestList score every lookup row in a realDistance
' column and move the pop-up's current cell to row 0. Entering a cell hides the pop-ups, sets the
' IME mode and clears the text box references, so filtering stops until the next
' EditingControlShowing. CellEnter and Leave skip their work while mfTriggerEvent is False, and
' they clear it while they change focus or cell values.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class frmGLJournal_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs each time the grid shows an editing control; the sender is the grid and the args carry
    ''' the control. Both text box fields end up referring to that one control, which the grid can
    ''' reuse across cells.
    ''' </summary>
    Private Sub OnVoucherEditingControlShowing(ByVal e As Object, ByVal m As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvVoucherContent.EditingControlShowing
        Try
            If TypeOf m.Control Is DataGridViewTextBoxEditingControl Then

                Dim dg As DataGridView = CType(e, DataGridView)

                mdgvTextBox_accountID = New DataGridViewTextBoxEditingControl
                mdgvTextBox_accountID = m.Control

                mdgvTextBox_digest = New DataGridViewTextBoxEditingControl
                mdgvTextBox_digest = m.Control

                ' Handlers are removed before any are added, so reusing the control never stacks
                ' duplicate subscriptions; a cell outside the two lookup columns ends up with
                ' none.
                RemoveHandler mdgvTextBox_accountID.TextChanged, AddressOf FilterAccountList
                RemoveHandler mdgvTextBox_accountID.KeyDown, AddressOf UpdateAccountListVisibility

                RemoveHandler mdgvTextBox_digest.TextChanged, AddressOf FilterDigestList
                RemoveHandler mdgvTextBox_digest.KeyDown, AddressOf UpdateDigestVisibility

                If dg.CurrentCell.OwningColumn.Name = "accountID" Then

                    AddHandler mdgvTextBox_accountID.TextChanged, AddressOf FilterAccountList
                    AddHandler mdgvTextBox_accountID.KeyDown, AddressOf UpdateAccountListVisibility

                    ' The lookup table is copied, so the extra realDistance column and the scores
                    ' that FilterAccountList writes stay out of the shared table.
                    AccountTable = Tracking.DatabaseHelper.LookupTable.Copy()

                    Dim dccol As New DataColumn
                    dccol.ColumnName = "realDistance"
                    dccol.DataType = GetType(Double)
                    AccountTable.Columns.Add(dccol)

                    AccountBindingSource.DataSource = AccountTable

                    dgvAccountList.DataSource = AccountBindingSource
                    ' A descending sort on realDistance puts the highest-scoring row first, which
                    ' FilterAccountList relies on when it picks row 0.
                    AccountBindingSource.Sort = "realDistance DESC"

                    ' The cell rectangle is relative to the grid, so adding dg.Left and dg.Top
                    ' gives the position in the grid's container.
                    dgvAccountList.Left = dg.GetCellDisplayRectangle(dg.CurrentCell.ColumnIndex, dg.CurrentCell.RowIndex, True).Left + dg.Left
                    dgvAccountList.Width = 420

                    ' Cells in the upper 60% of the grid get a 200-pixel list just below the row;
                    ' lower cells get a 150-pixel list whose bottom edge sits on the cell's top.
                    ' Example: a grid height of 300 gives a threshold of 180, so a cell at top 100
                    ' opens downward and one at top 200 opens upward.
                    If dg.GetCellDisplayRectangle(dg.CurrentCell.ColumnIndex, dg.CurrentCell.RowIndex, True).Top < dgvVoucherContent.Height * 0.6 Then
                        dgvAccountList.Top = dg.GetCellDisplayRectangle(dg.CurrentCell.ColumnIndex, dg.CurrentCell.RowIndex, True).Top + dg.Top + dg.CurrentRow.Height
                        dgvAccountList.Height = 200
                    Else
                        dgvAccountList.Top = dg.GetCellDisplayRectangle(dg.CurrentCell.ColumnIndex, dg.CurrentCell.RowIndex, True).Top + dg.Top - 150
                        dgvAccountList.Height = 150
                    End If

                    Helpers.WorkspaceHelpers.StyleGridCompact(dgvAccountList)
                    Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvAccountList)
                ElseIf dg.CurrentCell.OwningColumn.Name = "strDigest" Then

                    ' With this flag False the digest column gets no filter handlers and no list.
                    If Not AppData.VoucherDb.ShowErrorDialogs Then
                        Return
                    End If

                    AddHandler mdgvTextBox_digest.TextChanged, AddressOf FilterDigestList
                    AddHandler mdgvTextBox_digest.KeyDown, AddressOf UpdateDigestVisibility

                    ' The digest list holds every distinct strDigest already stored in
                    ' TvouchersUI, reloaded each time a digest cell is edited.
                    Dim xDA_digest As New OleDb.OleDbDataAdapter("SELECT distinct strDigest From TvouchersUI", AppConfig.DatabaseModule.OpenUseConn())
                    DepartmentTable = New DataTable

                    xDA_digest.Fill(DepartmentTable)

                    Dim dccol As New DataColumn
                    dccol.ColumnName = "realDistance"
                    dccol.DataType = GetType(Double)
                    DepartmentTable.Columns.Add(dccol)

                    DepartmentBindingSource.DataSource = DepartmentTable

                    dgvDigest.DataSource = DepartmentBindingSource
                    ' The list is sorted alphabetically, not by realDistance, so the scores
                    ' written by FilterDigestList do not reorder it.
                    DepartmentBindingSource.Sort = "strDigest ASC"

                    dgvDigest.Left = dg.GetCellDisplayRectangle(dg.CurrentCell.ColumnIndex, dg.CurrentCell.RowIndex, True).Left + dg.Left
                    dgvDigest.Width = 280

                    If dg.GetCellDisplayRectangle(dg.CurrentCell.ColumnIndex, dg.CurrentCell.RowIndex, True).Top < dgvVoucherContent.Height * 0.6 Then
                        dgvDigest.Top = dg.GetCellDisplayRectangle(dg.CurrentCell.ColumnIndex, dg.CurrentCell.RowIndex, True).Top + dg.Top + dg.CurrentRow.Height
                        dgvDigest.Height = 200
                    Else
                        dgvDigest.Top = dg.GetCellDisplayRectangle(dg.CurrentCell.ColumnIndex, dg.CurrentCell.RowIndex, True).Top + dg.Top - 150
                        dgvDigest.Height = 150
                    End If

                    Helpers.WorkspaceHelpers.StyleGridCompact(dgvDigest)

                    dgvDigest.ColumnHeadersVisible = False
                    dgvDigest.Columns("fullname").Visible = False
                    ' Leaves 30 pixels beside the single visible column.
                    dgvDigest.Columns("strDigest").Width = dgvDigest.Width - 30
                Else
                    dgvDigest.Visible = False
                    dgvAccountList.Visible = False
                End If
            End If

        Catch Exc As Exception
            ' Errors are logged under the UntitledA4 tag instead of propagating.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".UntitledA4", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub
    ''' <summary>
    ''' TextChanged handler for the account cell. It rescores every row of AccountTable against the
    ''' typed text, then makes row 0 (the top score, given the descending sort) current and passes
    ''' its aa_fullname value to ShowBalanceDialog.
    ''' </summary>
    Private Sub FilterAccountList(ByVal e As Object, ByVal m As System.EventArgs)
        If Not mdgvTextBox_accountID Is Nothing Then

            Dim findstr As String = mdgvTextBox_accountID.Text

            ' Blank input leaves the previous scores and selection in place.
            If Trim(findstr) = "" Then
                Return
            End If

            Try
                ' Nothing is scored while the list is hidden.
                If Not dgvAccountList.Visible Then
                    Return
                End If

                ' Numeric input is matched against the pinyin initials of the account code with
                ' CodeSimilarity. Input containing Chinese characters is matched against the
                ' account name directly. Anything else is matched against the pinyin initials of
                ' the name, with the input converted the same way.
                If IsNumeric(findstr) Then
                    For Each acDataRow As DataRow In AccountTable.Rows
                        acDataRow.Item("realDistance") = Text2.TextHelper.CodeSimilarity(DataConversion.ImeHelper.ToPinyinInitials(CStr(acDataRow.Item("aa_accountcode"))), findstr)
                        ' Calling AcceptChanges after each write keeps the scored rows from
                        ' staying in the Modified state.
                        acDataRow.AcceptChanges()
                    Next
                ElseIf Text2.TextHelper.HasChineseChar(findstr) Then
                    For Each acDataRow As DataRow In AccountTable.Rows
                        acDataRow.Item("realDistance") = Text2.TextHelper.StringSimilarity(CStr(acDataRow.Item("aa_accountname")), findstr)
                        acDataRow.AcceptChanges()
                    Next
                Else
                    For Each acDataRow As DataRow In AccountTable.Rows
                        acDataRow.Item("realDistance") = Text2.TextHelper.StringSimilarity(DataConversion.ImeHelper.ToPinyinInitials(CStr(acDataRow.Item("aa_accountname"))), DataConversion.ImeHelper.ToPinyinInitials(findstr))
                        acDataRow.AcceptChanges()
                    Next
                End If

                ' Row 0 is read after the loop, when the descending realDistance sort has moved
                ' the best-scoring account there.
                dgvAccountList.Rows(0).Selected = True
                dgvAccountList.CurrentCell = dgvAccountList.Rows(0).Cells("aa_fullname")

                Try
                    ' Failure to show the balance is ignored, so it does not reach the logging
                    ' catch.
                    Tracking.DatabaseHelper.ShowBalanceDialog(CStr(dgvAccountList.CurrentCell.Value))
                Catch Exc As Exception
                End Try


            Catch Exc As Exception
                Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".UntitledA5", MessageBoxIcon.Exclamation, True)
            End Try

        End If
    End Sub
    ''' <summary>
    ''' TextChanged handler for the digest cell. It works like FilterAccountList on DepartmentTable,
    ''' but has no code branch and no balance dialog.
    ''' </summary>
    Private Sub FilterDigestList(ByVal e As Object, ByVal m As System.EventArgs)
        If Not mdgvTextBox_digest Is Nothing Then

            If Not AppData.VoucherDb.ShowErrorDialogs Then
                Return
            End If

            Dim findstr As String = mdgvTextBox_digest.Text

            ' Blank input clears the selection and the current cell; errors, such as indexing row
            ' 0 of an empty list, are ignored.
            If Trim(findstr) = "" Then
                Try
                    dgvDigest.Rows(0).Selected = False
                    dgvDigest.CurrentCell = Nothing
                Catch
                End Try
            Else

                Try
                    If Not dgvDigest.Visible Then
                        Return
                    End If

                    If Text2.TextHelper.HasChineseChar(findstr) Then
                        For Each acDataRow As DataRow In DepartmentTable.Rows
                            acDataRow.Item("realDistance") = Text2.TextHelper.StringSimilarity(CStr(acDataRow.Item("strDigest")), findstr)
                            acDataRow.AcceptChanges()

                        Next
                    Else
                        For Each acDataRow As DataRow In DepartmentTable.Rows
                            ' Only the stored digest is converted to pinyin initials; the typed
                            ' text is compared as entered.
                            acDataRow.Item("realDistance") = Text2.TextHelper.StringSimilarity(DataConversion.ImeHelper.ToPinyinInitials(CStr(acDataRow.Item("strDigest"))), findstr)
                            acDataRow.AcceptChanges()
                        Next
                    End If

                    ' Selecting row 0, making its strDigest cell current and then clearing the
                    ' selection leaves the current cell on row 0 without a highlighted row.
                    dgvDigest.Rows(0).Selected = True
                    dgvDigest.CurrentCell = dgvDigest.Rows(0).Cells("strDigest")
                    dgvDigest.Rows(0).Selected = False

                Catch Exc As Exception
                    ' Errors are logged under the UntitledA7 tag.
                    Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".UntitledA7", MessageBoxIcon.Exclamation, True)
                End Try
            End If

        End If
    End Sub
    ''' <summary>
    ''' CellEnter handler, skipped while mfTriggerEvent is False. The flag stays cleared for the
    ''' whole body, so the Focus, focus-chain and SendKeys calls below cannot re-enter it; it is set
    ''' again after ValidateVoucher.
    ''' </summary>
    Private Sub OnVoucherCellEnter(ByVal e As Object, ByVal m As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEnter

        If Not mfTriggerEvent Then
            Return
        End If

        mfTriggerEvent = False

        dgvVoucherContent.Focus()

        Try
            If m.ColumnIndex = dgvVoucherContent.Columns("strDigest").Index Then
                dgvVoucherContent.ImeMode = System.Windows.Forms.ImeMode.NoControl

                ' Places btnFindAccountID inside the right edge of the digest cell. Example: cell
                ' left 200, grid left 10, column width 150 and button width 20 give Left = 200 +
                ' 10 + 150 - 20 - 1 = 339.
                btnFindAccountID.Top = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns("strDigest").Index, m.RowIndex, True).Top + dgvVoucherContent.Top
                btnFindAccountID.Left = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns("strDigest").Index, m.RowIndex, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns("strDigest").Width - btnFindAccountID.Width - 1
                btnFindAccountID.Visible = True
                dgvDigest.Visible = False
                Try
                    ' Dropping the reference makes FilterDigestList return at once until
                    ' EditingControlShowing assigns the text box again.
                    mdgvTextBox_digest = Nothing
                Catch
                End Try

                Dim strRemarkBuffer As String
                Try
                    ' Takes the remark from the first row, whichever row was entered, and copies
                    ' it only when it is not blank.
                    strRemarkBuffer = DataConversion.ImeHelper.ToStringOrEmpty(dgvVoucherContent.Rows(0).Cells("strRemark").Value)
                    If Trim(strRemarkBuffer).Length > 0 Then
                        strRemark.Text = strRemarkBuffer
                    End If
                Catch
                End Try

                Dim findstr As String
                Try
                    ' A DBNull cell value throws in CStr, and the empty catch then skips
                    ' registration.
                    findstr = CStr(dgvVoucherContent.CurrentRow.Cells("strDigest").Value)
                    AppData.VoucherDb.RegisterCode(findstr)
                Catch
                End Try

            ElseIf m.ColumnIndex = dgvVoucherContent.Columns("accountID").Index Then
                dgvVoucherContent.ImeMode = System.Windows.Forms.ImeMode.NoControl
                dgvAccountList.Visible = False
                btnFindAccountID.Visible = False
                Try
                    ' Dropping the reference makes FilterAccountList do nothing until the editing
                    ' control is shown again.
                    mdgvTextBox_accountID = Nothing
                Catch
                End Try

            Else
                ' Other columns turn the IME off and hide both pop-ups and the button.
                dgvVoucherContent.ImeMode = System.Windows.Forms.ImeMode.Disable
                dgvAccountList.Visible = False : btnFindAccountID.Visible = False : dgvDigest.Visible = False
                Try
                    mdgvTextBox_accountID = Nothing : mdgvTextBox_digest = Nothing
                Catch
                End Try

                ' Entering the unit price cell moves focus out of the grid to the first enabled
                ' control in this chain; when none is enabled, a Tab key press is sent instead.
                If m.ColumnIndex = dgvVoucherContent.Columns("dblUnitPrice").Index Then
                    If dblQuantity.Enabled Then
                        dblQuantity.Focus()
                    ElseIf dblExchangeRate.Enabled Then
                        dblExchangeRate.Focus()
                    ElseIf strCompanyID.Enabled Then
                        btnInputCompanyID.Focus()
                    ElseIf strDepartmentID.Enabled Then
                        btnInputDepartmentID.Focus()
                    ElseIf strEmployeeID.Enabled Then
                        btnInputEmployeeID.Focus()
                    ElseIf strUserDefine1.Enabled Then
                        btnInputUserDefine1.Focus()
                    ElseIf strUserDefine2.Enabled Then
                        btnInputUserDefine2.Focus()
                    Else
                        SendKeys.Send("{tab}")
                    End If
                End If
            End If
        Catch Exc As Exception
        End Try

        ' Runs on every cell entry the flag lets through, after the column-specific work.
        ValidateVoucher()

        mfTriggerEvent = True

    End Sub

    ''' <summary>
    ''' This handles the grid's Leave event. When focus leaves while a cell in accountID or
    ''' strDigest on the new row is current, pending binding edits are ended, the changes in
    ''' mDT_vouchersub are accepted and the find button is shown.
    ''' </summary>
    Private Sub OnVoucherCurrentCellChanged(ByVal e As Object, ByVal m As System.EventArgs) Handles dgvVoucherContent.Leave

        If Not mfTriggerEvent Then
            Return
        End If

        mfTriggerEvent = False


        ' Errors, such as having no current row, are ignored, so the flag is still restored below.
        Try
            If dgvVoucherContent.CurrentRow.Index = dgvVoucherContent.NewRowIndex Then
                If dgvVoucherContent.Columns("accountID").Index = dgvVoucherContent.CurrentCell.ColumnIndex OrElse dgvVoucherContent.Columns("strDigest").Index = dgvVoucherContent.CurrentCell.ColumnIndex Then
                    _voucherBindingSource.EndEdit()
                    mDT_vouchersub.AcceptChanges()
                    btnFindAccountID.Visible = True
                End If
            End If
        Catch
        End Try


        mfTriggerEvent = True
    End Sub

    ''' <summary>
    ''' Handles CellDoubleClick. On the new row it cancels the edit and returns. Otherwise it cleans
    ''' a debit or credit amount, rounds it to two places and zeroes the opposite amount and its
    ''' foreign value. It then derives the foreign amount from dblExchangeRate.
    ''' </summary>
    Private Sub OnVoucherCellValueValidated(ByVal e As Object, ByVal m As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellDoubleClick
        Try

            ' Returns before the closing EndEdit and ReCalcTotalRowNumber calls.
            If m.RowIndex = dgvVoucherContent.NewRowIndex Then
                dgvVoucherContent.CancelEdit()
                Return
            End If

            If dgvVoucherContent.Columns(m.ColumnIndex).Name = "dblDebitMoney" Then
                ' ClearTextString cleans the cell text before the numeric check; empty or
                ' non-numeric text leaves the row unchanged.
                Dim buf1 As String = Formatting.AmountFormatter.ClearTextString(DataConversion.ImeHelper.ToStringOrEmpty(dgvVoucherContent.Item(m.ColumnIndex, m.RowIndex).Value))
                If buf1.Length > 0 AndAlso IsNumeric(buf1) Then
                    dgvVoucherContent.Item(m.ColumnIndex, m.RowIndex).Value = Math.Round(CDbl(buf1), 2)

                    dgvVoucherContent.Item(dgvVoucherContent.Columns("dblCreditMoney").Index, dgvVoucherContent.CurrentRow.Index).Value = 0
                    dgvVoucherContent.Item(dgvVoucherContent.Columns("dblCreditForeignMoney").Index, dgvVoucherContent.CurrentRow.Index).Value = 0
                    dgvVoucherContent.RefreshEdit()
                    dgvVoucherContent.EndEdit()

                    ' The flag is off while the foreign amount is written to the current row.
                    ' Example: 1000 at a rate of 6.5 gives 153.846..., which is stored as 153.85.
                    mfTriggerEvent = False
                    dblShowEnter.Text = CStr(Math.Round(CDbl(buf1) / CDbl(dblExchangeRate.Text), 2))
                    dgvVoucherContent.Item(dgvVoucherContent.Columns("dblForeignMoney").Index, dgvVoucherContent.CurrentRow.Index).Value = dblShowEnter.Text
                    mfTriggerEvent = True
                End If
            ElseIf dgvVoucherContent.Columns(m.ColumnIndex).Name = "dblCreditMoney" Then
                Dim buf1 As String = Formatting.AmountFormatter.ClearTextString(DataConversion.ImeHelper.ToStringOrEmpty(dgvVoucherContent.Item(m.ColumnIndex, m.RowIndex).Value))
                If buf1.Length > 0 AndAlso IsNumeric(buf1) Then
                    ' Mirrors the debit branch with the sides swapped.
                    dgvVoucherContent.Item(m.ColumnIndex, m.RowIndex).Value = Math.Round(CDbl(buf1), 2)

                    dgvVoucherContent.Item(dgvVoucherContent.Columns("dblDebitMoney").Index, dgvVoucherContent.CurrentRow.Index).Value = 0
                    dgvVoucherContent.Item(dgvVoucherContent.Columns("dblDebitForeignMoney").Index, dgvVoucherContent.CurrentRow.Index).Value = 0
                    dgvVoucherContent.RefreshEdit()
                    dgvVoucherContent.EndEdit()

                    mfTriggerEvent = False
                    dblShowEnter.Text = CStr(Math.Round(CDbl(buf1) / CDbl(dblExchangeRate.Text), 2))
                    dgvVoucherContent.Item(dgvVoucherContent.Columns("dblForeignMoney").Index, dgvVoucherContent.CurrentRow.Index).Value = dblShowEnter.Text
                    mfTriggerEvent = True
                End If
            End If
        Catch Exc As Exception
            ' When an exception reaches here, for example from a non-numeric exchange rate, the
            ' foreign and debit amounts on the current row are zeroed, along with both foreign
            ' side amounts, and the flag is restored.
            dgvVoucherContent.Item(dgvVoucherContent.Columns("dblForeignMoney").Index, dgvVoucherContent.CurrentRow.Index).Value = 0
            dgvVoucherContent.Item(dgvVoucherContent.Columns("dblDebitMoney").Index, dgvVoucherContent.CurrentRow.Index).Value = 0
            dgvVoucherContent.Item(dgvVoucherContent.Columns("dblDebitForeignMoney").Index, dgvVoucherContent.CurrentRow.Index).Value = 0
            dgvVoucherContent.Item(dgvVoucherContent.Columns("dblCreditForeignMoney").Index, dgvVoucherContent.CurrentRow.Index).Value = 0
            dblShowEnter.Text = CStr(0)
            mfTriggerEvent = True
        End Try
        ' Reached on every path except the new row: commits the edit and recalculates the totals.
        dgvVoucherContent.EndEdit()
        Me.ReCalcTotalRowNumber()
    End Sub

End Class
