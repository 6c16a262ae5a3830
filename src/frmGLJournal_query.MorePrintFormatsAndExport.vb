' Opens voucher previews and exports for the journal query form, based on the rows ticked in the
' main grid. Each print button passes a report name to ExportFromFastReport. That method commits
' pending grid edits, counts the ticked rows, joins their XSTATUSCODE values and hands both to a
' new frmFRVoucher_preview child of frmMDI. Other handlers open a single voucher from the current
' or double-clicked row, export the grid on the visible tab, or commit grid edits and call
' ExportJournalToExcel with a format index from 0 to 5. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text

Imports System.Management
Imports AppConfig
Imports AppData
Imports Helpers
Imports Logging

Partial Public Class frmGLJournal_query
    Inherits System.Windows.Forms.Form

#Region "Print voucher"
    ''' <summary>
    ''' Each of these print handlers clears VoucherDb.PendingRemark, shows btnLastPrintFormat with
    ''' that remark as its text, then asks ExportFromFastReport for one named report; the handlers
    ''' differ only in the report name.
    ''' </summary>
    Private Sub btnPrint_more_10_Click(ByVal e As System.Object, ByVal m As System.EventArgs) Handles btnPrint_more_10.Click
        VoucherDb.PendingRemark = ""

        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = VoucherDb.PendingRemark
        Call ExportFromFastReport("gl_analyze_bytk1_vcct")
    End Sub

    Private Sub btnPrint_more_11_Click(ByVal e As System.Object, ByVal m As System.EventArgs) Handles btnPrint_more_11.Click
        VoucherDb.PendingRemark = ""

        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = VoucherDb.PendingRemark
        Call ExportFromFastReport("gl_analyze_byacct1")
    End Sub

    Private Sub btnPrint_more_12_Click(ByVal e As System.Object, ByVal m As System.EventArgs) Handles btnPrint_more_12.Click
        VoucherDb.PendingRemark = ""

        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = VoucherDb.PendingRemark
        Call ExportFromFastReport("gl_Tradeacct1")
    End Sub

    Private Sub btnPrint_more_13_Click(ByVal e As System.Object, ByVal m As System.EventArgs) Handles btnPrint_more_13.Click
        VoucherDb.PendingRemark = ""

        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = VoucherDb.PendingRemark
        Call ExportFromFastReport("gl_chide_bytk_vcct")
    End Sub

    Private Sub btnPrint_more_14_Click(ByVal e As System.Object, ByVal m As System.EventArgs) Handles btnPrint_more_14.Click
        VoucherDb.PendingRemark = ""

        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = VoucherDb.PendingRemark
        Call ExportFromFastReport("gl_chide_byacct_fund")
    End Sub

    Private Sub btnPrint_more_15_Click(ByVal e As System.Object, ByVal m As System.EventArgs) Handles btnPrint_more_15.Click
        VoucherDb.PendingRemark = ""

        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = VoucherDb.PendingRemark
        Call ExportFromFastReport("gl_analyze_bysakd")
    End Sub

    ''' <summary>
    ''' Unlike the handlers above, this one leaves PendingRemark and btnLastPrintFormat as they are
    ''' and goes straight to the report.
    ''' </summary>
    Private Sub btnPrint_more_99_Click(ByVal e As Object, ByVal m As EventArgs) Handles btnPrint_more_99.Click
        Call ExportFromFastReport("template_bctk")
    End Sub

    ''' <summary>
    ''' FileName is the report name passed on to frmFRVoucher_preview.ShowVoucher and is not checked
    ''' here. When no row is ticked, no preview opens: the waiting indicator is hidden, a warning is
    ''' shown and the method returns.
    ''' </summary>
    Private Sub ExportFromFastReport(ByVal FileName As String)
        Try
            Try
                ' Commits a checkbox edit still in progress so the row ticked last counts as
                ' SelectStatus = True; errors are ignored so the print still runs.
                dgvDataList_main.EndEdit()
                ' Validate runs after EndEdit so the form's validation also sees the committed
                ' cell value before the rows are read.
                Me.Validate()
            Catch
            End Try
            WorkspaceHelpers.ShowWaiting("")
            pbProgress.Visible = True
            pbProgress.Value = 0
            'Get count of transcode
            Dim countRow As Integer = 0
            Dim count As Integer = 0
            Dim percent As Integer = 0
            ' A first pass counts the ticked rows so the second pass has a denominator for the
            ' progress bar. A cell whose value is Nothing does not compare as True and is skipped.
            For Each row As DataGridViewRow In dgvDataList_main.Rows
                If row.Cells("SelectStatus").Value = True Then
                    countRow += 1
                End If
            Next
            If countRow = 0 Then
                WorkspaceHelpers.HideWaiting()
                MessageBox.Show(AuditLog.FormatRecordText(485, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                pbProgress.Visible = False
                Exit Sub
            End If

            'Build the Transcode string
            Dim st_tranCode As String = ""

            For Each row As DataGridViewRow In dgvDataList_main.Rows
                If row.Cells("SelectStatus").Value = True Then
                    ' Codes are appended back to back in grid order, with no separator between
                    ' them.
                    st_tranCode = st_tranCode & row.Cells("XSTATUSCODE").Value & ""
                    count += 1
                    ' The / operator divides as floating point, and the result is rounded into the
                    ' Integer: with 3 ticked rows the bar reads 33, then 67, then 100. IIf caps
                    ' the value at 100.
                    percent = (count * 100) / countRow
                    pbProgress.Value = IIf(percent <= 100, percent, 100)
                End If
            Next
            pbProgress.Visible = False

            ' The preview is shown as an MDI child before ShowVoucher loads the report into it.
            Dim newChildForm As New frmFRVoucher_preview
            newChildForm.MdiParent = My.Forms.frmMDI
            newChildForm.Show()

            newChildForm.ShowVoucher(FileName, st_tranCode)
            WorkspaceHelpers.HideWaiting()
        Catch ex As Exception
            ' Any exception from the steps above lands here; one error number gets a message box,
            ' and every other one goes to the audit log without closing the form.
            If Err.Number = 53 Then
                MessageBox.Show("", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                AuditLog.WriteAuditEntry(Err.Number, "" & Err.Description, Me.Name & "", MessageBoxIcon.Error, False)
            End If
        End Try
        ' Runs after both the normal path and the Catch, so the waiting indicator is hidden even
        ' when an error was handled.
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub btnShowVoucher_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnShowVoucher.Click
        Try
            ' With no current row, CurrentRow is Nothing, so nothing opens.
            If dgvDataList_main.CurrentRow Is Nothing Then Exit Sub
            ' The code is read from the row at CurrentRow.Index and passed to
            ' VoucherDb.OpenVoucher; errors from the lookup or the open are shown in a message
            ' box.
            Dim st_tranCode As String = dgvDataList_main.Rows(dgvDataList_main.CurrentRow.Index).Cells("XSTATUSCODE").Value
            VoucherDb.OpenVoucher(st_tranCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvDataList_main_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList_main.CellDoubleClick
        Try
            ' Double-clicking a column header gives RowIndex -1, so Rows(-1) throws and the empty
            ' Catch ignores it, as it does any error from opening the voucher.
            Dim st_tranCode As String = dgvDataList_main.Rows(e.RowIndex).Cells("XSTATUSCODE").Value
            VoucherDb.OpenVoucher(st_tranCode)
        Catch

        End Try
    End Sub

    Private Sub btnExportExcel_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportExcel.ButtonClick
        ' Clicking the main part of the split button only opens its drop-down, so an export starts
        ' only from a menu item.
        btnExportExcel.ShowDropDown()
    End Sub

    Private Sub btnExportDirectly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportDirectly.Click
        ' Index 0 exports the main grid and 1 the detail grid, both titled with the form's text;
        ' any other tab exports nothing.
        Select Case tabControlData.SelectedIndex
            Case 0 'Main list
                WorkspaceHelpers.ExportGridToExcel(dgvDataList_main, Me.Text, 1)
            Case 1 'Detail list
                WorkspaceHelpers.ExportGridToExcel(dgvDataList_detail, Me.Text, 1)
        End Select
    End Sub

    'Export to PrintFormat
    Private Sub btnExportPrintFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportPrintFormat.Click
        ' As in ExportFromFastReport, EndEdit and Validate commit a pending checkbox edit before
        ' the export, and their errors are ignored.
        Try
            dgvDataList_main.EndEdit()
            Me.Validate()
        Catch
        End Try

        ExportJournalToExcel(0, "")
    End Sub
    Private Sub btnExportPrintFormat1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportPrintFormat1.Click
        Try
            dgvDataList_main.EndEdit()
            Me.Validate()
        Catch
        End Try

        ExportJournalToExcel(1, "")
    End Sub
    Private Sub btnExportPrintFormat2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportPrintFormat2.Click
        Try
            dgvDataList_main.EndEdit()
            Me.Validate()
        Catch
        End Try

        ExportJournalToExcel(2, "")
    End Sub
    Private Sub btnExportPrintFormat3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportPrintFormat3.Click
        Try
            dgvDataList_main.EndEdit()
            Me.Validate()
        Catch
        End Try

        ExportJournalToExcel(3, "")
    End Sub
    Private Sub btnExportPrintFormat4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportPrintFormat4.Click
        Try
            dgvDataList_main.EndEdit()
            Me.Validate()
        Catch
        End Try

        ExportJournalToExcel(4, "")
    End Sub
    Private Sub btnExportPrintFormat5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportPrintFormat5.Click
        Try
            dgvDataList_main.EndEdit()
            Me.Validate()
        Catch
        End Try

        ExportJournalToExcel(5, "")
    End Sub

    ''' <summary>
    ''' The X1 items repeat the plain print-format handlers: X1_0 to X1_5 call ExportJournalToExcel
    ''' with the same indexes 0 to 5 and the same empty second argument.
    ''' </summary>
    Private Sub btnExportPrintFormat_X1_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportPrintFormat_X1_0.Click
        Try
            dgvDataList_main.EndEdit()
            Me.Validate()
        Catch
        End Try

        ExportJournalToExcel(0, "")
    End Sub
    Private Sub btnExportPrintFormat_X1_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportPrintFormat_X1_1.Click
        Try
            dgvDataList_main.EndEdit()
            Me.Validate()
        Catch
        End Try

        ExportJournalToExcel(1, "")
    End Sub
    Private Sub btnExportPrintFormat_X1_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportPrintFormat_X1_2.Click
        Try
            dgvDataList_main.EndEdit()
            Me.Validate()
        Catch
        End Try

        ExportJournalToExcel(2, "")
    End Sub
    Private Sub btnExportPrintFormat_X1_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportPrintFormat_X1_3.Click
        Try
            dgvDataList_main.EndEdit()
            Me.Validate()
        Catch
        End Try

        ExportJournalToExcel(3, "")
    End Sub
    Private Sub btnExportPrintFormat_X1_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportPrintFormat_X1_4.Click
        Try
            dgvDataList_main.EndEdit()
            Me.Validate()
        Catch
        End Try

        ExportJournalToExcel(4, "")
    End Sub
    Private Sub btnExportPrintFormat_X1_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportPrintFormat_X1_5.Click
        Try
            dgvDataList_main.EndEdit()
            Me.Validate()
        Catch
        End Try

        ExportJournalToExcel(5, "")
    End Sub
#End Region
End Class
