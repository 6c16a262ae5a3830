Option Compare Text
Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging

''' <summary>
''' Filter of the account balance table (panel 0303, and the table's own Filter button): period,
''' currency, code level, unposted vouchers, and totals for the whole period or by month.
''' </summary>
Public Class frmAccountBook_codeBalance_filter

    ''' <summary>
    ''' The key frmAccountBook_codeBalance.Calc_GroupByTotal takes for all currencies.
    ''' </summary>
    Private Const AllCurrencies As String = "ALL"

    ''' <summary>
    ''' Until the six-argument constructor overwrites them, the fields hold defaults: the start and
    ''' end dates from the shared date range store (as text), all currencies, code level 1, posted
    ''' vouchers only, and totals for the whole period.
    ''' </summary>
    Private strStartDate As String = CStr(Configuration.DateRangeStore.StartDate)
    Private strEndDate As String = CStr(Configuration.DateRangeStore.EndDate)
    Private strCurrency As String = AllCurrencies
    Private intCodeGrade As Integer = 1
    Private fIncludeUnpostData As Boolean = False
    Private fGroupByTotal As Boolean = True

    ''' <summary>
    ''' The caller passes its current settings so the dialog reopens with them; they are kept in the
    ''' fields and copied to the controls in Load.
    ''' </summary>
    Public Sub New(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strCurrency As String, ByVal intCodeGrade As Integer, ByVal fIncludeUnpostData As Boolean, ByVal fGroupByTotal As Boolean)
        InitializeComponent()
        Me.strStartDate = strStartDate
        Me.strEndDate = strEndDate
        Me.strCurrency = strCurrency
        Me.intCodeGrade = intCodeGrade
        Me.fIncludeUnpostData = fIncludeUnpostData
        Me.fGroupByTotal = fGroupByTotal
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This undoes the Add at the end of Load, so the form is in the MDI form list only while it is
    ''' open.
    ''' </summary>
    Private Sub frmAccountBook_codeBalance_filter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    ''' <summary>
    ''' A missing icon file is caught by the empty Catch below, so the buttons simply have no images
    ''' and loading carries on.
    ''' </summary>
    Private Sub frmAccountBook_codeBalance_filter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WorkspaceHelpers.RestoreFormLocation(Me)
        Application.DoEvents()
        Try
            btnFilter.Image = Image.FromFile(Application.StartupPath & "\icon\btnFilter.ico")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\icon\btnCancel.ico")
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnFilter, btnCancel})
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelFilter, labelCancel})
        Catch
        End Try

        ' The currency list is filled before SelectedValue is set below, so the stored currency
        ' can be matched against the list's values.
        frmAccountBook_generalLedger_filter.FillCurrencyList(comboCurrency, AllCurrencies)
        txtStartDate.Text = strStartDate
        txtEndDate.Text = strEndDate
        comboCurrency.SelectedValue = strCurrency
        comboCodeGrade.Text = CStr(intCodeGrade)
        checkIncludeUnpostData.Checked = fIncludeUnpostData
        checkGroupByTotal.Checked = fGroupByTotal

        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Try
            ' Both dates are checked before anything is stored, so a bad entry shows a message,
            ' moves focus to that box and leaves the fields with their previous values.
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
            ' A code level that is not a number makes CInt throw; the Catch logs it and the dialog
            ' stays open.
            strStartDate = txtStartDate.Text
            strEndDate = txtEndDate.Text
            strCurrency = CStr(comboCurrency.SelectedValue)
            intCodeGrade = CInt(comboCodeGrade.Text)
            fIncludeUnpostData = checkIncludeUnpostData.Checked
            fGroupByTotal = checkGroupByTotal.Checked

            ' An open balance table is brought forward and reused; otherwise a new one is created
            ' and shown under the waiting indicator. The CalcShowResult call relies on
            ' WorkspaceHelpers.CodeBalanceForm referring to the open form in both cases.
            If Not ImeHelper.ActivateMdiChildByName("frmAccountBook_codeBalance") Then
                WorkspaceHelpers.ShowWaiting("")
                WorkspaceHelpers.CodeBalanceForm = New frmAccountBook_codeBalance
                WorkspaceHelpers.CodeBalanceForm.MdiParent = My.Forms.frmMDI
                WorkspaceHelpers.CodeBalanceForm.Show()
            End If
            WorkspaceHelpers.CodeBalanceForm.CalcShowResult(strStartDate, strEndDate, strCurrency, intCodeGrade, fIncludeUnpostData, fGroupByTotal)
            WorkspaceHelpers.HideWaiting()
            ' The dialog closes only when the calculation succeeds; after an exception it stays
            ' open with the user's entries.
            Me.Close()
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnFilter_Click", MessageBoxIcon.Exclamation, False)
        End Try
        ' HideWaiting also runs here, so the indicator is hidden even when the Catch was taken.
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnFindStartDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindStartDate.Click
        ' The picker is given the text box itself and writes the chosen date into it; a form shown
        ' with ShowDialog is not disposed on closing, hence the Dispose.
        Dim frm As New frmSMInputDate(txtStartDate)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnFindEndDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindEndDate.Click
        Dim frm As New frmSMInputDate(txtEndDate)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub frmAccountBook_codeBalance_filter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens help and F2 calls ToggleReportTypeAndCloseForms; other keys are ignored.
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        ' Errors from ApplyFormLanguage are swallowed, leaving the captions as they were.
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves to the next control in the four text and combo inputs; the check boxes are not
    ''' wired here.
    ''' </summary>
    Private Sub Input_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStartDate.KeyPress, txtEndDate.KeyPress, comboCurrency.KeyPress, comboCodeGrade.KeyPress
        WorkspaceHelpers.EnterKeyToTab(e)
    End Sub

End Class
