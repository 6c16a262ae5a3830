' Adds, edits or views one audit item, keyed by userDefine2, using the mode in the list form's
' mOperation. Load fills the two text boxes from the list grid's current row and locks fields to
' suit the mode. Save checks the key, writes the row to the AuditItem table through an OleDb
' adapter and command builder, copies it into the shared LookupTable, and then closes the form.
' The form registers itself in frmMDI.mFormList when it loads and removes itself when it closes.
' Option Compare Text makes string comparisons here ignore case, so a mode of "Edit" still matches
' Case "edit".
Option Compare Text

Public Class frmAuditItem_userDefine2_edit
    '定义数据库控制变量
    Private Const adcDelimiter = "'"""
    ''' <summary>
    ''' Undoes the registration made at the end of Load, so the MDI list holds only open forms.
    ''' </summary>
    Private Sub frmAuditItem_userDefine2_edit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub
    '
    Private Sub frmAuditItem_userDefine2_edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SelectedRow As DataGridViewRow
        ' Icon loading and layout failures, such as a missing image file under the startup folder,
        ' are swallowed so the form still opens.
        Try
            btnSave.Image = Image.FromFile(Application.StartupPath + "/images/File-Save-16x16.png")
            btnCancel.Image = Image.FromFile(Application.StartupPath + "/images/process-stop-16x16.png")
            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnSave, btnCancel})
            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelSave, labelCancel})
        Catch
        End Try

        SelectedRow = Helpers.WorkspaceHelpers.AuditItemUserDefine2Form.dgvDBList.CurrentRow
        Select Case Helpers.WorkspaceHelpers.AuditItemUserDefine2Form.mOperation
            Case "add"
                strDescription.Focus()
            Case "edit"
                strDescription.Text = CStr(DataConversion.ImeHelper.ToNumberOrDefault(SelectedRow.Cells("DESCRIPTION").Value, ""))
                strUserDefine2.Text = CStr(DataConversion.ImeHelper.ToNumberOrDefault(SelectedRow.Cells("userDefine2").Value, ""))
                ' The key cannot change in edit mode, because updateDataToDB finds both the
                ' database row and the lookup row by this text.
                strUserDefine2.Enabled = False
                strDescription.Focus()
            Case "view"
                btnSave.Enabled = False
                strDescription.ReadOnly = True
                strUserDefine2.ReadOnly = True
                strDescription.Text = CStr(DataConversion.ImeHelper.ToNumberOrDefault(SelectedRow.Cells("DESCRIPTION").Value, ""))
                strUserDefine2.Text = CStr(DataConversion.ImeHelper.ToNumberOrDefault(SelectedRow.Cells("userDefine2").Value, ""))
                btnSave.Enabled = False
            Case Else
                Me.Close()
        End Select
        ChangeInterfaceLanguage()

        ' Registration comes last, after the mode branch and the language switch.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub


    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click, labelSave.Click
        ' F1 also calls this handler, so this check stops view mode, where Save is disabled, from
        ' saving by keyboard.
        If btnSave.Enabled = False Then Exit Sub
        Try
            Select Case Helpers.WorkspaceHelpers.AuditItemUserDefine2Form.mOperation
                Case "add"
                    '检查数据项是否输入内容
                    If Not FieldInputCorrect() Then Exit Sub
                    '检查数据库中是否存在新增的值                
                    If App.Setup.SetupData.HasEmployeeRecord(strUserDefine2.Text) Then
                        MessageBox.Show("审计模板中存在同名工作含量(代码),不能添加.", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    ' The form closes only on a successful write; on failure appendDataToDB has
                    ' already logged the error, and the form stays open for another try.
                    If appendDataToDB() Then
                        Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(291, strUserDefine2.Text, "add to item"))
                        Me.Close()
                    Else
                        Exit Sub
                    End If
                Case "edit"
                    '检查数据项是否输入内容
                    If Not FieldInputCorrect() Then Exit Sub
                    If updateDataToDB() Then
                        Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(291, strUserDefine2.Text, "update item information "))
                        Me.Close()
                    Else
                        Exit Sub
                    End If
                ' "V" is accepted with no action, so the form stays open.
                Case "V"
                Case Else
                    Me.Close()
            End Select
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + "保存出错.", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub


    Private Function appendDataToDB() As Boolean
        Dim newRow As DataRow
        Try
            Helpers.WorkspaceHelpers.ShowWaiting("正在保存数据....")
            ' The WHERE clause matches one fixed literal key, so Fill mainly loads the AuditItem
            ' column schema that NewRow and the command builder need.
            Dim strSQL = "select * from AuditItem where userDefine2 ='不存在此号码'"
            Dim adapter As New OleDb.OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            ' The command builder generates the INSERT that adapter.Update runs for the added row.
            Dim myCommand As New System.Data.OleDb.OleDbCommandBuilder(adapter)
            Dim dt As New DataTable
            adapter.Fill(dt)
            newRow = dt.NewRow
            newRow("DESCRIPTION") = DataConversion.ImeHelper.EmptyStringToDbNull(strDescription.Text)
            newRow("userDefine2") = strUserDefine2.Text
            newRow("type") = 1
            dt.Rows.Add(newRow)
            adapter.Update(dt)

            ' After the database insert, the same values go into the shared LookupTable;
            ' AcceptChanges marks them unchanged so they are not treated as pending edits.
            newRow = App.Setup.SetupData.LookupTable.NewRow
            newRow("DESCRIPTION") = strDescription.Text
            newRow("userDefine2") = strUserDefine2.Text
            newRow("type") = 1
            App.Setup.SetupData.LookupTable.Rows.Add(newRow)
            App.Setup.SetupData.LookupTable.AcceptChanges()
            Helpers.WorkspaceHelpers.AuditItemUserDefine2Form.dgvDBList.Refresh()
            Helpers.WorkspaceHelpers.HideWaiting()
            Return True
        Catch
            ' Drops any lookup-table edits not yet accepted; a database insert that already ran is
            ' not undone.
            App.Setup.SetupData.LookupTable.RejectChanges()
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + "数据保存失败.", MessageBoxIcon.Error, False)
            Return False
        End Try
    End Function
    Private Function updateDataToDB() As Boolean
        Dim row As DataRow
        Try
            Helpers.WorkspaceHelpers.ShowWaiting("正在保存数据....")
            ' OleDb parameters are positional, so the single ? takes the value added next,
            ' whatever its name.
            Dim strSQL = "select * from AuditItem where userDefine2 = ?"
            Dim adapter As New OleDb.OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            adapter.SelectCommand.Parameters.AddWithValue("@userDefine2", strUserDefine2.Text)
            Dim myCommand As New System.Data.OleDb.OleDbCommandBuilder(adapter)
            Dim dt As New DataTable
            adapter.Fill(dt)

            ' If no database row has this key, Rows(0) throws and the Catch returns False.
            row = dt.Rows(0)
            row("DESCRIPTION") = DataConversion.ImeHelper.EmptyStringToDbNull(strDescription.Text)
            row("userDefine2") = strUserDefine2.Text
            row("type") = 1
            adapter.Update(dt)

            Dim strFilter As String
            Dim aryRows() As DataRow
            ' Single quotes are doubled for the DataTable filter syntax, so the key O'Neil becomes
            ' userDefine2='O''Neil'.
            strFilter = "userDefine2='" + strUserDefine2.Text.Replace("'", "''") + "'"
            aryRows = App.Setup.SetupData.LookupTable.Select(strFilter)
            ' Only the first match is updated; with no match, indexing throws into the Catch.
            row = aryRows(0)
            row("DESCRIPTION") = strDescription.Text
            row("userDefine2") = strUserDefine2.Text
            row("type") = 1
            App.Setup.SetupData.LookupTable.AcceptChanges()
            Helpers.WorkspaceHelpers.AuditItemUserDefine2Form.dgvDBList.Refresh()
            Helpers.WorkspaceHelpers.HideWaiting()
            Return True
        Catch
            App.Setup.SetupData.LookupTable.RejectChanges()
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + "数据保存失败.", MessageBoxIcon.Error, False)
            Return False
        End Try
    End Function

    Private Function FieldInputCorrect() As Boolean
        ' Only an empty key is rejected; the description may be blank and is then stored as DBNull
        ' in the database.
        If strUserDefine2.Text.Length = 0 Then
            MsgBox(Logging.AuditLog.FormatRecordText(269, "WRI268", "."), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            strUserDefine2.Focus()
            Return False
        End If
        Return True
    End Function
    
    Private Sub strUserDefine2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strUserDefine2.KeyPress, strDescription.KeyPress
        ' A typed double quote is swallowed and a ? keystroke is sent instead, so neither box can
        ' hold a double quote; the sent ? raises KeyPress again but passes through.
        If CStr(e.KeyChar) = """" Then
            ' 不输出双引号
            System.Windows.Forms.SendKeys.Send("?")
            e.Handled = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub
    Private Sub frmAuditItem_userDefine2_edit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 saves through the same path as the Save button, and F2 calls the shared report-type
        ' toggle.
        If e.KeyCode = Keys.F1 Then
            btnSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        ' Language-switch errors are ignored so the form still opens.
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub
End Class
