' Moves the selected line of a voucher grid up one position when its move-up button is clicked. It
' does this by exchanging cell values between the selected row and the row above it, not by
' reordering the rows. Before the exchange it commits pending edits through the binding source,
' the form's validation and the vouchersub table, and it hides the account lookup controls. It
' then moves the current cell to the upper row so the selection follows the moved line. Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Partial Public Class frmGLJournal_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid's rows keep their positions. Only the values of the listed cells travel between the
    ''' two rows, so any cell not named below stays with its row.
    ''' </summary>
    Private Sub btnMoveup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMoveup.Click
        Try
            ' The first row has nothing above it, and the placeholder new row holds no data, so
            ' both cases beep and stop. If no row is current, CurrentRow is Nothing and the
            ' resulting exception is logged by the outer Catch.
            If Me.dgvVoucherContent.CurrentRow.Index = 0 OrElse Me.dgvVoucherContent.CurrentRow.IsNewRow Then Beep() : Exit Sub
            ' Commits any in-progress edit on the bound source, so a half-typed value is not lost
            ' or overwritten by the exchange.
            _voucherBindingSource.EndEdit()
            ' Validate pushes the active editing control's value into its cell and runs validation
            ' before any values are read.
            Me.Validate()
            ' Marks every row of the table unchanged at this point. The values written below then
            ' become the only pending changes, and earlier edits can no longer be rolled back with
            ' RejectChanges.
            mDT_vouchersub.AcceptChanges()
            ' Hides the account lookup button and list, which would otherwise stay tied to the row
            ' whose content is about to move.
            Me.btnFindAccountID.Visible = False
            Me.dgvAccountList.Visible = False
            ' cP is the selected row and cL the row above it; for example, selecting index 3 gives
            ' cP = 3 and cL = 2. The guard above makes cL at least 0.
            Dim cP As Integer = Me.dgvVoucherContent.CurrentRow.Index
            Dim cL As Integer = cP - 1
            Dim ob_temp As Object
            ' Each three-line block exchanges one value through ob_temp: it saves the selected
            ' row's cell, copies the upper row's cell into the selected row, then writes the saved
            ' value into the upper row. Column names come from string-table lookups, a different
            ' lookup for each access.
            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(404310)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(404338)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(404366)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(404394)).Value = ob_temp

            ' Exchanges the next cell value between rows cP and cL by the same save, copy and
            ' write-back pattern.
            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(404422)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(404444)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(404466)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(404488)).Value = ob_temp

            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(404510)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(404538)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(404566)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(404594)).Value = ob_temp

            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(404622)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(404652)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(404682)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(404712)).Value = ob_temp

            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(404742)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(404776)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(404810)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(404844)).Value = ob_temp

            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(404878)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(404906)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(404934)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(404962)).Value = ob_temp

            ' The order inside each block matters, because writing row cP before saving its value
            ' would copy the upper row's value into both rows.
            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(404990)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405010)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405030)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405050)).Value = ob_temp


            ' A further group of cell exchanges follows, using the same pattern and the same two
            ' row indices.
            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405070)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405098)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405126)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405154)).Value = ob_temp

            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405182)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405204)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405226)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405248)).Value = ob_temp

            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405270)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405300)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405330)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405360)).Value = ob_temp

            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405390)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405418)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405446)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405474)).Value = ob_temp

            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405502)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405536)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405570)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405604)).Value = ob_temp


            ' A further group of cell exchanges follows. cP and cL stay fixed for the whole
            ' method, so every exchange affects the same pair of rows.
            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405638)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405668)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405698)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405728)).Value = ob_temp

            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405758)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405790)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405822)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405854)).Value = ob_temp

            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405886)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(405918)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405950)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(405982)).Value = ob_temp

            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(406014)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(406040)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(406066)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(406092)).Value = ob_temp

            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(406118)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(406138)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(406158)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(406178)).Value = ob_temp


            ' These are the last cell exchanges. After this block, the selected row shows the
            ' upper row's former values and the upper row shows the selected row's former values.
            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(406198)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(406216)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(406234)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(406252)).Value = ob_temp

            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(406270)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(406288)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(406306)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(406324)).Value = ob_temp

            ob_temp = Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(406342)).Value
            Me.dgvVoucherContent.Rows(cP).Cells(StringTable.StringTable.cIIrRZpXY(406358)).Value = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(406374)).Value
            Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(406390)).Value = ob_temp

            ' Puts the current cell on the upper row so the selection follows the line that moved
            ' up, which lets repeated clicks keep moving it.
            Try
                ' The inner Try ignores any error from changing the current cell, so the exchange
                ' already completed above is not reported as a failure.
                Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.Rows(cL).Cells(StringTable.StringTable.cIIrRZpXY(406406))
            Catch
            End Try

        Catch
            ' Any other error is written to the audit log with its number, its description and the
            ' form name plus a table-supplied suffix. The flag and icon arguments are passed
            ' through to WriteAuditEntry.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.cIIrRZpXY(406428), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub
End Class
