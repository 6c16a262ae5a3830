' Shows a period summary of account-book rows with opening amounts, quantities, closing values and
' unit prices in a sorted grid. CalcShowResult stores the period and then runs a chain of database
' passes. Each pass fills a fresh DataTable through an OleDbDataAdapter paired with an
' OleDbCommandBuilder, changes the rows and writes them back with Update before the next pass
' refills, so each pass sees the previous one's writes. Refresh, the filter dialog and the
' drill-down to the subsidiary ledger all reuse the stored period strings. A right-click on a
' column header builds a menu from a shared item table, and that menu toggles and saves column
' visibility.
Option Compare Text
#Region "Imports"
Imports System.Data.OleDb
Imports AppConfig
Imports AppData2
Imports Calendar
Imports DataConversion
Imports FinanceCommands
Imports Helpers
Imports Logging
Imports Security
Imports Status
Imports Tracking
#End Region

Partial Public Class frmAccountBook_qtyGeneralLedger
    ''' <summary>
    ''' Period bounds are kept as text and set only by CalcShowResult. Refresh, the filter dialog
    ''' and the drill-down reuse them, so they stay empty until the first calculation.
    ''' </summary>
    Dim mStrStartDate As String = ""
    Dim mStrEndDate As String = ""
    ''' <summary>
    ''' The grid binds through this BindingSource, so the ACCOUNT_NUMBER sort applies to the view
    ''' without reordering the DataTable that is written back.
    ''' </summary>
    Dim mSortBindingSource As New BindingSource
    Dim mstrAccName As String
    Dim mstrAccCode As String
    Dim mstrResidualQuantityCode As String
    Dim mstrResidualQuantityName As String
    Dim mstrAccNameEng As String
    Dim mstrUnitName As String
    ''' <summary>
    ''' Holds the grid whose header was last right-clicked. mnuChangeVisibleColumn_Click toggles
    ''' columns on this grid, so it is Nothing until the first right-click.
    ''' </summary>
    Dim dgvMenuTemp As DataGridView

    ''' <summary>
    ''' Both strings must parse with CDate, because the end date is converted for the SQL literal
    ''' outside any Try. A bad end date therefore throws out of this method before the grid is
    ''' rebound.
    ''' </summary>
    Public Sub CalcShowResult(ByVal strStartDate As String, ByVal strEndDate As String)
        Try
            ' Errors in styling and telemetry are swallowed, but a throw before the two
            ' assignments below leaves the previous period stored.
            WorkspaceHelpers.StyleGridDefault(dgvDataList)
            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(282, "", ""))
            ' Lets the form repaint before the long run of database passes.
            System.Windows.Forms.Application.DoEvents()
            mStrStartDate = strStartDate
            mStrEndDate = strEndDate

            txtPeriod.Text = mStrStartDate & " --> " & mStrEndDate
        Catch
        End Try
        Dim i As Integer
        Dim AvgCommand As OleDbCommandBuilder
        Dim daAccountBook As OleDbDataAdapter
        Dim daData As OleDbDataAdapter
        Dim tblData As DataTable
        Dim tblData1 As DataTable
        Dim tempDataRow As DataRow
        Dim tmpRowData1 As DataRow
        Dim strNone As String
        Dim strDecrease As String
        ' The three labels are fetched once and reused for every row in the final formatting pass.
        Dim strIncrease As String = AuditLog.FormatRecordText(184, "", "")
        strDecrease = AuditLog.FormatRecordText(185, "", "")
        strNone = AuditLog.FormatRecordText(186, "", "")
        'Update ton dauky
        WorkspaceHelpers.ShowWaiting("")
        ' Runs a statement on the connection before the passes; its result is not read.
        SqlExecutor.SqlAction("", DatabaseModule.OpenUseConn())

        WorkspaceHelpers.ShowWaiting("")
        Dim rsSql As String = ""
        ' The command builder created next derives insert and update commands from this adapter's
        ' select. That is what lets Update below write the added rows, and it needs the select to
        ' cover a single keyed table.
        daAccountBook = New OleDbDataAdapter(rsSql, DatabaseModule.OpenUseConn())
        AvgCommand = New OleDbCommandBuilder(daAccountBook)
        tblData = New DataTable
        daAccountBook.Fill(tblData)

        ' The end date goes through DateFormatter.FormatSqlDate inside # delimiters, the
        ' Jet/Access date literal form. Rows whose To_Date equals the period end are read here.
        rsSql = "SELECT * FROM tfin_AccountBook WHERE To_Date = #" & CStr(DateFormatter.FormatSqlDate(CDate(mStrEndDate))) & "#"
        daData = New OleDbDataAdapter(rsSql, DatabaseModule.OpenUseConn())
        tblData1 = New DataTable
        daData.Fill(tblData1)
        ' Each source row becomes a new row whose opening columns (Dau_*) take the source's
        ' closing columns (Cuoi_*). Thu_Tu records the read order, so the third row read gets 2.
        i = 0
        For Each tmp As DataRow In tblData1.Rows
            tempDataRow = tblData.NewRow
            tempDataRow("Account_Number") = tmp("Account_Number")
            ' CStr on a DBNull name throws, so Account_Name and Account_Name_Eng must be filled in
            ' the source rows.
            tempDataRow("Account_Name") = DatabaseHelper.GetLookupName(CStr(tmp("Account_Name")))
            tempDataRow("Account_Name_Eng") = DatabaseHelper.GetTextValue(CStr(tmp("Account_Name_Eng")))
            tempDataRow("Dau_No") = ImeHelper.ToDoubleOrZero(tmp("Cuoi_No"))
            tempDataRow("Dau_Co") = ImeHelper.ToDoubleOrZero(tmp("Cuoi_Co"))
            tempDataRow("Dau_SL_Nguyen") = ImeHelper.ToDoubleOrZero(tmp("Cuoi_SL_Nguyen_Te"))
            tempDataRow("Dau_SL") = ImeHelper.ToDoubleOrZero(tmp("Cuoi_SL"))
            tempDataRow("") = ImeHelper.ToDoubleOrZero(tmp(""))
            tempDataRow("Thu_Tu") = i

            tblData.Rows.Add(tempDataRow)
            i = i + 1
        Next
        ' Nothing reaches the database until this call, which sends every added row as an insert.
        daAccountBook.Update(tblData)
        '--------------------------------------------
        WorkspaceHelpers.ShowWaiting("")
        rsSql = ""
        daAccountBook = New OleDbDataAdapter(rsSql, DatabaseModule.OpenUseConn())
        AvgCommand = New OleDbCommandBuilder(daAccountBook)
        tblData = New DataTable
        daAccountBook.Fill(tblData)
        ' The table is refilled so the loop works on the rows just inserted.
        For Each tmp As DataRow In tblData.Rows

            ' OleDb binds ? parameters by position, not name, so the two AddWithValue calls must
            ' stay in Account_Number, Type_ID order.
            rsSql = "SELECT Expression AS Conditional_Reconciliation FROM tfin_AccountList A WHERE A.Account_Number=?" _
                    & " AND Type_ID = ?"
            Dim cmdReconciliation As New OleDbCommand(rsSql, DatabaseModule.OpenUseConn())
            cmdReconciliation.Parameters.AddWithValue("?", tmp("Account_Number"))
            ' Here the Type_ID value is built from the start date only. The next pass builds it
            ' from both dates.
            cmdReconciliation.Parameters.AddWithValue("?", "" & mStrStartDate & "")
            daData = New OleDbDataAdapter(cmdReconciliation)
            tblData1 = New DataTable
            daData.Fill(tblData1)
            ' When no row matches, Giam_No and Giam_Co keep their previous values. When one
            ' matches, both columns take the same Expression value.
            If tblData1.Rows.Count > 0 Then
                tmpRowData1 = tblData1.Rows(0)
                tmp("Giam_No") = ImeHelper.ToDoubleOrZero(tmpRowData1("Conditional_Reconciliation"))
                tmp("Giam_Co") = ImeHelper.ToDoubleOrZero(tmpRowData1("Conditional_Reconciliation"))
            End If
        Next
        ' The command builder sends the changed rows back as updates.
        daAccountBook.Update(tblData)
        '------------------------------------------
        WorkspaceHelpers.ShowWaiting("")
        rsSql = ""
        daAccountBook = New OleDbDataAdapter(rsSql, DatabaseModule.OpenUseConn())
        AvgCommand = New OleDbCommandBuilder(daAccountBook)
        tblData = New DataTable
        daAccountBook.Fill(tblData)
        For Each tmp As DataRow In tblData.Rows

            ' Same lookup as the previous pass, keyed on both dates. Where a row matches, its
            ' values overwrite Giam_No and Giam_Co from the previous pass and also set two more
            ' columns.
            rsSql = "SELECT Expression AS Conditional_Reconciliation FROM tfin_AccountList A WHERE A.Account_Number=?" _
                    & " AND Type_ID = ?"
            Dim cmdReconciliation As New OleDbCommand(rsSql, DatabaseModule.OpenUseConn())
            cmdReconciliation.Parameters.AddWithValue("?", tmp("Account_Number"))
            cmdReconciliation.Parameters.AddWithValue("?", "" & mStrStartDate & "" & "" & mStrEndDate & "")
            daData = New OleDbDataAdapter(cmdReconciliation)
            tblData1 = New DataTable
            daData.Fill(tblData1)
            If tblData1.Rows.Count > 0 Then
                tmpRowData1 = tblData1.Rows(0)
                tmp("Giam_No") = ImeHelper.ToDoubleOrZero(tmpRowData1("Conditional_Reconciliation"))
                tmp("Giam_Co") = ImeHelper.ToDoubleOrZero(tmpRowData1("Conditional_Reconciliation"))
                tmp("") = ImeHelper.ToDoubleOrZero(tmpRowData1(""))
                tmp("") = ImeHelper.ToDoubleOrZero(tmpRowData1(""))
            End If
        Next
        daAccountBook.Update(tblData)
        '=============================================
        WorkspaceHelpers.ShowWaiting("")
        ' The final pass turns stored values into display form and writes that form back to the
        ' table, not only to the grid.
        rsSql = ""
        daAccountBook = New OleDbDataAdapter(rsSql, DatabaseModule.OpenUseConn())
        AvgCommand = New OleDbCommandBuilder(daAccountBook)
        tblData = New DataTable
        daAccountBook.Fill(tblData)
        For Each tmp As DataRow In tblData.Rows
            ' The sign of Dau_No moves into the No_Co label. For example, -1500 becomes 1500 with
            ' strDecrease, and a value within ±ZERO_PRECISION becomes DBNull with strNone.
            If ImeHelper.ToDoubleOrZero(tmp("Dau_No")) > DatabaseModule.ZERO_PRECISION Then
                tmp("Dau_No") = Math.Abs(ImeHelper.ToDoubleOrZero(tmp("Dau_No")))
                tmp("No_Co") = strIncrease
            ElseIf ImeHelper.ToDoubleOrZero(tmp("Dau_No")) < -DatabaseModule.ZERO_PRECISION Then
                tmp("Dau_No") = Math.Abs(ImeHelper.ToDoubleOrZero(tmp("Dau_No")))
                tmp("No_Co") = strDecrease
            Else
                tmp("Dau_No") = System.DBNull.Value
                tmp("No_Co") = strNone
            End If
            ' No and Co keep only their magnitude, and no label records their sign.
            If Math.Abs(ImeHelper.ToDoubleOrZero(tmp("No"))) < DatabaseModule.ZERO_PRECISION Then
                tmp("No") = System.DBNull.Value
            Else
                tmp("No") = Math.Abs(ImeHelper.ToDoubleOrZero(tmp("No")))
            End If
            ' Near-zero quantities are blanked so the grid shows an empty cell. The unit-price
            ' block below tests the same magnitudes, so a blanked quantity also gets no price.
            If Math.Abs(ImeHelper.ToDoubleOrZero(tmp("Dau_SL"))) < DatabaseModule.ZERO_PRECISION Then
                tmp("Dau_SL") = System.DBNull.Value
            End If
            If Math.Abs(ImeHelper.ToDoubleOrZero(tmp("Dau_SL_Nguyen"))) < DatabaseModule.ZERO_PRECISION Then
                tmp("Dau_SL_Nguyen") = System.DBNull.Value
            End If
            If Math.Abs(ImeHelper.ToDoubleOrZero(tmp("Nhap_SL"))) < DatabaseModule.ZERO_PRECISION Then
                tmp("Nhap_SL") = System.DBNull.Value
            End If
            If Math.Abs(ImeHelper.ToDoubleOrZero(tmp("Xuat_SL"))) < DatabaseModule.ZERO_PRECISION Then
                tmp("Xuat_SL") = System.DBNull.Value
            End If
            If Math.Abs(ImeHelper.ToDoubleOrZero(tmp("Cuoi_SL"))) < DatabaseModule.ZERO_PRECISION Then
                tmp("Cuoi_SL") = System.DBNull.Value
            End If
            If Math.Abs(ImeHelper.ToDoubleOrZero(tmp("Cuoi_SL_Nguyen_Te"))) < DatabaseModule.ZERO_PRECISION Then
                tmp("Cuoi_SL_Nguyen_Te") = System.DBNull.Value
            End If
            If Math.Abs(ImeHelper.ToDoubleOrZero(tmp(""))) < DatabaseModule.ZERO_PRECISION Then
                tmp("") = System.DBNull.Value
            End If
            If Math.Abs(ImeHelper.ToDoubleOrZero(tmp(""))) < DatabaseModule.ZERO_PRECISION Then
                tmp("") = System.DBNull.Value
            End If

            ' No_Co is set again here, so a non-zero Dau_Co replaces the label chosen from
            ' Dau_No.
            If ImeHelper.ToDoubleOrZero(tmp("Dau_Co")) > DatabaseModule.ZERO_PRECISION Then
                tmp("Dau_Co") = Math.Abs(ImeHelper.ToDoubleOrZero(tmp("Dau_Co")))
                tmp("No_Co") = strIncrease
            ElseIf ImeHelper.ToDoubleOrZero(tmp("Dau_Co")) < -DatabaseModule.ZERO_PRECISION Then
                tmp("Dau_Co") = Math.Abs(ImeHelper.ToDoubleOrZero(tmp("Dau_Co")))
                tmp("No_Co") = strDecrease
            Else
                tmp("Dau_Co") = System.DBNull.Value
                ' strNone is set only when Dau_No was blanked too, so a label chosen from Dau_No
                ' survives a zero Dau_Co. For example, Dau_No 200 with Dau_Co 0 keeps strIncrease.
                If IsDBNull(tmp("Dau_No")) Then tmp("No_Co") = strNone
            End If
            If Math.Abs(ImeHelper.ToDoubleOrZero(tmp("Co"))) < DatabaseModule.ZERO_PRECISION Then
                tmp("Co") = System.DBNull.Value
            Else
                tmp("Co") = Math.Abs(ImeHelper.ToDoubleOrZero(tmp("Co")))
            End If

            ' Each unit price is amount divided by quantity; Dau_No 1500 over Dau_SL 30 gives
            ' Dau_Don_Gia 50. Dau_No was already made absolute above. The division is skipped for
            ' near-zero quantities, so nothing divides by zero.
            Try
                If Math.Abs(ImeHelper.ToDoubleOrZero(tmp("Dau_SL"))) > DatabaseModule.ZERO_PRECISION Then
                    tmp("Dau_Don_Gia") = ImeHelper.ToDoubleOrZero(tmp("Dau_No")) / ImeHelper.ToDoubleOrZero(tmp("Dau_SL"))
                End If
                If Math.Abs(ImeHelper.ToDoubleOrZero(tmp("Nhap_SL"))) > DatabaseModule.ZERO_PRECISION Then
                    ' These divisions use the raw field values through late binding. If an amount
                    ' is DBNull the division throws, the empty Catch absorbs it, and that row's
                    ' remaining prices are left unset.
                    tmp("Nhap_Don_Gia") = tmp("Nhap_No") / tmp("Nhap_SL")
                End If

                If Math.Abs(ImeHelper.ToDoubleOrZero(tmp("Xuat_SL"))) > DatabaseModule.ZERO_PRECISION Then
                    tmp("Xuat_Don_Gia") = tmp("Xuat_No") / tmp("Xuat_SL")
                End If
                If Math.Abs(ImeHelper.ToDoubleOrZero(tmp("Cuoi_SL"))) > DatabaseModule.ZERO_PRECISION Then
                    tmp("Cuoi_Don_Gia") = tmp("Cuoi_No") / tmp("Cuoi_SL")
                End If
                If Math.Abs(ImeHelper.ToDoubleOrZero(tmp(""))) > DatabaseModule.ZERO_PRECISION Then
                    tmp("") = tmp("") / tmp("")
                End If
                If Math.Abs(ImeHelper.ToDoubleOrZero(tmp(""))) > DatabaseModule.ZERO_PRECISION Then
                    tmp("") = tmp("") / tmp("")
                End If
            Catch
            End Try
        Next
        ' Persists the absolute values, DBNulls, labels and prices computed in the loop.
        daAccountBook.Update(tblData)
        Try
            ' Binding happens only after the last Update, so the grid shows the formatted rows.
            mSortBindingSource.DataSource = tblData
            mSortBindingSource.Sort = "ACCOUNT_NUMBER"
            dgvDataList.DataSource = mSortBindingSource

            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
            WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
            System.Windows.Forms.Application.DoEvents()

        Catch
            ' Only failures in binding and grid formatting reach this audit entry. Failures in the
            ' earlier passes propagate to the caller.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".CalcShowResult: ", MessageBoxIcon.Exclamation, False)
        End Try
        ' The waiting indicator is closed only when the method gets this far.
        WorkspaceHelpers.HideWaiting()
    End Sub
    Private Sub frmAccountBook_qtyGeneralLedger_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Undoes the registration made at the end of Load.
        My.Forms.frmMDI.mFormList.Remove(Me)

        WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
        ' Location is saved only in the Normal state, so maximized or minimized bounds are never
        ' stored as the form's position.
        If Me.WindowState = FormWindowState.Normal Then
            WorkspaceHelpers.SaveFormLocation(Me)
        End If
    End Sub

    Private Sub frmReportGeneralLedger_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Restores the saved position before the images and captions are loaded.
        WorkspaceHelpers.RestoreFormLocation(Me)
        System.Windows.Forms.Application.DoEvents()

        ' lấy đường dẫn thư mục chạy chương trình
        ' load hình ảnh cho các nút bấm
        Try
            ' Images load from the Images folder under the startup path. If one file fails, the
            ' Catch skips the remaining assignments, so later buttons stay without an image.
            btnFilter.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Images\dgvFILTER.bmp")
            btnRefresh.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Images\Refresh.bmp")
            btnShowQtySL.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Images\dgvFILTER.bmp")
            btnPrint.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Images\shape_square.png")
            btnExport.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Images\Excel.bmp")
        Catch
        End Try

        ChangeInterfaceLanguage()

        ' Adds the form to the MDI list that FormClosing removes it from.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        ' The dialog receives the current period. Nothing is read back here after it closes, and
        ' Dispose releases it.
        Dim dlg As New frmAccountBook_qtyGeneralLedger_filter(mStrStartDate, mStrEndDate)

        dlg.ShowDialog()
        dlg.Dispose()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        WorkspaceHelpers.ShowWaiting("")
        ' Reruns the calculation with the stored period. CalcShowResult shows and hides its own
        ' waiting indicator as well.
        CalcShowResult(mStrStartDate, mStrEndDate)
        WorkspaceHelpers.HideWaiting()

    End Sub

    Private Sub dgvDataList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        ' SetProjectError loads the grid's exception into Err so WriteAuditEntry can read
        ' Err.Number and Err.Description. ClearProjectError resets Err afterwards.
        Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(e.Exception)
        AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".dgvDataList_DataError: ", MessageBoxIcon.Exclamation, True)
        Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError()
        ' Cancels the operation that raised the data error after it has been logged.
        e.Cancel = True
    End Sub

    Private Sub btnShowQtySL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowQtySL.Click
        ' Drill-down is blocked, with a message, when RecordLookup.ContainsValue returns False.
        If Not RecordLookup.ContainsValue("") Then
            MessageBox.Show(AuditLog.FormatRecordText(4, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Me.dgvDataList.RowCount = 0 Then
            Exit Sub
        End If
        Dim dr As DataGridViewRow
        dr = Me.dgvDataList.CurrentRow
        ' An open subsidiary ledger child is reused when ActivateMdiChildByName finds one;
        ' otherwise a new one is created. Either way the call below goes through the shared
        ' WorkspaceHelpers.QuantitySubsidiaryLedgerForm reference.
        If Not ImeHelper.ActivateMdiChildByName("frmAccountBook_qtySubsidiaryLedger") Then
            WorkspaceHelpers.ShowWaiting("")

            WorkspaceHelpers.QuantitySubsidiaryLedgerForm = New frmAccountBook_qtySubsidiaryLedger
            WorkspaceHelpers.QuantitySubsidiaryLedgerForm.MdiParent = My.Forms.frmMDI
            WorkspaceHelpers.QuantitySubsidiaryLedgerForm.Show()


        End If
        ' Passes the period and the current row's account number and name.
        WorkspaceHelpers.QuantitySubsidiaryLedgerForm.CalcShowResult(mStrStartDate, mStrEndDate, CStr(dr.Cells("Account_Number").Value), CStr(dr.Cells("Account_Name").Value), False)
        ' Runs whether or not ShowWaiting was called above.
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub dgvDataList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick
        If Not RecordLookup.ContainsValue("") Then
            MessageBox.Show(AuditLog.FormatRecordText(4, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Me.dgvDataList.RowCount = 0 Then
            Exit Sub
        End If
        Try
            Dim dr As DataGridViewRow
            ' Uses the double-clicked row rather than CurrentRow. A header double-click gives row
            ' index -1, which throws into the empty Catch, so nothing opens.
            dr = Me.dgvDataList.Rows(e.RowIndex)
            If Not ImeHelper.ActivateMdiChildByName("frmAccountBook_qtySubsidiaryLedger") Then
                WorkspaceHelpers.ShowWaiting("")

                WorkspaceHelpers.QuantitySubsidiaryLedgerForm = New frmAccountBook_qtySubsidiaryLedger
                WorkspaceHelpers.QuantitySubsidiaryLedgerForm.MdiParent = My.Forms.frmMDI
                WorkspaceHelpers.QuantitySubsidiaryLedgerForm.Show()


            End If
            WorkspaceHelpers.QuantitySubsidiaryLedgerForm.CalcShowResult(mStrStartDate, mStrEndDate, CStr(dr.Cells("Account_Number").Value), CStr(dr.Cells("Account_Name").Value), False)
        Catch
        End Try
        ' Closes the waiting indicator whether the drill-down succeeded or was caught.
        WorkspaceHelpers.HideWaiting()
    End Sub

    ' thiết lập menu dgv
    Private Sub SetupDGVContextMenu(ByVal FormName As String, ByVal DataGridViewName As String)
        ' The loop bound is read once, so removing index 0 that many times empties the menu before
        ' it is rebuilt.
        Try
            Dim intJ As Int16
            For intJ = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            Dim tmpDataRows() As DataRow
            ' Selects the saved column settings for this form and grid from the shared item table.
            tmpDataRows = WorkspaceHelpers.LoadedItemTable.Select("FORM_NAME='" & FormName & "' AND DATAGRIDVIEW_NAME='" & DataGridViewName & "'")

            For intJ = 0 To tmpDataRows.Length - 1
                Dim tmpToolStripMenuItem As New ToolStripMenuItem
                tmpToolStripMenuItem.Name = CStr(tmpDataRows(intJ).Item("COLUMN_NAME"))

                tmpToolStripMenuItem.CheckOnClick = True
                tmpToolStripMenuItem.Checked = CBool(tmpDataRows(intJ).Item("IS_VISIBLE"))
                ' The caption combines different label columns depending on
                ' WorkspaceHelpers.ReportType.
                Select Case WorkspaceHelpers.ReportType
                    Case ""
                        tmpToolStripMenuItem.Text = ImeHelper.ToStringOrEmpty(tmpDataRows(intJ).Item("FIELD_NAME")) & "" & tmpDataRows(intJ).Item("COLUMN_LABEL")
                    Case ""
                        tmpToolStripMenuItem.Text = ImeHelper.ToStringOrEmpty(tmpDataRows(intJ).Item("FIELD_NAME_ENG")) & "" & tmpDataRows(intJ).Item("COLUMN_LABEL")
                    Case Else
                        tmpToolStripMenuItem.Text = ImeHelper.ToStringOrEmpty(tmpDataRows(intJ).Item("COLUMN_LABEL")) & "" & tmpDataRows(intJ).Item("")
                End Select

                ' The item row's ID goes into Tag so the click handler can find and update the
                ' same row.
                tmpToolStripMenuItem.Tag = tmpDataRows(intJ).Item("ID")
                ' The handler is attached after Checked is set at construction, so building the
                ' menu does not trigger a visibility save.
                AddHandler tmpToolStripMenuItem.CheckedChanged, AddressOf mnuChangeVisibleColumn_Click

                ContextMenuDGV.Items.Add(tmpToolStripMenuItem)
            Next

        Catch
            MsgBox(Err.Description)
        End Try
    End Sub

    ' thay đoi muc hien thi cua cot grid
    Private Sub mnuChangeVisibleColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim tmpMenuItem As ToolStripMenuItem

            tmpMenuItem = CType(sender, ToolStripMenuItem)
            Dim tmpDataRows() As DataRow

            ' Finds the item row through the ID stored in the menu item's Tag.
            tmpDataRows = WorkspaceHelpers.LoadedItemTable.Select("ID = " & tmpMenuItem.Tag)

            tmpDataRows(0).Item("IS_VISIBLE") = tmpMenuItem.Checked
            ' Saves the new visibility through the shared adapter first. AcceptChanges then marks
            ' the row unchanged so the next Update does not resend it.
            WorkspaceHelpers.ItemAdapter.Update(WorkspaceHelpers.LoadedItemTable)
            tmpDataRows(0).AcceptChanges()

            ' The menu item's Name equals the grid column name, which is set from COLUMN_NAME when
            ' the menu is built.
            dgvMenuTemp.Columns(tmpMenuItem.Name).Visible = tmpMenuItem.Checked
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".mnuChangeVisibleColumn_Click", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub dgvDataList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.dgvMenuTemp = CType(sender, DataGridView)
            Dim iRealLeft As Long
            ' The menu position is the column's displayed left edge plus the click offset within
            ' the header cell plus 2 pixels. For example, left 120 and X 15 place it at 137.
            iRealLeft = (Me.dgvMenuTemp.GetColumnDisplayRectangle(e.ColumnIndex, True).Left)
            SetupDGVContextMenu(Me.Name, Me.dgvMenuTemp.Name)
            ContextMenuDGV.Show(Me.dgvMenuTemp, CType(iRealLeft + e.Location.X + 2, Integer), e.Location.Y + 2)
        End If

    End Sub

    Private Sub frmReportGeneralLedger_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens help. F2 calls ToggleReportTypeAndCloseForms.
        If e.KeyCode = Keys.F1 Then
            Call WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub
    ''' <summary>
    ''' Called from Load and public so other code can reapply the language. Button captions are
    ''' looked up by form name and control name.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
            btnFilter.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnFilter.Name)
            btnRefresh.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnRefresh.Name)
            btnShowQtySL.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnShowQtySL.Name)
            btnPrint.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnPrint.Name)
            btnExport.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExport.Name)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvDataList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub dgvDataList_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList.Scroll
        ' Forces a full repaint after a scroll; the resize handler below does the same after a
        ' resize ends.
        Me.Refresh()
    End Sub

    Private Sub frmAccountBook_qtyGeneralLedger_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Me.Refresh()
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' Exports the grid's contents with the form caption as the title.
        WorkspaceHelpers.ExportGridToExcel(Me.dgvDataList, Me.Text, 1)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' An empty grid prints nothing. Otherwise the preview opens as an MDI child before
            ' ShowReport fills it with the period text.
            If Me.dgvDataList.RowCount = 0 Then
                Exit Sub
            End If
            Dim dlg As New frmFRReport_preview
            dlg.MdiParent = My.Forms.frmMDI
            dlg.Show()
            dlg.ShowReport("", labelPeriod.Text & "" & txtPeriod.Text, DatabaseService.GetLoadedValue(), "")
        Catch ex As Exception
            ' Error number 53 gets its own message box, and every other error goes to the audit
            ' log.
            If Err.Number = 53 Then
                MessageBox.Show("", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Else
                AuditLog.WriteAuditEntry(Err.Number, "" & Err.Description, Me.Name & " -> ", MessageBoxIcon.Error, False)
            End If
        End Try
    End Sub
End Class
