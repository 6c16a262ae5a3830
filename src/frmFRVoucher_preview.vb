' Shows a voucher report in an embedded FastReport preview and lets the user redesign, reset,
' export or import its layout. Each layout is a row in tblVouchers_Reports, keyed by report name.
' RefreshReports writes the stored layout to a .frf file under Reports\Easy, then loads that file
' into PreviewControl1. Design, reset and import change the stored row and then call
' RefreshReports, so the file and preview are rebuilt from the database. ShowVoucher must run
' first, because it sets the report name and voucher IDs that every other member reads.
Option Compare Text

Imports Helpers
Imports Logging
Imports AppConfig
Imports AppData
Imports FileTextHelpers
Imports SessionState
Imports Text2

Public Class frmFRVoucher_preview

    ''' <summary>
    ''' Key into tblVouchers_Reports and the base name of the .frf working file; every query and
    ''' file path here uses it.
    ''' </summary>
    Private strCurrentReportName As String
    ''' <summary>
    ''' One or more voucher IDs joined by commas; it is passed to BuildSplitVoucherTable and shown
    ''' in the window title.
    ''' </summary>
    Private strVoucherID As String
    ''' <summary>
    ''' Stays False until ShowVoucher finishes. Setting the combo box texts during ShowVoucher can
    ''' raise their SelectedIndexChanged handlers, and this flag keeps them from rebuilding data and
    ''' writing settings back while the form is still loading.
    ''' </summary>
    Private blnShowRecInPreview As Boolean = False

    '
    ' Destructor(s)
    '
    Private Sub frmFRVoucher_preview_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Keeps the MDI parent's open-form list in step, since Load added this form to it.
        My.Forms.frmMDI.mFormList.Remove(Me)

        ' Saves the location only in the Normal state, so minimized or maximized bounds are never
        ' stored and later restored by Load.
        If Me.WindowState = FormWindowState.Normal Then
            Call WorkspaceHelpers.SaveFormLocation(Me)
        End If

    End Sub
    '
    ' Constructor(s)
    '
    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmFRVoucher_preview_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        ' Runs before the form is first shown, so the window opens at the place saved on its last
        ' close.
        Call WorkspaceHelpers.RestoreFormLocation(Me)

        System.Windows.Forms.Application.DoEvents()

        ' The empty Catch means a missing or unreadable image file leaves the buttons without
        ' images instead of stopping the load.
        Try

            btnExportToDataFile.Image = Image.FromFile(Application.StartupPath & "\Images\export_report.jpg")
            btnImportFromDataFile.Image = Image.FromFile(Application.StartupPath & "\Images\import_report.jpg")
            btnDesignPrintFormat.Image = Image.FromFile(Application.StartupPath & "\Images\design_report.jpg")
            btnRestoreDefaultFormat.Image = Image.FromFile(Application.StartupPath & "\Images\restore_default_report.jpg")

        Catch

        End Try

        'Change the interface language
        Call ChangeInterfaceLanguage()

        ' Registers the form with the MDI parent; FormClosing removes it again.
        My.Forms.frmMDI.mFormList.Add(Me)

    End Sub
    Private Sub btnDesignPrintFormat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDesignPrintFormat.Click

        ' The designer works on the .frf file that RefreshReports last wrote. ShowDialog blocks
        ' until it closes, so the file is read back only after the user is done.
        Dim objFRVoucher_design As New frmFRVoucher_design(Me.strCurrentReportName)
        objFRVoucher_design.ShowDialog()
        objFRVoucher_design.Dispose()

        Dim strAppPath As String = Application.StartupPath & "\Reports\Easy\" & Me.strCurrentReportName & ".frf"

        ' The designer may leave no .frf file at this path; in that case the method stops before
        ' touching the database.
        If FileHelper.FileExists(strAppPath) = False Then
            MessageBox.Show("Не сте избрали РАЗПЕЧАТВАЙ, а ЗАТВОРИ на Дизайнера!" & vbCrLf & "Възможно е да сте провалили тази форма - препоръчва се рестарт на програмата.", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim strDefinition As String = My.Computer.FileSystem.ReadAllText(strAppPath)

        ' The command builder creates the UPDATE from this SELECT, so Update can write the edited
        ' row back. The stored definition changes only when exactly one live row matches; zero or
        ' several matches leave the database unchanged.
        Dim str_SQL As String = "SELECT * FROM tblVouchers_Reports WHERE strVoucherName = ? AND blnIsDeleted = 0;"
        Dim cmd = New OleDb.OleDbDataAdapter(str_SQL, DatabaseModule.OpenUseConn())
        cmd.SelectCommand.Parameters.AddWithValue("?", If(Me.strCurrentReportName, ""))
        Dim cb = New OleDb.OleDbCommandBuilder(cmd)
        Dim tbl = New DataTable
        cmd.Fill(tbl)

        If tbl.Rows.Count = 1 Then
            tbl.Rows(0).Item("strDefinition") = strDefinition
            cmd.Update(tbl)
        End If

        ' Refresh the reports
        Call RefreshReports()

    End Sub
    ''' <summary>
    ''' Copies strDefinition_Default over strDefinition for the current report, after the user
    ''' confirms.
    ''' </summary>
    Private Sub btnRestoreDefaultFormat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRestoreDefaultFormat.Click

        If MessageBox.Show("ВНИМАНИЕ!" & vbCrLf & _
            "Векващ дизайн на отчета " & Me.strCurrentReportName & " ще бъде загубен!" & vbCrLf & vbCrLf & _
            "Желаете ли да възстановите автоматичния 'default' дизайн?", DatabaseModule.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Try

            Call WorkspaceHelpers.ShowWaiting("tblVouchers_Reports")

            Dim str_SQL As String = "SELECT * FROM tblVouchers_Reports WHERE strVoucherName = ? AND blnIsDeleted = 0;"
            Dim cmd = New OleDb.OleDbDataAdapter(str_SQL, DatabaseModule.OpenUseConn())
            cmd.SelectCommand.Parameters.AddWithValue("?", If(Me.strCurrentReportName, ""))
            Dim cb = New OleDb.OleDbCommandBuilder(cmd)
            Dim tbl = New DataTable
            cmd.Fill(tbl)

            If tbl.Rows.Count = 1 Then
                ' Resets only the live layout column; the default column is left as it is, so the
                ' reset can be done again later.
                tbl.Rows(0).Item("strDefinition") = tbl.Rows(0).Item("strDefinition_Default")
                cmd.Update(tbl)
            End If

            Dim lngI01 As Long
            ' Gives pending window messages a chance to run while the waiting display is still
            ' showing.
            For lngI01 = 1 To 1000
                System.Windows.Forms.Application.DoEvents()
            Next

            Call WorkspaceHelpers.HideWaiting()

        Catch er As Exception

            ' On failure the waiting display is still hidden, and the preview is still refreshed
            ' after the Try block.
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_btnRestoreDefaultFormat_Click", MessageBoxIcon.Exclamation, False)

            Call WorkspaceHelpers.HideWaiting()

        End Try

        ' Refresh the reports
        Call RefreshReports()

    End Sub
    ''' <summary>
    ''' Stores the records-per-page choice and rebuilds the preview with it.
    ''' </summary>
    Private Sub cbRecordsInOnePage_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbRecordsInOnePage.SelectedIndexChanged

        If blnShowRecInPreview = False Then
            Exit Sub
        End If

        ' ReportsReprint rebuilds the split voucher data from the current combo values; this must
        ' happen before RefreshReports renders it.
        If Me.ReportsReprint() = False Then
            Exit Sub
        End If

        ' Refresh the reports
        Call RefreshReports()

        Try

            Dim str_SQL As String = "SELECT * FROM tblVouchers WHERE strVoucherID = ? AND blnIsDeleted = 0;"
            Dim cmd = New OleDb.OleDbDataAdapter(str_SQL, DatabaseModule.OpenUseConn())
            cmd.SelectCommand.Parameters.AddWithValue("?", If(Me.strCurrentReportName, ""))
            Dim cb = New OleDb.OleDbCommandBuilder(cmd)
            Dim tbl = New DataTable
            cmd.Fill(tbl)

            ' Writes the setting back only when exactly one live voucher row matches; any error is
            ' shown to the user, not logged.
            If tbl.Rows.Count = 1 Then
                tbl.Rows(0).Item("strReportRecordsInPage") = Me.cbRecordsInOnePage.Text
                cmd.Update(tbl)
            End If

        Catch er As Exception

            MessageBox.Show(er.Message, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub
    ''' <summary>
    ''' Same flow as the records-per-page handler, but for the number of copies.
    ''' </summary>
    Private Sub cbCopies_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbCopies.SelectedIndexChanged

        If blnShowRecInPreview = False Then
            Exit Sub
        End If

        If Me.ReportsReprint() = False Then
            Exit Sub
        End If

        ' Refresh the reports
        Call RefreshReports()

        Try

            Dim str_SQL As String = "SELECT * FROM tblVouchers WHERE strVoucherID = ? AND blnIsDeleted = 0;"
            Dim cmd = New OleDb.OleDbDataAdapter(str_SQL, DatabaseModule.OpenUseConn())
            cmd.SelectCommand.Parameters.AddWithValue("?", If(Me.strCurrentReportName, ""))
            Dim cb = New OleDb.OleDbCommandBuilder(cmd)
            Dim tbl = New DataTable
            cmd.Fill(tbl)

            If tbl.Rows.Count = 1 Then
                ' Stored as the combo text; ShowVoucher reads it back into cbCopies the next time
                ' this voucher is opened.
                tbl.Rows(0).Item("strReportCopies") = Me.cbCopies.Text
                cmd.Update(tbl)
            End If

        Catch er As Exception

            MessageBox.Show(er.Message, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

    '
    ' Event: Export to .frv file
    '
    Private Sub btnExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExportToDataFile.Click

        ' Export copies the current working .frf file, not the database row, so it holds the
        ' layout last written by RefreshReports.
        Dim strAppPath As String = Application.StartupPath & "\Reports\Easy\" & Me.strCurrentReportName & ".frf"

        If FileHelper.FileExists(strAppPath) = False Then
            MessageBox.Show("Не сте избрали РАЗПЕЧАТВАЙ, а ЗАТВОРИ на Дизайнера!" & vbCrLf & "Възможно е да сте провалили тази форма - препоръчва се рестарт на програмата.", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim strFileToSave As String = ""
        Try
            Dim objSaveFileDialog As New SaveFileDialog

            With objSaveFileDialog

                .InitialDirectory = PathHelper.GetLastUsedPath(True)
                .Filter = "All Files (*.*)|*.*"
                .FileName = "Backup SolleVik.frv"
                ' The built-in overwrite prompt is off; the existence check below refuses any name
                ' that is already taken.
                .OverwritePrompt = False

                .Title = "Експорт в нов файл .frv"

                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    Dim strFileNameToSave As String = .FileName

                    ' Option Compare Text makes this = comparison case-insensitive, so ".frv" and
                    ' ".FRV" both match. For example, "Backup" becomes "Backup.frv", and "a.FRV"
                    ' is kept as it is.
                    If TextHelper.Right(strFileNameToSave, 4) = ".FRV" Then
                        strFileToSave = strFileNameToSave
                    Else
                        strFileToSave = strFileNameToSave & ".frv"
                    End If

                    If FileHelper.FileExists((strFileToSave)) Then
                        'File with the same name already exists.
                        MessageBox.Show("Файлът с име: " & strFileToSave & " вече съществува!", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    My.Computer.FileSystem.CopyFile(strAppPath, strFileToSave)

                End If

            End With
        Catch er As Exception

            ' Dialog or copy errors are logged and end the export, leaving no partial state in the
            ' database.
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_btnExportToDataFile_Click", MessageBoxIcon.Error, False)
            Exit Sub

        End Try

    End Sub
    '
    ' Event: Import from .frv file
    '
    Private Sub btnImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnImportFromDataFile.Click

        ' The chosen .frv file's whole text becomes the report's new stored definition.
        Dim srFileName As String = ""
        Dim strDefinition As String

        Dim objOpenFileDialog As New OpenFileDialog

        Try
            With objOpenFileDialog

                .InitialDirectory = PathHelper.GetLastUsedPath(False)
                .Filter = "Files *.frv|*.frv"

                ' Cancelling the dialog ends the import with no database change.
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    srFileName = .FileName()
                Else
                    Exit Sub
                End If

            End With
        Catch er As Exception
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_btnImportToDataFile_Click", MessageBoxIcon.Error, False)
            Exit Sub
        End Try

        If FileHelper.FileExists(srFileName) = False Then
            MessageBox.Show("Не е открит файла за импорт!", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        strDefinition = My.Computer.FileSystem.ReadAllText(srFileName)

        Dim str_SQL As String = "SELECT * FROM tblVouchers_Reports WHERE strVoucherName = ? AND blnIsDeleted = 0;"
        Dim cmd = New OleDb.OleDbDataAdapter(str_SQL, DatabaseModule.OpenUseConn())
        cmd.SelectCommand.Parameters.AddWithValue("?", If(Me.strCurrentReportName, ""))
        Dim cb = New OleDb.OleDbCommandBuilder(cmd)
        Dim tbl = New DataTable
        cmd.Fill(tbl)

        ' As in the design handler, the import changes the stored definition only when exactly one
        ' live row matches the current report name.
        If tbl.Rows.Count = 1 Then
            tbl.Rows(0).Item("strDefinition") = strDefinition
            cmd.Update(tbl)
        End If

        ' Refresh the reports
        Call RefreshReports()

    End Sub
    '
    ' Key Preview
    '
    Private Sub frmFRVoucher_preview_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help file, and F2 switches the report type through WorkspaceHelpers.
        If eventArgs.KeyCode = Keys.F1 Then
            Call WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf eventArgs.KeyCode = Keys.F2 Then
            Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If

    End Sub

    '
    ' Public Interface
    '
    Public Sub ChangeInterfaceLanguage()

        Dim strLanguage As String

        Try
            ' Caption lookups are keyed by form name and control name; the empty Catch leaves the
            ' current captions if a lookup fails.
            Call WorkspaceHelpers.ApplyFormLanguage(Me)

            labelPageRecordCount.Text = WorkspaceHelpers.GetReportValue(Me.Name, labelPageRecordCount.Name)
            labelCopies.Text = WorkspaceHelpers.GetReportValue(Me.Name, labelCopies.Name)

            btnDesignPrintFormat.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnDesignPrintFormat.Name)
            btnRestoreDefaultFormat.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnRestoreDefaultFormat.Name)
            btnExportToDataFile.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExportToDataFile.Name)
            btnImportFromDataFile.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnImportFromDataFile.Name)

        Catch

        End Try


        Try
            strLanguage = WorkspaceHelpers.ReportType

            ' Only "1 - ENGLISH" loads FastReport's built-in English strings; every other value
            ' loads the localization file under Configuration.
            If strLanguage = "1 - ENGLISH" Then

                Call FastReport.Utils.Res.LoadEnglishLocale()

            ElseIf strLanguage = "2 - БЪЛГАРСКИ" Then

                Call FastReport.Utils.Res.LoadLocale(Application.StartupPath & "\Configuration\FRLocalization.frl")

            Else
                Call FastReport.Utils.Res.LoadLocale(Application.StartupPath & "\Configuration\FRLocalization.frl")

            End If
        Catch

        End Try

    End Sub
    ''' <summary>
    ''' Entry point for callers. It stores the report name and voucher IDs, loads the saved copies
    ''' and records-per-page values into the combo boxes, builds the voucher data, then renders the
    ''' preview.
    ''' </summary>
    Public Sub ShowVoucher(ByVal strReportName As String, ByVal strVoucherID As String)

        Me.strCurrentReportName = strReportName
        Me.strVoucherID = strVoucherID

        '
        ' Refresh the printing params
        '
        Dim str_SQL As String = "SELECT * FROM tblVouchers WHERE strVoucherID = ? AND blnIsDeleted = 0;"
        Dim da = New OleDb.OleDbDataAdapter(str_SQL, DatabaseModule.OpenUseConn())
        da.SelectCommand.Parameters.AddWithValue("?", If(Me.strCurrentReportName, ""))
        Dim tbl = New DataTable
        da.Fill(tbl)

        ' With no matching voucher row the form closes and the flag stays False.
        If tbl.Rows.Count = 0 Then
            MessageBox.Show("Няма данни за ваучер", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        Else
            '
            ' Refresh the printing params
            '
            Me.cbCopies.Text = tbl.Rows(0).Item("strReportCopies").ToString()
            Me.cbRecordsInOnePage.Text = tbl.Rows(0).Item("strReportRecordsInPage").ToString()

        End If

        If Me.ReportsReprint() = False Then
            Exit Sub
        End If

        ' Refresh the reports
        Call RefreshReports()

        ' Set last, so the combo handlers act only on changes the user makes after the first
        ' render.
        Me.blnShowRecInPreview = True

    End Sub
    '
    ' Private interface
    '
    Private Sub RefreshReports()

        Dim str_SQL As String = "SELECT * FROM tblVouchers_Reports WHERE strVoucherName = ? AND blnIsDeleted = 0;"
        Dim da = New OleDb.OleDbDataAdapter(str_SQL, DatabaseModule.OpenUseConn())
        da.SelectCommand.Parameters.AddWithValue("?", If(Me.strCurrentReportName, ""))
        Dim tbl = New DataTable
        da.Fill(tbl)

        ' With no stored definition the form closes; later code would otherwise index row 0 of an
        ' empty table.
        If tbl.Rows.Count = 0 Then
            MessageBox.Show("Не са открити дефиниции", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If

        ' Commas in the ID list get a following space for display; for example, "12,15" shows as
        ' "12, 15". A Nothing strVoucherID, from calling this before ShowVoucher, would throw
        ' here.
        Me.Text = tbl.Rows(0).Item("strReportName") & _
                " - " & strVoucherID.Replace(",", ", ")

        Dim strAppPath As String = System.Windows.Forms.Application.StartupPath & "\Reports\Easy\" & Me.strCurrentReportName & ".frf"


        If FileHelper.FileExists(strAppPath) = True Then
            Try
                ' The file is deleted first because WriteAllText below is called with append set
                ' to True. Without the delete, the new definition would be added after the old
                ' file contents.
                Kill(strAppPath)
            Catch er As Exception
                Call AuditLog.WriteAuditEntry(Err.Number, "Възникна следната грешка: " & Err.Description, Me.Name & "_RefreshReports", MessageBoxIcon.Error, False)
            End Try

        End If

        '
        ' Define the design
        '
        Dim strDefinition As String
        strDefinition = CStr(tbl.Rows(0).Item("strDefinition"))

        Try
            My.Computer.FileSystem.WriteAllText(strAppPath, strDefinition, True)
        Catch er As Exception

            Call AuditLog.WriteAuditEntry(Err.Number, "Възможно е Принтер по подразбиране да не е избран или няма зададен такъв!" & vbCrLf & Err.Description, Me.Name & "_RefreshReports", MessageBoxIcon.Error, False)

        End Try
        '
        ' Load the report
        '
        Dim sqlStr = "SELECT * FROM tblCompanies"

        Try

            Dim sqlAdapter = New OleDb.OleDbDataAdapter(sqlStr, DatabaseModule.OpenUseConn())
            Dim sqlTable = New DataTable()
            sqlAdapter.Fill(sqlTable)

            Dim rep As FastReport.Report = New FastReport.Report

            ' Loads from the file just written, so the preview always reflects the stored
            ' definition.
            rep.Load(strAppPath)

            ' Replaces the first saved connection's string with the application's own, so the
            ' report reads the current database. The definition must contain at least one
            ' connection.
            rep.Dictionary.Connections(0).ConnectionString = DatabaseModule.connstr

            ' Supplies the company table under the name "tblCompanies" for the report to use
            ' alongside its own connection.
            rep.RegisterData(sqlTable, "tblCompanies")
            ' Renders into the form's embedded preview control instead of a separate preview
            ' window.
            rep.Preview = Me.PreviewControl1
            rep.Preview.UIStyle = FastReport.Utils.UIStyle.Office2007Blue
            rep.Show()

        Catch
            ' Error number 91 ends the method without an audit entry; any other error is logged.
            If Err.Number = 91 Then Exit Sub

            Call AuditLog.WriteAuditEntry(Err.Number, "Възникна следната грешка: " & Err.Description, Me.Name & "_RefreshReports", MessageBoxIcon.Error, False)
            Exit Sub

        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the split voucher data from strVoucherID and the two combo values; it has no False
    ''' path of its own. CInt throws unless both combo texts are numeric, for example "3".
    ''' </summary>
    Private Function ReportsReprint() As Boolean

        Call VoucherDb.BuildSplitVoucherTable(strVoucherID, CInt(Me.cbRecordsInOnePage.Text), CInt(Me.cbCopies.Text))

        Return True

    End Function

End Class
