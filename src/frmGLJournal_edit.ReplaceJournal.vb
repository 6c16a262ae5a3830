' Saves an edited journal by replacing its stored header and detail rows inside one transaction on
' a connection from OpenUseConn. First it runs two non-query commands keyed on the journal ID.
' Then it fills two data adapters, appends one header row and one detail row for each source row
' with a filled key column, and commits. On failure it rolls back, writes an audit entry and keeps
' the form open. On success it logs usage, copies the header values onto the matching row of the
' journal list form's voucherMain table, and closes. The other handler removes the current grid
' row, renumbers the grid and revalidates.
Option Compare Text
Option Explicit On

Imports System.Data.OleDb
Partial Public Class frmGLJournal_edit
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Nothing reaches the database unless the connection and transaction both open, and the commit
   ''' comes only after both commands and both adapter updates succeed.
   ''' </summary>
   Private Sub SaveJournal()
      Dim mConnection As OleDbConnection
      Dim mDBTransaction As OleDbTransaction
      Dim strSql As String

      '先删除原来的数据,主表和子表的相应数据
      Try
         ' If the connection or transaction cannot be opened, an audit entry is written and the
         ' method returns before any command runs.
         mConnection = AppConfig.DatabaseModule.OpenUseConn()
         mDBTransaction = mConnection.BeginTransaction
      Catch ex As Exception
         Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Name & StringTable.StringTable.GetString(402162), MessageBoxIcon.Exclamation, False)
         Exit Sub
      End Try

      Try
         Dim mCmdDelete As New OleDbCommand
         mCmdDelete.Connection = mConnection
         mCmdDelete.Transaction = mDBTransaction
         ' Single quotes are doubled so the ID stays inside a SQL string literal; for example, O'B
         ' becomes O''B.
         mCmdDelete.CommandText = StringTable.StringTable.GetString(402190) & Me.strJournalID.Text.Replace("'", "''") & StringTable.StringTable.GetString(402298)
         mCmdDelete.ExecuteNonQuery()

         ' A fresh command object is used for the second statement, enlisted in the same
         ' transaction as the first.
         mCmdDelete = New OleDbCommand
         mCmdDelete.Connection = mConnection
         mCmdDelete.Transaction = mDBTransaction
         mCmdDelete.CommandText = StringTable.StringTable.GetString(402304) & Me.strJournalID.Text.Replace("'", "''") & StringTable.StringTable.GetString(402400)
         mCmdDelete.ExecuteNonQuery()

         strSql = StringTable.StringTable.GetString(402406)
         Dim gl_voucherMain As New OleDbDataAdapter(strSql, mConnection)
         ' The adapter's commands are configured with the open transaction; its Update would fail
         ' if they were not enlisted in it.
         DataConversion.ImeHelper.ConfigureAdapterCommands(gl_voucherMain, strSql, mConnection, mDBTransaction)

         Dim gl_voucherMain_RowUpdate As New DataTable
         ' Fill loads the table's schema and any rows the query returns as Unchanged, so the later
         ' Update sends only the newly added row.
         gl_voucherMain.Fill(gl_voucherMain_RowUpdate)
         Dim mDr As DataRow
         mDr = gl_voucherMain_RowUpdate.NewRow
         mDr.Item(StringTable.StringTable.GetString(402512)) = strJournalID.Text
         ' CDate throws on text that is not a date, which jumps to the rollback below.
         mDr.Item(StringTable.StringTable.GetString(402540)) = CDate(dtmDate.Text)
         mDr.Item(StringTable.StringTable.GetString(402558)) = Calendar.DateFormatter.GetPeriod(CDate(dtmDate.Text))
         ' Remark text longer than 75 characters is cut to its first 75.
         mDr.Item(StringTable.StringTable.GetString(402588)) = Text2.TextHelper.Left(strRemark.Text, 75)
         mDr.Item(StringTable.StringTable.GetString(402610)) = DataConversion.ImeHelper.ToNumberOrDefault(intAttachVoucherNumber_header.Text, 0)
         mDr.Item(StringTable.StringTable.GetString(402658)) = DBNull.Value
         mDr.Item(StringTable.StringTable.GetString(402680)) = False
         mDr.Item(StringTable.StringTable.GetString(402698)) = Security.RecordLookup.FilterValue
         mDr.Item(StringTable.StringTable.GetString(402724)) = fCloseForwardProfit.Checked
         mDr.Item(StringTable.StringTable.GetString(402766)) = Now
         gl_voucherMain_RowUpdate.Rows.Add(mDr)
         gl_voucherMain.Update(gl_voucherMain_RowUpdate)

         strSql = StringTable.StringTable.GetString(402782)
         Dim gl_voucherSub As New OleDbDataAdapter(strSql, mConnection)
         DataConversion.ImeHelper.ConfigureAdapterCommands(gl_voucherSub, strSql, mConnection, mDBTransaction)

         Dim gl_voucherSub_RowUpdate As New DataTable
         gl_voucherSub.Fill(gl_voucherSub_RowUpdate)
         ' Source rows whose checked column is empty produce no detail row.
         For tmpIndexCounter As Integer = 0 To mDT_vouchersub.Rows.Count - 1
            If DataConversion.ImeHelper.IsEmptyValue(mDT_vouchersub.Rows(tmpIndexCounter).Item(StringTable.StringTable.GetString(402900))) = False Then
               mDr = gl_voucherSub_RowUpdate.NewRow
               mDr.Item(StringTable.StringTable.GetString(402928)) = strJournalID.Text
               mDr.Item(StringTable.StringTable.GetString(402956)) = mDT_vouchersub.Rows(tmpIndexCounter).Item(StringTable.StringTable.GetString(402978))
               mDr.Item(StringTable.StringTable.GetString(403000)) = mDT_vouchersub.Rows(tmpIndexCounter).Item(StringTable.StringTable.GetString(403028))
               ' This reads a column of the new row rather than the source row, so that column
               ' must already hold a value; CStr on DBNull throws and rolls everything back.
               mDr.Item(StringTable.StringTable.GetString(403056)) = Tracking.DatabaseHelper.GetDisplayText(CStr(mDr.Item(StringTable.StringTable.GetString(403086))))
               mDr.Item(StringTable.StringTable.GetString(403114)) = mDT_vouchersub.Rows(tmpIndexCounter).Item(StringTable.StringTable.GetString(403148))

               ' Passes the source value through ZeroToDbNull before storing it.
               mDr.Item(StringTable.StringTable.GetString(403182)) = DataConversion.ImeHelper.ZeroToDbNull(mDT_vouchersub.Rows(tmpIndexCounter).Item(StringTable.StringTable.GetString(403202)))
               mDr.Item(StringTable.StringTable.GetString(403222)) = mDT_vouchersub.Rows(tmpIndexCounter).Item(StringTable.StringTable.GetString(403250))
               mDr.Item(StringTable.StringTable.GetString(403278)) = DataConversion.ImeHelper.ZeroToDbNull(mDT_vouchersub.Rows(tmpIndexCounter).Item(StringTable.StringTable.GetString(403300)))
               mDr.Item(StringTable.StringTable.GetString(403322)) = mDT_vouchersub.Rows(tmpIndexCounter).Item(StringTable.StringTable.GetString(403352))
               mDr.Item(StringTable.StringTable.GetString(403382)) = DataConversion.ImeHelper.ToDoubleOrZero(mDr.Item(StringTable.StringTable.GetString(403410))) + DataConversion.ImeHelper.ToDoubleOrZero(mDr.Item(StringTable.StringTable.GetString(403438)))
               mDr.Item(StringTable.StringTable.GetString(403468)) = mDT_vouchersub.Rows(tmpIndexCounter).Item(StringTable.StringTable.GetString(403494))
               mDr.Item(StringTable.StringTable.GetString(403520)) = mDT_vouchersub.Rows(tmpIndexCounter).Item(StringTable.StringTable.GetString(403540))

               Dim mStr As String = Tracking.DatabaseHelper.GetTextValue(CStr(mDr.Item(StringTable.StringTable.GetString(403560))))
               ' Empty text is stored as DBNull rather than as an empty string.
               mDr.Item(StringTable.StringTable.GetString(403588)) = IIf(mStr.Length = 0, DBNull.Value, mStr)

               mDr.Item(StringTable.StringTable.GetString(403606)) = DataConversion.ImeHelper.EmptyStringToDbNull(mDT_vouchersub.Rows(tmpIndexCounter).Item(StringTable.StringTable.GetString(403634)))
               mDr.Item(StringTable.StringTable.GetString(403662)) = DataConversion.ImeHelper.EmptyStringToDbNull(mDT_vouchersub.Rows(tmpIndexCounter).Item(StringTable.StringTable.GetString(403696)))
               mDr.Item(StringTable.StringTable.GetString(403730)) = DataConversion.ImeHelper.EmptyStringToDbNull(mDT_vouchersub.Rows(tmpIndexCounter).Item(StringTable.StringTable.GetString(403760)))
               mDr.Item(StringTable.StringTable.GetString(403790)) = DataConversion.ImeHelper.EmptyStringToDbNull(mDT_vouchersub.Rows(tmpIndexCounter).Item(StringTable.StringTable.GetString(403822)))
               mDr.Item(StringTable.StringTable.GetString(403854)) = DataConversion.ImeHelper.EmptyStringToDbNull(mDT_vouchersub.Rows(tmpIndexCounter).Item(StringTable.StringTable.GetString(403886)))

               mDr.Item(StringTable.StringTable.GetString(403918)) = Now
               gl_voucherSub_RowUpdate.Rows.Add(mDr)
            End If
         Next
         ' One Update call inserts every added detail row. Commit then makes the earlier commands
         ' and both inserts permanent together.
         gl_voucherSub.Update(gl_voucherSub_RowUpdate)
         mDBTransaction.Commit()
         ' The sound plays only after a successful commit.
         Helpers.WorkspaceHelpers.PlaySound(Application.StartupPath & StringTable.StringTable.GetString(403934))
      Catch ex As Exception
         ' Rollback is wrapped in its own Try so that an error from it cannot stop the audit entry
         ' from being written.
         Try
            mDBTransaction.Rollback()
         Catch
         End Try
         Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Name & StringTable.StringTable.GetString(404000), MessageBoxIcon.Exclamation, False)
         Exit Sub
      End Try


      ' Usage is logged only after the commit has succeeded.
      Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(322L, strJournalID.Text, StringTable.StringTable.GetString(404030)))

      ' Any exception while updating the list form's table is ignored, so the form still closes
      ' after a committed save.
      Try
         For Each tmpDr As DataRow In Helpers.WorkspaceHelpers.GlJournalForm.mDT_voucherMain.Rows
            ' The match uses the list form's own journal ID text, not this form's.
            If tmpDr.Item(StringTable.StringTable.GetString(404040)) = Helpers.WorkspaceHelpers.GlJournalForm.strJournalID.Text Then

               tmpDr.Item(StringTable.StringTable.GetString(404068)) = CDate(dtmDate.Text)
               tmpDr.Item(StringTable.StringTable.GetString(404086)) = Calendar.DateFormatter.GetPeriod(CDate(dtmDate.Text))
               tmpDr.Item(StringTable.StringTable.GetString(404116)) = Text2.TextHelper.Left(strRemark.Text, 75)
               tmpDr.Item(StringTable.StringTable.GetString(404138)) = DataConversion.ImeHelper.ToNumberOrDefault(intAttachVoucherNumber_header.Text, 0)
               tmpDr.Item(StringTable.StringTable.GetString(404186)) = DBNull.Value
               tmpDr.Item(StringTable.StringTable.GetString(404208)) = False
               tmpDr.Item(StringTable.StringTable.GetString(404226)) = Security.RecordLookup.FilterValue
               tmpDr.Item(StringTable.StringTable.GetString(404252)) = fCloseForwardProfit.Checked
               tmpDr.Item(StringTable.StringTable.GetString(404294)) = Now
               ' AcceptChanges leaves the edited values in place but marks them unchanged, so that
               ' table does not treat them as pending edits.
               Helpers.WorkspaceHelpers.GlJournalForm.mDT_voucherMain.AcceptChanges()
            End If
         Next
      Catch ex As Exception
      End Try

      Me.Close()
   End Sub

   ''' <summary>
   ''' Does nothing to the new-entry row. A missing current row throws, and the empty Catch absorbs
   ''' it.
   ''' </summary>
   Private Sub DeleteCurrentVoucherRow(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCurrentRow.Click
      Try
         If dgvVoucherContent.CurrentRow.Index <> dgvVoucherContent.NewRowIndex Then
            dgvVoucherContent.Rows.Remove(dgvVoucherContent.CurrentRow)
            ' When the grid count is 1 after removal, the account field states are refreshed with
            ' an empty string.
            If dgvVoucherContent.RowCount = 1 Then
               RefreshAccountFieldStates("")
            End If
            ReCalcTotalRowNumber()
         End If
      Catch
         Exit Try
      End Try
      ' Validation runs whether the removal happened, was skipped or failed.
      ValidateVoucher()
   End Sub
End Class
