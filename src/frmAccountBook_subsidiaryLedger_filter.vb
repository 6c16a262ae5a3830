Option Compare Text
Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging

''' <summary>
''' Filter of the subsidiary ledger (panel 0202, and the ledger's own Filter button): period,
''' currency, code range and the five options of frmAccountBook_subsidiaryLedger.CalcShowResult.
''' </summary>
Public Class frmAccountBook_subsidiaryLedger_filter

    ''' <summary>
    ''' These fields hold the filter state: they start from the configured date range, the home
    ''' currency, an empty code range and all options off. The full constructor overwrites them,
    ''' Load copies them into the controls, and btnFilter_Click reads them back from the controls.
    ''' </summary>
    Private strStartDate As String = CStr(Configuration.DateRangeStore.StartDate)
    Private strEndDate As String = CStr(Configuration.DateRangeStore.EndDate)
    Private strCurrency As String = frmAccountBook_generalLedger_filter.HomeCurrency
    Private strStartCode As String = ""
    Private strEndCode As String = ""
    Private fOnlySubsidiaryAccount As Boolean = False
    Private fIncludeUnpostData As Boolean = False
    Private fNoDataNotShow As Boolean = False
    Private fNoMonthSum As Boolean = False
    Private fNoYearSum As Boolean = False

    ''' <summary>
    ''' Lets a caller reopen the filter with the settings it last used. The values only go into
    ''' fields here; Load later puts them into the controls.
    ''' </summary>
    Public Sub New(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strCurrency As String, ByVal strStartCode As String, ByVal strEndCode As String, _
                   ByVal fOnlySubsidiaryAccount As Boolean, ByVal fIncludeUnpostData As Boolean, ByVal fNoDataNotShow As Boolean, ByVal fNoMonthSum As Boolean, ByVal fNoYearSum As Boolean)
        InitializeComponent()
        Me.strStartDate = strStartDate
        Me.strEndDate = strEndDate
        Me.strCurrency = strCurrency
        Me.strStartCode = strStartCode
        Me.strEndCode = strEndCode
        Me.fOnlySubsidiaryAccount = fOnlySubsidiaryAccount
        Me.fIncludeUnpostData = fIncludeUnpostData
        Me.fNoDataNotShow = fNoDataNotShow
        Me.fNoMonthSum = fNoMonthSum
        Me.fNoYearSum = fNoYearSum
    End Sub

    ''' <summary>
    ''' Keeps the field defaults: the configured date range, the home currency, empty codes and
    ''' every option unchecked.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmAccountBook_subsidiaryLedger_filter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pairs with the Add at the end of Load, so the MDI form list holds this form only while
        ' it is open.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmAccountBook_subsidiaryLedger_filter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WorkspaceHelpers.RestoreFormLocation(Me)
        ' Pumps pending messages so the restored location is applied and painted before the icons
        ' load.
        Application.DoEvents()
        ' A missing or unreadable icon file is ignored. Because the centering calls sit in the
        ' same Try, an icon failure also skips the centering.
        Try
            btnFilter.Image = Image.FromFile(Application.StartupPath & "\icon\btnFilter.ico")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\icon\btnCancel.ico")
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnFilter, btnCancel})
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelFilter, labelCancel})
        Catch
        End Try

        ' The currency list is filled before SelectedValue is set, because setting a value on an
        ' empty list cannot select an item.
        frmAccountBook_generalLedger_filter.FillCurrencyList(comboCurrency, frmAccountBook_generalLedger_filter.HomeCurrency)
        txtStartDate.Text = strStartDate
        txtEndDate.Text = strEndDate
        comboCurrency.SelectedValue = strCurrency
        txtStartCode.Text = strStartCode
        txtEndCode.Text = strEndCode
        checkOnlySubsidiaryAccount.Checked = fOnlySubsidiaryAccount
        checkIncludeUnpostData.Checked = fIncludeUnpostData
        checkNoDataNotShow.Checked = fNoDataNotShow
        checkNoMonthSum.Checked = fNoMonthSum
        checkNoYearSum.Checked = fNoYearSum

        ' Language texts are applied after the values are loaded, and the form is added to
        ' mFormList only once Load has finished.
        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Try
            ' Only the two date boxes are checked. The codes may stay empty, and each refusal puts
            ' the focus back on the box at fault.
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
            ' The fields change only after both dates pass, so a refused filter keeps the previous
            ' state for the next opening.
            strStartDate = txtStartDate.Text
            strEndDate = txtEndDate.Text
            strCurrency = CStr(comboCurrency.SelectedValue)
            strStartCode = txtStartCode.Text
            strEndCode = txtEndCode.Text
            fOnlySubsidiaryAccount = checkOnlySubsidiaryAccount.Checked
            fIncludeUnpostData = checkIncludeUnpostData.Checked
            fNoDataNotShow = checkNoDataNotShow.Checked
            fNoMonthSum = checkNoMonthSum.Checked
            fNoYearSum = checkNoYearSum.Checked

            ' When ActivateMdiChildByName returns False, a new ledger is created and stored in
            ' WorkspaceHelpers.SubsidiaryLedgerForm. Otherwise the ledger already held in that
            ' field is recalculated, so the field must point to the open ledger.
            If Not ImeHelper.ActivateMdiChildByName("frmAccountBook_subsidiaryLedger") Then
                ' The waiting indicator is shown only on the new-form path. HideWaiting runs here
                ' on success and again after the Try, so it is also hidden after an error.
                WorkspaceHelpers.ShowWaiting("")
                WorkspaceHelpers.SubsidiaryLedgerForm = New frmAccountBook_subsidiaryLedger
                WorkspaceHelpers.SubsidiaryLedgerForm.MdiParent = My.Forms.frmMDI
                WorkspaceHelpers.SubsidiaryLedgerForm.Show()
            End If
            WorkspaceHelpers.SubsidiaryLedgerForm.CalcShowResult(strStartDate, strEndDate, strCurrency, strStartCode, strEndCode, fOnlySubsidiaryAccount, fIncludeUnpostData, fNoDataNotShow, fNoMonthSum, fNoYearSum)
            WorkspaceHelpers.HideWaiting()
            ' The filter closes only when the recalculation succeeds. On an exception it stays
            ' open with the user's entries, and the error goes to the audit log.
            Me.Close()
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnFilter_Click", MessageBoxIcon.Exclamation, False)
        End Try
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnFindStartDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindStartDate.Click
        ' frmSMInputDate receives the text box itself and writes the picked date into it. The
        ' dialog is modal and is disposed once it closes.
        Dim frm As New frmSMInputDate(txtStartDate)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnFindEndDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindEndDate.Click
        Dim frm As New frmSMInputDate(txtEndDate)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnFindStartCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindStartCode.Click
        ' The current code is passed to the prompt, and whatever the prompt returns replaces the
        ' box text.
        txtStartCode.Text = Tracking.DatabaseHelper.PromptForGlCode(txtStartCode.Text, Me)
    End Sub

    Private Sub btnFindEndCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindEndCode.Click
        txtEndCode.Text = Tracking.DatabaseHelper.PromptForGlCode(txtEndCode.Text, Me)
    End Sub

    ''' <summary>
    ''' F1 opens the help file and F2 calls ToggleReportTypeAndCloseForms.
    ''' </summary>
    Private Sub frmAccountBook_subsidiaryLedger_filter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        ' Errors while translating are swallowed, so the form still opens with its default texts.
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

    Private Sub Input_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStartDate.KeyPress, txtEndDate.KeyPress, comboCurrency.KeyPress, txtStartCode.KeyPress, txtEndCode.KeyPress
        ' Enter acts as Tab in every input, so the user can move through the filter from the
        ' keyboard.
        WorkspaceHelpers.EnterKeyToTab(e)
    End Sub

End Class
