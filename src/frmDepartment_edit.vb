' Edits one department record in a window opened from the department list form, whose mOperation
' value picks how the fields are filled on load and what Save does. Load reads the list grid's
' current row into the two text boxes, and registers the window in the MDI form list; FormClosing
' removes it again. Save validates the input and then writes through an OleDbDataAdapter. It then
' mirrors the change into the cached DepartmentData.DepartmentTable and refreshes the list grid,
' so the list matches the database without a reload. Option Compare Text makes every string = and
' Select Case comparison here case-insensitive.
Option Compare Text

Imports System
Imports System.Data
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Windows.Forms.RichTextBoxStreamType
Imports System.Drawing.Imaging
Imports Helpers
Imports Logging
Imports Status
Imports AppConfig
Imports DataConversion
Imports App.Departments


Public Class frmDepartment_edit
    ''' <summary>
    ''' Holds an apostrophe followed by a double quote.
    ''' </summary>
    Private Const commaText = _
      "'" & """"

    Private Sub frmDepartment_edit_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Pairs with the Add at the end of Load, so the MDI list tracks only windows that are
        ' open.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmDepartment_edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dgrRow As DataGridViewRow


        ' Missing image files or layout errors are swallowed, so the form still opens without
        ' button pictures.
        Try
            btnSave.Image = Image.FromFile(Application.StartupPath & StringTable.GetResourceString(274844))
            btnCancel.Image = Image.FromFile(Application.StartupPath & StringTable.GetResourceString(274894))
            Call WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnSave, btnCancel})
            Call WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelSave, labelCancel})

        Catch

        End Try
        ' The two branches that copy cell values read from this row, so they need the list grid to
        ' have a current row.
        dgrRow = WorkspaceHelpers.DepartmentForm.dgvDBList.CurrentRow

        Select Case WorkspaceHelpers.DepartmentForm.mOperation
            Case StringTable.GetResourceString(274950)
                strDescription.Focus()

            Case StringTable.GetResourceString(274960)
                ' Cell values go through ToNumberOrDefault with an empty-string default and are
                ' then forced to String for the text box.
                strDescription.Text = CStr(ImeHelper.ToNumberOrDefault(dgrRow.Cells(StringTable.GetResourceString(274972)).Value, ""))
                strDepartmentName.Text = CStr(ImeHelper.ToNumberOrDefault(dgrRow.Cells(StringTable.GetResourceString(275004)).Value, ""))

                ' The name is locked in this mode because the save path that updates finds the
                ' existing row by this name.
                strDepartmentName.Enabled = False
                strDescription.Focus()

            Case StringTable.GetResourceString(275042)
                ' Both text boxes are read-only and Save is disabled, so this mode only shows the
                ' row.
                btnSave.Enabled = False
                strDescription.ReadOnly = True
                strDepartmentName.ReadOnly = True

                strDescription.Text = CStr(ImeHelper.ToNumberOrDefault(dgrRow.Cells(StringTable.GetResourceString(275054)).Value, ""))
                strDepartmentName.Text = CStr(ImeHelper.ToNumberOrDefault(dgrRow.Cells(StringTable.GetResourceString(275086)).Value, ""))
                btnSave.Enabled = False
            Case Else
                Close()
        End Select

        ChangeInterfaceLanguage()

        Call WorkspaceHelpers.HideWaiting()

        My.Forms.frmMDI.mFormList.Add(Me)


    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click,  _
labelSave.Click

        ' The label shares this handler, and a label click fires even when the button is disabled,
        ' so the button's state gates both.
        If btnSave.Enabled = False Then Exit Sub

        Try


            Select Case WorkspaceHelpers.DepartmentForm.mOperation
                Case StringTable.GetResourceString(275124)
                    If ValidateInput() = False Then Exit Sub
                    ' A name that already exists stops the insert before any database work, with a
                    ' warning.
                    If DepartmentData.HasDepartmentCode(strDepartmentName.Text) Then
                        MessageBox.Show(StringTable.GetResourceString(275134), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    ' Usage is logged and the window closed only when the write succeeded; on
                    ' failure the form stays open with the user's input.
                    If AppendDatabaseAndDataGridview() = True Then
                        UsageTelemetry.LogUsage(AuditLog.FormatRecordText(291, strDepartmentName.Text, StringTable.GetResourceString(275192)))
                        Close()
                    End If


                Case StringTable.GetResourceString(275202)
                    If ValidateInput() = False Then Exit Sub
                    If UpdateDatabaseAndDataGridview() = True Then
                        UsageTelemetry.LogUsage(AuditLog.FormatRecordText(291, strDepartmentName.Text, StringTable.GetResourceString(275214)))
                        Close()
                    End If

                Case StringTable.GetResourceString(275224)
                    Exit Sub
                Case Else
                    Close()
            End Select

        Catch ex As Exception

            ' Any error is routed to the audit log with the form name, not rethrown.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.GetResourceString(275236), MessageBoxIcon.Exclamation, False)


        End Try
    End Sub

    Private Function AppendDatabaseAndDataGridview() As Boolean
        Dim dsnewrow As DataRow
        Try

            Call WorkspaceHelpers.ShowWaiting(StringTable.GetResourceString(275268))


            ' OleDbCommandBuilder derives the INSERT from this SELECT, which needs the query to
            ' return a key column.
            Dim SQLstr As String = StringTable.GetResourceString(275294)
            Dim da As New OleDbDataAdapter(SQLstr, DatabaseModule.OpenUseConn())
            Dim cb As New OleDbCommandBuilder(da)
            Dim dt As New DataTable
            da.Fill(dt)

            dsnewrow = dt.NewRow()

            ' An empty description is stored as DBNull in the database but as the raw text in the
            ' cached table below.
            dsnewrow(StringTable.GetResourceString(275416)) = ImeHelper.EmptyStringToDbNull(Me.strDescription.Text)
            dsnewrow(StringTable.GetResourceString(275448)) = Me.strDepartmentName.Text
            dsnewrow(StringTable.GetResourceString(275486)) = 1

            dt.Rows.Add(dsnewrow)

            ' The database row is committed here, before the cache is touched. If a later step
            ' throws, RejectChanges undoes only the cache.
            da.Update(dt)

            dsnewrow = DepartmentData.DepartmentTable.NewRow()
            dsnewrow(StringTable.GetResourceString(275514)) = Me.strDescription.Text
            dsnewrow(StringTable.GetResourceString(275546)) = Me.strDepartmentName.Text
            dsnewrow(StringTable.GetResourceString(275584)) = 1

            DepartmentData.DepartmentTable.Rows.Add(dsnewrow)

            ' AcceptChanges marks the cached row as unchanged, so the cache shows no pending edit.
            DepartmentData.DepartmentTable.AcceptChanges()
            WorkspaceHelpers.DepartmentForm.dgvDBList.Refresh()
            Call WorkspaceHelpers.HideWaiting()

            AppendDatabaseAndDataGridview = True


        Catch ex As Exception
            DepartmentData.DepartmentTable.RejectChanges()

            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.GetResourceString(275612), MessageBoxIcon.Error, False)
            AppendDatabaseAndDataGridview = False

        End Try

    End Function

    Private Function UpdateDatabaseAndDataGridview() As Boolean
        Dim dsnewrow As DataRow

        Try
            Call WorkspaceHelpers.ShowWaiting(StringTable.GetResourceString(275640))

            ' Apostrophes are doubled for the SQL literal, e.g. O'Brien becomes O''Brien.
            Dim SQLstr As String = StringTable.GetResourceString(275666) & Replace(Me.strDepartmentName.Text, "'", "''") & StringTable.GetResourceString(275778)
            Dim da As New OleDbDataAdapter(SQLstr, DatabaseModule.OpenUseConn())
            Dim cb As New OleDbCommandBuilder(da)
            Dim dt As New DataTable
            Dim dsrows() As DataRow
            da.Fill(dt)

            ' Assumes the query found a row; if it found none, Rows(0) throws and the catch
            ' returns False.
            dsnewrow = dt.Rows(0)
            dsnewrow(StringTable.GetResourceString(275784)) = ImeHelper.EmptyStringToDbNull(Me.strDescription.Text)
            dsnewrow(StringTable.GetResourceString(275816)) = Me.strDepartmentName.Text
            dsnewrow(StringTable.GetResourceString(275854)) = 1

            da.Update(dt)

            ' The same quote doubling applies to the DataTable.Select filter; dsrows(0) likewise
            ' throws if the cache has no matching row.
            dsrows = DepartmentData.DepartmentTable.Select(StringTable.GetResourceString(275882) & Replace(Me.strDepartmentName.Text, "'", "''") & StringTable.GetResourceString(275924))
            dsnewrow = dsrows(0)
            dsnewrow(StringTable.GetResourceString(275930)) = Me.strDescription.Text
            dsnewrow(StringTable.GetResourceString(275962)) = Me.strDepartmentName.Text
            dsnewrow(StringTable.GetResourceString(276000)) = 1

            DepartmentData.DepartmentTable.AcceptChanges()
            WorkspaceHelpers.DepartmentForm.dgvDBList.Refresh()

            Call WorkspaceHelpers.HideWaiting()

            UpdateDatabaseAndDataGridview = True


        Catch ex As Exception

            DepartmentData.DepartmentTable.RejectChanges()

            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.GetResourceString(276028), MessageBoxIcon.Error, False)

            UpdateDatabaseAndDataGridview = False


        End Try

    End Function

    Private Function ValidateInput() As Boolean
        ' Only the name is required; an empty description is allowed and saved as DBNull.
        If Me.strDepartmentName.Text.Length = 0 Then
            MsgBox(AuditLog.FormatRecordText(269, StringTable.GetResourceString(276058), StringTable.GetResourceString(276068)), MsgBoxStyle.Exclamation, DatabaseModule.Title)
            Me.strDepartmentName.Focus()
            Return False
        End If

        Return True

    End Function
    Private Sub strDepartmentName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strDepartmentName.KeyPress,  _
 strDescription.KeyPress
        ' For both text boxes, one typed character is replaced by a SendKeys sequence, and Handled
        ' keeps the original out of the box.
        If CStr(e.KeyChar) = StringTable.GetResourceString(276078) Then
            SendKeys.Send(StringTable.GetResourceString(276084))
            e.Handled = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click,  _
labelCancel.Click
        Close()
    End Sub

    Private Sub frmDepartment_edit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Form-level shortcuts: F1 opens the HTML help, F2 toggles the report type and closes
        ' forms.
        Select Case e.KeyCode
            Case Keys.F1
                Call WorkspaceHelpers.OpenHelpHTMLFile()
            Case Keys.F2
                Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End Select

    End Sub

    Public Sub ChangeInterfaceLanguage()

        ' Errors while applying the language are swallowed, so the form keeps its default
        ' captions.
        Try

            Call WorkspaceHelpers.ApplyFormLanguage(Me)

        Catch

        End Try
    End Sub


End Class
