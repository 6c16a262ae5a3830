''' <summary>
''' There is no OK or Cancel. Each value is saved when the mouse is released on its control
''' and whenever its value changes.
''' </summary>
Public Class frmGLJournal_query_exportFormat
    ''' <summary>
    ''' This undoes the registration in frmMDI.mFormList made at the end of Load.
    ''' </summary>
    Private Sub frmGLJournal_query_exportFormat_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmGLJournal_query_setExportFormat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' If a read fails, or a value falls outside the control's range, the catch keeps the
            ' designer value. A failure on the first line also skips the second.
            nudPageBreakHeight.Value = CType(AppData.VoucherDb.ReadRateSetting(), Decimal)
            nudRecordsInOnePage.Value = CType(AppData.VoucherDb.ReadMaxAttempts(), Decimal)
        Catch : End Try
        ' Attached only now, so the values set while the form is built and loaded are not saved.
        AddHandler nudRecordsInOnePage.ValueChanged, AddressOf nud_ValueChanged
        AddHandler nudPageBreakHeight.ValueChanged, AddressOf nud_ValueChanged

        Call Me.ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub
    Private Sub nudRecordsInOnePage_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles nudRecordsInOnePage.MouseUp
        Try
            ' Convert.ToInt32 rounds halves to even, so 2.5 is saved as 2. Save failures are
            ' ignored.
            AppData.VoucherDb.SaveMaxAttempts(Convert.ToInt32(nudRecordsInOnePage.Value))

        Catch : End Try
    End Sub
    Private Sub nudPageBreakHeight_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles nudPageBreakHeight.MouseUp
        Try
            AppData.VoucherDb.SaveRateSetting(Convert.ToDouble(nudPageBreakHeight.Value))
        Catch : End Try
    End Sub
    ''' <summary>
    ''' Any sender other than nudRecordsInOnePage is saved as the page-break height. Nothing is
    ''' passed as mouse data because the save handlers never read e.
    ''' </summary>
    Private Sub nud_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender Is nudRecordsInOnePage Then
            Call nudRecordsInOnePage_MouseUp(sender, Nothing)
        Else
            Call nudPageBreakHeight_MouseUp(sender, Nothing)
        End If
    End Sub

    Private Sub frmGLJournal_query_setExportFormat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Only F1 (help) and F2 (toggle report type) are acted on. Other keys pass through.
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' This is public so the language can be reapplied from outside. A failure leaves the current
    ''' captions unchanged.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch : End Try
    End Sub
End Class
