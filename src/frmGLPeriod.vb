Imports System.Data.OleDb

Public Class frmGLPeriod
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The OK button and its caption label share this handler, so a click on either one saves the
    ''' period. The input is checked, the user confirms, and then a single DateDefault row is
    ''' inserted.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click
        ' The year is first passed through Text2.TextHelper.CheckYear, and whatever it returns
        ' must be exactly four characters long. Otherwise the year list is opened again.
        txtStartYear.Text = Text2.TextHelper.CheckYear(txtStartYear.Text)
        If txtStartYear.Text.Length <> 4 Then
            MsgBox(Logging.AuditLog.FormatRecordText(57, "", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            txtStartYear.Focus()
            txtStartYear.DroppedDown = True
            Exit Sub
        End If


        If txtStartMonth.Text.Length = 0 Then
            MsgBox(Logging.AuditLog.FormatRecordText(57, "", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            txtStartMonth.Focus()
            Exit Sub
        End If

        ' If the user answers No, the method returns and nothing is written.
        If MsgBox(Logging.AuditLog.FormatRecordText(72, "", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo, AppConfig.DatabaseModule.Title) = MsgBoxResult.No Then Exit Sub

        Try
            FinanceCommands.SqlExecutor.BeginTrans("frmGLPeriod.btnOK_Click()", AppConfig.DatabaseModule.OpenUseConn())
            Dim sqlCmd As String = "SELECT * FROM DateDefault"
            Dim dta As New OleDbDataAdapter(sqlCmd, AppConfig.DatabaseModule.OpenUseConn())
            ' The command builder generates the INSERT statement from the schema of the SELECT *
            ' query, so the table needs no hand-written insert command.
            Dim cmdBuilder As New OleDbCommandBuilder(dta)
            Dim dtb As New DataTable
            Dim dtr As DataRow
            ' Rows loaded here keep their Unchanged state, so Update sends only the newly added
            ' row.
            dta.Fill(dtb)

            dtr = dtb.NewRow
            ' The date text is assembled as year-month-01. With year 2024 and month 4, CDate
            ' parses "2024-4-01" as the first of that month.
            dtr("YearStartDate") = CDate(txtStartYear.Text & "-" & txtStartMonth.Text & "-01")
            dtr("YearEndDate") = Calendar.DateFormatter.LastDayOfMonth(CDate(dtr("YearStartDate")))
            dtb.Rows.Add(dtr)
            dta.Update(dtb)

            MsgBox(Logging.AuditLog.FormatRecordText(58, "", ""), MsgBoxStyle.Information, AppConfig.DatabaseModule.Title)
            ' Startup checks run again only after a successful insert.
            AppData2.DatabaseService.RunStartupChecks()
            Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(326, "", ""))
            Me.Close()

        Catch
            ' Any failure is written to the audit log and the form stays open for another try.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub
    Private Sub _FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' This removal pairs with the Add in the Load handler, so frmMDI.mFormList holds only
        ' forms that are still open.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub _Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If an image file is missing, the Catch swallows the error and the button centering in
        ' the same Try is skipped as well.
        Try
            imageWindow.Image = Image.FromFile(Application.StartupPath & "\ico-calen.ico")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\Action-no-icon.png")
            btnOK.Image     = Image.FromFile(Application.StartupPath & "\Action-yes-icon.png")

            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnOK, btnCancel})
            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelOK, labelCancel})
        Catch
        End Try

        ChangeInterfaceLanguage()
        Helpers.WorkspaceHelpers.HideWaiting()
        My.Forms.frmMDI.mFormList.Add(Me)

        Try
            ' ข้อความที่เอามาแสดงใน ComboBox ก็จะมี  ปีปัจจุบัน+1, ปีปัจจุบัน, ปีปัจจุบัน-1, ..., ปีปัจจุบัน-4
            txtStartYear.Items.Add(Year(Today) + 1)
            txtStartYear.Items.Add(Year(Today) + 0)
            txtStartYear.Items.Add(Year(Today) - 1)
            txtStartYear.Items.Add(Year(Today) - 2)
            txtStartYear.Items.Add(Year(Today) - 3)
            txtStartYear.Items.Add(Year(Today) - 4)
            ' The default year is the current year, the second entry in the list.
            txtStartYear.Text = Year(Today)

            ' The first month is selected by default. An empty month list would throw here, and
            ' the Catch hides that error.
            txtStartMonth.SelectedItem = txtStartMonth.Items(0)
        Catch
        End Try

    End Sub

    Private Sub _KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        ' If the language cannot be applied, the form keeps its designer text instead of failing
        ' to load.
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub
End Class
