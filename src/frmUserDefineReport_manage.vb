' Lists the rows of fn_user_reports in a grid and lets the user open, create or delete a report
' from it. Load restores the layout and language, adds the form to the MDI form list and fills the
' grid, and closing removes it from that list and saves grid edits and position. Opening goes
' through the shared UserDefineReportForm field, reusing an existing report window where one is
' found, and passes it the ID in the selected row's first column. Creating and deleting both end
' by reloading the list so the grid matches the table.
Option Compare Text

Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging
Imports Status

Public Class frmUserDefineReport_manage
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub frmUserDefineReport_manage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Undoes the registration made in Load, so the MDI list never keeps a closed form.
        My.Forms.frmMDI.mFormList.Remove(Me)
        WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
        ' Position is stored only in the normal state, so a minimized or maximized size is not
        ' saved.
        If Me.WindowState = FormWindowState.Normal Then WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub frmUserDefineReport_manage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Images come from files beside the executable; any load error is swallowed so the form
        ' still opens, with buttons lacking images.
        Try
            btnOpen.Image = Image.FromFile(Application.StartupPath & "\Image\运行 .gif")
            btnNew.Image = Image.FromFile(Application.StartupPath & "\Image\tb_new.gif")
            btnDelete.Image = Image.FromFile(Application.StartupPath & "\Image\tb_del.gif")
        Catch
        End Try

        ' Position is restored before the language is applied, then the wait indicator shown by
        ' the opener is hidden.
        Call WorkspaceHelpers.RestoreFormLocation(Me)
        Call ChangeInterfaceLanguage()
        Call WorkspaceHelpers.HideWaiting()

        My.Forms.frmMDI.mFormList.Add(Me)

        Call LoadReportList()
        UsageTelemetry.LogUsage(AuditLog.FormatRecordText(352, "屏幕快捷键说明：F1=增加行，F2=打开单据列表", ""))
    End Sub

    Public Sub LoadReportList()
        Try
            ' Handlers below read cells by position, so column order matters: index 0 is passed as
            ' the report ID, 2 blocks deletion when True, 3 and 4 form the logged name, and 5
            ' names the table deleted from.
            Dim mSQLstring As String = "Select * From fn_user_reports "
            Dim mDataAdapter As New OleDb.OleDbDataAdapter(mSQLstring, DatabaseModule.OpenUseConn())
            Dim mDataTable As New DataTable
            mDataAdapter.Fill(mDataTable)
            dgvDataList.DataSource = mDataTable

            WorkspaceHelpers.StyleGridDefault(dgvDataList)
            Call WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)

        Catch
            ' On failure the error goes to the audit log and the grid keeps its previous contents.
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "窗体-Load事件", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub dgvDataList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub dgvDataList_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList.Scroll
        ' Repaints the whole grid on scroll so the custom header painting stays in step.
        Me.dgvDataList.Refresh()
    End Sub

    Private Sub frmUserDefineReport_manage_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        Me.Refresh()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        ' A new window is created, shown, then loaded; with no current row mReportID stays 0. An
        ' existing window is only activated, not reloaded, and HideWaiting runs either way.
        If ImeHelper.ActivateMdiChildByName("frmUserDefineReport") = False Then
            Call WorkspaceHelpers.ShowWaiting("frmUserDefineReport")
            WorkspaceHelpers.UserDefineReportForm = New frmUserDefineReport
            WorkspaceHelpers.UserDefineReportForm.MdiParent = My.Forms.frmMDI
            WorkspaceHelpers.UserDefineReportForm.Show()

            Dim mReportID As Integer
            If dgvDataList.CurrentRow Is Nothing Then
            Else
                mReportID = dgvDataList.CurrentRow.Cells(0).Value
            End If
            WorkspaceHelpers.UserDefineReportForm.LoadReport(mReportID)

        End If
        Call WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub dgvDataList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick
        If dgvDataList.CurrentRow Is Nothing Then Exit Sub
        ' The ID is read before the window check, so unlike the button an already open report
        ' window is reloaded with it.
        Dim mReportID As Integer = dgvDataList.CurrentRow.Cells(0).Value
        If ImeHelper.ActivateMdiChildByName("frmUserDefineReport") = False Then
            Call WorkspaceHelpers.ShowWaiting("frmUserDefineReport")
            WorkspaceHelpers.UserDefineReportForm = New frmUserDefineReport
            WorkspaceHelpers.UserDefineReportForm.MdiParent = My.Forms.frmMDI
            WorkspaceHelpers.UserDefineReportForm.Show()
            WorkspaceHelpers.UserDefineReportForm.LoadReport(mReportID)
        Else
            WorkspaceHelpers.UserDefineReportForm.LoadReport(mReportID)
        End If

        Call WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If dgvDataList.CurrentRow Is Nothing Then
                MsgBox(AuditLog.FormatRecordText(209, "当前报表列表中没有报表记录，请先新建一个报表！", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                Exit Sub
            End If

            If dgvDataList.CurrentRow.Cells(2).Value = True Then
                MsgBox(AuditLog.FormatRecordText(211, ImeHelper.ToStringOrEmpty(dgvDataList.CurrentRow.Cells("report_name").Value), "是系统自带报表，不能被删除。"), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                Exit Sub
            Else
                If MsgBox(AuditLog.FormatRecordText(210, "确实要删除所选中的报表吗？", ""), MsgBoxStyle.YesNo + MsgBoxStyle.Question, DatabaseModule.Title) = MsgBoxResult.No Then
                    Exit Sub
                End If
                Dim mTableName As String = dgvDataList.CurrentRow.Cells(3).Value & "" & dgvDataList.CurrentRow.Cells(4).Value
                ' The command builder derives the DELETE from this SELECT, which needs a key
                ' column in that table.
                Dim mSQLstring As String = "Select * From " & dgvDataList.CurrentRow.Cells(5).Value & ""
                Dim mDataAdapter As New OleDb.OleDbDataAdapter(mSQLstring, DatabaseModule.OpenUseConn())
                Dim mCommandBuilder As New OleDb.OleDbCommandBuilder(mDataAdapter)
                Dim mDataTable As New DataTable
                mDataAdapter.Fill(mDataTable)
                ' Only the first fetched row is marked deleted; an empty result makes Rows(0)
                ' throw, which lands in the Catch.
                mDataTable.Rows(0).Delete()

                mDataAdapter.Update(mDataTable)
                Call UsageTelemetry.LogUsage("已经删除报表：" & mTableName)

                Call LoadReportList()
            End If
        Catch
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "窗体-删除报表列表事件", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim mTemplateSelection As New frmUserDefineReport_new
        ' ShowDialog blocks until the template form closes; a modal form is not disposed on close,
        ' hence the explicit Dispose, and the list is reloaded whatever the outcome.
        mTemplateSelection.ShowDialog()
        mTemplateSelection.Dispose()
        Call LoadReportList()
    End Sub

    Private Sub frmUserDefineReport_manage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown '增加快捷键功能
        If e.KeyCode = Keys.F1 Then 'F1
            Call WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then 'F2
            Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Public so other code can re-apply the language; button captions are looked up by form name
    ''' and control name, and any failure leaves them unchanged.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Call WorkspaceHelpers.ApplyFormLanguage(Me)
            Call WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
            Me.btnOpen.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnOpen.Name)
            Me.btnNew.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnNew.Name)
            Me.btnDelete.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnDelete.Name)

        Catch
        End Try
    End Sub

End Class
