' Runs the main MDI window: application startup, shutdown, and the menu and toolbar actions. Load
' first stops if another instance is running and creates the output folder. It then reads settings
' through DatabaseModule and WorkspaceHelpers. On the first run it clears the SYSTEMSETTING flag
' and adds a default USERLOGIN row, and finally it shows the login dialog. Closing either exits at
' once or goes through the exit dialog, and both exit paths call SaveConfig before End. Other
' forms report progress through ShowStatusLeft and ShowStatusRight, and a timer cycles bitmaps on
' the left status label.
Option Compare Text

Imports System.IO
Imports AppConfig
Imports DataConversion
Imports FileTextHelpers
Imports Helpers
Imports Logging
Imports Status

Public Class frmMDI

    ''' <summary>
    ''' Created in Load with an initial capacity of 100, so it is Nothing until Load has run;
    ''' nothing in this class adds to it.
    ''' </summary>
    Public mFormList As ArrayList

    ''' <summary>
    ''' Current animation frame, kept between 1 and 3 by the timer; it selects the file 21.bmp,
    ''' 22.bmp or 23.bmp.
    ''' </summary>
    Dim AnimationIndex As Integer = 0

    Public Sub New()
        InitializeComponent()
        ' The open-data-file handler has no Handles clause, so this AddHandler is the only thing
        ' that makes the menu item respond.
        AddHandler MenuItem_OpenDataFile.Click, AddressOf MenuItem_OpenDataFile_Click
    End Sub

#Region "窗体操作 - btnExitSystem Click"

    Private Sub btnExitSystem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Exit.Click

        Me.Close()

    End Sub

#End Region

    '窗体关闭时事件,e.cancel = false 直接关闭，不处理事件关闭，否则 e.cancel=true 时，提示用户，根据用户选择处理

