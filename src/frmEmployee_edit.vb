' Add, edit or view one employee record, depending on the mode string in
' WorkspaceHelpers.EmployeeForm.mOperation. Load fills the department and type lists from the
' database, then fills the fields from the list grid's current row or, for a new record, with the
' ID from PageData. Save writes to the Employee table through an OleDb adapter and command
' builder, then copies the same values into PageData.PageTable so the open list shows them without
' a reload. Open forms register in frmMDI.mFormList on load and leave it on closing. Option
' Compare Text makes the mode checks ignore letter case.
Option Compare Text

Imports App.Pages
Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging
Imports Status

Public Class frmEmployee_edit

  Private Const CharsNoEscape As String = "'" & Chr(34) & ""


  ''' <summary>
  ''' Undoes the mFormList.Add done at the end of Load, so the MDI list never keeps a closed form.
  ''' </summary>
  Private Sub frmStuff_edit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    My.Forms.frmMDI.mFormList.Remove(Me)
  End Sub

  Private Sub frmClient_edit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    ' Icon files are loaded from the Ico folder next to the executable. A missing file is
    ' swallowed, and the centering calls that follow it in the same Try are skipped too.
    Try
      btnSave.Image = Image.FromFile(Application.StartupPath & "\Ico\save2.ico")
      btnCancel.Image = Image.FromFile(Application.StartupPath & "\Ico\close.ico")
      WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnSave, btnCancel})
      WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelSave, labelCancel})
    Catch ex As Exception
    End Try

    Dim SQL As String = "SELECT Department FROM Department"
    ' Fill opens a closed connection and returns it to its earlier state, so no explicit Open or
    ' Close is needed here.
    Dim da As New System.Data.OleDb.OleDbDataAdapter(SQL, DatabaseModule.OpenUseConn())
    Dim DT As New DataTable
    da.Fill(DT)
    ' Both lists bind to the same column for text and value, so setting Text later selects the
    ' item with that exact name.
    strDepartment.DataSource = DT
    strDepartment.DisplayMember = "Department"
    strDepartment.ValueMember = "Department"

    SQL = "SELECT Type FROM [Employee type]"
    da = New System.Data.OleDb.OleDbDataAdapter(SQL, DatabaseModule.OpenUseConn())
    DT = New DataTable
    da.Fill(DT)
    strType.DataSource = DT
    strType.DisplayMember = "Type"
    strType.ValueMember = "Type"

    Dim rowEdit As DataGridViewRow
    ' The current row is read even for "New", where it is not used. The Edit and Detail branches
    ' need a selected row in the list grid, or the cell reads throw.
    rowEdit = WorkspaceHelpers.EmployeeForm.dgvDBList.CurrentRow
    Select Case WorkspaceHelpers.EmployeeForm.mOperation
      Case "New"
        ' A new record takes its ID from PageData. Save checks that ID again with HasPageRecord,
        ' because another user may have used it in the meantime.
        strEmployeeID.Text = PageData.GetFirstPageValue()
        strFirstName.Focus()

      Case "Edit"
        strEmployeeID.Text = rowEdit.Cells("EmployeeID").Value
        strFirstName.Text = ImeHelper.ToNumberOrDefault(rowEdit.Cells("FirstName").Value, "")
        strLastName.Text = ImeHelper.ToNumberOrDefault(rowEdit.Cells("LastName").Value, "")
        strType.Text = ImeHelper.ToNumberOrDefault(rowEdit.Cells("Type").Value, "")
        strDepartment.Text = ImeHelper.ToNumberOrDefault(rowEdit.Cells("Department").Value, "")
        strTitle.Text = ImeHelper.ToNumberOrDefault(rowEdit.Cells("Title").Value, "")
        strCompanyPhone.Text = ImeHelper.ToNumberOrDefault(rowEdit.Cells("CompanyPhone").Value, "")
        strNote.Text = ImeHelper.ToNumberOrDefault(rowEdit.Cells("Notes").Value, "")
        strFirstName.Focus()

      Case "Detail"
        ' Detail mode locks every field and disables Save. btnSave_Click checks that flag, so
        ' labelSave cannot bypass it either.
        btnSave.Enabled = False
        strFirstName.ReadOnly = True
        strLastName.ReadOnly = True
        strDepartment.Enabled = False
        strType.Enabled = False
        strTitle.ReadOnly = True
        strCompanyPhone.ReadOnly = True
        strNote.ReadOnly = True
        strEmployeeID.Text = rowEdit.Cells("EmployeeID").Value
        strFirstName.Text = ImeHelper.ToNumberOrDefault(rowEdit.Cells("FirstName").Value, "")
        strLastName.Text = ImeHelper.ToNumberOrDefault(rowEdit.Cells("LastName").Value, "")
        strDepartment.Text = ImeHelper.ToNumberOrDefault(rowEdit.Cells("Department").Value, "")
        strType.Text = ImeHelper.ToNumberOrDefault(rowEdit.Cells("Type").Value, "")
        strTitle.Text = ImeHelper.ToNumberOrDefault(rowEdit.Cells("Title").Value, "")
        strCompanyPhone.Text = ImeHelper.ToNumberOrDefault(rowEdit.Cells("CompanyPhone").Value, "")
        strNote.Text = ImeHelper.ToNumberOrDefault(rowEdit.Cells("Notes").Value, "")
        btnSave.Enabled = False

      Case Else
        Me.Close()
    End Select

    Me.ChangeInterfaceLanguage()
    WorkspaceHelpers.HideWaiting()

    ' Registered last, after the fields and language are set. The FormClosing handler removes it
    ' again.
    My.Forms.frmMDI.mFormList.Add(Me)
  End Sub 'frmClient_edit_Load

  Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click, labelSave.Click
    ' Needed because labelSave.Click also runs this handler, and a label is not disabled along
    ' with the button.
    If btnSave.Enabled = False Then Exit Sub

    Try
      Select Case WorkspaceHelpers.EmployeeForm.mOperation
        Case "New"
          If CheckValidData() = False Then Exit Sub
          If PageData.HasPageRecord(strEmployeeID.Text) Then
            MessageBox.Show("Somebody else has saved this Employee while you were creating it." & vbCrLf & "Please close this and press F5 on the list to update the data.", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
          End If

          ' The form closes only on success. On failure the entries stay on screen, and the error
          ' has already been logged inside AddEmployee.
          If AddEmployee() = True Then
            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(291, strEmployeeID.Text, ""))
            Me.Close()
          End If

        Case "Edit"
          If CheckValidData() = False Then Exit Sub
          If SaveEmployee() = True Then
            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(291, strEmployeeID.Text, ""))
            Me.Close()
          End If

        Case "Detail"

        Case Else
          Me.Close()
      End Select

    Catch ex As Exception
      ' Err.Number and Err.Description are filled from the caught exception by the VB runtime.
      AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Exclamation, False)
    End Try
  End Sub 'btnSave_Click

  Private Function AddEmployee() As Boolean
    Try
      WorkspaceHelpers.ShowWaiting("Start Save Employee")
      ' The whole table is filled so the command builder can derive an INSERT from its schema.
      ' Only the row added below is sent by Update.
      Dim SQL As String = "SELECT * FROM [Employee]"
      Dim da As New OleDb.OleDbDataAdapter(SQL, DatabaseModule.OpenUseConn())
      Dim cb As New OleDb.OleDbCommandBuilder(da)

      Dim DT As New DataTable

      da.Fill(DT)
      Dim NewR As DataRow = DT.NewRow()
      NewR("EmployeeID") = strEmployeeID.Text
      ' Empty text boxes are passed through ImeHelper.EmptyStringToDbNull before being stored,
      ' while the PageTable copy below keeps the raw text.
      NewR("FirstName") = ImeHelper.EmptyStringToDbNull(strFirstName.Text)
      NewR("LastName") = ImeHelper.EmptyStringToDbNull(strLastName.Text)
      NewR("Department") = ImeHelper.EmptyStringToDbNull(strDepartment.Text)
      NewR("Type") = ImeHelper.EmptyStringToDbNull(strType.Text)
      NewR("Title") = ImeHelper.EmptyStringToDbNull(strTitle.Text)
      NewR("CompanyPhone") = ImeHelper.EmptyStringToDbNull(strCompanyPhone.Text)
      NewR("Notes") = ImeHelper.EmptyStringToDbNull(strNote.Text)

      DT.Rows.Add(NewR)
      ' Update sends one INSERT for the single row in Added state. From here on the database holds
      ' the record, whatever happens to the in-memory copy.
      da.Update(DT)

      NewR = PageData.PageTable.NewRow()
      NewR("EmployeeID") = strEmployeeID.Text
      NewR("FirstName") = strFirstName.Text
      NewR("LastName") = strLastName.Text
      NewR("Department") = strDepartment.Text
      NewR("Type") = strType.Text
      NewR("Title") = strTitle.Text
      NewR("CompanyPhone") = strCompanyPhone.Text
      NewR("Notes") = strNote.Text

      PageData.PageTable.Rows.Add(NewR)
      ' AcceptChanges marks the mirrored row unchanged, so PageTable does not report it as a
      ' pending edit.
      PageData.PageTable.AcceptChanges()

      WorkspaceHelpers.EmployeeForm.dgvDBList.Refresh()
      WorkspaceHelpers.HideWaiting()
      Return True
    Catch ex As Exception
      ' RejectChanges undoes only uncommitted PageTable changes. It cannot remove a row already
      ' written by da.Update.
      PageData.PageTable.RejectChanges()
      AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Error, False)
      Return False
    End Try
  End Function

  Private Function SaveEmployee() As Boolean
    Try
      WorkspaceHelpers.ShowWaiting("Start Save Employee")
      ' OleDb binds parameters by position to each ?, so the "@EmployeeID" name below is only a
      ' label.
      Dim SQL As String = "SELECT * FROM [Employee] " & "WHERE [EmployeeID] = ?"
      Dim da As New OleDb.OleDbDataAdapter(SQL, DatabaseModule.OpenUseConn())
      da.SelectCommand.Parameters.AddWithValue("@EmployeeID", strEmployeeID.Text)
      Dim cb As New OleDb.OleDbCommandBuilder(da)
      Dim DT As New DataTable
      da.Fill(DT)

      Dim rowA As DataRow
      ' Assumes the ID matched a row. If none matched, Rows(0) throws, the Catch logs it and the
      ' function returns False without changes.
      rowA = DT.Rows(0)
      rowA("FirstName") = ImeHelper.EmptyStringToDbNull(strFirstName.Text)
      rowA("LastName") = ImeHelper.EmptyStringToDbNull(strLastName.Text)
      rowA("Department") = ImeHelper.EmptyStringToDbNull(strDepartment.Text)
      rowA("Type") = ImeHelper.EmptyStringToDbNull(strType.Text)
      rowA("Title") = ImeHelper.EmptyStringToDbNull(strTitle.Text)
      rowA("CompanyPhone") = ImeHelper.EmptyStringToDbNull(strCompanyPhone.Text)
      rowA("Notes") = ImeHelper.EmptyStringToDbNull(strNote.Text)
      da.Update(DT)

      Dim rowArray() As DataRow
      ' Apostrophes are doubled for the DataTable filter syntax; for example, an ID of O'N becomes
      ' the filter [EmployeeID] = 'O''N'.
      rowArray = PageData.PageTable.Select("[EmployeeID] = '" & strEmployeeID.Text.Replace("'", "''") & "'")

      ' The list copy must contain the ID as well, otherwise this index throws after the database
      ' row has already been updated.
      rowA = rowArray(0)
      rowA("FirstName") = strFirstName.Text
      rowA("LastName") = strLastName.Text
      rowA("Department") = strDepartment.Text
      rowA("Type") = strType.Text
      rowA("Title") = strTitle.Text
      rowA("CompanyPhone") = strCompanyPhone.Text
      rowA("Notes") = strNote.Text

      PageData.PageTable.AcceptChanges()
      WorkspaceHelpers.EmployeeForm.dgvDBList.Refresh()
      WorkspaceHelpers.HideWaiting()
      Return True
    Catch ex As Exception
      PageData.PageTable.RejectChanges()
      AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Error, False)
      Return False
    End Try

  End Function

  Private Function CheckValidData() As Boolean
    ' Last name is the only required field. On failure message 269 is shown and focus moves to
    ' that box, so the user can type it at once.
    If strLastName.Text.Length = 0 Then
      MsgBox(AuditLog.FormatRecordText(269, "", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
      strLastName.Focus()
      Return False
    End If
    Return True
  End Function 'CheckValidData


  Private Sub strEmployeeID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strNote.KeyPress, strLastName.KeyPress, strFirstName.KeyPress, strCompanyPhone.KeyPress, strTitle.KeyPress, strDepartment.KeyPress, strType.KeyPress
    If e.KeyChar = CharsNoEscape Then
      SendKeys.Send("{BACKSPACE}")
      e.Handled = True
    End If
  End Sub

  Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
    Me.Close()
  End Sub

  Private Sub frmClient_edit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    ' F1 opens the HTML help, and F2 calls WorkspaceHelpers.ToggleReportTypeAndCloseForms. Other
    ' keys are ignored.
    If e.KeyCode = Keys.F1 Then
      WorkspaceHelpers.OpenHelpHTMLFile()
    ElseIf e.KeyCode = Keys.F2 Then
      WorkspaceHelpers.ToggleReportTypeAndCloseForms()
    End If
  End Sub

  Public Sub ChangeInterfaceLanguage()
    Try
      ' Errors while translating are swallowed, so the form still opens with its designer texts.
      WorkspaceHelpers.ApplyFormLanguage(Me)
    Catch
    End Try
  End Sub 'ChangeInterfaceLanguage
End Class
