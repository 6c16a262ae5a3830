' Clicking the export-error button opens a product web page through the system's default URL
' handler.
Partial Public Class frmAccountBook_multiColumnAccount
    Inherits System.Windows.Forms.Form

    Private Sub OpenHelpLink(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportError.Click
        ' Launch failures are caught and ignored, so the form shows nothing.
        Try
            Process.Start("http://www.product-site.example/products-versions/plus-edition.html")
        Catch ex As Exception
        End Try
    End Sub

End Class
