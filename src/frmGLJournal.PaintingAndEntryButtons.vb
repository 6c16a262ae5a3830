' Paints and formats the journal form's two grids, fills name labels from typed IDs, and opens the
' voucher editor from three buttons. The CellPainting handlers call the shared header painter
' first, then add month icons to voucher list row headers and vertical guide lines to the content
' grid's account cells. The CellFormatting handlers colour list rows by which fields are empty and
' rewrite content values for display only, so the bound data stays unchanged. Each button checks
' one permission, sets mOperation, and only then shows frmGLJournal_edit modally. Option Compare
' Text makes every = string test in this file case-insensitive.
Option Compare Text

Partial Public Class frmGLJournal
    Inherits System.Windows.Forms.Form

#Region "Variables"
    ' Editor modes handed to frmGLJournal_edit through mOperation, as its Load (.2.vb) tells them
    ' apart: "New" starts an empty voucher, "CopyAdd" keeps this voucher's number and date (edit),
    ' "PasteAdd" copies its lines under a new number (duplicate).
    Friend Const sInsert As String = "New"
    Friend Const sUpdate As String = "CopyAdd"
    Friend Const sDuplicate As String = "PasteAdd"
#End Region

#Region "Custom column header"

    ''' <summary>
    ''' Row header cells (ColumnIndex below zero, RowIndex zero or more) get an icon for the month
    ''' of that row's VoucherDate. The icon is drawn at a fixed x of 3 and 6 pixels below the cell
    ''' top.
    ''' </summary>
    Private Sub PaintMonthIcon(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherList.CellPainting
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
        ' The empty Catch covers two cases: a VoucherDate that CDate cannot convert, such as
        ' DBNull, and a row that has gone away. Either way the header is left without an icon.
        Try
            If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
                Select Case Month(CDate(dgvVoucherList.Rows(e.RowIndex).Cells("VoucherDate").Value))
                    Case 1
                        e.Graphics.DrawImage(JanuaryIcon, New Point(3, e.CellBounds.Top + 6))
                    Case 2
                        e.Graphics.DrawImage(FebruaryIcon, New Point(3, e.CellBounds.Top + 6))
                    Case 3
                        e.Graphics.DrawImage(MarchIcon, New Point(3, e.CellBounds.Top + 6))
                    Case 4
                        e.Graphics.DrawImage(AprilIcon, New Point(3, e.CellBounds.Top + 6))
                    Case 5
                        e.Graphics.DrawImage(MayIcon, New Point(3, e.CellBounds.Top + 6))
                    Case 6
                        e.Graphics.DrawImage(JuneIcon, New Point(3, e.CellBounds.Top + 6))
                    Case 7
                        e.Graphics.DrawImage(JulyIcon, New Point(3, e.CellBounds.Top + 6))
                    Case 8
                        e.Graphics.DrawImage(AugustIcon, New Point(3, e.CellBounds.Top + 6))
                    Case 9
                        e.Graphics.DrawImage(SeptemberIcon, New Point(3, e.CellBounds.Top + 6))
                    Case 10
                        e.Graphics.DrawImage(OctoberIcon, New Point(3, e.CellBounds.Top + 6))
                    Case 11
                        e.Graphics.DrawImage(NovemberIcon, New Point(3, e.CellBounds.Top + 6))
                    Case 12
                        e.Graphics.DrawImage(DecemberIcon, New Point(3, e.CellBounds.Top + 6))
                End Select
            End If
        Catch
        End Try
    End Sub
#End Region

#Region "Custom Control"
    ''' <summary>
    ''' Draws guide lines only on data rows of the AccountID and AccountDesc columns, and only while
    ''' VoucherDb.LogEnabled is True. Every other cell gets just the shared header painting.
    ''' </summary>
    Private Sub PaintContentBorders(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
        If AppData.VoucherDb.LogEnabled = True Then
            If (e.RowIndex >= 0) AndAlso ((e.ColumnIndex = dgvVoucherContent.Columns("AccountID").Index) Or _
                 (e.ColumnIndex = dgvVoucherContent.Columns("AccountDesc").Index)) Then
                ' The first pass paints only the background parts that are requested in
                ' e.PaintParts. The lines then sit above the background but below the text and
                ' border, which the second pass paints.
                Dim paintParts As DataGridViewPaintParts = e.PaintParts And _
                    (DataGridViewPaintParts.Background Or DataGridViewPaintParts.SelectionBackground)


                e.Paint(e.ClipBounds, paintParts)
                ' Each line runs from the cell top down by RetryIntervalSeconds minus 2 pixels. It
                ' is placed by its distance from the cell's right edge, so the lines keep their
                ' place when the column is resized.
                e.Graphics.DrawLine(System.Drawing.Pens.DarkGray, e.CellBounds.Left + e.CellBounds.Width - 16, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 16, e.CellBounds.Top + AppData.VoucherDb.RetryIntervalSeconds - 2)


                ' Two adjacent HotPink lines, 30 and 29 pixels from the right edge, form one
                ' 2-pixel-wide mark.
                e.Graphics.DrawLine(System.Drawing.Pens.HotPink, e.CellBounds.Left + e.CellBounds.Width - 30, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 30, e.CellBounds.Top + AppData.VoucherDb.RetryIntervalSeconds - 2)
                e.Graphics.DrawLine(System.Drawing.Pens.HotPink, e.CellBounds.Left + e.CellBounds.Width - 29, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 29, e.CellBounds.Top + AppData.VoucherDb.RetryIntervalSeconds - 2)


                e.Graphics.DrawLine(System.Drawing.Pens.DarkGray, e.CellBounds.Left + e.CellBounds.Width - 42, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 42, e.CellBounds.Top + AppData.VoucherDb.RetryIntervalSeconds - 2)
                e.Graphics.DrawLine(System.Drawing.Pens.DarkGray, e.CellBounds.Left + e.CellBounds.Width - 52, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 52, e.CellBounds.Top + AppData.VoucherDb.RetryIntervalSeconds - 2)
                e.Graphics.DrawLine(System.Drawing.Pens.Teal, e.CellBounds.Left + e.CellBounds.Width - 62, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 62, e.CellBounds.Top + AppData.VoucherDb.RetryIntervalSeconds - 2)

                ' The lines further left are drawn only when the cell is wide enough for them. For
                ' a 100-pixel cell, 100 - 12 = 88 is greater than 72 and 82, so those two lines
                ' are drawn. The lines at 92 and beyond are skipped.
                If e.CellBounds.Width - 12 > 72 Then e.Graphics.DrawLine(System.Drawing.Pens.DarkGray, e.CellBounds.Left + e.CellBounds.Width - 72, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 72, e.CellBounds.Top + AppData.VoucherDb.RetryIntervalSeconds - 2)
                If e.CellBounds.Width - 12 > 82 Then e.Graphics.DrawLine(System.Drawing.Pens.DarkGray, e.CellBounds.Left + e.CellBounds.Width - 82, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 82, e.CellBounds.Top + AppData.VoucherDb.RetryIntervalSeconds - 2)
                If e.CellBounds.Width - 12 > 92 Then e.Graphics.DrawLine(System.Drawing.Pens.Teal, e.CellBounds.Left + e.CellBounds.Width - 92, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 92, e.CellBounds.Top + AppData.VoucherDb.RetryIntervalSeconds - 2)
                If e.CellBounds.Width - 12 > 102 Then e.Graphics.DrawLine(System.Drawing.Pens.DarkGray, e.CellBounds.Left + e.CellBounds.Width - 102, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 102, e.CellBounds.Top + AppData.VoucherDb.RetryIntervalSeconds - 2)
                If e.CellBounds.Width - 12 > 112 Then e.Graphics.DrawLine(System.Drawing.Pens.DarkGray, e.CellBounds.Left + e.CellBounds.Width - 112, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 112, e.CellBounds.Top + AppData.VoucherDb.RetryIntervalSeconds - 2)
                If e.CellBounds.Width - 12 > 122 Then e.Graphics.DrawLine(System.Drawing.Pens.Teal, e.CellBounds.Left + e.CellBounds.Width - 122, e.CellBounds.Top, e.CellBounds.Left + e.CellBounds.Width - 122, e.CellBounds.Top + AppData.VoucherDb.RetryIntervalSeconds - 2)

                ' This pass paints every requested part except the backgrounds already painted,
                ' such as content and border. Setting Handled stops the grid's default painting,
                ' which would otherwise cover the lines.
                paintParts = e.PaintParts And Not paintParts
                e.Paint(e.ClipBounds, paintParts)
                e.Handled = True
            End If
        End If
    End Sub
#End Region

#Region "Custom listbox"
    ''' <summary>
    ''' Red marks a row with an empty GLBatchEntryID_init. Green marks a row that has
    ''' GLBatchEntryID_init but an empty AuthEmp. Any other row's colour is left untouched.
    ''' </summary>
    Private Sub FormatVoucherListColor(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherList.CellFormatting
        ' The empty Catch also absorbs header-row formatting calls, where RowIndex is -1 and
        ' Rows(-1) throws.
        Try
            If DataConversion.ImeHelper.ToStringOrEmpty(dgvVoucherList.Rows(e.RowIndex).Cells("GLBatchEntryID_init").Value) = "" Then
                ' This sets the style of the cell itself rather than e.CellStyle, so the colour is
                ' kept on that cell.
                dgvVoucherList.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Red
            ElseIf DataConversion.ImeHelper.ToStringOrEmpty(dgvVoucherList.Rows(e.RowIndex).Cells("AuthEmp").Value) = "" Then
                dgvVoucherList.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Green
            End If
        Catch
        End Try
    End Sub
#End Region

#Region "dgvVoucherContent CellFormatting"
    ''' <summary>
    ''' Changes only what the content grid shows; the bound values stay as they are.
    ''' </summary>
    Private Sub FormatVoucherContent(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            If dgvVoucherContent.Columns(e.ColumnIndex).Name = "LineDesc" Then
                ' Shows the stored value, then a tab, then the name GetLookupName returns for it.
                e.Value = e.Value & Chr(9) & Tracking.DatabaseHelper.GetLookupName(e.Value)
            ElseIf dgvVoucherContent.Columns(e.ColumnIndex).Name = "TransDR" Then
                ' A zero debit or credit shows as blank, so each line shows only the side that has
                ' an amount. If the value cannot be compared with 0, the Catch leaves it as it is.
                If e.Value = 0 Then e.Value = ""
            ElseIf dgvVoucherContent.Columns(e.ColumnIndex).Name = "TransCR" Then
                If e.Value = 0 Then e.Value = ""
            ElseIf dgvVoucherContent.Columns(e.ColumnIndex).Name = "AccountDesc" And e.RowIndex <> dgvVoucherContent.NewRowIndex Then
                If Tracking.DatabaseHelper.HasAnyFlag(dgvVoucherContent.Rows(e.RowIndex).Cells("AccountID").Value) Then
                    e.Value = My.Resources.Text24
                End If
                ' All existing AccountDesc cells get the header background, whether or not their
                ' text was replaced.
                e.CellStyle.BackColor = Helpers.WorkspaceHelpers.HeaderBackColor
            End If
        Catch
        End Try
    End Sub
#End Region

#Region "Control Events"
    ''' <summary>
    ''' The first three characters choose the lookup, in any case. For example, "sup001" gives "SUP"
    ''' and uses CodeTableLoaderAlt, while an unknown prefix blanks the label.
    ''' </summary>
    Private Sub CompanyIdChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strCompanyID.TextChanged
        If strCompanyID.TextLength = 0 Then
            strCompanyID_desc.Text = ""
            Exit Sub
        End If
        If Strings.Left(strCompanyID.Text, 3).ToUpper = "CUS" Then
            strCompanyID_desc.Text = CodeTableLoader.CodeTableLoader.GetNameByCode(Me.strCompanyID.Text)
        ElseIf Strings.Left(strCompanyID.Text, 3).ToUpper = "SUP" Then
            strCompanyID_desc.Text = CodeTableLoaderAlt.CodeTableLoaderAlt.GetNameByCode(Me.strCompanyID.Text)
        Else
            strCompanyID_desc.Text = ""
        End If
    End Sub
    Private Sub EmployeeIdChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strEmployeeID.TextChanged
        ' An empty ID clears the label at once, with no lookup.
        If strEmployeeID.TextLength = 0 Then
            strEmployeeID_desc.Text = ""
            Exit Sub
        End If
        ' Only IDs that begin with EMP, in any case, get a name from GetPageText.
        If Strings.Left(strEmployeeID.Text, 3).ToUpper = "EMP" Then
            strEmployeeID_desc.Text = App.Pages.PageData.GetPageText(Me.strEmployeeID.Text)
        Else
            strEmployeeID_desc.Text = ""
        End If
    End Sub
    Private Sub NewEntryClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditVoucher.Click
        ' Before opening, the ModuloGL0101 permission must appear in RecordLookup; if it does not,
        ' a warning is shown and nothing opens.
        If Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0101) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' This mode works on an existing voucher, so it returns silently when the list is empty.
        If dgvVoucherList.RowCount = 0 Then Exit Sub
        Dim frm As New frmGLJournal_edit
        ' mOperation is set before ShowDialog so the mode is in place when the editor opens.
        mOperation = sUpdate
        frm.ShowDialog()
        ' ShowDialog does not dispose the form when it closes, so it is disposed here.
        frm.Dispose()
    End Sub
    Private Sub EditEntryClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewVoucher.Click
        If Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0101) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim frm As New frmGLJournal_edit
        ' The same permission check as the other buttons, but no rows are needed, since this mode
        ' starts an empty voucher.
        mOperation = sInsert
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    Private Sub ViewEntryClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicate.Click
        If Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0101) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim frm As New frmGLJournal_edit
        ' The list is not checked for rows before this mode is set.
        mOperation = sDuplicate
        frm.ShowDialog()
        frm.Dispose()
    End Sub

#End Region

End Class
