''' <summary>
''' Edits the two user-defined field names kept in the first row of the auditItem table. Loading
''' reads that row into two text boxes and adds the form to the MDI form's mFormList. Closing
''' removes it, so the form is listed only while it is open. Saving fetches the table again, writes
''' both names back, refreshes the navigation form's item names and closes. Keystrokes in both boxes
''' pass through a shared helper, and F1 and F2 are handed to workspace helpers.
''' </summary>
Public Class frmAuditItem_UserDefineName

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub


    Private Sub frmAuditItem_UserDefineName_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmAuditItem_UserDefineName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Failures loading images or centring buttons are ignored, so a missing bitmap leaves a
        ' button without an image but does not stop the data load.
        Try
            btnCancel.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\BMP\buttonImage\关闭.bmp")
            btnSave.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\BMP\buttonImage\ok.bmp")
            pbWindow.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\BMP\formImage\newuser32.bmp")
            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New System.Windows.Forms.Control() {btnSave, btnCancel})
            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New System.Windows.Forms.Control() {labelSave, labelCancel})
        Catch
        End Try

        Try
            Dim sqlString As String = "select * from auditItem"
            Dim Adapter As New OleDb.OleDbDataAdapter(sqlString, AppConfig.DatabaseModule.OpenUseConn())
            Dim Table As New DataTable
            Adapter.Fill(Table)
            ' Only the first row is used; with no rows both boxes keep their current text.
            If Table.Rows.Count > 0 Then
                Me.strUserDefine1Name.Text = DataConversion.ImeHelper.ToStringOrEmpty(Table.Rows(0).Item("userDefine1Name"))
                Me.strUserDefine2Name.Text = DataConversion.ImeHelper.ToStringOrEmpty(Table.Rows(0).Item("userDefine2Name"))
            End If
        Catch
            ' The error is logged under the form name plus "_load", and loading still goes on to
            ' apply the language and register the form.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_" & "load", MessageBoxIcon.Exclamation, False)
        End Try
        Me.ChangeInterfaceLanguage()
        Helpers.WorkspaceHelpers.HideWaiting()
        ' This runs after either outcome of the data load, and pairs with the removal in
        ' FormClosing.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, labelSave.Click
        Helpers.WorkspaceHelpers.ShowWaiting("保存")
        Try
            Dim sqlString As String = "select * from auditItem"
            Dim Adapter As New OleDb.OleDbDataAdapter(sqlString, AppConfig.DatabaseModule.OpenUseConn())
            ' The command builder derives the update command from the select, which Adapter.Update
            ' needs in order to write the changed row.
            Dim Builder As New OleDb.OleDbCommandBuilder(Adapter)
            Dim Table As New DataTable
            Adapter.Fill(Table)
            ' With no row nothing is written, yet the code still takes the success path below and
            ' closes the form.
            If Table.Rows.Count > 0 Then
                Table.Rows(0).Item("userDefine1Name") = DataConversion.ImeHelper.EmptyStringToDbNull(Me.strUserDefine1Name.Text)
                Table.Rows(0).Item("userDefine2Name") = DataConversion.ImeHelper.EmptyStringToDbNull(Me.strUserDefine2Name.Text)
                Adapter.Update(Table)
            End If
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_" & "保存", MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try
        ' A failed save leaves the form open above, so logging, the menu refresh and closing run
        ' only after a successful save.
        Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(324, "DCOA", "DCOB"))
        Helpers.WorkspaceHelpers.HideWaiting()
        Helpers.WorkspaceHelpers.NavigationForm.SetUserDefineItemName()
        Me.Close()
    End Sub

    Private Sub frmAuditItem_UserDefineName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.F1 Then
            Call Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Windows.Forms.Keys.F2 Then
            Call Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            ' Any failure applying the language is ignored, so the form still opens.
            Call Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub
    Private Sub strUserDefine1Name_KeyPress(sender As Object, m As System.Windows.Forms.KeyPressEventArgs) Handles strUserDefine1Name.KeyPress, strUserDefine2Name.KeyPress
        ' Both text boxes share this handler, so the same key filtering applies to each name.
        Helpers.WorkspaceHelpers.CheckIsExcludeChar(m)
    End Sub
End Class
