' Edits one entry of a user-defined detail list in a dialog whose mode comes from
' WorkspaceHelpers.AuditItemUserDefine1Form.mOperation. "NewRow" inserts a record,
' "NewRowFromCopy" updates the record whose name matches, and "Observe" shows the record
' read-only. Load fills the fields from the owning form's current grid row. Save writes through an
' OleDb adapter to 质量单位, then mirrors the change into SetupData.SetupTable so the grid shows it
' without a requery. The form adds itself to frmMDI.mFormList on load and removes itself when
' closing.
Option Compare Text
Option Explicit On
Option Strict On

Imports VB = Microsoft.VisualBasic
Imports App.Setup
Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging
Imports Status

Public Class frmAuditItem_userDefine1_edit
    Private Const QuoteChars As String = "'"""
#Region "启动与关闭"
    Private Sub frmAuditItem_userDefine1_edit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub
    Private Sub frmAuditItem_userDefine1_edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mrow As DataGridViewRow
        Try
            ' If an icon file is missing, FromFile throws and the empty Catch lets the form open
            ' anyway, but the centering calls below are then skipped too.
            Me.btnSave.Image = Image.FromFile(Application.StartupPath + "\Save.ico")
            Me.btnCancel.Image = Image.FromFile(Application.StartupPath + "\Exit.ico")
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnSave, btnCancel})
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelSave, labelCancel})
        Catch
        End Try

        '根据操作不同，分别执行以下操作
        mrow = WorkspaceHelpers.AuditItemUserDefine1Form.dgvDBList.CurrentRow
        Select Case WorkspaceHelpers.AuditItemUserDefine1Form.mOperation
            Case "NewRow"
                Me.strDescription.Focus()
            Case "NewRowFromCopy"
                Me.strDescription.Text = CStr(ImeHelper.ToNumberOrDefault(mrow.Cells("常规_备注").Value, ""))
                Me.strUserDefine1.Text = CStr(ImeHelper.ToNumberOrDefault(mrow.Cells("自定义明细1_名称").Value, ""))
                ' The name is locked in copy mode because ModifyData finds both the database row
                ' and the in-memory row by this name, so it acts as the key.
                Me.strUserDefine1.Enabled = False
                Me.strDescription.Focus()
            Case "Observe"
                Me.btnSave.Enabled = False
                Me.strDescription.ReadOnly = True
                Me.strUserDefine1.ReadOnly = True
                Me.strDescription.Text = CStr(ImeHelper.ToNumberOrDefault(mrow.Cells("常规_备注").Value, ""))
                Me.strUserDefine1.Text = CStr(ImeHelper.ToNumberOrDefault(mrow.Cells("自定义明细1_名称").Value, ""))
                Me.btnSave.Enabled = False
            Case Else
                Me.Close()
        End Select
        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub
#End Region

