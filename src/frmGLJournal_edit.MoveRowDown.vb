' Swaps values between adjacent voucher lines and inside a single line of the dgvVoucherContent
' grid. Two button handlers run these edits, then recompute totals and validation. MoveRowDown and
' SwapRowCellValues start the same way: they commit pending edits through _voucherBindingSource,
' Me.Validate and mDT_vouchersub.AcceptChanges, and hide btnFindAccountID and dgvAccountList. They
' then exchange cell values through a temporary object, using column names fetched from
' StringTable at run time. Caught errors go to Logging.AuditLog with the form name, and Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Resources
Imports FlexCell

Partial Public Class frmGLJournal_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the current line down by exchanging its cell values with the row below rather than
    ''' moving row objects, so each grid row keeps its position and only its contents change.
    ''' </summary>
    Private Sub MoveRowDown()
        Try
            ' Refuses with a beep when there is no data row below. For example, with the new-row
            ' placeholder shown, RowCount 6 gives NewRowIndex 5, so index 4 (RowCount - 2, the
            ' last data row) and index 5 (the placeholder) are both stopped. If there is no
            ' current row, CurrentRow is Nothing and this line throws into the Catch.
            If dgvVoucherContent.CurrentRow.Index = dgvVoucherContent.RowCount - 2 Or dgvVoucherContent.CurrentRow.Index = dgvVoucherContent.NewRowIndex Then
                Beep()
                Exit Sub
            End If
            ' Commits edits before reading any cell, so the values exchanged are the committed
            ' ones and not text still sitting in an open editor. EndEdit flushes the binding
            ' source, Validate commits the active control, and AcceptChanges marks the rows of
            ' mDT_vouchersub as unchanged.
            _voucherBindingSource.EndEdit()
            Me.Validate()
            mDT_vouchersub.AcceptChanges()
            ' The account lookup button and list are hidden before the line contents move.
            btnFindAccountID.Visible = False
            dgvAccountList.Visible = False
            ' xR1 is the current row and xR2 the one below it, so a current index of 2 exchanges
            ' rows 2 and 3.
            Dim xR1 As Integer = dgvVoucherContent.CurrentRow.Index
            Dim xR2 As Integer = xR1 + 1
            ' Each of the twenty three-line groups from here follows the same pattern: it stashes
            ' a value of row xR1 in oTem, copies a value from row xR2 into row xR1, then writes
            ' oTem into row xR2. Each group fetches its column names separately.
            Dim oTem As Object = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(406464)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(406492)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(406520)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(406548)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(406576)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(406598)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(406620)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(406642)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(406664)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(406692)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(406720)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(406748)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(406776)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(406806)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(406836)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(406866)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(406896)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(406930)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(406964)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(406998)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407032)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407060)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407088)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407116)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407144)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407164)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407184)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407204)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407224)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407252)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407280)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407308)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407336)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407358)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407380)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407402)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407424)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407454)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407484)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407514)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407544)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407572)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407600)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407628)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407656)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407690)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407724)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407758)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407792)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407822)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407852)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407882)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407912)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(407944)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(407976)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(408008)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(408040)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(408072)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(408104)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(408136)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(408168)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(408194)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(408220)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(408246)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(408272)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(408292)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(408312)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(408332)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(408352)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(408370)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(408388)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(408406)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(408424)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(408442)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(408460)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(408478)).Value = oTem
            oTem = dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(408496)).Value
            dgvVoucherContent.Rows(xR1).Cells(StringTable.StringTable.GetString(408512)).Value = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(408528)).Value
            dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(408544)).Value = oTem
            Try
                ' Puts the cursor on row xR2 so it follows the moved line, which lets repeated
                ' calls keep pushing the same line down. A failure to set the current cell is
                ' swallowed, so it is not logged as an error of the move.
                dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(xR2).Cells(StringTable.StringTable.GetString(408560))
            Catch
            End Try

        Catch ex As Exception
            ' Logs the error number and description from Err, tagged with the form name plus a
            ' StringTable suffix. The last argument is True here and False in SwapRowCellValues.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description _
                , Me.Name & StringTable.StringTable.GetString(408582), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Click handler for btnChangeDC: exchanges values inside the current line, then recomputes
    ''' totals and validates. When the exchange is attempted, ValidateVoucher also runs inside
    ''' SwapRowCellValues, so it runs twice on that path.
    ''' </summary>
    Private Sub OnVoucherContentChanged(sender As Object, e As EventArgs) Handles btnChangeDC.Click
        Call SwapRowCellValues()
        ReCalcTotalRowNumber()
        ValidateVoucher()
    End Sub
    ''' <summary>
    ''' Exchanges two pairs of cells within the current row, using the same stash, copy and
    ''' write-back pattern as MoveRowDown.
    ''' </summary>
    Private Sub SwapRowCellValues()
        Try
            ' Stops when the grid has a single row or the cursor is on the placeholder row. With
            ' the placeholder shown, RowCount 1 means it is the only row.
            If dgvVoucherContent.RowCount = 1 Then Exit Sub
            If dgvVoucherContent.CurrentRow.Index = dgvVoucherContent.NewRowIndex Then Exit Sub
            ' Same commit step as in MoveRowDown, so both exchanges below read committed values.
            _voucherBindingSource.EndEdit()
            Me.Validate()
            mDT_vouchersub.AcceptChanges()
            btnFindAccountID.Visible = False
            dgvAccountList.Visible = False
            Dim xOb1 As Object
            ' First exchange: the stashed value goes into the second cell named below after the
            ' other cell's value is copied across.
            xOb1 = dgvVoucherContent.CurrentRow.Cells(StringTable.StringTable.GetString(408618)).Value
            dgvVoucherContent.CurrentRow.Cells(StringTable.StringTable.GetString(408638)).Value = dgvVoucherContent.CurrentRow.Cells(StringTable.StringTable.GetString(408658)).Value
            dgvVoucherContent.CurrentRow.Cells(StringTable.StringTable.GetString(408680)).Value = xOb1
            ' Second exchange, done the same way for a different pair of columns.
            xOb1 = dgvVoucherContent.CurrentRow.Cells(StringTable.StringTable.GetString(408702)).Value
            dgvVoucherContent.CurrentRow.Cells(StringTable.StringTable.GetString(408730)).Value = dgvVoucherContent.CurrentRow.Cells(StringTable.StringTable.GetString(408758)).Value
            dgvVoucherContent.CurrentRow.Cells(StringTable.StringTable.GetString(408788)).Value = xOb1

        Catch ex As Exception
            ' After logging, execution falls out of the Try and still reaches ValidateVoucher.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description _
                , Me.Name & StringTable.StringTable.GetString(408818), MessageBoxIcon.Exclamation, False)
        End Try

        ' Runs after a completed exchange or a caught error. It does not run after the early Exit
        ' Sub checks, because Exit Sub leaves the whole method.
        ValidateVoucher()
    End Sub

    ''' <summary>
    ''' Click handler for btnAutoBalance: runs BalanceVoucher, then the same total recalculation and
    ''' validation as the btnChangeDC handler.
    ''' </summary>
    Private Sub OnVoucherListChanged(sender As Object, e As EventArgs) Handles btnAutoBalance.Click
        Call BalanceVoucher()
        ReCalcTotalRowNumber()
        ValidateVoucher()
    End Sub
End Class
