' Shows the asset selected in the asset workspace grid, and lets the user either delete its record
' or save its reduction details (flag, date, type, responsible person and description). Load fills
' two lookup combo boxes from the database, then copies the grid's current row into the controls.
' It enables the reduction fields only when the flag is set, and disables Delete and Save if
' reading that row fails. Delete and Save each re-read tblAssetList by asset ID, act only on
' exactly one match, write back through a command builder, log usage and close. The form adds
' itself to the MDI parent's form list on load and removes itself on closing.
Option Compare Text

Imports System.Data.OleDb

Public Class frmAsset_delete
    Private Sub frmAsset_delete_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pairs with the Add at the end of Load, so the parent's list drops this form when it
        ' closes.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub
    Private Sub frmAsset_delete_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A missing or unreadable image is swallowed, leaving the button without an image
            ' instead of aborting Load.
            btnInputReduceDate.Image = Image.FromFile(Application.StartupPath & "\Images\input_date.png")
        Catch
        End Try
        Dim commandText As String
        Dim dataAdapter As OleDbDataAdapter
        Dim dataTable As DataTable
        ' The same column is both value and display member, so whatever text is shown is what gets
        ' saved.
        commandText = "select ItemValue from zzItemList where Item='减少类型' order by SerialNo"
        dataAdapter = New OleDbDataAdapter(commandText, AppConfig.DatabaseModule.OpenUseConn())
        dataTable = New DataTable

        dataAdapter.Fill(dataTable)
        strReduceType.DataSource = dataTable
        strReduceType.ValueMember = "ItemValue"
        strReduceType.DisplayMember = "ItemValue"
        ' Clearing Text after binding stops the first list entry from appearing preselected; the
        ' real value, if any, comes from the grid row below.
        strReduceType.Text = ""

        commandText = "select Name from tblStaffInfoList order by ID"
        dataAdapter = New OleDbDataAdapter(commandText, AppConfig.DatabaseModule.OpenUseConn())
        dataTable = New DataTable
        dataAdapter.Fill(dataTable)
        strReduceResponsiblePerson.DataSource = dataTable
        strReduceResponsiblePerson.ValueMember = "Name"
        strReduceResponsiblePerson.DisplayMember = "Name"
        strReduceResponsiblePerson.Text = ""


        ' Any failure while reading the current row skips the remaining fields and disables Delete
        ' and Save, leaving only Cancel. Such failures include no current row, a missing column or
        ' a value that cannot be converted.
        Try
            Dim currentRow As DataGridViewRow
            currentRow = Helpers.WorkspaceHelpers.AssetForm.dgvDataList.CurrentRow
            ' CStr throws on a DBNull cell, which sends a row without an asset ID to the Catch,
            ' unlike the fields below that fall back to empty text.
            strAssetID.Text = CStr(currentRow.Cells("AssetID").Value)
            strAssetName.Text = DataConversion.ImeHelper.ToStringOrEmpty(currentRow.Cells("AssetName").Value)

            strAssetType.Text = DataConversion.ImeHelper.ToStringOrEmpty(currentRow.Cells("AssetType").Value)

            strModelNumber.Text = DataConversion.ImeHelper.ToStringOrEmpty(currentRow.Cells("ModelNumber").Value)

            strCurrentStatus.Text = DataConversion.ImeHelper.ToStringOrEmpty(currentRow.Cells("CurrentStatus").Value)

            strLayPlace.Text = DataConversion.ImeHelper.ToStringOrEmpty(currentRow.Cells("LayPlace").Value)


            strUseDepartment.Text = DataConversion.ImeHelper.ToStringOrEmpty(currentRow.Cells("UseDepartment").Value)

            strDepositaryPerson.Text = DataConversion.ImeHelper.ToStringOrEmpty(currentRow.Cells("DepositaryPerson").Value)
            ' Setting Checked raises fReduced_CheckedChanged when the value changes, which enables
            ' the fields and may put today's date in the date box before the stored date below
            ' replaces it.
            fReduced.Checked = CBool(currentRow.Cells("Reduced").Value)
            If fReduced.Checked Then
                dtmReduceDate.Text = DataConversion.ImeHelper.ToStringOrEmpty(currentRow.Cells("ReduceDate").Value)
                strReduceType.Text = DataConversion.ImeHelper.ToStringOrEmpty(currentRow.Cells("ReduceType").Value)
                strReduceResponsiblePerson.Text = DataConversion.ImeHelper.ToStringOrEmpty(currentRow.Cells("ReduceResponsiblePerson").Value)
                strReduceDescription.Text = DataConversion.ImeHelper.ToStringOrEmpty(currentRow.Cells("ReduceDescription").Value)
            Else
                ' The fields are disabled explicitly because CheckedChanged only fires when
                ' Checked actually changes value.
                dtmReduceDate.Enabled = False
                btnInputReduceDate.Enabled = False
                strReduceType.Enabled = False
                strReduceDescription.Enabled = False
                strReduceResponsiblePerson.Enabled = False
            End If
        Catch
            btnDelete.Enabled = False
            btnSave.Enabled = False
        End Try

        ChangeInterfaceLanguage()

        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Only a Yes answer proceeds; the prompt text comes from the audit formatter using the
        ' asset ID.
        If MessageBox.Show(Logging.AuditLog.FormatRecordText(633, strAssetID.Text, "资产"), AppConfig.DatabaseModule.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim sqlString As String
            ' OleDb parameters are positional, so only the order of ? placeholders matters and the
            ' "@AssetID" name is ignored.
            sqlString = "select * from tblAssetList where 资产编号=?"

            Dim dataAdapter As New OleDbDataAdapter(sqlString, AppConfig.DatabaseModule.OpenUseConn())
            dataAdapter.SelectCommand.Parameters.AddWithValue("@AssetID", strAssetID.Text)
            ' The builder generates the DELETE and UPDATE commands that Update uses, which
            ' requires the select to return a primary key or unique column.
            Dim cmdbuilder As New OleDbCommandBuilder(dataAdapter)
            Dim dataTable As New DataTable

            dataAdapter.Fill(dataTable)
            ' Zero matches or several matches show a warning and leave both the database and the
            ' form as they are.
            If dataTable.Rows.Count = 1 Then
                dataTable.Rows(0).Delete()
                dataAdapter.Update(dataTable)
                ' Lets pending UI messages run before logging and closing.
                Application.DoEvents()
                Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(636, strAssetID.Text, "资产"))

                Me.Close()
            Else
                MsgBox("帐不平，请检查", 48, AppConfig.DatabaseModule.Title)
            End If
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The date is checked only when the flag is set, because an unflagged save clears the date
        ' anyway.
        If fReduced.Checked = True AndAlso IsDate(dtmReduceDate.Text) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(34, "日期", "日期"), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            dtmReduceDate.Focus()
            Exit Sub
        End If

        Dim sqlString As String
        sqlString = "select * from tblAssetList where 资产编号=?"

        Dim dataAdapter As New OleDbDataAdapter(sqlString, AppConfig.DatabaseModule.OpenUseConn())
        dataAdapter.SelectCommand.Parameters.AddWithValue("@AssetID", strAssetID.Text)
        Dim cmdbuilder As New OleDbCommandBuilder(dataAdapter)
        Dim dataTable As New DataTable

        dataAdapter.Fill(dataTable)
        ' Uses the same single-row rule as Delete; otherwise a message is shown and the form stays
        ' open.
        If dataTable.Rows.Count = 1 Then
            Dim currentRow As DataRow
            currentRow = dataTable.Rows(0)

            If fReduced.Checked = True Then
                currentRow.Item("permission reduced") = True
                ' CDate succeeds here because the check at the top already rejected non-date text
                ' whenever the flag is set.
                currentRow.Item("Reduce date") = CDate(dtmReduceDate.Text)
                currentRow.Item("Reduce type") = strReduceType.Text
                currentRow.Item("Reduce responsible person") = strReduceResponsiblePerson.Text
                currentRow.Item("Reduce description") = strReduceDescription.Text
            Else
                ' Unticking the flag writes DBNull to every reduction column, so saving erases
                ' previously recorded details rather than keeping them.
                currentRow.Item("permission reduced") = False
                currentRow.Item("Reduce date") = System.DBNull.Value
                currentRow.Item("Reduce type") = System.DBNull.Value
                currentRow.Item("Reduce responsible person") = System.DBNull.Value
                currentRow.Item("Reduce description") = System.DBNull.Value
            End If
            dataAdapter.Update(dataTable)
            Application.DoEvents()
            Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(637, strAssetID.Text, "资产"))
            Me.Close()
        Else
            MsgBox("此数据不可用，请重新刷新", 48, AppConfig.DatabaseModule.Title)
        End If
    End Sub

    Private Sub btnInputReduceDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInputReduceDate.Click
        ' The dialog receives the date control to write into; it is disposed explicitly because a
        ' form shown with ShowDialog is not disposed on close.
        Dim dd As New frmSMInputDate(Me.dtmReduceDate)
        dd.ShowDialog(Me)
        dd.Dispose()
    End Sub

    Private Sub strReduceType_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles strReduceType.Enter
        ' The hint label is visible only while the type combo has focus.
        labelReduceType_remark.Visible = True
    End Sub

    Private Sub strReduceType_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles strReduceType.Leave
        labelReduceType_remark.Visible = False
    End Sub

    Private Sub dtmReduceDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strReduceResponsiblePerson.KeyPress, strReduceDescription.KeyPress, strReduceType.KeyPress, dtmReduceDate.KeyPress
        ' Enter in any of the four reduction inputs moves focus onward like Tab; Handled keeps the
        ' carriage return out of the control itself.
        If e.KeyChar = vbCr Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub


    Private Sub fReduced_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fReduced.CheckedChanged
        If fReduced.Checked = True Then
            dtmReduceDate.Enabled = True
            btnInputReduceDate.Enabled = True
            strReduceType.Enabled = True
            strReduceDescription.Enabled = True
            strReduceResponsiblePerson.Enabled = True
            ' When the fields are enabled, blank or invalid date text becomes today's date in
            ' yyyy-MM-dd, so Save's IsDate check passes unless the user changes it.
            If IsDate(dtmReduceDate.Text) = False Then
                dtmReduceDate.Text = Today.ToString("yyyy-MM-dd")
            End If
        Else
            dtmReduceDate.Enabled = False
            btnInputReduceDate.Enabled = False
            strReduceType.Enabled = False
            strReduceDescription.Enabled = False
            strReduceResponsiblePerson.Enabled = False
        End If
    End Sub
    Private Sub frmAssetDelete_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help file; F2 hands off to the workspace helper that toggles the report
        ' type and closes forms.
        If e.KeyCode = Windows.Forms.Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Windows.Forms.Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub
    Public Sub ChangeInterfaceLanguage()
        ' A failure while applying language text is ignored, so the form still opens with its
        ' default captions.
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub
End Class
