' Print-format designer opened by frmFRVoucher_preview's Design button with the voucher report
' name: the form shows the layout file that the preview wrote from
' tblVouchers_Reports.strDefinition (Reports\Easy\<name>.frf) as text, and Save writes it back for
' the preview to store.
Public Class frmFRVoucher_design
    Inherits frmFRReport_design

    Public Sub New(ByVal reportName As String)
        MyBase.New(reportName, Application.StartupPath & "\Reports\Easy\" & reportName & ".frf")
    End Sub
End Class
