' Undoes the close of the general-ledger period whose lngFPID matches DateRangeStore.StartDate. On
' load the form looks that period up in tblGLAccountPeriod and shows its date range. If no row is
' found, it shows a notice and sets cancelOperation, which decides what btnOK does. With a period
' found, OK runs noOpenPreviousPeriod: in one transaction it deletes that period's
' tblGLGeneralLedgerMaster rows and clears blnCanReOpen on the matching tblGSCompany row, then
' reloads settings. Without one, OK runs yesClosePeriod, which after a confirmation deletes every
' tblGLGeneralLedgerMaster row, clears dtmDateLastMonthEnd on the first tblGSCompany row and ends
' the program.
Imports System.Data.OleDb
Imports AppConfig
Imports AppData2
Imports Configuration
Imports DataConversion
Imports Helpers
Imports Logging
Imports PermissionGuard
Imports Status

Public Class frmGLCloseCurrentPeriod_undo

#Region "Variable declaration"
    ''' <summary>
    ''' Reset to False at the start of each load and set True only when no account-period row
    ''' matches; btnOK_Click reads it to choose between the two undo paths.
    ''' </summary>
    Private cancelOperation As Boolean
    ' The date formats are empty, as frmGLCloseCurrentPeriod formats the same period dates with "".
    Private Const FormatDate As String = ""
    Private Const FormatDateTimeReport As String = ""
#End Region