#Region "保存"
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, labelSave.Click
        ' The label shares this handler, so this guard keeps a label click from saving while the
        ' button is disabled, as it is in Observe mode.
        If Not Me.btnSave.Enabled Then Exit Sub
        Try
            Select Case WorkspaceHelpers.AuditItemUserDefine1Form.mOperation
                Case "NewRow"
                    If Not CheckConditionIsSatisfied() Then Exit Sub
                    ' A duplicate name is rejected before the insert, so AddData never adds a
                    ' second record with the same name.
                    If SetupData.HasDefinedCode(Me.strUserDefine1.Text) Then MessageBox.Show("该自定义明细1已存在！", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
                    If AddData() Then
                        UsageTelemetry.LogUsage(AuditLog.FormatRecordText(291, Me.strUserDefine1.Text, "Add"))
                        Me.Close()
                    End If
                Case "NewRowFromCopy"
                    If Not CheckConditionIsSatisfied() Then Exit Sub
                    If ModifyData() Then
                        UsageTelemetry.LogUsage(AuditLog.FormatRecordText(291, Me.strUserDefine1.Text, "Modify"))
                        Me.Close()
                    End If
                Case "Observe"
                    Exit Sub
                Case Else
                    Me.Close()
            End Select
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + "->btnSave_Click", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    Private Function AddData() As Boolean
        Try
            WorkspaceHelpers.ShowWaiting("正在保存，请稍候...")
            Dim str As String = "Select * From 质量单位"
            Dim da As New OleDb.OleDbDataAdapter(str, DatabaseModule.OpenUseConn())
            ' The command builder derives the INSERT or UPDATE that da.Update runs from the select
            ' text, so the adapter must stay alive until Update.
            Dim cbd As New OleDb.OleDbCommandBuilder(da)
            Dim dt As New DataTable
            ' The whole table is loaded here only so that NewRow gets the right schema. Only the
            ' added row is sent on Update.
            da.Fill(dt)
            Dim mNewRow As DataRow
            mNewRow = dt.NewRow
            ' A blank description is stored as DBNull in the database, but as an empty string in
            ' the in-memory copy below.
            mNewRow("备注") = ImeHelper.EmptyStringToDbNull(Me.strDescription.Text)
            mNewRow("名称") = Me.strUserDefine1.Text
            mNewRow("最近操作人员") = 1
            dt.Rows.Add(mNewRow)
            da.Update(dt)
            '修改数据网格中的数据
            mNewRow = SetupData.SetupTable.NewRow
            mNewRow("常规_备注") = Me.strDescription.Text
            mNewRow("自定义明细1_名称") = Me.strUserDefine1.Text
            mNewRow("常规_最近操作人员") = 1

            SetupData.SetupTable.Rows.Add(mNewRow)
            ' AcceptChanges fixes the new row as unchanged. Any later RejectChanges in the Catch
            ' can then only undo edits made after this point.
            SetupData.SetupTable.AcceptChanges()
            WorkspaceHelpers.AuditItemUserDefine1Form.dgvDBList.Refresh()
            WorkspaceHelpers.HideWaiting()
            Return True
        Catch
            ' If the database Update fails, SetupTable has not been touched yet, so RejectChanges
            ' only discards edits that were still pending.
            SetupData.SetupTable.RejectChanges()
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + "->AddData", MessageBoxIcon.Error, False)
            Return False
        End Try
    End Function
    Private Function ModifyData() As Boolean
        Try
            WorkspaceHelpers.ShowWaiting("正在保存，请稍候...")
            ' OleDb matches ? placeholders by position, not by name, so the order in which
            ' parameters are added is what counts.
            Dim str As String = "Select * From 质量单位 where 名称=?"
            Dim da As New OleDb.OleDbDataAdapter(str, DatabaseModule.OpenUseConn())
            da.SelectCommand.Parameters.AddWithValue("名称", Me.strUserDefine1.Text)
            Dim cbd As New OleDb.OleDbCommandBuilder(da)
            Dim dt As New DataTable
            da.Fill(dt)
            Dim mNewRow As DataRow
            ' If no record has this name, Rows(0) throws, and the Catch returns False after
            ' logging the error.
            mNewRow = dt.Rows(0)
            mNewRow("备注") = ImeHelper.EmptyStringToDbNull(Me.strDescription.Text)
            mNewRow("名称") = Me.strUserDefine1.Text
            mNewRow("最近操作人员") = 1
            ' Generating this UPDATE needs key column information from 质量单位. Without it, the
            ' builder cannot build the statement and the save fails.
            da.Update(dt)
            '修改数据网格中的数据
            Dim drs() As DataRow
            ' Single quotes are doubled to keep the filter literal valid. For example, a'b becomes
            ' 自定义明细1_名称='a''b'.
            drs = SetupData.SetupTable.Select("自定义明细1_名称='" + Me.strUserDefine1.Text.Replace("'", "''") + "'")
            ' By this point the database write has already been sent, so an exception here only
            ' rolls back the in-memory table.
            mNewRow = drs(0)
            mNewRow("常规_备注") = Me.strDescription.Text
            mNewRow("自定义明细1_名称") = Me.strUserDefine1.Text
            mNewRow("常规_最近操作人员") = 1
            SetupData.SetupTable.AcceptChanges()
            WorkspaceHelpers.AuditItemUserDefine1Form.dgvDBList.Refresh()
            WorkspaceHelpers.HideWaiting()
            Return True
        Catch
            SetupData.SetupTable.RejectChanges()
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + "->ModifyData", MessageBoxIcon.Error, False)
            Return False
        End Try
    End Function
#End Region

#Region "输入检查"
    Private Function CheckConditionIsSatisfied() As Boolean
        ' Only an empty name is rejected. A name made of spaces passes this check.
        If Me.strUserDefine1.Text.Length = 0 Then
            MsgBox(AuditLog.FormatRecordText(269, "MESSAGE", "Aux1NameEmpty"), MsgBoxStyle.Exclamation, DatabaseModule.Title)
            strUserDefine1.Focus()
            Return False
        End If
        Return True
    End Function
    Private Sub strRegName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strUserDefine1.KeyPress, strDescription.KeyPress
        ' Setting Handled stops a typed apostrophe from reaching either text box.
        If CStr(e.KeyChar) = "'" Then
            SendKeys.Send("")
            e.Handled = True
        End If
    End Sub
#End Region

#Region "其他事件"
    Private Sub Cancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub
    Private Sub Me_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub
#End Region

#Region "本地化"
    ''' <summary>
    ''' This is public so the language can be applied again to an open form. Any failure leaves the
    ''' current captions unchanged.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub
#End Region

End Class
