' Keeps the voucher grid balanced and controls how its cells look. BalanceVoucher commits pending
' edits and totals two amount columns over all rows. When the rounded difference is not within
' ZERO_PRECISION, it writes the difference into the first row whose two checked cells are both
' zero, or else adjusts the current row. It then shows the amount divided by the exchange rate in
' dblShowEnter. The grid event handlers work independently: they append lookup names, blank zero
' amounts, draw guide lines, keep data errors as row error text until the row is left, and copy a
' value into new rows from the row above. Option Compare Text makes the string comparisons here,
' including the column-name checks, ignore case.
Option Compare Text

Imports AppData
Imports DataConversion
Imports Helpers
Imports Logging
Imports Tracking

Partial Public Class frmGLJournal_edit
    Inherits Form

    Private Sub BalanceVoucher()
        Try
            ' Grids with exactly one or two rows are left as they are; a RowCount of zero or three
            ' or more goes on.
            If dgvVoucherContent.RowCount = 1 OrElse dgvVoucherContent.RowCount = 2 Then
                Exit Sub
            End If

            ' When the new row is current, focus moves to the row above so its edit can be
            ' committed; any failure here is ignored.
            If dgvVoucherContent.CurrentRow.Index = dgvVoucherContent.NewRowIndex Then
                Try
                    dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(dgvVoucherContent.NewRowIndex - 1).Cells(StringTable.GetString(408858))
                Catch
                End Try

            End If

            ' Commits the binding-source edit, validates and accepts the table changes, so the
            ' totals below read committed values.
            _voucherBindingSource.EndEdit()
            Me.Validate()
            mDT_vouchersub.AcceptChanges()

            btnFindAccountID.Visible = False
            dgvAccountList.Visible = False

            Dim dblBorrow As Double = 0
            Dim dblLender As Double = 0
            Dim dblShowEnterValue As Double = 0

            For Each dgvRow As DataGridViewRow In dgvVoucherContent.Rows
                dblBorrow = dblBorrow + ImeHelper.ToDoubleOrZero(dgvRow.Cells(StringTable.GetString(408880)).Value)
                dblLender = dblLender + ImeHelper.ToDoubleOrZero(dgvRow.Cells(StringTable.GetString(408900)).Value)
            Next

            ' For example, totals of 150 and 120.5 give 29.5, and totals of 100 and 130 give -30.
            dblShowEnterValue = Math.Round(dblBorrow - dblLender, 2)
            If Math.Abs(dblShowEnterValue) < AppConfig.DatabaseModule.ZERO_PRECISION Then Exit Sub

            ' Looks for the first existing row whose two checked cells are both zero, and puts the
            ' whole difference there.
            For Each dgvRow As DataGridViewRow In dgvVoucherContent.Rows
                If ImeHelper.ToDoubleOrZero(dgvRow.Cells(StringTable.GetString(408922)).Value) = 0 AndAlso _
                    ImeHelper.ToDoubleOrZero(dgvRow.Cells(StringTable.GetString(408942)).Value) = 0 AndAlso _
                    dgvRow.Index <> dgvVoucherContent.NewRowIndex Then
                    ' A positive difference goes into one column, and a negative one goes into the
                    ' other as its magnitude, so -30 is written as 30.
                    If dblShowEnterValue > 0 Then
                        dgvRow.Cells(StringTable.GetString(408964)).Value = dblShowEnterValue
                    Else
                        dgvRow.Cells(StringTable.GetString(408986)).Value = -1 * dblShowEnterValue
                    End If

                    dgvVoucherContent.CurrentCell = dgvRow.Cells(StringTable.GetString(409006))

                    ' Shows the absolute difference over the exchange rate, rounded to two places,
                    ' for example 30 / 7.5 = 4.
                    dblShowEnter.Text = Math.Round(Math.Abs(dblShowEnterValue) / dblExchangeRate.Text, 2)
                    Exit Sub
                End If
            Next

            ' With no blank row, the current row takes the difference: it is subtracted when the
            ' first checked cell is nonzero, or added when only the second is; a row with both
            ' zero is left unchanged.
            If ImeHelper.ToDoubleOrZero(dgvVoucherContent.CurrentRow.Cells(StringTable.GetString(409028)).Value) <> 0 Then
                dgvVoucherContent.CurrentRow.Cells(StringTable.GetString(409048)).Value = dgvVoucherContent.CurrentRow.Cells(StringTable.GetString(409068)).Value - dblShowEnterValue
            ElseIf ImeHelper.ToDoubleOrZero(dgvVoucherContent.CurrentRow.Cells(StringTable.GetString(409088)).Value) <> 0 Then
                dgvVoucherContent.CurrentRow.Cells(StringTable.GetString(409110)).Value = dgvVoucherContent.CurrentRow.Cells(StringTable.GetString(409132)).Value + dblShowEnterValue
            End If

            ' Shows the sum of the current row's two cells divided by the exchange rate, rounded
            ' to two places.
            dblShowEnter.Text = Math.Round((ImeHelper.ToDoubleOrZero(dgvVoucherContent.CurrentRow.Cells(StringTable.GetString(409154)).Value) + ImeHelper.ToDoubleOrZero(dgvVoucherContent.CurrentRow.Cells(StringTable.GetString(409174)).Value)) / dblExchangeRate.Text, 2)

        Catch ex As Exception
            ' Any exception in balancing is logged through AuditLog with the form name.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(409196), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Changes only the displayed value, never the bound data; exceptions are swallowed so
    ''' formatting goes on.
    ''' </summary>
    Private Sub FormatVoucherCell(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            If dgvVoucherContent.Columns(e.ColumnIndex).Name = StringTable.GetString(409224) And Not e.RowIndex = dgvVoucherContent.NewRowIndex Then

                '当修改markclass时，自动加上对应的markspecm。
                Dim strMarkSpecM As String = ImeHelper.ToStringOrEmpty(dgvVoucherContent.Rows(e.RowIndex).Cells(StringTable.GetString(409252)).Value)
                ' A row with an empty lookup key keeps its plain value.
                If strMarkSpecM = "" Then Exit Sub

                ' Display becomes the cell value, a separator and the name looked up for the key.
                e.Value = e.Value & StringTable.GetString(409280) & DatabaseHelper.GetLookupName(strMarkSpecM)

            ElseIf dgvVoucherContent.Columns(e.ColumnIndex).Name = StringTable.GetString(409286) Then
                ' Zero amounts show as blank cells; the same rule holds for the next column.
                If e.Value = 0 Then e.Value = ""

            ElseIf dgvVoucherContent.Columns(e.ColumnIndex).Name = StringTable.GetString(409306) Then
                If e.Value = 0 Then e.Value = ""
            ElseIf dgvVoucherContent.Columns(e.ColumnIndex).Name = StringTable.GetString(409328) And Not e.RowIndex = dgvVoucherContent.NewRowIndex Then

                ' Flagged rows show fixed text in place of the value, and every non-new row in
                ' this column gets the header background.
                If DatabaseHelper.HasAnyFlag(dgvVoucherContent.Rows(e.RowIndex).Cells(StringTable.GetString(409346)).Value) = True Then
                    e.Value = StringTable.GetString(409374)
                End If
                e.CellStyle.BackColor = WorkspaceHelpers.HeaderBackColor

            End If
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Header painting runs for every cell; the two chosen columns get custom drawing only while
    ''' VoucherDb.LogEnabled is true.
    ''' </summary>
    Private Sub PaintVoucherCell(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting

        WorkspaceHelpers.PaintGridHeader(sender, e)

        If VoucherDb.LogEnabled AndAlso e.RowIndex >= 0 AndAlso (e.ColumnIndex = dgvVoucherContent.Columns(StringTable.GetString(409380)).Index Or e.ColumnIndex = dgvVoucherContent.Columns(StringTable.GetString(409400)).Index) Then

            ' Paints the background first, so the lines drawn next stay under the content and
            ' borders painted afterwards.
            Dim paintParts = e.PaintParts And (DataGridViewPaintParts.Background Or DataGridViewPaintParts.SelectionBackground)
            e.Paint(e.ClipBounds, paintParts)
            ' Lines are placed at fixed offsets from the cell's right edge and run from the top
            ' for VoucherDb.RetryIntervalSeconds minus two pixels.
            e.Graphics.DrawLine(Pens.DarkGray, e.CellBounds.Left + e.CellBounds.Width - 16, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 16, e.CellBounds.Top + VoucherDb.RetryIntervalSeconds - 2)
            e.Graphics.DrawLine(Pens.HotPink, e.CellBounds.Left + e.CellBounds.Width - 30, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 30, e.CellBounds.Top + VoucherDb.RetryIntervalSeconds - 2)
            e.Graphics.DrawLine(Pens.HotPink, e.CellBounds.Left + e.CellBounds.Width - 29, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 29, e.CellBounds.Top + VoucherDb.RetryIntervalSeconds - 2)

            e.Graphics.DrawLine(Pens.DarkGray, e.CellBounds.Left + e.CellBounds.Width - 42, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 42, e.CellBounds.Top + VoucherDb.RetryIntervalSeconds - 2)
            e.Graphics.DrawLine(Pens.DarkGray, e.CellBounds.Left + e.CellBounds.Width - 52, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 52, e.CellBounds.Top + VoucherDb.RetryIntervalSeconds - 2)
            e.Graphics.DrawLine(Pens.Teal, e.CellBounds.Left + e.CellBounds.Width - 62, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 62, e.CellBounds.Top + VoucherDb.RetryIntervalSeconds - 2)

            ' The farther lines are drawn only while width minus 12 exceeds their offset; a
            ' 100-pixel cell gives 88, so the lines at 72 and 82 are drawn but not those at 92 and
            ' beyond.
            If e.CellBounds.Width - 12 > 72 Then e.Graphics.DrawLine(Pens.DarkGray, e.CellBounds.Left + e.CellBounds.Width - 72, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 72, e.CellBounds.Top + VoucherDb.RetryIntervalSeconds - 2)
            If e.CellBounds.Width - 12 > 82 Then e.Graphics.DrawLine(Pens.DarkGray, e.CellBounds.Left + e.CellBounds.Width - 82, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 82, e.CellBounds.Top + VoucherDb.RetryIntervalSeconds - 2)
            If e.CellBounds.Width - 12 > 92 Then e.Graphics.DrawLine(Pens.Teal, e.CellBounds.Left + e.CellBounds.Width - 92, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 92, e.CellBounds.Top + VoucherDb.RetryIntervalSeconds - 2)
            If e.CellBounds.Width - 12 > 102 Then e.Graphics.DrawLine(Pens.DarkGray, e.CellBounds.Left + e.CellBounds.Width - 102, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 102, e.CellBounds.Top + VoucherDb.RetryIntervalSeconds - 2)
            If e.CellBounds.Width - 12 > 112 Then e.Graphics.DrawLine(Pens.DarkGray, e.CellBounds.Left + e.CellBounds.Width - 112, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 112, e.CellBounds.Top + VoucherDb.RetryIntervalSeconds - 2)
            If e.CellBounds.Width - 12 > 122 Then e.Graphics.DrawLine(Pens.Teal, e.CellBounds.Left + e.CellBounds.Width - 122, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 122, e.CellBounds.Top + VoucherDb.RetryIntervalSeconds - 2)

            ' Paints the remaining parts over the lines, then sets Handled so default painting
            ' does not cover them.
            Dim paintParts2 = e.PaintParts And Not paintParts
            e.Paint(e.ClipBounds, paintParts2)
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Puts the error message on the row and cancels the default error dialog; failures here, for
    ''' example on a row index of -1, are ignored.
    ''' </summary>
    Private Sub HandleGridDataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherContent.DataError
        Try
            dgvVoucherContent.Rows.Item(e.RowIndex).ErrorText = e.Exception.Message
            e.Cancel = True
        Catch

        End Try
        'because the default value of the current row is null,thus cause dgv popup an error message every time.
    End Sub

    ''' <summary>
    ''' Clears the row's error text when it is left, so DataError messages show only on the row
    ''' being edited.
    ''' </summary>
    Private Sub ClearRowError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.RowLeave
        dgvVoucherContent.Rows.Item(e.RowIndex).ErrorText = ""
    End Sub


    ''' <summary>
    ''' The first row has no row above it, so it gets no copied value.
    ''' </summary>
    Private Sub OnVoucherRowAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvVoucherContent.DefaultValuesNeeded
        '当新加入一行时，默认将对应的列取前一行的值
        Try
            Dim intPrevIndex As Integer = e.Row.Index - 1
            If intPrevIndex < 0 Then Exit Sub

            ' Reads the value above through ToNumberOrDefault with an empty default; an empty
            ' result leaves the new cell unset.
            Dim strPrevValue As String = CStr(ImeHelper.ToNumberOrDefault(dgvVoucherContent.Rows(intPrevIndex).Cells(StringTable.GetString(409422)).Value, ""))
            If strPrevValue.Length > 0 Then
                e.Row.Cells(StringTable.GetString(409444)).Value = strPrevValue
            End If

        Catch

            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(409466), MessageBoxIcon.Exclamation, True)

        End Try
    End Sub

#Region "error control"
    ''' <summary>
    ''' Declared WithEvents, so Handles clauses can bind to the grid's text-box editing controls
    ''' once they are assigned.
    ''' </summary>
    Private WithEvents mdgvTextBox_accountID As System.Windows.Forms.DataGridViewTextBoxEditingControl
    Private WithEvents mdgvTextBox_digest As System.Windows.Forms.DataGridViewTextBoxEditingControl

#End Region
End Class
