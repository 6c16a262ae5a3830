' Checks a general-ledger journal on the edit form before it is accepted, and returns True only if
' every check passes. It checks the date and journal ID first, then applies checks that depend on
' the shared operation value, then checks each grid row, and finally checks that total debits
' equal total credits. Each failure shows a message, often moves focus to the date box, and
' returns False at once, so later checks never run. Text comparison mode makes string comparisons
' here, including the Select Case matches and the prefix check, ignore case.
Option Compare Text

Partial Class frmGLJournal_edit
    Inherits Form

    ''' <summary>
    ''' Callers should treat False as "do not proceed". The ID text may already have been replaced
    ''' by a generated voucher number even when the function later returns False.
    ''' </summary>
    Private Function ValidateJournal() As Boolean
        Try
            ' This check runs first, so every later CDate(dtmDate.Text) call gets text that is
            ' known to parse as a date.
            If Not IsDate(dtmDate.Text) Then
                MsgBox(Logging.AuditLog.FormatRecordText(77, StringTable.StringTable.GetString(398952), StringTable.StringTable.GetString(398962)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                dtmDate.Focus()
                Return False
            End If
            If strJournalID.TextLength = 0 Then
                MsgBox(Logging.AuditLog.FormatRecordText(76, StringTable.StringTable.GetString(398972), StringTable.StringTable.GetString(398982)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Return False
            End If

            Dim dblCredit, dblDebit As Double
            Dim dtmEnd, dtmStart As DateTime
            Dim dblRowSum As Double
            Dim strNewID, strPrefix As String
            Dim row As DataGridViewRow

            ' The operation value is read from a shared form object, so its value when this runs
            ' decides which checks apply.
            Select Case Helpers.WorkspaceHelpers.GlJournalForm.mOperation
                Case StringTable.StringTable.GetString(398992), StringTable.StringTable.GetString(399002)
                    ' If the ID is already taken, a new number is generated from the entered date.
                    ' Generation fails when the result is empty or equal to the taken ID, because
                    ' keeping it would reuse the existing record.
                    If AppData.VoucherDb.RecordExists(strJournalID.Text) Then
                        strNewID = AppData.VoucherDb.GenerateVoucherNumber(CDate(dtmDate.Text))
                        If strNewID.Length = 0 OrElse strNewID = strJournalID.Text Then
                            MessageBox.Show(StringTable.StringTable.GetString(399024), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                        ' The user sees the old and new IDs before the box is overwritten. The new
                        ' ID stays even if a later check rejects the journal.
                        MsgBox(Logging.AuditLog.FormatRecordText(425, strJournalID.Text, strNewID), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                        strJournalID.Text = strNewID
                    End If
                ' This operation needs no ID check.
                Case StringTable.StringTable.GetString(399072)
                ' The message here does not return, so validation continues after it.
                Case Else
                    MsgBox(StringTable.StringTable.GetString(399084))
            End Select

            ' The allowed date range is read once and used by both bound checks below.
            dtmStart = Configuration.DateRangeStore.StartDate
            dtmEnd = Configuration.DateRangeStore.EndDate
            Select Case Helpers.WorkspaceHelpers.GlJournalForm.mOperation
                Case StringTable.StringTable.GetString(399168), StringTable.StringTable.GetString(399178)
                    ' A date before the start is a hard rejection. A date after the end (below) is
                    ' only a warning, and validation continues only if the user answers Yes.
                    If CDate(dtmDate.Text) < dtmStart Then
                        MsgBox(Logging.AuditLog.FormatRecordText(108, dtmStart.ToShortDateString(), StringTable.StringTable.GetString(399200)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                        dtmDate.Focus()
                        Return False
                    End If
                    If CDate(dtmDate.Text) > dtmEnd Then
                        If MessageBox.Show(Logging.AuditLog.FormatRecordText(78, dtmStart.ToShortDateString(), dtmEnd.ToShortDateString()), AppConfig.DatabaseModule.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then
                            dtmDate.Focus()
                            Return False
                        End If
                    End If
                Case StringTable.StringTable.GetString(399210)
                    ' The prefix is a fixed string, then the last two digits of the year, then the
                    ' formatted month. For example, year 2024 gives "24". The result is compared
                    ' with the first five characters of the ID.
                    strPrefix = StringTable.StringTable.GetString(399222) & Text2.TextHelper.Right(CStr(CDate(dtmDate.Text).Year), 2) & Format(CDate(dtmDate.Text).Month, StringTable.StringTable.GetString(399228))
                    If strPrefix <> Text2.TextHelper.Left(strJournalID.Text, 5) Then
                        ' Characters 2–3 and 4–5 of the ID are shown back to the user, which lets
                        ' them see which year and month the ID encodes.
                        MessageBox.Show(StringTable.StringTable.GetString(399236) & Mid(strJournalID.Text, 2, 2) & StringTable.StringTable.GetString(399258) & Mid(strJournalID.Text, 4, 2) & StringTable.StringTable.GetString(399264), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        dtmDate.Focus()
                        Return False
                    End If
                Case Else
                    MsgBox(StringTable.StringTable.GetString(399288))
            End Select

            ' RowCount includes the grid's new-row placeholder when one exists, so a grid with
            ' fewer than three rows fails here.
            If dgvVoucherContent.RowCount < 3 Then
                MsgBox(Logging.AuditLog.FormatRecordText(79, StringTable.StringTable.GetString(399372), StringTable.StringTable.GetString(399382)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Return False
            End If

            dblDebit = 0
            dblCredit = 0
            dblRowSum = 0
            For Each row In dgvVoucherContent.Rows
                ' The new-row placeholder is the last row, so leaving the loop there skips only
                ' that empty row.
                If row.Index = dgvVoucherContent.NewRowIndex Then
                    Exit For
                End If
                If DataConversion.ImeHelper.ToStringOrEmpty(row.Cells(StringTable.StringTable.GetString(399392)).Value).Length <= 0 Then
                    MsgBox(Logging.AuditLog.FormatRecordText(564, CStr(row.Index + 1), StringTable.StringTable.GetString(399414)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If
                If DataConversion.ImeHelper.ToStringOrEmpty(row.Cells(StringTable.StringTable.GetString(399424)).Value).Length <= 0 Then
                    MsgBox(Logging.AuditLog.FormatRecordText(542, CStr(row.Index + 1), StringTable.StringTable.GetString(399452)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If
                ' The code must exist, and the next check also requires it to be a detail code. A
                ' code that exists but is not a detail code fails there.
                If Not Tracking.DatabaseHelper.CodeExists(CStr(row.Cells(StringTable.StringTable.GetString(399462)).Value)) Then
                    MsgBox(Logging.AuditLog.FormatRecordText(82, CStr(row.Cells(StringTable.StringTable.GetString(399490)).Value), StringTable.StringTable.GetString(399518)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If
                If Not Tracking.DatabaseHelper.IsDetailCode(CStr(row.Cells(StringTable.StringTable.GetString(399528)).Value)) Then
                    MsgBox(Logging.AuditLog.FormatRecordText(80, CStr(row.Cells(StringTable.StringTable.GetString(399556)).Value), StringTable.StringTable.GetString(399584)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If
                ' The product is non-zero only when both columns are non-zero. For example, 100
                ' and 0 passes, but 100 and 5 fails.
                If DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(399594)).Value) * DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(399616)).Value) <> 0 Then
                    MsgBox(Logging.AuditLog.FormatRecordText(86, CStr(row.Index + 1), StringTable.StringTable.GetString(399636)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If
                ' This rejects a row where both columns are empty or zero. It also rejects values
                ' that cancel out, such as 50 and -50.
                If DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(399646)).Value) + DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(399668)).Value) = 0 Then
                    MsgBox(Logging.AuditLog.FormatRecordText(87, CStr(row.Index + 1), StringTable.StringTable.GetString(399688)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If
                ' Four amount columns are summed. If the sum has more than two decimal places
                ' beyond ZERO_PRECISION, the row fails. For example, 12.345 differs from its
                ' two-place rounding by about 0.005.
                dblRowSum = DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(399698)).Value) + DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(399720)).Value) + DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(399740)).Value) + DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(399770)).Value)
                If Math.Abs(dblRowSum - Math.Round(dblRowSum, 2)) > AppConfig.DatabaseModule.ZERO_PRECISION Then
                    MsgBox(Logging.AuditLog.FormatRecordText(423, CStr(row.Index + 1), StringTable.StringTable.GetString(399798)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If
                ' The same upper limit, 9,999,999,999, is applied again to a single column further
                ' down.
                If Math.Abs(dblRowSum) > 9999999999.0 Then
                    MsgBox(Logging.AuditLog.FormatRecordText(423, CStr(row.Index + 1), StringTable.StringTable.GetString(399808)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If
                ' A row fails if both column pairs hold a non-zero value. And evaluates both
                ' sides, so all four cells are always read.
                If Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(399818)).Value)) + Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(399840)).Value)) > 0 And Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(399870)).Value)) + Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(399890)).Value)) > 0 Then
                    MsgBox(Logging.AuditLog.FormatRecordText(423, CStr(row.Index + 1), StringTable.StringTable.GetString(399918)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If
                ' A magnitude below 0.000001 counts as missing, and a magnitude above the limit
                ' counts as overflow. Either one fails the row.
                If Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(399928)).Value)) < 0.000001 OrElse Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(399962)).Value)) > 9999999999.0 Then
                    MsgBox(Logging.AuditLog.FormatRecordText(423, CStr(row.Index + 1), StringTable.StringTable.GetString(399990)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If
                ' Each amount is rounded to two places before it is added. The final comparison
                ' therefore works on cent values, not on raw doubles.
                dblDebit += Math.Round(DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(400000)).Value), 2)
                dblCredit += Math.Round(DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(400020)).Value), 2)
                ' The Yes/No question appears only when the code's flag is set and the column
                ' value is effectively zero. Answering No rejects the journal, and answering Yes
                ' continues.
                If Tracking.DatabaseHelper.IsFlagSet(CStr(row.Cells(StringTable.StringTable.GetString(400042)).Value)) And Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(row.Cells(StringTable.StringTable.GetString(400070)).Value)) < AppConfig.DatabaseModule.ZERO_PRECISION AndAlso MsgBox(Logging.AuditLog.FormatRecordText(458, CStr(row.Index + 1), CStr(row.Cells(StringTable.StringTable.GetString(400096)).Value)), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AppConfig.DatabaseModule.Title) = MsgBoxResult.No Then
                    Return False
                End If
            Next

            ' For example, debits of 100.00 and credits of 99.99 give a difference of 0.01, which
            ' is shown to the user and fails the check when it exceeds ZERO_PRECISION.
            If Math.Abs(dblDebit - dblCredit) > AppConfig.DatabaseModule.ZERO_PRECISION Then
                MsgBox(Logging.AuditLog.FormatRecordText(81, CStr(Math.Abs(dblDebit - dblCredit)), StringTable.StringTable.GetString(400124)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Any exception, such as a failed CStr on a cell value, is written to the audit log
            ' with the form name and treated as a failed validation.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.GetString(400134), MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function
End Class
