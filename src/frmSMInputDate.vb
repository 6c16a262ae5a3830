Option Compare Text

''' <summary>
''' Date picker. Handed a date box, it opens at the box's date (today when the box holds none) and
''' writes the chosen date back as yyyy-MM-dd, the form the callers' IsDate/CDate checks read and
''' the voucher entry itself writes. Opened from the panel without a box (07-03, daily record
''' date), it sets the working date: DateRangeStore.EndDate, the date a new voucher takes unless
''' the range starts today. It is kept for the session; the next start loads the range again.
''' </summary>
Public Class frmSMInputDate

    Private mTarget As Control

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal target As Control)
        InitializeComponent()
        mTarget = target
    End Sub

    Private Sub frmSMInputDate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Helpers.WorkspaceHelpers.SaveFormLocation(Me)
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmSMInputDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        ' Missing image files leave the buttons without icons.
        Try
            btnOK.Image = Image.FromFile(Application.StartupPath & "\images\icon_ok.gif")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\images\icon_cancel.gif")
        Catch
        End Try
        ' A date outside the picker's range (no period loaded) leaves today in it.
        Try
            If mTarget Is Nothing Then
                dtpDate.Value = Configuration.DateRangeStore.EndDate
            ElseIf IsDate(mTarget.Text) Then
                dtpDate.Value = CDate(mTarget.Text)
            End If
        Catch
        End Try
        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click
        If mTarget Is Nothing Then
            Configuration.DateRangeStore.EndDate = dtpDate.Value.Date
        Else
            mTarget.Text = dtpDate.Value.ToString("yyyy-MM-dd")
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel leaves the date box, or the working date, as it was.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSMInputDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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
