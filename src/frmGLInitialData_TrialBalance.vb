' Shows every row of facTrialBalance in a read-only-style grid inside the MDI parent, with export
' to Excel and a help tip. Load restores the saved window position, fills and formats the grid,
' applies language strings, hides the waiting indicator and then adds the form to
' frmMDI.mFormList. FormClosing removes it from that list and saves grid edits and the window
' location. The help text is stored in btnHelpTip.Tag by ChangeInterfaceLanguage and shown by the
' help button. F1 opens help and F2 hands off to ToggleReportTypeAndCloseForms.
Option Compare Text

Imports Helpers
Imports AppConfig
Imports Logging

Public Class frmGLInitialData_TrialBalance

    Public Sub New(ByVal strTitle As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The title is set after InitializeComponent because labelTitle only exists once the
        ' designer code has run.
        labelTitle.Text = strTitle

    End Sub

    Private Sub frmGLInitialData_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'Remove from list of MDI Form
        My.Forms.frmMDI.mFormList.Remove(Me)

        WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
        WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

#Region "LOAD PERMISSION"
    Private Sub frmGLInitialData_TrialBalance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Any failure loading an icon is swallowed, so a missing image file leaves the button
            ' without an image and the form still loads.
            btnExportExcel.Image = Image.FromFile(Application.StartupPath & "\Resources\images\excel.ico")
            btnHelpTip.Image = Image.FromFile(Application.StartupPath & "\Resources\images\help.gif")
        Catch

        End Try
        WorkspaceHelpers.RestoreFormLocation(Me)
        'Load data
        Try
            ' If opening or filling fails, the error goes to the audit log and the grid stays
            ' unbound, but styling and language setup still run.
            Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("SELECT * FROM facTrialBalance", DatabaseModule.OpenUseConn())
            Dim dt As DataTable = New DataTable()
            da.Fill(dt)
            dgvDataList.DataSource = dt
        Catch
            'Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & " - frmGLInitialData_TrialBalance Load", MessageBoxIcon.Exclamation, False)

        End Try

        WorkspaceHelpers.StyleGridDefault(dgvDataList)
        'Change column Caption, Type and Width in DataGridView
        WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
        'Change interface language
        ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()
        'Add Form to List
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

#End Region
    Private Sub btnExportExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportExcel.Click
        WorkspaceHelpers.ExportGridToExcel(dgvDataList, Me.Text, 1)
    End Sub

#Region "GOHELP,GOLIST"

    Private Sub frmGLInitialData_TrialBalance_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                'Call Help
                WorkspaceHelpers.OpenHelpHTMLFile()
            Case Keys.F2
                WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End Select
    End Sub

#End Region


    Public Sub ChangeInterfaceLanguage()
        Try
            'Change language for Form
            WorkspaceHelpers.ApplyFormLanguage(Me)
            ' Column formatting is repeated here so that captions follow the current language,
            ' which means Load formats the columns twice.
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
            'Change language for ToolStripButton
            btnExportExcel.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnExportExcel.Name)
            btnHelpTip.Text = WorkspaceHelpers.GetReportValue(Me.Name, btnHelpTip.Name)
            'Change tooltip for ToolStripButton
            btnHelpTip.Tag = WorkspaceHelpers.GetReportValue(Me.Name, "btnHelpTip_Tip")
        Catch
        End Try
    End Sub

    Private Sub dgvDataList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    'Resize Form
    Private Sub frmType_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        ' Forces a full repaint, so headers drawn by PaintGridHeader are redrawn after resizing.
        Me.Refresh()
    End Sub

    Private Sub dgvDataList_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList.Scroll
        Me.Refresh()
    End Sub

    Private Sub btnHelpTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpTip.Click
        ' CStr turns an unset Tag into an empty string, so the box is blank if the tip was never
        ' loaded.
        MessageBox.Show(CStr(btnHelpTip.Tag), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
