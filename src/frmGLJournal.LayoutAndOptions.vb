' Event handlers for the journal form's layout and view options, working against its two grids, a
' draggable splitter label and a toolbar tip label. The form's Resize event and dragging the
' splitter both keep dgvVoucherList's width equal to labelSplitter's Left. Dragging then calls
' LayoutControls, which positions the right-hand grid, title and footer controls from that edge.
' The option handlers write each checkbox or spinner value into shared settings, save it, and
' apply it to dgvVoucherContent at once.
Imports System.Windows.Forms

Partial Public Class frmGLJournal
    Inherits System.Windows.Forms.Form

#Region " 按钮事件 - 显示帮助提示 "
    Private Sub OnHelpTipClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpTip.Click
        ' The help text shown is whatever string is stored in the button's Tag.
        MessageBox.Show(CStr(btnHelpTip.Tag), Global.AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region " 事件: 滚动条时,重新绘制窗体 "
    Private Sub OnScrollRefresh(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvVoucherList.Scroll
        ' Repaints the whole form, not just the grid, whenever the voucher list scrolls.
        Me.Refresh()
    End Sub
#End Region

#Region " 事件 - 表格数据错误时,取消异常 "
    ''' <summary>
    ''' Both grids share this handler, and any exception while handling it is discarded.
    ''' </summary>
    Private Sub OnDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherList.DataError, dgvVoucherContent.DataError
        Try
            e.Cancel = True
        Catch : End Try
    End Sub
#End Region

#Region " 事件 - 显示表格行号 "
    Private Sub OnShowNumberLineChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbShowNumberLine.CheckedChanged
        Try
            ' The checkbox state is stored in LogEnabled and saved before the columns are
            ' reformatted, so the saved flag and the display match.
            Global.AppData.VoucherDb.LogEnabled = cbShowNumberLine.Checked
            Global.AppData.VoucherDb.SaveLogEnabledFlag(Global.AppData.VoucherDb.LogEnabled)
            If Global.AppData.VoucherDb.LogEnabled Then
                ' Columns 4 and 5 switch between "n4", a number with four decimals, and "c2",
                ' currency with two decimals.
                dgvVoucherContent.Columns(4).DefaultCellStyle.Format = "n4"
                dgvVoucherContent.Columns(5).DefaultCellStyle.Format = "n4"
            Else
                dgvVoucherContent.Columns(4).DefaultCellStyle.Format = "c2"
                dgvVoucherContent.Columns(5).DefaultCellStyle.Format = "c2"
            End If
            Me.Refresh()
        Catch : End Try
    End Sub
#End Region

#Region " 事件: 提交后音效 "
    Private Sub OnPlaySaveSoundChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles checkPlaySaveSound.CheckedChanged
        Global.Helpers.WorkspaceHelpers.SaveSoundSetting(checkPlaySaveSound.Checked)
    End Sub
#End Region

#Region " 事件: 改变行高 "
    Private Sub OnRowHeightMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles nudRowHeight.MouseUp
        Try
            ' The spinner value is stored in RetryIntervalSeconds, saved, and used as the row
            ' height. Convert.ToInt16 throws for values outside Int16, and the empty Catch then
            ' leaves the rows unchanged.
            Global.AppData.VoucherDb.RetryIntervalSeconds = Convert.ToInt16(nudRowHeight.Value)
            Global.AppData.VoucherDb.SaveRetryInterval(Global.AppData.VoucherDb.RetryIntervalSeconds)
            ' The template covers rows added later, and the loop resizes the rows that already
            ' exist.
            dgvVoucherContent.RowTemplate.Height = Global.AppData.VoucherDb.RetryIntervalSeconds
            For Each r As DataGridViewRow In dgvVoucherContent.Rows
                r.Height = Global.AppData.VoucherDb.RetryIntervalSeconds
            Next
        Catch : End Try
    End Sub
#End Region

#Region " 分割条位置自动适应 "

#Region " 分割条重新定位事件 "
    Private Sub OnFormResize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The splitter and the list width are set from each other, with a refresh between, so the
        ' two stay in step after a resize.
        labelSplitter.Left = dgvVoucherList.Width
        Refresh()
        dgvVoucherList.Width = labelSplitter.Left

        '当显示器分辨率较高时,将提示语句显示在工具条上
        UpdateTipVisibility()
    End Sub
#End Region

#Region " 提示语句显示于工具条 "
    Private Sub UpdateTipVisibility()
        Try
            Dim SW As Int32 = Screen.PrimaryScreen.Bounds.Width
            ' All three conditions must hold. For example, with a 1920-pixel screen and a
            ' 1000-pixel form, 1000/1920 ≈ 0.52, so the tip shows; at 1200 pixels wide the form is
            ' too wide and the tip hides.
            If Me.Width / SW < 0.9 And SW > 1100 And Me.Width < 1050 Then
                labelTip.Visible = True
            Else
                labelTip.Visible = False
            End If
        Catch : End Try
    End Sub
#End Region

    Private Sub OnSplitterEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelSplitter.MouseEnter
        Me.Cursor = Cursors.VSplit
        labelSplitter.BackColor = Color.DimGray
    End Sub

    Private Sub OnSplitterLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelSplitter.MouseLeave
        Me.Cursor = Cursors.Default
        labelSplitter.BackColor = Me.BackColor
    End Sub

    Private Sub OnSplitterMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles labelSplitter.MouseMove
        If e.Button = MouseButtons.Left Then
            ' e.X is relative to the label, so the splitter moves by the cursor's offset within
            ' it. For example, with Left at 300 and X at 5, the splitter moves to 305.
            labelSplitter.Left += e.X
            dgvVoucherList.Width = labelSplitter.Left
            ' The right-hand controls start 3 pixels past the list's right edge.
            LayoutControls(dgvVoucherList.Width + 3)
            dgvVoucherList.Refresh()
            dgvVoucherContent.Refresh()
        End If
    End Sub


    ''' <summary>
    ''' x is the left edge for everything right of the splitter, and each control is placed from the
    ''' one before it, so the order of the statements matters.
    ''' </summary>
    Private Sub LayoutControls(ByVal x As Int64)
        Try
            dgvVoucherList.Height = Me.Height - SystemInformation.CaptionHeight - ToolStrip1.Height - Global.Helpers.WorkspaceHelpers.InitialLevel

            labelTitle.Left = x + 0
            labelTitle.Width = Me.Width - dgvVoucherList.Width - panelExtraInfo.Width - Global.Helpers.WorkspaceHelpers.InitialLevel - 7
            ' Centres the picture over the title. For example, with title Left 303, Width 600 and
            ' picture width 20, the result is 303 + 300 − 10 = 593.
            CloseForwardPictureBox.Left = labelTitle.Left + labelTitle.Width / 2 - CloseForwardPictureBox.Width / 2

            labelDate.Left = x + 5
            dtmDate.Left = labelDate.Left + labelDate.Width + 2

            dgvVoucherContent.Left = CInt(x)
            dgvVoucherContent.Width = labelTitle.Width

            ' Compared with the list's height, a further 132 pixels are held back below the grid
            ' for the footer rows.
            dgvVoucherContent.Height = Me.Height - SystemInformation.CaptionHeight - ToolStrip1.Height - Global.Helpers.WorkspaceHelpers.InitialLevel - 132

            strJournalID.Left = dgvVoucherContent.Left + dgvVoucherContent.Width - strJournalID.Width - Global.Helpers.WorkspaceHelpers.InitialLevel
            labelJournalID.Left = strJournalID.Left - labelJournalID.Width - 2

            LayoutSummaryBoxes()
            ' The footer row sits 1 pixel up into the grid's bottom edge, and every summary box
            ' shares this Top.
            labelAttachVoucherNumber.Top = dgvVoucherContent.Top + dgvVoucherContent.Height - 1
            intAttachVoucherNumber.Top = labelAttachVoucherNumber.Top
            labelSummary.Top = labelAttachVoucherNumber.Top
            txtCreditSum.Top = labelAttachVoucherNumber.Top
            txtDebitSum.Top = labelAttachVoucherNumber.Top
            txtRightBox.Top = labelAttachVoucherNumber.Top

            labelRemark.Left = x + 5
            labelRemark.Top = labelAttachVoucherNumber.Top + labelAttachVoucherNumber.Height + 6
            strRemark.Left = labelRemark.Left + labelRemark.Width + 2
            strRemark.Width = labelTitle.Width - labelRemark.Width - 10
            strRemark.Top = labelRemark.Top

            labelDocMaker.Left = labelRemark.Left
            labelDocMaker.Top = labelRemark.Top + labelRemark.Height + 4
            strDocMaker.Left = strRemark.Left
            strDocMaker.Top = labelDocMaker.Top

            ' Maker, auditor and poster are chained left to right with a 36-pixel gap, so widening
            ' one shifts the ones after it.
            labelDocAuditor.Left = strDocMaker.Left + strDocMaker.Width + 36
            labelDocAuditor.Top = labelDocMaker.Top
            strDocAuditor.Left = labelDocAuditor.Left + labelDocAuditor.Width + 2
            strDocAuditor.Top = labelDocMaker.Top

            labelDocPoster.Left = strDocAuditor.Left + strDocAuditor.Width + 36
            labelDocPoster.Top = labelDocMaker.Top
            strDocPoster.Left = labelDocPoster.Left + labelDocPoster.Width + 2
            strDocPoster.Top = labelDocMaker.Top
        Catch : End Try
    End Sub
#End Region
End Class