#Region "窗体关闭事件 - 直接退出或子窗体逐一调用各自的关闭方法，关闭各自退出前后的操作来处理"

    ''' <summary>
    ''' Chooses between two exits. If xmSysExit is already True, it saves and ends at once.
    ''' Otherwise it cancels the close, shows frmSMExit modally, and exits only if the flag is True
    ''' once the dialog returns.
    ''' </summary>
    Private Sub frmMDI_FormClosing(ByVal e As Object, ByVal m As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing


        If DatabaseModule.xmSysExit Then
            SaveConfig()
            End
        Else
            ' The close is cancelled before the dialog so the window stays open if the flag is
            ' still False afterwards.
            m.Cancel = True
            frmSMExit.ShowDialog()
            If DatabaseModule.xmSysExit = True Then
                Try
                    ' The checkFile folder is removed recursively, and its errors are swallowed so
                    ' a missing or locked folder does not stop the exit.
                    UsageTelemetry.NotifyHighVolume()
                    Try
                        System.IO.Directory.Delete(Application.StartupPath & "\checkFile\", True)
                    Catch

                    End Try
                    frmSMExit.Close()
                Catch ex As Exception

                Finally

                    ' Finally makes sure the layout is saved even if telemetry or closing the
                    ' dialog throws. End stops the process immediately, so nothing after it runs.
                    SaveConfig()
                    End

                End Try
            End If

        End If

    End Sub

#End Region
    '窗体消息输出更改

#Region "窗体加载事件 - 更改消息输出到控制状态栏显示 ShowStatusLeft()"

    Private Sub frmMDI_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Checked before any setup; End here exits without SaveConfig.
        If ImeHelper.IsOtherInstanceRunning() Then

            MsgBox("System Running Environment Error in accOUNTCHECK, System is about to Exit. Try To Re install Software for solusion.", 0, "System Warning")
            End
        End If

        Calendar.DateFormatter.Initialize()

        StatusLabelLeft.Text = "Checking OutputData Directory"
        If Not FileHelper.DirectoryExists(Application.StartupPath & "\ouTPutDATa\") Then
            Directory.CreateDirectory(Application.StartupPath & "\ouTPutDATa\")
        End If

        ' Load runs on the UI thread, so DoEvents is needed for each new status text to paint
        ' before the next slow step.
        System.Windows.Forms.Application.DoEvents()
        SessionState.PathHelper.GetSystemLanguageFill()
        mFormList = New ArrayList(100)
        ' All images share one Try, so the first missing file skips every image after it while the
        ' form keeps its defaults.
        Try
            Me.Icon = New Icon(Application.StartupPath + "\rES\bg.ico")
            Me.btnReLogin.Image = Image.FromFile(Application.StartupPath + "\rES\2.bmp")
            Me.ToolButton_Calculator.Image = Image.FromFile(Application.StartupPath + "\rES\3.bmp")
            Me.ToolButton_NotePad.Image = Image.FromFile(Application.StartupPath + "\rES\4.bmp")
            Me.btnMoreTools.Image = Image.FromFile(Application.StartupPath + "\rES\T.bmp")
            Me.btnNews.Image = Image.FromFile(Application.StartupPath + "\rES\N.bmp")
        Catch ex As Exception

        End Try


        ' Set before the early Exit Sub paths below, so a close after a failed settings read also
        ' exits directly without the exit dialog.
        DatabaseModule.xmSysExit = True
        DatabaseModule.Title = "SolleVik"
        Text = DatabaseModule.Title
        StatusLabelLeft.Text = "Getting System Setting..."
        StatusLabelRight.Text = ""
        System.Windows.Forms.Application.DoEvents()

        '10 常用工具
        If Not DatabaseModule.GetCommonToolInformation() Then
            ' Exit Sub leaves the window open but skips the first-run check, the table loads and
            ' the login dialog.
            MessageBox.Show("Error reading common tool information.", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        If Not DatabaseModule.GetSystemSetting() Then
            MessageBox.Show("Error reading system settings.", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim FirstRun As Boolean = False


        Try
            Dim mSQL As String = "SELECT * FROM SYSTEMSETTING"
            Dim olea As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(mSQL, DatabaseModule.connstr)
            ' The command builder generates the INSERT and UPDATE commands that olea.Update needs;
            ' it can only do so when the table has a primary key.
            Dim olec As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(olea)
            Dim olet As DataTable = New DataTable
            olea.Fill(olet)

            ' Only the first row is read. An empty table or a DBNull value throws, and the Catch
            ' below logs it with FirstRun left False.
            If olet.Rows(0)("FIRSTRUN") = True Then
                olet.Rows(0)("FIRSTRUN") = False
                olet.Rows(0)("CSVFILEBACKUPPATH") = Application.StartupPath & "\DATA\no_name.mdb"
                ' Update writes back only the changed row, so FIRSTRUN is False on the next start
                ' and this block runs once per settings table.
                olea.Update(olet)
                FirstRun = True
            End If


            If (FirstRun = True) Then
                'Add a datarow as current user info

                mSQL = "SELECT * FROM USERLOGIN"
                olea = New OleDb.OleDbDataAdapter(mSQL, DatabaseModule.connstr)
                olec = New OleDb.OleDbCommandBuilder(olea)
                olet = New DataTable
                olea.Fill(olet)
                Dim r As DataRow
                r = olet.NewRow

                ' The new owner row stores the default data file path in ID, with Now as its
                ' creation time; Update then inserts it.
                r("ID") = Application.StartupPath & "\DATA\default.mdb"
                r("USERNAME") = "Owner"
                r("PASSWORD") = "1"
                r("CREATEDATE") = Now
                olet.Rows.Add(r)
                olea.Update(olet)

            End If

        Catch ex As Exception
            ' Inside this Catch, Err.Number and Err.Description describe the exception just
            ' caught.
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "-New db", MessageBoxIcon.Exclamation, False)
        End Try


        StatusLabelLeft.Text = "Checking password configuration..."
        System.Windows.Forms.Application.DoEvents()

        AuditLog.LoadTable()

        StatusLabelLeft.Text = "Getting commonly used information..."
        System.Windows.Forms.Application.DoEvents()


        '读取用户配置项
        WorkspaceHelpers.LoadSettingsData()
        WorkspaceHelpers.LoadControlLayout()
        WorkspaceHelpers.LoadReportTable()
        WorkspaceHelpers.LoadThemeColors()

        StatusLabelLeft.Text = "Command Object Configuration ..."
        System.Windows.Forms.Application.DoEvents()

        WorkspaceHelpers.LoadItemTable()


        ' The title is replaced by text record 0 only after the tables above are loaded; on the
        ' first run, record 424 is then shown as a notice.
        DatabaseModule.Title = AuditLog.FormatRecordText(0, "", "") & ""

        If FirstRun Then
            MessageBox.Show(AuditLog.FormatRecordText(424, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' ShowDialog blocks Load until the login window closes.
        Dim D As frmSMLogin = New frmSMLogin
        D.ShowDialog()

    End Sub

#End Region

#Region "重新登录 - Mdi窗体引起的改变MenuItem_OpenDataFile_Click()"

    ''' <summary>
    ''' The re-login button routes into the open-data-file handler, so both show a fresh login
    ''' dialog.
    ''' </summary>
    Private Sub ToolButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnReLogin.Click

        MenuItem_OpenDataFile_Click(eventSender, eventArgs)

    End Sub

    Private Sub MenuItem_OpenDataFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim D As frmSMLogin = New frmSMLogin
        D.ShowDialog()

    End Sub

    ' The data-file maintenance dialogs: a new data file with its owner, a damaged file copied into
    ' a new one, an older file brought to this version.
    Private Sub MenuItem_NewDataFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuItem_NewDataFile.Click
        Dim D As New frmSMUserDataFile_new
        D.ShowDialog()
    End Sub

    Private Sub MenuItem_RepairDataFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuItem_RepairDataFile.Click
        Dim D As New frmSMUserDataFile_repair
        D.ShowDialog()
    End Sub

    Private Sub MenuItem_UpgradeDataFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuItem_UpgradeDataFile.Click
        Dim D As New frmSMUserDataFile_upgrade
        D.ShowDialog()
    End Sub
#End Region

    ' Saves what Load read from the settings: the user options and the control layout.
    Private Sub SaveConfig()
        WorkspaceHelpers.SaveSettingsData()
        WorkspaceHelpers.SaveControlLayout()
    End Sub


#Region "显示计算器 - 弹出窗体"
    Private Sub ToolButton_Calculator_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolButton_Calculator.Click

        ' A new calculator is created and stored in WorkspaceHelpers.CalculatorForm only when the
        ' helper finds no open child with that name; otherwise the existing one is activated.
        If Not ImeHelper.ActivateMdiChildByName("frmSMCalc") Then

            WorkspaceHelpers.CalculatorForm = New frmSMCalc
            WorkspaceHelpers.CalculatorForm.MdiParent = Me
            WorkspaceHelpers.CalculatorForm.Show()

        End If

    End Sub
#End Region
#Region "显示记事本 - 弹出窗体"
    Private Sub ToolButton_NotePad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolButton_NotePad.Click

        ' An empty filter value exits silently. A filter without AccessNotepad shows warning
        ' record 4 and exits. Only then is the notepad opened or activated.
        If Security.RecordLookup.FilterValue = "" Then Exit Sub
        If Not Security.RecordLookup.ContainsValue("AccessNotepad") Then
            MessageBox.Show(AuditLog.FormatRecordText(4, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If Not ImeHelper.ActivateMdiChildByName("frmSMNote") Then
            WorkspaceHelpers.NoteForm = New frmSMNote
            WorkspaceHelpers.NoteForm.MdiParent = Me
            WorkspaceHelpers.NoteForm.Show()

        End If
    End Sub
#End Region

#Region "网上调查 - 打开网址"
    Private Sub BtnNewsIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnMoreTools.Click
        ' Process.Start hands the address to the default browser, and any failure is ignored.
        Try
            Process.Start("http://www.survey.example/")
        Catch
        End Try
    End Sub
#End Region

#Region "我的网站 - 打开网址"
    Private Sub BtnNewsIcon3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNews.Click
        Try
            Process.Start("http://www.news.example/")
        Catch
        End Try
    End Sub
#End Region

#Region "帮助内容 - Menu_HelpContent_Click(),OpenHelpHTMLFile()"

    Private Sub Menu_HelpContent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelpContent.Click

        WorkspaceHelpers.OpenHelpHTMLFile()

    End Sub
#End Region


#Region "显示关于 - 弹出窗体"

    Private Sub Menu_AboutAccountCHECK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAboutThisSW.Click
        Dim s As New frmSMAbout
        s.ShowDialog()

    End Sub
#End Region
#Region "状态栏显示文字"

#Region "显示状态左容易 - 点击显示"

    Private Sub ShowSetStatusLeftForm(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StatusLabelLeft.Click
        ' Toggles the label. For example, "Ready" (length 5) becomes empty, and an empty text or
        ' one of a single character becomes DBName.
        If StatusLabelLeft.Text.Length > 1 Then
            StatusLabelLeft.Text = ""
        Else
            StatusLabelLeft.Text = DatabaseModule.DBName
        End If


    End Sub
#End Region

#Region "显示状态左容易 - 右键点击打开定位文件"

    Private Sub OpenSetStatusLeftForm(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles StatusLabelLeft.MouseDown
        If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
            'Right Mouse Click Event
            Try
                ' On a right click, if the label holds the path of an existing file, Explorer
                ' opens with that file selected. The quotes keep paths with spaces intact.
                If StatusLabelLeft.Text.Length > 3 AndAlso FileHelper.FileExists(StatusLabelLeft.Text) Then
                    Shell("explorer /select,""" + StatusLabelLeft.Text + """", AppWinStyle.NormalFocus)
                End If
            Catch ex As Exception
                MsgBox(Err.Description)

            End Try

        End If

    End Sub
#End Region

#Region "打开当前数据库文件所在位置 mLeftStatus"

    Private Sub btnOpenDataFileFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOpenDataFileFolder.Click
        Try
            ' Same Explorer selection for the current database file; errors, including a missing
            ' DBName, are ignored.
            If FileHelper.FileExists(DatabaseModule.DBName) Then
                Shell("explorer /select,""" + DatabaseModule.DBName + """", AppWinStyle.NormalFocus)
            End If
        Catch

        End Try

    End Sub
#End Region

#Region "显示状态左"

    ''' <summary>
    ''' Lets other forms write progress into the left status label.
    ''' </summary>
    Public Sub ShowStatusLeft(ByVal strInfo As String)
        StatusLabelLeft.Text = strInfo
    End Sub

