' A Windows Forms dialog that adds a new user-defined report to the ReportNumber and ReportColType
' tables. On Load the form fills a combo box with the active reports and registers itself in
' frmMDI.mFormList, and it removes itself on closing. The three radio buttons decide which inputs
' are enabled. On OK, ChkInput validates the input, and then either UserDefineReportEmpty or
' UserDefineReportCopy runs. Each of those takes the highest existing ReportNumber plus one,
' inserts the report row, and then inserts its column rows through adapters whose INSERT commands
' come from an OleDbCommandBuilder. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports AppConfig
Imports DataConversion
Imports FileTextHelpers
Imports Helpers
Imports Logging

Public Class frmUserDefineReport_new


    ''' <summary>
    ''' Undoes the Add to the MDI form list made in Load, so the list does not keep a reference to a
    ''' closed form.
    ''' </summary>
    Private Sub frmUserDefineReport_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmUserDefineReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Images are loaded from paths relative to the startup folder. Any failure here is
        ' swallowed, which also skips the centering calls in the same Try, so the form still opens
        ' without images.
        Try
            btnCancel.Image = Image.FromFile(System.Windows.Forms.Application.StartupPath & "..\..\Images\Buttons\btn_Cancel.png")
            btnOK.Image = Image.FromFile(System.Windows.Forms.Application.StartupPath & "..\..\Images\Buttons\btn_Save.png")
            btnInputFileName.Image = Image.FromFile(System.Windows.Forms.Application.StartupPath & "..\..\Images\Buttons\btn_back.png")
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnOK, btnCancel})
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelOK, labelCancel})
        Catch
        End Try
        ChangeInterfaceLanguage()
        Call WorkspaceHelpers.HideWaiting()
        'Add this form to the global form list
        Call My.Forms.frmMDI.mFormList.Add(Me)


        ' Only active reports are offered as copy sources. ReportName is shown, and ReportNumber
        ' becomes SelectedValue, which UserDefineReportCopy reads.
        Dim SQLStr As String
        SQLStr = "SELECT * FROM ReportNumber where ActiveReport = 1 "
        Dim Reader As New OleDbDataAdapter(SQLStr, DatabaseModule.OpenUseConn())
        Dim Data As New DataTable
        Reader.Fill(Data)
        comboExistReport.DataSource = Data
        comboExistReport.DisplayMember = "ReportName"
        comboExistReport.ValueMember = "ReportNumber"

    End Sub

    ''' <summary>
    ''' Returns True only when the checked mode has what it needs. Every mode needs a non-blank
    ''' name, copy mode also needs a selected report, and import mode also needs a path to an
    ''' existing file. Any exception is logged and counts as invalid input.
    ''' </summary>
    Private Function ChkInput() As Boolean
        Try
            ' Trim makes a name of only spaces count as empty.
            If Trim(Me.txtReportName.Text).Length = 0 Then
                MsgBox(AuditLog.FormatRecordText(205, "Vui lòng nhập tên của báo cáo ", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                txtReportName.Focus()
                Return False
            End If
            If Me.labelCopyFromExistingReport.Checked Then
                If Me.comboExistReport.SelectedValue Is Nothing Then
                    MsgBox(AuditLog.FormatRecordText(206, "Vui lòng chọn báo cáo cần copy ", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                    comboExistReport.Focus()
                    ' Drops the list open so the user can pick a source report straight away.
                    comboExistReport.DroppedDown = True
                    Return False
                End If
            ElseIf Me.labelImportExternalReport.Checked Then
                If ImeHelper.IsEmptyValue(txtFileName.Text) Then
                    MsgBox(AuditLog.FormatRecordText(243, "Bạn chưa chọn tên tập tin cần nhập từ bên ngoài ", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                    btnInputFileName.Focus()
                    Return False
                End If

                ' Runs only after the empty-path check, so FileExists always receives a non-empty
                ' path.
                If Not FileHelper.FileExists(txtFileName.Text) Then
                    MsgBox(AuditLog.FormatRecordText(244, "Tập tin mà bạn chọn không tồn tại hoặc bạn chưa chọn đúng tên tập tin cần nhập ", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                    btnInputFileName.Focus()
                    Return False
                End If

            End If
            Return True
        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "._ChkInput()", MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function

    Private Sub frmUserDefineReport_Keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            Call WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            Call WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

    Private Sub labelCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' A single handler serves all three radio buttons. Switching modes raises CheckedChanged on
    ''' both the old and the new button, so this runs twice, but it rebuilds the enabled state from
    ''' Checked each time and ends the same way.
    ''' </summary>
    Private Sub rdReport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
     labelImportExternalReport.CheckedChanged _
     , labelEmptyReport.CheckedChanged _
     , labelCopyFromExistingReport.CheckedChanged
        If Me.labelEmptyReport.Checked Then
            btnInputFileName.Enabled = False
            txtFileName.Enabled = False
            comboExistReport.Enabled = False

        ElseIf Me.labelCopyFromExistingReport.Checked Then
            btnInputFileName.Enabled = False
            txtFileName.Enabled = False
            comboExistReport.Enabled = True

        ElseIf Me.labelImportExternalReport.Checked Then
            btnInputFileName.Enabled = True
            txtFileName.Enabled = True
            comboExistReport.Enabled = False

        End If

    End Sub
    ''' <summary>
    ''' Opens the picker under ReportDefine beside the startup path, showing *.define and *.rp*
    ''' files. Only an OK result writes the path into txtFileName; Cancel keeps the previous text,
    ''' and errors are ignored.
    ''' </summary>
    Private Sub btnInputFileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputFileName.Click
        Dim dlg As New OpenFileDialog
        Try
            dlg.InitialDirectory = Application.StartupPath & "..\..\ReportDefine"
            dlg.Filter = "Define template files | *.define;*.rp*"
            dlg.Title = AuditLog.FormatRecordText(245, "Please select the report file for importing", "")
            Dim dlgResult As DialogResult
            dlgResult = dlg.ShowDialog(Me)
            If dlgResult = Windows.Forms.DialogResult.OK Then
                Dim fullFileName As String = dlg.FileName
                txtFileName.Text = fullFileName
            End If

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the Try because ChkInput handles its own errors. If the chosen
    ''' routine throws, the error is logged and the form stays open with the user's entries intact;
    ''' otherwise the message is shown and the form closes.
    ''' </summary>
    Private Sub labelOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click
        If Not ChkInput() Then Exit Sub
        Try

            If Me.labelEmptyReport.Checked Then
                Call Me.UserDefineReportEmpty()
            ElseIf Me.labelCopyFromExistingReport.Checked Then
                Call Me.UserDefineReportCopy()
            End If
            MsgBox(AuditLog.FormatRecordText(212, "[UserReportName]", ""), MsgBoxStyle.OkOnly + MsgBoxStyle.Information, DatabaseModule.Title)
            Me.Close()
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".labelOK_Click", MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Creates an empty report: one ReportNumber row under the next free number, plus 99
    ''' ReportColType rows numbered 1 to 99 that carry only the report and column numbers.
    ''' </summary>
    Private Sub UserDefineReportEmpty()
        Dim SQLStr As String

        ' The whole table is loaded so that Max can be computed and so the command builder can
        ' derive an INSERT from the SELECT *.
        SQLStr = "SELECT * FROM ReportNumber"
        Dim ReportNumberAdapter As New OleDbDataAdapter(SQLStr, DatabaseModule.OpenUseConn())
        Dim ReportNumberCommandBuilder As New OleDbCommandBuilder(ReportNumberAdapter)
        Dim ReportNumberTable As New DataTable
        ReportNumberAdapter.Fill(ReportNumberTable)

        Dim newReportNumber As Int32
        ' Example: if the existing numbers are 3 and 7, Max gives 7 and the new number is 8; an
        ' empty table starts at 1.
        If ReportNumberTable.Rows.Count = 0 Then
            newReportNumber = 1
        Else
            newReportNumber = ReportNumberTable.Compute("Max(ReportNumber)", "") + 1
        End If
        Dim reportNumberRow As DataRow
        reportNumberRow = ReportNumberTable.NewRow()
        reportNumberRow("ReportNumber") = newReportNumber
        ' All four name columns get the same typed name.
        reportNumberRow("ReportName") = txtReportName.Text
        reportNumberRow("ReportName1") = txtReportName.Text
        reportNumberRow("ReportName2") = txtReportName.Text
        reportNumberRow("ReportName3") = txtReportName.Text
        ' DatabaseName comes from the first UserInfo row on the system connection. If that table
        ' has no rows, Rows(0) throws before any Update, so nothing is written.
        SQLStr = "SELECT * FROM UserInfo"
        Dim UserInfoAdapter As New OleDbDataAdapter(SQLStr, DatabaseModule.OpenSysConn())
        Dim userinfoTable As New DataTable
        UserInfoAdapter.Fill(userinfoTable)
        reportNumberRow("DatabaseName") = userinfoTable.Rows(0).Item("DatabaseName")
        reportNumberRow("TableName") = ""
        ' A new report starts inactive, so the copy combo, which filters on ActiveReport = 1, does
        ' not list it.
        reportNumberRow("ActiveReport") = False
        reportNumberRow("DefineDate") = Now()
        reportNumberRow("CompanyCode") = 2000

        ReportNumberTable.Rows.Add(reportNumberRow)
        ' Update sends only rows in the Added state, so this issues one INSERT and leaves the
        ' loaded rows untouched.
        ReportNumberAdapter.Update(ReportNumberTable)

        ' The full ReportColType table is loaded only for its schema and so the builder has a
        ' SELECT to derive the INSERT from. The 99 new rows leave every column other than the two
        ' keys at its default.
        SQLStr = "SELECT * FROM ReportColType"
        Dim colTypeAdapter As New OleDbDataAdapter(SQLStr, DatabaseModule.OpenUseConn())
        Dim colTypeCommandBuilder As New OleDbCommandBuilder(colTypeAdapter)
        Dim colTypeTable As New DataTable
        colTypeAdapter.Fill(colTypeTable)
        Dim i As Long
        For i = 1 To 99
            Dim colTypeRow As DataRow
            colTypeRow = colTypeTable.NewRow()
            colTypeRow("ReportNumber") = newReportNumber
            colTypeRow("ReportColNumber") = i
            colTypeTable.Rows.Add(colTypeRow)
        Next
        colTypeAdapter.Update(colTypeTable)

    End Sub

    ''' <summary>
    ''' Creates a copy of the selected report under the next free number. It takes DatabaseName,
    ''' TableName and CompanyCode from the source row and duplicates each of the source report's
    ''' column rows.
    ''' </summary>
    Private Sub UserDefineReportCopy()

        Dim SQLStr As String

        SQLStr = "SELECT * FROM ReportNumber"
        Dim ReportNumberAdapter As New OleDbDataAdapter(SQLStr, DatabaseModule.OpenUseConn())
        Dim ReportNumberCommandBuilder As New OleDbCommandBuilder(ReportNumberAdapter)
        Dim ReportNumberTable As New DataTable
        ReportNumberAdapter.Fill(ReportNumberTable)

        Dim newReportNumber As Int32
        If ReportNumberTable.Rows.Count = 0 Then
            newReportNumber = 1
        Else
            ' This uses the same Max + 1 rule as UserDefineReportEmpty; for example, a highest
            ' number of 12 gives 13.
            newReportNumber = ReportNumberTable.Compute("Max(ReportNumber)", "") + 1
        End If

        ' ChkInput has already ensured SelectedValue is not Nothing. Rows(0) below expects exactly
        ' this source report to exist.
        SQLStr = "SELECT * FROM ReportNumber where ReportNumber=" & CInt(comboExistReport.SelectedValue)
        Dim existReportNumberAdapter As New OleDbDataAdapter(SQLStr, DatabaseModule.OpenUseConn())
        Dim existReportNumberTable As New DataTable
        existReportNumberAdapter.Fill(existReportNumberTable)

        Dim reportNumberRow As DataRow
        reportNumberRow = ReportNumberTable.NewRow()
        reportNumberRow("ReportNumber") = newReportNumber
        reportNumberRow("ReportName") = txtReportName.Text
        reportNumberRow("ReportName1") = txtReportName.Text
        reportNumberRow("ReportName2") = txtReportName.Text
        reportNumberRow("ReportName3") = txtReportName.Text
        reportNumberRow("DatabaseName") = existReportNumberTable.Rows(0).Item("DatabaseName")
        reportNumberRow("TableName") = existReportNumberTable.Rows(0).Item("TableName")
        ' The copy starts inactive whatever the source's state, so it does not appear in the
        ' combo's list of active reports.
        reportNumberRow("ActiveReport") = False
        reportNumberRow("DefineDate") = Now()
        reportNumberRow("CompanyCode") = existReportNumberTable.Rows(0).Item("CompanyCode")

        ReportNumberTable.Rows.Add(reportNumberRow)
        ReportNumberAdapter.Update(ReportNumberTable)


        ' The whole table is loaded for its schema and INSERT generation; the source report's rows
        ' are fetched separately below.
        SQLStr = "SELECT * FROM ReportColType"
        Dim colTypeAdapter As New OleDbDataAdapter(SQLStr, DatabaseModule.OpenUseConn())
        Dim colTypeCommandBuilder As New OleDbCommandBuilder(colTypeAdapter)
        Dim colTypeTable As New DataTable
        colTypeAdapter.Fill(colTypeTable)

        SQLStr = "SELECT * FROM ReportColType where ReportNumber=" & CInt(comboExistReport.SelectedValue)
        Dim existColTypeAdapter As New OleDbDataAdapter(SQLStr, DatabaseModule.OpenUseConn())
        Dim existColTypeTable As New DataTable
        existColTypeAdapter.Fill(existColTypeTable)
        Dim colRow As DataRow
        ' Each source column row becomes one new row, so the copy has as many columns as the
        ' source, and none if the source has none. ReportColNumber is kept so the layout matches;
        ' only the columns listed here are copied, and the rest take their defaults.
        For Each colRow In existColTypeTable.Rows
            Dim colTypeRow As DataRow
            colTypeRow = colTypeTable.NewRow()
            colTypeRow("ReportNumber") = newReportNumber
            colTypeRow("ReportColNumber") = colRow("ReportColNumber")
            colTypeRow("ColWidth") = colRow("ColWidth")
            colTypeRow("HorizontalAlignment") = colRow("HorizontalAlignment")
            colTypeRow("VerticalAlignment") = colRow("VerticalAlignment")
            colTypeRow("BackColor") = colRow("BackColor")
            colTypeRow("ForeColor") = colRow("ForeColor")
            colTypeRow("Font") = colRow("Font")
            colTypeRow("FontSize") = colRow("FontSize")
            colTypeRow("Format") = colRow("Format")
            colTypeRow("NumberFormat") = colRow("NumberFormat")
            colTypeRow("Comment") = colRow("Comment")
            colTypeRow("BorderTopWeight") = colRow("BorderTopWeight")
            colTypeRow("BorderLeftWeight") = colRow("BorderLeftWeight")
            colTypeRow("BorderBottomWeight") = colRow("BorderBottomWeight")
            colTypeRow("BorderRightWeight") = colRow("BorderRightWeight")
            colTypeRow("BorderTopColor") = colRow("BorderTopColor")
            colTypeRow("BorderBottomColor") = colRow("BorderBottomColor")
            colTypeRow("BorderRightColor") = colRow("BorderRightColor")
            colTypeRow("BorderLeftColor") = colRow("BorderLeftColor")
            colTypeRow("Wordwrap") = colRow("Wordwrap")
            colTypeRow("TabStop") = colRow("TabStop")
            colTypeRow("TabOrder") = colRow("TabOrder")
            colTypeRow("ExcelStartRow") = colRow("ExcelStartRow")
            colTypeRow("ExcelEndRow") = colRow("ExcelEndRow")
            colTypeRow("ExcelStartCol") = colRow("ExcelStartCol")
            colTypeRow("ExcelEndCol") = colRow("ExcelEndCol")

            colTypeTable.Rows.Add(colTypeRow)
        Next
        ' As with the report row, only the added rows are inserted.
        colTypeAdapter.Update(colTypeTable)


    End Sub

    ''' <summary>
    ''' In copy mode, picking a source proposes a name; for example, "Sales" becomes "Sales_COPY".
    ''' This overwrites any typed name. It runs only when the selection changes, so checking copy
    ''' mode afterwards does not refill the name.
    ''' </summary>
    Private Sub comboExistReport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboExistReport.SelectedIndexChanged
        Try
            If Me.labelCopyFromExistingReport.Checked Then
                txtReportName.Text = comboExistReport.Text + "_COPY"
            End If
        Catch

        End Try
    End Sub

End Class
