Imports System.IO
Imports AppConfig

''' <summary>
''' Print, preview and export jobs: each runs through the program's own forms over the Excel and
''' FastReport stand-ins, and reads back what the job wrote (the CSV in ouTPutDATa, the preview's
''' pages, the layout text in the database).
''' </summary>
Public Class PrintTests

    ' Fresh data, read as the start does (frmMDI_Load, then the login's start checks), with the
    ' main window's list of open forms that every form joins.
    Private Shared Sub Start()
        TestSession.OpenData()
        SolleVik.My.MyProject.Forms.frmMDI.mFormList = New ArrayList()
        Logging.AuditLog.LoadTable()
        Helpers.WorkspaceHelpers.LoadSettingsData()
        Helpers.WorkspaceHelpers.LoadControlLayout()
        Helpers.WorkspaceHelpers.LoadReportTable()
        Helpers.WorkspaceHelpers.LoadThemeColors()
        Helpers.WorkspaceHelpers.LoadItemTable()
        AppData2.DatabaseService.RunStartupChecks()
    End Sub

    ' The export hands the workbook to the user; the Excel stand-in writes it when the program is
    ' next idle. Returns the lines of the one CSV file the export made.
    Private Shared Function ExportedLines(ByVal before As String()) As String()
        Application.RaiseIdle(EventArgs.Empty)
        Dim folder As String = Path.Combine(Application.StartupPath, "ouTPutDATa")
        Dim made As New List(Of String)(Directory.GetFiles(folder, "*.csv"))
        made.RemoveAll(Function(f) Array.IndexOf(before, f) >= 0)
        Assert.Equal(1, made.Count)
        Return File.ReadAllLines(made(0))
    End Function

    Private Shared Function CsvFiles() As String()
        Dim folder As String = Path.Combine(Application.StartupPath, "ouTPutDATa")
        Directory.CreateDirectory(folder)
        Return Directory.GetFiles(folder, "*.csv")
    End Function

    Private Const Layout As String = "<?xml version=""1.0"" encoding=""utf-8""?><Report><Dictionary><OleDbDataConnection Name=""Connection"" ConnectionString=""""/></Dictionary></Report>"
    Private Const Designed As String = "<?xml version=""1.0"" encoding=""utf-8""?><Report><Dictionary><OleDbDataConnection Name=""Designed"" ConnectionString=""""/></Dictionary></Report>"

    ' The folders the previews write their layout files to, which the build makes beside the program.
    Private Shared Sub MakePrintFolders()
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "FormatPrint"))
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "Reports", "Easy"))
    End Sub

    ' A modal window (a designer form, a message box, a file dialog) runs its own message loop; a
    ' timer in that loop finds the window and answers it as a user would.
    Private Shared Sub WhenShown(ByVal isIt As Func(Of Form, Boolean), ByVal answer As Action(Of Form))
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each shown As Form In New ArrayList(Application.OpenForms)
                                       If shown.Visible AndAlso isIt(shown) Then
                                           timer.Dispose()
                                           answer(shown)
                                           Return
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    Private Shared Sub AnswerYes()
        WhenShown(Function(f) f.GetType().Name = "MessageBoxForm",
                  Sub(f) f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Yes").PerformClick())
    End Sub

    ' The file dialog: the file name typed, then its Save/Open button.
    Private Shared Sub AnswerFile(ByVal fileName As String)
        WhenShown(Function(f) TypeOf f.AcceptButton Is Button AndAlso f.Controls.OfType(Of ComboBox)().Any(),
                  Sub(f)
                      f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                      CType(f.AcceptButton, Button).PerformClick()
                  End Sub)
    End Sub

    Private Shared Function Field(ByVal sql As String) As String
        Return CStr(Query(sql).Rows(0)(0))
    End Function

    ' The texts the preview control shows: the heading (report name, parameters) and its pages.
    Private Shared Function Shown(ByVal preview As Control) As String
        Dim text As New System.Text.StringBuilder()
        For Each c As Control In preview.Controls
            text.AppendLine(c.Text)
            If TypeOf c Is TabControl Then
                For Each page As TabPage In CType(c, TabControl).TabPages
                    text.AppendLine(page.Text)
                    For Each row As DataGridViewRow In CType(page.Controls(0), DataGridView).Rows
                        For Each cell As DataGridViewCell In row.Cells
                            text.Append(Convert.ToString(cell.Value)).Append("|")
                        Next
                        text.AppendLine()
                    Next
                Next
            End If
        Next
        Return text.ToString()
    End Function

    <Fact>
    Public Sub ListExportsToExcel()
        Start()
        Execute("INSERT INTO SM_Currency (CurrencyID, CurrencyName, ExchangeRate, IsBaseCurrency) VALUES ('EUR', 'Euro', 1.1, 0)")
        Dim before As String() = CsvFiles()
        Using form As New SolleVik.frmSMCurrency()
            form.Show()
            form.btnExportToExcel.PerformClick()
            Dim lines As String() = ExportedLines(before)
            Assert.Contains(lines, Function(l) l.StartsWith("CurrencyID,CurrencyIDPredefined,CurrencyName,ExchangeRate,"))
            Assert.Contains(lines, Function(l) l.StartsWith("EUR,,Euro,1.1,"))
        End Using
    End Sub

    ' An empty list is refused with a message before Excel is started: no file is written.
    <Fact>
    Public Sub EmptyListIsNotExported()
        Start()
        Dim before As String() = CsvFiles()
        Dim refused As Boolean = False
        CodeTableLoader.CodeTableLoader.LoadCodes()
        Using form As New SolleVik.frmCustomer()
            form.Show()
            Assert.Equal(0, form.dgvDBList.RowCount)
            WhenShown(Function(f) f.GetType().Name = "MessageBoxForm", Sub(f)
                                                                           refused = True
                                                                           f.Close()
                                                                       End Sub)
            form.btnExportToExcel.PerformClick()
            Application.RaiseIdle(EventArgs.Empty)
            Assert.True(refused)
            Assert.Equal(before.Length, CsvFiles().Length)
        End Using
    End Sub

    ' A format whose ReportName is the data query (the preview runs the name as its SQL).
    <Fact>
    Public Sub ReportPreviewShowsTheRegisteredRows()
        Start()
        MakePrintFolders()
        Execute("INSERT INTO SM_Currency (CurrencyID, CurrencyName, ExchangeRate, IsBaseCurrency) VALUES ('EUR', 'Euro', 1.1, 0)")
        Dim name As String = "SELECT CurrencyID, CurrencyName FROM SM_Currency"
        Execute("INSERT INTO FormatPrintReports (ReportName, Description, ReportData, DefaultReportData) VALUES ('" & name & "', 'Currencies', '" & Layout & "', '" & Layout & "')")
        Using preview As New SolleVik.frmFRReport_preview()
            preview.Show()
            preview.ShowReport(name, "Period: 2024", "Company")
            Assert.Equal("Currencies", preview.Text)
            Dim text As String = Shown(preview.PreviewControl1)
            Assert.Contains("P1 = Period: 2024", text)
            Assert.Contains("P2 = Company", text)
            Assert.Contains("DataSource (1)", text)
            Assert.Contains("EUR|Euro|", text)
        End Using
    End Sub

    <Fact>
    Public Sub VoucherPreviewShowsTheLayoutAndCompanyRows()
        Start()
        MakePrintFolders()
        Execute("INSERT INTO tblCompanies (ID) VALUES (7)")
        Using preview As New SolleVik.frmFRVoucher_preview()
            preview.Show()
            preview.ShowVoucher("voucher_I_en.VoucherDetail", "12,15")
            Assert.Equal("voucher_I_en.VoucherDetail - 12, 15", preview.Text)
            Assert.Equal("10", preview.cbRecordsInOnePage.Text)
            Assert.True(File.Exists(Path.Combine(Application.StartupPath, "Reports", "Easy", "voucher_I_en.VoucherDetail.frf")))
            Dim text As String = Shown(preview.PreviewControl1)
            Assert.Contains("tblCompanies (1)", text)
            Assert.Contains("7|", text)
        End Using
    End Sub

    ' Design, restore default, export and import of a book's print format (.frd).
    <Fact>
    Public Sub ReportFormatDesignRestoreExportImport()
        Start()
        MakePrintFolders()
        Dim where As String = "SELECT ReportData FROM FormatPrintReports WHERE ReportName = 'rptGeneralLedger.frx'"
        Dim exported As String = Path.Combine(Application.StartupPath, "ouTPutDATa", "exported.frd")
        Dim imported As String = Path.Combine(Application.StartupPath, "ouTPutDATa", "imported.frd")
        If File.Exists(exported) Then File.Delete(exported)
        File.WriteAllText(imported, Designed)
        Using preview As New SolleVik.frmFRReport_preview()
            preview.Show()
            preview.ShowReport("rptGeneralLedger.frx", "Period")

            WhenShown(Function(f) TypeOf f Is SolleVik.frmFRReport_design,
                      Sub(f)
                          CType(f, SolleVik.frmFRReport_design).txtDefinition.Text = Designed
                          CType(f, SolleVik.frmFRReport_design).btnSave.PerformClick()
                      End Sub)
            preview.btnDesignPrintFormat.PerformClick()
            Assert.Equal(Designed, Field(where))

            AnswerYes()
            preview.btnRestoreDefaultFormat.PerformClick()
            Assert.Equal(Layout, Field(where))

            AnswerFile(exported)
            preview.btnExportToDataFile.PerformClick()
            Assert.Equal(Layout, File.ReadAllText(exported))

            AnswerFile(imported)
            preview.btnImportFromDataFile.PerformClick()
            Assert.Equal(Designed, Field(where))
        End Using
    End Sub

    ' Design, restore default, export and import of a voucher's print format (.frv).
    <Fact>
    Public Sub VoucherFormatDesignRestoreExportImport()
        Start()
        MakePrintFolders()
        Dim where As String = "SELECT strDefinition FROM tblVouchers_Reports WHERE strVoucherName = '5'"
        Dim exported As String = Path.Combine(Application.StartupPath, "ouTPutDATa", "exported.frv")
        Dim imported As String = Path.Combine(Application.StartupPath, "ouTPutDATa", "imported.frv")
        If File.Exists(exported) Then File.Delete(exported)
        File.WriteAllText(imported, Designed)
        Using preview As New SolleVik.frmFRVoucher_preview()
            preview.Show()
            preview.ShowVoucher("5", "12;")

            WhenShown(Function(f) TypeOf f Is SolleVik.frmFRVoucher_design,
                      Sub(f)
                          CType(f, SolleVik.frmFRVoucher_design).txtDefinition.Text = Designed
                          CType(f, SolleVik.frmFRVoucher_design).btnSave.PerformClick()
                      End Sub)
            preview.btnDesignPrintFormat.PerformClick()
            Assert.Equal(Designed, Field(where))

            AnswerYes()
            preview.btnRestoreDefaultFormat.PerformClick()
            Assert.Equal(Layout, Field(where))

            AnswerFile(exported)
            preview.btnExportToDataFile.PerformClick()
            Assert.Equal(Layout, File.ReadAllText(exported))

            AnswerFile(imported)
            preview.btnImportFromDataFile.PerformClick()
            Assert.Equal(Designed, Field(where))
        End Using
    End Sub

    ' The message box's one button (OK).
    Private Shared Sub AnswerOK()
        WhenShown(Function(f) f.GetType().Name = "MessageBoxForm",
                  Sub(f) f.Controls.OfType(Of Button)().First().PerformClick())
    End Sub

    ' The layout file gone when the designer closes: a message, and the stored layout stays.
    <Fact>
    Public Sub ReportDesignWithoutItsLayoutFileIsRefused()
        Start()
        MakePrintFolders()
        Using preview As New SolleVik.frmFRReport_preview()
            preview.Show()
            preview.ShowReport("rptGeneralLedger.frx", "Period")
            File.Delete(Path.Combine(Application.StartupPath, "FormatPrint", "rptGeneralLedger.frx.frd"))
            WhenShown(Function(f) TypeOf f Is SolleVik.frmFRReport_design,
                      Sub(f)
                          AnswerOK()
                          f.Close()
                      End Sub)
            preview.btnDesignPrintFormat.PerformClick()
        End Using
        Assert.Equal(Layout, Field("SELECT ReportData FROM FormatPrintReports WHERE ReportName = 'rptGeneralLedger.frx'"))
    End Sub

    <Fact>
    Public Sub VoucherDesignWithoutItsLayoutFileIsRefused()
        Start()
        MakePrintFolders()
        Using preview As New SolleVik.frmFRVoucher_preview()
            preview.Show()
            preview.ShowVoucher("5", "12;")
            File.Delete(Path.Combine(Application.StartupPath, "Reports", "Easy", "5.frf"))
            WhenShown(Function(f) TypeOf f Is SolleVik.frmFRVoucher_design,
                      Sub(f)
                          AnswerOK()
                          f.Close()
                      End Sub)
            preview.btnDesignPrintFormat.PerformClick()
        End Using
        Assert.Equal(Layout, Field("SELECT strDefinition FROM tblVouchers_Reports WHERE strVoucherName = '5'"))
    End Sub

    ' A report with no print format: the preview says so once and closes.
    <Fact>
    Public Sub ReportWithoutAFormatIsRefusedOnce()
        Start()
        Dim boxes As Integer = 0
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each shown As Form In New ArrayList(Application.OpenForms)
                                       If shown.Visible AndAlso shown.GetType().Name = "MessageBoxForm" Then
                                           boxes += 1
                                           shown.DialogResult = DialogResult.OK
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Using preview As New SolleVik.frmFRReport_preview()
            preview.Show()
            preview.ShowReport("no such report")
        End Using
        timer.Dispose()
        Assert.Equal(1, boxes)
    End Sub

    ' The general ledger's page-break print opens its own print format, not the one without breaks.
    <Fact>
    Public Sub GeneralLedgerPageBreakPrintTakesItsOwnFormat()
        Start()
        MakePrintFolders()
        Using book As New SolleVik.frmAccountBook_generalLedger()
            book.Show()
            book.dgvDataList.Columns.Add("Code", "Code")
            book.dgvDataList.Rows.Add("1001")
            book.btnPrint_pagebreak.PerformClick()
            Dim preview As Form = SolleVik.My.MyProject.Forms.frmMDI.MdiChildren.OfType(Of SolleVik.frmFRReport_preview)().Last()
            Assert.Equal("rptGeneralLedger_PageBreak.frx", preview.Text)
            preview.Close()
        End Using
    End Sub

    ' The subsidiary ledger's grouped export reads the accounts and their lines from the data file
    ' and takes its headings from the ledger grid.
    <Fact>
    Public Sub SubsidiaryLedgerExportHoldsTheBooksRows()
        Start()
        Execute("INSERT INTO AccountCodes (code, codeAcc, del, level, mahiat, text) VALUES ('1111', '1111', '0', 1, '2', 'Cash')")
        Execute("INSERT INTO GeneralLedger (code, ID, Num, date2, text, debit, credit, sj, user2, correspondingPerson) VALUES ('1111', 1, 'PT001', '2024-01-05 00:00:00', 'Receipt', 100, 0, '1', 'Owner', 'Ann')")
        Dim before As String() = CsvFiles()
        Using book As New SolleVik.frmAccountBook_subsidiaryLedger()
            book.Show()
            ' The columns the ledger's own load binds (its SQL is hidden, StringId).
            For Each name As String In New String() {"ID", "date2", "Num", "Text", "Debit", "Credit", "code", "mrj3"}
                book.dgvDataList.Columns.Add(name, name)
            Next
            book.btnExportGroup.PerformClick()
            Dim lines As String() = ExportedLines(before)
            Assert.Contains(lines, Function(l) l.StartsWith("1111,Cash,"))
            Assert.Contains(lines, Function(l) l.Contains(",PT001,Receipt,100,0,1111,Ann"))
        End Using
    End Sub

End Class
