' Lists every row of the Period table in a grid and opens the shared General Ledger form for the
' period in the selected row. Load restores the window, loads the button and month images, styles
' and fills the grid, applies the interface language and, as its last step, adds the form to the
' MDI form list; Closing removes it again. LoadDataGLPeriod also records the largest Period value,
' and CellPainting uses that value to scale a bar in column index 3. CellPainting also draws one
' of twelve month images in each row header.
Imports System.IO
Imports System.Data.OleDb

Public Class frmGLPeriod_browse
    ''' <summary>
    ''' Filled once in Load and picked by month number 1 to 12 in CellPainting. Because one Try
    ''' wraps all twelve loads, a file that fails leaves that image and every later one as Nothing.
    ''' </summary>
    Private Png_OnhexLg As Image
    Private Png_OnhexLcd As Image
    Private Png_OnhexMc As Image
    Private Png_OnhexLeg As Image
    Private Png_OnhexLv As Image
    Private Png_OnhexLm As Image
    Private Png_OnhexLw As Image
    Private Png_OnhexLk As Image
    Private Png_OnhexMd As Image
    Private Png_OnhexMg As Image
    Private Png_OnhexMk As Image
    Private Png_OnhexMv As Image
    ''' <summary>
    ''' Largest Period value seen by LoadDataGLPeriod, used as the denominator for bar widths. It
    ''' starts at 0 and is only ever replaced by a larger value, and no bar is drawn while it is 0.
    ''' </summary>
    Private bytP_MaxCredit As Integer = 0

    Private Sub frmGLPeriod_browse_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Mirrors the Add at the end of Load, so the MDI list holds only open, fully loaded forms.
        My.Forms.frmMDI.mFormList.Remove(Me)
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvPeriodList)
        ' Bounds are stored only in the Normal state, so a maximized or minimized size is not
        ' restored later.
        If Me.WindowState = FormWindowState.Normal Then Helpers.WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub frmGLPeriod_browse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        ' Lets the restored position paint before the slower image and data loading begins.
        Application.DoEvents()
        Try
            ' A missing button image is ignored, and that button keeps its design-time look.
            btnRefresh.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\pics\btnRefresh.gif")
            btnOpenGL.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\pics\btnOpenGL.gif")
            btnExportToExcel.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\pics\btnExportToExcel.gif")
        Catch
        End Try
        Try
            Dim pcs As FileStream
            ' Each file is read through a stream and copied into a new Bitmap, so the stream can
            ' be closed at once. An image from Image.FromStream needs its stream kept open, but
            ' the Bitmap copy does not.
            pcs = New FileStream(Application.StartupPath & "\pics\Onhex_Lg.gif", FileMode.Open, FileAccess.Read)
            Png_OnhexLg = New Bitmap(Image.FromStream(pcs))
            pcs.Close()
            pcs = New FileStream(Application.StartupPath & "\pics\Onhex_Lcd.gif", FileMode.Open, FileAccess.Read)
            Png_OnhexLcd = New Bitmap(Image.FromStream(pcs))
            pcs.Close()
            pcs = New FileStream(Application.StartupPath & "\pics\Onhex_Mc.gif", FileMode.Open, FileAccess.Read)
            Png_OnhexMc = New Bitmap(Image.FromStream(pcs))
            pcs.Close()
            pcs = New FileStream(Application.StartupPath & "\pics\Onhex_Leg.gif", FileMode.Open, FileAccess.Read)
            Png_OnhexLeg = New Bitmap(Image.FromStream(pcs))
            pcs.Close()
            pcs = New FileStream(Application.StartupPath & "\pics\Onhex_Lv.gif", FileMode.Open, FileAccess.Read)
            Png_OnhexLv = New Bitmap(Image.FromStream(pcs))
            pcs.Close()
            pcs = New FileStream(Application.StartupPath & "\pics\Onhex_Lm.gif", FileMode.Open, FileAccess.Read)
            Png_OnhexLm = New Bitmap(Image.FromStream(pcs))
            pcs.Close()
            pcs = New FileStream(Application.StartupPath & "\pics\Onhex_Lw.gif", FileMode.Open, FileAccess.Read)
            Png_OnhexLw = New Bitmap(Image.FromStream(pcs))
            pcs.Close()
            pcs = New FileStream(Application.StartupPath & "\pics\Onhex_Lk.gif", FileMode.Open, FileAccess.Read)
            Png_OnhexLk = New Bitmap(Image.FromStream(pcs))
            pcs.Close()
            pcs = New FileStream(Application.StartupPath & "\pics\Onhex_Md.gif", FileMode.Open, FileAccess.Read)
            Png_OnhexMd = New Bitmap(Image.FromStream(pcs))
            pcs.Close()
            pcs = New FileStream(Application.StartupPath & "\pics\Onhex_Mg.gif", FileMode.Open, FileAccess.Read)
            Png_OnhexMg = New Bitmap(Image.FromStream(pcs))
            pcs.Close()
            pcs = New FileStream(Application.StartupPath & "\pics\Onhex_Mk.gif", FileMode.Open, FileAccess.Read)
            Png_OnhexMk = New Bitmap(Image.FromStream(pcs))
            pcs.Close()
            pcs = New FileStream(Application.StartupPath & "\pics\Onhex_Mv.gif", FileMode.Open, FileAccess.Read)
            Png_OnhexMv = New Bitmap(Image.FromStream(pcs))
            pcs.Close()
        Catch
        End Try

        ' The grid is styled before data is bound. Language and column formatting run after
        ' binding, so they act on columns that exist.
        Helpers.WorkspaceHelpers.StyleGridDefault(dgvPeriodList)
        LoadDataGLPeriod()
        Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(327, "â€½", ""))
        ChangeInterfaceLanguage()
        Helpers.WorkspaceHelpers.HideWaiting()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub
    ''' <summary>
    ''' Builds a new DataTable from every column of Period on each call and binds it to the grid.
    ''' Any failure shows its message, and the grid keeps its previous source.
    ''' </summary>
    Private Sub LoadDataGLPeriod()
        Dim dadData As OleDbDataAdapter
        Dim datData As DataTable
        Dim strQ As String
        Dim drData As DataRow
        Try
            strQ = "SELECT * FROM Period"
            dadData = New OleDbDataAdapter(strQ, AppConfig.DatabaseModule.connstr)
            datData = New DataTable
            dadData.Fill(datData)
            For Each drData In datData.Rows
                ' For example, Period values 3, 12 and 6 leave bytP_MaxCredit at 12. Since the
                ' field is never reset, a refresh can only raise it.
                If DataConversion.ImeHelper.ToDoubleOrZero(drData("Period")) > bytP_MaxCredit Then
                    bytP_MaxCredit = CType(drData("Period"), Integer)
                End If
            Next
            dgvPeriodList.DataSource = datData
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvPeriodList)
            dgvPeriodList.RowHeadersWidth = 50
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        LoadDataGLPeriod()
    End Sub

    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        Helpers.WorkspaceHelpers.ExportGridToExcel(dgvPeriodList, Me.Text, 1)
    End Sub


    ''' <summary>
    ''' Checks permission before anything else, so an unauthorized user gets the message even when
    ''' the grid is empty.
    ''' </summary>
    Private Sub btnViewGL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenGL.Click
        Dim dgrCurrent As DataGridViewRow


        If Not Security.RecordLookup.ContainsValue("1123") Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "4", "You are not authorized to open General Ledger form."), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' With no rows there is no current row to read dates from.
        If dgvPeriodList.RowCount = 0 Then Exit Sub

        dgrCurrent = dgvPeriodList.CurrentRow
        ' When no open child with that name is activated, a new ledger form is created and stored
        ' in the shared GeneralLedgerForm field, which both open handlers reuse.
        If Not DataConversion.ImeHelper.ActivateMdiChildByName("frmAccountBook_generalLedger") Then
            Helpers.WorkspaceHelpers.ShowWaiting("Loading general ledger")
            Helpers.WorkspaceHelpers.GeneralLedgerForm = New frmAccountBook_generalLedger
            Helpers.WorkspaceHelpers.GeneralLedgerForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.GeneralLedgerForm.Show()
        End If
        ' Start and end dates go as yyyy/MM/dd strings, so the first day of March gives a string
        ' ending in /03/01. HideWaiting runs even when ShowWaiting was skipped.
        Helpers.WorkspaceHelpers.GeneralLedgerForm.CalcShowResult(CDate(dgrCurrent.Cells("StartDate").Value).ToString("yyyy/MM/dd"), CDate(dgrCurrent.Cells("EndDate").Value).ToString("yyyy/MM/dd"), "##D", 4, "", "", False)
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub
    Private Sub dgvPeriodList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPeriodList.CellDoubleClick
        Dim dgrCurrent As DataGridViewRow


        If Not Security.RecordLookup.ContainsValue("1123") Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "4", "You are not authorized to open General Ledger form."), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' A RowIndex below 0 is a double click on the column header row.
        If dgvPeriodList.RowCount = 0 OrElse e.RowIndex < 0 Then Exit Sub

        dgrCurrent = dgvPeriodList.Rows(e.RowIndex)
        If Not DataConversion.ImeHelper.ActivateMdiChildByName("frmAccountBook_generalLedger") Then
            Helpers.WorkspaceHelpers.ShowWaiting("Loading general ledger")
            Helpers.WorkspaceHelpers.GeneralLedgerForm = New frmAccountBook_generalLedger
            Helpers.WorkspaceHelpers.GeneralLedgerForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.GeneralLedgerForm.Show()
        End If
        Helpers.WorkspaceHelpers.GeneralLedgerForm.CalcShowResult(CDate(dgrCurrent.Cells("StartDate").Value).ToString("yyyy/MM/dd"), CDate(dgrCurrent.Cells("EndDate").Value).ToString("yyyy/MM/dd"), "##D", 4, "", "", False)
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub
    Private Sub dgvPeriodList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvPeriodList.CellFormatting

    End Sub

    Private Sub dgvjobList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvPeriodList.CellPainting
        ' Header painting runs first, then the month image is drawn into the row header.
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
        Try
            If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
                ' StartDate is read from the row being painted. A null or non-date value throws,
                ' and the outer Catch skips the rest of painting for that cell.
                Select Case Month(CDate(dgvPeriodList.Rows(e.RowIndex).Cells("StartDate").Value))
                    ' Every image is drawn 3 pixels from the left and 6 pixels below the cell top.
                    Case 1 : e.Graphics.DrawImage(Png_OnhexLg, New Point(3, e.CellBounds.Top + 6))
                    Case 2 : e.Graphics.DrawImage(Png_OnhexLcd, New Point(3, e.CellBounds.Top + 6))
                    Case 3 : e.Graphics.DrawImage(Png_OnhexMc, New Point(3, e.CellBounds.Top + 6))
                    Case 4 : e.Graphics.DrawImage(Png_OnhexLeg, New Point(3, e.CellBounds.Top + 6))
                    Case 5 : e.Graphics.DrawImage(Png_OnhexLv, New Point(3, e.CellBounds.Top + 6))
                    Case 6 : e.Graphics.DrawImage(Png_OnhexLm, New Point(3, e.CellBounds.Top + 6))
                    Case 7 : e.Graphics.DrawImage(Png_OnhexLw, New Point(3, e.CellBounds.Top + 6))
                    Case 8 : e.Graphics.DrawImage(Png_OnhexLk, New Point(3, e.CellBounds.Top + 6))
                    Case 9 : e.Graphics.DrawImage(Png_OnhexMd, New Point(3, e.CellBounds.Top + 6))
                    Case 10 : e.Graphics.DrawImage(Png_OnhexMg, New Point(3, e.CellBounds.Top + 6))
                    Case 11 : e.Graphics.DrawImage(Png_OnhexMk, New Point(3, e.CellBounds.Top + 6))
                    Case 12 : e.Graphics.DrawImage(Png_OnhexMv, New Point(3, e.CellBounds.Top + 6))
                End Select
            End If

            ' And does not short-circuit, so all three tests are evaluated. The bar applies only
            ' to column index 3 and only after a positive maximum is known.
            If e.RowIndex >= 0 And bytP_MaxCredit > 0 And e.ColumnIndex = 3 Then

                Dim paintParts As DataGridViewPaintParts
                ' Paints only the background parts first, so the bar sits on the background and
                ' beneath the text.
                paintParts = e.PaintParts And (DataGridViewPaintParts.Background Or DataGridViewPaintParts.SelectionBackground)
                e.Paint(e.ClipBounds, paintParts)

                ' Bar width is the cell width times Value over the maximum. A 100-pixel cell with
                ' value 6 and maximum 12 gets a 50-pixel bar, and a value equal to the maximum
                ' fills the cell.
                Dim fBarWidth As Integer = e.CellBounds.Width * (e.Value / bytP_MaxCredit)
                ' The bar is inset 8 pixels from the top and bottom of the cell.
                e.Graphics.FillRectangle(Brushes.Pink, New Rectangle(e.CellBounds.Left, e.CellBounds.Top + 8, fBarWidth, e.CellBounds.Height - 16))

                ' Paints every remaining part, such as content and border, over the bar.
                Dim paintFlag As DataGridViewPaintParts = CType(e.PaintParts And Not (paintParts), DataGridViewPaintParts)
                e.Paint(e.ClipBounds, paintFlag)
                ' Setting Handled stops the grid's default painting from covering the bar.
                e.Handled = True

            End If

        Catch

        End Try
    End Sub
    Private Sub frmGLPeriod_browse_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd, dgvPeriodList.Scroll
        ' Repaints after a resize or scroll so the header images and bars are redrawn.
        Me.Refresh()
    End Sub
    Private Sub KeyDownEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help file, and F2 calls ToggleReportTypeAndCloseForms.
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub


#Region "ChangeInterfaceLanguage"
    ''' <summary>
    ''' Public, so the form's text can be reapplied from outside. Each button caption is looked up
    ''' by form name and control name, and any lookup failure leaves the existing captions in place.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)

            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvPeriodList)
            btnRefresh.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnRefresh.Name)
            btnExportToExcel.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnExportToExcel.Name)
            btnOpenGL.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnOpenGL.Name)
        Catch
        End Try
    End Sub
#End Region

End Class