#Region "Btn Function"
    ''' <summary>
    ''' Wired to both the button and its caption label, so clicking either closes the form.
    ''' </summary>
    Private Sub LabelCancel_btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Balances the mFormList.Add done during load, so the MDI list never keeps a closed form.
    ''' </summary>
    Private Sub frmGLGeneratedSetup_closeWindow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub
    ''' <summary>
    ''' Order matters here: images, the info label and the captions are set up first, then other
    ''' forms of this name are closed, then this one is registered, and only then is the period
    ''' looked up.
    ''' </summary>
    Private Sub frmGLGeneratedSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'display toolbar image
        Try
            'load image button
            pbWindow.Image = Image.FromFile(Application.StartupPath & "\Resources\reset.png")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\Resources\Cancel.png")
            btnOK.Image = Image.FromFile(Application.StartupPath & "\Resources\ok.png")
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnOK, btnCancel})
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelOK, labelCancel})
        Catch

        End Try
        setOtherInfo()
        'load caption form
        ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()
        ' Closes the forms named after this form with the _btnOK and _btnCancel suffixes, as well
        ' as any other open instance of this form.
        WorkspaceHelpers.CloseFormByName(Me.Name & "_btnOK")
        WorkspaceHelpers.CloseFormByName(Me.Name & "_btnCancel")
        WorkspaceHelpers.CloseFormByName(Me.Name)
        ' Added after the calls above, so closing the forms of this name leaves this one open.
        My.Forms.frmMDI.mFormList.Add(Me)
        ' load the account period
        Try
            cancelOperation = False
            Dim strSQL As String = "Select * from tblGLAccountPeriod Where lngFPID=" & CStr(DateRangeStore.StartDate) & ""
            Dim tmpComm As New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            Dim tmpTable As New DataTable
            tmpComm.Fill(tmpTable)
            ' No matching period means there is nothing earlier to reopen, so the label shows a
            ' notice instead of a range and OK will take the yesClosePeriod path.
            If tmpTable.Rows.Count = 0 Then
                btnCancel.Focus()
                strAccountPeriod.Text = AuditLog.FormatRecordText(563, "", "The start period of initial Period!")
                labelBackInitial.Visible = True
                cancelOperation = True
                Exit Sub
            End If
            ' Only the first matching row is used; for example, a start of 1 Jan and an end of 31
            ' Jan are shown as the two dates joined by " -> ".
            strAccountPeriod.Text = CDate(tmpTable.Rows(0)("dtmPeriodStart")).ToString(FormatDateTimeReport) & " -> " & CDate(tmpTable.Rows(0)("dtmPeriodEnd")).ToString(FormatDateTimeReport)
        Catch
            ' Any failure while loading, including a database error, is logged and OK is disabled,
            ' so neither undo path can run from this form.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ": form load...", Windows.Forms.MessageBoxIcon.Error, False)
            btnOK.Enabled = False
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Shows the info label only when tblGLGeneralLedgerMasterHistory holds rows for the current
    ''' period; an empty result or any error leaves the label hidden.
    ''' </summary>
    Private Sub setOtherInfo()
        Try
            Dim tmpSQL As String
            Dim tmpComm As OleDbDataAdapter
            Dim tmpTable As DataTable
            tmpSQL = "Select * from tblGLGeneralLedgerMasterHistory Where lngFPID = " & DateRangeStore.StartDate.ToString(FormatDate) & ""
            tmpComm = New OleDbDataAdapter(tmpSQL, DatabaseModule.OpenUseConn())
            tmpTable = New DataTable
            tmpComm.Fill(tmpTable)
            If tmpTable.Rows.Count > 0 Then
                labelOtherInfo.Visible = True
                labelOtherInfo.Image = Image.FromFile(Application.StartupPath & "\Resources\info.png")
                labelOtherInfo.Text = "     * " & AuditLog.FormatRecordText(203, "", "Some posted transactions of this period")
            Else
                labelOtherInfo.Visible = False
            End If
        Catch
            labelOtherInfo.Visible = False
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the period has no posted rows in tblGLGeneralLedgerMaster. A query
    ''' error also returns False, so both undo paths stop before touching data.
    ''' </summary>
    Private Function checkRequirePostedEntries() As Boolean
        Try
            Dim tmpSQL As String
            Dim tmpComm As OleDbDataAdapter
            Dim tmpTable As DataTable
            tmpSQL = "Select * from tblGLGeneralLedgerMaster Where lngFPID = " & DateRangeStore.StartDate.ToString(FormatDate) & " and blnPosted = true"
            tmpComm = New OleDbDataAdapter(tmpSQL, DatabaseModule.OpenUseConn())
            tmpTable = New DataTable
            tmpComm.Fill(tmpTable)
            If tmpTable.Rows.Count > 0 Then
                MsgBox(AuditLog.FormatRecordText(203, "", "There are still some posted and unposted entries of current period.Before open previous period, you need to post all journal entries of this period."), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                checkRequirePostedEntries = False
                Exit Function
            End If
            checkRequirePostedEntries = True
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ": check require posted enties...", MessageBoxIcon.Exclamation, False)
            checkRequirePostedEntries = False
        End Try
    End Function
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If cancelOperation Then
            yesClosePeriod()
        Else
            noOpenPreviousPeriod()
        End If
    End Sub

    ''' <summary>
    ''' Runs the guard check, reads the company's last month-end date, then deletes the period's
    ''' ledger rows and updates the company row in one transaction before refreshing application
    ''' state.
    ''' </summary>
    Private Sub noOpenPreviousPeriod()
        If checkRequirePostedEntries() = False Then
            Exit Sub
        End If
        Dim strSQL As String = ""
        Dim tmpComm As OleDbDataAdapter
        Dim tmpTable As DataTable
        ' get the date of last closed company date
        strSQL = "Select * from tblGSCompany Where lngFPID = " & DateRangeStore.StartDate.ToString(FormatDate) & ""
        tmpComm = New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        tmpTable = New DataTable
        tmpComm.Fill(tmpTable)
        ' With no company row for the period, OK is disabled for the rest of this form's life,
        ' because cancelOperation is not reconsidered.
        If tmpTable.Rows.Count = 0 Then
            btnCancel.Focus()
            btnOK.Enabled = False
            MsgBox("There is no previous account period!", MsgBoxStyle.Exclamation, DatabaseModule.Title)
            Exit Sub
        End If
        ' The month-end date is kept so the company row can be found again inside the transaction
        ' by that date rather than by lngFPID.
        Dim dateLastRecord As DateTime = CDate(tmpTable.Rows(0).Item("dtmDateLastMonthEnd"))
        WorkspaceHelpers.ShowWaiting("")
        Dim cnn As OleDbConnection
        Dim tran As OleDbTransaction
        ' If the connection or transaction cannot be started, the error is logged and nothing is
        ' changed.
        Try
            cnn = DatabaseModule.OpenUseConn()
            tran = cnn.BeginTransaction
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ": begin connection...", MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try
        Try
            '' delete from tblGLGeneralLedgerMaster
            strSQL = "Select * from tblGLGeneralLedgerMaster Where lngFPID = " & DateRangeStore.StartDate.ToString(FormatDate) & ""
            tmpComm = New OleDbDataAdapter(strSQL, cnn)
            ' OleDb requires commands on a connection with a pending transaction to carry that
            ' transaction, so the adapter is set up with tran before Fill and Update.
            ImeHelper.ConfigureAdapterCommands(tmpComm, strSQL, cnn, tran)
            tmpTable = New DataTable
            tmpComm.Fill(tmpTable)
            Dim tmpRow As DataRow
            ' Rows are only marked deleted here; the DELETE statements are sent by Update. An
            ' empty table deletes nothing and is not an error.
            For Each tmpRow In tmpTable.Rows
                tmpRow.Delete()
            Next
            tmpComm.Update(tmpTable)
            strSQL = "Select * from tblGSCompany Where dtmDateLastMonthEnd = '" & dateLastRecord.ToString(FormatDate) & "'"
            tmpComm = New OleDbDataAdapter(strSQL, cnn)
            ImeHelper.ConfigureAdapterCommands(tmpComm, strSQL, cnn, tran)
            tmpTable = New DataTable
            tmpComm.Fill(tmpTable)
            ' If no company row has that month-end date, Rows(0) throws and the Catch rolls back
            ' the ledger deletions made above.
            tmpTable.Rows(0).Item("blnCanReOpen") = False
            tmpComm.Update(tmpTable)
            ' The commit comes before the startup checks and settings reload, so those read the
            ' period state after the undo.
            tran.Commit()
            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(304, DateRangeStore.StartDate.ToString(FormatDateTimeReport), "Open Previous Period"))
            DatabaseService.RunStartupChecks()
            WorkspaceHelpers.NavigationForm.SetCompanyNamePeriodOnTitle()
            CacheRefresher.LoadApplicationSettings()
            WorkspaceHelpers.HideWaiting()
            MsgBox(AuditLog.FormatRecordText(202, DateRangeStore.StartDate.ToString(FormatDateTimeReport) & " -> " & DateRangeStore.EndDate.ToString(FormatDateTimeReport), "The new account period is"), MsgBoxStyle.Information, DatabaseModule.Title)
            Me.Close()
        Catch
            ' The rollback has its own Try, so a failed rollback is ignored and the error is still
            ' logged.
            Try
                tran.Rollback()
            Catch
            End Try
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ": no open previous period...", MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try
        WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' Unlike noOpenPreviousPeriod, this path asks for confirmation and then works on whole tables,
    ''' with no period filter.
    ''' </summary>
    Private Sub yesClosePeriod()
        If checkRequirePostedEntries() = False Then
            Exit Sub
        End If
        ' Answering No exits before any connection or transaction is opened.
        If MsgBox(AuditLog.FormatRecordText(200, "", "This function will recover this period to original state." & vbCrLf & "Do you want to continue?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, DatabaseModule.Title) = MsgBoxResult.No Then
            Exit Sub
        End If
        WorkspaceHelpers.ShowWaiting("")
        Dim cnn As OleDbConnection
        Dim comm As OleDbDataAdapter
        Dim table As DataTable
        Dim strSQL As String
        Dim tran As OleDbTransaction
        Try
            cnn = DatabaseModule.OpenUseConn()
            tran = cnn.BeginTransaction
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ":begin conection...", MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try
        Try  ' delete from tblGLGeneralLedgerMaster
            ' With no WHERE clause, every ledger row of every period is marked for deletion.
            strSQL = "Select * from tblGLGeneralLedgerMaster"
            comm = New OleDbDataAdapter(strSQL, cnn)
            ImeHelper.ConfigureAdapterCommands(comm, strSQL, cnn, tran)
            table = New DataTable
            comm.Fill(table)
            Dim tmpRow As DataRow
            For Each tmpRow In table.Rows
                tmpRow.Delete()
            Next
            comm.Update(table)
            strSQL = "Select * from tblGSCompany"
            comm = New OleDbDataAdapter(strSQL, cnn)
            ImeHelper.ConfigureAdapterCommands(comm, strSQL, cnn, tran)
            table = New DataTable
            comm.Fill(table)
            ' Only the first company row is changed. An empty tblGSCompany makes Rows(0) throw,
            ' which rolls back the deletions.
            table.Rows(0).Item("dtmDateLastMonthEnd") = DBNull.Value
            comm.Update(table)
            tran.Commit()
            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(442, "", "This function will recover this period to original state."))
            WorkspaceHelpers.HideWaiting()
            MsgBox(AuditLog.FormatRecordText(279, "", "Congratulations! This period once again!"), MsgBoxStyle.Information, DatabaseModule.Title)
            Me.Close()
            ' RestartRequired is set just before End stops the process, so no code after this
            ' point runs on success.
            DatabaseModule.RestartRequired = True
            End
        Catch
            Try
                tran.Rollback()
            Catch
            End Try
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ": yes close period...", MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try
        WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' F1 opens the help file and F2 toggles the report type while closing forms; all other keys
    ''' are ignored here.
    ''' </summary>
    Private Sub frmGLGeneratedSetup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Public so the language can be reapplied from outside; any error while applying it is
    ''' ignored.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

#End Region
End Class
