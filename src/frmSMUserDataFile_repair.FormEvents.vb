' Repairs a data file by copying it into a new file. The user picks an existing source file and a
' target path that must not exist yet. RunRepair validates both, asks for confirmation, shows a
' waiting indicator around CopyDataToNewColumns and reports the result. Load registers the form in
' frmMDI.mFormList and FormClosing removes it, so the list holds the form only while it is open.
' Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class frmSMUserDataFile_repair
    Inherits System.Windows.Forms.Form

    Private Sub OnExitClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
            Handles btnExit.Click, labelExit.Click
        ' Closing raises FormClosing, which takes the form out of frmMDI.mFormList.
        Me.Close()
    End Sub


    Private Sub HandleFormClosing(ByVal eventSender As System.Object,
                                  ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Undoes the registration made at the end of HandleFormLoad.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub


    Private Sub HandleFormLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        ' All four images share one Try, so a failure loading an earlier image skips the images
        ' after it, while the form still loads.
        Try
            btnOK.Image = System.Drawing.Image.FromFile(Application.StartupPath & StringTable.StringTable _
               .GetString(554840))
            btnExit.Image = System.Drawing.Image.FromFile(Application.StartupPath & StringTable.StringTable _
                .GetString(554888))
            btnSelectOldFile.Image = System.Drawing.Image.FromFile(Application.StartupPath & StringTable.StringTable _
                    .GetString(554944))
            btnSelectNewFile.Image = System.Drawing.Image.FromFile(Application.StartupPath & StringTable.StringTable _
                       .GetString(555004))
        Catch
            ' no big deal, button image is just missing
        End Try

        ' Buttons and their captions are centered as two separate rows.
        Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnOK, btnExit})
        Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelOK, labelExit})

        ChangeInterfaceLanguage()
        Helpers.WorkspaceHelpers.HideWaiting()
        ' The form is added to the shared list only after layout and language are applied.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub BrowseOldDataFile(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
         Handles btnSelectOldFile.Click
        Dim xDialog As OpenFileDialog
        xDialog = New OpenFileDialog
        Try
            xDialog.InitialDirectory = SessionState.PathHelper.GetDatabasePathAppSettings(False)
            xDialog.Filter = StringTable.StringTable.GetString(555064)
            If xDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim strFileName As String = xDialog.FileName 'what is chosen
                txtOldDataFile.Text = strFileName
            End If
        Catch
        End Try

    End Sub

    Private Sub BrowseNewDataFile(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
         Handles btnSelectNewFile.Click
        Dim xDialog As SaveFileDialog
        xDialog = New SaveFileDialog
        Try
            xDialog.InitialDirectory = SessionState.PathHelper.GetDatabasePathAppSettings(True)
            xDialog.Filter = StringTable.StringTable.GetString(555112)
            ' The dialog does not warn about an existing file; ValidateAcceptData rejects an
            ' existing target instead.
            xDialog.OverwritePrompt = False
            xDialog.Title = StringTable.StringTable.GetString(555160)
            xDialog.FileName = StringTable.StringTable.GetString(555194)

            If xDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim strFileName As String = xDialog.FileName 'what is chosen
                ' Under Option Compare Text, "Backup.MDB" matches and is kept as typed, while
                ' "Backup" becomes "Backup.mdb".
                If Text2.TextHelper.Right(strFileName, 4) = ".mdb" Then
                    txtNewDataFile.Text = strFileName
                Else
                    txtNewDataFile.Text = strFileName & ".mdb"
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub OnRepairClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
        btnOK.Click, labelOK.Click
        RunRepair()
    End Sub
    Private Sub RunRepair()

        ' Validation runs before the confirmation prompt, and answering No stops before any
        ' copying.
        If Not ValidateAcceptData() Then Exit Sub

        If MsgBox(Logging.AuditLog.FormatRecordText(465, StringTable.StringTable.GetString(555238), StringTable.StringTable.GetString(555248)), MsgBoxStyle.Question + MsgBoxStyle.YesNo, AppConfig.DatabaseModule.Title) = MsgBoxResult.No Then Exit Sub

        ' The waiting indicator is hidden in both result branches before a message box is shown.
        Helpers.WorkspaceHelpers.ShowWaiting("Make copy")
        If CopyDataToNewColumns(txtOldDataFile.Text, txtNewDataFile.Text) Then
            Helpers.WorkspaceHelpers.HideWaiting()
            MsgBox(Logging.AuditLog.FormatRecordText(462, StringTable.StringTable.GetString(555294), StringTable.StringTable.GetString(555304)), MsgBoxStyle.Information, AppConfig.DatabaseModule.Title)
            ' Clearing both paths makes a second click fail validation until new files are chosen.
            txtNewDataFile.Text = ""
            txtOldDataFile.Text = ""
        Else
            Helpers.WorkspaceHelpers.HideWaiting()
            MsgBox("Database NOT repair! (See log files for more details...)", MsgBoxStyle.Information, AppConfig.DatabaseModule.Title)
        End If
    End Sub

    Private Function ValidateAcceptData() As Boolean
        'function returns true if data validates

        Try
            ' Repair is refused unless the setup path under the startup folder passes FileExists.
            Dim myDir As String = Application.StartupPath & "\setup"
            If Not FileTextHelpers.FileHelper.FileExists(myDir) Then
                MsgBox(Logging.AuditLog.FormatRecordText(21, StringTable.StringTable.GetString(555434), StringTable.StringTable.GetString(555444)), MsgBoxStyle.Critical, AppConfig.DatabaseModule.Title)
                Return False
            End If
            ' OrElse stops at an empty box, so FileExists is never called with an empty path.
            If txtOldDataFile.TextLength = 0 OrElse
            Not FileTextHelpers.FileHelper.FileExists(txtOldDataFile.Text) Then
                MsgBox(StringTable.StringTable.GetString(555454), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                btnSelectOldFile.Focus()
                Return False
            End If
            ' The source file's extension must equal the string-table value, and the comparison is
            ' case-insensitive.
            If AppConfig.DatabaseModule.GetExtension(txtOldDataFile.Text) <> StringTable.StringTable.GetString(555482) Then
                MsgBox(StringTable.StringTable.GetString(555492), MsgBoxStyle.Information, AppConfig.DatabaseModule.Title)
                btnSelectOldFile.Focus()
                Return False
            End If
            If txtNewDataFile.TextLength = 0 Then
                MsgBox(StringTable.StringTable.GetString(555570), MsgBoxStyle.Information, AppConfig.DatabaseModule.Title)
                btnSelectNewFile.Focus()
                Return False
            End If
            ' An existing target file is rejected, so the repair never writes over a file.
            If FileTextHelpers.FileHelper.FileExists(txtNewDataFile.Text) Then
                MsgBox(Logging.AuditLog.FormatRecordText(26, StringTable.StringTable.GetString(555604), StringTable.StringTable.GetString(555614)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                btnSelectNewFile.Focus()
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Any exception is logged with the Err number and description and counts as failed
            ' validation.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "||ValidateAcceptData", MessageBoxIcon.Warning, False)
            Return False
        End Try

    End Function


    Private Sub HandleKeyPress(ByVal eventSender As Object,
                               ByVal eventArgs As KeyPressEventArgs) Handles Me.KeyPress
        ' Key translation is left to the shared helper.
        Helpers.WorkspaceHelpers.ConvertEqualsKeyToShiftTab(eventArgs)
    End Sub


    Private Sub EnableActionButtons(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.ResizeEnd
        ' Only the button row is re-centered after a resize; the caption labels keep their
        ' load-time positions.
        Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnOK, btnExit})
    End Sub

    Private Sub HandleKeyDown(ByVal eventSender As Object,
                              ByVal eventArgs As KeyEventArgs) Handles Me.KeyDown
        ' F1 opens help and F2 calls the shared report-type toggle; other keys are ignored here.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub


    ''' <summary>
    ''' Public so the interface language can be reapplied from outside the form; load also calls it.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
    End Sub
End Class
