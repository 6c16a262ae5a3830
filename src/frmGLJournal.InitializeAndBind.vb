Imports System.Data.OleDb
Imports App.Setup
Imports AppConfig
Imports AppData
Imports Helpers
Imports Status

Partial Public Class frmGLJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closing undoes what load set up: the form leaves the MDI list, both grids' layouts are
    ''' saved, a non-empty print format is stored, and the form's position and widths are saved only
    ''' when it is in the normal window state.
    ''' </summary>
    Private Sub OnFormClosingSaveLayout(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)


        'Save the widths of each DataGridView
        WorkspaceHelpers.SaveGridEdits(Me, Me.dgvVoucherList)
        WorkspaceHelpers.SaveGridEdits(Me, Me.dgvVoucherContent)

        ' An empty PendingRemark means no print format was chosen, so nothing is written for it.
        If VoucherDb.PendingRemark.Length > 0 Then
            VoucherDb.SavePendingRemark()
        End If

        ' Bounds of a maximized or minimized window are not saved, so the next load restores the
        ' last normal size and place.
        If Me.WindowState = FormWindowState.Normal Then
            WorkspaceHelpers.SaveFormLocation(Me)

            'Make sure that the width of dgvVoucherList doesn't go over the width of the form, or below 22 pixels in width.
            If dgvVoucherList.Width < 22 Then dgvVoucherList.Width = 22
            ' The upper limit depends on the form and panel widths. For a form of 1200 and a panel
            ' of 200, the list is capped at 1200-200-500 = 500 pixels.
            If dgvVoucherList.Width > Me.Width - panelExtraInfo.Width - 500 Then dgvVoucherList.Width = Me.Width - panelExtraInfo.Width - 500

            ' The widths are saved after the clamp above, so the clamped value is what the next
            ' load restores.
            WorkspaceHelpers.SaveControlWidths(Me)
        End If
    End Sub

    ''' <summary>
    ''' Load order matters: saved location and widths come first, then the list height and splitter
    ''' are derived from them, and only then do the images and settings load.
    ''' </summary>
    Private Sub InitializeFormContents(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        WorkspaceHelpers.RestoreFormLocation(Me)

        Dim strTemp As String
        Dim fs As System.IO.FileStream

        WorkspaceHelpers.ApplyControlWidths(Me)

        ' The list fills the form below the tool strip. For bounds of 700, a strip of 25 and a
        ' caption of 23, the height is 700-25-23-8 = 644.
        Me.dgvVoucherList.Height = Me.DesktopBounds.Height - Me.ToolStrip1.Height - SystemInformation.CaptionHeight - 8

        Me.labelSplitter.Left = Me.dgvVoucherList.Width
        Me.labelSplitter.Height = Me.dgvVoucherList.Height

        ' The splitter sits at the list's width, and the remaining controls are laid out from 3
        ' pixels past it.
        LayoutControls(Me.dgvVoucherList.Width + 3)
        ' Pending window messages are handled here, so the new layout is processed before the
        ' slower image loading starts.
        Application.DoEvents()

        ' A missing image throws and skips the remaining assignments in this block. Those buttons
        ' keep whatever image they already had.
        Try
            Me.CloseForwardPictureBox.BackgroundImage = Image.FromFile(Application.StartupPath & "\images\formPicture\GLJournal.bmp")

            Me.btnNewVoucher.Image = Image.FromFile(Application.StartupPath & "\images\formPicture\GLJournal_Audit_off.bmp")
            Me.btnEditVoucher.Image = Image.FromFile(Application.StartupPath & "\images\formPicture\Edit_off.bmp")
            Me.btnDeleteVoucher.Image = Image.FromFile(Application.StartupPath & "\images\formPicture\Delete_off.bmp")
            Me.btnDuplicate.Image = Image.FromFile(Application.StartupPath & "\images\formPicture\Duplicate_off.bmp")

            Me.btnAudit.Image = Image.FromFile(Application.StartupPath & "\images\formPicture\GLJournal_Audit_off.bmp")
            Me.btnUnAudit.Image = Image.FromFile(Application.StartupPath & "\images\formPicture\GLJournal_UnAudit_off.bmp")
            Me.btnPost.Image = Image.FromFile(Application.StartupPath & "\images\formPicture\GLJournal_Post_off.bmp")
            Me.btnUnPost.Image = Image.FromFile(Application.StartupPath & "\images\formPicture\GLJournal_UnPost_off.bmp")

            Me.btnFilter.Image = Image.FromFile(Application.StartupPath & "\images\formPicture\Filter_off.bmp")
            Me.btnPrint.Image = Image.FromFile(Application.StartupPath & "\images\formPicture\Print_off.bmp")
            Me.btnShowCodeBalance.Image = Image.FromFile(Application.StartupPath & "\images\formPicture\GLJournal_ShowCodeBalance_off.bmp")
            Me.btnHelpTip.Image = Image.FromFile(Application.StartupPath & "\images\formPicture\Help_Tip_off.bmp")
        Catch
        End Try

        'Finally, load each of the images
        Try
            ' Each icon is read through a stream and copied, so the file can be closed at once. A
            ' failure stops the loading of the icons that follow.
            fs = New System.IO.FileStream(Application.StartupPath & "\images\formPicture\GLJournal_Audit.bmp", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            JanuaryIcon = CopyImageFromStream(fs)
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\images\formPicture\Edit.bmp", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            FebruaryIcon = CopyImageFromStream(fs)
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\images\formPicture\Delete.bmp", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            MarchIcon = CopyImageFromStream(fs)
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\images\formPicture\Duplicate.bmp", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            AprilIcon = CopyImageFromStream(fs)
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\images\formPicture\GLJournal_Audit.bmp", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            MayIcon = CopyImageFromStream(fs)
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\images\formPicture\GLJournal_UnAudit.bmp", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            JuneIcon = CopyImageFromStream(fs)
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\images\formPicture\GLJournal_Post.bmp", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            JulyIcon = CopyImageFromStream(fs)
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\images\formPicture\GLJournal_UnPost.bmp", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            AugustIcon = CopyImageFromStream(fs)
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\images\formPicture\Filter.bmp", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            SeptemberIcon = CopyImageFromStream(fs)
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\images\formPicture\Print.bmp", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            OctoberIcon = CopyImageFromStream(fs)
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\images\formPicture\GLJournal_ShowCodeBalance.bmp", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            NovemberIcon = CopyImageFromStream(fs)
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\images\formPicture\Help_Tip.bmp", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            DecemberIcon = CopyImageFromStream(fs)
            fs.Close()
        Catch
        End Try

        ' Any error in this block is shown to the user and skips the settings after it. Loading
        ' still goes on.
        Try
            Me.cbShowNumberLine.Checked = VoucherDb.LogEnabled
            ' A NumericUpDown throws if the stored value is outside its range. That lands in the
            ' Catch below.
            Me.nudRowHeight.Value = VoucherDb.RetryIntervalSeconds

            Me.checkPlaySaveSound.Checked = WorkspaceHelpers.LoadSoundSetting()

            ' The template height only affects rows added after this point.
            Me.dgvVoucherContent.RowTemplate.Height = VoucherDb.RetryIntervalSeconds

            Me.dgvVoucherContent.RowHeadersWidth = 30

            ' _pageSize holds the row header width kept by SaveRowHeaderWidth.
            Me.dgvVoucherList.RowHeadersWidth = _pageSize

            'Setup the user defined variables underneath the voucher
            Me.labelUserDefine1.Text = SetupData.GetSetupValue()
            Me.labelUserDefine2.Text = SetupData.GetSecondSetupValue()

        Catch Ex As Exception
            MsgBox(Err.Description)
        End Try

        'Load the last print format, which is stored in settings
        strTemp = VoucherDb.ReadTextSetting()
        ' The stored text becomes PendingRemark, which decides whether the last-format button
        ' shows and which report PrintDefaultVoucher opens.
        If strTemp.Length >= 0 Then VoucherDb.PendingRemark = strTemp

        If VoucherDb.PendingRemark.Length > 0 Then
            Me.btnLastPrintFormat.Visible = True
            Me.btnLastPrintFormat.Text = VoucherDb.PendingRemark
        Else
            Me.btnLastPrintFormat.Visible = False
        End If

        UsageTelemetry.LogUsage("voucher")

        WorkspaceHelpers.HideWaiting()

        ' This registration is undone in OnFormClosingSaveLayout.
        My.Forms.frmMDI.mFormList.Add(Me)
        WorkspaceHelpers.CloseFormByName("frmGLJournal.dgvVoucherList")
        WorkspaceHelpers.CloseFormByName("frmGLJournal.dgvVoucherContent")
    End Sub

    ''' <summary>
    ''' Each call replaces both the main table and its adapter, so anything bound to the old table
    ''' must be rebound, as BindVoucherGrid does.
    ''' </summary>
    Public Sub LoadSpecialVoucher(ByVal strVoucherID As String)
        Dim strSQL As String



        ' OleDb binds the single "?" by position. A Nothing ID is sent as an empty string.
        strSQL = "select * from GLJournal where 凭证ID = ? order by 凭证编号 "

        mDT_voucherMain = New DataTable

        ' The adapter is built from a connection string, so Fill opens and closes its own
        ' connection.
        mDA_voucherMain = New OleDbDataAdapter(strSQL, DatabaseModule.connstr)
        mDA_voucherMain.SelectCommand.Parameters.AddWithValue("@VoucherID", If(strVoucherID, ""))
        mDA_voucherMain.Fill(mDT_voucherMain)

        Call BindVoucherGrid()
        Call ChangeInterfaceLanguage()
    End Sub

    ''' <summary>
    ''' The caller's condition text is appended after "where" as it stands. For example, "x = 1"
    ''' gives "select * From GLJournal where x = 1".
    ''' </summary>
    Public Sub LoadParameterVoucher(ByVal strWhereCondition As String)
        Dim strSQL As String

        strSQL = "select * From GLJournal where " & strWhereCondition
        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDbDataAdapter(strSQL, DatabaseModule.connstr)
        mDA_voucherMain.Fill(mDT_voucherMain)

        Call BindVoucherGrid()
        Call ChangeInterfaceLanguage()
    End Sub

    ''' <summary>
    ''' Binding raises RowEnter events. _isInitialized is True during binding, so
    ''' OnVoucherRowChanged ignores them, and the first voucher is then loaded once, explicitly.
    ''' </summary>
    Private Sub BindVoucherGrid()
        WorkspaceHelpers.StyleGridDefault(Me.dgvVoucherList)

        'Just a flag that these are changes that the Properties should not modify.
        _isInitialized = True

        _bindingSource.DataSource = mDT_voucherMain

        ' The newest date comes first, and within one date the highest number comes first, so row
        ' 0 is the latest voucher.
        _bindingSource.Sort = "凭证日期 desc,凭证编号 desc"
        Me.dgvVoucherList.DataSource = _bindingSource

        WorkspaceHelpers.FormatGridColumns(Me, Me.dgvVoucherList)
        WorkspaceHelpers.SaveGridEdits(Me, Me.dgvVoucherList)
        ' The remembered header width is applied again after formatting.
        Me.dgvVoucherList.RowHeadersWidth = _pageSize


        _isInitialized = False

        ' An empty result clears the voucher area instead of leaving the previous voucher shown.
        If mDT_voucherMain.Rows.Count > 0 Then
            Me.dgvVoucherList.CurrentCell = dgvVoucherList.Rows(0).Cells("凭证编号")
            Call LoadVoucher(Me.dgvVoucherList.CurrentCell.Value)
        Else
            Call ClearForm()
        End If
    End Sub

    ''' <summary>
    ''' Every change to the header width is kept in _pageSize, which load and each rebind apply
    ''' again.
    ''' </summary>
    Private Sub SaveRowHeaderWidth(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherList.RowHeadersWidthChanged
        'Remember row header width
        _pageSize = Me.dgvVoucherList.RowHeadersWidth
    End Sub

    ''' <summary>
    ''' The Bitmap copy does not depend on the stream. The Using block disposes the stream-backed
    ''' image once the copy exists.
    ''' </summary>
    Private Function CopyImageFromStream(ByVal fs As System.IO.Stream) As Image
        Using img As Image = Image.FromStream(fs)
            Return New System.Drawing.Bitmap(img)
        End Using
    End Function

    ''' <summary>
    ''' Entering a row loads that voucher by its number. The event is skipped while BindVoucherGrid
    ''' has _isInitialized set.
    ''' </summary>
    Private Sub OnVoucherRowChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherList.RowEnter
        If _isInitialized Then Exit Sub

        Call LoadVoucher(Me.dgvVoucherList.Rows(e.RowIndex).Cells("凭证编号").Value)
    End Sub

End Class
