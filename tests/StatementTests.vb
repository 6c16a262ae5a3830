Imports FinanceCommands
Imports SolleVik

''' <summary>
''' The financial-statement jobs that run without the report window (whose constructor stops at
''' its hidden toolbar icon names): the formula wizard, the report list and the formula computation.
''' </summary>
Public Class StatementTests

    Private Shared Function Rows(ByVal sql As String) As DataTable
        Return SqlExecutor.gSelectData_toDatatable(sql, AppConfig.DatabaseModule.OpenUseConn())
    End Function

    ''' <summary>Fresh data, opened as the start does, and the main window's list of open forms.</summary>
    Private Shared Sub Start()
        TestSession.OpenData()
        SolleVik.My.MyProject.Forms.frmMDI.mFormList = New ArrayList()
    End Sub

    Private Shared Sub Run(ByVal sql As String)
        Assert.True(SqlExecutor.SqlAction(sql, AppConfig.DatabaseModule.OpenUseConn()), sql)
    End Sub

    ''' <summary>
    ''' Once the next modal window of type T (a dialog or the message box) is up, hands it to act,
    ''' from inside its modal loop.
    ''' </summary>
    Private Shared Sub WhenShown(ByVal typeName As String, ByVal act As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso f.Visible AndAlso f.GetType().Name = typeName Then
                                       t.Stop()
                                       act(f)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Clicks the button with this result on the next message box.</summary>
    Private Shared Sub AnswerMessageBox(ByVal answer As DialogResult)
        WhenShown("MessageBoxForm", Sub(box)
                                        For Each c As Control In box.Controls
                                            If TypeOf c Is Button AndAlso DirectCast(c, Button).DialogResult = answer Then
                                                DirectCast(c, Button).PerformClick()
                                                Return
                                            End If
                                        Next
                                        box.DialogResult = answer
                                    End Sub)
    End Sub

    <Fact>
    Public Sub FormulaWizardBuildsACellFormula()
        Start()
        Run("UPDATE CashFlow SET CFCOAMT = 150 WHERE CFCO = '11'")
        Dim w As New frmUserDefineReport_formulaWizard()
        w.Show()
        ' Account page: the codes as the code range buttons' code list hands them back (the list
        ' itself stops loading at its hidden code-class query), shown with their names.
        w.strStartCode.Text = "1001"
        Assert.StartsWith("1001/", w.txtStartCode.Text)
        w.strEndCode.Text = "1002"
        For Each item As ListViewItem In w.listItemType.Items
            item.Selected = (item.Text = "Column")
        Next
        w.btnEnterFormula1.PerformClick()
        w.btnAdd.PerformClick()
        ' Math page: ROUND shows two parameter boxes.
        w.TabControl1.SelectedTab = w.pageMath
        For Each item As ListViewItem In w.listMathFunction.Items
            item.Selected = (item.Text = "ROUND")
        Next
        Assert.True(w.txtMathPrm2.Visible)
        Assert.False(w.txtMathPrm3.Visible)
        w.txtMathPrm1.Text = "10/3"
        w.txtMathPrm2.Text = "2"
        w.btnEnterFormula_math.PerformClick()
        w.btnAdd.PerformClick()
        ' Cash-flow page: the first cash flow goes in as its amount.
        w.TabControl1.SelectedTab = w.pageCashFlow
        w.listCashFlow.Items(0).Selected = True
        w.btnEnterFormula_cashFlow.PerformClick()
        w.btnAdd.PerformClick()
        ' Other functions.
        w.TabControl1.SelectedTab = w.pageMisc
        For Each item As ListViewItem In w.listMiscFunction.Items
            item.Selected = (item.Text = "IFF")
        Next
        Assert.StartsWith("IFF(", w.labelFunctionDesc4.Text)
        w.btnEnterFormula4.PerformClick()
        Assert.Equal("[1001]:[1002]AMT_AND_MOVE+ROUND(10/3,2)+150+IFF", w.txtFormula.Text)
        w.Close()
    End Sub

    ' A year offset picked from the list goes into the account formula.
    <Fact>
    Public Sub FormulaWizardTakesAYearOffset()
        Start()
        Dim w As New frmUserDefineReport_formulaWizard()
        w.Show()
        w.strStartCode.Text = "1001"
        w.strEndCode.Text = "1002"
        For Each item As ListViewItem In w.listItemType.Items
            item.Selected = (item.Text = "Column")
        Next
        w.txtYear.SelectedIndex = 0
        w.btnEnterFormula1.PerformClick()
        Assert.StartsWith("[1001]:[1002]AMT_AND_MOVE1", w.txtFormula.Text)
        w.Close()
    End Sub

    <Fact>
    Public Sub FormulaCellsAreWorkedOut()
        ' A formula cell as the sheet's calculation hands it on: mark, math functions, brackets.
        Assert.Equal("303.33", OleDbLookups.LookupHelpers.EvaluateFormula("=ROUND(10/3,2)+150*(1+1)"))
    End Sub

    <Fact>
    Public Sub AFormulaNotYetWorkedOutIsKeptForTheNextPass()
        Assert.Equal("=C5+1", OleDbLookups.LookupHelpers.EvaluateFormula("=C5+1"))
        ' Also as the first value of a function's list.
        Assert.Equal("=MAX(C5,1)", OleDbLookups.LookupHelpers.EvaluateFormula("=MAX(C5,1)"))
    End Sub

    <Fact>
    Public Sub APacketsFieldsGiveTheirValuesOnTheFirstLineAndWhenEmpty()
        ' The formula sums read a code's value from each row's packet of name=value lines.
        Assert.Equal(12.0R, CDbl(LegacyDataAccess.DatabaseHelper.ExtractNumericField("Qty=12" & vbLf & "Price=5" & vbLf, "Qty")))
        Assert.Equal(DBNull.Value, LegacyDataAccess.DatabaseHelper.ExtractNumericField(vbLf & "Qty=" & vbLf & "Price=5" & vbLf, "Qty"))
    End Sub

    <Fact>
    Public Sub AReportsGridFileIsKeptAsWritten()
        ' The report's grid file as its save reads it into FileContent and its open writes it out.
        Dim file As String = IO.Path.Combine(TestSession.ProgramFolder, "report_grid.cel")
        Assert.True(FileTextHelpers.FileHelper.WriteAllBytesToFile(file, New Byte() {1, 2, 3}))
        Assert.Equal(New Byte() {1, 2, 3}, FileTextHelpers.FileHelper.ReadAllBytesFromFile(file))
    End Sub

    Private Shared Function ListedReports(ByVal list As frmUserDefineReport_manage) As DataTable
        Return DirectCast(list.dgvDataList.DataSource, DataTable)
    End Function

    <Fact>
    Public Sub ReportListCreatesAnEmptyReport()
        Start()
        Dim list As New frmUserDefineReport_manage()
        list.Show()
        WhenShown("frmUserDefineReport_new", Sub(f)
                                                 Dim dialog As frmUserDefineReport_new = DirectCast(f, frmUserDefineReport_new)
                                                 dialog.txtReportName.Text = "Balance 2024"
                                                 dialog.labelEmptyReport.Checked = True
                                                 AnswerMessageBox(DialogResult.OK)
                                                 dialog.btnOK.PerformClick()
                                             End Sub)
        list.btnNew.PerformClick()
        Dim made As DataTable = Rows("SELECT * FROM ReportNumber WHERE ReportName = 'Balance 2024'")
        Assert.Equal(1, made.Rows.Count)
        ' The sample's report is number 1: the new one takes the next.
        Assert.Equal(2, CInt(made.Rows(0)("ReportNumber")))
        Assert.False(CBool(made.Rows(0)("ActiveReport")))
        Assert.Equal(99, Rows("SELECT * FROM ReportColType WHERE ReportNumber = 2").Rows.Count)
        Assert.Equal(2, ListedReports(list).Rows.Count)
        list.Close()
    End Sub

    <Fact>
    Public Sub ReportListCopiesAReport()
        Start()
        Run("INSERT INTO ReportColType (ReportNumber, ReportColNumber, ColWidth) VALUES (1, 1, '80'), (1, 2, '120')")
        Dim dialog As New frmUserDefineReport_new()
        dialog.Show()
        dialog.labelCopyFromExistingReport.Checked = True
        dialog.comboExistReport.SelectedValue = 1
        dialog.txtReportName.Text = "Balance copy"
        AnswerMessageBox(DialogResult.OK)
        dialog.btnOK.PerformClick()
        Dim made As DataTable = Rows("SELECT * FROM ReportNumber WHERE ReportName = 'Balance copy'")
        Assert.Equal(1, made.Rows.Count)
        Dim columns As DataTable = Rows("SELECT * FROM ReportColType WHERE ReportNumber = " & made.Rows(0)("ReportNumber") & " ORDER BY ReportColNumber")
        Assert.Equal(2, columns.Rows.Count)
        Assert.Equal("120", columns.Rows(1)("ColWidth"))
    End Sub

    <Fact>
    Public Sub ReportListRefusesToImportAMissingFile()
        Start()
        Dim dialog As New frmUserDefineReport_new()
        dialog.Show()
        dialog.txtReportName.Text = "Imported"
        dialog.labelImportExternalReport.Checked = True
        dialog.txtFileName.Text = IO.Path.Combine(TestSession.ProgramFolder, "ReportDefine", "missing.define")
        AnswerMessageBox(DialogResult.OK)
        dialog.btnOK.PerformClick()
        Assert.True(dialog.Visible)
        Assert.Equal(1, Rows("SELECT * FROM ReportNumber").Rows.Count)
        dialog.Close()
    End Sub

    Private Shared Sub SelectReport(ByVal list As frmUserDefineReport_manage, ByVal index As Integer)
        For Each cell As DataGridViewCell In list.dgvDataList.Rows(index).Cells
            If cell.Visible Then
                list.dgvDataList.CurrentCell = cell
                Exit For
            End If
        Next
    End Sub

    <Fact>
    Public Sub ReportListDeletesAReport()
        Start()
        Run("INSERT INTO ReportNumber (ActiveReport, ReportName, ReportNumber, TableName) VALUES (0, 'Old sheet', 2, '')")
        Dim list As New frmUserDefineReport_manage()
        list.Show()
        SelectReport(list, 1)
        AnswerMessageBox(DialogResult.Yes)
        list.btnDelete.PerformClick()
        Assert.Equal(0, Rows("SELECT * FROM ReportNumber WHERE ReportName = 'Old sheet'").Rows.Count)
        Assert.Equal(1, ListedReports(list).Rows.Count)
        list.Close()
    End Sub

    <Fact>
    Public Sub ReportListKeepsASystemReport()
        Start()
        Dim list As New frmUserDefineReport_manage()
        list.Show()
        SelectReport(list, 0)
        AnswerMessageBox(DialogResult.OK)
        list.btnDelete.PerformClick()
        Assert.Equal(1, Rows("SELECT * FROM ReportNumber").Rows.Count)
        list.Close()
    End Sub

    <Fact>
    Public Sub MoreSettingsSetTheSheetsColoursAndFrozenRows()
        Start()
        ' The report window cannot be made (its toolbar icons are named by hidden texts), so its
        ' sheet stands in an object of its class made without the constructor.
        Dim report As frmUserDefineReport = DirectCast(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmUserDefineReport)), frmUserDefineReport)
        GC.SuppressFinalize(report)
        report.Grid1 = New FlexCell.Grid()
        report.Grid1.Rows = 10
        report.Grid1.Cols = 5
        Helpers.WorkspaceHelpers.UserDefineReportForm = report
        Dim settings As New frmUserDefineReport_moreSetting()
        settings.Show()
        settings.cboGridColor.SelectedItem = "Red"
        settings.cboFreezeRows.Value = 2
        Assert.Equal(Color.Red, report.Grid1.GridColor)
        Assert.Equal(2, report.Grid1.FrozenRows)
        settings.Close()
        Helpers.WorkspaceHelpers.UserDefineReportForm = Nothing
    End Sub

End Class
