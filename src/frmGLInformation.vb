' Shows read-only general-ledger summary information in a child form of the MDI window. On load it
' localizes the interface and then runs a series of OleDb queries on the open database connection.
' These fill text boxes with the start time, voucher counts, profit carry-forward status and
' account-code level lengths. The form adds itself to the MDI form list on load and removes itself
' on close. A failure in any query skips the remaining reads, hides the waiting indicator and
' writes an audit entry.
Option Compare Text

Public Class frmGLInformation

    Private Sub frmGLInformation_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Keeps the MDI form list in step with the Add at the end of Load.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmGLInformation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Errors from loading images and centering controls are swallowed, so a missing image
            ' file does not stop the form from opening.
            btnExit.Image = Image.FromFile(Application.StartupPath + "")
            pbWindow.Image = Image.FromFile(Application.StartupPath + "")
            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnExit}) : Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelExit})
        Catch ex As Exception

        End Try

        ChangeInterfaceLanguage()

        ' Hides any waiting indicator left by the caller before ReadGLInfomation shows its own.
        Helpers.WorkspaceHelpers.HideWaiting()

        ReadGLInfomation()

        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub ReadGLInfomation()
        Dim da As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        Dim strSQL As String = ""
        Dim strSelect As String = ""

        ' Both the success path and the Catch call HideWaiting, so the indicator is cleared
        ' whether or not a query fails.
        Helpers.WorkspaceHelpers.ShowWaiting("")
        Try
            txtCodeStructure.Text = Tracking.DatabaseHelper.FirstSegmentLength & " - " & Tracking.DatabaseHelper.SecondSegmentLength & " - " & Tracking.DatabaseHelper.ThirdSegmentLength & " - " & Tracking.DatabaseHelper.FourthSegmentLength
            'Get general information
            txtDataFilePath.Text = AppConfig.DatabaseModule.DBName
            txtDefaultCurrency.Text = NumberSpelling.NumberSpeller.LastStatus
            strSQL = "SELECT g.startTime FROM sys_General g "

            da = New OleDb.OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            dt = New DataTable
            da.Fill(dt)
            ' Reads only the first row, so an empty sys_General throws; the Catch then skips every
            ' field filled after this line.
            txtGLStartTime.Text = CType(dt.Rows(0)("StartTime"), Date).ToString("yyyy-MM-dd")

            txtCompanyName.Text = AppData2.DatabaseService.GetLoadedValue()

            txtAccountDataVersion.Text = AppConfig.DatabaseModule.GetDataVersion(txtDataFilePath.Text)


            'Get current Period


            txtCurrentPeriod.Text = Configuration.DateRangeStore.StartDate.ToString("") & "å¹´ç¬¬" & Configuration.DateRangeStore.EndDate.ToString("")


            ' Groups vouchers by their UnPost flag, so the loop below gets one row per flag value
            ' with its count.
            strSQL = "SELECT COUNT(*) AS VoucherCount, g.UnPost FROM acc_General g Where year(g.assignDate)<= '" & Configuration.DateRangeStore.StartDate.ToString("") & "' GROUP BY g.UnPost"


            da = New OleDb.OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            dt = New DataTable
            da.Fill(dt)

            For Each dr As DataRow In dt.Rows
                ' Only the group whose UnPost is False writes strUnpostVoucher; every group adds
                ' to the total.
                If dr("UnPost") = False Then
                    strUnpostVoucher.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dr("VoucherCount")))
                End If
                ' Running total across groups, starting from the box's current text. With an
                ' initial "0" and groups of 12 and 3, it reads 15. CInt throws if that text is not
                ' numeric.
                strVoucherNumber.Text = CStr(CInt(strVoucherNumber.Text) + DataConversion.ImeHelper.ToDoubleOrZero(dr("VoucherCount")))
            Next


            ' Sorted newest first, so row 0 holds the latest dated voucher.
            strSQL = "Select a.assignDate, a.documentID, a.Creator FROM acc_General a Where a.assignDate Not IsNull AND year(a.assignDate)<= '" & Configuration.DateRangeStore.StartDate.ToString("") & "' ORDER BY a.assignDate DESC , a.documentID DESC"
            da = New OleDb.OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            dt = New DataTable
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                strUnauditVoucher.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dt.Rows(0)("assignDate")))
            End If


            strSQL = "SELECT i.profit FROM  VIEW_InitialBalance i WHERE year(i.assignDate)<= '" & Configuration.DateRangeStore.StartDate.ToString("") & "'"
            da = New OleDb.OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            dt = New DataTable
            da.Fill(dt)
            ' Any matching row selects record text 188; no rows selects 189.
            If dt.Rows.Count > 0 Then txtAlreadyCloseForwardProfit.Text = Logging.AuditLog.FormatRecordText(188, "", "") Else txtAlreadyCloseForwardProfit.Text = Logging.AuditLog.FormatRecordText(189, "", "")

            'Get code structure infomation

            strSQL = "Select c.levelId,c.Length FROM sys_codeLevel c Order by c.levelId"
            da = New OleDb.OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            dt = New DataTable
            da.Fill(dt)
            Dim total As Integer = 0
            For Each dr As DataRow In dt.Rows
                ' Adds every level's length, including levels past 4 that have no box of their
                ' own. For example, lengths 4, 2, 2 and 2 give 10 in txtCode_all.
                total = total + DataConversion.ImeHelper.ToDoubleOrZero(dr("Length"))
                Select Case dr("levelId")
                    Case 1
                        txtCode_1.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dr("Length")))
                    Case 2
                        txtCode_2.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dr("Length")))
                    Case 3
                        txtCode_3.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dr("Length")))
                    Case 4
                        txtCode_4.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dr("Length")))
                End Select
            Next
            txtCode_all.Text = CStr(total)

            strSQL = "Select g.Length FROM sys_codeLevel g WHERE g.ParentID is NULL"
            da = New OleDb.OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            dt = New DataTable
            da.Fill(dt)
            ' Filled only when exactly one level has no parent; with zero or several such levels
            ' the box keeps its previous text.
            If dt.Rows.Count = 1 Then txtCode_end.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dt.Rows(0)("Length")))

            strSQL = "Select g.accountID FROM acc_General g Inner Join acc_Detail d on d.id=g.accountID"

            da = New OleDb.OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            dt = New DataTable
            da.Fill(dt)
            ' Counts joined rows, so an account matched by several acc_Detail rows is counted once
            ' per match.
            txtCode_used.Text = CStr(dt.Rows.Count)

            Helpers.WorkspaceHelpers.HideWaiting()
        Catch ex As Exception

            Helpers.WorkspaceHelpers.HideWaiting()
            ' Err.Number and Err.Description come from the exception caught here.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "frmReadGLInformation() fails!", MessageBoxIcon.Exclamation, False)
        End Try


    End Sub

    Private Sub frmGLInformation_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens help; F2 is handled independently, so both checks run on every key.
        If e.KeyCode = Keys.F1 Then Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        If e.KeyCode = Keys.F2 Then Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            ' Errors while applying the language are ignored, so Load continues with the default
            ' captions.
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Handles both the exit button and its label, so clicking either one closes the form.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click, labelExit.Click
        Close()
    End Sub


End Class
