' Adds, edits or shows one customer record, depending on the operation code ("c", "u" or "d") set
' on the customer list form. Load fills the customer-type combo from syscode and, for edit or
' view, copies the list grid's current row into the fields. Save checks that a full name is given
' and, for a new customer, that the ID is not already taken. It then writes the customers table
' through an OleDb adapter and command builder, and mirrors the change into CodeTableLoader.Codes
' so the list grid shows it. Load adds the form to frmMDI.mFormList and FormClosing removes it.
Option Compare Text

Public Class frmCustomer_edit

	'------------------------------------------------------------------
	' Add or Update customer's data
	'------------------------------------------------------------------

	Private Const DOUBLE_APOSTROPHE As String = "'"""
	' The customer table (frmCustomer deletes from it too) and its columns, which are also the
	' columns of CodeTableLoader.Codes that the customer grid shows.
	Private Const TABLE_CUSTOMER As String = "customers"
	Private Const CUSTOMER_ID As String = "customer_id"
	Private Const ABBREVIATION As String = "abbreviation"
	Private Const FULLNAME As String = "fullname"
	Private Const CUSTOMER_TYPE As String = "customer_type"
	Private Const ADDRESS As String = "address"
	Private Const PHONE As String = "phone"
	Private Const WEBSITE As String = "website"
	Private Const NOTE As String = "note"
	' Button images sit beside frmCustomer's in \Resources.
	Private Const LOGO_PATH As String = "\Resources\"
	''' <summary>
	''' Each file is opened as Application.StartupPath &amp; LOGO_PATH &amp; name, for example
	''' StartupPath &amp; "\Resources\Accept.bmp".
	''' </summary>
	Private Const IMAGE_ACCEPT As String = "Accept.bmp"
	Private Const IMAGE_EXIT As String = "Exit.bmp"
	''' <summary>
	''' msg0009 is shown when a new customer ID already exists; msg0011 and msg0016 go into the
	''' usage log after an insert and after an update.
	''' </summary>
	Private Const msg0009 As String = ""
	Private Const msg0011 As String = ""
	Private Const msg0016 As String = ""

	Private Sub frmCustomer_edit_FormClosing(ByVal Sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' Undoes the registration made at the end of Load, so the MDI list only holds open forms.
		My.Forms.frmMDI.mFormList.Remove(Me)
	End Sub

	Private Sub frmCustomer_edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		'------------------------------------------------------------------
		' Show data (New, Update or Inquire)
		'------------------------------------------------------------------

		Try
			' Any failure while loading the bitmaps or centering is swallowed, so the form still
			' opens, just without button images.
			Dim ctrl() As Control
			'Set image
			Me.btnSave.Image = Image.FromFile(Application.StartupPath & LOGO_PATH & IMAGE_ACCEPT)
			Me.btnCancel.Image = Image.FromFile(Application.StartupPath & LOGO_PATH & IMAGE_EXIT)

			' ReDim ctrl(1) makes a two-element array (indexes 0 and 1); the buttons are centered
			' as a pair, then the labels under them the same way.
			ReDim ctrl(1)
			ctrl(0) = Me.btnSave
			ctrl(1) = Me.btnCancel
			Global.Helpers.WorkspaceHelpers.CenterControlsHorizontally(ctrl)

			ReDim ctrl(1)
			ctrl(0) = Me.labelSave
			ctrl(1) = Me.labelCancel
			Global.Helpers.WorkspaceHelpers.CenterControlsHorizontally(ctrl)

		Catch
		End Try


		'------------------------------------------------------------------
		' Load customer types
		'------------------------------------------------------------------
		Dim _Adapter As OleDb.OleDbDataAdapter
		' Only code_type 'CT' rows are loaded: code_caption is what the user sees and code_str is
		' the bound value.
		Dim _SQL As String = "SELECT code_str, code_caption from syscode WHERE code_type = 'CT' ORDER BY code_caption ASC"
		_Adapter = New OleDb.OleDbDataAdapter(_SQL, Global.AppConfig.DatabaseModule.OpenUseConn())
		Dim dtCustomerType As New DataTable
		_Adapter.Fill(dtCustomerType)

		'Set combobox datasource
		Me.strCustomerType.DataSource = dtCustomerType
		Me.strCustomerType.DisplayMember = "code_caption"
		Me.strCustomerType.ValueMember = "code_str"

		'[Customer Data]

		Dim r As DataGridViewRow = Global.Helpers.WorkspaceHelpers.CustomerForm.dgvDBList.CurrentRow

		' The mode comes from the customer list form: "c" is new, "u" is modify, "d" is view-only,
		' and any other value closes the form.
		Select Case Global.Helpers.WorkspaceHelpers.CustomerForm.mOperation
			Case "c"
				'[New]
				Me.strCustomerID.Text = Global.CodeTableLoader.CodeTableLoader.GetFirstCode()
				Me.strAbbrName.Focus()

			' Both "u" and "d" read from r, the list grid's current row, so they need a row to be
			' selected there.
			Case "u"
				'[Modify]
				Me.strCustomerID.Text = CStr(r.Cells(CUSTOMER_ID).Value)

				'If is Null change to ""
				Me.strAbbrName.Text = CStr(Global.DataConversion.ImeHelper.ToNumberOrDefault(r.Cells(ABBREVIATION).Value, ""))
				Me.strFullName.Text = CStr(Global.DataConversion.ImeHelper.ToNumberOrDefault(r.Cells(FULLNAME).Value, ""))
				' Setting Text on the data-bound combo selects the item whose caption matches the
				' stored value.
				Me.strCustomerType.Text = CStr(Global.DataConversion.ImeHelper.ToNumberOrDefault(r.Cells(CUSTOMER_TYPE).Value, ""))
				Me.strAddress.Text = CStr(Global.DataConversion.ImeHelper.ToNumberOrDefault(r.Cells(ADDRESS).Value, ""))
				Me.strPhone.Text = CStr(Global.DataConversion.ImeHelper.ToNumberOrDefault(r.Cells(PHONE).Value, ""))
				Me.strWebSite.Text = CStr(Global.DataConversion.ImeHelper.ToNumberOrDefault(r.Cells(WEBSITE).Value, ""))
				Me.strNote.Text = CStr(Global.DataConversion.ImeHelper.ToNumberOrDefault(r.Cells(NOTE).Value, ""))

				Me.strAbbrName.Focus()

			Case "d"
				'[View-only]
				'Button
				btnSave.Enabled = False

				' The combo has no ReadOnly property, so it is disabled instead.
				strAbbrName.ReadOnly = True
				strFullName.ReadOnly = True
				strCustomerType.Enabled = False
				strAddress.ReadOnly = True
				strPhone.ReadOnly = True
				strWebSite.ReadOnly = True
				strNote.ReadOnly = True

				Me.strCustomerID.Text = CStr(r.Cells(CUSTOMER_ID).Value)
				Me.strAbbrName.Text = CStr(Global.DataConversion.ImeHelper.ToNumberOrDefault(r.Cells(ABBREVIATION).Value, ""))
				Me.strFullName.Text = CStr(Global.DataConversion.ImeHelper.ToNumberOrDefault(r.Cells(FULLNAME).Value, ""))
				Me.strCustomerType.Text = CStr(Global.DataConversion.ImeHelper.ToNumberOrDefault(r.Cells(CUSTOMER_TYPE).Value, ""))
				Me.strAddress.Text = CStr(Global.DataConversion.ImeHelper.ToNumberOrDefault(r.Cells(ADDRESS).Value, ""))
				Me.strPhone.Text = CStr(Global.DataConversion.ImeHelper.ToNumberOrDefault(r.Cells(PHONE).Value, ""))
				Me.strWebSite.Text = CStr(Global.DataConversion.ImeHelper.ToNumberOrDefault(r.Cells(WEBSITE).Value, ""))
				Me.strNote.Text = CStr(Global.DataConversion.ImeHelper.ToNumberOrDefault(r.Cells(NOTE).Value, ""))

				'Button
				btnSave.Enabled = False
			Case Else
				Me.Close()
		End Select

		''Translate language
		ChangeInterfaceLanguage()
		Global.Helpers.WorkspaceHelpers.HideWaiting()

		My.Forms.frmMDI.mFormList.Add(Me)
	End Sub

	Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click, labelSave.Click
		'------------------------------------------------------------------
		' Save customer's data
		'------------------------------------------------------------------

		'Refuse enter twice
		If btnSave.Enabled = False Then
			Exit Sub
		End If


		Try
			Select Case Global.Helpers.WorkspaceHelpers.CustomerForm.mOperation
				Case "c"
					'[New]

					'check validate
					If LimitedFieldBlank() = False Then Exit Sub

					'Customer ID must not exist yet
					If Global.CodeTableLoader.CodeTableLoader.CodeExists(strCustomerID.Text) Then
						MessageBox.Show(msg0009, Global.AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
						Exit Sub
					Else
						If InsertData() Then
							' The log text is built by FormatRecordText from the customer ID and
							' the insert message.
							Global.Status.UsageTelemetry.LogUsage(Global.Logging.AuditLog.FormatRecordText(291, strCustomerID.Text, msg0011))
							Me.Close()
						End If
					End If

				Case "u"
					'[Modify]

					'check validate
					If LimitedFieldBlank() = False Then Exit Sub

					If UpdateData() Then
						Global.Status.UsageTelemetry.LogUsage(Global.Logging.AuditLog.FormatRecordText(291, strCustomerID.Text, msg0016))
						Me.Close()
					End If

				' Nothing is saved in view-only mode.
				Case "d"
					'[View-only]

				Case Else
					Me.Close()
			End Select
		Catch
			' Any error is written to the audit log, tagged with the form name and this handler.
			Global.Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "-btnSave_Click", MessageBoxIcon.Exclamation, False)
		End Try
	End Sub

	''' <summary>
	''' Returns True only when both the database insert and the in-memory mirror succeed; on any
	''' exception it discards pending changes to Codes, logs the error and returns False.
	''' </summary>
	Private Function InsertData() As Boolean
		Try
			Global.Helpers.WorkspaceHelpers.ShowWaiting("Insert Customer Data")

			Dim _Adapter As OleDb.OleDbDataAdapter
			Dim _CommandBuilder As OleDb.OleDbCommandBuilder
			Dim _Table As DataTable
			Dim _Row As DataRow

			'Define SQL String
			Dim _SQL As String = "SELECT * FROM " & TABLE_CUSTOMER
			_Adapter = New OleDb.OleDbDataAdapter(_SQL, Global.AppConfig.DatabaseModule.OpenUseConn())
			' The builder works out the INSERT statement from the SELECT when Update runs, so the
			' SELECT must cover the customers table alone.
			_CommandBuilder = New OleDb.OleDbCommandBuilder(_Adapter)
			_Table = New DataTable

			'Fill Data to DataTable
			_Adapter.Fill(_Table)

			_Row = _Table.NewRow()

			_Row(CUSTOMER_ID) = strCustomerID.Text
			' An empty field is stored as DBNull: an empty phone becomes NULL, while "abc" stays
			' "abc". Customer ID and type are always written as text.
			_Row(ABBREVIATION) = IIf(strAbbrName.TextLength() = 0, System.DBNull.Value, strAbbrName.Text)
			_Row(FULLNAME) = IIf(strFullName.TextLength() = 0, System.DBNull.Value, strFullName.Text)
			' This stores the combo's displayed text, not its SelectedValue.
			_Row(CUSTOMER_TYPE) = strCustomerType.Text
			_Row(ADDRESS) = IIf(strAddress.TextLength() = 0, System.DBNull.Value, strAddress.Text)
			_Row(PHONE) = IIf(strPhone.TextLength() = 0, System.DBNull.Value, strPhone.Text)
			_Row(WEBSITE) = IIf(strWebSite.TextLength() = 0, System.DBNull.Value, strWebSite.Text)
			_Row(NOTE) = IIf(strNote.TextLength() = 0, System.DBNull.Value, strNote.Text)

			' Update sends only rows whose state is Added, so only the new row is inserted, not
			' the whole table that was read.
			_Table.Rows.Add(_Row)

			'update data
			_Adapter.Update(_Table)


			''글로벌 테이블에도 로딩
			_Row = Global.CodeTableLoader.CodeTableLoader.Codes.NewRow()

			_Row(CUSTOMER_ID) = strCustomerID.Text
			_Row(ABBREVIATION) = strAbbrName.Text
			_Row(FULLNAME) = strFullName.Text
			_Row(CUSTOMER_TYPE) = strCustomerType.Text
			_Row(ADDRESS) = strAddress.Text
			_Row(PHONE) = strPhone.Text
			_Row(WEBSITE) = strWebSite.Text
			_Row(NOTE) = strNote.Text

			Global.CodeTableLoader.CodeTableLoader.Codes.Rows.Add(_Row)
			' AcceptChanges marks the mirror row as unchanged, so a later RejectChanges cannot
			' remove it.
			Global.CodeTableLoader.CodeTableLoader.Codes.AcceptChanges()

			''---------------------------------------------------------------------------
			'Refresh grid
			Global.Helpers.WorkspaceHelpers.CustomerForm.dgvDBList.Refresh()
			Global.Helpers.WorkspaceHelpers.HideWaiting()
			Return True

		Catch ex As Exception
			Global.CodeTableLoader.CodeTableLoader.Codes.RejectChanges()
			Global.Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "-InsertData", MessageBoxIcon.Error, False)
			Return False
		End Try
	End Function

	''' <summary>
	''' Reads the one row whose customer_id matches and overwrites every field except the ID. It
	''' returns True on success; on any exception it logs and returns False.
	''' </summary>
	Private Function UpdateData() As Boolean
		Try
			Global.Helpers.WorkspaceHelpers.ShowWaiting("Update Customer Data")

			Dim _Adapter As OleDb.OleDbDataAdapter
			Dim _CommandBuilder As OleDb.OleDbCommandBuilder
			Dim _Table As DataTable
			Dim _Row As DataRow

			'Define SQL String

			Dim _SQL As String = "SELECT * FROM " & TABLE_CUSTOMER & " WHERE customer_id = ?"

			_Adapter = New OleDb.OleDbDataAdapter(_SQL, Global.AppConfig.DatabaseModule.OpenUseConn())
			' OleDb matches "?" markers by position, so the parameter name does not matter. If no
			' row matches, Rows(0) throws and the catch returns False.
			_Adapter.SelectCommand.Parameters.AddWithValue("customer_id", strCustomerID.Text)
			_CommandBuilder = New OleDb.OleDbCommandBuilder(_Adapter)
			_Table = New DataTable

			'Fill Data to DataTable
			_Adapter.Fill(_Table)

			'1.Update Mode DataRow(CurRow)
			_Row = _Table.Rows(0)

			'Update data
			_Row(ABBREVIATION) = IIf(strAbbrName.TextLength = 0, System.DBNull.Value, strAbbrName.Text)
			' Same empty-to-DBNull rule as InsertData.
			_Row(FULLNAME) = IIf(strFullName.TextLength = 0, System.DBNull.Value, strFullName.Text)
			_Row(CUSTOMER_TYPE) = strCustomerType.Text
			_Row(ADDRESS) = IIf(strAddress.TextLength = 0, System.DBNull.Value, strAddress.Text)
			_Row(PHONE) = IIf(strPhone.TextLength = 0, System.DBNull.Value, strPhone.Text)
			_Row(WEBSITE) = IIf(strWebSite.TextLength = 0, System.DBNull.Value, strWebSite.Text)
			_Row(NOTE) = IIf(strNote.TextLength = 0, System.DBNull.Value, strNote.Text)

			' Update data
			_Adapter.Update(_Table)

			''글로벌 테이블도 수정 로딩
			Dim _RowFind() As DataRow

			' Single quotes are doubled for the filter: ID O'Neil becomes customer_id='O''Neil'.
			' If nothing matches, _RowFind(0) throws into the catch.
			_RowFind = Global.CodeTableLoader.CodeTableLoader.Codes.Select("customer_id='" & strCustomerID.Text.Replace("'", "''") & "'")
			_Row = _RowFind(0)

			_Row(ABBREVIATION) = strAbbrName.Text
			_Row(FULLNAME) = strFullName.Text
			_Row(CUSTOMER_TYPE) = strCustomerType.Text
			_Row(ADDRESS) = strAddress.Text
			_Row(PHONE) = strPhone.Text
			_Row(WEBSITE) = strWebSite.Text
			_Row(NOTE) = strNote.Text

			''---------------------------------------------------------------------------
			Global.CodeTableLoader.CodeTableLoader.Codes.AcceptChanges()

			'Refresh grid
			Global.Helpers.WorkspaceHelpers.CustomerForm.dgvDBList.Refresh()

			Global.Helpers.WorkspaceHelpers.HideWaiting()
			Return True
		Catch ex As Exception
			Global.CodeTableLoader.CodeTableLoader.Codes.RejectChanges()

			Global.Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "-UpdateData", MessageBoxIcon.Error, False)

			Return False
		End Try
	End Function

	''' <summary>
	''' Returns True when the full name has at least one character; it is the only required field,
	''' and a full name of only spaces passes.
	''' </summary>
	Private Function LimitedFieldBlank() As Boolean
		If strFullName.Text.Length = 0 Then
			MsgBox(Global.Logging.AuditLog.FormatRecordText(269, "", ""), MsgBoxStyle.Exclamation, Global.AppConfig.DatabaseModule.Title)
			strFullName.Focus()
			Return False
		End If

		Return True
	End Function

	Private Sub KeyPress_ProcessEnterTab(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strNote.KeyPress, _
					strAddress.KeyPress, strAbbrName.KeyPress, strFullName.KeyPress, _
				   strWebSite.KeyPress, strPhone.KeyPress, strCustomerType.KeyPress

		' Enter arrives in KeyPress as vbCr. Sending Tab moves focus to the next control, and
		' Handled stops the Enter from reaching the field.
		If CStr(e.KeyChar) = vbCr Then SendKeys.Send("{Tab}") : e.Handled = True

	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
		Me.Close()
	End Sub

	''' <summary>
	''' A form-level KeyDown only receives keys typed into child controls when KeyPreview is set.
	''' </summary>
	Private Sub frmCustomer_edit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		If e.KeyCode = Keys.F1 Then
			' Goes through the same disabled-button check as a click, so F1 does nothing in
			' view-only mode.
			btnSave_Click(sender, e)

		ElseIf e.KeyCode = Keys.F2 Then
			Global.Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()

		End If
	End Sub

#Region "update interface with specific language"

	Public Sub ChangeInterfaceLanguage()
		Try
			' A failure while translating the captions is swallowed, so the form still opens with
			' its default text.
			Global.Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
		Catch
		End Try
	End Sub

#End Region

End Class
