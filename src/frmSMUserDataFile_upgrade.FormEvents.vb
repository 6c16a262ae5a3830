' Converts an older user data file to a newer format by running a chain of conversion steps and
' copying the final result to a destination the user chooses. On load the form sets button images,
' centres the buttons, applies the interface language and adds itself to frmMDI.mFormList. Closing
' the form removes it from that list again. The two picker buttons fill the source and destination
' text boxes. OnUpgradeClicked checks both through ValidateInputs, asks for confirmation, reads
' the source version and runs the chain. Option Compare Text makes every string "=" and "<>" here
' case-insensitive.
Option Compare Text

Imports AppConfig
Imports FileTextHelpers
Imports Helpers
Imports Logging

Partial Class frmSMUserDataFile_upgrade
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both the button and its label close the form, which raises FormClosing and so unregisters it
    ''' from mFormList.
    ''' </summary>
    Private Sub OnExitClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click, labelExit.Click
        Me.Close()
    End Sub

    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Removes the entry that OnFormLoad added to frmMDI.mFormList.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The empty Catch means a failed image load skips the remaining images. Centring, language
        ' and registration below still run.
        Try
            btnOK.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\images\common\btn_ok.png")
            btnExit.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\images\common\btn_exit.png")

            btnSelectOldFile.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\images\common\search_file.png")
            btnSelectNewFile.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\images\common\search_file.png")

        Catch
        End Try
        Call WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnOK, btnExit})
        Call WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelOK, labelExit})

        Call ChangeInterfaceLanguage()
        ' Registration comes last. OnFormClosing undoes it, so each open instance appears in the
        ' list only while it is open.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub OnSelectOldFileClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectOldFile.Click
        Dim dlg As New OpenFileDialog
        Try
            dlg.InitialDirectory = SessionState.PathHelper.GetLastFolder(False)
            ' The filter shows only .mdb files whose names start with "ef_". Any exception from
            ' the dialog is swallowed and leaves the text box unchanged.
            dlg.Filter = "SolleVik files (ef_*.mdb)|ef_*.mdb"

            If (dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                Dim sFile As String = dlg.FileName
                txtOldDataFile.Text = sFile
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub OnSelectNewFileClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNewFile.Click
        Dim dlg As New SaveFileDialog
        Try
            dlg.InitialDirectory = SessionState.PathHelper.GetLastFolder(True)
            dlg.Filter = "SolleVik files (ef_*.mdb)|ef_*.mdb"
            ' Overwrite prompting is off because ValidateInputs already refuses a destination that
            ' exists.
            dlg.OverwritePrompt = False
            dlg.Title = "Catturare"
            dlg.FileName = "ef_.mdb"

            If (dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                Dim sFile As String = dlg.FileName
                ' Under Option Compare Text this test ignores case. For example, "ef_a.MDB" is
                ' kept as typed, while "ef_a" becomes "ef_a.mdb".
                If (Text2.TextHelper.Right(sFile, 4) = ".mdb") Then
                    txtNewDataFile.Text = sFile
                Else
                    txtNewDataFile.Text = sFile & ".mdb"
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub OnUpgradeClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click
        ' Validation runs before the confirmation box, so the question is only asked for a usable
        ' pair of files.
        If (Not ValidateInputs()) Then Return
        If (MsgBox(AuditLog.FormatRecordText(531, "", ""), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, DatabaseModule.Title) = MsgBoxResult.No) Then Return
        WorkspaceHelpers.ShowWaiting("")
        Dim nSrcFile As String = ""
        Dim nDestFile As String = ""
        ' GetDataVersion's text is converted and rounded. Since ValidateInputs passes only "5" to
        ' "8", V is one of those four whole numbers here.
        Dim V As Double = Math.Round(CDbl(DatabaseModule.GetDataVersion(txtOldDataFile.Text)), 2)
        ' Each version joins the chain at its own step. 5 runs all four conversions, 6 skips the
        ' first, 7 starts at UpgradeVersion7File and 8 runs only the migration.
        If V = 5 Then
            nSrcFile = txtOldDataFile.Text

            ' Temp names join hour, minute, second and millisecond without padding. For example,
            ' 9:05:03.007 gives tmp_9537.mdb. Each step reads nSrcFile and writes nDestFile. On
            ' success that output becomes the next step's input.
            nDestFile = Application.StartupPath & "\finance\tmp_" & Now.Hour.ToString & Now.Minute.ToString & Now.Second.ToString & Now.Millisecond.ToString & ".mdb"
            If (UpgradeUserDataFile(nSrcFile, nDestFile)) Then
                nSrcFile = nDestFile
                nDestFile = Application.StartupPath & "\finance\tmp_" & Now.Hour.ToString & Now.Minute.ToString & Now.Second.ToString & Now.Millisecond.ToString & ".mdb"
                If (UpgradeDb(nSrcFile, nDestFile)) Then
                    nSrcFile = nDestFile
                    nDestFile = Application.StartupPath & "\finance\tmp_" & Now.Hour.ToString & Now.Minute.ToString & Now.Second.ToString & Now.Millisecond.ToString & ".mdb"
                    If (UpgradeVersion7File(nSrcFile, nDestFile)) Then
                        nSrcFile = nDestFile
                        nDestFile = Application.StartupPath & "\finance\tmp_" & Now.Hour.ToString & Now.Minute.ToString & Now.Second.ToString & Now.Millisecond.ToString & ".mdb"
                        ' Label 1 is reached only when the last step succeeds, with nDestFile
                        ' holding the final file. A failing step falls through the End Ifs to
                        ' label 0.
                        If (MigrateUserDataFile(nSrcFile, nDestFile)) Then
                            GoTo 1
                        End If

                    End If

                End If
            End If
        ElseIf V = 6 Then
            nSrcFile = txtOldDataFile.Text
            nDestFile = Application.StartupPath & "\finance\tmp_" & Now.Hour.ToString & Now.Minute.ToString & Now.Second.ToString & Now.Millisecond.ToString & ".mdb"
            If (UpgradeDb(nSrcFile, nDestFile)) Then
                nSrcFile = nDestFile
                nDestFile = Application.StartupPath & "\finance\tmp_" & Now.Hour.ToString & Now.Minute.ToString & Now.Second.ToString & Now.Millisecond.ToString & ".mdb"
                If (UpgradeVersion7File(nSrcFile, nDestFile)) Then
                    nSrcFile = nDestFile
                    nDestFile = Application.StartupPath & "\finance\tmp_" & Now.Hour.ToString & Now.Minute.ToString & Now.Second.ToString & Now.Millisecond.ToString & ".mdb"
                    If (MigrateUserDataFile(nSrcFile, nDestFile)) Then
                        GoTo 1
                    End If
                End If

            End If
        ElseIf V = 7 Then
            nSrcFile = txtOldDataFile.Text
            nDestFile = Application.StartupPath & "\finance\tmp_" & Now.Hour.ToString & Now.Minute.ToString & Now.Second.ToString & Now.Millisecond.ToString & ".mdb"
            If (UpgradeVersion7File(nSrcFile, nDestFile)) Then
                nSrcFile = nDestFile
                nDestFile = Application.StartupPath & "\finance\tmp_" & Now.Hour.ToString & Now.Minute.ToString & Now.Second.ToString & Now.Millisecond.ToString & ".mdb"
                If (MigrateUserDataFile(nSrcFile, nDestFile)) Then
                    GoTo 1
                End If

            End If
        ElseIf V = 8 Then
            nSrcFile = txtOldDataFile.Text
            nDestFile = Application.StartupPath & "\finance\tmp_" & Now.Hour.ToString & Now.Minute.ToString & Now.Second.ToString & Now.Millisecond.ToString & ".mdb"
            If (MigrateUserDataFile(nSrcFile, nDestFile)) Then GoTo 1

        Else
            ' The waiting indicator must be hidden before the message box, since ShowWaiting was
            ' already called above.
            WorkspaceHelpers.HideWaiting()
            MessageBox.Show("Baza de date nu poate fi convertita!", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
0:
        ' Any step that returned False ends here: the waiting indicator is hidden and message 533
        ' is shown. The destination file is not created.
        WorkspaceHelpers.HideWaiting()
        MsgBox(AuditLog.FormatRecordText(533, "", ""), MsgBoxStyle.Information, DatabaseModule.Title)
        Return
1:
        WorkspaceHelpers.HideWaiting()
        ' Only the final temp file is copied to the chosen path. The intermediate tmp_ files in
        ' the finance folder are not removed here.
        FileCopy(nDestFile, txtNewDataFile.Text)
        MsgBox(AuditLog.FormatRecordText(532, "", ""), MsgBoxStyle.Information, DatabaseModule.Title)
        ' Clearing both boxes means a further conversion needs both files chosen again, which
        ' ValidateInputs enforces.
        txtNewDataFile.Text = "" : txtOldDataFile.Text = ""

    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: the source exists, its version is recognised, a destination is
    ''' given, and the destination does not exist. The first failure shows a message and returns
    ''' False, in most cases after focusing the matching picker. Exceptions are written to the audit
    ''' log and also give False.
    ''' </summary>
    Private Function ValidateInputs() As Boolean
        Dim stmp As String = ""
        Try

            If (txtOldDataFile.TextLength = 0) OrElse (Not FileHelper.FileExists(txtOldDataFile.Text)) Then
                MsgBox("", MsgBoxStyle.Exclamation, DatabaseModule.Title)
                btnSelectOldFile.Focus()
                Return False
            End If

            ' GetDataVersion returns either the version text or the message compared below, so one
            ' call covers both cases.
            stmp = DatabaseModule.GetDataVersion(txtOldDataFile.Text)
            If (stmp = "Fișierul nu este al software-ului SolleVik") Then
                MsgBox("Fișierul nu este al software-ului SolleVik", MsgBoxStyle.Information, DatabaseModule.Title)
                Return False

            ElseIf (stmp <> "5") AndAlso (stmp <> "6") AndAlso (stmp <> "7") AndAlso (stmp <> "8") Then
                MsgBox(AuditLog.FormatRecordText(536, "", ""), MsgBoxStyle.Information, DatabaseModule.Title)
                btnSelectOldFile.Focus()
                Return False

            End If

            If (txtNewDataFile.TextLength = 0) Then
                MsgBox(AuditLog.FormatRecordText(535, "", ""), MsgBoxStyle.Information, DatabaseModule.Title)
                btnSelectNewFile.Focus()
                Return False
            End If
            ' An existing destination is refused, so a successful run's final copy goes to a path
            ' that was free when checked.
            If (FileHelper.FileExists(txtNewDataFile.Text)) Then
                MsgBox(AuditLog.FormatRecordText(26, "", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                btnSelectNewFile.Focus()
                Return False
            End If

            Return True
        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ":IsValidInputFields()", MessageBoxIcon.Exclamation, False)
            Return False

        End Try
    End Function

    Private Sub OnKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Keys reaching the form's handler are filtered by OnlyNumericKeyPress.
        WorkspaceHelpers.OnlyNumericKeyPress(e)


    End Sub


    ''' <summary>
    ''' Only the OK and Exit buttons are re-centred after a resize. Their labels keep the positions
    ''' set at load.
    ''' </summary>
    Private Sub RefreshButtons(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Call WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnOK, btnExit})
    End Sub

    Private Sub OnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help file. F2 calls ToggleReportTypeAndCloseForms.
        If e.KeyCode = Keys.F1 Then
            Call WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Public so the language can be reapplied to this form from outside, as well as at load.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Call WorkspaceHelpers.ApplyFormLanguage(Me)
    End Sub

End Class
