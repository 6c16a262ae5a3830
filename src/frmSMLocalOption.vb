' Lets the user pick a desktop background picture and five colours (control border, grid lines,
' grid header, grid selection, total row), previews them live and saves them. Load fills the text
' boxes from the WorkspaceHelpers colours and reads the single LocalOption row through an adapter
' whose command builder lets btnOK_Click write the row back. Colours travel as signed ARGB
' integers in text boxes: the colour dialogs and style swatches only write text, and each
' TextChanged handler turns that text into the preview. The form adds itself to frmMDI.mFormList
' at the end of Load and removes itself when it closes.
Option Compare Text
Imports System.Data.OleDb
Imports Helpers
Imports AppConfig
Imports DataConversion
Imports FileTextHelpers
Imports Status
Imports Logging
Public Class frmSMLocalOption
    ''' <summary>
    ''' Holds the rows read from LocalOption; only row 0 is shown or edited.
    ''' </summary>
    Dim tblTable As New DataTable
    ''' <summary>
    ''' Built in Load and kept so btnOK_Click can call Update with the commands the command builder
    ''' derives from the Select.
    ''' </summary>
    Dim dadTable As OleDbDataAdapter

    Public Sub New()
        InitializeComponent()
        'change the interface language
        ChangeInterfaceLanguage()
    End Sub
    Private Sub frmSMLocalOption_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Balances the Add at the end of Load so the MDI form's list does not keep closed forms.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmSMLocalOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only needs to exist: attaching it to dadTable gives the adapter the update command
        ' Update relies on.
        Dim CB As OleDbCommandBuilder
        ' Button images sit in their own Try so a missing picture file does not stop the saved
        ' settings from loading.
        Try
            Call WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnOK, btnCancel})
            Call WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelOK, labelCancel})
            btnFindBackGroundPicture.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Pictures\FindPicture.gif")
            btnClearPicture.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Pictures\clear.gif")
            btnFindBorderColor.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Pictures\FindColor.gif")
            btnFindGridLineColor.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Pictures\FindColor.gif")
            btnFindGridSelectionBackColor.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Pictures\FindColor.gif")
            btnFindGridHeaderBackColor.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Pictures\FindColor.gif")
            btnFindTotalRowBackColor.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Pictures\FindColor.gif")
            btnOK.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Pictures\sure.gif")
            btnCancel.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Pictures\cancel.gif")
        Catch ex As Exception
        End Try
        ' Each assignment below fires that box's TextChanged handler, so the previews take the
        ' current colours before the user touches anything. ToArgb includes alpha 255, so an
        ' opaque colour gives a negative number: RGB(250, 206, 156) is &HFFFACE9C, stored as
        ' "-340324".
        Try
            Me.txtControlBorderColor.Text = WorkspaceHelpers.DetailLineColor.ToArgb
            Me.txtGridLineColor.Text = WorkspaceHelpers.GridLineColor.ToArgb
            Me.txtGridHeaderBackColor.Text = WorkspaceHelpers.HeaderBackColor.ToArgb
            Me.txtGridSelectionBackColor.Text = WorkspaceHelpers.SelectionBackColor.ToArgb
            Me.txtGridTotalRowBackColor.Text = WorkspaceHelpers.HighlightColor.ToArgb
            ' Select * so the command builder can generate an update for every column of the row.
            dadTable = New OleDbDataAdapter("Select * from [LocalOption]", DatabaseModule.OpenSysConn())
            CB = New OleDbCommandBuilder(dadTable)
            dadTable.Fill(tblTable)
            ' An empty table leaves the picture box blank.
            If tblTable.Rows.Count > 0 Then
                Me.txtDesktopBackgroundPicture.Text = CStr(ImeHelper.ToNumberOrDefault(tblTable.Rows(0).Item("DesktopBackgroundPicture"), ""))
            End If
        Catch
        End Try
        ' The four swatches show the header colour of the matching Style*_Click preset.
        Try
            Style1.BackColor = Color.FromArgb(250, 206, 156)
            Style2.BackColor = Color.FromArgb(110, 195, 201)
            Style3.BackColor = Color.FromArgb(191, 202, 230)
            Style0.BackColor = Color.FromArgb(215, 215, 215)
            Call WorkspaceHelpers.StyleGridDefault(dgvPreview)
            dgvPreview.BorderStyle = BorderStyle.None
            dgvPreview.ColumnHeadersHeight = 25
            dgvPreview.RowTemplate.Height = 18
            dgvPreview.RowHeadersWidth = 25
            ' Three empty columns and four rows give the preview grid something to show grid
            ' lines, headers and selection on.
            dgvPreview.Columns.Add("C0", "列0")
            dgvPreview.Columns("C0").Width = 75
            dgvPreview.Columns.Add("C1", "列1")
            dgvPreview.Columns("C1").Width = 75
            dgvPreview.Columns.Add("C2", "列2")
            dgvPreview.Columns("C2").Width = 75
            dgvPreview.Rows.Add()
            dgvPreview.Rows.Add()
            dgvPreview.Rows.Add()
            dgvPreview.Rows.Add()
            ' Set directly because HighlightColor already reached txtGridTotalRowBackColor before
            ' this block ran.
            Me.panelTotalRow.BackColor = WorkspaceHelpers.HighlightColor
        Catch
        End Try
        ' Runs again after the constructor call, now that the preview columns and swatches exist.
        Call ChangeInterfaceLanguage()
        Call WorkspaceHelpers.HideWaiting()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Order matters: the row is edited and written back before the in-memory colours
            ' change, and any failure on the way lands in the Catch before Me.Close, so the form
            ' stays open.
            WorkspaceHelpers.SaveSettingsData()
            ' The colours are stored as the same signed ARGB text shown in the boxes.
            Me.tblTable.Rows(0).Item("DesktopBackgroundPicture") = Me.txtDesktopBackgroundPicture.Text
            Me.tblTable.Rows(0).Item("ControlBorderColor") = Me.txtControlBorderColor.Text
            Me.tblTable.Rows(0).Item("GridColor") = Me.txtGridLineColor.Text
            Me.tblTable.Rows(0).Item("GridHeaderBackColor") = Me.txtGridHeaderBackColor.Text
            Me.tblTable.Rows(0).Item("GridSelectionBackColor") = Me.txtGridSelectionBackColor.Text
            Me.tblTable.Rows(0).Item("GridTotalRowBackColor") = Me.txtGridTotalRowBackColor.Text
            dadTable.Update(tblTable)
            ' The background only changes when the path is non-empty and names an existing file; a
            ' cleared path is still saved to the table.
            If Me.txtDesktopBackgroundPicture.Text.Length > 0 Then
                If FileHelper.FileExists(Me.txtDesktopBackgroundPicture.Text) Then
                    Call WorkspaceHelpers.SetMdiBackground(Me.txtDesktopBackgroundPicture.Text)
                End If
            End If
            ' CLng then CInt turns text such as "-340324" back into the Int32 that FromArgb needs.
            WorkspaceHelpers.DetailLineColor = Color.FromArgb(CInt(CLng(Me.txtControlBorderColor.Text)))
            WorkspaceHelpers.GridLineColor = Color.FromArgb(CInt(CLng(Me.txtGridLineColor.Text)))
            WorkspaceHelpers.HeaderBackColor = Color.FromArgb(CInt(CLng(Me.txtGridHeaderBackColor.Text)))
            WorkspaceHelpers.SelectionBackColor = Color.FromArgb(CInt(CLng(Me.txtGridSelectionBackColor.Text)))
            WorkspaceHelpers.HighlightColor = Color.FromArgb(CInt(CLng(Me.txtGridTotalRowBackColor.Text)))
            Call UsageTelemetry.LogUsage("Style")
            Me.Close()
        Catch
            ' Any error during saving is passed to the audit log with the form name instead of
            ' closing the form.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & vbNewLine, MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub btnFindBorderColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindBorderColor.Click
        Dim cd As New ColorDialog
        ' Seeds the dialog with the current colour; 0 is the fallback passed to the helper, and
        ' FromArgb(0) is transparent black.
        cd.Color = Color.FromArgb(CInt(CLng(ImeHelper.ToNumberOrDefault(Me.txtControlBorderColor.Text, 0))))
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                Me.txtControlBorderColor.BackColor = cd.Color
                ' Writing the text fires txtControlBorderColor_TextChanged, which redraws the
                ' border preview.
                Me.txtControlBorderColor.Text = cd.Color.ToArgb
            Catch
                MessageBox.Show("设置颜色" & vbNewLine & "发生错误！", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub

    Private Sub btnFindGridLineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindGridLineColor.Click
        Dim cd As New ColorDialog
        ' Same pattern as the border colour: seed the dialog, and on OK write the ARGB text so
        ' TextChanged updates the grid preview.
        cd.Color = Color.FromArgb(CInt(CLng(ImeHelper.ToNumberOrDefault(Me.txtGridLineColor.Text, 0))))
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                Me.txtGridLineColor.BackColor = cd.Color
                Me.txtGridLineColor.Text = cd.Color.ToArgb
            Catch
                MessageBox.Show("设置颜色" & vbNewLine & "发生错误！", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If

    End Sub

    Private Sub btnFindGridHeaderBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindGridHeaderBackColor.Click
        Dim cd As New ColorDialog
        ' Same pattern; the new text drives the header colours through
        ' txtGridHeaderBackColor_TextChanged.
        cd.Color = Color.FromArgb(CInt(CLng(ImeHelper.ToNumberOrDefault(Me.txtGridHeaderBackColor.Text, 0))))
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                Me.txtGridHeaderBackColor.BackColor = cd.Color
                Me.txtGridHeaderBackColor.Text = cd.Color.ToArgb
            Catch
                MessageBox.Show("设置颜色" & vbNewLine & "发生错误！", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If

    End Sub

    Private Sub btnFindGridSelectionBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindGridSelectionBackColor.Click
        Dim cd As New ColorDialog
        ' Same pattern; the new text drives the grid's selection colour.
        cd.Color = Color.FromArgb(CInt(CLng(ImeHelper.ToNumberOrDefault(Me.txtGridSelectionBackColor.Text, 0))))
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                Me.txtGridSelectionBackColor.BackColor = cd.Color
                Me.txtGridSelectionBackColor.Text = cd.Color.ToArgb
            Catch
                MessageBox.Show("设置颜色" & vbNewLine & "发生错误！", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If

    End Sub

    Private Sub btnFindTotalRowBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindTotalRowBackColor.Click
        Dim cd As New ColorDialog
        ' Same pattern; the new text drives panelTotalRow.
        cd.Color = Color.FromArgb(CInt(CLng(ImeHelper.ToNumberOrDefault(Me.txtGridTotalRowBackColor.Text, 0))))
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                Me.txtGridTotalRowBackColor.BackColor = cd.Color
                Me.txtGridTotalRowBackColor.Text = cd.Color.ToArgb
            Catch
                MessageBox.Show("设置颜色" & vbNewLine & "发生错误！", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub

    Private Sub btnFindBackGroundPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindBackGroundPicture.Click
        Dim ofd As New Windows.Forms.OpenFileDialog
        Try
            ' Opens in the folder of the current picture when that folder exists, otherwise in My
            ' Documents.
            If Me.txtDesktopBackgroundPicture.Text.Length > 0 Then
                If FileHelper.DirectoryExists(FileHelper.GetTextBeforeLastSeparator(Me.txtDesktopBackgroundPicture.Text)) Then
                    ofd.InitialDirectory = FileHelper.GetTextBeforeLastSeparator(Me.txtDesktopBackgroundPicture.Text)
                Else
                    ofd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                End If
            Else
                ofd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            End If
            ' Restricts the dialog to jpg, gif and bmp files.
            ofd.Filter = "图片文件（jpg，gif，bmp）|*.jpg;*.gif;*.bmp"
            If ofd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Setting the text updates the preview through
                ' txtDesktopBackgroundPicture_TextChanged.
                Me.txtDesktopBackgroundPicture.Text = ofd.FileName
            End If
        Catch
        End Try
    End Sub

    Private Sub txtDesktopBackgroundPicture_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesktopBackgroundPicture.TextChanged
        ' Kept so it can be disposed after replacement; Image.FromFile keeps the file open until
        ' the image is disposed.
        Dim oldImage As System.Drawing.Image = Me.picturePreview.BackgroundImage
        If Me.txtDesktopBackgroundPicture.Text.Length > 0 Then
            If FileHelper.FileExists(Me.txtDesktopBackgroundPicture.Text) Then
                Me.picturePreview.BackgroundImage = System.Drawing.Image.FromFile(Me.txtDesktopBackgroundPicture.Text)
                Me.picturePreview.BackgroundImageLayout = ImageLayout.Zoom
            Else
                Me.picturePreview.BackgroundImage = Nothing
            End If
        Else
            Me.picturePreview.BackgroundImage = Nothing
        End If
        ' The identity test avoids disposing the image that was just put in place.
        If oldImage IsNot Nothing AndAlso oldImage IsNot Me.picturePreview.BackgroundImage Then
            oldImage.Dispose()
        End If
    End Sub

    Private Sub btnClearPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearPicture.Click
        ' Clearing the text also clears the preview through the TextChanged handler.
        Me.txtDesktopBackgroundPicture.Text = ""
    End Sub

    Private Sub txtGridLineColor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGridLineColor.TextChanged
        Try
            ' Wrapped in Try so text that does not convert to an Int32 leaves the previous colour
            ' in place.
            Me.dgvPreview.GridColor = Color.FromArgb(CInt(Me.txtGridLineColor.Text))
            Me.txtGridLineColor.BackColor = Color.FromArgb(CInt(Me.txtGridLineColor.Text))
        Catch
        End Try

    End Sub

    Private Sub txtControlBorderColor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtControlBorderColor.TextChanged
        Me.txtControlBorderColor.BackColor = Color.FromArgb(CInt(Me.txtControlBorderColor.Text))
        ' The border is not part of any control, so it has to be drawn again whenever its colour
        ' changes.
        SetBorderColor1()
    End Sub
    ''' <summary>
    ''' Draws the border colour around the preview grid and the total-row panel below it, straight
    ''' onto the tab page's window. Such drawing is wiped when the page repaints, which is why
    ''' Timer1_Tick and MouseMove call this again.
    ''' </summary>
    Private Sub SetBorderColor1()
        ' Draws only while the grid page is the selected tab; Option Compare Text makes this name
        ' comparison case-insensitive.
        If Me.tcSetting.SelectedTab.Name = Me.pageGridView.Name Then
            Dim myPen As New Pen(Color.FromArgb(CInt(Me.txtControlBorderColor.Text)), 1)
            Dim g As Graphics = Graphics.FromHwnd(pageGridView.Handle)
            '　绘制一个边框
            g.DrawRectangle(myPen, Me.dgvPreview.Left - 1, Me.dgvPreview.Top - 1, Me.dgvPreview.Width + 1, Me.dgvPreview.Height + Me.panelTotalRow.Height + 1)
            g.Dispose()
            myPen.Dispose()
        End If
    End Sub
    Private Sub txtGridHeaderBackColor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGridHeaderBackColor.TextChanged
        Me.txtGridHeaderBackColor.BackColor = Color.FromArgb(CInt(Me.txtGridHeaderBackColor.Text))
        ' Row headers, column headers and the top-left corner take the same colour so the header
        ' band looks uniform.
        Me.dgvPreview.RowHeadersDefaultCellStyle.BackColor = Color.FromArgb(CInt(Me.txtGridHeaderBackColor.Text))
        Me.dgvPreview.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(CInt(Me.txtGridHeaderBackColor.Text))
        dgvPreview.TopLeftHeaderCell.Style.BackColor = Color.FromArgb(CInt(Me.txtGridHeaderBackColor.Text))
        ' Keeps a selected row's header from switching to the default highlight colour.
        Me.dgvPreview.RowHeadersDefaultCellStyle.SelectionBackColor = Color.FromArgb(CInt(Me.txtGridHeaderBackColor.Text))
    End Sub

    Private Sub txtGridSelectionBackColor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGridSelectionBackColor.TextChanged
        Me.txtGridSelectionBackColor.BackColor = Color.FromArgb(CInt(Me.txtGridSelectionBackColor.Text))
        ' Only the selection colour changes; unselected cells keep the default style.
        Me.dgvPreview.DefaultCellStyle.SelectionBackColor = Color.FromArgb(CInt(Me.txtGridSelectionBackColor.Text))
    End Sub

    Private Sub txtGridTotalRowBackColor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGridTotalRowBackColor.TextChanged
        Me.txtGridTotalRowBackColor.BackColor = Color.FromArgb(CInt(Me.txtGridTotalRowBackColor.Text))
        ' The panel under the grid stands in for a total row in the preview.
        Me.panelTotalRow.BackColor = Color.FromArgb(CInt(Me.txtGridTotalRowBackColor.Text))
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Repaints the border that page repaints erase.
        SetBorderColor1()
    End Sub

    Private Sub dgvPreview_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvPreview.CellPainting
        ' Header cells are drawn by the shared helper so the preview matches the application's
        ' other grids.
        Call WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    ''' <summary>
    ''' Mouse movement over the form or the picture preview also redraws the border.
    ''' </summary>
    Private Sub frmSMLocalOption_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove, picturePreview.MouseMove
        SetBorderColor1()
    End Sub

    Private Sub frmSMLocalOption_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F1 opens the help file and F2 calls ToggleReportTypeAndCloseForms.
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub
    ''' <summary>
    ''' Public so it can be called from outside as well as from the constructor and Load; any error
    ''' from ApplyFormLanguage is ignored.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Call WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

    Private Sub Style1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Style1.Click
        ' Each preset writes all five colour boxes, and their TextChanged handlers update every
        ' preview at once; border and grid lines share one darker shade.
        Me.txtControlBorderColor.Text = Color.FromArgb(189, 107, 9).ToArgb
        Me.txtGridHeaderBackColor.Text = Color.FromArgb(250, 206, 156).ToArgb
        Me.txtGridLineColor.Text = Color.FromArgb(189, 107, 9).ToArgb
        Me.txtGridTotalRowBackColor.Text = Color.FromArgb(250, 206, 156).ToArgb
        Me.txtGridSelectionBackColor.Text = Color.FromArgb(255, 250, 179).ToArgb
    End Sub

    Private Sub Style2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Style2.Click
        ' Here the total row uses its own colour instead of the header colour.
        Me.txtControlBorderColor.Text = Color.FromArgb(0, 132, 137).ToArgb
        Me.txtGridHeaderBackColor.Text = Color.FromArgb(110, 195, 201).ToArgb
        Me.txtGridLineColor.Text = Color.FromArgb(0, 132, 137).ToArgb
        Me.txtGridTotalRowBackColor.Text = Color.FromArgb(0, 178, 191).ToArgb
        Me.txtGridSelectionBackColor.Text = Color.FromArgb(252, 218, 213).ToArgb
    End Sub

    Private Sub Style3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Style3.Click
        ' Same layout: border and lines match, header and total row are lighter tints.
        Me.txtControlBorderColor.Text = Color.FromArgb(66, 110, 180).ToArgb
        Me.txtGridHeaderBackColor.Text = Color.FromArgb(191, 202, 230).ToArgb
        Me.txtGridLineColor.Text = Color.FromArgb(66, 110, 180).ToArgb
        Me.txtGridTotalRowBackColor.Text = Color.FromArgb(148, 170, 214).ToArgb
        Me.txtGridSelectionBackColor.Text = Color.FromArgb(254, 235, 208).ToArgb
    End Sub

    Private Sub Style0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Style0.Click
        ' Grey preset, matching the Style0 swatch colour set in Load.
        Me.txtControlBorderColor.Text = Color.FromArgb(137, 137, 137).ToArgb
        Me.txtGridHeaderBackColor.Text = Color.FromArgb(215, 215, 215).ToArgb
        Me.txtGridLineColor.Text = Color.FromArgb(137, 137, 137).ToArgb
        Me.txtGridTotalRowBackColor.Text = Color.FromArgb(194, 194, 194).ToArgb
        Me.txtGridSelectionBackColor.Text = Color.FromArgb(255, 250, 179).ToArgb
    End Sub
End Class
