' Saves a new general-ledger journal entered on this form, then resets the form for the next
' entry. One transaction writes a header row and one detail row per non-empty line of
' mDT_vouchersub, and is committed only if both adapter updates succeed. After the commit, a copy
' of the header is added to GlJournalForm.mDT_voucherMain and a usage record is logged. The entry
' fields are then cleared and a fresh journal number is generated from the date still shown in
' dtmDate.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class frmGLJournal_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any failure before the commit rolls everything back and returns early, so none of the later
    ''' steps run after a failed save.
    ''' </summary>
    Private Sub SaveNewJournal()
        Dim objconn As OleDbConnection
        Dim sql As String
        Dim cmd As OleDbDataAdapter
        Dim DT As DataTable
        Dim cmd_2 As OleDbDataAdapter
        Dim DT_2 As DataTable
        Dim i As Integer
        Dim NewDataRow As DataRow
        Dim NewDataRow_2 As DataRow

        Dim objTran As OleDbTransaction
        Dim strExchangeRate As String
        Dim bytPos As Byte

        ' If the connection cannot be opened or the transaction cannot begin, the error is logged
        ' and the method returns before anything is read or written.
        Try
            objconn = AppConfig.DatabaseModule.OpenUseConn()
            objTran = objconn.BeginTransaction
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & Global.StringTable.StringTable.GetString(400158), MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try

        Try
            sql = Global.StringTable.StringTable.GetString(400186)
            cmd = New OleDbDataAdapter(sql, objconn)
            ' OleDb commands on a connection with a pending local transaction must carry that
            ' transaction, which is why objTran is passed along with the connection.
            Global.DataConversion.ImeHelper.ConfigureAdapterCommands(cmd, sql, objconn, objTran)
            DT = New DataTable
            ' Filling the table first gives it the source's column schema, so the named columns
            ' below exist on the new row.
            cmd.Fill(DT)
            NewDataRow = DT.NewRow
            NewDataRow.Item(Global.StringTable.StringTable.GetString(400292)) = strJournalID.Text
            NewDataRow.Item(Global.StringTable.StringTable.GetString(400320)) = CDate(dtmDate.Text)
            NewDataRow.Item(Global.StringTable.StringTable.GetString(400338)) = Calendar.DateFormatter.FormatDate(CDate(dtmDate.Text))
            ' The stored remark is cut to its first 75 characters; the in-memory copy added
            ' further down keeps the full text.
            NewDataRow.Item(Global.StringTable.StringTable.GetString(400368)) = Text2.TextHelper.Left(strRemark.Text, 75)
            NewDataRow.Item(Global.StringTable.StringTable.GetString(400390)) = Global.DataConversion.ImeHelper.ToNumberOrDefault(intAttachVoucherNumber_header.Text, 0)
            NewDataRow.Item(Global.StringTable.StringTable.GetString(400438)) = System.DBNull.Value
            NewDataRow.Item(Global.StringTable.StringTable.GetString(400460)) = False
            NewDataRow.Item(Global.StringTable.StringTable.GetString(400478)) = Security.RecordLookup.FilterValue
            NewDataRow.Item(Global.StringTable.StringTable.GetString(400504)) = False
            NewDataRow.Item(Global.StringTable.StringTable.GetString(400546)) = Now
            DT.Rows.Add(NewDataRow)
            ' The header is written before any detail rows, inside the same transaction, so both
            ' land together or not at all.
            cmd.Update(DT)

            sql = Global.StringTable.StringTable.GetString(400562)
            cmd_2 = New OleDbDataAdapter(sql, objconn)
            Global.DataConversion.ImeHelper.ConfigureAdapterCommands(cmd_2, sql, objconn, objTran)
            DT_2 = New DataTable
            cmd_2.Fill(DT_2)

            For i = 0 To mDT_vouchersub.Rows.Count - 1
                ' Grid lines whose key column is empty are skipped. For example, five grid rows
                ' with two blank keys give three detail rows.
                If Not Global.DataConversion.ImeHelper.IsEmptyValue(mDT_vouchersub.Rows(i).Item(Global.StringTable.StringTable.GetString(400680))) Then
                    NewDataRow_2 = DT_2.NewRow
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(400708)) = strJournalID.Text
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(400736)) = mDT_vouchersub.Rows(i).Item(Global.StringTable.StringTable.GetString(400758))
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(400780)) = mDT_vouchersub.Rows(i).Item(Global.StringTable.StringTable.GetString(400808))
                    ' This value is derived from a column already set on this new row, so the line
                    ' must stay after the assignments that fill it. CStr on a DBNull throws and
                    ' sends control to the rollback handler.
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(400836)) = Tracking.DatabaseHelper.GetDisplayText(CStr(NewDataRow_2.Item(Global.StringTable.StringTable.GetString(400866))))
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(400894)) = mDT_vouchersub.Rows(i).Item(Global.StringTable.StringTable.GetString(400928))
                    ' A zero amount is stored as DBNull rather than 0.
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(400962)) = Global.DataConversion.ImeHelper.ZeroToDbNull(mDT_vouchersub.Rows(i).Item(Global.StringTable.StringTable.GetString(400982)))
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(401002)) = mDT_vouchersub.Rows(i).Item(Global.StringTable.StringTable.GetString(401030))
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(401058)) = Global.DataConversion.ImeHelper.ZeroToDbNull(mDT_vouchersub.Rows(i).Item(Global.StringTable.StringTable.GetString(401080)))
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(401102)) = mDT_vouchersub.Rows(i).Item(Global.StringTable.StringTable.GetString(401132))
                    ' Both columns are read back from the new row, and a non-numeric or missing
                    ' value counts as 0. For example, 120.5 and an empty value give 120.5.
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(401162)) = Global.DataConversion.ImeHelper.ToDoubleOrZero(NewDataRow_2.Item(Global.StringTable.StringTable.GetString(401190))) + Global.DataConversion.ImeHelper.ToDoubleOrZero(NewDataRow_2.Item(Global.StringTable.StringTable.GetString(401218)))
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(401248)) = mDT_vouchersub.Rows(i).Item(Global.StringTable.StringTable.GetString(401274))
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(401300)) = mDT_vouchersub.Rows(i).Item(Global.StringTable.StringTable.GetString(401320))
                    strExchangeRate = Tracking.DatabaseHelper.GetTextValue(CStr(NewDataRow_2.Item(Global.StringTable.StringTable.GetString(401340))))
                    ' An empty lookup result is stored as DBNull; otherwise the looked-up text is
                    ' stored.
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(401368)) = IIf(strExchangeRate.Length() = 0, System.DBNull.Value, strExchangeRate)
                    ' Empty strings in these optional fields are stored as DBNull.
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(401386)) = Global.DataConversion.ImeHelper.EmptyStringToDbNull(mDT_vouchersub.Rows(i).Item(Global.StringTable.StringTable.GetString(401414)))
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(401442)) = Global.DataConversion.ImeHelper.EmptyStringToDbNull(mDT_vouchersub.Rows(i).Item(Global.StringTable.StringTable.GetString(401476)))
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(401510)) = Global.DataConversion.ImeHelper.EmptyStringToDbNull(mDT_vouchersub.Rows(i).Item(Global.StringTable.StringTable.GetString(401540)))
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(401570)) = Global.DataConversion.ImeHelper.EmptyStringToDbNull(mDT_vouchersub.Rows(i).Item(Global.StringTable.StringTable.GetString(401602)))
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(401634)) = Global.DataConversion.ImeHelper.EmptyStringToDbNull(mDT_vouchersub.Rows(i).Item(Global.StringTable.StringTable.GetString(401666)))
                    NewDataRow_2.Item(Global.StringTable.StringTable.GetString(401698)) = Now
                    DT_2.Rows.Add(NewDataRow_2)
                End If
            Next

            cmd_2.Update(DT_2)
            ' The commit makes the header and all detail rows permanent together.
            objTran.Commit()

            Global.Helpers.WorkspaceHelpers.PlaySound(Application.StartupPath & Global.StringTable.StringTable.GetString(401714))

        Catch ex As Exception
            ' A failed rollback is swallowed so the error is still logged and the method still
            ' exits.
            Try
                objTran.Rollback()
            Catch ex2 As Exception
            End Try
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & Global.StringTable.StringTable.GetString(401780), MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try

        ' This line is reached only after a successful commit, so usage is logged only for
        ' journals that were saved.
        Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(321L, strJournalID.Text, Global.StringTable.StringTable.GetString(401812)))

        Try
            ' The header is mirrored into GlJournalForm's in-memory table so that form shows the
            ' new journal without reloading. A failure here is only logged and does not undo the
            ' committed save.
            NewDataRow = Global.Helpers.WorkspaceHelpers.GlJournalForm.mDT_voucherMain.NewRow
            NewDataRow.Item(Global.StringTable.StringTable.GetString(401822)) = strJournalID.Text
            NewDataRow.Item(Global.StringTable.StringTable.GetString(401850)) = CDate(dtmDate.Text)
            NewDataRow.Item(Global.StringTable.StringTable.GetString(401868)) = Calendar.DateFormatter.FormatDate(CDate(dtmDate.Text))
            NewDataRow.Item(Global.StringTable.StringTable.GetString(401898)) = strRemark.Text
            NewDataRow.Item(Global.StringTable.StringTable.GetString(401920)) = Global.DataConversion.ImeHelper.ToNumberOrDefault(intAttachVoucherNumber_header.Text, 0)
            NewDataRow.Item(Global.StringTable.StringTable.GetString(401968)) = System.DBNull.Value
            NewDataRow.Item(Global.StringTable.StringTable.GetString(401990)) = False
            NewDataRow.Item(Global.StringTable.StringTable.GetString(402008)) = Security.RecordLookup.FilterValue
            NewDataRow.Item(Global.StringTable.StringTable.GetString(402034)) = False
            NewDataRow.Item(Global.StringTable.StringTable.GetString(402076)) = Now
            Global.Helpers.WorkspaceHelpers.GlJournalForm.mDT_voucherMain.Rows.Add(NewDataRow)
            ' AcceptChanges marks the added row as Unchanged, so the table does not hold it as a
            ' pending insert.
            Global.Helpers.WorkspaceHelpers.GlJournalForm.mDT_voucherMain.AcceptChanges()
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & Global.StringTable.StringTable.GetString(402092), MessageBoxIcon.Exclamation, False)
        End Try

        Try
            ' Clearing the shared detail table empties the grid for the next journal.
            mDT_vouchersub.Clear()
            ' The next number is generated from the date still in dtmDate, so consecutive entries
            ' keep the same date.
            strJournalID.Text = AppData.VoucherDb.GenerateVoucherNumber(CDate(dtmDate.Text))
            strRemark.Text = ""
            intAttachVoucherNumber_header.Text = 0
            dtmDate.Focus()
            ' InStrRev returns the 1-based position of the last occurrence of the separator, or 0
            ' when it is absent. SelectionStart is 0-based, so with a one-character separator the
            ' selection begins just after it. For example, a 10-character date with the separator
            ' at position 8 selects the final 2 characters.
            bytPos = InStrRev(dtmDate.Text, Global.StringTable.StringTable.GetString(402124), -1, CompareMethod.Text)
            ' A position of 6 or less, including 0 for "not found", leaves the caret wherever
            ' Focus put it.
            If bytPos > 6 Then
                dtmDate.SelectionStart = bytPos
                dtmDate.SelectionLength = dtmDate.TextLength - bytPos
            End If
            ' mfTriggerEvent stays False only while these fields are blanked and is set back to
            ' True afterwards.
            mfTriggerEvent = False
            dblQuantity.Text = ""
            dblPrice.Text = ""
            dblExchangeRate.Text = ""
            dblShowEnter.Text = ""
            strCompanyID.Text = ""
            strDepartmentID.Text = ""
            strEmployeeID.Text = ""
            strUserDefine1.Text = ""
            strUserDefine2.Text = ""
            mfTriggerEvent = True
            ' IsInitialized is reset after each save.
            IsInitialized = False
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & Global.StringTable.StringTable.GetString(402130), MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

End Class
