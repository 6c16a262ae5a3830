' Lets a user pick an account from a grid of SM_User rows and edit that account's permission check
' boxes, which are stored as sm_permission rows keyed by usercode and permission_code. Loading
' fills the grid, and entering a grid row reloads the boxes for that row's user. Save writes every
' box on pagePermission back to the database, first adding rows for boxes that have none. Boxes
' are matched to rows by control Name, so a box's Name must equal its permission_code. The form
' adds itself to frmMDI.mFormList at the end of Load and removes itself on closing.
Option Compare Text
Imports App.Setup
Imports AppConfig
Imports Helpers
Imports Logging
Imports Security
Imports Status

Public Class frmSMUserPermission

    ' Button images sit in \button like frmSMUserPermission_newUser's icon_save.gif.
    Private Const c_CheckAll As String = "\button\icon_checkall.gif"
    Private Const c_CheckNone As String = "\button\icon_checknone.gif"
    Private Const c_Save As String = "\button\icon_save.gif"
    Private Const c_ToolIcon_SystemPermission As String = "\button\icon_systempermission.gif"

    Private Sub frmSMUserPermission_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Pairs with the Add at the end of Load, so the MDI list only holds forms that are open.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmSMUserPermission_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A missing or unreadable image file is swallowed, so the form still opens with plain
        ' buttons.
        Try
            btnCheckAll.Image = Image.FromFile(Application.StartupPath + c_CheckAll)
            btnCheckNone.Image = Image.FromFile(Application.StartupPath + c_CheckNone)
            btnSave.Image = Image.FromFile(Application.StartupPath + c_Save)
            pbWindow.Image = Image.FromFile(Application.StartupPath + c_ToolIcon_SystemPermission)
        Catch
        End Try

        ' An empty code selects the first user, and moving to that row raises RowEnter, which
        ' loads that user's boxes.
        config_refreshUserList("")
        UsageTelemetry.LogUsage(AuditLog.FormatRecordText(350, "", ""))
        ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub config_refreshUserList(ByVal usercode As String)
        Try
            Dim commandstr As String = "SELECT * FROM SM_User ORDER BY UserCode"
            Dim da As New OleDb.OleDbDataAdapter(commandstr, DatabaseModule.OpenUseConn())
            Dim temptable As New DataTable
            da.Fill(temptable)
            dgvUserList.DataSource = temptable
            dgvUserList.RowHeadersVisible = False
            dgvUserList.ColumnHeadersVisible = False
            WorkspaceHelpers.StyleGridDefault(dgvUserList)
            dgvUserList.Columns("UserCode").Width = dgvUserList.Width - 70

            ' With a code, every row is compared and the last match becomes current. If nothing
            ' matches, the current cell stays where data binding put it.
            If usercode.Length > 0 Then
                For Each row As DataGridViewRow In dgvUserList.Rows
                    ' Option Compare Text makes this comparison case-insensitive, so "ADMIN"
                    ' matches "admin".
                    If row.Cells("UserCode").Value = usercode Then
                        dgvUserList.CurrentCell = row.Cells("UserCode")
                    End If
                Next
            Else
                ' With no users, Rows(0) throws. The Catch below logs the error and nothing is
                ' selected.
                dgvUserList.CurrentCell = dgvUserList.Rows(0).Cells("UserCode")
            End If
            dgvUserList.CurrentRow.Selected = True
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_config_refreshUserList", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub config_RefreshUserPermissionView(ByVal usercode As String)
        Try
            Dim commandStr As String = "select * from sm_permission where usercode = ?"
            Dim da As New OleDb.OleDbDataAdapter(commandStr, DatabaseModule.OpenUseConn())
            da.SelectCommand.Parameters.AddWithValue("usercode", If(usercode, ""))
            Dim permissionTable As New DataTable
            da.Fill(permissionTable)
            ' Every box is cleared first, so a box with no row for this user (every box for a user
            ' with no rows) shows unchecked rather than the previous user's value.
            Call btnCheckNone_Click(Nothing, Nothing)
            ' With no rows, the boxes stay as cleared above, so a new user shows everything
            ' unchecked.
            If permissionTable.Rows.Count = 0 Then Exit Sub

            For Each permissionRow As DataRow In permissionTable.Rows
                Try
                    ' An error on one row is swallowed, so the remaining rows still load. This
                    ' covers a code naming no CheckBox and a value that won't convert to Boolean.
                    Dim oControl As CheckBox = CType(WorkspaceHelpers.FindControlByName(Me, CStr(permissionRow("permission_code"))), CheckBox)
                    oControl.Checked = CBool(permissionRow("permission_value"))
                Catch
                End Try
            Next
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + "_config_RefreshUserPermissionView", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub frmSMUserPermission_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
            ' Both user-defined items share the same two prefix texts, followed by the first or
            ' second setup value. An error here leaves the later captions unchanged.
            AuditItem_userDefine1_manage.Text = AuditLog.FormatRecordText(278, "", "") + SetupData.GetSetupValue()
            AuditItem_userDefine1_view.Text = AuditLog.FormatRecordText(292, "", "") + SetupData.GetSetupValue()
            AuditItem_userDefine2_manage.Text = AuditLog.FormatRecordText(278, "", "") + SetupData.GetSecondSetupValue()
            AuditItem_userDefine2_view.Text = AuditLog.FormatRecordText(292, "", "") + SetupData.GetSecondSetupValue()
            btnCheckAll.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnCheckAll.Name)
            btnCheckNone.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnCheckNone.Name)
            btnSave.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnSave.Name)
        Catch
        End Try
    End Sub

    Private Sub DataGridView1_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvUserList.RowEnter


        ' The code is read through e.RowIndex, the row being entered, rather than through
        ' CurrentRow.
        Dim firstCellvalue As String = CStr(dgvUserList.Rows(e.RowIndex).Cells("UserCode").Value)


        Call config_RefreshUserPermissionView(firstCellvalue)


    End Sub

    Private Sub btnNewUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewUser.Click
        Dim dlgNewUser As New frmSMUserPermission_newUser

        Call dlgNewUser.ShowDialog()
        ' The list reloads whether or not the dialog added a user, and the first row is selected
        ' again.
        Call config_refreshUserList("")
    End Sub

    Private Sub btnDeleteUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteUser.Click
        Try
            Dim usercode As String = CStr(dgvUserList.CurrentRow.Cells("UserCode").Value)
            ' CStr of an empty cell gives "", which stops here with a message.
            If usercode.Length = 0 Then
                MsgBox(AuditLog.FormatRecordText(260, "", ""), vbExclamation, DatabaseModule.Title)
                Exit Sub
            End If
            ' The user equal to RecordLookup.FilterValue can't be deleted. Under Option Compare
            ' Text the check ignores case.
            If usercode = RecordLookup.FilterValue Then
                MsgBox(AuditLog.FormatRecordText(261, usercode, ""), vbExclamation, DatabaseModule.Title)
                Exit Sub
            End If
            If MsgBox(AuditLog.FormatRecordText(262, usercode, ""), vbYesNo + vbQuestion, DatabaseModule.Title) = MsgBoxResult.No Then
                Exit Sub
            End If

            WorkspaceHelpers.ShowWaiting(usercode)
            Dim commandstr As String = "select * from tbSMUserPermission where mUserName = ?"
            Dim da As New OleDb.OleDbDataAdapter(commandstr, DatabaseModule.OpenUseConn())
            da.SelectCommand.Parameters.AddWithValue("usercode", usercode)
            Dim temptable As New DataTable

            ' The command builder derives the DELETE from this SELECT, which needs tbSMUserPermission
            ' to have a primary key or unique column.
            Dim builder As New OleDb.OleDbCommandBuilder(da)
            da.Fill(temptable)

            ' Only the first fetched row is deleted. With no matching row, Rows(0) throws, and the
            ' Catch logs it with nothing removed.
            temptable.Rows(0).Delete()
            da.Update(temptable)

            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(483, usercode, ""))

            ' Reloading selects the first row, which refreshes the boxes through RowEnter.
            Call config_refreshUserList("")
            WorkspaceHelpers.HideWaiting()
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + "_btnDeleteUser_Click", MessageBoxIcon.Exclamation, False)
        End Try
        ' This runs after the Try as well, so the waiting display closes even when an error was
        ' logged. On success it is hidden twice.
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub btnCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckAll.Click
        Dim chk As CheckBox

        ' Only direct children of pagePermission are visited, so boxes nested inside another
        ' container on the page are left unchanged.
        For Each oControl As Control In pagePermission.Controls
            If TypeOf oControl Is CheckBox Then
                chk = CType(oControl, CheckBox)
                chk.Checked = True
            End If
        Next
    End Sub

    Private Sub btnCheckNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckNone.Click
        Dim chk As CheckBox

        For Each oControl As Control In pagePermission.Controls
            If TypeOf oControl Is CheckBox Then
                chk = CType(oControl, CheckBox)
                chk.Checked = False
            End If
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        WorkspaceHelpers.ShowWaiting("Saving User Permission")
        Try

            Dim usercode As String = CStr(dgvUserList.CurrentRow.Cells("UserCode").Value)

            Dim commandstr As String = "select * from sm_permission where usercode = ?"
            Dim da As New OleDb.OleDbDataAdapter(commandstr, DatabaseModule.OpenUseConn())
            da.SelectCommand.Parameters.AddWithValue("usercode", If(usercode, ""))
            ' The builder supplies the INSERT and UPDATE used at da.Update; it too relies on a key in
            ' sm_permission.
            Dim builder As New OleDb.OleDbCommandBuilder(da)
            Dim permissionTable As New DataTable
            da.Fill(permissionTable)
            ' A box with no sm_permission row for the user gets one, which the loop below sets.
            For Each oControl As Control In pagePermission.Controls
                ' A box counts as stored when a fetched row already carries its Name as
                ' permission_code. Controls that are not CheckBoxes never get rows.
                If TypeOf oControl Is CheckBox AndAlso permissionTable.Select("permission_code = '" & oControl.Name & "'").Length = 0 Then
                    Dim newRow As DataRow = permissionTable.NewRow()
                    ' permission_value is left unset here. The next loop fills it from the box.
                    newRow("usercode") = usercode
                    newRow("permission_code") = oControl.Name
                    permissionTable.Rows.Add(newRow)
                End If
            Next
            Dim chk As CheckBox
            ' This walks both the fetched rows and the new ones. A stored row whose code names no
            ' box fails inside the Try and keeps its stored value.
            For Each permissionRow As DataRow In permissionTable.Rows
                Try
                    chk = CType(WorkspaceHelpers.FindControlByName(Me, CStr(permissionRow("permission_code"))), CheckBox)
                    permissionRow("permission_value") = chk.Checked
                Catch
                End Try
            Next

            ' One call sends an INSERT for each added row and an UPDATE for each changed row. An
            ' error jumps to the Catch and skips LoadRows.
            da.Update(permissionTable)
            RecordLookup.LoadRows()
            WorkspaceHelpers.HideWaiting()

        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + "_btnSave_Click", MessageBoxIcon.Exclamation, False)
        End Try
        ' As in delete, this repeats the hide outside the Try, so an error still closes the
        ' waiting display.
        WorkspaceHelpers.HideWaiting()
    End Sub
End Class
