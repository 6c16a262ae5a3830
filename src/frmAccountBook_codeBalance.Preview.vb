' Opens a print preview of the grid's data when the Print button is clicked. The preview form is
' shown as a child of the main MDI window and receives a report file, the loaded value from the
' database service, and a filter string built from the period and currency fields. Any exception
' is either shown to the user as a missing report or written to the audit log.
Imports System.Security.Permissions
Imports System.Data.SqlTypes

Partial Public Class frmAccountBook_codeBalance
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtPeriod As Controls2.InputTextBox
    Friend WithEvents labelPeriod As FieldLabel
    Friend WithEvents txtCurrency As Controls2.InputTextBox
    Friend WithEvents labelCurrency As FieldLabel

#Region "報表操作"
    Private Sub PreviewButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' An empty grid opens no preview and shows no message.
            If dgvDataList.RowCount = 0 Then Exit Sub

            Dim frmNewPreview As New frmFRReport_preview
            frmNewPreview.MdiParent = My.Forms.frmMDI
            frmNewPreview.Show()
            If (_groupByTotal = True) Then
                ' The second argument joins each label to its field text as label=value pairs
                ' separated by a comma, such as Period=P1,Currency=USD.
                frmNewPreview.ShowReport("T04/Report_accountBook_codeBalance.frx",
                                         labelPeriod.Text & "=" & txtPeriod.Text & "," & labelCurrency.Text & "=" & txtCurrency.Text,
                                         AppData2.DatabaseService.GetLoadedValue(), "")
            Else
                frmNewPreview.ShowReport("T04/Report_accountBook_codeBalance.frx",
                                         labelPeriod.Text & "=" & txtPeriod.Text & "," & labelCurrency.Text & "=" & txtCurrency.Text,
                                         AppData2.DatabaseService.GetLoadedValue(), "")
            End If

        Catch ex As Exception
            ' Error 53 is Visual Basic's file-not-found error, so it is treated as a missing
            ' report file; every other error is logged with its description.
            If Err.Number = 53 Then
                MessageBox.Show("系統中無該報表", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Logging.AuditLog.WriteAuditEntry(Err.Number, "無法呈現報表！！!" & Err.Description, Me.Name & " -> Button1_Click", MessageBoxIcon.Error, False)
            End If
        End Try

    End Sub

#End Region

End Class
