' Opens report previews of the grid data from a print drop-down: the main button only opens its
' drop-down, and two other buttons each open an MDI child preview form and load a named report.
' Both previews skip empty grids and share the same error handling.
Partial Public Class frmAccountBook_qtySubsidiaryLedger
    Inherits System.Windows.Forms.Form

    Private Sub OnPrintDropDownClick(ByVal e As System.Object, ByVal m As System.EventArgs) Handles btnPrint.Click
        btnPrint.ShowDropDown()
    End Sub

    Private Sub PreviewLedgerReport(ByVal e As System.Object, ByVal m As System.EventArgs) Handles btnPrint_nopagebreak.Click
        Try
            ' An empty grid has nothing to print, so no preview form is created.
            If dgvDataList.RowCount = 0 Then Exit Sub
            Dim fPreview As New frmFRReport_preview
            ' The preview is parented and shown before ShowReport runs, so the report loads into a
            ' visible child.
            fPreview.MdiParent = My.Forms.frmMDI
            fPreview.Show()
            ' The caption joins label and period text with a colon.
            fPreview.ShowReport("AccountBook_qtySubsidiaryLedger", labelPeriod.Text & ":" & txtPeriod.Text, AppData2.DatabaseService.GetLoadedValue(), "")
        Catch ex As Exception
            ' Error 53 shows a message box; other errors go to the audit log.
            If Err.Number = 53 Then
                MessageBox.Show("멀린도루묵", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else : Logging.AuditLog.WriteAuditEntry(Err.Number, "출력준비 및 실행중 오류발생:" & Err.Description, Me.Name & ".PreviewLedgerReport", MessageBoxIcon.Error, False)
            End If
        End Try
    End Sub

    Private Sub PreviewLedgerDetailReport(ByVal e As System.Object, ByVal m As System.EventArgs) Handles btnPrint_pagebreak.Click
        Try
            If dgvDataList.RowCount = 0 Then Exit Sub
            Dim fPreview As New frmFRReport_preview
            fPreview.MdiParent = My.Forms.frmMDI
            fPreview.Show()
            ' This differs from the other preview only in its report name and logged method name.
            fPreview.ShowReport("AccountBook_qtySubsidiaryLedger_pagebreak", labelPeriod.Text & ":" & txtPeriod.Text, AppData2.DatabaseService.GetLoadedValue(), "")
        Catch ex As Exception
            If Err.Number = 53 Then
                MessageBox.Show("멀린도루묵", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else : Logging.AuditLog.WriteAuditEntry(Err.Number, "출력준비 및 실행중 오류발생:" & Err.Description, Me.Name & ".PreviewLedgerDetailReport", MessageBoxIcon.Error, False)
            End If
        End Try
    End Sub

End Class
