' Copies a saved set of voucher lines from the database into the form's voucher-line table, and
' runs a stored SQL command for a second button. Both handlers hide the account lookup button and
' list before they act. Loading clears mfTriggerEvent, fills three header controls from the first
' result row, appends one row per result row and undoes its appends on error. Its Finally block
' always prunes blank grid rows, moves the current cell, recalculates totals and sets
' mfTriggerEvent back to True. Option Compare Text makes the empty-string tests here
' case-insensitive.
Option Compare Text
Partial Public Class frmGLJournal_edit
    Inherits System.Windows.Forms.Form

    Private Sub LoadMemoryVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles memory2Load.Click
        btnFindAccountID.Visible = False
        dgvAccountList.Visible = False
        Dim addedRows As New System.Collections.Generic.List(Of DataRow)
        Try
            Dim sql As String
            Dim adapter As OleDb.OleDbDataAdapter
            Dim dt As DataTable
            Dim sourceRow As DataRow
            Dim dr As DataRow
            sql = StringTable.StringTable.cIIrRZpXY(421098)
            adapter = New OleDb.OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
            dt = New DataTable
            adapter.Fill(dt)
            ' An empty result leaves the form unchanged, but the Finally block still prunes,
            ' recalculates and sets mfTriggerEvent to True.
            If dt.Rows.Count <= 0 Then
                Exit Sub
            End If
            ' Stays False until Finally, so handlers that check it can skip their work while
            ' controls and rows are filled in bulk.
            mfTriggerEvent = False
            ' The header fields come from the first result row only, and the header values in
            ' later rows are ignored.
            dtmDate.Text = CStr(dt.Rows(0).Item(StringTable.StringTable.cIIrRZpXY(421208)))
            intAttachVoucherNumber_header.Text = CStr(dt.Rows(0).Item(StringTable.StringTable.cIIrRZpXY(421226)))
            strRemark.Text = CStr(dt.Rows(0).Item(StringTable.StringTable.cIIrRZpXY(421274)))
            ' Each result row becomes one new row appended after the existing lines, so loading
            ' twice duplicates them.
            For Each sourceRow In dt.Rows
                dr = mDT_vouchersub.NewRow
                dr.Item(StringTable.StringTable.cIIrRZpXY(421296)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(421318))
                dr.Item(StringTable.StringTable.cIIrRZpXY(421340)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(421368))
                dr.Item(StringTable.StringTable.cIIrRZpXY(421396)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(421426))
                dr.Item(StringTable.StringTable.cIIrRZpXY(421456)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(421490))
                dr.Item(StringTable.StringTable.cIIrRZpXY(421524)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(421544))
                dr.Item(StringTable.StringTable.cIIrRZpXY(421564)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(421592))
                dr.Item(StringTable.StringTable.cIIrRZpXY(421620)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(421642))
                dr.Item(StringTable.StringTable.cIIrRZpXY(421664)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(421694))
                dr.Item(StringTable.StringTable.cIIrRZpXY(421724)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(421752))
                dr.Item(StringTable.StringTable.cIIrRZpXY(421780)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(421806))
                dr.Item(StringTable.StringTable.cIIrRZpXY(421832)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(421852))
                dr.Item(StringTable.StringTable.cIIrRZpXY(421872)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(421890))
                dr.Item(StringTable.StringTable.cIIrRZpXY(421908)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(421936))
                dr.Item(StringTable.StringTable.cIIrRZpXY(421964)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(421998))
                dr.Item(StringTable.StringTable.cIIrRZpXY(422032)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(422062))
                dr.Item(StringTable.StringTable.cIIrRZpXY(422092)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(422124))
                dr.Item(StringTable.StringTable.cIIrRZpXY(422156)) = sourceRow.Item(StringTable.StringTable.cIIrRZpXY(422188))
                ' Each copied row is stamped with the local time at which it is copied, so rows
                ' can differ slightly.
                dr.Item(StringTable.StringTable.cIIrRZpXY(422220)) = Now
                mDT_vouchersub.Rows.Add(dr)
                ' Keeps every appended row so the Catch block can remove exactly these rows and
                ' leave earlier lines in place.
                addedRows.Add(dr)
            Next
        Catch ex As Exception
            ' Rows added before a failure are removed again and the error is shown. A null
            ' header field also lands here, because CStr cannot convert DBNull.
            For Each addedRow As DataRow In addedRows
                mDT_vouchersub.Rows.Remove(addedRow)
            Next
            MessageBox.Show(ex.Message)
            Return
        Finally
            DeleteEmptyRowDatagridview()
            dgvVoucherContent.Refresh()
            Try
                ' With 3 data rows plus the new-row placeholder, NewRowIndex is 3 and row 2
                ' becomes current. An empty grid or a missing placeholder gives a negative index,
                ' and the empty Catch swallows that error.
                dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(dgvVoucherContent.NewRowIndex - 1).Cells(StringTable.StringTable.cIIrRZpXY(422236))
            Catch ex As Exception

            End Try
            ReCalcTotalRowNumber()
            mfTriggerEvent = True
        End Try
    End Sub

    Private Sub OpenAccountSearch(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles memory2Clear.Click
        btnFindAccountID.Visible = False
        dgvAccountList.Visible = False
        ' Runs the stored statement right away with no confirmation, then reloads the memory
        ' button images.
        FinanceCommands.SqlExecutor.SqlAction(StringTable.StringTable.cIIrRZpXY(422258), AppConfig.DatabaseModule.OpenUseConn())
        LoadMemoryButtonImages()
    End Sub

    Private Sub DeleteEmptyRowDatagridview()
        Dim row As DataGridViewRow
        Try
            ' Walks backwards so that removing a row does not shift the indexes of rows not yet
            ' visited.
            For rowIndex As Integer = dgvVoucherContent.Rows.Count - 1 To 0 Step -1
                row = dgvVoucherContent.Rows(rowIndex)
                ' The new-row placeholder is skipped because the grid does not allow it to be
                ' removed.
                If row.Index <> dgvVoucherContent.NewRowIndex Then
                    ' A row is removed only when both looked-up cells give empty text. A row with
                    ' either cell filled is kept.
                    If DataConversion.ImeHelper.ToStringOrEmpty(row.Cells(StringTable.StringTable.cIIrRZpXY(422368)).Value) = "" AndAlso DataConversion.ImeHelper.ToStringOrEmpty(row.Cells(StringTable.StringTable.cIIrRZpXY(422390)).Value) = "" Then
                        dgvVoucherContent.Rows.Remove(row)
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' As a Structure, each assignment copies all three string fields, so changing a copy leaves
    ''' the original unchanged.
    ''' </summary>
    Private Structure AccountRecord
        Public AccountID As String
        Public Description As String
        Public Severity As String
    End Structure
End Class
