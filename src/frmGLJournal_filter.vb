' Lets the user choose a filter for a list of general-ledger journals and returns it as a SQL
' condition fragment in mstrFilterCriteria when the dialog closes with OK. On load it fills three
' combo boxes from the FXACCN, FXCURR and FXDEPT tables, applies interface text, and adds the form
' to frmMDI.mFormList; closing removes it again. On OK, one of three preset choices gives a fixed
' date condition, or, for user parameters, the inputs are checked and matched against FXJOURD. The
' matching journal ids then become a quoted IN list. Lookup buttons and text-change handlers keep
' the code boxes and their description boxes in step.
Option Compare Text

Imports System.Data.OleDb

Public Class frmGLJournal_filter
    ' The dates in the filter text are written month/day/year.
    Private Shared ReadOnly MDY_CULTURE As New System.Globalization.CultureInfo("en-US")
    ''' <summary>
    ''' Read by the caller after DialogResult.OK: stays empty for the "all" choice or when no choice
    ''' is checked, and otherwise starts with " and " so it can be appended after an existing WHERE
    ''' condition.
    ''' </summary>
    Public mstrFilterCriteria As String = ""

    Private Sub btnCancel_Click(ByVal obj As Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        ' Setting DialogResult closes the modal dialog, and mstrFilterCriteria keeps whatever
        ' value it had before.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmGLJournal_filter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pairs with the Add at the end of the Load handler.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmGLJournal_filter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' If any image file fails to load, control jumps straight to the empty Catch, so the
        ' remaining images and both centering calls are skipped with no message.
        Try
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\images\icon_cancel.gif")
            btnOK.Image = Image.FromFile(Application.StartupPath & "\images\icon_ok.gif")

            btnInputCompanyID.Image = Image.FromFile(Application.StartupPath & "\images\icon_find.gif")
            btnInputEmployeeID.Image = Image.FromFile(Application.StartupPath & "\images\icon_find.gif")
            btnInputUserDefine1.Image = Image.FromFile(Application.StartupPath & "\images\icon_find.gif")
            btnInputUserDefine2.Image = Image.FromFile(Application.StartupPath & "\images\icon_find.gif")
            btnSelectAccountCode.Image = Image.FromFile(Application.StartupPath & "\images\icon_find.gif")
            btnSelectEndDate.Image = Image.FromFile(Application.StartupPath & "\images\icon_find.gif")
            btnSelectStartDate.Image = Image.FromFile(Application.StartupPath & "\images\icon_find.gif")

            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnOK, btnCancel})
            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelOK, labelCancel})
        Catch
        End Try

        Dim strSQL As String

        ' The two combos named for dates are filled from the account table; each displays
        ' AccountID and uses the English name as its value.
        strSQL = "select AccountID, AccountID_en as AccountName from FXACCN"
        Dim mydta As New OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
        Dim tbllist As New DataTable
        mydta.Fill(tbllist)
        dtmStartDate.DataSource = tbllist
        dtmStartDate.DisplayMember = "AccountID"
        dtmStartDate.ValueMember = "AccountName"
        ' Clearing the selection leaves the box empty at start, and an empty Text means the field
        ' adds no condition in btnOK_Click.
        dtmStartDate.SelectedItem = Nothing

        ' A copy is bound instead of the same table, because two combos bound to one table share a
        ' currency manager and would move their selections together.
        dtmEndDate.DataSource = tbllist.Copy
        dtmEndDate.DisplayMember = "AccountID"
        dtmEndDate.ValueMember = "AccountName"
        dtmEndDate.SelectedItem = Nothing

        strSQL = "select CurrencyID, CurrencyID_en as CurrencyName from FXCURR"
        mydta = New OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
        tbllist = New DataTable
        mydta.Fill(tbllist)
        strCurrencyID.DataSource = tbllist
        strCurrencyID.DisplayMember = "CurrencyID"
        strCurrencyID.ValueMember = "CurrencyName"
        strCurrencyID.SelectedItem = Nothing

        strSQL = "select DepartmentID, DepartmentID_en as DepartmentName from FXDEPT"
        mydta = New OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
        tbllist = New DataTable
        mydta.Fill(tbllist)
        strDepartmentID.DataSource = tbllist
        strDepartmentID.DisplayMember = "DepartmentID"
        strDepartmentID.ValueMember = "DepartmentName"
        strDepartmentID.SelectedItem = Nothing

        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    ''' <summary>
    ''' The tab control with the detailed inputs is enabled only for the user-parameter choice; the
    ''' other two handled choices disable it.
    ''' </summary>
    Private Sub FilterType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelAll.CheckedChanged, labelCurrentPeriod.CheckedChanged, labelUserParameter.CheckedChanged
        If labelAll.Checked Then
            TabControl1.Enabled = False
        ElseIf labelCurrentPeriod.Checked Then
            TabControl1.Enabled = False
        ElseIf labelUserParameter.Checked Then
            TabControl1.Enabled = True
        End If
    End Sub


    Private Sub frmGLJournal_filter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Any failure while applying the form language or the two setup labels is swallowed, so the
    ''' form still opens with its designer text.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            labelUserDefine1.Text = App.Setup.SetupData.GetSetupValue()
            labelUserDefine2.Text = App.Setup.SetupData.GetSecondSetupValue()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Checks start date, end date, then amount. The first bad one shows a message, takes focus and
    ''' returns False. Empty fields always pass, and IsDate and IsNumeric parse in the current
    ''' culture.
    ''' </summary>
    Private Function checkErrorData() As Boolean
        If dtmStartDate.Text.Length > 0 Then
            If Not IsDate(dtmStartDate.Text) Then
                MessageBox.Show(Logging.AuditLog.FormatRecordText(34, "inputStartDate", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                dtmStartDate.Focus()
                Return False
            End If
        End If

        If dtmEndDate.Text.Length > 0 Then
            If Not IsDate(dtmEndDate.Text) Then
                MessageBox.Show(Logging.AuditLog.FormatRecordText(34, "inputEndDate", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                dtmEndDate.Focus()
                Return False
            End If
        End If

        If dblAmount.TextLength > 0 Then
            If Not IsNumeric(dblAmount.Text) Then
                MessageBox.Show(Logging.AuditLog.FormatRecordText(486, "inputAmount", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                dblAmount.Focus()
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Exactly one branch sets the clause. If none of the four choices is checked, the result is
    ''' the same empty clause as "all".
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click
        Dim strClause As String = ""
        If labelAll.Checked Then
            strClause = ""
        ElseIf labelCurrentPeriod.Checked Then
            ' ToString with the en-US culture and no format gives month/day/year followed by the
            ' time, the order the filter text expects.
            strClause = " and (accountingdate >= '" & Configuration.DateRangeStore.StartDate.ToString(MDY_CULTURE) & "')"
        ElseIf rbLastPeriod.Checked Then
            ' Going back 15 days lands in the month before StartDate only when StartDate falls on
            ' day 15 or earlier. From day 16 on, it stays in StartDate's own month.
            Dim lastdate As Date = DateAdd(DateInterval.Day, -15, Configuration.DateRangeStore.StartDate)
            lastdate = Calendar.DateFormatter.LastDayOfMonth(lastdate)
            strClause = " and (accountingdate <= '" & lastdate.ToString(MDY_CULTURE) & "')"

        ElseIf labelUserParameter.Checked Then
            ' A validation failure leaves the dialog open with DialogResult unset, so the user can
            ' correct the field.
            If Not checkErrorData() Then Exit Sub
            Dim strCriteria As String = ""
            If strJournalID.TextLength > 0 Then
                ' Single quotes are doubled so the typed text cannot end the N'...' literal early.
                ' The column is upper-cased but the typed text is not.
                strCriteria &= " and upper(journalid) = N'" & Replace(strJournalID.Text, "'", "''") & "'"
            End If
            'Date data
            If dtmStartDate.Text.Length > 0 And dtmEndDate.Text.Length > 0 Then
                ' Both dates give an inclusive BETWEEN, one date gives an open-ended bound. CDate
                ' reads the text in the current culture, and checkErrorData has already accepted
                ' it, before it is rewritten month/day/year.
                strCriteria &= " and (accountingdate between '" & CDate(dtmStartDate.Text).ToString(MDY_CULTURE) & "' and '" & CDate(dtmEndDate.Text).ToString(MDY_CULTURE) & "')"
            ElseIf dtmStartDate.Text.Length > 0 And dtmEndDate.Text.Length = 0 Then
                strCriteria &= " and (accountingdate >= '" & CDate(dtmStartDate.Text).ToString(MDY_CULTURE) & "')"
            ElseIf dtmStartDate.Text.Length = 0 And dtmEndDate.Text.Length > 0 Then
                strCriteria &= " and (accountingdate <= '" & CDate(dtmEndDate.Text).ToString(MDY_CULTURE) & "')"
            End If

            If strRemark.TextLength > 0 Then
                ' Only quotes are escaped, so any % or _ the user types still acts as a LIKE
                ' wildcard inside the substring match.
                strCriteria &= " and upper(remark) like N'%" & Replace(strRemark.Text, "'", "''") & "%'"
            End If

            If strDocMaker.TextLength > 0 Then
                strCriteria &= " and upper(docmaker) like N'%" & Replace(strDocMaker.Text, "'", "''") & "%'"
            End If

            If strDocAuditor.TextLength > 0 Then
                strCriteria &= " and upper(docauditor) like N'%" & Replace(strDocAuditor.Text, "'", "''") & "%'"
            End If

            If strDigest.TextLength > 0 Then
                strCriteria &= " and upper(digest) like N'%" & Replace(strDigest.Text, "'", "''") & "%'"
            End If

            If strAccountID.TextLength > 0 Then
                strCriteria &= " and upper(accountid) like N'%" & Replace(strAccountID.Text, "'", "''") & "%'"
            End If

            If strCurrencyID.Text.Length > 0 Then
                strCriteria &= " and upper(currencyid) like N'%" & Replace(strCurrencyID.Text, "'", "''") & "%'"
            End If

            If strCompanyID.TextLength > 0 Then
                ' Company, employee and journal id are exact matches, while the other text fields
                ' are substring matches.
                strCriteria &= " and upper(companyid) = N'" & Replace(strCompanyID.Text, "'", "''") & "'"
            End If

            If strDepartmentID.Text.Length > 0 Then
                ' The department filter goes through a subquery on fxdept, matching the combo text
                ' anywhere inside departmentid_en without upper-casing.
                strCriteria &= " and departmentid in (select d.departmentid from fxdept d where d.departmentid_en like '%" & Replace(strDepartmentID.Text, "'", "''") & "%')"
            End If

            If strEmployeeID.TextLength > 0 Then
                strCriteria &= " and upper(employeeid) = N'" & Replace(strEmployeeID.Text, "'", "''") & "'"
            End If

            If strUserDefine1.TextLength > 0 Then
                strCriteria &= " and upper(userdefine1) like N'%" & Replace(strUserDefine1.Text, "'", "''") & "%'"
            End If

            If strUserDefine2.TextLength > 0 Then
                strCriteria &= " and upper(userdefine2) like N'%" & Replace(strUserDefine2.Text, "'", "''") & "%'"
            End If

            If dblAmount.TextLength > 0 And IsNumeric(dblAmount.Text) Then
                ' Any of the four amount columns within 0.0001 of the entered value counts as a
                ' match, which tolerates float rounding. The amount goes in as a number, one
                ' parameter for each column, added to the query below.
                strCriteria &= " and ( (abs(debitamount-?)<0.0001" & _
                               ") or (abs(debitammount2-?)<0.0001" & _
                               ") or (abs(creditamount-?)<0.0001" & _
                               ") or (abs(creditammount2-?)<0.0001" & _
                               ") )"
            End If

            'Find any criteria -> remove the first "and"
            If Len(strCriteria) > 0 Then
                ' Taking the last Len-4 characters drops the leading " and", and " and " is put
                ' back. For example, " and x" becomes " x" and then " and  x", so the text still
                ' follows "where 1 = 1 " correctly.
                strCriteria = " and " & Text2.TextHelper.Right(strCriteria, Len(strCriteria) - 4)
            End If
            ' The conditions test detail rows of FXJOURD, but only distinct journal ids come back.
            ' A journal therefore qualifies when any one of its lines matches.
            Dim strSQL As String = " select distinct journalid from FXJOURD where 1 = 1 " & strCriteria & " order by journalid"
            Dim mydta As New OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            ' OLE DB parameters are positional, so exactly four values must be added here, one for
            ' each "?" in the amount condition above. The repeated test keeps the two in step.
            If dblAmount.TextLength > 0 And IsNumeric(dblAmount.Text) Then
                For i As Integer = 1 To 4
                    mydta.SelectCommand.Parameters.AddWithValue("?", CDbl(dblAmount.Text))
                Next
            End If
            Dim tbl As New DataTable
            Try
                ' A failed query shows a message and leaves the dialog open without changing
                ' mstrFilterCriteria.
                mydta.Fill(tbl)
            Catch
                MessageBox.Show("completeTheView", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
            strCriteria = ""
            ' Each id is re-quoted and comma-terminated. Ids A1 and B2 give "'A1','B2'," before
            ' the trailing comma is dropped.
            For Each rowRecord As DataRow In tbl.Rows
                strCriteria = strCriteria & "'" & Replace(rowRecord("journalid").ToString(), "'", "''") & "',"
            Next

            If strCriteria.Length > 0 Then
                ' Drops the trailing comma of the list.
                strCriteria = Text2.TextHelper.Left(strCriteria, Len(strCriteria) - 1)

                ' The caller receives only this id list, not the detail conditions, so it filters
                ' its own query by whole journals.
                strCriteria = " and upper(journalid) in (" & strCriteria & ")"
            Else
                ' With no matching journals the clause compares against an empty id, so an empty
                ' search narrows the caller's list instead of leaving it unfiltered.
                strCriteria = " and upper(journalid) = ''"
            End If
            strClause = strCriteria
        End If

        mstrFilterCriteria = strClause
        ' Setting DialogResult to OK closes the modal dialog, and the caller then reads
        ' mstrFilterCriteria.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub SelectStartDate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectStartDate.Click
        ' The picker receives the target control itself. It is disposed right after closing, and
        ' focus then moves on to the end-date button.
        Dim frm As New frmSMInputDate(dtmStartDate)
        frm.ShowDialog(Me)
        frm.Dispose()
        btnSelectEndDate.Focus()
    End Sub

    Private Sub SelectEndDate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectEndDate.Click
        ' Same pattern as the start date, after which focus moves on to the remark field.
        Dim frm As New frmSMInputDate(dtmEndDate)
        frm.ShowDialog(Me)
        frm.Dispose()
        strRemark.Focus()
    End Sub

    Private Sub btnInputUserDefine1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputUserDefine1.Click
        ' Each lookup button replaces the field with whatever value the lookup returns. For the
        ' account, company and employee fields, this also triggers their TextChanged handlers,
        ' which refresh the descriptions.
        strUserDefine1.Text = App.Setup.SetupData.EditUserDefine1(strUserDefine1.Text)
    End Sub

    Private Sub btnInputUserDefine2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputUserDefine2.Click
        strUserDefine2.Text = App.Setup.SetupData.EditUserDefine2(strUserDefine2.Text)
    End Sub

    Private Sub btnSelectAccountCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAccountCode.Click
        strAccountID.Text = Tracking.DatabaseHelper.PromptForGlCode(strAccountID.Text, Me)
    End Sub

    Private Sub btnInputCompanyID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputCompanyID.Click
        strCompanyID.Text = CodeTableLoader.SelectCompany(strCompanyID.Text)
    End Sub

    Private Sub btnInputEmployeeID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputEmployeeID.Click
        strEmployeeID.Text = App.Pages.PageData.ShowEmployeeInput(strEmployeeID.Text)
    End Sub

    Private Sub dblAmount_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dblAmount.DoubleClick
        ' The cleaned text is rounded to two decimals and written back through an implicit
        ' Double-to-String conversion; for example, 12.3456 becomes 12.35.
        Dim value As String = Formatting.AmountFormatter.ClearTextString(dblAmount.Text)
        If value.Length > 0 AndAlso IsNumeric(value) Then
            dblAmount.Text = Math.Round(CDbl(value), 2)
        End If
    End Sub

    Private Sub frmGLJournal_filter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dblAmount.KeyPress, strAccountID.KeyPress, strCurrencyID.KeyPress, strDigest.KeyPress, dtmEndDate.KeyPress, dtmStartDate.KeyPress, strRemark.KeyPress, strDocMaker.KeyPress, strDocAuditor.KeyPress, strJournalID.KeyPress, strUserDefine1.KeyPress, strUserDefine2.KeyPress, strDepartmentID.KeyPress, strEmployeeID.KeyPress, strCompanyID.KeyPress
        ' Shared by every input field, so the same key conversion applies throughout the form.
        Helpers.WorkspaceHelpers.ConvertEqualsKeyToShiftTab(e)
    End Sub
    ''' <summary>
    ''' Despite its name, this runs on every TextChanged of the code box, so each keystroke fetches
    ''' the description again.
    ''' </summary>
    Private Sub strAccountID_desc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles strAccountID.TextChanged
        If strAccountID.TextLength > 0 Then
            strAccountID_desc.Text = strAccountID.Text & " - " & Tracking.DatabaseHelper.GetLookupDescription(strAccountID.Text)
        Else
            strAccountID_desc.Text = ""
        End If
    End Sub

    Private Sub strAccountID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles strAccountID_desc.GotFocus
        ' The description box is shown while the field is idle. Focusing it swaps in the editable
        ' code box, and losing focus swaps them back.
        strAccountID.Visible = True
        strAccountID_desc.Visible = False
        strAccountID.Focus()
    End Sub

    Private Sub strAccountID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles strAccountID.LostFocus
        strAccountID_desc.Visible = True
        strAccountID.Visible = False
    End Sub

    Private Sub strCompanyID_desc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strCompanyID.TextChanged
        ' Runs on each change, including the value set by btnInputCompanyID_Click, and an empty
        ' code clears the description.
        If strCompanyID.TextLength = 0 Then
            strCompanyID_desc.Text = ""
        Else
            ' The first three characters of the code choose the lookup source. "002" and "001" use
            ' different loaders, and any other prefix, or a shorter code, shows no name.
            If Text2.TextHelper.Left(strCompanyID.Text, 3).ToUpper = "002" Then
                strCompanyID_desc.Text = CodeTableLoader.GetNameByCode(strCompanyID.Text)
            Else
                If Text2.TextHelper.Left(strCompanyID.Text, 3).ToUpper = "001" Then
                    strCompanyID_desc.Text = CodeTableLoaderAlt.GetNameByCode(strCompanyID.Text)
                Else
                    strCompanyID_desc.Text = ""
                End If
            End If
        End If
    End Sub

    Private Sub strEmployeeID_desc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strEmployeeID.TextChanged
        ' Also runs when btnInputEmployeeID_Click writes a value, and an empty code clears the
        ' description.
        If strEmployeeID.TextLength = 0 Then
            strEmployeeID_desc.Text = ""
        Else
            ' Only codes starting with "003" get a name. Any other prefix, or a shorter code, shows
            ' an empty description.
            If Text2.TextHelper.Left(strEmployeeID.Text, 3).ToUpper = "003" Then
                strEmployeeID_desc.Text = App.Pages.PageData.GetPageText(strEmployeeID.Text)
            Else
                strEmployeeID_desc.Text = ""
            End If
        End If
    End Sub
End Class
