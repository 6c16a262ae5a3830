' Option Compare Text makes the = comparisons in this file ignore case. Switching tabs turns the
' print, voucher and export buttons on or off together. Scrolling either grid, or finishing a
' resize, repaints the whole form. Data errors in the detail grid are cancelled rather than shown.
' The export-format button opens the settings dialog modally. A helper checks whether the text
' before a separator equals the text after it.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Text
Partial Public Class frmGLJournal_query
    Inherits System.Windows.Forms.Form

    Private Function IsPrefixSuffixMatch(ByVal pModelName As String) As Boolean
        Try
            ' InStr gives the 1-based position of the separator, or 0 when it is absent.
            Dim i As Long = InStr(1, pModelName, StringTable.StringTable.GetString(224662))
            ' Left takes the i−1 characters before the separator and Right the last Len−i
            ' characters. For a five-character name with a one-character separator at position 3,
            ' both parts are 2 characters long. Under Option Compare Text, "AB" and "ab" count as
            ' equal.
            If Strings.Left(pModelName, i - 1) = Strings.Right(pModelName, Len(pModelName) - i) Then
                Return True
            Else
                Return False
            End If
        Catch
            ' A missing separator gives i = 0, and Left(…, −1) throws. The method therefore
            ' reports a match for such names instead of failing.
            Return True
        End Try
    End Function

    Private Sub OnTabSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabControlData.SelectedIndexChanged
        ' Only tabs 0 and 1 are handled. Any other index leaves the buttons as they were.
        Select Case tabControlData.SelectedIndex
            Case 0
                btnPrint.Enabled = True
                btnShowVoucher.Enabled = True
                btnExportPrintFormat.Enabled = True
                btnExportPrintFormat1.Enabled = True
                btnExportPrintFormat2.Enabled = True
                btnExportPrintFormat3.Enabled = True
                btnExportPrintFormat4.Enabled = True
                btnExportPrintFormat5.Enabled = True
                btnExportPrintFormat_X1_0.Enabled = True
                btnExportPrintFormat_X1_1.Enabled = True
                btnExportPrintFormat_X1_2.Enabled = True
                btnExportPrintFormat_X1_3.Enabled = True
                btnExportPrintFormat_X1_4.Enabled = True
                btnExportPrintFormat_X1_5.Enabled = True
            ' The same buttons enabled for tab 0 are disabled here, so both lists must be kept in
            ' step.
            Case 1
                btnPrint.Enabled = False
                btnShowVoucher.Enabled = False
                btnExportPrintFormat.Enabled = False
                btnExportPrintFormat1.Enabled = False
                btnExportPrintFormat2.Enabled = False
                btnExportPrintFormat3.Enabled = False
                btnExportPrintFormat4.Enabled = False
                btnExportPrintFormat5.Enabled = False
                btnExportPrintFormat_X1_0.Enabled = False
                btnExportPrintFormat_X1_1.Enabled = False
                btnExportPrintFormat_X1_2.Enabled = False
                btnExportPrintFormat_X1_3.Enabled = False
                btnExportPrintFormat_X1_4.Enabled = False
                btnExportPrintFormat_X1_5.Enabled = False
        End Select
    End Sub


    Private Sub OnScrollRefresh(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList_main.Scroll, dgvDataList_detail.Scroll
        Me.Refresh()
    End Sub
    Private Sub OnDataGridDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList_detail.DataError
        ' Handling this event stops the grid from showing its default error dialog. Cancel marks
        ' the failing operation as abandoned.
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Repaints the form once a resize ends, as the scroll handler above does after a scroll.
    ''' </summary>
    Private Sub OnRefreshRequested(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Me.Refresh()
    End Sub
    Private Sub btnSetExportFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetExportFormat.Click
        Dim frmGLJournal_query_exportFormat As New frmGLJournal_query_exportFormat
        ' ShowDialog blocks until the dialog closes. A form shown modally is not disposed on
        ' close, so it is disposed explicitly afterwards.
        frmGLJournal_query_exportFormat.ShowDialog()
        frmGLJournal_query_exportFormat.Dispose()
    End Sub
End Class
