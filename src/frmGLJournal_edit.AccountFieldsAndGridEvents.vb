' Handles the voucher-line grid of the journal edit form. When an account code is picked from the
' account popup or returned by the find-button prompt, the code is written into the current grid
' row and RefreshAccountFieldStates enables or disables the side-panel field groups from that
' account's lookup row. The digest popup fills the summary cell in the same way. Other grid
' handlers keep btnFindAccountID placed over the current row's BtnFind cell and hide the popups.
' Option Compare Text makes the = and <> string comparisons in this file ignore case.
Option Compare Text

Partial Public Class frmGLJournal_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With an empty code, every extra-info group is cleared and disabled. Otherwise each group's
    ''' Enabled state and background follow one flag column of the account's LookupTable row:
    ''' WhiteSmoke when enabled, the panel colour when disabled. The non-empty path changes no Text
    ''' values, so callers must clear stale entries themselves. If the length check throws, the
    ''' empty Catch lets execution fall through to the lookup below.
    ''' </summary>
    Private Sub RefreshAccountFieldStates(ByVal AccountCode As String)
        Try
            ' Disabled fields take panelExtraInfo's back colour so they blend into the panel, and
            ' Exit Sub skips the lookup.
            If AccountCode.Length = 0 Then
                Me.dblQuantity.Text = ""
                Me.dblPrice.Text = ""
                Me.dblQuantity.BackColor = Me.panelExtraInfo.BackColor
                Me.dblPrice.BackColor = Me.panelExtraInfo.BackColor
                Me.dblQuantity.Enabled = False
                Me.dblPrice.Enabled = False
                Me.labelUnit.Text = ""

                Me.dblExchangeRate.Text = ""
                Me.dblShowEnter.Text = ""
                Me.dblExchangeRate.BackColor = Me.panelExtraInfo.BackColor
                Me.dblShowEnter.BackColor = Me.panelExtraInfo.BackColor
                Me.dblExchangeRate.Enabled = False
                Me.dblShowEnter.Enabled = False
                Me.labelCurrency.Text = ""


                ' For company and employee, the colour goes on the _desc box while the ID box is
                ' only cleared and disabled. The _desc text itself is not cleared here.
                Me.strCompanyID.Text = ""
                Me.strCompanyID_desc.BackColor = Me.panelExtraInfo.BackColor
                Me.strCompanyID.Enabled = False
                Me.strCompanyID_desc.Enabled = False
                Me.btnInputCompanyID.Enabled = False

                Me.strDepartmentID.Text = ""
                Me.strDepartmentID.BackColor = Me.panelExtraInfo.BackColor
                Me.strDepartmentID.Enabled = False
                Me.btnInputDepartmentID.Enabled = False


                Me.strEmployeeID.Text = ""
                Me.strEmployeeID_desc.BackColor = Me.panelExtraInfo.BackColor
                Me.strEmployeeID.Enabled = False
                Me.strEmployeeID_desc.Enabled = False
                Me.btnInputEmployeeID.Enabled = False

                Me.strUserDefine1.Text = ""
                Me.strUserDefine1.BackColor = Me.panelExtraInfo.BackColor
                Me.strUserDefine1.Enabled = False
                Me.btnInputUserDefine1.Enabled = False

                Me.strUserDefine2.Text = ""
                Me.strUserDefine2.BackColor = Me.panelExtraInfo.BackColor
                Me.strUserDefine2.Enabled = False
                Me.btnInputUserDefine2.Enabled = False

                Exit Sub


            End If
        Catch

        End Try

        Try
            Dim mDataRow_account() As DataRow
            ' Doubling single quotes keeps the code a valid DataTable.Select literal, so A'B
            ' becomes CODE='A''B'. Only the first matching row is used.
            mDataRow_account = Tracking.DatabaseHelper.LookupTable.Select("CODE='" & Replace(AccountCode, "'", "''") & "'")
            ' A code with no matching row changes nothing, and the fields keep whatever state the
            ' previous account left.
            If mDataRow_account.Length > 0 Then
                ' The groups are set in order. An exception in any flag check stops the remaining
                ' groups and is logged through AuditLog.
                If mDataRow_account(0)("IF_QUANTITY") = True Then

                    Me.dblQuantity.BackColor = Color.WhiteSmoke
                    Me.dblPrice.BackColor = Color.WhiteSmoke
                    Me.dblQuantity.Enabled = True
                    Me.dblPrice.Enabled = True
                    Me.labelUnit.Text = DataConversion.ImeHelper.ToStringOrEmpty(mDataRow_account(0)("UNIT"))
                Else
                    Me.dblQuantity.BackColor = Me.panelExtraInfo.BackColor
                    Me.dblPrice.BackColor = Me.panelExtraInfo.BackColor
                    Me.dblQuantity.Enabled = False
                    Me.dblPrice.Enabled = False
                    Me.labelUnit.Text = ""
                End If

                Me.labelCurrency.Text = DataConversion.ImeHelper.ToStringOrEmpty(mDataRow_account(0)("CURRENCY_NAME"))
                ' The exchange-rate and shown-amount fields are enabled only when the account's
                ' CURRENCY_ID differs from NumberSpeller.LastStatus. When they are equal, both
                ' fields are disabled but their text is kept.
                If mDataRow_account(0)("CURRENCY_ID") <> NumberSpelling.NumberSpeller.LastStatus Then

                    Me.dblExchangeRate.BackColor = Color.WhiteSmoke
                    Me.dblShowEnter.BackColor = Color.WhiteSmoke
                    Me.dblExchangeRate.Enabled = True
                    Me.dblShowEnter.Enabled = True
                Else
                    Me.dblExchangeRate.BackColor = Me.panelExtraInfo.BackColor
                    Me.dblShowEnter.BackColor = Me.panelExtraInfo.BackColor
                    Me.dblExchangeRate.Enabled = False
                    Me.dblShowEnter.Enabled = False
                End If

                ' The company, department, employee and both user-defined groups each follow their
                ' own IF_ flag independently.
                If mDataRow_account(0)("IF_COMPANY") = True Then
                    Me.strCompanyID_desc.BackColor = Color.WhiteSmoke
                    Me.strCompanyID.Enabled = True
                    Me.strCompanyID_desc.Enabled = True
                    Me.btnInputCompanyID.Enabled = True
                Else
                    Me.strCompanyID_desc.BackColor = Me.panelExtraInfo.BackColor
                    Me.strCompanyID.Enabled = False
                    Me.strCompanyID_desc.Enabled = False
                    Me.btnInputCompanyID.Enabled = False
                End If

                If mDataRow_account(0)("IF_DEPARTMENT") = True Then
                    Me.strDepartmentID.BackColor = Color.WhiteSmoke
                    Me.strDepartmentID.Enabled = True
                    Me.btnInputDepartmentID.Enabled = True
                Else
                    Me.strDepartmentID.BackColor = Me.panelExtraInfo.BackColor
                    Me.strDepartmentID.Enabled = False
                    Me.btnInputDepartmentID.Enabled = False
                End If

                If mDataRow_account(0)("IF_EMPLOYEE") = True Then
                    Me.strEmployeeID_desc.BackColor = Color.WhiteSmoke
                    Me.strEmployeeID.Enabled = True
                    Me.strEmployeeID_desc.Enabled = True
                    Me.btnInputEmployeeID.Enabled = True
                Else
                    Me.strEmployeeID_desc.BackColor = Me.panelExtraInfo.BackColor
                    Me.strEmployeeID.Enabled = False
                    Me.strEmployeeID_desc.Enabled = False
                    Me.btnInputEmployeeID.Enabled = False
                End If

                If mDataRow_account(0)("IF_EXTRA_DEFINE_1") = True Then
                    Me.strUserDefine1.BackColor = Color.WhiteSmoke
                    Me.strUserDefine1.Enabled = True
                    Me.btnInputUserDefine1.Enabled = True
                Else
                    Me.strUserDefine1.BackColor = Me.panelExtraInfo.BackColor
                    Me.strUserDefine1.Enabled = False
                    Me.btnInputUserDefine1.Enabled = False
                End If

                If mDataRow_account(0)("IF_EXTRA_DEFINE_2") = True Then
                    Me.strUserDefine2.BackColor = Color.WhiteSmoke
                    Me.strUserDefine2.Enabled = True
                    Me.btnInputUserDefine2.Enabled = True
                Else
                    Me.strUserDefine2.BackColor = Me.panelExtraInfo.BackColor
                    Me.strUserDefine2.Enabled = False
                    Me.btnInputUserDefine2.Enabled = False
                End If

            End If
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".RefreshAccountFieldStates", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    ''' <summary>
    ''' Leaving any voucher cell unhooks the filtering and visibility handlers from the cached
    ''' editing text boxes, so typing elsewhere no longer drives the account or digest popups. Any
    ''' exception here is ignored.
    ''' </summary>
    Private Sub DetachEditingControlHandlers(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellLeave
        Try
            RemoveHandler mdgvTextBox_accountID.TextChanged, AddressOf FilterAccountList
            RemoveHandler mdgvTextBox_accountID.KeyDown, AddressOf UpdateAccountListVisibility
            RemoveHandler mdgvTextBox_digest.TextChanged, AddressOf FilterDigestList
            RemoveHandler mdgvTextBox_digest.KeyDown, AddressOf UpdateDigestVisibility
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' A click on a digest row copies its first cell into the summary. When NewRowIndex is 0, only
    ''' the new-row placeholder exists, so a row is first inserted at index 0 of mDT_vouchersub and
    ''' grid row 0 receives the value. Afterwards the popup is hidden, and focus returns to column 4
    ''' of the current row.
    ''' </summary>
    Private Sub DigestGridCellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDigest.CellClick
        Try
            If Me.dgvVoucherContent.NewRowIndex = 0 Then
                Me.mDT_vouchersub.Rows.InsertAt(Me.mDT_vouchersub.NewRow, 0)
                Me.dgvVoucherContent.Rows(0).Cells("summary").Value = Me.dgvDigest.Rows(e.RowIndex).Cells(0).Value
            Else
                Me.dgvVoucherContent.CurrentCell.Value = Me.dgvDigest.Rows(e.RowIndex).Cells(0).Value
            End If
            Me.dgvDigest.Rows(e.RowIndex).Selected = True
            Me.dgvDigest.Visible = False
            Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.CurrentRow.Cells(4)
            Me.dgvVoucherContent.Focus()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Works like the digest click, but it fills the accountID cell and immediately refreshes the
    ''' side-panel field states for the chosen code. Focus then returns to column 1. Exceptions are
    ''' ignored without logging.
    ''' </summary>
    Private Sub AccountListCellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAccountList.CellClick
        Try
            If Me.dgvVoucherContent.NewRowIndex = 0 Then
                Me.mDT_vouchersub.Rows.InsertAt(Me.mDT_vouchersub.NewRow, 0)
                Me.dgvVoucherContent.Rows(0).Cells("accountID").Value = Me.dgvAccountList.Rows(e.RowIndex).Cells(0).Value
                Me.RefreshAccountFieldStates(Me.dgvVoucherContent.Rows(0).Cells("accountID").Value)
            Else
                Me.dgvVoucherContent.CurrentCell.Value = Me.dgvAccountList.Rows(e.RowIndex).Cells(0).Value
                Me.RefreshAccountFieldStates(Me.dgvVoucherContent.CurrentCell.Value)
            End If
            Me.dgvAccountList.Rows(e.RowIndex).Selected = True
            Me.dgvAccountList.Visible = False
            Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.CurrentRow.Cells(1)
            Me.dgvVoucherContent.Focus()
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' The current row's DESC value is passed to PromptForGlCode, and an empty result leaves
    ''' everything untouched. A returned code is written to the row, inserting a row when the grid
    ''' is empty. The code's display text is then stored in the exchangeRate column and, converted
    ''' through QueryNumber, in dblExchangeRate. After that the shown amount is recomputed, the
    ''' panel fields are cleared and refreshed, and the voucher is validated. mfTriggerEvent is
    ''' False on entry, True while those fields are written, and False again before the grid
    ''' refresh.
    ''' </summary>
    Private Sub OnAccountIdCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindAccountID.Click
        Me.mfTriggerEvent = False
        Try
            If Me.dgvAccountList.Visible Then
                Me.dgvAccountList.Visible = False
            End If

            Dim strDesc As String
            strDesc = DataConversion.ImeHelper.ToStringOrEmpty(Me.dgvVoucherContent.CurrentRow.Cells("DESC").Value)
            strDesc = Tracking.DatabaseHelper.PromptForGlCode(strDesc, Me)
            If strDesc.Length > 0 Then
                If Me.dgvVoucherContent.NewRowIndex = 0 Then
                    Me.mDT_vouchersub.Rows.InsertAt(Me.mDT_vouchersub.NewRow, 0)
                    Me.dgvVoucherContent.Rows(0).Cells("accountID").Value = strDesc
                    Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.Rows(0).Cells(1)
                Else
                    Me.dgvVoucherContent.CurrentRow.Cells("accountID").Value = strDesc
                    Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.CurrentRow.Cells(1)
                End If
                Me.mfTriggerEvent = True

                ' dblExchangeRate must be set before the next calculation, which reads it back as
                ' its divisor.
                Me.dblExchangeRate.Text = CStr(NumberSpelling.NumberSpeller.QueryNumber(Tracking.DatabaseHelper.GetDisplayText(strDesc)))
                Me.dgvVoucherContent(Me.dgvVoucherContent.Columns("exchangeRate").Index, Me.dgvVoucherContent.CurrentRow.Index).Value = Tracking.DatabaseHelper.GetDisplayText(strDesc)

                ' The shown amount is Round((dtcr + dtdi) / rate, 2). For example, dtcr 0, dtdi
                ' 150 and rate 1.5 give 100. If the rate text is not numeric, CDbl throws and the
                ' error is logged, so the clearing, refresh and validation below are skipped.
                Me.dblShowEnter.Text = CStr(Math.Round((DataConversion.ImeHelper.ToDoubleOrZero(Me.dgvVoucherContent(Me.dgvVoucherContent.Columns("dtcr").Index, Me.dgvVoucherContent.CurrentRow.Index).Value) + DataConversion.ImeHelper.ToDoubleOrZero(Me.dgvVoucherContent(Me.dgvVoucherContent.Columns("dtdi").Index, Me.dgvVoucherContent.CurrentRow.Index).Value)) / CDbl(Me.dblExchangeRate.Text), 2))
                ' These are cleared here because RefreshAccountFieldStates only changes enabled
                ' states for a non-empty code and would leave the previous account's values.
                Me.dblQuantity.Text = ""
                Me.dblPrice.Text = ""

                Me.strCompanyID.Text = ""
                Me.strDepartmentID.Text = ""
                Me.strEmployeeID.Text = ""
                Me.strUserDefine1.Text = ""
                Me.strUserDefine2.Text = ""
                Me.RefreshAccountFieldStates(strDesc)
                Me.ValidateVoucher()
                Me.mfTriggerEvent = False
                Me.dgvVoucherContent.Refresh()
                Me.dgvVoucherContent.Focus()

                ' Exit Try skips the Catch and falls through to the final flag assignment.
                Exit Try
            End If
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".OnAccountIdCommitted", MessageBoxIcon.Exclamation, False)
        End Try
        ' This runs on every path, including an empty prompt result and a logged error, so the
        ' flag always ends True.
        Me.mfTriggerEvent = True

    End Sub

    ''' <summary>
    ''' The tooltip is cleared when ActivateMdiChildByName("5160101") returns False. If the current
    ''' row has no account ID, the previous tooltip text is left unchanged.
    ''' </summary>
    Private Sub UpdateFindButtonToolTip(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindAccountID.MouseHover

        Try
            If Not DataConversion.ImeHelper.ActivateMdiChildByName("5160101") Then
                Me.ToolTip1.SetToolTip(Me.btnFindAccountID, "")
                Exit Sub
            End If
            Dim strDesc As String = ""
            Dim strAccountID As String
            strAccountID = DataConversion.ImeHelper.ToStringOrEmpty(Me.dgvVoucherContent.CurrentRow.Cells("accountID").Value)
            If strAccountID.Length = 0 Then
                Exit Sub
            End If

            ' The text is read from GlShowCodeBalanceForm's controls. Every line after the first
            ' begins with a comma placed after the line break.
            strDesc = "Code:" & strAccountID & ",Title:" & Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.Text & vbCrLf
            strDesc = strDesc & ",Direction:" & Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.labelAllCurrency.Text & " " & Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.txtAllDirection.Text & " " & Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.txtAllCurrency.Text & vbCrLf
            ' The original-currency and quantity lines are added only when the matching text box
            ' on that form is enabled.
            If Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.txtOriginalCurrency.Enabled Then
                strDesc = strDesc & ",Direction of Original currency:" & Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.labelOriginalCurrency.Text & " " & Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.txtOriginalDirection.Text & " " & Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.txtOriginalCurrency.Text & vbCrLf
            End If
            If Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.txtQuantity.Enabled Then
                strDesc = strDesc & ",Direction of Quantity:" & Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.labelQtyUnit.Text & " " & Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.txtQtyDirection.Text & " " & Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.txtQuantity.Text & vbCrLf
            End If

            Me.ToolTip1.SetToolTip(Me.btnFindAccountID, strDesc)
        Catch
            ' Any failure while reading the form leaves an empty tooltip rather than partial text.
            Me.ToolTip1.SetToolTip(Me.btnFindAccountID, "")
        End Try


    End Sub

    ''' <summary>
    ''' Each scroll realigns the find button: its top matches the current row's accountID cell, and
    ''' its right edge matches the BtnFind column's right edge. For example, a cell left of 300,
    ''' grid left 10, column width 24 and button width 20 give Left = 314. The account popup is
    ''' hidden.
    ''' </summary>
    Private Sub OnVoucherGridScroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvVoucherContent.Scroll
        Try
            ' GetCellDisplayRectangle with cutOverflow True returns an empty rectangle for a cell
            ' that is scrolled out of view. Top then equals the grid's Top, which falls under the
            ' header test below and hides the button.
            Me.btnFindAccountID.Top = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("accountID").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Top + Me.dgvVoucherContent.Top
            Me.btnFindAccountID.Left = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("BtnFind").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Left + Me.dgvVoucherContent.Left + Me.dgvVoucherContent.Columns("BtnFind").Width - Me.btnFindAccountID.Width
            Me.btnFindAccountID.Refresh()
            ' The button is only ever hidden here, never shown. It is hidden when it would overlap
            ' the column headers or extend past the grid's bottom edge.
            If Me.btnFindAccountID.Top < Me.dgvVoucherContent.Top + Me.dgvVoucherContent.ColumnHeadersHeight Or Me.btnFindAccountID.Top + Me.btnFindAccountID.Height > Me.dgvVoucherContent.Top + Me.dgvVoucherContent.Height Then
                Me.btnFindAccountID.Visible = False
            End If
            Me.dgvAccountList.Visible = False
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same realignment as the scroll handler but leaves visibility alone. It then
    ''' repaints the account popup and relays the footer controls so they follow the new column
    ''' widths.
    ''' </summary>
    Private Sub OnVoucherColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnWidthChanged
        Try
            ' Top is taken from the accountID column's cell in the current row. While that cell is
            ' displayed, only the row decides the value.
            Me.btnFindAccountID.Top = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("accountID").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Top + Me.dgvVoucherContent.Top
            Me.btnFindAccountID.Left = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("BtnFind").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Left + Me.dgvVoucherContent.Left + Me.dgvVoucherContent.Columns("BtnFind").Width - Me.btnFindAccountID.Width
            Me.btnFindAccountID.Refresh()

            Me.dgvAccountList.Refresh()
            Me.LayoutFooterControls()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Reordering columns moves the BtnFind cell, so the button is realigned and the account popup,
    ''' which may no longer sit under its column, is hidden.
    ''' </summary>
    Private Sub OnVoucherColumnDisplayChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnDisplayIndexChanged
        Try
            Me.btnFindAccountID.Top = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("accountID").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Top + Me.dgvVoucherContent.Top
            Me.btnFindAccountID.Left = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("BtnFind").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Left + Me.dgvVoucherContent.Left + Me.dgvVoucherContent.Columns("BtnFind").Width - Me.btnFindAccountID.Width
            Me.btnFindAccountID.Refresh()
            Me.dgvAccountList.Visible = False
        Catch
        End Try
    End Sub


End Class
