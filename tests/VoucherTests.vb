Imports System.IO
Imports System.Reflection
Imports AppConfig
Imports SolleVik

''' <summary>
''' The voucher jobs of the function panel's group 01 and of the voucher list's toolbar, each run
''' through the program's own forms as far as their visible code reaches, then read back from the
''' data file or the forms.
''' </summary>
Public Class VoucherTests

    ' Fresh data opened as the start does, with what the start and the login leave behind: the
    ' main window's list of open forms, the grid colours, the settings rows, the owner logged in
    ' with the owner's rights, and the accounting period of 2024.
    Private Shared Sub Start()
        TestSession.OpenData()
        SolleVik.My.MyProject.Forms.frmMDI.mFormList = New ArrayList()
        Helpers.WorkspaceHelpers.LoadThemeColors()
        Helpers.WorkspaceHelpers.LoadItemTable()
        Security.RecordLookup.FilterValue = "Owner"
        Security.RecordLookup.LoadRows()
        Execute("DELETE FROM TB10001")
        Execute("INSERT INTO TB10001 (A0001, A0004) VALUES ('2024-01-01 00:00:00', '2024-12-31 00:00:00')")
        AppData2.DatabaseService.RunStartupChecks()
    End Sub

    ' Runs act on the dialog of type T once it shows (from a modal ShowDialog started next), from
    ' the dialog's own message loop rather than from a DoEvents inside its Load.
    Private Shared Sub WhenShown(Of T As Form)(ByVal act As Action(Of T))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   If New Diagnostics.StackTrace().ToString().Contains("DoEvents") Then Return
                                   For Each open As Form In Application.OpenForms
                                       If TypeOf open Is T AndAlso open.Visible Then
                                           timer.Stop()
                                           act(DirectCast(open, T))
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ' Runs the form's own handler of a mouse event (a click on a label, a header or a spin box).
    Private Shared Sub Raise(ByVal target As Object, ByVal handler As String, ByVal e As EventArgs)
        target.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {target, e})
    End Sub

    Private Shared Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    ' The voucher list as nav 0101 leaves it, holding the vouchers of GLJournal.
    Private Shared Function OpenList() As frmGLJournal
        Dim list As New frmGLJournal
        Helpers.WorkspaceHelpers.GlJournalForm = list
        list.Show()
        list.LoadParameterVoucher("1 = 1")
        Return list
    End Function

    Private Shared Sub AddVoucher(ByVal id As Integer, ByVal number As String, ByVal day As String)
        Execute("INSERT INTO GLJournal (ID, 凭证ID, 凭证编号, 凭证日期, VoucherDate, VoucherNo, strJournalID, journalid, accountingdate, Summary, Audited) " &
                "VALUES (" & id & ", " & id & ", '" & number & "', '" & day & "', '" & day & "', '" & number & "', '" & number & "', '" & number & "', '" & day & "', '" & number & "', 0)")
    End Sub

    <Fact>
    Public Sub BrowseAndFilterVouchers()
        Start()
        AddVoucher(1, "GJE24010001", "2024-01-05 00:00:00")
        AddVoucher(2, "GJE24020001", "2024-02-07 00:00:00")
        Execute("INSERT INTO FXJOURD (journalid, remark) VALUES ('GJE24010001', 'Office rent'), ('GJE24020001', 'Travel')")
        Using list As frmGLJournal = OpenList()
            Assert.Equal(2, list.dgvVoucherList.RowCount)
            WhenShown(Of frmGLJournal_filter)(Sub(filter)
                                                   filter.labelUserParameter.Checked = True
                                                   filter.strRemark.Text = "rent"
                                                   filter.btnOK.PerformClick()
                                               End Sub)
            list.btnFilter.PerformClick()
            Assert.Equal(1, list.dgvVoucherList.RowCount)
            Assert.Equal("GJE24010001", list.dgvVoucherList.Rows(0).Cells("凭证编号").Value)
            ' A remark no voucher holds shows none.
            WhenShown(Of frmGLJournal_filter)(Sub(filter)
                                                   filter.labelUserParameter.Checked = True
                                                   filter.strRemark.Text = "insurance"
                                                   filter.btnOK.PerformClick()
                                               End Sub)
            list.btnFilter.PerformClick()
            Assert.Equal(0, list.dgvVoucherList.RowCount)
        End Using
    End Sub

    ' The filter by voucher number lists that voucher; from a date, the vouchers from it (the
    ' filter writes its dates as 'M/d/yyyy h:mm:ss AM' text, compared with the stored dates as dates).
    <Fact>
    Public Sub FilterByVoucherNumberOrFromADateListsThoseVouchers()
        Start()
        AddVoucher(1, "GJE24010001", "2024-01-05 00:00:00")
        AddVoucher(2, "GJE24010002", "2024-01-06 00:00:00")
        AddVoucher(3, "GJE24010003", "2024-01-20 00:00:00")
        Execute("INSERT INTO FXJOURD (journalid, accountingdate) VALUES ('GJE24010001', '2024-01-05 00:00:00'), ('GJE24010002', '2024-01-06 00:00:00'), ('GJE24010003', '2024-01-20 00:00:00')")
        Using list As frmGLJournal = OpenList()
            Dim filterBy = Sub(criterion As Action(Of frmGLJournal_filter), expected As String)
                               WhenShown(Of frmGLJournal_filter)(Sub(filter)
                                                                      filter.labelUserParameter.Checked = True
                                                                      criterion(filter)
                                                                      filter.btnOK.PerformClick()
                                                                  End Sub)
                               list.btnFilter.PerformClick()
                               Assert.Equal(1, list.dgvVoucherList.RowCount)
                               Assert.Equal(expected, list.dgvVoucherList.Rows(0).Cells("凭证编号").Value)
                           End Sub
            filterBy(Sub(filter) filter.strJournalID.Text = "GJE24010002", "GJE24010002")
            filterBy(Sub(filter) filter.dtmStartDate.Text = "2024-01-10", "GJE24010003")
        End Using
    End Sub

    <Fact>
    Public Sub NewVoucherStartsWithTheMonthsFirstNumber()
        Start()
        Using list As frmGLJournal = OpenList()
            Dim number As String = "", day As String = "", maker As String = ""
            WhenShown(Of frmGLJournal_edit)(Sub(editor)
                                                 number = editor.strJournalID.Text
                                                 day = editor.dtmDate.Text
                                                 maker = editor.strDocMaker.Text
                                                 editor.Close()
                                             End Sub)
            list.btnNewVoucher.PerformClick()
            Assert.Equal("GJE24010001", number)
            Assert.Equal("2024-12-31", day)
            Assert.Equal("Owner", maker)
        End Using
    End Sub

    <Fact>
    Public Sub EditAndCopyCarryTheShownVoucher()
        Start()
        AddVoucher(1, "GJE24030004", "2024-03-15 00:00:00")
        Using list As frmGLJournal = OpenList()
            ' The header the list shows for its current voucher (LoadVoucher fills it through
            ' hidden field names).
            list.dtmDate.Text = "2024-03-15"
            list.strRemark.Text = "Office rent"
            list.intAttachVoucherNumber.Text = "2"
            Dim editDay As String = "", editRemark As String = "", copyDay As String = "", copyRemark As String = ""
            WhenShown(Of frmGLJournal_edit)(Sub(editor)
                                                 editDay = editor.dtmDate.Text
                                                 editRemark = editor.strRemark.Text
                                                 editor.Close()
                                             End Sub)
            list.btnEditVoucher.PerformClick()
            WhenShown(Of frmGLJournal_edit)(Sub(editor)
                                                 copyDay = editor.dtmDate.Text
                                                 copyRemark = editor.strRemark.Text
                                                 editor.Close()
                                             End Sub)
            list.btnDuplicate.PerformClick()
            Assert.Equal("2024-03-15", editDay)
            Assert.Equal("Office rent", editRemark)
            Assert.Equal("2024-12-31", copyDay)
            Assert.Equal("Office rent", copyRemark)
        End Using
    End Sub

    ' Template slot 1: a voucher saved as the template, then loaded into a new voucher and cleared.
    ' The lines' columns are hidden texts, so the test gives the lines table the columns Save reads.
    <Fact>
    Public Sub VoucherTemplateSavesLoadsAndClears()
        Start()
        Using list As frmGLJournal = OpenList()
            Dim day As String = "", attached As String = "", remark As String = "", amount As Object = Nothing
            WhenShown(Of frmGLJournal_edit)(Sub(editor)
                                                 For Each name As String In {"strAccountCode", "strDescription", "strDRCR", "curDRCR_original", "curExchangeAmount", "curDRAfterExchange", "curDRCR_FX_original", "curExchangeAmount_FX", "strBatchCode", "strExtra1", "strExtra2", "strExtra3", "strExtra4"}
                                                     editor.mDT_vouchersub.Columns.Add(name)
                                                 Next
                                                 editor.mDT_vouchersub.Rows.Add("6421", "Rent", Nothing, Nothing, Nothing, "100")
                                                 editor.dtmDate.Text = "2024-06-30"
                                                 editor.intAttachVoucherNumber_header.Text = "3"
                                                 editor.strRemark.Text = "Monthly rent"
                                                 Raise(editor, "SaveVoucherEntries", EventArgs.Empty)
                                                 amount = Query("SELECT curDRAfterExchange FROM temp_vouchersub").Rows(0)(0)
                                                 editor.strRemark.Text = ""
                                                 editor.intAttachVoucherNumber_header.Text = "0"
                                                 Raise(editor, "memory1Load_Click", EventArgs.Empty)
                                                 day = editor.dtmDate.Text
                                                 attached = editor.intAttachVoucherNumber_header.Text
                                                 remark = editor.strRemark.Text
                                                 Raise(editor, "OnRefreshClick", EventArgs.Empty)
                                                 editor.Close()
                                             End Sub)
            list.btnNewVoucher.PerformClick()
            Assert.Equal("2024-06-30", day)
            Assert.Equal("3", attached)
            Assert.Equal("Monthly rent", remark)
            Assert.Equal(100.0, CDbl(amount))
            Assert.Equal(0, Query("SELECT * FROM temp_vouchersub").Rows.Count)
        End Using
    End Sub

    ' Template slot 2 saved again holds the lines of the last save only, each with its own
    ' description (the lines' columns are hidden texts, so the test gives the lines table the
    ' columns Save reads).
    <Fact>
    Public Sub SavingTemplateTwoAgainReplacesItsLines()
        Start()
        Using list As frmGLJournal = OpenList()
            WhenShown(Of frmGLJournal_edit)(Sub(editor)
                                                 For Each name As String In {"id_account", "description", "AccountName_Display", "type_account", "Amount1", "Amount2", "Document_type", "document_no", "ref_no", "id_project", "id_brand", "id_customer", "id_supplier", "id_department"}
                                                     editor.mDT_vouchersub.Columns.Add(name)
                                                 Next
                                                 editor.mDT_vouchersub.Rows.Add("6421", "Rent")
                                                 editor.mDT_vouchersub.Rows.Add("1001", "Cash")
                                                 Raise(editor, "OnSaveClick", EventArgs.Empty)
                                                 Raise(editor, "OnSaveClick", EventArgs.Empty)
                                                 editor.Close()
                                             End Sub)
            list.btnNewVoucher.PerformClick()
            Assert.Equal(2, Query("SELECT * FROM voucher_header").Rows.Count)
            Assert.Equal("Rent", Query("SELECT discription FROM voucher_header WHERE id_account = '6421'").Rows(0)(0))
        End Using
    End Sub

    <Fact>
    Public Sub PrintShowsTheSelectedVoucherInTheChosenLayout()
        Start()
        AddVoucher(1, "GJE24010001", "2024-01-05 00:00:00")
        Using list As frmGLJournal = OpenList()
            list.dgvVoucherList.Rows(0).Selected = True
            list.btnPrint_general_onlydata.PerformClick()
            Dim preview As frmFRVoucher_preview = SolleVik.My.MyProject.Forms.frmMDI.MdiChildren.OfType(Of frmFRVoucher_preview)().Single()
            Assert.Equal("5", Field(preview, "strCurrentReportName"))
            Assert.Equal("GJE24010001;", Field(preview, "strVoucherID"))
            preview.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CodeBalanceOpensFromTheVoucherList()
        Start()
        Using list As frmGLJournal = OpenList()
            ' A code balance window another test left in the main window is closed first.
            For Each left As Form In SolleVik.My.MyProject.Forms.frmMDI.MdiChildren.OfType(Of frmGLShowCodeBalance)().ToList()
                left.Close()
            Next
            list.btnShowCodeBalance.PerformClick()
            Dim balance As frmGLShowCodeBalance = SolleVik.My.MyProject.Forms.frmMDI.MdiChildren.OfType(Of frmGLShowCodeBalance)().Single()
            Tracking.DatabaseHelper.ShowBalanceDialog("1001")
            Assert.Equal("1001", balance.txtCode.Text)
            balance.Close()
        End Using
    End Sub

    <Fact>
    Public Sub OpenVoucherFromABookShowsIt()
        Start()
        AddVoucher(7, "GJE24040002", "2024-04-02 00:00:00")
        AddVoucher(8, "GJE24040003", "2024-04-03 00:00:00")
        AppData.VoucherDb.OpenVoucher("7")
        Using list As frmGLJournal = Helpers.WorkspaceHelpers.GlJournalForm
            Assert.Equal(1, list.dgvVoucherList.RowCount)
            Assert.Equal("GJE24040002", list.dgvVoucherList.Rows(0).Cells("凭证编号").Value)
        End Using
    End Sub

    <Fact>
    Public Sub HiddenColumnIsKeptInTheSettings()
        Start()
        AddVoucher(1, "GJE24010001", "2024-01-05 00:00:00")
        Using list As frmGLJournal = OpenList()
            Dim column As DataGridViewColumn = list.dgvVoucherList.Columns("VoucherNo")
            Raise(list, "OnGridCellMouseDown", New DataGridViewCellMouseEventArgs(column.Index, -1, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)))
            ' The shipped field settings offer every column of the list, shown.
            Assert.Equal(list.dgvVoucherList.ColumnCount, list.ContextMenuDGV.Items.Count)
            Dim item As ToolStripMenuItem = DirectCast(list.ContextMenuDGV.Items("VoucherNo"), ToolStripMenuItem)
            Assert.True(item.Checked)
            item.PerformClick()
            Assert.False(column.Visible)
            Assert.False(CBool(Query("SELECT FieldTF FROM TblSetupOption WHERE FieldName = 'VoucherNo'").Rows(0)(0)))
            list.ContextMenuDGV.Close()
        End Using
    End Sub

    <Fact>
    Public Sub BatchAuditListsTheUnauditedVouchers()
        Start()
        AddVoucher(1, "GJE24010001", "2024-01-05 00:00:00")
        AddVoucher(2, "GJE24010002", "2024-01-06 00:00:00")
        Execute("UPDATE GLJournal SET Audited = 1, AuditBy = 'Owner' WHERE ID = 2")
        Using audit As New frmGLJournal_batchAudit
            audit.Show()
            Assert.Equal(1, audit.dgvDataList1.RowCount)
            Assert.Equal("GJE24010001", audit.dgvDataList1.Rows(0).Cells("VoucherNo").Value)
            Assert.Equal(1, audit.dgvDataList2.RowCount)
            Assert.True(audit.btnAudit.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub BatchAuditDoubleClickOpensThatVoucher()
        Start()
        AddVoucher(1, "GJE24010001", "2024-01-05 00:00:00")
        AddVoucher(2, "GJE24010002", "2024-01-06 00:00:00")
        Using audit As New frmGLJournal_batchAudit
            audit.Show()
            Dim grid As DataGridView = audit.dgvDataList1
            grid.GetType().GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {New DataGridViewCellEventArgs(0, 1)})
        End Using
        Using list As frmGLJournal = Helpers.WorkspaceHelpers.GlJournalForm
            Assert.Equal(1, list.dgvVoucherList.RowCount)
            Assert.Equal("GJE24010002", list.dgvVoucherList.Rows(0).Cells("凭证编号").Value)
        End Using
    End Sub

    <Fact>
    Public Sub BatchPostListsThePendingAdjustments()
        Start()
        Execute("INSERT INTO GL_Adjustment_Hdr_Dtl_VW (Adjustment_Hdr_Dtl_Id, Comp_Cde, Trans_Date, Trans_Amount, Posted_Ind) VALUES (11, 'C1', '2024-02-01 00:00:00', 250, 0)")
        Execute("INSERT INTO GL_Activity_Log_VW (Ref_Sub_Id, Activity_End_Datetime) VALUES (11, NULL)")
        Using post As New frmGLJournal_batchPost
            post.Show()
            Assert.Equal(1, post.dgvDataList1.RowCount)
            Assert.Equal(11, CInt(post.dgvDataList1.Rows(0).Cells("Adjustment_Hdr_Dtl_Id").Value))
            Assert.True(post.btnPost.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub QueryListsVouchersAndExportsThem()
        Start()
        Execute("INSERT INTO Tfi_GLBook (DateDoc, DocNum, VoucherType, XSTATUSCODE) VALUES ('2024-05-02 00:00:00', 'PC0005', 'PC', 'GJE24050001')")
        Dim folder As String = Path.Combine(Application.StartupPath, "ouTPutDATa")
        Directory.CreateDirectory(folder)
        Dim before As String() = Directory.GetFiles(folder, "*.csv")
        Using query As New frmGLJournal_query
            query.Show()
            query.LoadParameterVoucher("2024")
            Assert.Equal(1, query.dgvDataList_main.RowCount)
            query.btnSelectAll.PerformClick()
            Assert.True(CBool(query.dgvDataList_main.Rows(0).Cells("SelectStatus").Value))
            query.btnExportDirectly.PerformClick()
            Application.RaiseIdle(EventArgs.Empty)
            Dim made As New List(Of String)(Directory.GetFiles(folder, "*.csv"))
            made.RemoveAll(Function(f) Array.IndexOf(before, f) >= 0)
            Assert.Contains(File.ReadAllLines(made.Single()), Function(l) l.Contains("PC0005"))
        End Using
    End Sub

    <Fact>
    Public Sub ExportFormatIsSaved()
        Start()
        Using format As New frmGLJournal_query_exportFormat
            format.Show()
            Assert.Equal(5D, format.nudRecordsInOnePage.Value)
            format.nudRecordsInOnePage.Value = 8
            Raise(format, "nudRecordsInOnePage_MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        End Using
        Assert.Equal(8, AppData.VoucherDb.ReadMaxAttempts())
        ' Changed with the arrow keys and closed, with no mouse release, the value is kept too.
        Using format As New frmGLJournal_query_exportFormat
            format.Show()
            format.nudRecordsInOnePage.UpButton()
        End Using
        Assert.Equal(9, AppData.VoucherDb.ReadMaxAttempts())
    End Sub

    ' Two summaries typed in the grid: entering its new row, Mono's grid adds an empty row above the
    ' one typed in; the second summary goes there and is still being typed when Save is pressed.
    ' Reopened, Delete and Delete all take them out of the file on Save.
    <Fact>
    Public Sub TypedSummariesAreSaved()
        Start()
        Using digest As New frmGLJournalDigest
            digest.Show()
            Dim grid As DataGridView = digest.dgvDataList
            grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells("cDigest")
            grid.BeginEdit(True)
            grid.EditingControl.Text = "Office rent"
            grid.CurrentCell = grid.Rows(0).Cells("cDigest")
            grid.BeginEdit(True)
            grid.EditingControl.Text = "Travel"
            digest.btnSave.PerformClick()
        End Using
        Using digest As New frmGLJournalDigest
            digest.Show()
            Assert.Equal({"Office rent", "Travel"}, DirectCast(digest.dgvDataList.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) r("cDigest").ToString()).OrderBy(Function(t) t).ToArray())
            ' Delete takes the current summary, the last, out of the file on Save (the current cell
            ' moved to the other first), Delete all the rest.
            Dim rent As DataGridViewRow = digest.dgvDataList.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("cDigest").Value) = "Office rent")
            digest.dgvDataList.CurrentCell = rent.Cells("cDigest")
            digest.btnDelete.PerformClick()
            digest.dgvDataList.CurrentCell = digest.dgvDataList.Rows(0).Cells("cDigest")
            digest.btnSave.PerformClick()
            Assert.Equal({"Travel"}, Query("SELECT cDigest FROM digest").Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()).ToArray())
            digest.btnDeleteAll.PerformClick()
            digest.btnSave.PerformClick()
        End Using
        Assert.Equal(0, Query("SELECT * FROM digest").Rows.Count)
    End Sub

    ' The filter's company and employee boxes, which their pickers fill, name a code by its first
    ' three characters; a shorter code names none.
    <Fact>
    Public Sub FilterTakesCodesOfTwoCharacters()
        Start()
        Using filter As New frmGLJournal_filter
            filter.Show()
            filter.strCompanyID.Text = "00"
            Assert.Equal("", filter.strCompanyID_desc.Text)
            filter.strEmployeeID.Text = "00"
            Assert.Equal("", filter.strEmployeeID_desc.Text)
        End Using
    End Sub

    ' An amount typed with a thousands separator finds the voucher whose line holds it (a failed
    ' search shows a box, closed here so that the case ends).
    <Fact>
    Public Sub FilterFindsAnAmountTypedWithAThousandsSeparator()
        Start()
        Execute("INSERT INTO FXJOURD (journalid, debitamount) VALUES ('GJE24010001', 1000.5), ('GJE24010002', 20)")
        Using filter As New frmGLJournal_filter, boxes As New Timer With {.Interval = 200}
            AddHandler boxes.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList().ForEach(Sub(f) f.DialogResult = DialogResult.OK)
            boxes.Start()
            filter.Show()
            filter.labelUserParameter.Checked = True
            filter.dblAmount.Text = "1,000.50"
            filter.btnOK.PerformClick()
            Assert.Equal(" and upper(journalid) in ('GJE24010001')", filter.mstrFilterCriteria)
        End Using
    End Sub

End Class
