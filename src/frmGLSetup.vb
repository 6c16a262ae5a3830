' Runs a seven-step general ledger setup in which each step's state lives in a GLSetup row, keyed
' by stepnumber and marked done by a date in stepdoneon. createForm reads every GLSetup row, ticks
' the matching CheckN box and finished label, then enables buttons so that steps are taken in
' order. Each step button opens that step's dialog, re-reads its own GLSetup row and, if the row
' is still open, runs checkIfOk for that step. If the check passes and, for most steps, the user
' confirms, the handler stamps today's date and calls createForm to redraw. btn7 runs a chain of
' database checks, posts balances, stamps step 7 and hands over to the navigation form. Load
' registers the form in frmMDI.mFormList and FormClosing removes it.
Option Compare Text
Imports System.Data.OleDb
Public Class frmGLSetup
    ''' <summary>
    ''' Checks that the data a step depends on exists before that step may be stamped done. It shows
    ''' a message and returns False on failure, and returns True otherwise; values other than 1 to 6
    ''' return False with no message, so step 7 is never checked here.
    ''' </summary>
    Private Function checkIfOk(ByVal s As Byte) As Boolean
        Select Case s
            Case 1
                ' The company is kept in the base system, where frmSMCompanySetup (btn1) saves it.
                Dim sql As String = "SELECT * FROM SMCompany"
                Dim adapter As New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenSysConn())
                Dim table As New DataTable
                adapter.Fill(table)

                ' One company row is enough; any number of rows passes.
                If table.Rows.Count = 0 Then
                    MsgBox(Logging.AuditLog.FormatRecordText(107, "Company does not exist. Please add a company before setting up your company's general ledger. Thank you indeed.", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If

                Return True
            Case 2
                ' Trace for operating accounts: none fails here with the first message; one passes
                ' both queries; two pass here but fail at the second count with the second
                ' message.
                Dim sql As String = "SELECT * FROM GLAccount WHERE IsOperating = True"
                Dim adapter As New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
                Dim table As New DataTable
                adapter.Fill(table)

                If table.Rows.Count = 0 Then
                    MsgBox(Logging.AuditLog.FormatRecordText(67, "Three accounts needed for your GL module. One of them has to be a operating account. Please enter three accounts, one of them has to be an operating account.", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If

                ' The second query counts the operating accounts only (any number of other
                ' accounts may be there) and passes only when exactly one is operating.
                sql = "SELECT * FROM GLAccount WHERE IsOperating = True"
                adapter = New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
                table = New DataTable
                adapter.Fill(table)

                If table.Rows.Count <> 1 Then
                    MsgBox(Logging.AuditLog.FormatRecordText(68, "There is an operating account. You could choose to add other account or choose another account to be an operating account.", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If

                Return True
            Case 3
                ' Any row in GLPeriod satisfies this step; the current-period flag is not looked
                ' at.
                Dim sql As String = "SELECT * FROM GLPeriod"
                Dim adapter As New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
                Dim table As New DataTable
                adapter.Fill(table)

                If table.Rows.Count = 0 Then
                    MsgBox(Logging.AuditLog.FormatRecordText(70, "The period for this year has not been created. Please create the period before you set up your module data.", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If

                Return True
            Case 4
                ' At least one GLCode row must be nominated; more than one is accepted.
                Dim sql As String = "SELECT * FROM GLCode WHERE IsNominated = True"
                Dim adapter As New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
                Dim table As New DataTable
                adapter.Fill(table)

                If table.Rows.Count = 0 Then
                    MsgBox(Logging.AuditLog.FormatRecordText(69, "Please nominate a designated account for data grouping.", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If

                Return True
            Case 5
                ' The table is named after the newest code in codw (NumberSpeller.QueryString).
                Dim sql As String = "SELECT * FROM Info" & NumberSpelling.NumberSpeller.QueryString() & ""
                Dim adapter As New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
                Dim table As New DataTable
                adapter.Fill(table)

                ' Zero or several rows both fail, and the message text shown is whatever
                ' NumberSpeller.LastStatus holds at that moment.
                If table.Rows.Count <> 1 Then
                    MsgBox(Logging.AuditLog.FormatRecordText(113, NumberSpelling.NumberSpeller.LastStatus, ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If

                Return True
            Case 6
                ' Passing depends only on RecalculateAccounts returning True at the time of this
                ' call.
                If Not AppData2.DatabaseService.RecalculateAccounts() Then
                    MsgBox(Logging.AuditLog.FormatRecordText(71, "The module data set up process has been finished.", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Redraws the step checkboxes and labels from GLSetup, then sets which step buttons are
    ''' usable. Control names are built from each row's stepnumber, for example stepnumber 3 gives
    ''' Check3, labelFinished3 and labelNotFinished3. Any exception in the loop skips the remaining
    ''' rows and the button update, and is only logged by the Catch.
    ''' </summary>
    Private Sub createForm()

        Dim sql As String
        Dim adapter As OleDbDataAdapter
        Dim table As DataTable

        Try
            btnExit.Focus()
            sql = "SELECT * FROM GLSetup"
            adapter = New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
            table = New DataTable
            adapter.Fill(table)

            For Each row As DataRow In table.Rows
                ' A null stepdoneon means the step is open; any date at all counts as finished.
                If IsDBNull(row("stepdoneon")) Then
                    CType(Helpers.WorkspaceHelpers.FindControlByName(Me, "Check" & row("stepnumber")), CheckBox).Checked = False
                    CType(Helpers.WorkspaceHelpers.FindControlByName(Me, "labelFinished" & row("stepnumber")), Label).Visible = False
                    CType(Helpers.WorkspaceHelpers.FindControlByName(Me, "labelNotFinished" & row("stepnumber")), Label).Visible = True
                Else
                    CType(Helpers.WorkspaceHelpers.FindControlByName(Me, "Check" & row("stepnumber")), CheckBox).Checked = True
                    CType(Helpers.WorkspaceHelpers.FindControlByName(Me, "labelFinished" & row("stepnumber")), Label).Visible = True
                    CType(Helpers.WorkspaceHelpers.FindControlByName(Me, "labelNotFinished" & row("stepnumber")), Label).Visible = False
                End If
            Next

            ' Only Check1 to Check3 decide the buttons, and btn1 stays enabled in every branch.
            ' Trace: step 1 open gives btn1 alone; step 1 done and step 2 open adds btn2; steps 1
            ' and 2 done and step 3 open gives btn1 and btn3; steps 1 to 3 done enables btn4 to
            ' btn7 together, whatever Check4 to Check7 show. Finished steps 2 and 3 therefore
            ' cannot be reopened from here.
            If Not Check1.Checked Then
                btn1.Enabled = True
                btn2.Enabled = False
                btn3.Enabled = False
                btn4.Enabled = False
                btn5.Enabled = False
                btn6.Enabled = False
                btn7.Enabled = False
            Else
                If Check1.Checked And Not Check2.Checked Then
                    btn1.Enabled = True
                    btn2.Enabled = True
                    btn3.Enabled = False
                    btn4.Enabled = False
                    btn5.Enabled = False
                    btn6.Enabled = False
                    btn7.Enabled = False
                ElseIf Check1.Checked And Check2.Checked And Not Check3.Checked Then
                    btn1.Enabled = True
                    btn2.Enabled = False
                    btn3.Enabled = True
                    btn4.Enabled = False
                    btn5.Enabled = False
                    btn6.Enabled = False
                    btn7.Enabled = False
                Else
                    btn1.Enabled = True
                    btn2.Enabled = False
                    btn3.Enabled = False
                    btn4.Enabled = True
                    btn5.Enabled = True
                    btn6.Enabled = True
                    btn7.Enabled = True
                End If

            End If

        Catch ex As Exception
            ' Errors are logged through Err.Number and Err.Description rather than through ex.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & " : createForm", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Pairs with the Add in Load, so the MDI form list holds this form only while it is open.
    ''' </summary>
    Private Sub frmGLSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    ''' <summary>
    ''' The order matters: createForm must run before the focus chain below, because that chain
    ''' reads the checkboxes createForm sets.
    ''' </summary>
    Private Sub frmGLSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            My.Forms.frmMDI.MenuStrip1.Visible = True
            My.Forms.frmMDI.ToolStrip1.Visible = True

            ' All image loads share one Try with an empty Catch, so a failure on any one of them
            ' leaves that button and every later one without an image while loading carries on.
            Me.btn1.Image = Image.FromFile(Application.StartupPath & "16x16ok.ico")
            btn2.Image = Image.FromFile(Application.StartupPath & "16x16ok.ico")
            btn3.Image = Image.FromFile(Application.StartupPath & "16x16ok.ico")
            btn4.Image = Image.FromFile(Application.StartupPath & "16x16ok.ico")
            btn5.Image = Image.FromFile(Application.StartupPath & "16x16ok.ico")
            btn6.Image = Image.FromFile(Application.StartupPath & "16x16ok.ico")
            btn7.Image = Image.FromFile(Application.StartupPath & "16x16ok.ico")
            btnExit.Image = Image.FromFile(Application.StartupPath & "16x16exit.ico")
        Catch ex As Exception
        End Try

        ChangeInterfaceLanguage()
        ' Adding to mFormList here is undone in FormClosing.
        My.Forms.frmMDI.mFormList.Add(Me)
        createForm()

        Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(480, "GL Setup", ""))

        ' Focus goes to the first page holding an open step. Step 1 maps to pageStep1, steps 2 and
        ' 3 to pageStep2, steps 4 to 6 to pageStep3 and step 7 to pageStep4. For example, steps 1
        ' to 4 done with step 5 open gives pageStep3; with all seven done, focus returns to
        ' pageStep1.
        If Not Check1.Checked Then
            pageStep1.Focus()
        Else
            If Not Check2.Checked Or Not Check3.Checked Then
                pageStep2.Focus()
            Else
                If Not Check4.Checked Or Not Check5.Checked Or Not Check6.Checked Then
                    pageStep3.Focus()
                Else
                    If Not Check7.Checked Then
                        pageStep4.Focus()
                    Else
                        pageStep1.Focus()
                    End If
                End If
            End If
        End If

        ' The waiting display is hidden only after the form is fully built.
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' The same handler serves the form, TabControl1 and pageStep1; F1 opens help and F2 toggles
    ''' the report type and closes forms.
    ''' </summary>
    Private Sub frmGLSetup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, TabControl1.KeyDown, pageStep1.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Public so the language can be re-applied from outside. A failure is swallowed and leaves the
    ''' current captions unchanged.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' labelExit is wired to this handler too, so clicking the label also closes the form.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click, labelExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Step 1 has no confirmation prompt: a passing company check stamps the step at once. The
    ''' GLSetup row for step 1 must exist, or Rows(0) throws and the Catch logs it.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        Try
            Dim table As DataTable
            Dim adapter As OleDbDataAdapter
            Dim commandBuilder As OleDbCommandBuilder

            Dim company As frmSMCompanySetup = New frmSMCompanySetup
            company.ShowDialog(Me)

            Dim sql As String = "SELECT * FROM GLSetup WHERE Stepnumber = 1"
            adapter = New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
            ' The command builder is kept only for its side effect: it attaches to the adapter and
            ' generates the UPDATE that adapter.Update needs from the SELECT, which needs the key
            ' column among those selected.
            commandBuilder = New OleDbCommandBuilder(adapter)
            table = New DataTable
            adapter.Fill(table)

            ' Once stepdoneon holds a date, clicking again only reopens the company dialog and
            ' leaves the stored date unchanged.
            If IsDBNull(table.Rows(0).Item("stepdoneon")) Then
                If Not checkIfOk(1) Then
                    Exit Sub
                End If
                ' Today stores the date without a time part.
                table.Rows(0).Item("stepdoneon") = Today
                adapter.Update(table)
                createForm()
                ' The redraw must come first so that pageStep2 focus lands after btn2 has been
                ' enabled.
                pageStep2.Focus()
            End If

        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & " : btn1_Click", MessageBoxIcon.Hand, False)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same open-dialog, re-read, check, confirm and stamp order as step 1, with no
    ''' Try, so a failing query or a missing step 2 row is not caught here.
    ''' </summary>
    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        Dim table As DataTable
        Dim adapter As OleDbDataAdapter
        Dim commandBuilder As OleDbCommandBuilder

        Dim acc As frmGLInitiateCompanyAccount = New frmGLInitiateCompanyAccount
        acc.ShowDialog(Me)

        Dim sql As String = "SELECT * FROM GLSetup WHERE Stepnumber = 2"
        adapter = New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
        commandBuilder = New OleDbCommandBuilder(adapter)
        table = New DataTable
        adapter.Fill(table)

        If IsDBNull(table.Rows(0).Item("stepdoneon")) Then
            If Not checkIfOk(2) Then
                Exit Sub
            End If

            ' Answering No leaves the step open, so btn2 stays enabled and the dialog can be used
            ' again.
            If MsgBox(Logging.AuditLog.FormatRecordText(36, "Have you entered all the accounts ?" & vbNewLine & "Any accounts added after you finished this setup will not be tracked automatically.", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo, AppConfig.DatabaseModule.Title) = MsgBoxResult.Yes Then
                table.Rows(0).Item("stepdoneon") = Today
                adapter.Update(table)
                createForm()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Step 3 works like step 2, but on success moves focus to pageStep3, where the later step
    ''' buttons sit.
    ''' </summary>
    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        Dim table As DataTable
        Dim adapter As OleDbDataAdapter
        Dim commandBuilder As OleDbCommandBuilder

        Dim period As frmGLPeriod = New frmGLPeriod
        period.ShowDialog(Me)

        Dim sql As String = "SELECT * FROM GLSetup WHERE Stepnumber = 3"
        adapter = New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
        commandBuilder = New OleDbCommandBuilder(adapter)
        table = New DataTable
        adapter.Fill(table)

        ' The row is read after the period dialog closes, so periods created in that dialog count
        ' for checkIfOk(3).
        If IsDBNull(table.Rows(0).Item("stepdoneon")) Then
            If Not checkIfOk(3) Then
                Exit Sub
            End If

            If MsgBox(Logging.AuditLog.FormatRecordText(36, "Period data created successfully. Would you like to finish this setup task?", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo, AppConfig.DatabaseModule.Title) = MsgBoxResult.Yes Then
                table.Rows(0).Item("stepdoneon") = Today
                adapter.Update(table)
                createForm()
                pageStep3.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Step 5 validates through checkIfOk(5), which needs exactly one row in the Info table that
    ''' the NumberSpeller query string names.
    ''' </summary>
    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        Dim table As DataTable
        Dim adapter As OleDbDataAdapter
        Dim commandBuilder As OleDbCommandBuilder

        Dim currency As frmSMCurrency = New frmSMCurrency
        currency.ShowDialog(Me)

        Dim sql As String = "SELECT * FROM GLSetup WHERE Stepnumber = 5"
        adapter = New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
        commandBuilder = New OleDbCommandBuilder(adapter)
        table = New DataTable
        adapter.Fill(table)

        If IsDBNull(table.Rows(0).Item("stepdoneon")) Then
            If Not checkIfOk(5) Then
                Exit Sub
            End If

            If MsgBox(Logging.AuditLog.FormatRecordText(36, "Currency created successfully. Would you like to finish this setup task?", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo, AppConfig.DatabaseModule.Title) = MsgBoxResult.Yes Then
                table.Rows(0).Item("stepdoneon") = Today
                adapter.Update(table)
                createForm()
            End If
        End If
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        ' Both calls run on every click, before the code dialog opens, whether or not step 4 is
        ' already done.
        Tracking.DatabaseHelper.LoadCodeTable()
        Tracking.DatabaseHelper.RefreshLookupTable()

        Dim table As DataTable
        Dim adapter As OleDbDataAdapter
        Dim commandBuilder As OleDbCommandBuilder

        Dim code As frmGLCode = New frmGLCode
        code.ShowDialog(Me)

        Dim sql As String = "SELECT * FROM GLSetup WHERE Stepnumber = 4"
        adapter = New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
        commandBuilder = New OleDbCommandBuilder(adapter)
        table = New DataTable
        adapter.Fill(table)

        ' As with the other steps, a step already stamped is never rechecked or restamped.
        If IsDBNull(table.Rows(0).Item("stepdoneon")) Then
            If Not checkIfOk(4) Then
                Exit Sub
            End If

            If MsgBox(Logging.AuditLog.FormatRecordText(36, "Code created successfully. Would you like to finish this setup task?", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo, AppConfig.DatabaseModule.Title) = MsgBoxResult.Yes Then
                table.Rows(0).Item("stepdoneon") = Today
                adapter.Update(table)
                createForm()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Step 6 prepares the database, then opens frmSMRegisterPay modally after showing a waiting
    ''' message. Only afterwards does it decide between stamping and clearing the step from
    ''' RecalculateAccounts.
    ''' </summary>
    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        Me.Cursor = Cursors.WaitCursor
        AppData2.DatabaseService.InitializeDatabase()
        Me.Cursor = Cursors.Default

        Helpers.WorkspaceHelpers.ShowWaiting("Generate serial number.")
        frmSMRegisterPay.ShowDialog(Me)

        Dim table As DataTable
        Dim adapter As OleDbDataAdapter
        Dim commandBuilder As OleDbCommandBuilder

        ' Step 6 is recorded in its GLSetup row like the other steps, so createForm shows it done.
        Dim sql As String = "SELECT * FROM GLSetup WHERE Stepnumber = 6"
        adapter = New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
        commandBuilder = New OleDbCommandBuilder(adapter)
        table = New DataTable
        adapter.Fill(table)

        ' Trace: RecalculateAccounts True with an open row leads to checkIfOk(6) and the prompt.
        ' True with a done row does nothing. False shows the message and clears the row.
        If AppData2.DatabaseService.RecalculateAccounts() Then
            If IsDBNull(table.Rows(0).Item("stepdoneon")) Then
                If Not checkIfOk(6) Then
                    Exit Sub
                End If
                If MsgBox(Logging.AuditLog.FormatRecordText(36, "Serial number setup successfully. Would you like to finish this setup task?", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo, AppConfig.DatabaseModule.Title) = MsgBoxResult.Yes Then
                    table.Rows(0).Item("stepdoneon") = Today
                    adapter.Update(table)
                    createForm()
                End If
            End If
        Else
            MsgBox(Logging.AuditLog.FormatRecordText(71, "Please generate serial number before finish this step.", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            ' Writing DBNull turns a previously finished step 6 back into an open one, so
            ' createForm shows it unfinished again.
            table.Rows(0).Item("stepdoneon") = DBNull.Value
            adapter.Update(table)
            createForm()
        End If


    End Sub

    ''' <summary>
    ''' Finishes the setup through a chain of gates, each of which hides the waiting display before
    ''' its message and leaves without changing GLSetup. The gates are, in order: IsExpired after
    ''' the startup checks, ValidateRecordLayout, an unset start date and a closed current period.
    ''' The user's answer to the final prompt comes last.
    ''' </summary>
    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        Helpers.WorkspaceHelpers.ShowWaiting("")
        Me.Cursor = Cursors.WaitCursor
        AppData2.DatabaseService.InitializeDatabase()
        Me.Cursor = Cursors.Default
        AppData2.DatabaseService.RunStartupChecks()

        If AppData2.DatabaseService.IsExpired Then
            Helpers.WorkspaceHelpers.HideWaiting()
            MsgBox(Logging.AuditLog.FormatRecordText(54, "Data transform error, please try again or contact your system administrator.", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            Exit Sub
        End If

        Helpers.WorkspaceHelpers.ShowWaiting("Initialize GL Module, please wait...")
        If Not AppData2.DatabaseService.ValidateRecordLayout() Then
            Helpers.WorkspaceHelpers.HideWaiting()
            MsgBox(Logging.AuditLog.FormatRecordText(53, "Data transform error, please try again or contact your system administrator.", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            Exit Sub
        End If

        ' Nothing for a Date is DateTime.MinValue, so this gate stops the process when StartDate
        ' holds no real date.
        If DateTime.Compare(Configuration.DateRangeStore.StartDate, Nothing) = 0 Then
            Helpers.WorkspaceHelpers.HideWaiting()
            MsgBox(Logging.AuditLog.FormatRecordText(101, "This button is disabled between 10th Dec and 10th Jan since this is designed to be used when a company has ended it's fiscal year.", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            Exit Sub
        End If

        ' A single current period row that is also closed is enough to stop the process.
        Dim sql As String = "SELECT * FROM GLPeriod WHERE IsCurrentPeriod = True and IsClosed = True"
        Dim adapter As OleDbDataAdapter = New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
        Dim table As DataTable = New DataTable
        adapter.Fill(table)

        If table.Rows.Count > 0 Then
            Helpers.WorkspaceHelpers.HideWaiting()
            MsgBox(Logging.AuditLog.FormatRecordText(56, "Current period is already ended. You do not have to set up a new year period." & vbNewLine & "The function is trying to set up a new year period for the next calendar year.", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            Exit Sub
        End If

        'finish the setup process
        Helpers.WorkspaceHelpers.HideWaiting()
        ' Answering No exits with nothing posted; only Yes goes on to PostAccumulatedBalances.
        If MsgBox(Logging.AuditLog.FormatRecordText(55, "All data are transferred to the month ending period. Is it fine for you to use SolleVik now, and setup the new period later on ?" & vbNewLine & "If you have any questions, please contact your system administrator. Thanks", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo, AppConfig.DatabaseModule.Title) = MsgBoxResult.No Then
            Exit Sub
        End If

        Helpers.WorkspaceHelpers.ShowWaiting("")
        ' Success is recorded as step 7 in GLSetup, so that the login opens navigation from now on,
        ' and shown by opening navigation as an MDI child of frmMDI and closing this form.
        If AppData2.DatabaseService.PostAccumulatedBalances() Then
            ' Step 7 is stamped without an IsDBNull test, so the date is always overwritten by
            ' this path.
            sql = "SELECT * FROM GLSetup WHERE Stepnumber = 7"
            adapter = New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
            Dim commandBuilder As New OleDbCommandBuilder(adapter)
            table = New DataTable
            adapter.Fill(table)
            table.Rows(0).Item("stepdoneon") = Today
            adapter.Update(table)
            ' The startup checks run again after step 7 is stamped, so they see the finished
            ' setup.
            AppData2.DatabaseService.RunStartupChecks()
            Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(504, "", ""))
            Helpers.WorkspaceHelpers.HideWaiting()
            MsgBox(Logging.AuditLog.FormatRecordText(61, "All setup completed. Thank you indeed for your trust, your company can now start using SolleVik.", ""), MsgBoxStyle.Information, AppConfig.DatabaseModule.Title)
            Helpers.WorkspaceHelpers.ShowWaiting("")
            ' The new navigation form is kept in WorkspaceHelpers.NavigationForm before this form
            ' closes.
            Helpers.WorkspaceHelpers.NavigationForm = New frmSMNavigation
            Helpers.WorkspaceHelpers.NavigationForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.NavigationForm.Show()
            Me.Close()
        Else
            ' On failure step 7 stays open, so btn7 can be run again after the problem is dealt
            ' with.
            Helpers.WorkspaceHelpers.HideWaiting()
            MsgBox(Logging.AuditLog.FormatRecordText(65, "Data transform error, please try again or contact your system administrator.", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
        End If

    End Sub

End Class
