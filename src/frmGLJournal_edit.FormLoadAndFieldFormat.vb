' Sets up the journal voucher edit window when it opens, tidies up when it closes, and tidies a
' few numeric entry fields. The load handler restores the window position and loads the button and
' status images. It then fills the header and line table from the parent journal form according to
' that form's mOperation value, binds and styles the voucher line grid, and reads stored options.
' Only then does it register the form in the MDI form list and validate the voucher. Closing
' undoes the registration and saves grid edits and position. Option Compare Text makes string
' comparisons here, such as the mOperation Select Case, ignore letter case.
Option Compare Text

Imports System.IO
Imports App.Setup
Imports AppData
Imports Calendar
Imports Configuration
Imports DataConversion
Imports Formatting
Imports Helpers
Imports Logging
Imports Security

Partial Public Class frmGLJournal_edit
    Inherits System.Windows.Forms.Form

    ' The voucher-line columns come from frmGLJournal's MyConst SQL, which is empty, so their names
    ' are empty strings here. The button images sit under the journal's \images folder.
    Private Const L_DigestID As String = ""
    Private Const L_Remark As String = ""
    Private Const L_SubjectID As String = ""
    Private Const L_LocaleCurrencyAmount As String = ""
    Private Const L_OriginalCurrencyAmount As String = ""
    Private Const L_Price As String = ""
    Private Const L_ExchangeRate As String = ""
    Private Const L_CreateTime As String = ""
    ''' <summary>
    ''' Application.StartupPath is concatenated directly with this value, so the leading backslash
    ''' supplies the path separator.
    ''' </summary>
    Private Const m_Images As String = "\images"

    Friend WithEvents checkShowErrorNotice As System.Windows.Forms.CheckBox
    Friend WithEvents btnGetCodeBalance As System.Windows.Forms.ToolStripButton
    Friend WithEvents labelMemory As System.Windows.Forms.Label
    Friend WithEvents memory1Clear As System.Windows.Forms.Label
    Friend WithEvents memory1Load As System.Windows.Forms.Label
    Friend WithEvents memory2Clear As System.Windows.Forms.Label
    Friend WithEvents memory2Load As System.Windows.Forms.Label
    Friend WithEvents memory2Save As System.Windows.Forms.Label

    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pairs with the mFormList.Add at the end of HandleFormLoad, so the MDI list only holds
        ' open edit windows.
        My.Forms.frmMDI.mFormList.Remove(Me)
        WorkspaceHelpers.SaveGridEdits(Me, Me.dgvVoucherContent)
        WorkspaceHelpers.SaveGridEdits(Me, Me.dgvAccountList)
        WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub HandleFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The saved position is restored first, and DoEvents lets the window repaint before
            ' the slower image and data loading runs.
            WorkspaceHelpers.RestoreFormLocation(Me)
            Application.DoEvents()

            ' Every image load shares one Try with an empty Catch, so the first missing or
            ' unreadable file silently skips all the images after it while loading continues.
            Try
                Me.btnGetCodeBalance.Image = System.Drawing.Image.FromFile(Application.StartupPath & m_Images & "\searchclear.gif")
                Me.btnDeleteCurrentRow.Image = System.Drawing.Image.FromFile(Application.StartupPath & m_Images & "\delete.gif")
                Me.btnMoveup.Image = System.Drawing.Image.FromFile(Application.StartupPath & m_Images & "\up.gif")
                Me.btnChangeDC.Image = System.Drawing.Image.FromFile(Application.StartupPath & m_Images & "\sychronize.gif")
                Me.btnAutoBalance.Image = System.Drawing.Image.FromFile(Application.StartupPath & m_Images & "\autobalance.gif")
                Me.btnSave.Image = System.Drawing.Image.FromFile(Application.StartupPath & m_Images & "\save.gif")
                Me.btnAccountDetail.Image = System.Drawing.Image.FromFile(Application.StartupPath & m_Images & "\accountdetail.gif")
                Me.btnHelpTip.Image = System.Drawing.Image.FromFile(Application.StartupPath & m_Images & "\helptip.gif")
                Me.labelExtraInfo.Image = System.Drawing.Image.FromFile(Application.StartupPath & m_Images & "\helptip.gif")

                ' One Image instance is shared by all seven lookup buttons instead of reading
                ' list.gif seven times.
                Dim img As Image = System.Drawing.Image.FromFile(Application.StartupPath & m_Images & "\list.gif")
                Me.btnFindAccountID.Image = img
                Me.btnInputDate.Image = img
                Me.btnInputCompanyID.Image = img
                Me.btnInputDepartmentID.Image = img
                Me.btnInputEmployeeID.Image = img
                Me.btnInputUserDefine1.Image = img
                Me.btnInputUserDefine2.Image = img

                ' The status icons are read through a stream and copied into new Bitmaps, so each
                ' file can be closed right after reading.
                Dim fp As FileStream = New FileStream(Application.StartupPath & m_Images & "\confirm.gif", FileMode.Open, FileAccess.Read)
                ErrorIcon = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(fp))
                fp.Close()
                fp = New FileStream(Application.StartupPath & m_Images & "\confirmategh.gif", FileMode.Open, FileAccess.Read)
                WarningIcon = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(fp))
                fp.Close()
                fp = New FileStream(Application.StartupPath & m_Images & "\ellipsis.gif", FileMode.Open, FileAccess.Read)
                InfoIcon = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(fp))
                fp.Close()
            Catch ex As Exception
            End Try

            ' Account-dependent fields are reset with an empty account before any voucher data is
            ' loaded.
            Call RefreshAccountFieldStates("")

            mDT_vouchersub = New DataTable
            Select Case WorkspaceHelpers.GlJournalForm.mOperation
                Case "New"
                    ' Clone copies only the parent table's columns, so a new voucher starts with
                    ' the same schema but no lines.
                    mDT_vouchersub = WorkspaceHelpers.GlJournalForm.mDT_voucherSub.Clone
                    Me.strJournalID.Text = VoucherDb.GenerateVoucherNumber(DateRangeStore.StartDate)
                    ' The date defaults to today only when the selected period starts today;
                    ' otherwise it takes the period's end date.
                    If DateRangeStore.StartDate = DateFormatter.NormalizeDate(Today) Then
                        Me.dtmDate.Text = Today.ToString("yyyy-MM-dd")
                    Else
                        Me.dtmDate.Text = DateRangeStore.EndDate.ToString("yyyy-MM-dd")
                    End If

                    Me.intAttachVoucherNumber_header.Text = 0
                    Me.strDocMaker.Text = RecordLookup.FilterValue

                Case "CopyAdd"

                    ' Copy brings over the rows as well, and the parent's journal number, date,
                    ' attachment count, remark and profit flag are kept. The maker is reset to the
                    ' current filter value.
                    mDT_vouchersub = WorkspaceHelpers.GlJournalForm.mDT_voucherSub.Copy
                    Me.strJournalID.Text = WorkspaceHelpers.GlJournalForm.strJournalID.Text
                    Me.dtmDate.Text = WorkspaceHelpers.GlJournalForm.dtmDate.Text
                    Me.intAttachVoucherNumber_header.Text = WorkspaceHelpers.GlJournalForm.intAttachVoucherNumber.Text
                    Me.strRemark.Text = WorkspaceHelpers.GlJournalForm.strRemark.Text
                    Me.strDocMaker.Text = RecordLookup.FilterValue
                    Me.fCloseForwardProfit.Checked = WorkspaceHelpers.GlJournalForm.fCloseForwardProfit.Checked
                Case "PasteAdd"

                    ' Like CopyAdd the lines are copied, but the voucher gets a fresh number and
                    ' the date is chosen by the same rule as for a new voucher. The profit flag is
                    ' not copied here.
                    mDT_vouchersub = WorkspaceHelpers.GlJournalForm.mDT_voucherSub.Copy
                    Me.strJournalID.Text = VoucherDb.GenerateVoucherNumber(DateRangeStore.StartDate)
                    If DateRangeStore.StartDate = DateFormatter.NormalizeDate(Today) Then
                        Me.dtmDate.Text = Today.ToString("yyyy-MM-dd")
                    Else
                        Me.dtmDate.Text = DateRangeStore.EndDate.ToString("yyyy-MM-dd")
                    End If
                    Me.intAttachVoucherNumber_header.Text = WorkspaceHelpers.GlJournalForm.intAttachVoucherNumber.Text

                    Me.strRemark.Text = WorkspaceHelpers.GlJournalForm.strRemark.Text
                    Me.strDocMaker.Text = RecordLookup.FilterValue

            End Select

        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_Load", MessageBoxIcon.Exclamation, False)
        End Try

        ' For a ten-character yyyy-MM-dd text the last dash is at 1-based position 8, so the
        ' selection starts at zero-based index 8 and spans 10 - 8 = 2 characters, the day digits.
        ' Shorter texts, or texts without a dash, are left unselected.
        Dim iLength As Byte = 0
        iLength = InStrRev(Me.dtmDate.Text, "-")
        If iLength > 6 Then
            Me.dtmDate.SelectionStart = iLength
            Me.dtmDate.SelectionLength = Me.dtmDate.TextLength - iLength
        End If

        Try 'DesignView
            ' The row height is set both before and after the styling helpers run, so the final
            ' value is VoucherDb.RetryIntervalSeconds whatever those helpers apply.
            Me.dgvVoucherContent.RowTemplate.Height = VoucherDb.RetryIntervalSeconds
            _voucherBindingSource = New Windows.Forms.BindingSource
            _voucherBindingSource.DataSource = mDT_vouchersub
            Me.dgvVoucherContent.DataSource = _voucherBindingSource
            WorkspaceHelpers.StyleGridEditable(Me.dgvVoucherContent)
            WorkspaceHelpers.FormatGridColumns(Me, Me.dgvVoucherContent)
            Me.dgvVoucherContent.RowTemplate.Height = VoucherDb.RetryIntervalSeconds
            Me.dgvVoucherContent.RowHeadersWidth = 30

            ' Column lookups share one Try; if any column name fails, the remaining formatting and
            ' the sorting switch-off are skipped and the error is logged.
            Me.dgvVoucherContent.Columns(L_DigestID).MinimumWidth = 50
            Me.dgvVoucherContent.Columns(L_Remark).DefaultCellStyle.WrapMode = DataGridViewTriState.True
            Me.dgvVoucherContent.Columns(L_SubjectID).DefaultCellStyle.WrapMode = DataGridViewTriState.True

            Dim wFont As New Font("Microsoft Sans Serif", 16, FontStyle.Bold, GraphicsUnit.Pixel, CType(0, Byte))
            Me.dgvVoucherContent.Columns(L_LocaleCurrencyAmount).DefaultCellStyle.Font = wFont
            Me.dgvVoucherContent.Columns(L_OriginalCurrencyAmount).DefaultCellStyle.Font = wFont

            ' When the flag is set, price and rate show more decimals: N4 and N6 instead of N2 and
            ' N4.
            If VoucherDb.LogEnabled Then
                Me.dgvVoucherContent.Columns(L_Price).DefaultCellStyle.Format = "N4"
                Me.dgvVoucherContent.Columns(L_ExchangeRate).DefaultCellStyle.Format = "N6"
            Else
                Me.dgvVoucherContent.Columns(L_Price).DefaultCellStyle.Format = "N2"
                Me.dgvVoucherContent.Columns(L_ExchangeRate).DefaultCellStyle.Format = "N4"
            End If

            Me.dgvVoucherContent.Columns(L_CreateTime).ReadOnly = True

            WorkspaceHelpers.DisableColumnSorting(Me.dgvVoucherContent)

        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_Load", MessageBoxIcon.Exclamation, False)
        End Try


        '-------Update Voucher Content First Item to Current Item-------
        Try
            ' With an empty line table Rows(0) throws, and the empty Catch leaves no current cell.
            Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.Rows(0).Cells(0)
        Catch ex As Exception
        End Try
        '------------------End---------------------

        Me.labelUserDefine1.Text = SetupData.GetSetupValue()
        Me.labelUserDefine2.Text = SetupData.GetSecondSetupValue()
        Call LayoutFooterControls()
        Call ReCalcTotalRowNumber()
        Call LoadMemoryButtonImages()

        ' These three check boxes reflect stored settings, and their values are applied before the
        ' language change and validation run.
        Me.checkAutoAppendNewDigest.Checked = VoucherDb.ReadAutoRecordFlag()
        Me.checkShowDigestSelectList.Checked = VoucherDb.ReadErrorDialogFlag()
        Me.checkShowErrorNotice.Checked = WorkspaceHelpers.LoadShowExtraSetting()

        Call ChangeInterfaceLanguage()

        My.Forms.frmMDI.mFormList.Add(Me)
        ' The lookup button is sized, raised above the grid and hidden. It only appears when other
        ' code positions and shows it.
        Me.btnFindAccountID.Height = 20
        Me.btnFindAccountID.Width = 20
        Me.btnFindAccountID.BringToFront()
        Me.btnFindAccountID.Visible = False

        ' Validation runs last, after the lines, header and options are all in place.
        Call ValidateVoucher()
    End Sub

    Private Sub HideFindAccountButton(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtmDate.Enter
        Me.btnFindAccountID.Visible = False
    End Sub

    Private Sub HandleVoucherNumberKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtmDate.KeyPress
        ' Enter in the date box moves focus to the attachment count. Setting Handled keeps the key
        ' from reaching the text box.
        If CType(e.KeyChar, String) = vbCr Then
            Me.intAttachVoucherNumber_header.Focus()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on double-click despite the name. Thousands separators and similar text are stripped
    ''' via ClearTextString, then the quantity is rounded to 4 places, e.g. 1.23456 becomes 1.2346.
    ''' Empty or non-numeric text and a disabled box are left unchanged.
    ''' </summary>
    Private Sub FormatQuantityOnLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dblQuantity.DoubleClick
        Try
            If Me.dblQuantity.Enabled Then
                Dim wText As String = AmountFormatter.ClearTextString(Me.dblQuantity.Text)
                If wText.Length > 0 Then
                    If IsNumeric(wText) Then
                        Me.dblQuantity.Text = CType(System.Math.Round(CType(wText, Double), 4), String)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same double-click rounding as the quantity box, also to 4 places.
    ''' </summary>
    Private Sub FormatPriceOnLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dblPrice.DoubleClick
        Try
            If Me.dblPrice.Enabled Then
                Dim wText As String = AmountFormatter.ClearTextString(Me.dblPrice.Text)
                If wText.Length > 0 Then
                    If IsNumeric(wText) Then
                        Me.dblPrice.Text = CType(System.Math.Round(CType(wText, Double), 4), String)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Exchange rates keep 6 decimals, e.g. 6.1234567 becomes 6.123457.
    ''' </summary>
    Private Sub FormatExchangeRateOnLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dblExchangeRate.DoubleClick
        Try
            If Me.dblExchangeRate.Enabled Then
                Dim wText As String = AmountFormatter.ClearTextString(Me.dblExchangeRate.Text)
                If wText.Length > 0 Then
                    If IsNumeric(wText) Then
                        Me.dblExchangeRate.Text = CType(System.Math.Round(CType(wText, Double), 6), String)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rounds to 2 places, e.g. 12.345 becomes 12.34 under Math.Round's default to-even rounding.
    ''' </summary>
    Private Sub FormatShowEnterOnLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dblShowEnter.DoubleClick
        Try
            If Me.dblShowEnter.Enabled Then
                Dim wText As String = AmountFormatter.ClearTextString(Me.dblShowEnter.Text)
                If wText.Length > 0 Then
                    If IsNumeric(wText) Then
                        Me.dblShowEnter.Text = CType(System.Math.Round(CType(wText, Double), 2), String)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetRemarkFromCurrentRow(ByVal sender As Object, ByVal e As System.EventArgs) Handles strRemark.DoubleClick
        Try

            ' Reads cell index 4 of the current grid row. With no current row the access throws,
            ' and the empty Catch leaves the remark untouched.
            Dim wText As String = ImeHelper.ToStringOrEmpty(Me.dgvVoucherContent.CurrentRow.Cells(4).Value)
            ' Blank or whitespace-only grid values do not overwrite an existing remark.
            If Trim(wText).Length > 0 Then
                Me.strRemark.Text = wText
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub HideFloatingControls(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles strRemark.GotFocus, _
        dblPrice.GotFocus, _
        dblQuantity.GotFocus, _
        dtmDate.GotFocus, _
        intAttachVoucherNumber_header.GotFocus, _
        btnInputDate.GotFocus, _
        dblShowEnter.GotFocus, _
        dblExchangeRate.GotFocus, _
        strUserDefine2.GotFocus, _
        strUserDefine1.GotFocus, _
        strEmployeeID.GotFocus, _
        strDepartmentID.GotFocus

        ' Focus moving to any of the listed header or entry fields closes the floating lookup
        ' button, the digest list and the account list, so they never linger over other inputs.
        Me.btnFindAccountID.Visible = False
        Me.dgvDigest.Visible = False
        Me.dgvAccountList.Visible = False
    End Sub

End Class
