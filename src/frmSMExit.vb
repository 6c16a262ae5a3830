' Offers a last backup of the open database file before the application exits. On load it fills in
' the last used backup folder from _UserSetting and proposes a file name made from the database
' name plus a timestamp. The backup button checks the inputs, copies the database file, swaps the
' input controls for a completion notice and writes the chosen folder back to _UserSetting. Exit
' raises a flag and saves settings and layout before closing, while Cancel only closes. The form
' adds itself to the MDI form list on load and removes itself on closing.
Option Compare Text
Option Strict Off
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports Helpers
Imports AppConfig
Imports Logging
Imports FileTextHelpers
Imports Text2
Imports Status

Public Class frmSMExit

    Private Sub frmSMExit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pairs with the Add at the end of loading, so the MDI list holds the form only while it
        ' is open.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmSMExit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A missing image file throws here and is swallowed. Because centering sits in the same
        ' Try, a failed image load also skips the button and label centering.
        Try
            pbWindow.Image = Bitmap.FromFile(Application.StartupPath & "\Images\Buttons\backupRound.bmp")
            btnCancel.Image = Bitmap.FromFile(Application.StartupPath & "\Images\Buttons\cancelRound.bmp")
            btnExit.Image = Bitmap.FromFile(Application.StartupPath & "\Images\Buttons\exitRound.bmp")
            btnFindFolder.Image = Bitmap.FromFile(Application.StartupPath & "\Images\Buttons\findFolder.bmp")
            labelHowToUseBackupFile.Image = Bitmap.FromFile(Application.StartupPath & "\Images\Arrows\leftArrow.bmp")
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnExit, btnCancel})
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelExit, labelCancel})
        Catch
        End Try

        ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()
        My.Forms.frmMDI.mFormList.Add(Me)

        Try
            ' Resets to the input layout. btnBackup_Click hides these controls and shows the
            ' finish label after a successful copy.
            labelFinishBackup.Visible = False
            btnFindFolder.Visible = True
            labelBackupPath.Visible = True
            labelBackupFileName.Visible = True
            txtBackupFileName.Visible = True
            txtBackupPath.Visible = True
            btnBackup.Visible = True
        Catch
        End Try

        'ดงชือทีอยู่ไฟล์ BACKUP มาจากไฟล์ใน SETTING USER
        Try
            Dim sql As String = "SELECT BackupPath FROM _UserSetting"
            Dim adt As New OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
            Dim dt As New DataTable
            adt.Fill(dt)
            ' An empty table makes Rows(0) throw, and a null BackupPath can fail the conversion to
            ' text. Either case falls through to the desktop folder.
            txtBackupPath.Text = dt.Rows.Item(0)("BackupPath")
        Catch
            txtBackupPath.Text = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        End Try

        Try
            Dim iPos As New Short
            Dim BackupFileName As String = ""
            ' The name is built in steps. If the extracted name is "Shop(2).mdb", dropping four
            ' characters gives "Shop(2)", "(" is found at 5, Left keeps "Shop", and at 9:05 the
            ' name ends " ...0905" after the yyyyMMdd date. A short name makes Left throw, leaving
            ' the box empty.
            BackupFileName = FileHelper.ExtractBetweenLastMarkers(DatabaseModule.DBName)
            BackupFileName = TextHelper.Left(BackupFileName, BackupFileName.Length - 4)
            iPos = InStr(BackupFileName, "(", CompareMethod.Text)
            ' InStr returns 0 when there is no "(". The test for more than 1 also keeps a name
            ' that starts with "(" from being cut to nothing.
            If iPos > 1 Then
                BackupFileName = TextHelper.Left(BackupFileName, iPos - 1)
            End If
            BackupFileName = BackupFileName & " " & Today.Year.ToString & Today.Month.ToString("00") & Today.Day.ToString("00") & " " & Now.Hour.ToString("00") & Now.Minute.ToString("00")
            txtBackupFileName.Text = BackupFileName
        Catch
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        DatabaseModule.xmSysExit = True
        WorkspaceHelpers.SaveSettingsData()
        WorkspaceHelpers.SaveControlLayout()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnFindFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindFolder.Click
        Dim myFolderBrowser As New FolderBrowserDialog
        myFolderBrowser.Description = (AuditLog.FormatRecordText(432, "", "")) ' เลือกแฟ้่มข้อมูล 
        myFolderBrowser.RootFolder = Environment.SpecialFolder.Desktop
        ' Falls back to the Documents folder when the box is empty or names a folder that no
        ' longer exists.
        If txtBackupPath.Text.Length > 0 Then
            If FileHelper.DirectoryExists(txtBackupPath.Text) Then
                myFolderBrowser.SelectedPath = txtBackupPath.Text
            Else
                myFolderBrowser.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            End If
        Else
            myFolderBrowser.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        End If

        If myFolderBrowser.ShowDialog() = DialogResult.OK Then
            txtBackupPath.Text = myFolderBrowser.SelectedPath
        End If
    End Sub

    Private Sub btnBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        If FileHelper.DirectoryExists(txtBackupPath.Text) = False Then
            MessageBox.Show(AuditLog.FormatRecordText(337, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning) '  ไม่พบโฟลเดอร์นี้!โปรดสร้างไดเร็กทอรีชื่อนี้ก่อน
            txtBackupPath.Focus()
            Return
        End If

        ' Option Compare Text makes this equality case-insensitive, so a folder differing only in
        ' letter case still counts as the database's own folder.
        If FileHelper.GetTextBeforeLastSeparator(DatabaseModule.DBName) = txtBackupPath.Text Then
            MessageBox.Show(AuditLog.FormatRecordText(416, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning) '  โฟลเดอร์ ซ้ำกับ Folder เดิม , โปรดเปลี่ยน Folder ใหม่
            txtBackupPath.Focus()
            Return
        End If

        If txtBackupFileName.Text.Length = 0 Then
            MessageBox.Show(AuditLog.FormatRecordText(604, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning) '  กรุณาใส่ชื่อไฟล์ที่ต้องการจะ BACKUP ( สำรอง ) ก่อน !
            txtBackupFileName.Focus()
            Return
        End If

        Dim strFullFileName As String = txtBackupPath.Text & "\" & txtBackupFileName.Text
        ' Under Option Compare Text, ".MDB" also matches, so no second extension is added.
        If TextHelper.Right(strFullFileName, 4) <> ".mdb" Then
            strFullFileName = strFullFileName & ".mdb"
        End If

        ' An existing file stops the backup rather than being replaced. The user must change the
        ' name.
        If FileHelper.FileExists(strFullFileName) Then 'File Already Exist
            MessageBox.Show(AuditLog.FormatRecordText(605, strFullFileName, ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning) ' ไฟล์ %1% มีอยู่ใน Folder นี้แล้ว  ,  คุณต้องการบกทับไฟล์หรือไม่?
            txtBackupFileName.Focus()
            Return
        End If

        Try
            ' On success the inputs are hidden, so a second backup cannot be started from this
            ' form without reopening it.
            My.Computer.FileSystem.CopyFile(DatabaseModule.DBName, strFullFileName)
            labelFinishBackup.Visible = True
            labelHowToUseBackupFile.Visible = True
            btnFindFolder.Visible = False
            labelBackupPath.Visible = False
            labelBackupFileName.Visible = False
            txtBackupFileName.Visible = False
            txtBackupPath.Visible = False
            btnBackup.Visible = False
            btnExit.Focus()
        Catch
            ' A failed copy is only logged. The folder is still saved and usage still logged
            ' below.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Error, False)
        End Try

        'บันทึกชือแหล่งเก็บข้อมูลสำรอง
        Try
            ' OleDbCommandBuilder derives the UPDATE from this SELECT and needs a key column in
            ' _UserSetting. Only the first row is changed, and any failure is ignored.
            Dim sql As String = "SELECT * FROM _UserSetting"
            Dim adt As New OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
            Dim cmdBuilder As New OleDbCommandBuilder(adt)
            Dim dt As New DataTable
            adt.Fill(dt)
            dt.Rows(0)("BackupPath") = txtBackupPath.Text
            adt.Update(dt)
        Catch
        End Try

        ' Runs whether or not the copy succeeded, since the copy's own failure is caught above.
        Call UsageTelemetry.LogUsage(AuditLog.FormatRecordText(431, "", "")) 'BACKUP 
    End Sub

    Private Sub labelHowToUseBackupFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelHowToUseBackupFile.Click
        MessageBox.Show(AuditLog.FormatRecordText(240, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information) 'การใช้โปรแกรม จากไฟล์ BACKUP
    End Sub

    Private Sub frmSMExit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 and F2 give the same shortcuts on this form as the shared workspace helpers define.
        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

#Region "'Sub ChangeInterfaceLanguage'ส่วนของการเปลี่ยนภาษาที่หน้าฟอร์ม"
    Public Sub ChangeInterfaceLanguage()
        ' Runs during load before the form registers itself, so translated texts are in place when
        ' it first shows.
        WorkspaceHelpers.ApplyFormLanguage(Me)
    End Sub
#End Region

End Class
