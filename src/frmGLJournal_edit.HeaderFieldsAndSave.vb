' Option Compare Text makes every string comparison here ignore case, including key checks, ID
' prefix tests and the operation Select Case. The handlers copy values from the journal voucher's
' edit fields into the current row of dgvVoucherContent, but only while mfTriggerEvent is on. Key
' presses move focus along a chain of enabled lookup buttons and then to the next grid row. Lookup
' buttons open pickers whose result is written back to a text box, and that text box's TextChanged
' handler then updates the grid. Saving first commits pending grid edits, then picks a save
' routine from the form's operation value, and finally revalidates and renumbers.
Option Compare Text

Partial Public Class frmGLJournal_edit
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The date dialog is built with dtmDate and disposed as soon as it closes. Focus then goes to
	''' the voucher number box, and the account list and its button are hidden.
	''' </summary>
	Private Sub btnInputDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputDate.Click
		Dim dateDialog As New frmSMInputDate(dtmDate)
		dateDialog.ShowDialog()
		dateDialog.Dispose()
		' Any failure while moving focus or hiding controls is swallowed, so closing the dialog
		' never raises an error.
		Try
			intAttachVoucherNumber_header.Focus()
			dgvAccountList.Visible = False
			btnFindAccountID.Visible = False
		Catch
		End Try
	End Sub

	''' <summary>
	''' When the typed character equals the string-table value, focus jumps to the named column of
	''' the first grid row. On an empty grid Rows(0) throws and is caught, but the key is still
	''' marked handled, so it never reaches the text box.
	''' </summary>
	Private Sub intAttachVoucherNumber_header_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles intAttachVoucherNumber_header.KeyPress
		If e.KeyChar = StringTable.StringTable.GetString(397958) Then
			Try
				dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(0).Cells(StringTable.StringTable.GetString(397964))
				dgvVoucherContent.Focus()
			Catch
			End Try
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' Copies only from header to footer, so the footer always shows what was typed in the header.
	''' </summary>
	Private Sub intAttachVoucherNumber_header_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles intAttachVoucherNumber_header.TextChanged
		intAttachVoucherNumber_footer.Text = intAttachVoucherNumber_header.Text
	End Sub

	''' <summary>
	''' Focus goes to the first enabled target in this order: exchange rate, company, department,
	''' employee, user define 1, user define 2. For example, if the exchange rate is disabled and
	''' the company button is enabled, focus lands on the company button. If none is enabled, focus
	''' moves to the grid's next row.
	''' </summary>
	Private Sub dblPrice_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dblPrice.KeyPress
		If e.KeyChar = StringTable.StringTable.GetString(397986) Then
			If dblExchangeRate.Enabled Then
				dblExchangeRate.Focus()
			ElseIf btnInputCompanyID.Enabled Then
				btnInputCompanyID.Focus()
			ElseIf btnInputDepartmentID.Enabled Then
				btnInputDepartmentID.Focus()
			ElseIf btnInputEmployeeID.Enabled Then
				btnInputEmployeeID.Focus()
			ElseIf btnInputUserDefine1.Enabled Then
				btnInputUserDefine1.Focus()
			ElseIf btnInputUserDefine2.Enabled Then
				btnInputUserDefine2.Focus()
			Else
				' On the last row, index + 1 is out of range, and with no current row there is a
				' null reference. Both are caught, so focus returns to the grid on its current
				' cell.
				Try
					dgvVoucherContent.CurrentCell = dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(397992)).Index, dgvVoucherContent.CurrentRow.Index + 1)
				Catch
				End Try
				dgvVoucherContent.Focus()
			End If
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' While the flag is off, changing the text never writes into the grid. Every mirroring handler
	''' below follows this rule.
	''' </summary>
	Private Sub dblQuantity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dblQuantity.TextChanged
		If Not mfTriggerEvent Then Exit Sub

		' Empty or non-numeric text sets two grid cells to 0, not to the raw text.
		If dblQuantity.Text.Length = 0 OrElse Not IsNumeric(dblQuantity.Text) Then
			dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398014)).Index, dgvVoucherContent.CurrentRow.Index).Value = 0
			dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398040)).Index, dgvVoucherContent.CurrentRow.Index).Value = 0
		Else
			' The raw text is stored first. Price is then derived as entered amount divided by
			' quantity, rounded to 4 places: amount 100 with quantity 3 gives 33.3333. A quantity
			' of zero or less skips the division. Setting dblPrice.Text fires
			' dblPrice_TextChanged, which stores the price in the grid.
			dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398060)).Index, dgvVoucherContent.CurrentRow.Index).Value = dblQuantity.Text
			If CDbl(dblQuantity.Text) > 0 AndAlso IsNumeric(dblShowEnter.Text) Then
				dblPrice.Text = Math.Round(CDbl(dblShowEnter.Text) / CDbl(dblQuantity.Text), 4)
			End If
		End If
	End Sub

	''' <summary>
	''' Stores the price text exactly as typed. It is not checked to be numeric.
	''' </summary>
	Private Sub dblPrice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dblPrice.TextChanged
		If Not mfTriggerEvent Then Exit Sub
		dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398086)).Index, dgvVoucherContent.CurrentRow.Index).Value = dblPrice.Text
	End Sub

	''' <summary>
	''' Empty or non-numeric amounts set two cells to 0. Otherwise, the first tested cell that
	''' already holds a non-zero value decides which column gets the amount, rounded to 2 places
	''' (10.456 becomes 10.46), and the other column gets 0.
	''' </summary>
	Private Sub dblShowEnter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dblShowEnter.TextChanged
		If Not mfTriggerEvent Then Exit Sub

		If dblShowEnter.Text.Length = 0 OrElse Not IsNumeric(dblShowEnter.Text) Then
			dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398106)).Index, dgvVoucherContent.CurrentRow.Index).Value = 0
			dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398134)).Index, dgvVoucherContent.CurrentRow.Index).Value = 0
		Else
			If DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398164)).Index, dgvVoucherContent.CurrentRow.Index).Value) <> 0 Then
				dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398184)).Index, dgvVoucherContent.CurrentRow.Index).Value = Math.Round(CDbl(dblShowEnter.Text), 2)
				dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398212)).Index, dgvVoucherContent.CurrentRow.Index).Value = 0
			ElseIf DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398242)).Index, dgvVoucherContent.CurrentRow.Index).Value) <> 0 Then
				dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398264)).Index, dgvVoucherContent.CurrentRow.Index).Value = Math.Round(CDbl(dblShowEnter.Text), 2)
				dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398294)).Index, dgvVoucherContent.CurrentRow.Index).Value = 0
			Else
				dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398322)).Index, dgvVoucherContent.CurrentRow.Index).Value = 0
				dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398342)).Index, dgvVoucherContent.CurrentRow.Index).Value = 0
				dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398364)).Index, dgvVoucherContent.CurrentRow.Index).Value = 0
				dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398392)).Index, dgvVoucherContent.CurrentRow.Index).Value = 0
			End If
		End If
	End Sub

	''' <summary>
	''' Stores the rate text unchanged, with no numeric check or rounding.
	''' </summary>
	Private Sub dblExchangeRate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dblExchangeRate.TextChanged
		If Not mfTriggerEvent Then Exit Sub
		dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398422)).Index, dgvVoucherContent.CurrentRow.Index).Value = dblExchangeRate.Text
	End Sub

	''' <summary>
	''' Uses the same focus chain as dblPrice_KeyPress but without the exchange-rate step, then
	''' falls back to the same column on the next row.
	''' </summary>
	Private Sub dblShowEnter_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dblShowEnter.KeyPress
		If e.KeyChar = StringTable.StringTable.GetString(398456) Then
			If btnInputCompanyID.Enabled Then
				btnInputCompanyID.Focus()
			ElseIf btnInputDepartmentID.Enabled Then
				btnInputDepartmentID.Focus()
			ElseIf btnInputEmployeeID.Enabled Then
				btnInputEmployeeID.Focus()
			ElseIf btnInputUserDefine1.Enabled Then
				btnInputUserDefine1.Focus()
			ElseIf btnInputUserDefine2.Enabled Then
				btnInputUserDefine2.Focus()
			Else
				Try
					dgvVoucherContent.CurrentCell = dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398462)).Index, dgvVoucherContent.CurrentRow.Index + 1)
				Catch
				End Try
				dgvVoucherContent.Focus()
			End If
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' Each lookup button needs a current grid row, because the resulting TextChanged writes into
	''' that row. Without one, the user gets a warning and nothing changes.
	''' </summary>
	Private Sub btnInputCompanyID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputCompanyID.Click
		If dgvVoucherContent.CurrentRow Is Nothing Then
			MessageBox.Show(StringTable.StringTable.GetString(398484), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		Dim strID As String = strCompanyID.Text
		' The current ID is passed to the picker. An empty result leaves the field as it was. A
		' non-empty result replaces the text, which fires strCompanyID_TextChanged to refresh the
		' description and the grid cell.
		strID = CodeTableLoader.CodeTableLoader.SelectCompany(strID)
		If strID.Length > 0 Then
			strCompanyID.Text = strID
		End If
	End Sub

	''' <summary>
	''' Same guard and write-back pattern as the company lookup, using the department editor.
	''' </summary>
	Private Sub btnInputDepartmentID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputDepartmentID.Click
		If dgvVoucherContent.CurrentRow Is Nothing Then
			MessageBox.Show(StringTable.StringTable.GetString(398508), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		Dim strID As String = strDepartmentID.Text
		strID = App.Departments.DepartmentData.EditDepartment(strID)
		If strID.Length > 0 Then
			strDepartmentID.Text = strID
		End If
	End Sub

	''' <summary>
	''' Same guard and write-back pattern, using the employee input.
	''' </summary>
	Private Sub btnInputEmployeeID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputEmployeeID.Click
		If dgvVoucherContent.CurrentRow Is Nothing Then
			MessageBox.Show(StringTable.StringTable.GetString(398532), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		Dim strID As String = strEmployeeID.Text
		strID = App.Pages.PageData.ShowEmployeeInput(strID)
		If strID.Length > 0 Then
			strEmployeeID.Text = strID
		End If
	End Sub

	''' <summary>
	''' Same guard and write-back pattern, using the first user-defined editor.
	''' </summary>
	Private Sub btnInputUserDefine1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputUserDefine1.Click
		If dgvVoucherContent.CurrentRow Is Nothing Then
			MessageBox.Show(StringTable.StringTable.GetString(398556), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		Dim strID As String = strUserDefine1.Text
		strID = App.Setup.SetupData.EditUserDefine1(strID)
		If strID.Length > 0 Then
			strUserDefine1.Text = strID
		End If
	End Sub

	''' <summary>
	''' Same guard and write-back pattern, using the second user-defined editor.
	''' </summary>
	Private Sub btnInputUserDefine2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputUserDefine2.Click
		If dgvVoucherContent.CurrentRow Is Nothing Then
			MessageBox.Show(StringTable.StringTable.GetString(398580), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		Dim strID As String = strUserDefine2.Text
		strID = App.Setup.SetupData.EditUserDefine2(strID)
		If strID.Length > 0 Then
			strUserDefine2.Text = strID
		End If
	End Sub

	Private Sub strCompanyID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles strCompanyID.TextChanged
		' Clearing the ID empties the row's cell and exits before the description lookup.
		If strCompanyID.TextLength = 0 Then
			strCompanyID_desc.Text = ""
			If mfTriggerEvent Then dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398624)).Index, dgvVoucherContent.CurrentRow.Index).Value = strCompanyID.Text
			Exit Sub
		End If

		' Math.Min keeps Substring in range for IDs shorter than 3 characters, so "ab" is compared
		' whole. The prefix decides which loader supplies the name. An unmatched prefix gives an
		' empty description.
		If strCompanyID.Text.Substring(0, Math.Min(3, strCompanyID.TextLength)).ToUpper = StringTable.StringTable.GetString(398604) Then
			strCompanyID_desc.Text = CodeTableLoader.CodeTableLoader.GetNameByCode(strCompanyID.Text)
		ElseIf strCompanyID.Text.Substring(0, Math.Min(3, strCompanyID.TextLength)).ToUpper = StringTable.StringTable.GetString(398614) Then
			strCompanyID_desc.Text = CodeTableLoaderAlt.CodeTableLoaderAlt.GetNameByCode(strCompanyID.Text)
		Else
			strCompanyID_desc.Text = ""
		End If

		' The description updates even while the flag is off. Only the grid write is gated.
		If Not mfTriggerEvent Then Exit Sub
		dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398624)).Index, dgvVoucherContent.CurrentRow.Index).Value = strCompanyID.Text
	End Sub

	''' <summary>
	''' Department has no description lookup, and its text is mirrored into the grid unchanged.
	''' </summary>
	Private Sub strDepartmentID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles strDepartmentID.TextChanged
		If Not mfTriggerEvent Then Exit Sub
		dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398652)).Index, dgvVoucherContent.CurrentRow.Index).Value = strDepartmentID.Text
	End Sub

	Private Sub strEmployeeID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles strEmployeeID.TextChanged
		' Empty text clears the description and the grid cell. A description
		' is looked up for one prefix only.
		If strEmployeeID.TextLength = 0 Then
			strEmployeeID_desc.Text = ""
			If mfTriggerEvent Then dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398696)).Index, dgvVoucherContent.CurrentRow.Index).Value = strEmployeeID.Text
			Exit Sub
		End If

		' Only this prefix gets a description lookup, taken from PageData. Math.Min again keeps
		' short IDs from throwing.
		If strEmployeeID.Text.Substring(0, Math.Min(3, strEmployeeID.TextLength)).ToUpper = StringTable.StringTable.GetString(398686) Then
			strEmployeeID_desc.Text = App.Pages.PageData.GetPageText(strEmployeeID.Text)
		Else
			strEmployeeID_desc.Text = ""
		End If

		If Not mfTriggerEvent Then Exit Sub
		dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398696)).Index, dgvVoucherContent.CurrentRow.Index).Value = strEmployeeID.Text
	End Sub

	''' <summary>
	''' User define 1 is mirrored with no lookup or validation.
	''' </summary>
	Private Sub strUserDefine1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles strUserDefine1.TextChanged
		If Not mfTriggerEvent Then Exit Sub
		dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398726)).Index, dgvVoucherContent.CurrentRow.Index).Value = strUserDefine1.Text
	End Sub

	''' <summary>
	''' User define 2 is mirrored with no lookup or validation.
	''' </summary>
	Private Sub strUserDefine2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles strUserDefine2.TextChanged
		If Not mfTriggerEvent Then Exit Sub
		dgvVoucherContent.Item(dgvVoucherContent.Columns(StringTable.StringTable.GetString(398758)).Index, dgvVoucherContent.CurrentRow.Index).Value = strUserDefine2.Text
	End Sub

	''' <summary>
	''' One handler is shared by three text boxes, and key filtering is left to ConvertEqualsKeyToShiftTab.
	''' </summary>
	Private Sub InputField_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strRemark.KeyPress, dblQuantity.KeyPress, dblExchangeRate.KeyPress
		Helpers.WorkspaceHelpers.ConvertEqualsKeyToShiftTab(e)
	End Sub

	'Control events
	Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
		SaveCurrentVoucher()
	End Sub

	'Control procedures
	Private Sub SaveCurrentVoucher()
		' If the access check fails, nothing runs at all, including the final validation and
		' renumbering.
		If Not PermissionGuard.CacheRefresher.CheckAccess() Then Exit Sub
		Try
			' When the cursor sits on the grid's new-row placeholder, it is moved to the last real
			' row and nothing else happens in this pass. If only the placeholder exists, index -1
			' throws and the inner Catch ignores it.
			If dgvVoucherContent.CurrentRow.Index = dgvVoucherContent.NewRowIndex Then
				Try
					dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(dgvVoucherContent.NewRowIndex - 1).Cells(StringTable.StringTable.GetString(398790))
				Catch
				End Try
			Else
				' Edits are pushed from the binding source, then validated, then AcceptChanges
				' marks every row of mDT_vouchersub as unchanged.
				_voucherBindingSource.EndEdit()
				Me.Validate()
				mDT_vouchersub.AcceptChanges()
			End If
			btnFindAccountID.Visible = False : dgvAccountList.Visible = False
		Catch ex As System.Exception
			' The log entry uses the form name plus a string-table suffix and is shown with an
			' exclamation icon.
			Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.GetString(398812), MessageBoxIcon.Exclamation, True)
		End Try

		' Only the listed operation values reach a save: two share SaveNewJournal, one uses
		' SaveJournal, and any other value saves nothing. An error in the commit step above is
		' logged but does not stop this.
		Select Case Helpers.WorkspaceHelpers.GlJournalForm.mOperation
			' Text comparison lets the operation value match regardless of case. A save happens
			' only if ValidateJournal returns True, and the waiting indicator surrounds the save
			' call.
			Case StringTable.StringTable.GetString(398834), StringTable.StringTable.GetString(398844)
				If ValidateJournal() Then
					Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(398866))
					SaveNewJournal()
					Helpers.WorkspaceHelpers.HideWaiting()
				End If
			Case StringTable.StringTable.GetString(398902)
				If ValidateJournal() Then
					Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(398914))
					SaveJournal()
					Helpers.WorkspaceHelpers.HideWaiting()
				End If
		End Select

		' These two calls run after every save attempt, whatever the operation value or validation
		' result.
		Call ValidateVoucher()
		Call ReCalcTotalRowNumber()
	End Sub

End Class
