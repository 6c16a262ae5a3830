Option Compare Text
Imports System.Data.OleDb
Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging

''' <summary>
''' Filter of the general ledger (panel 0201, and the ledger's own Filter button): period,
''' currency, code level, code range, and whether accounts without data are left out.
''' </summary>
Public Class frmAccountBook_generalLedger_filter

    ''' <summary>
    ''' The key of the home-currency entry of the currency lists, as in frmAccountBook_trialBalance_filter.
    ''' </summary>
    Friend Const HomeCurrency As String = "VNA"

    ''' <summary>
    ''' These defaults apply only when the parameterless constructor is used. Load copies them into
    ''' the controls, and btnFilter_Click writes the edited values back before handing them to the
    ''' ledger.
    ''' </summary>
    Private strStartDate As String = CStr(Configuration.DateRangeStore.StartDate)
    Private strEndDate As String = CStr(Configuration.DateRangeStore.EndDate)
    Private strCurrency As String = HomeCurrency
    Private intCodeGrade As Integer = 1
    Private strStartCode As String = ""
    Private strEndCode As String = ""
    Private fDontShowIfNoData As Boolean = False

    ''' <summary>
    ''' Seeds every field with the given values, so Load shows them in place of the DateRangeStore
    ''' and home-currency defaults.
    ''' </summary>
    Public Sub New(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strCurrency As String, ByVal intCodeGrade As Integer, _
                   ByVal strStartCode As String, ByVal strEndCode As String, ByVal fDontShowIfNoData As Boolean)
        InitializeComponent()
        Me.strStartDate = strStartDate
        Me.strEndDate = strEndDate
        Me.strCurrency = strCurrency
        Me.intCodeGrade = intCodeGrade
        Me.strStartCode = strStartCode
        Me.strEndCode = strEndCode
        Me.fDontShowIfNoData = fDontShowIfNoData
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills a currency list from SM_Currency (the currencies of frmSMCurrency), with the home
    ''' currency first under the key homeKey (none when homeKey is Nothing); the value of the list is
    ''' the currency code.
    ''' </summary>
    Friend Shared Sub FillCurrencyList(ByVal combo As ComboBox, ByVal homeKey As String)
        ' Any failure here, such as a query or binding error, is swallowed, and the combo is left
        ' as it was.
        Try
            Dim adapter As New OleDbDataAdapter("SELECT CurrencyID, CurrencyName FROM SM_Currency ORDER BY CurrencyID", DatabaseModule.OpenUseConn())
            Dim table As New DataTable
            adapter.Fill(table)
            ' The display column is added after Fill, so each database row shows "code - name".
            ' For example, USD with the name US Dollar appears as "USD - US Dollar".
            table.Columns.Add("DisplayName", GetType(String))
            For Each row As DataRow In table.Rows
                row("DisplayName") = row("CurrencyID") & " - " & ImeHelper.ToStringOrEmpty(row("CurrencyName"))
            Next
            ' The home row is inserted at index 0 once the display column exists, so it sits above
            ' all database currencies. Its CurrencyName stays DBNull, and its text comes from
            ' record 180.
            If homeKey IsNot Nothing Then
                Dim home As DataRow = table.NewRow
                home("CurrencyID") = homeKey
                home("DisplayName") = AuditLog.FormatRecordText(180, "", "")
                table.Rows.InsertAt(home, 0)
            End If
            combo.DataSource = table
            combo.DisplayMember = "DisplayName"
            combo.ValueMember = "CurrencyID"
        Catch
        End Try
    End Sub

    Private Sub frmAccountBook_generalLedger_filter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Removing the form here pairs with the Add at the end of Load, so the MDI form list holds
        ' the filter only while it is open.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmAccountBook_generalLedger_filter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WorkspaceHelpers.RestoreFormLocation(Me)
        Application.DoEvents()
        ' If either icon file is missing, Image.FromFile throws and the centering calls after it
        ' are skipped too. The form still loads.
        Try
            btnFilter.Image = Image.FromFile(Application.StartupPath & "\icon\btnFilter.ico")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\icon\btnCancel.ico")
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnFilter, btnCancel})
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelFilter, labelCancel})
        Catch
        End Try

        ' The list must be bound before SelectedValue is set below, or the stored currency code
        ' has no item to match.
        FillCurrencyList(comboCurrency, HomeCurrency)
        txtStartDate.Text = strStartDate
        txtEndDate.Text = strEndDate
        comboCurrency.SelectedValue = strCurrency
        comboCodeGrade.Text = CStr(intCodeGrade)
        txtStartCode.Text = strStartCode
        txtEndCode.Text = strEndCode
        checkDontShowIfNoData.Checked = fDontShowIfNoData

        ChangeInterfaceLanguage()
        ' The form is registered only after its controls are filled and the language is applied.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Try
            ' Each date failure shows its own message, focuses the bad box and leaves the fields
            ' unchanged.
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
            strStartDate = txtStartDate.Text
            strEndDate = txtEndDate.Text
            strCurrency = CStr(comboCurrency.SelectedValue)
            ' CInt throws on non-numeric grade text. The Catch then logs it and the filter stays
            ' open.
            intCodeGrade = CInt(comboCodeGrade.Text)
            strStartCode = txtStartCode.Text
            strEndCode = txtEndCode.Text
            fDontShowIfNoData = checkDontShowIfNoData.Checked

            ' An existing ledger window is activated and reused. Only when none is found is a new
            ' one created, with the waiting indicator, and stored in
            ' WorkspaceHelpers.GeneralLedgerForm.
            If Not ImeHelper.ActivateMdiChildByName("frmAccountBook_generalLedger") Then
                WorkspaceHelpers.ShowWaiting("")
                WorkspaceHelpers.GeneralLedgerForm = New frmAccountBook_generalLedger
                WorkspaceHelpers.GeneralLedgerForm.MdiParent = My.Forms.frmMDI
                WorkspaceHelpers.GeneralLedgerForm.Show()
            End If
            ' The reused case relies on GeneralLedgerForm still referring to the window that was
            ' activated.
            WorkspaceHelpers.GeneralLedgerForm.CalcShowResult(strStartDate, strEndDate, strCurrency, intCodeGrade, strStartCode, strEndCode, fDontShowIfNoData)
            WorkspaceHelpers.HideWaiting()
            ' The filter closes only after the ledger has been recalculated. On an error it stays
            ' open with the user's input.
            Me.Close()
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnFilter_Click", MessageBoxIcon.Exclamation, False)
        End Try
        ' Runs on both paths, so the waiting indicator is hidden even when the Try block failed
        ' before reaching its own HideWaiting.
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnFindStartDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindStartDate.Click
        ' The picker gets the text box itself and is shown modally. A form shown with ShowDialog
        ' is not disposed on close, hence the explicit Dispose.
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
        ' The current code is passed in and the prompt's result replaces it.
        txtStartCode.Text = Tracking.DatabaseHelper.PromptForGlCode(txtStartCode.Text, Me)
    End Sub

    Private Sub btnFindEndCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindEndCode.Click
        txtEndCode.Text = Tracking.DatabaseHelper.PromptForGlCode(txtEndCode.Text, Me)
    End Sub

    Private Sub frmAccountBook_generalLedger_filter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens help and F2 calls ToggleReportTypeAndCloseForms. Other keys are ignored.
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

    Private Sub Input_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStartDate.KeyPress, txtEndDate.KeyPress, comboCurrency.KeyPress, comboCodeGrade.KeyPress, txtStartCode.KeyPress, txtEndCode.KeyPress
        ' Enter in any of the six inputs is handled by EnterKeyToTab.
        WorkspaceHelpers.EnterKeyToTab(e)
    End Sub

End Class
