' Lets the user preview the subsidiary ledger in one of two report layouts, one without page
' breaks and one with. Both preview handlers open the report preview as a child of the main MDI
' window, caption it with the period and currency shown on the form, and pass it the value from
' AppData2.DatabaseService.GetLoadedValue().
Partial Public Class frmAccountBook_subsidiaryLedger
    Inherits System.Windows.Forms.Form

    Private Sub OnPrintButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Clicking the button only opens its drop-down, whose two items run the preview handlers
        ' below.
        Me.btnPrint.ShowDropDown()
    End Sub

    Private Sub PreviewLedgerReport(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint_nopagebreak.Click
        Try
            ' An empty grid means nothing to print, so no preview window is opened.
            If Me.dgvDataList.RowCount = 0 Then
                Exit Sub
            End If
            Dim preview As New frmFRReport_preview
            preview.MdiParent = My.Forms.frmMDI
            preview.Show()

            ' The caption joins labels and values, e.g. "Period", "Q1", "Currency", "EUR" gives
            ' "Period : Q1 Currency : EUR".
            preview.ShowReport("rptBook_AccountBook_subsidiaryLedger", labelPeriod.Text & " : " & txtPeriod.Text & " " & labelCurrency.Text & " : " & txtCurrency.Text, AppData2.DatabaseService.GetLoadedValue(), "")

        Catch ex As Exception
            ' Error 53 is reported to the user as a missing report.
            If Err.Number = 53 Then
                MessageBox.Show("No report found !" & Chr(13) & "Please, check the Tools menu.", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Any other error is passed to the audit log, tagged with this form and handler
                ' name.
                Logging.AuditLog.WriteAuditEntry(Err.Number, vbCr & "Error: " & Err.Description, Me.Name & ".PreviewLedgerReport", MessageBoxIcon.Error, False)
            End If
        End Try
    End Sub

    Private Sub PreviewLedgerSummary(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint_pagebreak.Click
        Try
            If Me.dgvDataList.RowCount = 0 Then
                Exit Sub
            End If
            Dim preview As New frmFRReport_preview
            preview.MdiParent = My.Forms.frmMDI
            preview.Show()

            ' Identical to the no-break preview except for the "_PageBreak" report name.
            preview.ShowReport("rptBook_AccountBook_subsidiaryLedger_PageBreak", labelPeriod.Text & " : " & txtPeriod.Text & " " & labelCurrency.Text & " : " & txtCurrency.Text, AppData2.DatabaseService.GetLoadedValue(), "")

        Catch ex As Exception
            If Err.Number = 53 Then
                MessageBox.Show("No report found !" & Chr(13) & "Please, check the Tools menu.", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Logging.AuditLog.WriteAuditEntry(Err.Number, vbCr & "Error: " & Err.Description, Me.Name & ".PreviewLedgerSummary", MessageBoxIcon.Error, False)
            End If
        End Try
    End Sub
End Class
