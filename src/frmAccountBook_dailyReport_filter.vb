Option Compare Text
Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging

''' <summary>
''' Filter of the daily report (panel 0301, and the report's own Filter button): the day,
''' currency, code level, code range, detail accounts only, and unposted vouchers.
''' </summary>
Public Class frmAccountBook_dailyReport_filter

    Private strDate As String = CStr(Configuration.DateRangeStore.StartDate)
    ''' <summary>
    ''' The currency defaults to the home currency that the general ledger filter exposes.
    ''' </summary>
    Private strCurrency As String = frmAccountBook_generalLedger_filter.HomeCurrency
    Private fOnlyShowEndCode As Boolean = False
    ''' <summary>
    ''' The code level starts at 1. Load writes it into the combo text, and btnFilter_Click reads it
    ''' back with CInt.
    ''' </summary>
    Private intCodeGrade As Integer = 1
    Private strStartCode As String = ""
    Private strEndCode As String = ""
    Private fIncludeUnpostedVoucher As Boolean = False

    ''' <summary>
    ''' The parameters follow the same order that btnFilter_Click uses for CalcShowResult, so a
    ''' report can reopen this filter with its current settings.
    ''' </summary>
    Public Sub New(ByVal strDate As String, ByVal strCurrency As String, ByVal fOnlyShowEndCode As Boolean, ByVal intCodeGrade As Integer, _
                   ByVal strStartCode As String, ByVal strEndCode As String, ByVal fIncludeUnpostedVoucher As Boolean)
        InitializeComponent()
        Me.strDate = strDate
        Me.strCurrency = strCurrency
        Me.fOnlyShowEndCode = fOnlyShowEndCode
        Me.intCodeGrade = intCodeGrade
        Me.strStartCode = strStartCode
        Me.strEndCode = strEndCode
        Me.fIncludeUnpostedVoucher = fIncludeUnpostedVoucher
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This undoes the registration made at the end of Load.
    ''' </summary>
    Private Sub frmAccountBook_dailyReport_filter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmAccountBook_dailyReport_filter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WorkspaceHelpers.RestoreFormLocation(Me)
        Application.DoEvents()
        ' A failed icon load skips the rest of this block, including the centering, while the
        ' inputs below are still filled.
        Try
            btnFilter.Image = Image.FromFile(Application.StartupPath & "\icon\btnFilter.ico")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\icon\btnCancel.ico")
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnFilter, btnCancel})
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelFilter, labelCancel})
        Catch
        End Try

        ' The list is filled before SelectedValue is set below, so that value can match an item.
        frmAccountBook_generalLedger_filter.FillCurrencyList(comboCurrency, frmAccountBook_generalLedger_filter.HomeCurrency)
        txtDate.Text = strDate
        comboCurrency.SelectedValue = strCurrency
        comboCodeGrade.Text = CStr(intCodeGrade)
        txtStartCode.Text = strStartCode
        txtEndCode.Text = strEndCode
        ' Both check boxes start from the fields, which are False unless the seven-argument
        ' constructor set them.
        checkOnlyShowEndCode.Checked = fOnlyShowEndCode
        checkIncludeUnpostedVoucher.Checked = fIncludeUnpostedVoucher

        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Try
            ' Only the date is validated. The currency, level and code range are taken as they
            ' stand, and an empty code range is passed on unchanged.
            If IsDate(txtDate.Text) = False Then
                MessageBox.Show(AuditLog.FormatRecordText(193, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtDate.Focus()
                Exit Sub
            End If
            strDate = txtDate.Text
            strCurrency = CStr(comboCurrency.SelectedValue)
            ' Text such as "3" gives 3. Empty or non-numeric text throws, and the Catch logs the
            ' error and keeps the filter open.
            intCodeGrade = CInt(comboCodeGrade.Text)
            strStartCode = txtStartCode.Text
            strEndCode = txtEndCode.Text
            fOnlyShowEndCode = checkOnlyShowEndCode.Checked
            fIncludeUnpostedVoucher = checkIncludeUnpostedVoucher.Checked

            ' An open daily report child is reused. Otherwise a new one is stored in the shared
            ' DailyReportForm, and the waiting indicator is shown only then.
            If Not ImeHelper.ActivateMdiChildByName("frmAccountBook_dailyReport") Then
                WorkspaceHelpers.ShowWaiting("")
                WorkspaceHelpers.DailyReportForm = New frmAccountBook_dailyReport
                WorkspaceHelpers.DailyReportForm.MdiParent = My.Forms.frmMDI
                WorkspaceHelpers.DailyReportForm.Show()
            End If
            ' The report recomputes with the seven values, and this form closes only if that call
            ' succeeds.
            WorkspaceHelpers.DailyReportForm.CalcShowResult(strDate, strCurrency, fOnlyShowEndCode, intCodeGrade, strStartCode, strEndCode, fIncludeUnpostedVoucher)
            WorkspaceHelpers.HideWaiting()
            Me.Close()
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnFilter_Click", MessageBoxIcon.Exclamation, False)
        End Try
        ' This runs after the Try, so the waiting indicator is also closed when an error was
        ' logged.
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnFindDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDate.Click
        ' The date dialog receives the text box itself and is disposed once the modal call
        ' returns.
        Dim frm As New frmSMInputDate(txtDate)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnFindStartCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindStartCode.Click
        ' Each code lookup starts from its own box's current text, and its result replaces that
        ' box's content.
        txtStartCode.Text = Tracking.DatabaseHelper.PromptForGlCode(txtStartCode.Text, Me)
    End Sub

    Private Sub btnFindEndCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindEndCode.Click
        txtEndCode.Text = Tracking.DatabaseHelper.PromptForGlCode(txtEndCode.Text, Me)
    End Sub

    Private Sub frmAccountBook_dailyReport_filter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 switches the report type, and this also closes forms.
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            ' Errors are swallowed, so a missing translation never stops the filter from opening.
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves focus onward from the text and combo inputs. The two check boxes are not
    ''' included.
    ''' </summary>
    Private Sub Input_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDate.KeyPress, comboCurrency.KeyPress, comboCodeGrade.KeyPress, txtStartCode.KeyPress, txtEndCode.KeyPress
        WorkspaceHelpers.EnterKeyToTab(e)
    End Sub

End Class
