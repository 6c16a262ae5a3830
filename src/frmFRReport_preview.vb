' Previews a FastReport print form whose layout text is stored in the ReportData column of
' FormatPrintReports, looked up by report name. The public ShowReport records the report name and
' up to three parameters, then the private ShowReport writes ReportData to a .frd file under
' FormatPrint, loads data and shows the report in PreviewControl1. The design, restore-default and
' import buttons each overwrite ReportData for the matching row and then call the private
' ShowReport to redraw. Export copies the .frd file on disk to a chosen location. Option Compare
' Text makes the string comparisons below case-insensitive.
Option Compare Text
Imports FastReport
Imports FastReport.Utils
Imports Helpers
Imports Logging
Imports AppConfig
Imports FileTextHelpers
Partial Public Class frmFRReport_preview
    ''' <summary>
    ''' Set only by the public ShowReport; every handler builds its query and .frd path from it, so
    ''' that method must run before any button is used.
    ''' </summary>
    Dim m_strReportName As String
    ''' <summary>
    ''' P1 to P3 default to empty, and an empty value means the parameter is not passed to the
    ''' report.
    ''' </summary>
    Dim m_strP1 As String = ""
    Dim m_strP2 As String = ""
    Dim m_strP3 As String = ""

    Private Sub frmFRReport_preview_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pairs with the Add in Load, so the MDI list holds only open forms.
        My.Forms.frmMDI.mFormList.Remove(Me)
        '
        If Me.WindowState = FormWindowState.Normal Then
            ' Saved only in the Normal state, so a maximized or minimized size is not stored as
            ' the form's position.
            WorkspaceHelpers.SaveFormLocation(Me)
        End If
    End Sub


    Private Sub frmFRReport_preview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WorkspaceHelpers.RestoreFormLocation(Me)
        '
        Application.DoEvents()
        '
        Try
            ' A missing or unreadable icon throws and skips the remaining icons, but the empty
            ' Catch lets language setup and registration still run.
            Me.btnExportToDataFile.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Images\excel.png")
            Me.btnImportFromDataFile.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Images\pb05.png")
            Me.btnDesignPrintFormat.Image = Image.FromFile(Application.StartupPath & "\Images\b29.png")
            Me.btnRestoreDefaultFormat.Image = Image.FromFile(Application.StartupPath & "\Images\ub37.png")
        Catch
        End Try
        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub btnDesignPrintFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDesignPrintFormat.Click

        Dim DesignerForm As New frmFRReport_design(m_strReportName)
        Dim sReportData As String
        Dim sFileName As String

        Dim strSQL As String
        Dim adp As OleDb.OleDbDataAdapter
        Dim cmd As OleDb.OleDbCommandBuilder
        Dim dt As DataTable

        ' The designer runs modally, so the .frd file is read back only after it closes.
        DesignerForm.ShowDialog()
        DesignerForm.Dispose()

        sFileName = Application.StartupPath & "\FormatPrint\" & m_strReportName & ".frd"

        ' The file is the one written by the last ShowReport; without it there is nothing to
        ' store, so the database is left unchanged.
        If Not (FileHelper.FileExists(sFileName)) Then
            MessageBox.Show("Вы не можете форматировать эту печатную форму, нет файла формата печати", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        sReportData = My.Computer.FileSystem.ReadAllText(sFileName)

        strSQL = "SELECT * from FormatPrintReports WHERE ReportName=?"
        adp = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        adp.SelectCommand.Parameters.AddWithValue("ReportName", If(m_strReportName, ""))
        ' The command builder derives the UPDATE used by adp.Update from the SELECT *, which needs
        ' the table to return a primary key or unique column.
        cmd = New OleDb.OleDbCommandBuilder(adp)
        dt = New DataTable
        adp.Fill(dt)
        '
        If dt.Rows.Count = 1 Then
            dt.Rows(0).Item("ReportData") = sReportData
            adp.Update(dt)
        End If
        '
        ShowReport()
    End Sub

    Private Sub btnRestoreDefaultFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreDefaultFormat.Click

        Dim strSQL As String
        Dim adp As OleDb.OleDbDataAdapter
        Dim cmd As OleDb.OleDbCommandBuilder
        Dim dt As DataTable

        If MessageBox.Show("Вернуть печатной форме " & m_strReportName & " формат по умолчанию?", DatabaseModule.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Return
        End If

        Try
            WorkspaceHelpers.ShowWaiting("Восстанавливаем формат печатной формы...")
            '
            strSQL = "SELECT * from FormatPrintReports WHERE ReportName=?"
            adp = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            adp.SelectCommand.Parameters.AddWithValue("ReportName", If(m_strReportName, ""))
            cmd = New OleDb.OleDbCommandBuilder(adp)
            dt = New DataTable
            adp.Fill(dt)

            If dt.Rows.Count = 1 Then
                ' Copies the stored default layout over the working layout in the same row.
                dt.Rows(0).Item("ReportData") = dt.Rows(0).Item("DefaultReportData")
                adp.Update(dt)
            End If

            ' Pumps the message queue repeatedly so the waiting window can repaint before it is
            ' hidden.
            For iK As Long = 1 To 1000
                Application.DoEvents()
            Next
            WorkspaceHelpers.HideWaiting()
        Catch ex As Exception
            ' On failure the error is logged and the waiting window hidden, and the report is
            ' still reloaded from whatever the database holds.
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnRestoreDefaultFormat_Click", MessageBoxIcon.Exclamation, False)
            WorkspaceHelpers.HideWaiting()
        End Try
        '
        ShowReport()
    End Sub

    Private Sub btnSaveReportToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToDataFile.Click

        Dim sFileName As String
        Dim sFileNameExt As String
        Dim dlgSaveFile As SaveFileDialog

        ' Export copies the file on disk, not the database value, so it reflects the last
        ' ShowReport.
        sFileName = Application.StartupPath & "\FormatPrint\" & m_strReportName & ".frd"

        If Not (FileHelper.FileExists(sFileName)) Then
            MessageBox.Show("Вы не можете экспортировать эту печатную форму в файл, нет файла формата печати", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        dlgSaveFile = New SaveFileDialog()
        sFileNameExt = ""

        Try

            dlgSaveFile.InitialDirectory = SessionState.PathHelper.GetWorkFolder(True)
            dlgSaveFile.Filter = "Form files|*.frd"
            dlgSaveFile.FileName = "data.frd"
            ' The overwrite prompt is off because the code appends the extension first and then
            ' refuses existing files itself.
            dlgSaveFile.OverwritePrompt = False
            dlgSaveFile.Title = "Сохраняем файл"

            If dlgSaveFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                sFileNameExt = dlgSaveFile.FileName

                ' The check ignores case, so "Report" becomes "Report.frd" while "A.FRD" is kept
                ' as is.
                If (Text2.TextHelper.Right(sFileNameExt, 4) = ".frd") Then
                Else
                    sFileNameExt = sFileNameExt & ".frd"
                End If

                If (FileHelper.FileExists(sFileNameExt)) Then
                    MessageBox.Show("Файл " & sFileNameExt & " уже существует!", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If

                ' CopyFile without an overwrite argument fails on an existing target, which the
                ' check above already rules out.
                My.Computer.FileSystem.CopyFile(sFileName, sFileNameExt)
            End If
        Catch ex As Exception
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnSaveReportToFile_Click", MessageBoxIcon.Error, False)
        End Try
    End Sub

    Private Sub btnImportFormatPrintFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportFromDataFile.Click

        Dim strSQL As String
        Dim adp As OleDb.OleDbDataAdapter
        Dim cmd As OleDb.OleDbCommandBuilder
        Dim dt As DataTable
        Dim sFileNameOpen As String
        Dim sReportData As String
        Dim dlgOpenFile As OpenFileDialog
        '
        sFileNameOpen = ""
        '
        Dim sFileName As String
        dlgOpenFile = New OpenFileDialog()
        Try

            dlgOpenFile.InitialDirectory = SessionState.PathHelper.GetWorkFolder(False)
            dlgOpenFile.Filter = "Form files|*.frd"
            ' Cancelling the dialog returns before the database is touched.
            If dlgOpenFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                sFileName = dlgOpenFile.FileName
                sFileNameOpen = sFileName
            Else
                Return
            End If
            '
        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnImportFormatPrintFromFile_Click", MessageBoxIcon.Error, False)
            Return
        End Try
        '
        If Not (FileHelper.FileExists(sFileNameOpen)) Then
            MessageBox.Show("Нет выбранного файла! Операция прервана.", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' The whole chosen file becomes the new ReportData text.
        sReportData = My.Computer.FileSystem.ReadAllText(sFileNameOpen)

        strSQL = "SELECT * from FormatPrintReports WHERE ReportName=?"
        adp = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        adp.SelectCommand.Parameters.AddWithValue("ReportName", If(m_strReportName, ""))
        cmd = New OleDb.OleDbCommandBuilder(adp)
        dt = New DataTable
        adp.Fill(dt)

        ' Same single-row rule as the design button: zero or several matches leave the table
        ' unchanged.
        If dt.Rows.Count = 1 Then
            dt.Rows(0).Item("ReportData") = sReportData
            adp.Update(dt)
        End If

        ShowReport()
        '
    End Sub

    Private Sub frmFRReport_preview_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' F1 opens help; F2 calls the helper that switches the report type and closes forms.
        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            Call WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F2 Then
            Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
        '
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            Call WorkspaceHelpers.ApplyFormLanguage(Me)
            ' Button captions are looked up by form name and button name, so renaming a button
            ' changes its lookup key.
            Me.btnDesignPrintFormat.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnDesignPrintFormat.Name)
            Me.btnRestoreDefaultFormat.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnRestoreDefaultFormat.Name)
            Me.btnExportToDataFile.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportToDataFile.Name)
            Me.btnImportFromDataFile.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnImportFromDataFile.Name)
        Catch
        End Try
        '
        Try
            ' Only "Английский" loads the built-in English locale; "Русский" and any other value
            ' load Russian.frl, and a load failure is ignored.
            Select Case WorkspaceHelpers.ReportType
                Case "Английский"
                    Utils.Res.LoadEnglishLocale()
                Case "Русский"
                    Utils.Res.LoadLocale(Application.StartupPath & "\Reports\Russian.frl")
                Case Else
                    Utils.Res.LoadLocale(Application.StartupPath & "\Reports\Russian.frl")
            End Select
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Public entry point that stores the name and parameters in the fields the private overload
    ''' and the button handlers read.
    ''' </summary>
    Public Sub ShowReport(ByVal strReportName As String, Optional ByVal P1 As String = "", Optional ByVal P2 As String = "", Optional ByVal P3 As String = "")
        '
        m_strReportName = strReportName
        m_strP1 = P1
        m_strP2 = P2
        m_strP3 = P3

        Dim strSQL As String
        Dim adp As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        '
        strSQL = "SELECT * from FormatPrintReports WHERE ReportName=?"
        adp = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        adp.SelectCommand.Parameters.AddWithValue("ReportName", If(m_strReportName, ""))
        dt = New DataTable
        adp.Fill(dt)
        ' Closes the form without rendering when no row exists; the private overload repeats the
        ' same query and check.
        If dt.Rows.Count = 0 Then
            MessageBox.Show("Нет формата печати для этого отчета", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Return
        End If
        '
        ShowReport()

    End Sub

    Private Sub ShowReport()
        Dim strSQL As String
        Dim adp As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        '
        strSQL = "SELECT * from FormatPrintReports WHERE ReportName=?"
        adp = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        adp.SelectCommand.Parameters.AddWithValue("ReportName", If(m_strReportName, ""))
        dt = New DataTable
        adp.Fill(dt)
        If dt.Rows.Count = 0 Then
            MessageBox.Show("Нет формата печати для этого отчета", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Return
        End If
        '
        Me.Text = CStr(dt.Rows(0).Item("Description"))

        Dim str_FileName As String
        Dim str_Name As String
        Dim str_ReportData As String

        '
        str_FileName = Application.StartupPath & "\FormatPrint\" & m_strReportName & ".frd"
        ' The old file is deleted first because the write below appends; if deletion fails, the
        ' error is logged and the new text is appended to the old content.
        If (FileHelper.FileExists(str_FileName)) Then
            Try
                Kill(str_FileName)
            Catch ex As Exception
                Call AuditLog.WriteAuditEntry(Err.Number, "Не могу удалить файл: " & Err.Description, Me.Name & ".ShowReport(1)", MessageBoxIcon.Error, False)
            End Try
        End If

        ' The ReportName column value is later passed as the command text of the data adapter, so
        ' it serves as the query for the report's data.
        str_Name = CStr(dt.Rows(0).Item("ReportName"))
        str_ReportData = CStr(dt.Rows(0).Item("ReportData"))
        Try
            ' With the file deleted, append mode creates it fresh; a write failure is logged and
            ' the Load below then meets a missing or stale file.
            My.Computer.FileSystem.WriteAllText(str_FileName, str_ReportData, True)
        Catch ex As Exception
            Call AuditLog.WriteAuditEntry(Err.Number, "Не могу создать файл: " & Err.Description, Me.Name & ".ShowReport(2)", MessageBoxIcon.Error, False)
        End Try

        Try
            ' Runs the stored query text on the application connection; its rows are the data
            ' source registered with the report.
            Dim adp04 As New OleDb.OleDbDataAdapter(str_Name, DatabaseModule.OpenUseConn())
            Dim dt04 As New DataTable
            adp04.Fill(dt04)

            Dim rep As New FastReport.Report
            rep.Load(str_FileName)

            ' Replaces the first connection defined in the .frd with the application's connection
            ' string; the layout must define at least one connection.
            rep.Dictionary.Connections(0).ConnectionString = DatabaseModule.connstr

            ' The report layout refers to this table by the name "DataSource".
            rep.RegisterData(dt04, "DataSource")
            rep.Preview = Me.PreviewControl1

            ' Parameters are set only as a leading chain: P2 needs P1 and P3 needs P2, so P1=""
            ' with P2="5" sets none of them.
            If m_strP1.Length > 0 Then
                rep.SetParameterValue("P1", m_strP1)

                If m_strP2.Length > 0 Then
                    rep.SetParameterValue("P2", m_strP2)

                    If m_strP3.Length > 0 Then
                        rep.SetParameterValue("P3", m_strP3)
                    End If
                End If
            End If

            ' Because Preview was set, Show renders into the embedded PreviewControl1 rather than
            ' a separate window.
            rep.Show()

        Catch ex As Exception
            ' Any failure in loading data, the layout or parameters is logged, and the preview is
            ' left as it was.
            Call AuditLog.WriteAuditEntry(Err.Number, "Ошибка чтения формата печати: " & Err.Description, Me.Name & ".ShowReport(3)", MessageBoxIcon.Error, False)
        End Try

    End Sub

End Class