#End Region

#Region "改变状态右"
    Public Sub ShowStatusRight(ByVal strInfo As String)
        StatusLabelRight.Text = strInfo
    End Sub
#End Region
#End Region


#Region "改变接口语言 - ChangeInterfaceLanguage()"

    ''' <summary>
    ''' Each caption comes from a numbered text record, and record 476 serves both the
    ''' open-data-file menu item and the re-login button. One Try covers all assignments, so a
    ''' failure leaves the remaining captions unchanged.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Text = AuditLog.FormatRecordText(0, "", "") & "/"
            btnFile.Text = AuditLog.FormatRecordText(475, "", "")
            btnHelp.Text = AuditLog.FormatRecordText(494, "", "")
            MenuItem_OpenDataFile.Text = AuditLog.FormatRecordText(476, "", "")
            btnOpenDataFileFolder.Text = AuditLog.FormatRecordText(521, "", "")

            btnReLogin.Text = AuditLog.FormatRecordText(476, "", "")
            Menu_Exit.Text = AuditLog.FormatRecordText(477, "", "")
            btnHelpContent.Text = AuditLog.FormatRecordText(495, "", "")
            btnAboutThisSW.Text = AuditLog.FormatRecordText(496, "", "")
            ToolButton_Calculator.Text = AuditLog.FormatRecordText(479, "", "")
            ToolButton_NotePad.Text = AuditLog.FormatRecordText(610, "", "")
            btnMoreTools.Text = AuditLog.FormatRecordText(417, "", "")
            btnNews.Text = AuditLog.FormatRecordText(418, "", "")

        Catch
        End Try

    End Sub
#End Region

#Region "启动图片滚动"
    ''' <summary>
    ''' The timer is disabled first so a pending tick cannot overwrite the static 22.ani image.
    ''' </summary>
    Public Sub StopAnimation()
        timerAnimation.Enabled = False
        Try
            StatusLabelLeft.Image = Image.FromFile(Application.StartupPath + "\rES\22.ani")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Restarts the cycle at frame 1; the first tick shows 21.bmp.
    ''' </summary>
    Public Sub StartAnimation()
        timerAnimation.Enabled = True
        AnimationIndex = 1
    End Sub

    ''' <summary>
    ''' Frames advance one per tick. For example, index 1 loads 21.bmp and becomes 2, and index 3
    ''' loads 23.bmp, becomes 4 and wraps to 1. A failed load skips the increment, so the same frame
    ''' is retried on the next tick.
    ''' </summary>
    Private Sub timerAnimation_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerAnimation.Tick
        Try
            StatusLabelLeft.Image = Image.FromFile(Application.StartupPath & "\rES\2" & AnimationIndex & ".bmp")
            AnimationIndex = AnimationIndex + 1
            If AnimationIndex > 3 Then
                AnimationIndex = 1
            End If
        Catch
        End Try
    End Sub
#End Region

End Class
