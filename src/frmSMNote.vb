Option Compare Text

''' <summary>
''' Notepad window. The note is kept in the data file with the other settings: the TblSetupOption
''' row of type 'general' and index 'note', text in its option column. It is read when the window
''' opens and written by Save and again when the window closes.
''' </summary>
Public Class frmSMNote

    Private Const NoteQuery As String = "Select * from TblSetupOption where type='general' and index='note'"

    Private Sub frmSMNote_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveNote()
        If Me.WindowState = FormWindowState.Normal Then Helpers.WorkspaceHelpers.SaveFormLocation(Me)
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmSMNote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        Try
            btnSave.Image = Image.FromFile(Application.StartupPath & "\image\save.ico")
        Catch
        End Try
        LoadNote()
        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    ''' <summary>
    ''' With no note row the box stays empty.
    ''' </summary>
    Private Sub LoadNote()
        Try
            Dim apa As New OleDb.OleDbDataAdapter(NoteQuery, AppConfig.DatabaseModule.OpenUseConn())
            Dim dt As New DataTable
            apa.Fill(dt)
            If dt.Rows.Count >= 1 Then txtNote.Text = DataConversion.ImeHelper.ToStringOrEmpty(dt.Rows(0)("option"))
            ' The caret goes after the text, so typing adds to the note instead of replacing it.
            txtNote.Select(txtNote.TextLength, 0)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Only the first note row is updated; with no row nothing is written, as with the other
    ''' general settings.
    ''' </summary>
    Private Sub SaveNote()
        Try
            Dim apa As New OleDb.OleDbDataAdapter(NoteQuery, AppConfig.DatabaseModule.OpenUseConn())
            Dim cb As New OleDb.OleDbCommandBuilder(apa)
            Dim dt As New DataTable
            apa.Fill(dt)
            If dt.Rows.Count >= 1 Then
                dt.Rows(0)("option") = txtNote.Text
                apa.Update(dt)
            End If
        Catch
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveNote()
    End Sub

    Private Sub frmSMNote_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub
End Class
