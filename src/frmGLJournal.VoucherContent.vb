' Shows one journal voucher in this form: its header fields come from a row of the in-memory main
' table, and its lines are queried into mDT_voucherSub, which the grid is bound to. LoadVoucher
' fills the header, refills and styles the grid, then calls LayoutSummaryBoxes and UpdateTotals,
' and last sets the audit and post buttons from the auditor and poster names. ClearForm blanks the
' header and refills the same table from an initialise query, so the grid stays bound. A column
' width change re-runs LayoutSummaryBoxes so the summary strip keeps lining up with the grid.
' Entering a row fills the side panel from that row's chart account flags, and the filter button
' reloads through LoadParameterVoucher.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class frmGLJournal
    Inherits System.Windows.Forms.Form

    Private Sub LoadVoucher(ByVal Para As String)
        ' Pending grid edits are committed before the grid's data source is replaced further down,
        ' so half-typed values aren't left tied to the old rows.
        Call Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvVoucherContent)

        ' Hidden first so that if the header lookup fails or exits early, the previous voucher's
        ' indicator doesn't stay on screen.
        CloseForwardPictureBox.Visible = False

        'Load main voucher information
        Dim mDrs() As DataRow
        Try
            ' The filter places Para between two constant fragments, so Para must be the voucher
            ' key in the form the main table's Select expression expects.
            mDrs = mDT_voucherMain.Select(MyConst.conFORMAT_VOUCHERMAIN_TYPEID & Para & MyConst.conFORMAT_VOUCHERMAIN_AUTOID)
            ' Zero or several matches leave the form as it was. Exit Sub also skips the line
            ' loading and the button setup, so the grid and buttons keep the previous voucher's
            ' state.
            If mDrs.Length <> 1 Then
                Exit Sub
            End If
            strJournalID.Text = mDrs(0).Item(MyConst.conFIELD_VOUCHERMAIN_JOURNALID)
            ' The stored value goes through CDate and is reformatted with the form's date pattern.
            ' A non-date throws, and the empty Catch then skips the remaining header fields.
            dtmDate.Text = CDate(mDrs(0).Item(MyConst.conFIELD_VOUCHERMAIN_DATE)).ToString(MyConst.conFORMAT_DATE)
            ' A null or unconvertible count shows as 0 rather than blank.
            intAttachVoucherNumber.Text = DataConversion.ImeHelper.ToDoubleOrZero(mDrs(0).Item(MyConst.conFIELD_VOUCHERMAIN_ATTACHMENTCOUNT))
            strRemark.Text = DataConversion.ImeHelper.ToStringOrEmpty(mDrs(0).Item(MyConst.conFIELD_VOUCHERMAIN_REMARK))

            strDocMaker.Text = DataConversion.ImeHelper.ToStringOrEmpty(mDrs(0).Item(MyConst.conFIELD_VOUCHERMAIN_USERGEN))
            strDocAuditor.Text = DataConversion.ImeHelper.ToStringOrEmpty(mDrs(0).Item(MyConst.conFIELD_VOUCHERMAIN_USERCHECKED))
            strDocPoster.Text = DataConversion.ImeHelper.ToStringOrEmpty(mDrs(0).Item(MyConst.conFIELD_VOUCHERMAIN_USERPOSTED))

            fCloseForwardProfit.Checked = mDrs(0).Item(MyConst.conFIELD_VOUCHERMAIN_FCLOSEFORWARDPROFIT)
            CloseForwardPictureBox.Visible = fCloseForwardProfit.Checked
        Catch
        End Try

        'Load orginal voucher information
        Try
            Dim sSQL As String
            ' Single quotes in Para are doubled before it is spliced between the two SQL
            ' fragments, so a key such as a'b becomes a''b and stays inside its string literal.
            sSQL = MyConst.conSQL_VOUCHERSUB_BYMAINSQL & Replace(Para, "'", "''") & MyConst.conSQL_VOUCHERSUB_BYMAINSQL2
            ' A new adapter replaces the field on each load. Unlike ClearForm, no command builder
            ' is attached to this one.
            mDA_voucherSub = New OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.OpenUseConn())
            ' Without this Clear, Fill would append this voucher's lines to the rows already in
            ' the table the grid is bound to.
            mDT_voucherSub.Clear()
            mDA_voucherSub.Fill(mDT_voucherSub)
            dgvVoucherContent.DataSource = mDT_voucherSub

            Call Helpers.WorkspaceHelpers.StyleGridDefault(dgvVoucherContent)
            ' The row height is taken from the VoucherDb setting and converted with CInt.
            dgvVoucherContent.RowTemplate.Height = CInt(AppData.VoucherDb.RetryIntervalSeconds)
            dgvVoucherContent.RowHeadersWidth = 30
            dgvVoucherContent.Columns(MyConst.conFIELD_VOUCHERSUB_SUMMARY).DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvVoucherContent.Columns(MyConst.conFIELD_VOUCHERSUB_FOREIGNCURRENCYNAME).DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' A Static local lives with this form instance. The font is therefore created on the
            ' first load and reused by both amount columns on later loads.
            Static newFont As Font
            If newFont Is Nothing Then
                newFont = New Font(MyConst.conFONT_NAME_DIGIT, 16, FontStyle.Bold, GraphicsUnit.Pixel, 0)
            End If
            dgvVoucherContent.Columns(MyConst.conFIELD_VOUCHERSUB_DEBIT).DefaultCellStyle.Font = newFont
            dgvVoucherContent.Columns(MyConst.conFIELD_VOUCHERSUB_CREDIT).DefaultCellStyle.Font = newFont

            If AppData.VoucherDb.LogEnabled Then
                dgvVoucherContent.Columns(MyConst.conFIELD_VOUCHERSUB_DEBIT).DefaultCellStyle.Format = MyConst.conFORMAT_FLOAT_DIGIT
                dgvVoucherContent.Columns(MyConst.conFIELD_VOUCHERSUB_CREDIT).DefaultCellStyle.Format = MyConst.conFORMAT_FLOAT_DIGIT
            Else
                dgvVoucherContent.Columns(MyConst.conFIELD_VOUCHERSUB_DEBIT).DefaultCellStyle.Format = MyConst.conFORMAT_FLOAT_DIGIT
                dgvVoucherContent.Columns(MyConst.conFIELD_VOUCHERSUB_CREDIT).DefaultCellStyle.Format = MyConst.conFORMAT_FLOAT_DIGIT
            End If

            ' These helpers run after the data source is set because they act on the generated
            ' columns. Turning sorting off keeps the rows in the order the query returned.
            Call Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvVoucherContent)
            Call Helpers.WorkspaceHelpers.DisableColumnSorting(dgvVoucherContent)

            ' Layout runs once the column widths are final. The totals are summed from the table
            ' just filled.
            Call LayoutSummaryBoxes()
            Call UpdateTotals()
        Catch
            ' A failure anywhere in line loading is logged, and the button setup below still runs.
            Call Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & MyConst.conPROCEDURE_ERROR & "LoadMainVoucherMain", MessageBoxIcon.Exclamation, False)
        End Try

        'Setup Form Button
        Try
            btnPrint.Enabled = True
            ' The buttons follow the two names. Neither name means unaudited, auditor only means
            ' audited, and both means posted. Edit and delete stay enabled only in the first case.
            If strDocAuditor.Text.Length = 0 AndAlso strDocPoster.Text.Length = 0 Then
                btnAudit.Enabled = True
                btnAudit.Visible = True
                btnUnAudit.Enabled = False
                btnUnAudit.Visible = False
                btnPost.Enabled = False
                btnPost.Visible = True
                btnUnPost.Enabled = False
                btnUnPost.Visible = False
                btnEditVoucher.Enabled = True
                btnDeleteVoucher.Enabled = True
            ElseIf strDocAuditor.Text.Length > 0 AndAlso strDocPoster.Text.Length = 0 Then
                btnAudit.Enabled = False
                btnAudit.Visible = False
                btnUnAudit.Enabled = True
                btnUnAudit.Visible = True
                btnPost.Enabled = True
                btnPost.Visible = True
                btnUnPost.Enabled = False
                btnUnPost.Visible = False
                btnEditVoucher.Enabled = False
                btnDeleteVoucher.Enabled = False
            ElseIf strDocAuditor.Text.Length = 0 AndAlso strDocPoster.Text.Length > 0 Then
                btnAudit.Enabled = False
                btnAudit.Visible = True
                btnUnAudit.Visible = False
                btnPost.Enabled = False
                btnPost.Visible = True
                btnUnPost.Enabled = False
                btnEditVoucher.Enabled = False
                btnDeleteVoucher.Enabled = False
            ElseIf strDocAuditor.Text.Length > 0 AndAlso strDocPoster.Text.Length > 0 Then
                btnAudit.Enabled = False
                btnAudit.Visible = False
                btnUnAudit.Enabled = False
                btnUnAudit.Visible = True
                btnPost.Enabled = False
                btnPost.Visible = False
                btnUnPost.Enabled = True
                btnUnPost.Visible = True
                btnEditVoucher.Enabled = False
                btnDeleteVoucher.Enabled = False
            End If
        Catch
            Call Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & MyConst.conPROCEDURE_ERROR & "FormButtonSetup", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks the header controls and refills mDT_voucherSub from the initialise query rather than
    ''' unbinding it, so the grid keeps its columns.
    ''' </summary>
    Private Sub ClearForm()
        Try
            'Clear main details
            strJournalID.Text = ""
            dtmDate.Text = ""
            intAttachVoucherNumber.Text = ""
            strRemark.Text = ""
            strDocMaker.Text = ""
            strDocAuditor.Text = ""
            strDocPoster.Text = ""
            fCloseForwardProfit.Checked = False
            CloseForwardPictureBox.Visible = False

            'Load Only Account Structure into mDT_voucherSub
            Dim sSQL As String
            sSQL = MyConst.conSQL_VOUCHERSUB_BYINITIALIZE
            mDA_voucherSub = New OleDbDataAdapter(sSQL, AppConfig.DatabaseModule.OpenUseConn())
            ' The command builder lets mDA_voucherSub generate insert, update and delete commands
            ' from its select query when changes are written back. The variable itself is not used
            ' again here.
            Dim mcmd As OleDbCommandBuilder = New OleDbCommandBuilder(mDA_voucherSub)
            mDT_voucherSub.Clear()
            mDA_voucherSub.Fill(mDT_voucherSub)
            dgvVoucherContent.DataSource = mDT_voucherSub
            Call Helpers.WorkspaceHelpers.StyleGridDefault(dgvVoucherContent)
            dgvVoucherContent.RowTemplate.Height = CInt(AppData.VoucherDb.RetryIntervalSeconds)
            dgvVoucherContent.RowHeadersWidth = 30
            Call Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvVoucherContent)
            ' Unlike LoadVoucher, this path doesn't call DisableColumnSorting, and it lets the
            ' user reorder columns.
            dgvVoucherContent.AllowUserToOrderColumns = True

            'Clear specific details
            intAttachVoucherNumber.Text = ""
            ' The totals are blanked directly instead of being summed by UpdateTotals.
            txtDebitSum.Text = ""
            txtCreditSum.Text = ""

        Catch
            Call Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & MyConst.conPROCEDURE_ERROR & "LoadEmptyForm", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    ''' <summary>
    ''' Fires for every width change, including those made by the formatting helpers, so the summary
    ''' strip realigns each time.
    ''' </summary>
    Private Sub OnVoucherColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnWidthChanged
        Call LayoutSummaryBoxes()
    End Sub

    ''' <summary>
    ''' Lays the summary boxes in a row under the grid so their edges match the grid columns.
    ''' Failures, such as a missing column name, are silently ignored.
    ''' </summary>
    Private Sub LayoutSummaryBoxes()
        Try
            labelAttachVoucherNumber.BackColor = Helpers.WorkspaceHelpers.HighlightColor
            intAttachVoucherNumber.BackColor = Helpers.WorkspaceHelpers.HighlightColor
            labelSummary.BackColor = Helpers.WorkspaceHelpers.HighlightColor
            txtDebitSum.BackColor = Helpers.WorkspaceHelpers.HighlightColor
            txtCreditSum.BackColor = Helpers.WorkspaceHelpers.HighlightColor
            txtRightBox.BackColor = Helpers.WorkspaceHelpers.HighlightColor
            labelExtraInfo.BackColor = Helpers.WorkspaceHelpers.HeaderBackColor

            labelAttachVoucherNumber.Left = dgvVoucherContent.Left
            ' The first box spans the row header plus the chart-name column. Each later box starts
            ' at the previous Left + Width - 1, so adjacent borders overlap by one pixel. For
            ' example, a 30 px header and a 200 px name column give a width of 230, and the 40 px
            ' count box starts 229 px in.
            labelAttachVoucherNumber.Width = dgvVoucherContent.RowHeadersWidth + dgvVoucherContent.Columns(MyConst.conFIELD_CHART_NAME).Width
            intAttachVoucherNumber.Left = labelAttachVoucherNumber.Left + labelAttachVoucherNumber.Width - 1
            intAttachVoucherNumber.Width = 40
            labelSummary.Left = intAttachVoucherNumber.Left + intAttachVoucherNumber.Width - 1
            ' The summary column is shared with the 40 px count box, so the label gets the
            ' remainder. The extra 2 covers the two one-pixel overlaps on either side.
            labelSummary.Width = dgvVoucherContent.Columns(MyConst.conFIELD_VOUCHERSUB_SUMMARY).Width - 40 + 2
            txtDebitSum.Left = labelSummary.Left + labelSummary.Width - 1
            ' One pixel wider than the column, to absorb the shared border with the next box.
            txtDebitSum.Width = dgvVoucherContent.Columns(MyConst.conFIELD_VOUCHERSUB_DEBIT).Width + 1
            txtCreditSum.Left = txtDebitSum.Left + txtDebitSum.Width - 1
            txtCreditSum.Width = dgvVoucherContent.Columns(MyConst.conFIELD_VOUCHERSUB_CREDIT).Width + 1
            txtRightBox.Left = txtCreditSum.Left + txtCreditSum.Width - 1
            ' The right box takes whatever grid width the other five boxes leave, plus 5 for their
            ' overlaps.
            txtRightBox.Width = dgvVoucherContent.Width - labelAttachVoucherNumber.Width - intAttachVoucherNumber.Width _
                 - labelSummary.Width - txtDebitSum.Width - txtCreditSum.Width + 5
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Sums debit and credit over every row of mDT_voucherSub, counting null or unconvertible cells
    ''' as 0. For example, debits of 100 and 50.5 plus a blank row total 150.5.
    ''' </summary>
    Private Sub UpdateTotals()
        Dim mDtr As DataRow
        Dim mSumDebit As Double
        Dim mSumCredit As Double
        Try
            mSumDebit = 0
            mSumCredit = 0
            For Each mDtr In mDT_voucherSub.Rows
                mSumDebit = mSumDebit + DataConversion.ImeHelper.ToDoubleOrZero(mDtr(MyConst.conFIELD_VOUCHERSUB_DEBIT))
                mSumCredit = mSumCredit + DataConversion.ImeHelper.ToDoubleOrZero(mDtr(MyConst.conFIELD_VOUCHERSUB_CREDIT))
            Next
            txtDebitSum.Text = Format(mSumDebit, MyConst.conFORMAT_FLOAT)
            txtCreditSum.Text = Format(mSumCredit, MyConst.conFORMAT_FLOAT)
        Catch
            ' Any error replaces both totals with the prompt constant instead of a number.
            txtDebitSum.Text = MyConst.conPROMPT_FORMAT_FLOAT
            txtCreditSum.Text = MyConst.conPROMPT_FORMAT_FLOAT
        End Try
    End Sub

    Private Sub OnFilterClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Dim mFilter As New frmGLJournal_filter
        ' Reload the sub-form according to filter criteria
        Try
            ' Only an OK result reloads, using the dialog's mstrFilterCriteria. Its clauses start
            ' with " and " (none for all vouchers), so they follow a condition that is always true.
            If mFilter.ShowDialog() = Windows.Forms.DialogResult.OK Then
                LoadParameterVoucher("1 = 1" & mFilter.mstrFilterCriteria)
                ' Only the OK path closes the dialog here. Disposal is left to Finally, because a
                ' form shown with ShowDialog is hidden rather than disposed when it closes.
                mFilter.Close()
            End If
        Catch
            ' Close is wrapped in its own Try so that a failure there can't escape the outer
            ' handler before the message box is shown.
            Try
                mFilter.Close()
            Catch
            End Try
            MsgBox(Err.Description, MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
        Finally
            mFilter.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs on RowEnter. It looks up the entered row's chart account and fills the side panel. Any
    ''' failure leaves the panel as it was for the previous row.
    ''' </summary>
    Private Sub OnVoucherCellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.RowEnter
        Dim mDatarow() As DataRow
        Dim mdgvRow As DataGridViewRow
        Dim mstrChartID As String
        Try
            mdgvRow = dgvVoucherContent.Rows(e.RowIndex)
            ' Assigned straight to a String, so a null chart cell, as on a fresh row, throws and
            ' the outer empty Catch ends the handler.
            mstrChartID = mdgvRow.Cells(MyConst.conFIELD_VOUCHERSUB_CHARTID).Value

            ' Balance dialog failures are swallowed so the side panel is still filled.
            Try
                Call Tracking.DatabaseHelper.ShowBalanceDialog(mstrChartID)
            Catch
            End Try

            mDatarow = Tracking.DatabaseHelper.LookupTable.Select(MyConst.conFORMAT_CHART_CHARTID & mstrChartID & MyConst.conFORMAT_CHART_AUTOID)
            ' With no matching chart account, nothing below runs and the panel keeps the previous
            ' row's values.
            If mDatarow.Length > 0 Then
                ' Each show flag chooses between two states: highlight the field in WhiteSmoke and
                ' fill it from the row's cell, or give it the panel's color and clear it.
                If mDatarow(0).Item(MyConst.conFIELD_CHART_FSHOWQUANTITY) = True Then
                    dblQuantity.BackColor = System.Drawing.Color.WhiteSmoke
                    dblPrice.BackColor = System.Drawing.Color.WhiteSmoke
                    dblQuantity.Text = DataConversion.ImeHelper.ToStringOrEmpty(mdgvRow.Cells(MyConst.conFIELD_VOUCHERSUB_QUANTITY).Value)
                    dblPrice.Text = DataConversion.ImeHelper.ToStringOrEmpty(mdgvRow.Cells(MyConst.conFIELD_VOUCHERSUB_UNITPRICE).Value)
                    labelUnit.Text = DataConversion.ImeHelper.ToStringOrEmpty(mDatarow(0).Item(MyConst.conFIELD_CHART_UNIT))

                Else
                    dblQuantity.BackColor = panelExtraInfo.BackColor
                    dblPrice.BackColor = panelExtraInfo.BackColor
                    dblQuantity.Text = ""
                    dblPrice.Text = ""
                    labelUnit.Text = ""
                End If

                labelCurrency.Text = DataConversion.ImeHelper.ToStringOrEmpty(mDatarow(0).Item(MyConst.conFIELD_CHART_CURRENCY))
                ' Option Compare Text makes this comparison case-insensitive. Only the
                ' highlighting depends on it, since the rate and currency text are filled either
                ' way.
                If labelCurrency.Text <> NumberSpelling.NumberSpeller.LastStatus Then
                    dblExchangeRate.BackColor = System.Drawing.Color.WhiteSmoke
                    dblShowEnter.BackColor = System.Drawing.Color.WhiteSmoke
                Else
                    dblExchangeRate.BackColor = panelExtraInfo.BackColor
                    dblShowEnter.BackColor = panelExtraInfo.BackColor
                End If
                dblExchangeRate.Text = DataConversion.ImeHelper.ToStringOrEmpty(mdgvRow.Cells(MyConst.conFIELD_VOUCHERSUB_FEXRATE).Value)
                dblShowEnter.Text = DataConversion.ImeHelper.ToStringOrEmpty(mdgvRow.Cells(MyConst.conFIELD_VOUCHERSUB_CURRENCYID).Value)

                ' For company and employee, the _desc control is highlighted while the ID control
                ' receives the text. For department, the same control gets both.
                If mDatarow(0).Item(MyConst.conFIELD_CHART_FSHOWCOMPANY) = True Then
                    strCompanyID_desc.BackColor = System.Drawing.Color.WhiteSmoke
                    strCompanyID.Text = DataConversion.ImeHelper.ToStringOrEmpty(mdgvRow.Cells(MyConst.conFIELD_VOUCHERSUB_COMPANYID).Value)
                Else
                    strCompanyID_desc.BackColor = panelExtraInfo.BackColor
                    strCompanyID.Text = ""
                End If
                If mDatarow(0).Item(MyConst.conFIELD_CHART_FSHOWDEPARTMENT) = True Then
                    strDepartmentID.BackColor = System.Drawing.Color.WhiteSmoke
                    strDepartmentID.Text = DataConversion.ImeHelper.ToStringOrEmpty(mdgvRow.Cells(MyConst.conFIELD_VOUCHERSUB_DEPARTMENTID).Value)
                Else
                    strDepartmentID.BackColor = panelExtraInfo.BackColor
                    strDepartmentID.Text = ""
                End If
                If mDatarow(0).Item(MyConst.conFIELD_CHART_FSHOWEMPLOYEE) = True Then
                    strEmployeeID_desc.BackColor = System.Drawing.Color.WhiteSmoke
                    strEmployeeID.Text = DataConversion.ImeHelper.ToStringOrEmpty(mdgvRow.Cells(MyConst.conFIELD_VOUCHERSUB_EMPLOYEEID).Value)
                Else
                    strEmployeeID_desc.BackColor = panelExtraInfo.BackColor
                    strEmployeeID.Text = ""
                End If
                If mDatarow(0).Item(MyConst.conFIELD_CHART_FSHOWHSCHOOLTYPE) = True Then
                    strUserDefine1.BackColor = System.Drawing.Color.WhiteSmoke
                    strUserDefine1.Text = DataConversion.ImeHelper.ToStringOrEmpty(mdgvRow.Cells(MyConst.conFIELD_VOUCHERSUB_USERDEFINE1).Value)
                Else
                    strUserDefine1.BackColor = panelExtraInfo.BackColor
                    strUserDefine1.Text = ""
                End If
                If mDatarow(0).Item(MyConst.conFIELD_CHART_FSHOWHSCHOOLGRADE) = True Then
                    strUserDefine2.BackColor = System.Drawing.Color.WhiteSmoke
                    strUserDefine2.Text = DataConversion.ImeHelper.ToStringOrEmpty(mdgvRow.Cells(MyConst.conFIELD_VOUCHERSUB_USERDEFINE2).Value)
                Else
                    strUserDefine2.BackColor = panelExtraInfo.BackColor
                    strUserDefine2.Text = ""
                End If


            End If
        Catch
        End Try
    End Sub
End Class
