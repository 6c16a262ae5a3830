' Print handling for the general ledger form. The print button only opens its drop-down, and the
' two menu items open a preview as an MDI child of frmMDI. Each item loads its own report
' template, with a caption built from the period and currency fields and data from
' AppData2.DatabaseService.GetLoadedValue(). The export-error button opens the address in
' strLogLocation through the system's default handler.
Partial Public Class frmAccountBook_generalLedger
    Inherits System.Windows.Forms.Form

    ' The same export-error menu item in frmAccountBook_multiColumnAccount opens this page.
    Private Const strLogLocation As String = "http://www.product-site.example/products-versions/plus-edition.html"

    Private Sub btnExportError_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportError.Click
        Try
            System.Diagnostics.Process.Start(strLogLocation)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub OnPrintDropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Clicking the button itself prints nothing; the choice is made from the drop-down items.
        btnPrint.ShowDropDown()
    End Sub

    Private Sub OnPreviewClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_nopagebreak.Click
        Try
            ' With an empty grid, no preview window is created.
            If dgvDataList.RowCount = 0 Then Exit Sub
            Dim f = New frmFRReport_preview
            f.MdiParent = My.Forms.frmMDI
            f.Show()
            ' For example, with labelPeriod "Period", txtPeriod "Q1", labelCurrency "Currency" and
            ' txtCurrency "USD", the caption is "Period :Q1,Currency:USD".
            f.ShowReport("rptGeneralLedger.frx", labelPeriod.Text & " :" & txtPeriod.Text & "," & labelCurrency.Text & ":" & txtCurrency.Text, AppData2.DatabaseService.GetLoadedValue(), "")

        Catch ex As Exception
            ' Err.Number 53 is Visual Basic's file-not-found code, which here means the .frx
            ' template is absent.
            If Err.Number = 53 Then
                MessageBox.Show("Không có tập tin mẫu báo cáo để hiển thị!", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Any other error is written to the audit log, tagged with the form name.
                Logging.AuditLog.WriteAuditEntry(Err.Number, "Xảy ra lỗi không mong muốn: " & Err.Description, Me.Name & " - blnPrintData", MessageBoxIcon.Error, False)
            End If
        End Try
    End Sub

    Private Sub OnPreviewMenuClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_pagebreak.Click
        Try
            If dgvDataList.RowCount = 0 Then Exit Sub
            Dim f = New frmFRReport_preview
            f.MdiParent = My.Forms.frmMDI
            f.Show()
            ' Same flow as OnPreviewClick; only the template differs.
            f.ShowReport("rptGeneralLedger_PageBreak.frx", labelPeriod.Text & " :" & txtPeriod.Text & "," & labelCurrency.Text & ":" & txtCurrency.Text, AppData2.DatabaseService.GetLoadedValue(), "")

        Catch ex As Exception
            If Err.Number = 53 Then
                MessageBox.Show("Không có tập tin mẫu báo cáo để hiển thị!", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Logging.AuditLog.WriteAuditEntry(Err.Number, "Xảy ra lỗi không mong muốn: " & Err.Description, Me.Name & " - blnPrintData", MessageBoxIcon.Error, False)
            End If
        End Try
    End Sub

End Class
