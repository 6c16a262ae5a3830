' Collects a date range, a start and end code, and an include-unposted flag for a quantity
' subsidiary ledger, then hands them to the ledger window. Field values come from the shared date
' range store or from the parameterized constructor. Load fills both date combos from the
' opened-years table and pushes the fields into the controls. The filter button reads the controls
' back, gets or creates the ledger MDI child, runs its calculation and closes this form. Each code
' box is paired with a description box, and the two swap visibility on focus.
Imports Accounting
Imports AppConfig
Imports Configuration
Imports DataConversion
Imports Helpers
Imports Logging

Public Class frmAccountBook_qtySubsidiaryLedger_filter

    ''' <summary>
    ''' Formatted as dd.MM.yyyy so the default matches the strings the date query returns; a
    ''' different format would leave Load's SelectedValue assignment matching no combo item.
    ''' </summary>
    Private strStartDate As String = DateRangeStore.StartDate.ToString("dd.MM.yyyy")
    Private strEndDate As String = DateRangeStore.EndDate.ToString("dd.MM.yyyy")
    Private strStartCode As String = ""
    Private strEndCode As String = ""
    Private bIncludeUnpostData As Boolean = False
    ' Date_Format pattern for the list of opened years, in the dd.MM.yyyy order used above.
    Private Const iniDBDateFormatSQL As String = "%d.%m.%Y"

    ''' <summary>
    ''' These values replace the field defaults and must be set before Load, which copies the fields
    ''' into the controls.
    ''' </summary>
    Public Sub New(ByVal strStartDate As String, _
                   ByVal strEndDate As String, _
                   ByVal strStartCode As String, _
                   ByVal strEndCode As String, _
                   ByVal fIncludeUnpostData As Boolean)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после InitializeComponent().
        Me.strStartDate = strStartDate
        Me.strEndDate = strEndDate
        Me.strStartCode = strStartCode
        Me.strEndCode = strEndCode
        Me.bIncludeUnpostData = fIncludeUnpostData
    End Sub

    Public Sub New()
        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после InitializeComponent().
    End Sub

    ''' <summary>
    ''' Paired with the Add at the end of Load, so the MDI form list only holds open filter forms.
    ''' </summary>
    Private Sub frmAccountBook_qtySubsidiaryLedger_filter_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmAccountBook_qtySubsidiaryLedger_filter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WorkspaceHelpers.RestoreFormLocation(Me)
        ' Processes pending window messages so the restored position takes effect before the image
        ' loading and database query.
        System.Windows.Forms.Application.DoEvents()
        'Button images
        Try
            ' Any image that fails to load is skipped by the empty Catch, and the centering calls
            ' after the failing line are skipped as well.
            btnFilter.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & Constants.ImagePath & "GoIcon.bmp")
            btnCancel.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & Constants.ImagePath & "DeleteIcon.bmp")
            btnFindStartCode.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & Constants.ImagePath & "mglassImage.gif")
            btnFindEndCode.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & Constants.ImagePath & "mglassImage.gif")
            WorkspaceHelpers.CenterControlsHorizontally(New System.Windows.Forms.Control() {btnFilter, btnCancel})
            WorkspaceHelpers.CenterControlsHorizontally(New System.Windows.Forms.Control() {labelFilter, labelCancel})
        Catch
        End Try
        'Init combo date box
        Try
            ' Ordering by OpenedDate lists the years oldest first, and Date_Format turns each date
            ' into the same dd.MM.yyyy text used for the field defaults.
            Dim strSelect As String = "SELECT Date_Format(T_Opened_Year.OpenedDate, " & Chr(39) & iniDBDateFormatSQL & Chr(39) & ") AS NewDate FROM T_Opened_Year ORDER BY T_Opened_Year.OpenedDate;"
            Dim adp As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSelect, DatabaseModule.OpenUseConn())
            Dim dtb As DataTable = New DataTable
            adp.Fill(dtb)
            comboStartDate.DataSource = dtb
            comboStartDate.DisplayMember = "NewDate"
            comboStartDate.ValueMember = "NewDate"
            ' The end combo gets its own copy of the table because two combos bound to one
            ' DataTable share a binding position and would always show the same selection.
            comboEndDate.DataSource = dtb.Copy
            comboEndDate.DisplayMember = "NewDate"
            comboEndDate.ValueMember = "NewDate"
        Catch
            ' On failure both combos stay empty, but the assignments below still run.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "->Init date combos", MessageBoxIcon.Exclamation, False)
        End Try
        ' This runs outside the Try, so it also runs when the query failed, and a value not in the
        ' list selects nothing.
        comboStartDate.SelectedValue = strStartDate
        comboEndDate.SelectedValue = strEndDate
        txtStartCode.Text = strStartCode
        txtEndCode.Text = strEndCode
        checkIncludeUnpostData.Checked = bIncludeUnpostData
        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click

        Try
            ' SelectedValue is an Object converted implicitly to String, so it is Nothing when no
            ' item is selected.
            strStartDate = comboStartDate.SelectedValue
            strEndDate = comboEndDate.SelectedValue
            strStartCode = txtStartCode.Text
            strEndCode = txtEndCode.Text
            bIncludeUnpostData = checkIncludeUnpostData.Checked
            ' A new ledger window is created and stored in the shared property only when
            ' activation by name fails; otherwise the stored instance receives the new criteria.
            If Not ImeHelper.ActivateMdiChildByName("frmAccountBook_qtySubsidiaryLedger") Then
                WorkspaceHelpers.ShowWaiting("Loading Form... Please wait")
                WorkspaceHelpers.QuantitySubsidiaryLedgerForm = New frmAccountBook_qtySubsidiaryLedger
                WorkspaceHelpers.QuantitySubsidiaryLedgerForm.MdiParent = My.Forms.frmMDI
                WorkspaceHelpers.QuantitySubsidiaryLedgerForm.Show()
            End If
            WorkspaceHelpers.QuantitySubsidiaryLedgerForm.CalcShowResult(strStartDate, strEndDate, strStartCode, strEndCode, bIncludeUnpostData)
            ' HideWaiting is also called after the Try, so the waiting indicator is cleared even
            ' when an exception occurs.
            WorkspaceHelpers.HideWaiting()
            ' The form closes only when the calculation succeeds; on error it stays open so the
            ' user can adjust the criteria.
            Me.Close()

        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "->Filtering", MessageBoxIcon.Exclamation, False)
        End Try
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmAccountBook_qtySubsidiaryLedger_filter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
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

    Private Sub btnFindStartCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindStartCode.Click
        ' The chosen code replaces the text, and TextChanged then refreshes the description box.
        txtStartCode.Text = Tracking.DatabaseHelper.PromptForGlCode(txtStartCode.Text, Me)
    End Sub

    Private Sub txtStartCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartCode.TextChanged
        If txtStartCode.TextLength > 0 Then
            ' The description box shows the code, then Constants.slash, then the looked-up
            ' description; an empty code clears it instead.
            txtStartCodeDesc.Text = txtStartCode.Text & Constants.slash & Tracking.DatabaseHelper.GetLookupDescription(txtStartCode.Text)
        Else
            txtStartCodeDesc.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The description box is only a display: focusing it hides it and moves focus to the editable
    ''' code box.
    ''' </summary>
    Private Sub txtStartCodeDesc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartCodeDesc.GotFocus
        txtStartCode.Visible = True
        txtStartCodeDesc.Visible = False
        txtStartCode.Focus()
    End Sub

    ''' <summary>
    ''' Leaving the code box shows the code plus its description again.
    ''' </summary>
    Private Sub txtStartCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartCode.LostFocus
        txtStartCodeDesc.Visible = True
        txtStartCode.Visible = False
    End Sub

    Private Sub btnFindEndCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindEndCode.Click
        ' Works like the start code lookup, for the end of the range.
        txtEndCode.Text = Tracking.DatabaseHelper.PromptForGlCode(txtEndCode.Text, Me)
    End Sub

    Private Sub txtEndCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEndCode.TextChanged
        If txtEndCode.TextLength > 0 Then
            txtEndCodeDesc.Text = txtEndCode.Text & Constants.slash & Tracking.DatabaseHelper.GetLookupDescription(txtEndCode.Text)
        Else
            txtEndCodeDesc.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same swap as for the start code, for the end code pair.
    ''' </summary>
    Private Sub txtEndCodeDesc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEndCodeDesc.GotFocus
        txtEndCode.Visible = True
        txtEndCodeDesc.Visible = False
        txtEndCode.Focus()
    End Sub

    Private Sub txtEndCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEndCode.LostFocus
        txtEndCodeDesc.Visible = True
        txtEndCode.Visible = False
    End Sub

    ''' <summary>
    ''' A single handler serves both combos and all four code boxes, so Enter moves focus to the
    ''' next control in every field.
    ''' </summary>
    Private Sub comboStartDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles comboEndDate.KeyPress, comboStartDate.KeyPress, txtEndCode.KeyPress, txtEndCodeDesc.KeyPress, txtStartCode.KeyPress, txtStartCodeDesc.KeyPress
        WorkspaceHelpers.EnterKeyToTab(e)
    End Sub
End Class
