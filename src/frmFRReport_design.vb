' Print-format designer opened by frmFRReport_preview's Design button with the report name: the
' form shows the layout file that the preview wrote from FormatPrintReports.ReportData
' (FormatPrint\<name>.frd) as text, and Save writes it back for the preview to store.
Public Class frmFRReport_design

    Private ReadOnly m_strFileName As String

    Public Sub New(ByVal reportName As String)
        Me.New(reportName, Application.StartupPath & "\FormatPrint\" & reportName & ".frd")
    End Sub

    ' frmFRVoucher_design is the same editor over the voucher layout file.
    Protected Sub New(ByVal reportName As String, ByVal fileName As String)
        InitializeComponent()
        m_strFileName = fileName
        Me.Text = reportName
    End Sub

    Private Sub frmFRReport_design_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If System.IO.File.Exists(m_strFileName) Then
            txtDefinition.Text = System.IO.File.ReadAllText(m_strFileName)
        End If
    End Sub

    ' The preview reads the file back after this form closes and stores it as the report's layout.
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        System.IO.File.WriteAllText(m_strFileName, txtDefinition.Text)
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
