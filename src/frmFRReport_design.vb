' Print-format designer opened by frmFRReport_preview's Design button with the report name. The
' report designer itself is not rebuilt: the form shows the layout file that the preview wrote from
' FormatPrintReports.ReportData (FormatPrint\<name>.frd) as text, and Save writes it back for the
' preview to store.
Public Class frmFRReport_design
    Inherits System.Windows.Forms.Form

    Private ReadOnly m_strFileName As String
    Friend WithEvents txtDefinition As New System.Windows.Forms.TextBox
    Friend WithEvents btnSave As New System.Windows.Forms.Button
    Private WithEvents btnClose As New System.Windows.Forms.Button

    Public Sub New()
        Me.New("")
    End Sub

    Public Sub New(ByVal reportName As String)
        Me.New(reportName, Application.StartupPath & "\FormatPrint\" & reportName & ".frd")
    End Sub

    ' frmFRVoucher_design is the same editor over the voucher layout file.
    Protected Sub New(ByVal reportName As String, ByVal fileName As String)
        m_strFileName = fileName
        Me.Text = reportName
        Me.Size = New System.Drawing.Size(800, 600)
        Me.StartPosition = FormStartPosition.CenterParent

        txtDefinition.Multiline = True
        txtDefinition.ScrollBars = ScrollBars.Both
        txtDefinition.WordWrap = False
        txtDefinition.Font = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 9.0!)
        txtDefinition.Dock = DockStyle.Fill

        Dim pnlButtons As New FlowLayoutPanel
        pnlButtons.Dock = DockStyle.Bottom
        pnlButtons.FlowDirection = FlowDirection.RightToLeft
        pnlButtons.AutoSize = True
        btnClose.Text = "Close"
        btnSave.Text = "Save"
        pnlButtons.Controls.Add(btnClose)
        pnlButtons.Controls.Add(btnSave)

        Me.Controls.Add(txtDefinition)
        Me.Controls.Add(pnlButtons)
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
