' Creates a new personal finance data file by copying the template ef_data.mdb from the program's
' Data folder to a path the user picks, then writes the entered user name and hashed password into
' the copy. It also records the new file in the system database. The form needs a target path
' before it is usable, so Load opens a save dialog and closes the form if that dialog is
' cancelled. btnOK_Click runs three steps in a fixed order: CheckInputContent validates the input,
' CopyUserDataFile builds the file, and only then is the registry row written. With Option Compare
' Text, every = comparison of strings ignores case, so ".MDB" counts as ".mdb".
Option Compare Text

Imports System.Data.OleDb
Imports AppConfig
Imports CryptoHelpers
Imports DataConversion
Imports FileTextHelpers
Imports Helpers
Imports Logging
Imports Security
Imports SessionState
Imports Text2

Public Class frmSMUserDataFile_new
    Const mFileFilter As String = "'"""
    ' The program's data folder (DatabaseModule.DATA_FILENAME lies in it). The file-registry query
    ' is empty.
    Const g_DataPath As String = "\Data\"
    Const g_SqlSmUserDataFileInfo As String = ""

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmSMUserDataFile_new_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmSMUserDataFile_new_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Failures to load the button images are ignored, so the form still opens without its
            ' pictures.
            btnOK.Image = Image.FromFile(Application.StartupPath & "\Pic\Butt\Butt1.gif")
            btnExit.Image = Image.FromFile(Application.StartupPath & "\Pic\Butt\Butt2.gif")
            btnBrowseDataFile.Image = Image.FromFile(Application.StartupPath & "\Pic\Butt\Butt11.gif")
        Catch
        End Try
        WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnOK, btnExit})
        WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelOK, labelExit})
        Dim xFileDilog As SaveFileDialog
        ' The dialog runs only when no path was set before Load. A cancel closes the form and
        ' exits early, so the language is not applied and the form is not added to
        ' frmMDI.mFormList.
        If txtDataFile.Text.Length <= 0 Then
            xFileDilog = New SaveFileDialog
            Try
                xFileDilog.InitialDirectory = PathHelper.GetMyAppDataPath(True)
                xFileDilog.Filter = "DataFile(*.mdb)|*.mdb"
                xFileDilog.FileName = "ef_data.MDB"
                ' No overwrite prompt is shown here because CheckInputContent later rejects any
                ' target file that already exists.
                xFileDilog.OverwritePrompt = False
                xFileDilog.Title = "选择自助理财数据库文件"
                If xFileDilog.ShowDialog(Me) = DialogResult.OK Then
                    Dim xFile As String = xFileDilog.FileName
                    ' A missing extension is appended, for example "C:\Fin\home" becomes
                    ' "C:\Fin\home.mdb". The case-insensitive test keeps the default "ef_data.MDB"
                    ' unchanged.
                    If TextHelper.Right(xFile, 4) = ".mdb" Then
                        txtDataFile.Text = xFile
                    Else
                        txtDataFile.Text = xFile & ".mdb"
                    End If
                    If txtDataFile.Text.Length > 0 Then
                        ' The display name is the result of ExtractBetweenLastMarkers with its
                        ' last four characters, the ".mdb" length, removed. A result of "home.mdb"
                        ' gives "home".
                        txtFileName.Text = TextHelper.Left(FileHelper.ExtractBetweenLastMarkers(txtDataFile.Text), FileHelper.ExtractBetweenLastMarkers(txtDataFile.Text).Length - 4)
                    End If
                Else
                    Me.Close()
                    Exit Sub
                End If
            Catch
            End Try
        End If

        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub btnBrowseDataFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseDataFile.Click
        Dim xFileDialog As New SaveFileDialog()
        Try
            ' Unlike Load, which starts in the per-user app data path, this dialog starts in the
            ' program's own Data folder.
            xFileDialog.InitialDirectory = Application.StartupPath & g_DataPath
            xFileDialog.Filter = "DataFile(*.mdb)|*.mdb"
            ' The dialog suggests the current file name and falls back to the template's name when
            ' that is empty.
            xFileDialog.FileName = IIf(txtFileName.Text.Length <> 0, txtFileName.Text, "ef_data.MDB")
            xFileDialog.OverwritePrompt = False
            xFileDialog.Title = "选择自助理财数据库文件"
            Dim xFileResult As DialogResult = xFileDialog.ShowDialog(Me)
            If xFileResult = Windows.Forms.DialogResult.OK Then
                Dim xFile As String = xFileDialog.FileName
                If TextHelper.Right(xFile, 4) = ".mdb" Then
                    txtDataFile.Text = xFile
                Else
                    txtDataFile.Text = xFile & ".mdb"
                End If
                If txtDataFile.Text.Length > 0 Then
                    txtFileName.Text = TextHelper.Left(FileHelper.ExtractBetweenLastMarkers(txtDataFile.Text), FileHelper.ExtractBetweenLastMarkers(txtDataFile.Text).Length - 4)
                End If
            Else
                ' Cancelling this dialog closes the whole form, not just the dialog.
                Me.Close()
            End If
        Catch
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Validation runs before the waiting notice, so a rejected input never shows it.
        If CheckInputContent() = False Then Exit Sub
        WorkspaceHelpers.ShowWaiting("正在创建文件，请稍后...")
        ' CopyUserDataFile shows its own error message before returning False, so a failed copy
        ' leads to two messages.
        If CopyUserDataFile() = False Then
            WorkspaceHelpers.HideWaiting()
            MessageBox.Show("创建文件不成功，请检查系统数据文件参数设置。", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            ' Single quotes in the path are doubled so that an apostrophe cannot end the SQL
            ' literal that the trailing "';" closes.
            Dim xSqlString As String = g_SqlSmUserDataFileInfo & txtDataFile.Text.Replace("'", "''") & "';"
            Dim xOleDbDataAdapter As New OleDbDataAdapter(xSqlString, DatabaseModule.OpenSysConn())
            Dim xCmdBuilder As New OleDbCommandBuilder(xOleDbDataAdapter)
            Dim xDataTable As New DataTable
            xOleDbDataAdapter.Fill(xDataTable)
            Dim xDataRow As DataRow
            ' A path with no registry row gets a new row. Otherwise the first matching row is
            ' overwritten, so each path keeps one entry. The command builder turns the change into
            ' an INSERT or UPDATE when Update runs.
            If xDataTable.Rows.Count = 0 Then
                xDataRow = xDataTable.NewRow
                xDataRow.Item("DataFilePath") = Me.txtDataFile.Text
                xDataRow.Item("DataFileName") = Me.txtFileName.Text
                xDataRow.Item("CreateUserName") = Me.txtUserName.Text
                xDataRow.Item("CreateDate") = Now
                xDataTable.Rows.Add(xDataRow)
            Else
                xDataRow = xDataTable.Rows(0)
                xDataRow.Item("DataFilePath") = Me.txtDataFile.Text
                xDataRow.Item("DataFileName") = Me.txtFileName.Text
                xDataRow.Item("CreateUserName") = Me.txtUserName.Text
                xDataRow.Item("CreateDate") = Now
            End If
            xOleDbDataAdapter.Update(xDataTable)
            WorkspaceHelpers.HideWaiting()
            Me.Close()
        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "Form.btnOK_Click", MessageBoxIcon.Exclamation, False)
        End Try
        WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which shows a message and moves
    ''' focus to the field at fault. Any exception also returns False.
    ''' </summary>
    Private Function CheckInputContent() As Boolean
        Try
            Dim xSourceFile As String
            xSourceFile = Application.StartupPath & g_DataPath & "ef_data.mdb"
            ' The template must be present, because CopyUserDataFile copies from this exact path.
            If Not FileHelper.FileExists(xSourceFile) Then
                MsgBox(AuditLog.FormatRecordText(21, "文件不存在", "系统找不到此文件，请将自助理财系统安装到本地硬盘，再运行此程序。"), MsgBoxStyle.Critical, DatabaseModule.Title)
                Return False
            End If

            If txtDataFile.TextLength = 0 Then
                MsgBox(AuditLog.FormatRecordText(20, "文件不存在", "请选择是否正确。"), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                Return False
            Else
                ' An existing target is rejected here because the copy call does not overwrite,
                ' and it would throw on such a file.
                If FileHelper.FileExists(txtDataFile.Text) Then
                    MsgBox(AuditLog.FormatRecordText(26, "文件已存在", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                    Return False
                End If
            End If

            If txtUserName.TextLength = 0 Then
                MsgBox(AuditLog.FormatRecordText(1, "用户名不允许为空", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                txtUserName.Focus()
                Return False
            Else
                ' The user name is tested against the single and double quote characters, and a
                ' True result rejects it.
                If TextHelper.IsNameExist(txtUserName.Text, "'""") = True Then
                    MessageBox.Show("用户名不能包含任何特殊符号，请重新输入。", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me.txtUserName.Focus()
                    Return False
                End If
            End If

            If txtPassword.TextLength = 0 Then
                MsgBox(AuditLog.FormatRecordText(2, "密码不允许为空", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                txtPassword.Focus()
                Return False
            End If

            ' The ordinal comparison keeps the password check case-sensitive, even though Option
            ' Compare Text makes = ignore case.
            If Not String.Equals(Me.txtConfirmPassword.Text, Me.txtPassword.Text, StringComparison.Ordinal) Then
                MsgBox(AuditLog.FormatRecordText(15, "密码不能为空", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                txtConfirmPassword.Focus()
                Return False
            End If

            If txtFileName.TextLength = 0 Then
                MsgBox(AuditLog.FormatRecordText(153, "文件名不允许为空", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                txtFileName.Focus()
                Return False
            End If

            Return True
        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "Form.CheckInputContent", MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function

    Private Function CopyUserDataFile() As Boolean
        Dim xSourceFile, xTargetFile As String
        Try
            xSourceFile = Application.StartupPath & g_DataPath & "ef_data.mdb"
            xTargetFile = txtDataFile.Text
            ' The copy throws if the target exists or the template is missing. That returns False
            ' before any database work starts.
            My.Computer.FileSystem.CopyFile(xSourceFile, xTargetFile)
        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "Form.CopyUserDataFile", MessageBoxIcon.Exclamation, False)
            MessageBox.Show("文件不存在，请检查自助理财系统是否有效。", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Dim xOleDbConnection As OleDbConnection = Nothing
        ' This flag decides whether the Finally block keeps the new file. It becomes True only
        ' once every required step has succeeded.
        Dim xCreated As Boolean = False
        Try
            Dim xSqlString As String = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source = " & xTargetFile & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
            xOleDbConnection = New OleDbConnection(xSqlString)
            xOleDbConnection.Open()
            Dim xStringSql As String = "SELECT * FROM UserInfo"
            Dim xOleDbDataAdapter As New OleDbDataAdapter(xStringSql, xOleDbConnection)
            Dim xCmdBuild As New OleDbCommandBuilder(xOleDbDataAdapter)
            Dim xDataTable As New DataTable()
            xOleDbDataAdapter.Fill(xDataTable)
            ' A template with no UserInfo row is treated as invalid. Returning here still runs
            ' Finally, which deletes the copy.
            If xDataTable.Rows.Count = 0 Then
                MessageBox.Show("数据库文件不正确，请检查自助理财系统是否有效。", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' Columns are taken by position: column 1 gets the user name and column 2 gets the
            ' password hashed with PasswordHasher. Column 3 is assigned its own value.
            xDataTable.Rows(0).Item(1) = txtUserName.Text
            xDataTable.Rows(0).Item(2) = PasswordHasher.HashPassword(txtPassword.Text, "YOUR_PASSWORD_KEY")
            xDataTable.Rows(0).Item(3) = xDataTable.Rows(0).Item(3)

            xOleDbDataAdapter.Update(xDataTable)
            ' The template's owner's rights (TB10004) become the new owner's.
            Dim xRights As New OleDbCommand("UPDATE TB10004 SET A0001 = ? WHERE A0001 = ?", xOleDbConnection)
            ' OleDb binds "?" markers by position, not by name, so the first value replaces A0001
            ' and the second selects the rows whose A0001 is "Owner".
            xRights.Parameters.AddWithValue("@A0001", txtUserName.Text)
            xRights.Parameters.AddWithValue("@Owner", "Owner")
            xRights.ExecuteNonQuery()
            ' Errors while adding the SysUserPopedom row are swallowed, so the file still counts
            ' as created without that row.
            Try
                xStringSql = "SELECT * FROM SysUserPopedom where UserPopedomID=1 and UserID='1'"
                xOleDbDataAdapter = New OleDbDataAdapter(xStringSql, xOleDbConnection)
                xOleDbDataAdapter.Fill(xDataTable)
                xCmdBuild = New OleDbCommandBuilder(xOleDbDataAdapter)
                Dim xDataRow As DataRow
                xDataRow = xDataTable.NewRow
                xDataRow.Item("UserName") = "系统管理员"
                ' UserID takes RecordLookup.FilterValue when it holds a value and falls back to
                ' the new user name when it is empty.
                xDataRow.Item("UserID") = IIf(ImeHelper.IsEmptyValue(RecordLookup.FilterValue), txtUserName.Text, RecordLookup.FilterValue)
                ' Computer is stored as "user.machine", from the Windows account name and the
                ' machine name.
                xDataRow.Item("Computer") = System.Environment.UserName & "." & System.Environment.MachineName
                xDataRow.Item("EditTime") = Now
                xDataTable.Rows.Add(xDataRow)
                xOleDbDataAdapter.Update(xDataTable)
            Catch ex As Exception

            End Try
            xCreated = True
            Return True
        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "Form.CopyUserDataFile_UpdateSYS_UserInfo", MessageBoxIcon.Exclamation, False)
            MessageBox.Show("创建文件不成功，请检查系统数据文件设置参数。", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' The connection is disposed before the delete, because Jet keeps the file open while
            ' it is connected and the delete would fail.
            If xOleDbConnection IsNot Nothing Then xOleDbConnection.Dispose()
            ' Any exit before xCreated is set, whether an early Return or an exception, removes
            ' the half-built copy. Errors during that delete are ignored.
            If Not xCreated Then
                Try
                    My.Computer.FileSystem.DeleteFile(xTargetFile)
                Catch
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' One handler serves all four text boxes and passes each key press to
    ''' WorkspaceHelpers.CheckIsExcludeChar.
    ''' </summary>
    Private Sub txtUserName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileName.KeyPress, txtConfirmPassword.KeyPress, txtPassword.KeyPress, txtUserName.KeyPress
        WorkspaceHelpers.CheckIsExcludeChar(e)
    End Sub

    ''' <summary>
    ''' Only the button row is re-centred after a resize. The label row is centred once, in Load.
    ''' </summary>
    Private Sub frmCreateFiles_Form2_Frame1_Form_Frame1_btnOK_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnOK, btnExit})
    End Sub

    Private Sub frmInputSmUserDataFileInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Call WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Public so that language changes can be reapplied from outside the form. Load calls it once,
    ''' after a target path has been chosen.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        WorkspaceHelpers.ApplyFormLanguage(Me)
    End Sub


End Class
