' Shows one vendor record for adding, updating or a read-only delete check, with the mode read
' from WorkspaceHelpers.VendorForm.mOperation. Load fills the vendor-type combo from Vendor_Loai.
' It then either prefills a new code or copies the vendor grid's current row into the inputs. Save
' validates the input, writes the row to the Vendor table through an adapter and command builder,
' and copies the same values into the shared in-memory Codes table that backs the grid. Load adds
' the form to frmMDI.mFormList and FormClosing removes it again. Option Compare Text makes every
' string comparison here case-insensitive, including the Select Case on the mode name.
Option Compare Text

Imports System.Data.OleDb
Imports Helpers
Imports AppConfig
Imports Logging
Imports Status
Imports DataConversion

Public Class frmVendor_edit

    'khai bao hang
    Const cQuotes As String = "'"""

    ''' <summary>
    ''' Removes the form from the list that Load added it to, so the list does not keep closed
    ''' forms.
    ''' </summary>
    Private Sub frmVendor_edit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' --- Remove this form from the global form list ---
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmVendor_edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' get Icon
        '--------------------------------------------------------------
        Try
            ' Image loading and centering share one Try. If either bitmap is missing, the form
            ' still opens, but the centering steps after the failing line are skipped.
            btnSave.Image = Image.FromFile(Application.StartupPath & "\Pictures\Save.BMP")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\Pictures\Close.BMP")

            ' Dim xctrl(1) gives an upper bound of 1, so the array holds exactly the two controls
            ' at indices 0 and 1, which are centered as a group.
            Dim xctrl(1) As Control
            xctrl(0) = btnSave
            xctrl(1) = btnCancel
            WorkspaceHelpers.CenterControlsHorizontally(xctrl)

            Dim xctrl1(1) As Control
            xctrl1(0) = labelSave
            xctrl1(1) = labelCancel
            WorkspaceHelpers.CenterControlsHorizontally(xctrl1)
        Catch
            'do nothing
        End Try


        ' loading vendortype setting
        '--------------------------------------------------------------
        Dim strC As String
        strC = "Select * From Vendor_Loai"
        ' The combo binds to the Text and Value columns of Vendor_Loai, so that table must have
        ' columns with those names.
        Dim adapter As OleDbDataAdapter = New OleDbDataAdapter(strC, DatabaseModule.OpenUseConn())
        Dim dt As DataTable = New DataTable
        adapter.Fill(dt)
        strVendorType.DataSource = dt
        strVendorType.DisplayMember = "Text"
        strVendorType.ValueMember = "Value"

        ' showing user information before editting
        '--------------------------------------------------------------
        Dim row As DataGridViewRow
        ' The grid's current row is read only in the Updating and DeleteChecking modes. AddingNew
        ' does not use it.
        row = WorkspaceHelpers.VendorForm.dgvDBList.CurrentRow
        Select Case WorkspaceHelpers.VendorForm.mOperation
            Case "AddingNew"
                ' A new record starts with the code returned by GetFirstCode. On save, CodeExists
                ' checks it again before anything is written.
                strVendorID.Text = CodeTableLoaderAlt.CodeTableLoaderAlt.GetFirstCode()
                strAbbrName.Focus()
            Case "Updating"
                ' showing information
                strVendorID.Text = CStr(row.Cells("VendorID").Value)
                strAbbrName.Text = ImeHelper.ToNumberOrDefault(row.Cells("strAbbr").Value, "")
                strFullName.Text = ImeHelper.ToNumberOrDefault(row.Cells("strFull").Value, "")
                strVendorType.Text = ImeHelper.ToNumberOrDefault(row.Cells("VendorCCC").Value, "")
                ' These column names must match the grid's column names exactly, including the
                ' Vietnamese text.
                strAddress.Text = ImeHelper.ToNumberOrDefault(row.Cells("Địa chỉ").Value, "")
                strPhone.Text = ImeHelper.ToNumberOrDefault(row.Cells("Điện thoại").Value, "")
                strWebSite.Text = ImeHelper.ToNumberOrDefault(row.Cells("Website").Value, "")
                strNote.Text = ImeHelper.ToNumberOrDefault(row.Cells("Ghi chú").Value, "")

                strAbbrName.Focus()
            ' With btnSave disabled, btnSave_Click also stops at its first line, even when the
            ' click comes from labelSave. This leaves Cancel as the only action.
            Case "DeleteChecking"
                ' disable all input box and CANCEL button
                btnSave.Enabled = False
                strAbbrName.ReadOnly = True
                strFullName.ReadOnly = True
                strVendorType.Enabled = False
                strAddress.ReadOnly = True
                strPhone.ReadOnly = True
                strWebSite.ReadOnly = True
                strNote.ReadOnly = True

                strVendorID.Text = CStr(row.Cells("VendorID").Value)
                strAbbrName.Text = ImeHelper.ToNumberOrDefault(row.Cells("strAbbr").Value, "")
                strFullName.Text = ImeHelper.ToNumberOrDefault(row.Cells("strFull").Value, "")
                strVendorType.Text = ImeHelper.ToNumberOrDefault(row.Cells("VendorCCC").Value, "")
                strAddress.Text = ImeHelper.ToNumberOrDefault(row.Cells("Địa chỉ").Value, "")
                strPhone.Text = ImeHelper.ToNumberOrDefault(row.Cells("Điện thoại").Value, "")
                strWebSite.Text = ImeHelper.ToNumberOrDefault(row.Cells("Website").Value, "")
                strNote.Text = ImeHelper.ToNumberOrDefault(row.Cells("Ghi chú").Value, "")

                btnSave.Enabled = False
            ' Any other mode value closes the form straight away.
            Case Else
                Me.Close()
        End Select

        ' changing language
        '----------------------------------------------------------------------------------------------
        ChangeInterfaceLanguage()

        WorkspaceHelpers.HideWaiting()

        ' --- Add this form into the global form list ---
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    ''' <summary>
    ''' The label shares this handler, and a label click still fires while the button is disabled.
    ''' That is why the Enabled check comes first.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, labelSave.Click
        If btnSave.Enabled = False Then Exit Sub

        Try
            Select Case WorkspaceHelpers.VendorForm.mOperation
                Case "AddingNew"
                    ' checking input values
                    If Not CheckingValidInput() Then Exit Sub
                    ' CHECK TRUNG ID
                    If CodeTableLoaderAlt.CodeTableLoaderAlt.CodeExists(strVendorID.Text) Then
                        MessageBox.Show("The vendor ID already exists.", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If


                    ' starting runing
                    If AppendingData() Then
                        UsageTelemetry.LogUsage(AuditLog.FormatRecordText(291, strVendorID.Text, "New"))
                        Me.Close()
                    End If
                Case "Updating"
                    ' checking input values
                    If Not CheckingValidInput() Then Exit Sub

                    ' starting updating
                    If UpdatingData() Then
                        UsageTelemetry.LogUsage(AuditLog.FormatRecordText(291, strVendorID.Text, "Update"))
                        Me.Close()
                    End If
                Case "DeleteChecking"
                    Exit Sub
                Case Else
                    Me.Close()
            End Select
        Catch
            ' Any exception from validation, the duplicate check or the data calls is recorded
            ' here, and the form remains open.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "-->btnSave_Click", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the record in two stages. First the Vendor table gets the row, and then the shared
    ''' Codes table behind the grid gets a matching row. Returns True only if both stages finish.
    ''' </summary>
    Private Function AppendingData() As Boolean
        Dim dtrNew As DataRow
        'add to database
        Try
            'add info to DB
            WorkspaceHelpers.ShowWaiting("Saving data...")

            ' code in sub
            Dim strC As String
            strC = "Select * From Vendor"
            ' The command builder generates the INSERT from the SELECT's schema. The whole table
            ' is filled only to get a DataTable with matching columns for NewRow.
            Dim adapter As OleDbDataAdapter = New OleDbDataAdapter(strC, DatabaseModule.OpenUseConn())
            Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(adapter)

            Dim dt As DataTable = New DataTable
            adapter.Fill(dt)
            dtrNew = dt.NewRow
            dtrNew.Item("VendorID") = strVendorID.Text

            ' Empty inputs are stored as DBNull; for example, a blank abbreviation becomes NULL.
            ' VendorCCC is always written as the combo's text, even when that text is empty.
            dtrNew.Item("strAbbr") = IIf(strAbbrName.TextLength = 0, DBNull.Value, strAbbrName.Text)
            dtrNew.Item("strFull") = IIf(strFullName.TextLength = 0, DBNull.Value, strFullName.Text)
            dtrNew.Item("VendorCCC") = strVendorType.Text
            dtrNew.Item("Địa chỉ") = IIf(strAddress.TextLength = 0, DBNull.Value, strAddress.Text)
            dtrNew.Item("Điện thoại") = IIf(strPhone.TextLength = 0, DBNull.Value, strPhone.Text)
            dtrNew.Item("Website") = IIf(strWebSite.TextLength = 0, DBNull.Value, strWebSite.Text)
            dtrNew.Item("Ghi chú") = IIf(strNote.TextLength = 0, DBNull.Value, strNote.Text)
            dt.Rows.Add(dtrNew)
            adapter.Update(dt)

            'add info to Datagrid
            dtrNew = CodeTableLoaderAlt.CodeTableLoaderAlt.Codes.NewRow
            dtrNew.Item("VendorID") = strVendorID.Text
            dtrNew.Item("strAbbr") = strAbbrName.Text
            dtrNew.Item("strFull") = strFullName.Text
            dtrNew.Item("VendorCCC") = strVendorType.Text
            dtrNew.Item("Địa chỉ") = strAddress.Text
            dtrNew.Item("Điện thoại") = strPhone.Text
            dtrNew.Item("Website") = strWebSite.Text
            dtrNew.Item("Ghi chú") = strNote.Text
            CodeTableLoaderAlt.CodeTableLoaderAlt.Codes.Rows.Add(dtrNew)
            ' AcceptChanges marks the added row as unchanged, so later RejectChanges calls will
            ' not remove it.
            CodeTableLoaderAlt.CodeTableLoaderAlt.Codes.AcceptChanges()

            WorkspaceHelpers.VendorForm.dgvDBList.Refresh()

            WorkspaceHelpers.HideWaiting()

            AppendingData = True
        Catch
            ' RejectChanges affects only the in-memory Codes table. A database insert that already
            ' succeeded stays in place.
            CodeTableLoaderAlt.CodeTableLoaderAlt.Codes.RejectChanges()
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "-->AppendingData()", MessageBoxIcon.Hand, False)
            AppendingData = False
        End Try
    End Function

    ''' <summary>
    ''' Updates the matching Vendor row in the database and then the same row in Codes, returning
    ''' True only if both succeed.
    ''' </summary>
    Private Function UpdatingData() As Boolean

        'update to database
        Try
            'update info to DB
            WorkspaceHelpers.ShowWaiting("Saving data...")

            Dim strC As String
            ' The OleDb ? placeholder is bound by position, so the name @VendorID passed to
            ' AddWithValue does not matter.
            strC = "Select * From [Vendor] Where [VendorID] = ?"
            Dim adapter As OleDbDataAdapter = New OleDbDataAdapter(strC, DatabaseModule.OpenUseConn())
            adapter.SelectCommand.Parameters.AddWithValue("@VendorID", strVendorID.Text)
            ' The builder can generate an UPDATE only if the SELECT returns a primary key or a
            ' unique column.
            Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(adapter)
            Dim dt As DataTable = New DataTable
            adapter.Fill(dt)
            Dim nR As DataRow
            ' If no row matches, Rows(0) throws. The Catch then returns False before anything is
            ' saved.
            nR = dt.Rows(0)

            ' Empty inputs become DBNull, the same way AppendingData handles them.
            nR.Item("strAbbr") = IIf(strAbbrName.TextLength = 0, DBNull.Value, strAbbrName.Text)
            nR.Item("strFull") = IIf(strFullName.TextLength = 0, DBNull.Value, strFullName.Text)
            nR.Item("VendorCCC") = strVendorType.Text
            nR.Item("Địa chỉ") = IIf(strAddress.TextLength = 0, DBNull.Value, strAddress.Text)
            nR.Item("Điện thoại") = IIf(strPhone.TextLength = 0, DBNull.Value, strPhone.Text)
            nR.Item("Website") = IIf(strWebSite.TextLength = 0, DBNull.Value, strWebSite.Text)
            nR.Item("Ghi chú") = IIf(strNote.TextLength = 0, DBNull.Value, strNote.Text)
            adapter.Update(dt)

            'update info to Datagrid
            Dim nrA() As DataRow
            nrA = CodeTableLoaderAlt.CodeTableLoaderAlt.Codes.Select("VendorID = '" & strVendorID.Text & "'")
            ' The first row matching the ID in Codes is edited in place. If there is no match,
            ' nrA(0) throws, but by then the database update has already been applied.
            nR = nrA(0)
            nR.Item("strAbbr") = strAbbrName.Text
            nR.Item("strFull") = strFullName.Text
            nR.Item("VendorCCC") = strVendorType.Text
            nR.Item("Địa chỉ") = strAddress.Text
            nR.Item("Điện thoại") = strPhone.Text
            nR.Item("Website") = strWebSite.Text
            nR.Item("Ghi chú") = strNote.Text

            ' Committing the edits keeps Codes free of pending changes, so a later RejectChanges
            ' cannot undo this update.
            CodeTableLoaderAlt.CodeTableLoaderAlt.Codes.AcceptChanges()
            WorkspaceHelpers.VendorForm.dgvDBList.Refresh()
            WorkspaceHelpers.HideWaiting()

            UpdatingData = True
        Catch
            CodeTableLoaderAlt.CodeTableLoaderAlt.Codes.RejectChanges()
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "-->UpdatingData()", MessageBoxIcon.Hand, False)
            UpdatingData = False
        End Try

    End Function

    ''' <summary>
    ''' Starts as True and becomes False only when the full name is empty. That is the only field
    ''' required here.
    ''' </summary>
    Private Function CheckingValidInput() As Boolean
        CheckingValidInput = True

        If strFullName.Text.Length = 0 Then
            MsgBox(AuditLog.FormatRecordText(269, "Vendor name", "Please enter the vendor name."), MsgBoxStyle.Exclamation, DatabaseModule.Title)
            strFullName.Focus()
            CheckingValidInput = False
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' When the user types a double quote, the key is swallowed and two single quotes are sent
    ''' instead. Those keystrokes come back through this handler but pass unchanged, so typing "
    ''' leaves '' in the box.
    ''' </summary>
    Private Sub InputValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strFullName.KeyPress, strAbbrName.KeyPress, strNote.KeyPress, strAddress.KeyPress, strWebSite.KeyPress, strPhone.KeyPress, strVendorType.KeyPress
        If CStr(e.KeyChar) = """" Then
            SendKeys.Send("''")
            e.Handled = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ' Help
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 calls ToggleReportTypeAndCloseForms. F1 opens the help file.
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Public so other code can reapply the language to this form. Load calls it after the fields
    ''' are filled, and any error is ignored.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            ' changing language
            '----------------------------------------------------------------------------------------------
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
            ' do nothing
        End Try
    End Sub

End Class
