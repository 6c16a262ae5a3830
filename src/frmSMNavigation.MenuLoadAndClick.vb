' Sets up a navigation form's menu panel when it loads, and tracks which menu entry is selected
' and which one the pointer is over. On load it shows the MDI parent's menu and toolbar and pins
' the form to the top-left. It prepares the database and voucher settings, lays out separators and
' colours, loads every menu and function icon from disk, and selects entry "01". It then applies
' the interface language, registers the form with the parent, logs usage, may open a balance form,
' and configures the report library's locale and preview. Click and mouse-move handlers each take
' the two-character suffix of a control's name and call RefreshMenuState. Option Compare Text
' makes the string comparisons here case-insensitive, so a ReportType of "eng" also counts as
' "ENG".
Option Compare Text

Imports FastReport.Utils

Partial Public Class frmSMNavigation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs as a fixed sequence of steps. The empty Catch blocks swallow any exception, which skips
    ''' only the rest of that particular Try. The statements outside those blocks still run.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

#Region " Moved Here From Open Company "
        ' If the parent's menu or toolbar cannot be reached, the exception is ignored and the form
        ' may keep its previous position.
        Try
            SolleVik.frmMDI.MenuStrip1.Visible = True
            SolleVik.frmMDI.ToolStrip1.Visible = True
            Me.Left = 0
            Me.Top = 0
        Catch
        End Try

        ' The waiting indicator stays up through database setup and icon loading. It is hidden
        ' again once usage has been logged.
        Helpers.WorkspaceHelpers.ShowWaiting("")
        AppConfig.DatabaseModule.CloseAllBars()
        SetCompanyNamePeriodOnTitle()

        ' Initialization runs before the voucher rows are trimmed and before the voucher flags are
        ' read.
        AppData2.DatabaseService.InitializeDatabase()
        AppData.VoucherDb.TrimExcessRows()

        ' These reads sit outside any Try, so an exception here leaves Load. CShort rounds half to
        ' even, so 2.5 becomes 2. It throws OverflowException for values outside -32768 to 32767.
        AppData.VoucherDb.AutoRecordEnabled = AppData.VoucherDb.ReadAutoRecordFlag()
        AppData.VoucherDb.ShowErrorDialogs = AppData.VoucherDb.ReadErrorDialogFlag()
        AppData.VoucherDb.LogEnabled = AppData.VoucherDb.ReadLogEnabledFlag()
        AppData.VoucherDb.RetryIntervalSeconds = CShort(AppData.VoucherDb.ReadRetryInterval())

        Try
            ' Places the two separator lines side by side, just right of the first menu label. For
            ' example, Left 0 and Width 120 put the first line at 120 and the second at 121. Both
            ' lines are stretched to the form's height.
            labelSeperatorLine1.Left = MMT01.Left + MMT01.Width
            labelSeperatorLine2.Left = labelSeperatorLine1.Left + 1
            labelSeperatorLine1.Height = Me.Height
            labelSeperatorLine2.Height = labelSeperatorLine1.Height
            ' Fixed RGB shades for the two menu background rectangles, applied before the menu
            ' colours are reset.
            rctMenuBG1.BackColor = System.Drawing.Color.FromArgb(191, 202, 230)
            rctMenuBG2.BackColor = System.Drawing.Color.FromArgb(223, 230, 242)
            ResetMenuColors()

            ' Every path is built from the application's startup folder. Image.FromFile keeps each
            ' file locked while its image is alive. A missing file throws, which skips all later
            ' images and the initial selection in this block.
            MMI01.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Images\SMT01.png")
            MMI02.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Images\SMT02.png")
            MMI03.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Images\SMT03.png")
            MMI04.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Images\SMT04.png")
            MMI05.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Images\SMT05.png")
            MMI06.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Images\SMT06.png")
            MMI07.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Images\SMT07.png")
            MMI08.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Images\SMT08.png")
            pbSeperatorBar.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Images\SeperatorBar.png")
            btnHelpFile.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\help.png")
            btnFAQ.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FAQ.png")
            btnContactUs.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\ContactUs.png")

            ' Each function icon file carries the same name as the control it fills.
            FunctionIcon0101.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0101.png")
            FunctionIcon0102.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0102.png")
            FunctionIcon0103.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0103.png")
            FunctionIcon0104.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0104.png")
            FunctionIcon0105.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0105.png")
            FunctionIcon0106.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0106.png")

            FunctionIcon0201.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0201.png")
            FunctionIcon0202.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0202.png")
            FunctionIcon0203.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0203.png")
            FunctionIcon0204.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0204.png")
            FunctionIcon0205.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0205.png")
            FunctionIcon0206.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0206.png")
            FunctionIcon0207.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0207.png")
            FunctionIcon0208.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0208.png")

            FunctionIcon0301.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0301.png")
            FunctionIcon0302.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0302.png")
            FunctionIcon0303.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0303.png")
            FunctionIcon0304.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0304.png")
            FunctionIcon0305.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0305.png")
            FunctionIcon0306.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0306.png")

            FunctionIcon0401.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0401.png")
            FunctionIcon0402.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0402.png")
            FunctionIcon0403.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0403.png")
            FunctionIcon0404.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0404.png")

            FunctionIcon0501.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0501.png")
            FunctionIcon0502.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0502.png")
            FunctionIcon0503.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0503.png")
            FunctionIcon0504.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0504.png")
            FunctionIcon0505.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0505.png")
            FunctionIcon0506.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0506.png")

            FunctionIcon0601.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0601.png")
            FunctionIcon0602.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0602.png")
            FunctionIcon0603.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0603.png")
            FunctionIcon0604.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0604.png")
            FunctionIcon0605.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0605.png")
            FunctionIcon0606.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0606.png")

            FunctionIcon0701.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0701.png")
            FunctionIcon0702.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0702.png")
            FunctionIcon0703.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0703.png")
            FunctionIcon0704.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0704.png")
            FunctionIcon0705.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0705.png")

            FunctionIcon0801.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0801.png")
            FunctionIcon0802.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0802.png")
            FunctionIcon0803.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0803.png")
            FunctionIcon0804.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0804.png")
            FunctionIcon0805.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0805.png")
            FunctionIcon0806.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0806.png")
            FunctionIcon0807.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0807.png")

            ' These icons are assigned after the main run. Each assignment is independent, so
            ' their order has no effect.
            FunctionIcon0107.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0107.png")
            FunctionIcon0108.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0108.png")

            FunctionIcon0307.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0307.png")
            FunctionIcon0308.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0308.png")

            FunctionIcon0405.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0405.png")

            FunctionIcon0607.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0607.png")
            FunctionIcon0608.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Icons\FunctionIcon0608.png")

            ' Sets the default selection as a two-character string, the same form the click
            ' handler derives from control names. RefreshMenuState then redraws the menu from it.
            _activeItem = "01"
            RefreshMenuState()

        Catch

        End Try

        ' Sits outside the Try above, so the language is applied and the form is added to the
        ' parent's list even if icon loading failed.
        ChangeInterfaceLanguage()
        SolleVik.frmMDI.mFormList.Add(Me)

        ' Records usage with record code 263 and two empty fields.
        Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(263L, "", ""))

        Helpers.WorkspaceHelpers.HideWaiting()

        Try
            ' Opens the balance form only when the lookup contains "13". If an MDI child of that
            ' name is already active, Exit Try leaves without creating a second one.
            If Security.RecordLookup.ContainsValue("13") = True Then
                If DataConversion.ImeHelper.ActivateMdiChildByName("GLShowCodeBalance") = True Then
                    Exit Try
                End If
                Helpers.WorkspaceHelpers.ShowWaiting("")
                ' The new form is kept in a shared helper field. MdiParent is set before Show, so
                ' the form opens inside the MDI window.
                Helpers.WorkspaceHelpers.GlShowCodeBalanceForm = New frmGLShowCodeBalance()
                Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.MdiParent = SolleVik.frmMDI
                Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.Show()

                Helpers.WorkspaceHelpers.HideWaiting()
            End If
        Catch

        End Try

#End Region

        Try
            ' Chooses the report library's locale. "ENG" loads built-in English, and "CHN" loads
            ' the Simplified Chinese file. Any other value, including an empty one, falls through
            ' to Traditional Chinese.
            If Helpers.WorkspaceHelpers.ReportType = "ENG" Then
                Res.LoadEnglishLocale()
            ElseIf Helpers.WorkspaceHelpers.ReportType = "CHN" Then
                Res.LoadLocale(Application.StartupPath & "\Locale\Simplified_Chinese.frl")
            Else
                Res.LoadLocale(Application.StartupPath & "\Locale\Traditional_Chinese.frl")
            End If

            Dim itemOptions As XmlItem = New XmlItem
            ' Walks the configuration tree from Designer to Preview. The settings below allow up
            ' to 9999 pages, hide the outline, zoom to 1.5 with no page offset, and keep the zoom
            ' between previews.
            itemOptions = Config.Root.FindItem("Designer").FindItem("Preview")
            itemOptions.SetProp("MaxPages", "9999")
            itemOptions.SetProp("OutlineVisible", "False")
            itemOptions.SetProp("Zoom", "1.5")
            itemOptions.SetProp("PageOffsetY", 0)
            itemOptions.SetProp("PageOffsetX", 0)
            itemOptions.SetProp("KeepZoom", "true")

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Shared by all sixteen text and icon controls. It keeps the last two characters of the
    ''' sender's name, so MMT05 and MMI05 both select "05" and clicking either the text or the icon
    ''' picks the same entry. The cast expects the sender to be a Label.
    ''' </summary>
    Private Sub OnMenuItemClick(ByVal e As Object, ByVal m As System.Windows.Forms.MouseEventArgs) Handles MMT01.MouseClick, MMT02.MouseClick, MMT03.MouseClick, MMT04.MouseClick, MMT05.MouseClick, MMT06.MouseClick, MMT07.MouseClick, MMT08.MouseClick, MMI01.MouseClick, MMI02.MouseClick, MMI03.MouseClick, MMI04.MouseClick, MMI05.MouseClick, MMI06.MouseClick, MMI07.MouseClick, MMI08.MouseClick

        _activeItem = Text2.TextHelper.Right(CType(e, Label).Name, 2)
        RefreshMenuState()

    End Sub

    ''' <summary>
    ''' MouseMove fires again for each pointer movement, so the menu is refreshed repeatedly while
    ''' hovering. The hovered suffix goes into _currentInput and leaves _activeItem, the selection,
    ''' unchanged.
    ''' </summary>
    Private Sub OnMenuItemMouseEnter(ByVal e As Object, ByVal m As System.Windows.Forms.MouseEventArgs) Handles MMT01.MouseMove, MMT02.MouseMove, MMT03.MouseMove, MMT04.MouseMove, MMT05.MouseMove, MMT06.MouseMove, MMT07.MouseMove, MMT08.MouseMove, MMI01.MouseMove, MMI02.MouseMove, MMI03.MouseMove, MMI04.MouseMove, MMI05.MouseMove, MMI06.MouseMove, MMI07.MouseMove, MMI08.MouseMove

        _currentInput = Text2.TextHelper.Right(CType(e, Label).Name, 2)
        RefreshMenuState()

    End Sub
End Class
