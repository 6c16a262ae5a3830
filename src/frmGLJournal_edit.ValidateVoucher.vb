' Checks the general-ledger voucher being edited on this form and reports up to four findings in
' the error panel. It first resets the four error labels, then stops with a single message if a
' workspace flag is off or IsInitialized is already set. Otherwise it checks the journal ID,
' checks the date according to the operation mode, checks ID uniqueness for new records and
' validates each grid row, recording findings in a numbered array. A later pass copies findings to
' panel labels, then the labels are laid out in two columns. Option Compare Text makes every
' string comparison here case-insensitive, including the operation-mode Select Case and the
' severity matches.
Option Compare Text

Partial Class frmGLJournal_edit
    Inherits System.Windows.Forms.Form

    Private Sub ValidateVoucher()
        Try
            ' iError is the next free slot in getPosition and starts at 1, so slot 0 is never
            ' filled. After all checks, iError - 1 is the number of recorded findings.
            Dim iError As Byte = 1
            Dim SumInput As Double
            Dim SumOutput As Double
            Dim sumDiff As Double
            Dim iScan As Byte
            ' Indices run from 0 to 99. The row loop stops once iError passes 97, so iError is at
            ' most 98 on leaving it. The two checks after the loop can then use at most indices 98
            ' and 99.
            Dim getPosition(99) As AccountRecord

            ' Each label is cleared, untipped and hidden so that text from an earlier call does
            ' not remain on screen.
            labelError1.Image = Nothing
            labelError1.Text = ""
            ToolTip1.SetToolTip(labelError1, "")
            labelError1.Visible = False

            labelError2.Image = Nothing
            labelError2.Text = ""
            ToolTip1.SetToolTip(labelError2, "")
            labelError2.Visible = False

            labelError3.Image = Nothing
            labelError3.Text = ""
            ToolTip1.SetToolTip(labelError3, "")
            labelError3.Visible = False

            labelError4.Image = Nothing
            labelError4.Text = ""
            ToolTip1.SetToolTip(labelError4, "")
            labelError4.Visible = False

            ' When ShowExtraInfo is False, only labelError1 shows a message and no validation
            ' runs. This path also skips the label layout at the end.
            If Helpers.WorkspaceHelpers.ShowExtraInfo = False Then
                labelError1.Image = ErrorIcon
                labelError1.Text = "???????????????"
                ToolTip1.SetToolTip(labelError1, "??????????????????????????????????????????????????")
                labelError1.Visible = True
                Exit Sub
            End If

            ' IsInitialized is set further down when a run takes more than 250 ms. Once it is set,
            ' every later call stops here.
            If IsInitialized Then
                labelError1.Image = ErrorIcon
                labelError1.Text = "???????????????????????"
                ToolTip1.SetToolTip(labelError1, "????????????????????????????????????????????????????????????")
                labelError1.Visible = True
                Exit Sub
            End If

            Dim usedTicky01 As Integer
            Dim usedTicky02 As Integer
            ' TickCount is in milliseconds. It is subtracted from a second reading taken after all
            ' checks.
            usedTicky01 = Environment.TickCount
            'strJournalID
            strJournalID.BackColor = Color.White
            ' The white reset just above removes any earlier pink highlight before the empty-ID
            ' test runs again.
            If strJournalID.TextLength = 0 Then
                getPosition(iError).Severity = "??????????"
                getPosition(iError).Description = Logging.AuditLog.FormatRecordText(76, "??????? ????????", "????? Void")
                strJournalID.BackColor = Color.Pink
                iError += 1
            End If
            dtmDate.BackColor = Color.White

            'Date
            If IsDate(dtmDate.Text) = False Then
                getPosition(iError).Severity = "??????????"
                getPosition(iError).Description = Logging.AuditLog.FormatRecordText(77, "???????? ????????????? ? ????????? ??????????", "")
                dtmDate.BackColor = Color.Pink
                iError += 1
            Else
                ' mOperation on the shared form object selects the rule. New and duplicated
                ' vouchers must fall inside the configured date range, and edited vouchers must
                ' match the ID prefix.
                Select Case Helpers.WorkspaceHelpers.GlJournalForm.mOperation
                    Case "Addnew", "Duplicated"
                        Dim mstDate As Date = Configuration.DateRangeStore.StartDate
                        Dim mendDate As Date = Configuration.DateRangeStore.EndDate
                        ' A date before the start turns the field pink and a date after the end
                        ' turns it light yellow. Both cases record a finding with the same
                        ' severity text.
                        If CDate(dtmDate.Text) < mstDate Then
                            getPosition(iError).Severity = "??????????"
                            getPosition(iError).Description = Logging.AuditLog.FormatRecordText(108, mstDate.ToShortDateString, _
                                        "????Hacked by Xk|QRT????")
                            dtmDate.BackColor = Color.Pink
                            iError += 1
                        ElseIf CDate(dtmDate.Text) > mendDate Then
                            getPosition(iError).Severity = "??????????"
                            getPosition(iError).Description = Logging.AuditLog.FormatRecordText(78, mstDate.ToShortDateString, mendDate.ToShortDateString)
                            dtmDate.BackColor = Color.LightYellow
                            iError += 1
                        End If
                    Case "Edit"
                        ' The prefix is "VO", then the last two digits of the year, then the month
                        ' padded to two digits. For example, a year ending in 07 with month 11
                        ' gives "VO0711", which must equal the first six characters of the journal
                        ' ID.
                        Dim strYearMonth As String = "VO" & Text2.TextHelper.Right(CStr(CDate(dtmDate.Text).Year), 2) & Format(CDate(dtmDate.Text).Month, "00")
                        If Not strYearMonth = Text2.TextHelper.Left(strJournalID.Text, 6) Then
                            getPosition(iError).Severity = "??????????"
                            getPosition(iError).Description = "????????????????????????????????" & vbCrLf & vbCrLf _
                                & "??????????????????????????????????????????????????????" & vbCrLf & vbCrLf _
                                & "?????????????????????????????" & vbCrLf & vbCrLf _
                                & "?????????? " & Mid(strJournalID.Text, 2, 2) & " ????? " & Mid(strJournalID.Text, 4, 2) & " ???"
                            dtmDate.BackColor = Color.Pink
                            iError += 1
                        End If
                End Select
            End If

            'strJournalID uniqueness
            Select Case Helpers.WorkspaceHelpers.GlJournalForm.mOperation
                Case "Addnew", "Duplicated"
                    ' This check runs only in the Addnew and Duplicated modes. In Edit mode the
                    ' existence of the ID in VoucherDb is not checked.
                    If AppData.VoucherDb.RecordExists(strJournalID.Text) Then
                        getPosition(iError).Severity = "??????????"
                        getPosition(iError).Description = "?????" & strJournalID.Text & "????????? ???????????? ??????"
                        iError += 1
                    End If
            End Select

            'dgvVoucherContent
            Dim intNotNullRow As Integer = 0
            ' The totals start at zero for every call. sumDiff is reused inside the loop as a
            ' per-row scratch value.
            SumInput = 0
            SumOutput = 0
            sumDiff = 0

            ' DataGridView keeps its new-row placeholder as the last row, so leaving the loop
            ' there ends the scan. NewRowIndex is -1 when there is no such row, and then it never
            ' matches.
            For Each microsoftRow As DataGridViewRow In dgvVoucherContent.Rows
                If microsoftRow.Index = dgvVoucherContent.NewRowIndex Then Exit For
                ' Rows with an account are counted, checked and added to the totals. A row without
                ' one gets a single finding in the Else branch and adds nothing to the totals.
                If DataConversion.ImeHelper.ToStringOrEmpty(microsoftRow.Cells("shortLedgerAccount").Value).Length > 0 Then
                    intNotNullRow += 1
                    ' After each finding recorded inside the loop, the loop exits once iError
                    ' exceeds 97, which keeps writes inside getPosition.
                    If DataConversion.ImeHelper.ToStringOrEmpty(microsoftRow.Cells("txtVoucherRefNo").Value).Length <= 0 Then
                        getPosition(iError).Severity = "??????????"
                        getPosition(iError).Description = Logging.AuditLog.FormatRecordText(564, CStr(microsoftRow.Index + 1), "?????????????????????")
                        iError += 1
                        If iError > 97 Then Exit For
                    End If

                    'date
                    If Not Tracking.DatabaseHelper.CodeExists(CStr(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherCreditTermDate").Value)) Then
                        getPosition(iError).Severity = "??????????"
                        getPosition(iError).Description = Logging.AuditLog.FormatRecordText(82, CStr(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherCreditTermDate").Value), "??????????????????????")
                        iError += 1
                        If iError > 97 Then Exit For
                    End If

                    If Not Tracking.DatabaseHelper.IsDetailCode(CStr(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherCreditExpireDate").Value)) Then
                        getPosition(iError).Severity = "??????????"
                        getPosition(iError).Description = Logging.AuditLog.FormatRecordText(80, CStr(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherCreditExpireDate").Value), "??????????????????????")
                        iError += 1
                        If iError > 97 Then Exit For
                    End If

                    'Debit Credit Balance
                    If DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherBalanceDebit").Value) + _
                        DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherBalanceCredit").Value) = 0 Then
                        ' The finding fires when debit plus credit is exactly zero. For example,
                        ' debit 0 with credit 0 fires, and so does debit 50 with credit -50.
                        getPosition(iError).Severity = "??????????"
                        getPosition(iError).Description = "?????" & microsoftRow.Index + 1 & " ????????? 0"
                        iError += 1
                        If iError > 97 Then Exit For
                    End If

                    ' A finding is recorded when either side exceeds 9,999,999,999 in absolute
                    ' value.
                    If Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherBalanceDebit").Value)) > 9999999999 OrElse _
                        Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherBalanceCredit").Value)) > 9999999999 Then
                        getPosition(iError).Severity = "??????????"
                        getPosition(iError).Description = Logging.AuditLog.FormatRecordText(423, CStr(microsoftRow.Index + 1), "???? ?????????? ?????????????")
                        iError += 1
                        If iError > 97 Then Exit For
                    End If

                    sumDiff = Math.Abs((DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherBalanceDebit").Value) _
                        + DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherBalanceCredit").Value)) _
                        * DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherLine").Value) - _
                        (DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherControl1").Value) _
                        + DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherControl1").Value)))
                    If sumDiff > 0.05 Then
                        getPosition(iError).Severity = "??????????"
                        getPosition(iError).Description = "??????????????? " & microsoftRow.Index + 1 & " (" & Math.Round(sumDiff, 6) & ")"
                        iError += 1
                        If iError > 97 Then Exit For
                    End If

                    ' Because And does not short-circuit, both sides are always evaluated. The row
                    ' is flagged when IsFlagSet is true for the project code and the debit
                    ' magnitude is below ZERO_PRECISION.
                    If Tracking.DatabaseHelper.IsFlagSet(CStr(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherProjectCC").Value)) _
                        And (Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherBalanceDebit").Value)) < AppConfig.DatabaseModule.ZERO_PRECISION) Then
                        getPosition(iError).Severity = "??????????"
                        getPosition(iError).Description = "????????????? " & microsoftRow.Index + 1 & _
                                "????????????? " & dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherProjectCC").Value & " ????"
                        iError += 1
                        If iError > 97 Then Exit For
                    End If

                    'Project
                    If Tracking.DatabaseHelper.IsFlagSet(CStr(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherProjectCC").Value)) Then
                        ' For flagged project codes, the same 0.05 tolerance check repeats with
                        ' txtVoucherCtrlPrimaCurr in place of debit plus credit.
                        sumDiff = Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherCtrlPrimaCurr").Value) _
                            * DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherLine").Value) - _
                            (DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherControl1").Value) _
                            + DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherControl1").Value)))
                        If sumDiff > 0.05 Then
                            getPosition(iError).Severity = "??????????"
                            getPosition(iError).Description = "??????????????? " & microsoftRow.Index + 1 & " (" & Math.Round(sumDiff, 6) & ")"
                            iError += 1
                            If iError > 97 Then Exit For
                        End If
                    End If
                    ' Amounts are rounded to 2 decimals before they are summed. For example,
                    ' 10.004 adds 10.00, so tiny fractions do not build up before the balance
                    ' comparison.
                    SumInput = SumInput + Math.Round(DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherBalanceDebit").Value), 2)
                    SumOutput = SumOutput + Math.Round(DataConversion.ImeHelper.ToDoubleOrZero(dgvVoucherContent.Rows(microsoftRow.Index).Cells("txtVoucherBalanceCredit").Value), 2)
                Else
                    getPosition(iError).Severity = "??????????"
                    getPosition(iError).Description = Logging.AuditLog.FormatRecordText(542, CStr(microsoftRow.Index + 1), "??? Account")
                    iError += 1
                    If iError > 97 Then Exit For
                End If
            Next

            'Number of row Error
            If intNotNullRow < 2 Then
                ' A finding is recorded when fewer than two rows carry an account, including when
                ' the grid is empty.
                getPosition(iError).Severity = "??????????"
                getPosition(iError).Description = Logging.AuditLog.FormatRecordText(79, "???????????????????????????? 2 ???????", "")
                iError += 1
            End If

            'Balance Debit - Credit
            If Math.Abs(SumInput - SumOutput) > AppConfig.DatabaseModule.ZERO_PRECISION And dgvVoucherContent.RowCount > 2 Then
                ' This test runs only when RowCount is above 2, and RowCount includes the new-row
                ' placeholder if there is one. It records the absolute difference when that
                ' difference exceeds ZERO_PRECISION.
                getPosition(iError).Severity = "??????????"
                getPosition(iError).Description = Logging.AuditLog.FormatRecordText(81, CStr(Math.Abs(SumInput - SumOutput)), "   ???????? ")
                iError += 1
            End If

            usedTicky02 = Environment.TickCount
            ' A run longer than 250 ms sets IsInitialized, and from then on the early exit above
            ' applies to every call.
            If usedTicky02 - usedTicky01 > 250 Then IsInitialized = True

            ' iErrCount numbers the label pairs labelImgError1–4 and labelTextError1–4, which are
            ' looked up by name in panelError.
            Dim iErrCount As Byte = 0

                ' The first pass shows findings with the first severity text in the order they
                ' were recorded. The second pass fills any remaining labels with findings that
                ' carry the second severity text. Reaching four leaves the method at once, which
                ' skips the layout below.
                For iScan = 1 To iError - 1
                    If getPosition(iScan).Severity.ToString = "??????????" Then
                        iErrCount += 1
                        DirectCast(panelError.Controls("labelImgError" & iErrCount), Label).Image = ErrorIcon
                        panelError.Controls("labelTextError" & iErrCount).Text = "??????????: " & getPosition(iScan).Description.ToString
                        ToolTip1.SetToolTip(DirectCast(panelError.Controls("labelTextError" & iErrCount), Label), getPosition(iScan).Description.ToString)
                        panelError.Controls("labelTextError" & iErrCount).Visible = True
                        If iErrCount = 4 Then Exit Sub
                    End If
                Next iScan

                For iScan = 1 To iError - 1
                    If getPosition(iScan).Severity.ToString = "?????????????????????????" Then
                        iErrCount += 1
                        DirectCast(panelError.Controls("labelImgError" & iErrCount), Label).Image = WarningIcon
                        panelError.Controls("labelTextError" & iErrCount).Text = "?????????????????????????: " & getPosition(iScan).Description.ToString
                        ToolTip1.SetToolTip(DirectCast(panelError.Controls("labelTextError" & iErrCount), Label), getPosition(iScan).Description.ToString)
                        panelError.Controls("labelTextError" & iErrCount).Visible = True
                        If iErrCount = 4 Then Exit Sub
                    End If
                Next iScan

            ' When no label was filled, labelError1 shows a single message and uses its own text
            ' as the tooltip.
            If iErrCount = 0 Then
                labelError1.Image = ErrorIcon
                labelError1.Text = "???????????????????????????.."
                ToolTip1.SetToolTip(labelError1, labelError1.Text)
                labelError1.Visible = True
            End If

            ' Labels 1 and 2 form the left column and labels 3 and 4 start just right of the
            ' middle. Each label is half the panel width minus 3. For example, a panel width of
            ' 400 gives labels 197 wide, with the right column starting at 201.
            labelError1.Left = 1
            labelError2.Left = 1
            labelError1.Width = panelError.Width / 2 - 3
            labelError2.Width = panelError.Width / 2 - 3

            labelError3.Left = panelError.Width / 2 + 1
            labelError4.Left = panelError.Width / 2 + 1
            labelError3.Width = panelError.Width / 2 - 3
            labelError4.Width = panelError.Width / 2 - 3

        Catch
        End Try
    End Sub

End Class
