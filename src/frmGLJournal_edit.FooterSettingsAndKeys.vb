' Keeps the journal-edit footer in step with the voucher grid. Footer boxes are sized and placed
' under the grid's columns, and the debit and credit totals are recomputed from every grid row,
' with the heavier side marked pink. Keyboard shortcuts and buttons change the rows and then call
' ReCalcTotalRowNumber before ValidateVoucher, so validation sees fresh totals. Checkbox changes
' are saved as settings, interface text is reloaded per language, and a date change regenerates
' the journal number. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Partial Public Class frmGLJournal_edit
    Inherits System.Windows.Forms.Form

    ' Columns of dgvVoucherContent: the voucher lines come from frmGLJournal's MyConst SQL, which
    ' is empty, so their names are empty strings here too, as is the function code.
    Private Class cFixWidth
        ''' <summary>
        ''' These constants are the keys used with dgvVoucherContent.Columns and row Cells, both for
        ''' footer layout and for summing totals.
        ''' </summary>
        Public Const rowNO As String = ""
        Public Const digestview As String = ""
        Public Const accountview As String = ""
        Public Const balanceview As String = ""
        Public Const adjustflag As String = ""
        Public Const exchangeview As String = ""
        Public Const debitValueIndex As String = ""
        Public Const creditValueIndex As String = ""
    End Class
    ''' <summary>
    ''' Holds the function code that Security.RecordLookup must contain before the account detail
    ''' window may open.
    ''' </summary>
    Private Class cEFFUNCTION
        Public Const GLJOURNAL_N1M11_ENTER_CODE As String = ""
    End Class

    ''' <summary>
    ''' Each footer control starts one pixel left of the previous control's right edge, so
    ''' neighbouring borders overlap. Widths follow grid column widths, so each box lines up under
    ''' its column. Any failure is logged, not raised, and may leave the footer partly laid out.
    ''' </summary>
    Private Sub LayoutFooterControls()
        Try
            labelAttachVoucherNumber_footer.BackColor = Helpers.WorkspaceHelpers.HighlightColor
            intAttachVoucherNumber_footer.BackColor = Helpers.WorkspaceHelpers.HighlightColor
            labelSummary.BackColor = Helpers.WorkspaceHelpers.HighlightColor
            txtDebitSum.BackColor = Helpers.WorkspaceHelpers.HighlightColor
            txtCreditSum.BackColor = Helpers.WorkspaceHelpers.HighlightColor
            txtRightBox.BackColor = Helpers.WorkspaceHelpers.HighlightColor
            labelExtraInfo.BackColor = Helpers.WorkspaceHelpers.HeaderBackColor
            labelMemory.BackColor = Helpers.WorkspaceHelpers.HeaderBackColor
            labelAttachVoucherNumber_footer.Left = dgvVoucherContent.Left
            labelAttachVoucherNumber_footer.Width = dgvVoucherContent.RowHeadersWidth + dgvVoucherContent.Columns(cFixWidth.rowNO).Width
            intAttachVoucherNumber_footer.Left = labelAttachVoucherNumber_footer.Left + labelAttachVoucherNumber_footer.Width - 1
            intAttachVoucherNumber_footer.Width = 40
            labelSummary.Left = intAttachVoucherNumber_footer.Left + intAttachVoucherNumber_footer.Width - 1
            ' Subtracts the 40 px of the number box and adds 2 for the two overlaps, so the
            ' summary ends where the digest column ends; a 300 px column gives a 262 px label.
            labelSummary.Width = dgvVoucherContent.Columns(cFixWidth.digestview).Width - 40 + 2
            txtDebitSum.Left = labelSummary.Left + labelSummary.Width - 1
            txtDebitSum.Width = dgvVoucherContent.Columns(cFixWidth.accountview).Width + 1
            txtCreditSum.Left = txtDebitSum.Left + txtDebitSum.Width - 1
            txtCreditSum.Width = dgvVoucherContent.Columns(cFixWidth.balanceview).Width + 1
            txtRightBox.Left = txtCreditSum.Left + txtCreditSum.Width - 1
            ' The right box takes whatever width is left after the row headers, the two named
            ' columns and both total boxes; the +3 absorbs the one-pixel overlaps.
            txtRightBox.Width = dgvVoucherContent.Width - (dgvVoucherContent.RowHeadersWidth + dgvVoucherContent.Columns(cFixWidth.adjustflag).Width + dgvVoucherContent.Columns(cFixWidth.exchangeview).Width) - txtDebitSum.Width - txtCreditSum.Width + 3
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".SetVoucherClomn ", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    Sub ReCalcTotalRowNumber()
        Dim sumDebit As Double
        Dim sumCredit As Double
        Try
            sumDebit = 0
            sumCredit = 0
            For Each r As DataGridViewRow In dgvVoucherContent.Rows
                sumDebit += DataConversion.ImeHelper.ToDoubleOrZero(r.Cells(cFixWidth.debitValueIndex).Value)
                sumCredit += DataConversion.ImeHelper.ToDoubleOrZero(r.Cells(cFixWidth.creditValueIndex).Value)
            Next
            txtDebitSum.Text = Format(sumDebit, "0.00")
            txtCreditSum.Text = Format(sumCredit, "0.00")
            ' Gaps within ZERO_PRECISION either way count as balanced, so both boxes return to the
            ' highlight colour.
            If sumDebit - sumCredit > AppConfig.DatabaseModule.ZERO_PRECISION Then
                txtDebitSum.BackColor = Color.Pink
                txtCreditSum.BackColor = Helpers.WorkspaceHelpers.HighlightColor
            ElseIf sumCredit - sumDebit > AppConfig.DatabaseModule.ZERO_PRECISION Then
                txtDebitSum.BackColor = Helpers.WorkspaceHelpers.HighlightColor
                txtCreditSum.BackColor = Color.Pink
            Else
                txtDebitSum.BackColor = Helpers.WorkspaceHelpers.HighlightColor
                txtCreditSum.BackColor = Helpers.WorkspaceHelpers.HighlightColor
            End If
        Catch ex As Exception
            ' On failure both totals are blanked, but the box colours keep their previous state.
            txtDebitSum.Text = ""
            txtCreditSum.Text = ""
        End Try
    End Sub
    ''' <summary>
    ''' Commits pending cell and binding-source edits and runs form validation, then calls
    ''' AcceptChanges, which marks every row of mDT_vouchersub unchanged. The modal balance dialog
    ''' gets this form, and the voucher is revalidated after it closes.
    ''' </summary>
    Private Sub OnGetBalanceClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetCodeBalance.Click
        dgvVoucherContent.EndEdit()
        _voucherBindingSource.EndEdit()
        Me.Validate()
        mDT_vouchersub.AcceptChanges()
        Using frm As New frmGLJournal_edit_getBalance(Me)
            frm.ShowDialog(Me)
        End Using
        ValidateVoucher()
    End Sub
    Private Sub ShowHelpTip(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpTip.Click
        MessageBox.Show(btnHelpTip.Tag, AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub
    Private Sub RefreshForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Scroll
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Lays out the footer again, then splits panelError into two columns: labels 1 and 2 on the
    ''' left, 3 and 4 on the right. For a 400 px panel, the left labels sit at 1 with width 197, and
    ''' the right ones at 201 with width 197.
    ''' </summary>
    Private Sub LayoutErrorLabels(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Refresh()
        LayoutFooterControls()
        Try
            labelError1.Left = 1
            labelError2.Left = 1
            labelError1.Width = CInt(panelError.Width / 2 - 3)
            labelError2.Width = CInt(panelError.Width / 2 - 3)
            labelError3.Left = CInt(panelError.Width / 2 + 1)
            labelError4.Left = CInt(panelError.Width / 2 + 1)
            labelError3.Width = CInt(panelError.Width / 2 - 3)
            labelError4.Width = CInt(panelError.Width / 2 - 3)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Normalizes digits, then passes the text through CInt, so "007" becomes "7" and empty text
    ''' becomes "0".
    ''' </summary>
    Private Sub NormalizeHeaderNumber(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles intAttachVoucherNumber_header.Leave
        intAttachVoucherNumber_header.Text = Text2.TextHelper.NormalizeDigits(intAttachVoucherNumber_header.Text)
        If intAttachVoucherNumber_header.Text.Length > 0 Then
            intAttachVoucherNumber_header.Text = CInt(intAttachVoucherNumber_header.Text)
        Else
            intAttachVoucherNumber_header.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' The flag is saved before the in-memory value is set, so if saving throws, AutoRecordEnabled
    ''' keeps its old value and the error is ignored.
    ''' </summary>
    Private Sub SaveAutoAppendDigestSetting(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkAutoAppendNewDigest.CheckedChanged
        Try
            AppData.VoucherDb.SaveAutoRecordFlag(checkAutoAppendNewDigest.Checked)
            AppData.VoucherDb.AutoRecordEnabled = checkAutoAppendNewDigest.Checked
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same order as above: saved first, then mirrored into ShowErrorDialogs.
    ''' </summary>
    Private Sub SaveShowDigestListSetting(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkShowDigestSelectList.CheckedChanged
        Try
            AppData.VoucherDb.SaveErrorDialogFlag(checkShowDigestSelectList.Checked)
            AppData.VoucherDb.ShowErrorDialogs = checkShowDigestSelectList.Checked
        Catch ex As Exception
        End Try
    End Sub
    Private Sub SaveShowErrorNoticeSetting(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkShowErrorNotice.CheckedChanged
        Helpers.WorkspaceHelpers.SaveShowExtraSetting(checkShowErrorNotice.Checked)
    End Sub
    ''' <summary>
    ''' F5, F6 and the plus key each change rows and then run ReCalcTotalRowNumber before
    ''' ValidateVoucher, keeping that order.
    ''' </summary>
    Private Sub OnFormKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        ElseIf e.KeyCode = Keys.F5 Then
            SwapRowCellValues()
            ReCalcTotalRowNumber()
            ValidateVoucher()
        ElseIf e.KeyCode = Keys.F6 Then
            BalanceVoucher()
            ReCalcTotalRowNumber()
            ValidateVoucher()
        ElseIf e.KeyCode = Keys.F7 Then
            SaveCurrentVoucher()
        ElseIf e.KeyCode = Keys.Oemplus And Not e.Shift Then
            If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(cFixWidth.debitValueIndex).Index OrElse dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(cFixWidth.creditValueIndex).Index Then
                BalanceVoucher()
                ReCalcTotalRowNumber()
                ValidateVoucher()
                e.Handled = True
            End If
        ElseIf e.Control And e.KeyCode = Keys.S Then
            SaveCurrentVoucher()
        ElseIf e.Control And e.KeyCode = Keys.Up Then
            e.Handled = True
            btnMoveup_Click(sender, e)
        ElseIf e.Control And e.KeyCode = Keys.Down Then
            e.Handled = True
            MoveRowDown()
        End If
    End Sub
    ''' <summary>
    ''' Reloads form and grid text, then each button caption is looked up by form name and control
    ''' name. The help tip's Tag gets its own key and is the text ShowHelpTip displays. An exception
    ''' stops the remaining captions from updating and is ignored.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvVoucherContent)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvAccountList)
            btnGetCodeBalance.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnGetCodeBalance.Name)
            btnDeleteCurrentRow.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnDeleteCurrentRow.Name)
            btnMoveup.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnMoveup.Name)
            btnChangeDC.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnChangeDC.Name)
            btnAutoBalance.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnAutoBalance.Name)
            btnAccountDetail.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnAccountDetail.Name)
            btnSave.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnSave.Name)
            btnHelpTip.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnHelpTip.Name)
            btnHelpTip.Tag = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, "btnHelpTip.Tag")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Without the function code the user sees a warning and nothing opens. If no MDI child is
    ''' activated, a new balance form is created under frmMDI, shown, and given the current row's
    ''' account cell. A failure there, such as no current row, is ignored, and the waiting notice is
    ''' still hidden.
    ''' </summary>
    Private Sub OpenCodeBalanceWindow(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccountDetail.Click
        If Not Security.RecordLookup.ContainsValue(cEFFUNCTION.GLJOURNAL_N1M11_ENTER_CODE) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Not DataConversion.ImeHelper.ActivateMdiChildByName("") Then
            Helpers.WorkspaceHelpers.ShowWaiting("Not kkkkkkkkkkkkkk AccountDetail ")
            Helpers.WorkspaceHelpers.GlShowCodeBalanceForm = New frmGLShowCodeBalance
            Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.Show()
            Try
                Tracking.DatabaseHelper.ShowBalanceDialog(dgvVoucherContent.CurrentRow.Cells(cFixWidth.accountview).Value)
            Catch ex As Exception

            End Try
            Helpers.WorkspaceHelpers.HideWaiting()
        End If
    End Sub
    Private Sub ShowInfoMessage(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labelExtraInfo.Click
        MessageBox.Show(Logging.AuditLog.FormatRecordText(430, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Sub OnVoucherCellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvAccountList.CellPainting
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub
    ''' <summary>
    ''' Cancelling in this handler keeps both grids from showing their default data-error dialog.
    ''' </summary>
    Private Sub OnVoucherDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvAccountList.DataError, dgvDigest.DataError
        Try
            e.Cancel = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' In insert mode the journal number is left as it is. Otherwise a valid date produces a new
    ''' number and an invalid one clears it. ValidateVoucher runs in every case.
    ''' </summary>
    Private Sub UpdateJournalIdFromDate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtmDate.TextChanged
        If Helpers.WorkspaceHelpers.GlJournalForm.mOperation = frmGLJournal.sInsert Then
        ElseIf IsDate(dtmDate.Text) Then
            strJournalID.Text = AppData.VoucherDb.GenerateVoucherNumber(CDate(dtmDate.Text))
        Else
            strJournalID.Text = ""
        End If
        ValidateVoucher()
    End Sub
End Class
