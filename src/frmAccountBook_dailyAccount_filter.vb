Option Compare Text
Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging

''' <summary>
''' Filter of the daily account (panel 0203, and the book's own Filter button): period and the
''' cash or bank account.
''' </summary>
Public Class frmAccountBook_dailyAccount_filter

    ''' <summary>
    ''' These defaults come from the shared date range store and are replaced by the three-argument
    ''' constructor. btnFilter_Click overwrites them with the checked text box values before passing
    ''' them on.
    ''' </summary>
    Private strStartDate As String = CStr(Configuration.DateRangeStore.StartDate)
    Private strEndDate As String = CStr(Configuration.DateRangeStore.EndDate)
    ''' <summary>
    ''' An empty code forces the user to choose one, because btnFilter_Click refuses to filter while
    ''' txtCode is empty.
    ''' </summary>
    Private strCode As String = ""

    ''' <summary>
    ''' This constructor lets a report reopen its filter with the values it currently shows, and
    ''' Load copies them into the text boxes.
    ''' </summary>
    Public Sub New(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strCode As String)
        InitializeComponent()
        Me.strStartDate = strStartDate
        Me.strEndDate = strEndDate
        Me.strCode = strCode
    End Sub

    ''' <summary>
    ''' The parameterless constructor keeps the field defaults, which are the stored date range and
    ''' an empty code.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmAccountBook_dailyAccount_filter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This undoes the registration made at the end of Load.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmAccountBook_dailyAccount_filter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WorkspaceHelpers.RestoreFormLocation(Me)
        Application.DoEvents()
        ' If either icon file fails to load, the Catch skips the remaining lines, so the later
        ' image and the centering are not applied.
        Try
            btnFilter.Image = Image.FromFile(Application.StartupPath & "\icon\btnFilter.ico")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\icon\btnCancel.ico")
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnFilter, btnCancel})
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelFilter, labelCancel})
        Catch
        End Try
        ' The fields reach the controls only here, after InitializeComponent, so values given to
        ' the constructor appear in the inputs.
        txtStartDate.Text = strStartDate
        txtEndDate.Text = strEndDate
        txtCode.Text = strCode
        ChangeInterfaceLanguage()
        ' The form is registered only after its captions are set, and FormClosing removes it
        ' again.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Try
            ' Each check shows its message, focuses the input at fault and leaves before any field
            ' is changed, so a failed check keeps the filter open.
            If IsDate(txtStartDate.Text) = False Then
                MessageBox.Show(AuditLog.FormatRecordText(193, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtStartDate.Focus()
                Exit Sub
            End If
            If IsDate(txtEndDate.Text) = False Then
                MessageBox.Show(AuditLog.FormatRecordText(194, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtEndDate.Focus()
                Exit Sub
            End If
            ' The code is checked only for being non-empty. Focus goes to the lookup button rather
            ' than the text box.
            If txtCode.TextLength = 0 Then
                MessageBox.Show(AuditLog.FormatRecordText(208, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                btnFindCode.Focus()
                Exit Sub
            End If
            strStartDate = txtStartDate.Text
            strEndDate = txtEndDate.Text
            strCode = txtCode.Text

            ' An open daily account child is reused. Otherwise a new one is stored in the shared
            ' DailyAccountForm, so later filters reach the same window. The waiting indicator is
            ' shown only in that case.
            If Not ImeHelper.ActivateMdiChildByName("frmAccountBook_dailyAccount") Then
                WorkspaceHelpers.ShowWaiting("")
                WorkspaceHelpers.DailyAccountForm = New frmAccountBook_dailyAccount
                WorkspaceHelpers.DailyAccountForm.MdiParent = My.Forms.frmMDI
                WorkspaceHelpers.DailyAccountForm.Show()
            End If
            ' The filter closes only after the result is computed. If an error occurs, the Catch
            ' logs it and the filter stays open.
            WorkspaceHelpers.DailyAccountForm.CalcShowResult(strStartDate, strEndDate, strCode)
            WorkspaceHelpers.HideWaiting()
            Me.Close()
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnFilter_Click", MessageBoxIcon.Exclamation, False)
        End Try
        ' This runs after the Try, so the waiting indicator is also closed on the error path.
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnFindStartDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindStartDate.Click
        ' The date dialog receives the text box itself, not its text, and it is disposed after the
        ' modal call returns.
        Dim frm As New frmSMInputDate(txtStartDate)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnFindEndDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindEndDate.Click
        Dim frm As New frmSMInputDate(txtEndDate)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnFindCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindCode.Click
        ' The lookup receives the current code and this form, and its return value replaces the
        ' text box content.
        txtCode.Text = Tracking.DatabaseHelper.PromptForGlCode(txtCode.Text, Me)
    End Sub

    Private Sub frmAccountBook_dailyAccount_filter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        ' Language errors are swallowed, so the form still opens with its designer captions.
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Pressing Enter in any of the three text boxes moves to the next input.
    ''' </summary>
    Private Sub Input_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStartDate.KeyPress, txtEndDate.KeyPress, txtCode.KeyPress
        WorkspaceHelpers.EnterKeyToTab(e)
    End Sub

End Class
