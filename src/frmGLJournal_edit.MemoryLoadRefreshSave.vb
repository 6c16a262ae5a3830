' Three click handlers manage a stored journal template keyed by frmGLJournal.intMemory_voucherid.
' Loading reads that ID's temp_vouchersub rows, fills the date, attachment and remark fields from
' the first row, and appends each row to the grid's table mDT_vouchersub. Clearing deletes those
' temp_vouchersub rows, while saving deletes voucher_header rows with that id_header and inserts
' one voucher_header row per grid line that has an account. Clear and save both end by calling
' LoadMemoryButtonImages, and Option Compare Text makes string comparisons in the file
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb


Partial Public Class frmGLJournal_edit
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Stored lines are added after any rows already in the grid rather than replacing them, and
    ''' any error in the query or the copy is swallowed.
    ''' </summary>
    Private Sub memory1Load_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles memory1Load.Click

        ' Each handler first hides the account lookup button and list so they do not stay open
        ' over the grid.
        btnFindAccountID.Visible = False
        dgvAccountList.Visible = False

        Dim strSQL As String

        Try
            ' memory1Save stores a template as one temp_vouchersub row per journal line. Each row
            ' repeats the date, attachment count and remark.
            strSQL = "SELECT *, dtmDate AS date_voucher, intAttachVoucherNumber_header AS AttachVoucherNumber, strRemark AS remark FROM temp_vouchersub WHERE ID = " & frmGLJournal.intMemory_voucherid

            Dim adpReader As New OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            Dim dtblReader As New DataTable

            adpReader.Fill(dtblReader)

            ' Exit Sub here still runs the Finally block, so an empty template still recalculates
            ' row numbers and sets mfTriggerEvent back to True.
            If dtblReader.Rows.Count <= 0 Then Exit Sub
            ' Kept False while fields and rows are filled so code that checks the flag ignores
            ' these programmatic changes; Finally restores it.
            mfTriggerEvent = False

            dtmDate.Text = dtblReader.Rows(0).Item("date_voucher")
            intAttachVoucherNumber_header.Text = dtblReader.Rows(0).Item("AttachVoucherNumber")
            strRemark.Text = dtblReader.Rows(0).Item("remark")

            For Each dRowReader As DataRow In dtblReader.Rows
                Dim dr As DataRow = mDT_vouchersub.NewRow          ' insur.NewRow ต้องประกาศทุกรอบ เพราะรอบก่อนของ list ถูก add ลง table แล้ว

                dr("type_account") = dRowReader.Item("type_account")
                dr("id_account") = dRowReader.Item("id_account")
                dr("AccountName_Display") = dRowReader.Item("AccountName_Display")
                dr("AccountID_Display") = dRowReader.Item("AccountID_Display")

                ' The stored amount_header is copied into Amount_total as is, not recomputed from
                ' the two amounts.
                dr("Amount1") = dRowReader.Item("amountin")
                dr("Amount2") = dRowReader.Item("amountout")
                dr("Amount_total") = dRowReader.Item("amount_header")

                dr("description") = dRowReader.Item("discription")
                dr("Document_type") = dRowReader.Item("document_type")
                dr("document_no") = dRowReader.Item("document_no")
                dr("ref_no") = dRowReader.Item("ref_no")

                dr("id_project") = dRowReader.Item("id_project")
                dr("id_brand") = dRowReader.Item("id_brand")
                dr("id_customer") = dRowReader.Item("id_customer")
                dr("id_supplier") = dRowReader.Item("id_supplier")
                dr("id_department") = dRowReader.Item("id_department")

                ' The stored id_header goes into Voucher_sub, and date_created is set to the time
                ' of loading, not copied from the stored row.
                dr("Voucher_sub") = dRowReader.Item("id_header")
                dr("date_created") = Now

                mDT_vouchersub.Rows.Add(dr)

            Next
        Catch

        Finally
            ReCalcTotalRowNumber()
            Me.dgvVoucherContent.Refresh()


            Try
                ' Moves the current cell to the last data row, just above the new-row placeholder;
                ' with no data rows the index is -1 and the inner Catch ignores the error.
                dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(dgvVoucherContent.NewRowIndex - 1).Cells("id_account")
            Catch

            End Try

            ReCalcTotalRowNumber()
            mfTriggerEvent = True

        End Try

    End Sub

    ''' <summary>
    ''' Only the stored template rows are deleted, and the grid contents stay as they are.
    ''' </summary>
    Private Sub OnRefreshClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles memory1Clear.Click

        btnFindAccountID.Visible = False
        dgvAccountList.Visible = False

        FinanceCommands.SqlExecutor.SqlAction("DELETE FROM temp_vouchersub Where ID =" & frmGLJournal.intMemory_voucherid, AppConfig.DatabaseModule.OpenUseConn())

        Call LoadMemoryButtonImages()

    End Sub

    Private Sub OnSaveClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles memory2Save.Click

        btnFindAccountID.Visible = False
        dgvAccountList.Visible = False

        Try
            ' On the placeholder row the cell only moves up one row; otherwise pending edits are
            ' ended, validated and accepted. Errors, including having no current row, are ignored
            ' and the save continues.
            If Me.dgvVoucherContent.CurrentRow.Index = Me.dgvVoucherContent.NewRowIndex Then
                Try
                    dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(dgvVoucherContent.NewRowIndex - 1).Cells("type_account")
                Catch

                End Try
            Else
                _voucherBindingSource.EndEdit()

                Me.Validate()

                Call mDT_vouchersub.AcceptChanges()
            End If

        Catch

        End Try

        ' Old rows are removed in a separate statement before the new ones are built, so saving
        ' replaces the template instead of adding to it.
        FinanceCommands.SqlExecutor.SqlAction("DELETE FROM voucher_header Where id_header =" & frmGLJournal.intMemory_voucherid, AppConfig.DatabaseModule.OpenUseConn())
        Dim strSQL As String

            Try
                ' The whole table is read so OleDbCommandBuilder can derive an insert command from
                ' its columns, and Update later sends only the rows added below.
                strSQL = "SELECT * FROM voucher_header"
                Dim adpReader As New OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
                Dim cmd As New OleDbCommandBuilder(adpReader)
                Dim mDT As New DataTable

                adpReader.Fill(mDT)

                For index As Integer = 0 To mDT_vouchersub.Rows.Count - 1
                    ' Lines without an account are skipped. For example, three grid rows whose
                    ' last id_account is empty produce two voucher_header rows.
                    If DataConversion.ImeHelper.IsEmptyValue(mDT_vouchersub.Rows(index).Item("id_account")) = False Then
                        Dim mDRow As DataRow = mDT.NewRow
                        mDRow("type_transaction") = 2     'GLJournal
                        mDRow("id_header") = frmGLJournal.intMemory_voucherid
                        mDRow("date_voucher") = Me.dtmDate.Text
                        ' CInt throws on empty or non-numeric text, and the outer Catch then shows
                        ' the failure message with nothing inserted.
                        mDRow("AttachVoucherNumber") = CInt(Me.intAttachVoucherNumber_header.Text)
                        mDRow("remark") = Me.strRemark.Text

                        mDRow("id_account") = mDT_vouchersub.Rows(index).Item("id_account")

                        mDRow("AccountName_Display") = mDT_vouchersub.Rows(index).Item("AccountName_Display")
                        ' Recomputed from id_account rather than copied from the grid row.
                        mDRow("AccountID_Display") = Tracking.DatabaseHelper.GetDisplayText(CStr(mDRow.Item("id_account")))
                        mDRow("type_account") = mDT_vouchersub.Rows(index).Item("type_account")

                        mDRow("amountin") = DataConversion.ImeHelper.ZeroToDbNull(mDT_vouchersub.Rows(index).Item("Amount1"))
                        mDRow("document_type") = mDT_vouchersub.Rows(index).Item("Document_type")
                        mDRow("amountout") = DataConversion.ImeHelper.ZeroToDbNull(mDT_vouchersub.Rows(index).Item("Amount2"))
                        mDRow("document_no") = mDT_vouchersub.Rows(index).Item("document_no")

                        ' Sums the two converted amounts. For example, a line with Amount1 500 and
                        ' an empty Amount2 gets amount_header 500.
                        mDRow("amount_header") = DataConversion.ImeHelper.ToDoubleOrZero(mDRow.Item("amountin")) + DataConversion.ImeHelper.ToDoubleOrZero(mDRow.Item("amountout"))

                        mDRow("ref_no") = mDT_vouchersub.Rows(index).Item("ref_no")
                        mDRow("discription") = mDT_vouchersub.Rows(index).Item("description")

                        Dim myrequest As String = DataConversion.ImeHelper.ToStringOrEmpty(mDRow.Item("discription"))
                        ' An empty description is stored as DBNull rather than an empty string.
                        mDRow("discription") = IIf(myrequest.Length = 0, DBNull.Value, myrequest)


                        mDRow("id_project") = DataConversion.ImeHelper.EmptyStringToDbNull(mDT_vouchersub.Rows(index).Item("id_project"))
                        mDRow("id_brand") = DataConversion.ImeHelper.EmptyStringToDbNull(mDT_vouchersub.Rows(index).Item("id_brand"))

                        mDRow("id_customer") = DataConversion.ImeHelper.EmptyStringToDbNull(mDT_vouchersub.Rows(index).Item("id_customer"))
                        mDRow("id_supplier") = DataConversion.ImeHelper.EmptyStringToDbNull(mDT_vouchersub.Rows(index).Item("id_supplier"))
                        mDRow("id_department") = DataConversion.ImeHelper.EmptyStringToDbNull(mDT_vouchersub.Rows(index).Item("id_department"))

                        mDRow("date_created") = Now
                        mDT.Rows.Add(mDRow)
                    End If

                Next

                ' Rows read by Fill are unchanged, so only the rows added in the loop are
                ' inserted.
                adpReader.Update(mDT)

                Call LoadMemoryButtonImages()

            Catch

                ' Shown for any failure while building or writing the rows, after the delete has
                ' already run.
                MessageBox.Show("ลบข้อมูลไม่สำเร็จ", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try


    End Sub
End Class
