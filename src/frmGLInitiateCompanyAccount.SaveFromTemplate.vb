' Sets up a new company's data from the system template for the chosen business type, once the
' default currency and grade lengths pass validation. It inserts the default currency and one
' parameter row, then copies the chart-of-accounts hierarchy level by level from the system
' connection (connsysstr) into the company connection (connstr). It then adds two generated levels
' of child groups, copies one analysis row and fills in customer main codes. Each step has its own
' Try block, so a failure is written to the audit log and the next step still runs. The segment
' lengths on Tracking.DatabaseHelper are set in the parameter step, before the customer step calls
' BuildMainCode and BuildSegmentDescription.
Imports System.Data.OleDb
Partial Public Class frmGLInitiateCompanyAccount
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Returns False only when one of the two validations fails. Past that point every path closes
    ''' the form and returns True, even when some steps were only logged as failures.
    ''' </summary>
    Private Function SaveInitialCompanyAccount() As Boolean
        If Not ValidateDefaultCurrency() Then Return False
        If Not ValidateGradeLengths() Then Return False
        ' ShowWaiting is called with a step-specific argument before most steps, and HideWaiting
        ' is called once after the last step.
        Helpers.WorkspaceHelpers.ShowWaiting("8806")
        LoadLocalizedText()
        ' rowsCounter counts rows in the second child-group level and is used only to space out
        ' progress messages.
        Dim rowsCounter As Long
        ' The adapters and tables are replaced in every step. Each builder is attached to its
        ' adapter so that adapter.Update can run INSERT and UPDATE commands generated from the
        ' select-all queries.
        Dim builder As OleDb.OleDbCommandBuilder, adapter As OleDb.OleDbDataAdapter, targetAdapter As OleDb.OleDbDataAdapter, dt As DataTable, dt2 As DataTable
        Dim strTemp As String
        Dim sSQL As String = ""
        Try
            Helpers.WorkspaceHelpers.ShowWaiting("8838")
            ' LastStatus holds the currency code from here on.
            NumberSpelling.NumberSpeller.LastStatus = txtDefaultCurrencyCode.Text
            ' Fill loads every existing currency, which gives the table the right columns for
            ' NewRow. Update then inserts only the row added here, because that is the only row in
            ' the Added state.
            sSQL = "select * from SysCurrencyTB"
            adapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connstr)
            builder = New OleDb.OleDbCommandBuilder(adapter)
            dt = New DataTable
            adapter.Fill(dt)
            Dim row As DataRow = dt.NewRow
            row("CurrencyCode") = txtDefaultCurrencyCode.Text
            row("CurrencyName") = txtDefaultCurrencyName.Text
            row("intCurrencyUnitCount") = 1
            row("bolMultiBy") = 1
            row("CurrencyStatus") = 1
            row("CurrencyNotes") = "Ø§Ù„Ø¹Ù…Ù„Ø© Ø§Ù„Ø£Ø³Ø§Ø³ÙŠØ© Ù„Ù„Ø´Ø±ÙƒØ©"
            row("intOrderNum") = 1
            dt.Rows.Add(row)
            adapter.Update(dt)
        Catch ex As Exception
            ' Inside a Catch, VB fills the Err object from the caught exception. The suffix after
            ' Me.Name tells which step failed.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_WPHQuzMj", MessageBoxIcon.Hand, False)
        End Try
        Try
            Helpers.WorkspaceHelpers.ShowWaiting("8858")
            sSQL = "select * from ParameterSetupTB"
            adapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connstr)
            builder = New OleDb.OleDbCommandBuilder(adapter)
            dt = New DataTable
            adapter.Fill(dt)
            Dim row As DataRow = dt.NewRow
            ' The business type stored here is the same value later bound to the ? parameter of
            ' every template query.
            row("BusinessTypeCode") = comboBusinessType.SelectedValue
            row("FirstGradeLength") = intFirstGradeLength.Text
            row("SecondGradeLength") = intSecondGradeLength.Text
            row("ThirdGradeLength") = intThirdGradeLength.Text
            row("ForthGradeLength") = intForthGradeLength.Text
            dt.Rows.Add(row)
            adapter.Update(dt)
            ' CByte throws for text outside 0 to 255. The parameter row is already saved by then,
            ' and any segment length not yet assigned keeps its earlier value.
            Tracking.DatabaseHelper.FirstSegmentLength = CByte(intFirstGradeLength.Text)
            Tracking.DatabaseHelper.SecondSegmentLength = CByte(intSecondGradeLength.Text)
            Tracking.DatabaseHelper.ThirdSegmentLength = CByte(intThirdGradeLength.Text)
            Tracking.DatabaseHelper.FourthSegmentLength = CByte(intForthGradeLength.Text)
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_s5iyfuj7", MessageBoxIcon.Hand, False)
        End Try
        Try
            Helpers.WorkspaceHelpers.ShowWaiting("8882")
            ' OleDb placeholders are positional, so the "?" name passed to AddWithValue is ignored
            ' and only the order of parameters matters.
            sSQL = "select * from GL_MainGroupsTB where intBusinessTypeCode_FK=?"
            adapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connsysstr)
            adapter.SelectCommand.Parameters.AddWithValue("?", comboBusinessType.SelectedValue)
            builder = New OleDb.OleDbCommandBuilder(adapter)
            dt = New DataTable
            adapter.Fill(dt)
            sSQL = "select * from StdGL_MainGroupTB"
            ' The target table is filled only to supply its schema. Update inserts just the rows
            ' added in the loop below, and existing target rows are left as they are.
            targetAdapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connstr)
            builder = New OleDb.OleDbCommandBuilder(targetAdapter)
            dt2 = New DataTable
            targetAdapter.Fill(dt2)
            ' Only the columns named here are copied. Any other column in the target row stays at
            ' its default.
            For Each dtRoW As DataRow In dt.Rows
                Dim row As DataRow = dt2.NewRow
                row("intMaingroupcode_pk") = dtRoW("intMaingroupcode_pk")
                row("strMaingroupName") = dtRoW("strMaingroupName")
                dt2.Rows.Add(row)
            Next
            targetAdapter.Update(dt2)
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_qYjbekUc", MessageBoxIcon.Hand, False)
        End Try
        Try
            Helpers.WorkspaceHelpers.ShowWaiting("8924")
            ' Selects the groups whose main group belongs to the business type. Each later
            ' template query nests this same IN chain one level deeper.
            sSQL = "select * from GL_GroupsTB where intMainGroup_FK in (select intMaingroupcode_pk from GL_MainGroupsTB where intBusinessTypeCode_FK=?)"
            adapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connsysstr)
            adapter.SelectCommand.Parameters.AddWithValue("?", comboBusinessType.SelectedValue)
            builder = New OleDb.OleDbCommandBuilder(adapter)
            dt = New DataTable
            adapter.Fill(dt)
            sSQL = "select * from StdGL_GroupsTB"
            targetAdapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connstr)
            builder = New OleDb.OleDbCommandBuilder(targetAdapter)
            dt2 = New DataTable
            targetAdapter.Fill(dt2)
            For Each dtRoW As DataRow In dt.Rows
                Dim row As DataRow = dt2.NewRow
                row("intGLGroupCode_pk") = dtRoW("intGLGroupCode_pk")
                row("strGLGroupName") = dtRoW("strGLGroupName")
                row("bolIsSales") = dtRoW("bolIsSales")
                row("bolIsPurchases") = dtRoW("bolIsPurchases")
                row("bolIsClosingStock") = dtRoW("bolIsClosingStock")
                row("intGroupType") = dtRoW("intGroupType")
                row("GroupColumn7") = dtRoW("GroupColumn7")
                row("GroupColumn8") = dtRoW("GroupColumn8")
                row("GroupColumn9") = dtRoW("GroupColumn9")
                dt2.Rows.Add(row)
            Next
            targetAdapter.Update(dt2)
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_O34xCkyG", MessageBoxIcon.Hand, False)
        End Try
        Try
            Helpers.WorkspaceHelpers.ShowWaiting("9016")
            ' Runs before the sub-group step, which copies the StdGL_SubGroupTB rows that these
            ' rows point to through intSubGroupId_FK.
            sSQL = "select * from GL_SubMainGroup_TB where intSubGroupId_FK in (select intSubGroupCode_pk from GL_SubGroupTB where intGLGroup_FK in (select intGLGroupCode_pk from GL_GroupsTB where intMainGroup_FK in (select intMaingroupcode_pk from GL_MainGroupsTB where intBusinessTypeCode_FK=?)))"
            adapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connsysstr)
            adapter.SelectCommand.Parameters.AddWithValue("?", comboBusinessType.SelectedValue)
            builder = New OleDb.OleDbCommandBuilder(adapter)
            dt = New DataTable
            adapter.Fill(dt)
            sSQL = "select * from StdGL_SubMainGroup_TB"
            targetAdapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connstr)
            builder = New OleDb.OleDbCommandBuilder(targetAdapter)
            dt2 = New DataTable
            targetAdapter.Fill(dt2)
            For Each dtRoW As DataRow In dt.Rows
                Dim row As DataRow = dt2.NewRow
                row("intSubMainGroup_pk") = dtRoW("intSubMainGroup_pk")
                row("StrSubMainGroupName") = dtRoW("StrSubMainGroupName")
                row("intSubGroupId_FK") = dtRoW("intSubGroupId_FK")
                row("intSubMainGroupDefaultSerialNumber") = dtRoW("intSubMainGroupDefaultSerialNumber")
                row("intUserAddingCode") = dtRoW("intUserAddingCode")
                row("SubMainGroupColumn6") = dtRoW("SubMainGroupColumn6")
                row("SubMainGroupColumn7") = dtRoW("SubMainGroupColumn7")
                row("SubMainGroupColumn8") = dtRoW("SubMainGroupColumn8")
                row("SubMainGroupColumn9") = dtRoW("SubMainGroupColumn9")
                ' The adding date is set to the current local time rather than copied from the
                ' template.
                row("dtDateAdding") = Now()
                dt2.Rows.Add(row)
            Next
            targetAdapter.Update(dt2)
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_Bdzmtbh7", MessageBoxIcon.Hand, False)
        End Try
        Try
            ' Calls no ShowWaiting, so the previous step's progress message stays on screen.
            sSQL = "select * from GL_SubGroupTB where intGLGroup_FK in (select intGLGroupCode_pk from GL_GroupsTB where intMainGroup_FK in (select intMaingroupcode_pk from GL_MainGroupsTB where intBusinessTypeCode_FK=?))"
            adapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connsysstr)
            adapter.SelectCommand.Parameters.AddWithValue("?", comboBusinessType.SelectedValue)
            builder = New OleDb.OleDbCommandBuilder(adapter)
            dt = New DataTable
            adapter.Fill(dt)
            sSQL = "select * from StdGL_SubGroupTB"
            targetAdapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connstr)
            builder = New OleDb.OleDbCommandBuilder(targetAdapter)
            dt2 = New DataTable
            targetAdapter.Fill(dt2)
            For Each dtRoW As DataRow In dt.Rows
                Dim row As DataRow = dt2.NewRow
                ' The sales, purchases, stock, asset, liability, equity, income, expense,
                ' cash-flow and contains flags are copied unchanged.
                row("intSubGroupCode_pk") = dtRoW("intSubGroupCode_pk")
                row("strSubGroupName") = dtRoW("strSubGroupName")
                row("bolIsSales") = dtRoW("bolIsSales")
                row("bolIsPurchases") = dtRoW("bolIsPurchases")
                row("bolIsClosingStock") = dtRoW("bolIsClosingStock")
                row("bolGLSubGroupIsCurrentAssets") = dtRoW("bolGLSubGroupIsCurrentAssets")
                row("bolGLSubGroupIsFixedAssets") = dtRoW("bolGLSubGroupIsFixedAssets")
                row("bolGLSubGroupIsCurrentLiabilities") = dtRoW("bolGLSubGroupIsCurrentLiabilities")
                row("bolGLSubGroupIsOwnerEquity") = dtRoW("bolGLSubGroupIsOwnerEquity")
                row("bolGLSubGroupIsCasualIncome") = dtRoW("bolGLSubGroupIsCasualIncome")
                row("bolGLSubGroupIsIndirectExpenses") = dtRoW("bolGLSubGroupIsIndirectExpenses")
                row("bolGLSubGroupIsDirectExpenses") = dtRoW("bolGLSubGroupIsDirectExpenses")
                row("bolGLSubGroupIsDepreciationAssets") = dtRoW("bolGLSubGroupIsDepreciationAssets")
                row("bolGLSubGroupInInCashFlows") = dtRoW("bolGLSubGroupInInCashFlows")
                row("intGroupType") = dtRoW("intGroupType")
                row("strGLSubGroupPartName") = dtRoW("strGLSubGroupPartName")
                row("bolGLSubGroupInContainCustomer") = dtRoW("bolGLSubGroupInContainCustomer")
                row("bolGLSubGroupInContainBank") = dtRoW("bolGLSubGroupInContainBank")
                row("bolGLSubGroupInContainCash") = dtRoW("bolGLSubGroupInContainCash")
                row("bolGLSubGroupInContainSupplier") = dtRoW("bolGLSubGroupInContainSupplier")
                row("bolGLSubGroupInContainStocks") = dtRoW("bolGLSubGroupInContainStocks")
                row("SubGroupColumn22") = dtRoW("SubGroupColumn22")
                row("SubGroupColumn23") = dtRoW("SubGroupColumn23")
                row("SubGroupColumn24") = dtRoW("SubGroupColumn24")
                row("SubGroupColumn25") = dtRoW("SubGroupColumn25")
                row("SubGroupColumn26") = dtRoW("SubGroupColumn26")
                row("SubGroupColumn27") = dtRoW("SubGroupColumn27")
                row("SubGroupColumn28") = dtRoW("SubGroupColumn28")
                dt2.Rows.Add(row)
            Next
            targetAdapter.Update(dt2)
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_tXf02ABN", MessageBoxIcon.Hand, False)
        End Try
        Try
            Helpers.WorkspaceHelpers.ShowWaiting("9064")
            ' Child groups are reached through the full main, group, sub-group and sub-main chain.
            ' They are written as first-level rows.
            sSQL = "select * from GL_ChildGroup_TB where intSubMainGroup_FK in (select intSubMainGroup_pk from GL_SubMainGroup_TB where intSubGroupId_FK in (select intSubGroupCode_pk from GL_SubGroupTB where intGLGroup_FK in (select intGLGroupCode_pk from GL_GroupsTB where intMainGroup_FK in (select intMaingroupcode_pk from GL_MainGroupsTB where intBusinessTypeCode_FK=?))))"
            adapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connsysstr)
            adapter.SelectCommand.Parameters.AddWithValue("?", comboBusinessType.SelectedValue)
            builder = New OleDb.OleDbCommandBuilder(adapter)
            dt = New DataTable
            adapter.Fill(dt)
            sSQL = "select * from StdGL_ChildGroup_TB"
            targetAdapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connstr)
            builder = New OleDb.OleDbCommandBuilder(targetAdapter)
            dt2 = New DataTable
            targetAdapter.Fill(dt2)
            For Each dtRoW As DataRow In dt.Rows
                Dim row As DataRow = dt2.NewRow
                row("intChildGroup_pk") = dtRoW("intChildGroup_pk")
                row("strChildGroupName") = dtRoW("strChildGroupName")
                row("intSubMainGroup_FK") = dtRoW("intSubMainGroup_FK")
                ' The template's own line number is replaced by 1. The two following steps write 2
                ' and 3 into the same table, so intLineNum tells the three generated levels apart.
                row("intLineNum") = 1
                row("bolChildGroupIsUsed") = dtRoW("bolChildGroupIsUsed")
                row("intUserAddingCode") = dtRoW("intUserAddingCode")
                dt2.Rows.Add(row)
            Next
            targetAdapter.Update(dt2)
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_VMmluYyU", MessageBoxIcon.Hand, False)
        End Try
        Try
            Helpers.WorkspaceHelpers.ShowWaiting("9202")
            ' Source rows come from the level-3 template table but go into StdGL_ChildGroup_TB,
            ' the same table as the first-level rows, with intLineNum set to 2.
            sSQL = "select * from GL_ChildGroup_Level_3_TB where intChildGroup_FK in (select intChildGroup_pk from GL_ChildGroup_TB where intSubMainGroup_FK in (select intSubMainGroup_pk from GL_SubMainGroup_TB where intSubGroupId_FK in (select intSubGroupCode_pk from GL_SubGroupTB where intGLGroup_FK in (select intGLGroupCode_pk from GL_GroupsTB where intMainGroup_FK in (select intMaingroupcode_pk from GL_MainGroupsTB where intBusinessTypeCode_FK=?)))))"
            adapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connsysstr)
            adapter.SelectCommand.Parameters.AddWithValue("?", comboBusinessType.SelectedValue)
            builder = New OleDb.OleDbCommandBuilder(adapter)
            dt = New DataTable
            adapter.Fill(dt)
            sSQL = "select * from StdGL_ChildGroup_TB"
            targetAdapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connstr)
            builder = New OleDb.OleDbCommandBuilder(targetAdapter)
            dt2 = New DataTable
            targetAdapter.Fill(dt2)
            rowsCounter = 0
            For Each dtRoW As DataRow In dt.Rows
                Dim row As DataRow = dt2.NewRow
                row("intChildGroup_pk") = dtRoW("intChildGroup_pk")
                ' Appends the template intLineNum, formatted with the zero pattern RepeatString
                ' returns for the second grade length. If that pattern is "000", intLineNum 7
                ' turns the name "X" into "X007". A non-numeric length makes CInt throw, which
                ' ends the step.
                row("strChildGroupName") = dtRoW("strChildGroupName") & Format(dtRoW("intLineNum"), Text2.TextHelper.RepeatString("0", CInt(intSecondGradeLength.Text)))
                ' Here the foreign key takes the source row's own intChildGroup_pk, not the source
                ' row's intSubMainGroup_FK.
                row("intSubMainGroup_FK") = dtRoW("intChildGroup_pk")
                row("intLineNum") = 2
                row("bolChildGroupIsUsed") = dtRoW("bolChildGroupIsUsed")
                row("intUserAddingCode") = dtRoW("intUserAddingCode")
                dt2.Rows.Add(row)
                rowsCounter = rowsCounter + 1
                ' The / operator divides as floating point and \ divides as integers, so the two
                ' match only when the counter is a multiple of 20. For 40, 2 equals 2 and a
                ' message shows; for 41, 2.05 differs from 2 and none shows.
                If rowsCounter / 20 = rowsCounter \ 20 Then
                    ' The progress text ends with the name of the row just generated.
                    Helpers.WorkspaceHelpers.ShowWaiting("ÊÕÏ… ﬁÊ«∆„ «·ﬁÊ«∫„ «·⁄«„… :" & row("strChildGroupName"))
                End If
                ' strTemp builds the same kind of name, but from the _default length fields
                ' instead of the values the user entered. It is passed to TranslateTableRows
                ' together with the new row's key.
                strTemp = dtRoW("strChildGroupName") & Format(dtRoW("intLineNum"), Text2.TextHelper.RepeatString("0", CInt(intSecondGradeLength_default.Text)))
                TranslateTableRows(strTemp, row("intChildGroup_pk"))
            Next
            ' Update runs only after the whole loop. An exception on any row, whether from CInt,
            ' Format or TranslateTableRows, skips it, and none of this step's added rows are
            ' saved.
            targetAdapter.Update(dt2)
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_JWA0QUg1", MessageBoxIcon.Hand, False)
        End Try
        Try
            Helpers.WorkspaceHelpers.ShowWaiting("9262")
            ' Uses the same query as the first-level step, so each template child group also gets
            ' a third-level row.
            sSQL = "select * from GL_ChildGroup_TB where intSubMainGroup_FK in (select intSubMainGroup_pk from GL_SubMainGroup_TB where intSubGroupId_FK in (select intSubGroupCode_pk from GL_SubGroupTB where intGLGroup_FK in (select intGLGroupCode_pk from GL_GroupsTB where intMainGroup_FK in (select intMaingroupcode_pk from GL_MainGroupsTB where intBusinessTypeCode_FK=?))))"
            adapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connsysstr)
            adapter.SelectCommand.Parameters.AddWithValue("?", comboBusinessType.SelectedValue)
            builder = New OleDb.OleDbCommandBuilder(adapter)
            dt = New DataTable
            adapter.Fill(dt)
            sSQL = "select * from StdGL_ChildGroup_TB"
            targetAdapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connstr)
            builder = New OleDb.OleDbCommandBuilder(targetAdapter)
            dt2 = New DataTable
            targetAdapter.Fill(dt2)
            For Each dtRoW As DataRow In dt.Rows
                Dim row As DataRow = dt2.NewRow
                row("intChildGroup_pk") = dtRoW("intChildGroup_pk")
                ' Adds two suffixes built from the same intLineNum, first padded by the second
                ' grade length and then by the third. With zero patterns "00" and "000",
                ' intLineNum 4 turns "X" into "X04004".
                row("strChildGroupName") = dtRoW("strChildGroupName") & Format(dtRoW("intLineNum"), Text2.TextHelper.RepeatString("0", CInt(intSecondGradeLength.Text))) & Format(dtRoW("intLineNum"), Text2.TextHelper.RepeatString("0", CInt(intThirdGradeLength.Text)))
                ' Unlike the second-level step, this keeps the template row's own
                ' intSubMainGroup_FK.
                row("intSubMainGroup_FK") = dtRoW("intSubMainGroup_FK")
                row("intLineNum") = 3
                row("bolChildGroupIsUsed") = dtRoW("bolChildGroupIsUsed")
                row("intUserAddingCode") = dtRoW("intUserAddingCode")
                dt2.Rows.Add(row)
                ' As in the second-level step, the name passed to TranslateTableRows uses the
                ' _default second and third lengths.
                strTemp = dtRoW("strChildGroupName") & Format(dtRoW("intLineNum"), Text2.TextHelper.RepeatString("0", CInt(intSecondGradeLength_default.Text))) & Format(dtRoW("intLineNum"), Text2.TextHelper.RepeatString("0", CInt(intThirdGradeLength_default.Text)))
                TranslateTableRows(strTemp, row("intChildGroup_pk"))
            Next
            targetAdapter.Update(dt2)
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_mxq3Ft2s", MessageBoxIcon.Hand, False)
        End Try

        Try
            Helpers.WorkspaceHelpers.ShowWaiting("9306")
            ' Analysis rows are limited to those whose main group belongs to the business type.
            sSQL = "select * from GL_Analysis_TB where intAnalysis_MainGroup_FK in (select intMaingroupcode_pk from GL_MainGroupsTB where intBusinessTypeCode_FK=?)"
            adapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connsysstr)
            adapter.SelectCommand.Parameters.AddWithValue("?", comboBusinessType.SelectedValue)
            builder = New OleDb.OleDbCommandBuilder(adapter)
            dt = New DataTable
            adapter.Fill(dt)
            sSQL = "select * from StdGL_Analysis_TB"
            targetAdapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connstr)
            builder = New OleDb.OleDbCommandBuilder(targetAdapter)
            dt2 = New DataTable
            targetAdapter.Fill(dt2)
            ' Only the first source row is used. When no source row exists, the target table is
            ' left untouched.
            If dt.Rows.Count > 0 Then
                Dim row As DataRow
                ' An empty target table gets the row inserted. Otherwise its first row is
                ' overwritten in place, so the target keeps a single set of analysis values
                ' whatever was there before.
                If dt2.Rows.Count = 0 Then
                    row = dt2.NewRow
                    row("intAnalysis_pk") = dt.Rows(0)("intAnalysis_pk")
                    row("strAnalysisName") = dt.Rows(0)("strAnalysisName")
                    row("intAnalysis_MainGroup_FK") = dt.Rows(0)("intAnalysis_MainGroup_FK")
                    row("intAnalysisDefaultSerialNumber") = dt.Rows(0)("intAnalysisDefaultSerialNumber")
                    row("ITEM_DEFWIDTH") = dt.Rows(0)("ITEM_DEFWIDTH")
                    row("ITEM_DEFGRDVISIBLE") = dt.Rows(0)("ITEM_DEFGRDVISIBLE")
                    dt2.Rows.Add(row)
                Else
                    ' Editing an existing row marks it Modified, so Update needs a generated
                    ' UPDATE command. The command builder can make one only if the select returns
                    ' key column information; otherwise Update throws and the step is logged.
                    row = dt2.Rows(0)
                    row("intAnalysis_pk") = dt.Rows(0)("intAnalysis_pk")
                    row("strAnalysisName") = dt.Rows(0)("strAnalysisName")
                    row("intAnalysis_MainGroup_FK") = dt.Rows(0)("intAnalysis_MainGroup_FK")
                    row("intAnalysisDefaultSerialNumber") = dt.Rows(0)("intAnalysisDefaultSerialNumber")
                    row("ITEM_DEFWIDTH") = dt.Rows(0)("ITEM_DEFWIDTH")
                    row("ITEM_DEFGRDVISIBLE") = dt.Rows(0)("ITEM_DEFGRDVISIBLE")
                End If
                targetAdapter.Update(dt2)
            End If
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_vrAGFwpL", MessageBoxIcon.Hand, False)
        End Try

        Try
            Helpers.WorkspaceHelpers.ShowWaiting("9378")
            Dim iCnt As Integer = 0
            ' Loads only customers whose chr_MainCode is null or empty, so customers that already
            ' have a code are neither reloaded nor changed.
            sSQL = "select * from Customer where isnull(chr_MainCode,'')=''"
            adapter = New OleDb.OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.connstr)
            builder = New OleDb.OleDbCommandBuilder(adapter)
            dt = New DataTable
            adapter.Fill(dt)
            For Each dtRoW As DataRow In dt.Rows
                ' A customer with a null CostCode is skipped, since CStr throws on a null and,
                ' because Update runs only after the loop, that would discard every customer change.
                If IsDBNull(dtRoW("CostCode")) Then Continue For
                ' Both codes come from the customer's CostCode, passed through the
                ' Tracking.DatabaseHelper builders after the segment lengths were set in the
                ' parameter step.
                dtRoW("chr_MainCode") = Tracking.DatabaseHelper.BuildMainCode(CStr(dtRoW("CostCode")))
                dtRoW("chr_AccountCode") = Tracking.DatabaseHelper.BuildSegmentDescription(CStr(dtRoW("CostCode")))
                iCnt = iCnt + 1
                ' Uses the same divisibility test as before with 50: customer 100 shows a message
                ' and customer 101 does not.
                If iCnt / 50 = iCnt \ 50 Then
                    Helpers.WorkspaceHelpers.ShowWaiting("Updating Customer chr_MainCode No. " & dtRoW("chr_MainCode"))
                End If
            Next
            ' A single Update writes every customer changed in the loop. Rows skipped for a null
            ' CostCode stay Unchanged and are not written.
            adapter.Update(dt)
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_olX4yk5C", MessageBoxIcon.Hand, False)
        End Try
        Helpers.WorkspaceHelpers.ShowWaiting("9342")
        ' Runs after all the steps whether or not any of them failed.
        AppData2.DatabaseService.RunStartupChecks()
        Helpers.WorkspaceHelpers.HideWaiting()
        ' The form closes before the method returns, so the caller gets True only after the form
        ' is gone.
        Me.Close()
        Return True
    End Function
End Class
