' Shows one database table in an editable grid on a form that sits in the main MDI window, and
' writes the user's edits back to the database. GridLoad fills the shared DataAdapter and
' DataTable fields, binds the table to the grid and sizes the columns. The Save button reads those
' same fields, so a load must succeed before a save can work. Saving commits any pending cell
' edit, cleans up the Selec column, and pushes the changes through the adapter. It then reloads
' the grid.
Option Compare Text

Imports SolleVik.frmMDI
Imports System.Data.OleDb
Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging
Imports Text2

Public Class frmGLCodeClass_edit

#Region " Declare variables for data access "
    ''' <summary>
    ''' Recreated by every GridLoad call, and its command builder produces the update commands that
    ''' btnSave_Click depends on.
    ''' </summary>
    Private DataAdapter As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Bound to the grid as its DataSource, so grid edits become row changes here and GetChanges
    ''' reports them on save.
    ''' </summary>
    Private DataTable As DataTable
#End Region

    ' "Selec" is the code column DataGrid1_CellFormatting greys out. The name column and the
    ' class SELECT are empty strings; the icons sit in the IconToolbar folder.
    Private Const csSelec As String = "Selec"
    Private Const csName As String = ""
    Private Const csIconToolbar As String = "/IconToolbar/"

    Private Function csSelectObj(ByVal objectType As Integer) As String
        Return ""
    End Function

    ''' <summary>
    ''' The form takes itself off the MDI open-form list, then stores the grid layout and the window
    ''' position for the next time it opens.
    ''' </summary>
    Private Sub frmGLCodeClass_edit_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
        WorkspaceHelpers.SaveGridEdits(Me, Me.dgvDataList)
        WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    ''' <summary>
    ''' An icon that fails to load is ignored, and the button keeps its text. Loading comes before
    ''' the language pass, so FormatGridColumns finds the grid's columns already built. The form
    ''' joins the MDI list only after it is fully set up.
    ''' </summary>
    Private Sub frmGLCodeClass_edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        WorkspaceHelpers.RestoreFormLocation(Me)
        System.Windows.Forms.Application.DoEvents()
        Try
            ' Load icon to toolbar buttons
            btnRefresh.Image = Image.FromFile(Application.StartupPath & csIconToolbar & "ic_refresh.bmp")
            btnSave.Image = Image.FromFile(Application.StartupPath & csIconToolbar & "ic_save.gif")
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & csIconToolbar & "ic_Office/excel.ico")
        Catch
        End Try

        WorkspaceHelpers.StyleGridEditable(Me.dgvDataList)
        ' Users cannot add or delete rows, so a save only ever writes changes to rows that already
        ' exist.
        Me.dgvDataList.AllowUserToAddRows = False
        Me.dgvDataList.AllowUserToDeleteRows = False

        ' Load data to DGV
        GridLoad()

        Me.ChangeInterfaceLanguage()

        WorkspaceHelpers.HideWaiting()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

#Region " GridLoad "
    ''' <summary>
    ''' A new adapter and command builder replace the old ones on each call. The command builder
    ''' generates the update commands from the select command. Any failure, including a failed
    ''' connection or query, only shows a warning, and whatever the fields held at that point stays
    ''' in place.
    ''' </summary>
    Private Sub GridLoad()
        Try
            Dim SelectString As String = csSelectObj(8)
            DataAdapter = New OleDb.OleDbDataAdapter(SelectString, DatabaseModule.OpenUseConn())
            Dim DataBuilder As New OleDb.OleDbCommandBuilder(DataAdapter)

            'Filling the DataSet with the data
            DataTable = New DataTable
            ' The new table replaces the old one, so unsaved edits are lost when Refresh is
            ' clicked.
            DataAdapter.Fill(DataTable)

            ' Filling the grid
            dgvDataList.DataSource = DataTable

            ' Resizes the control and setting column width
            WorkspaceHelpers.FormatGridColumns(Me, Me.dgvDataList)
        Catch ex As Exception
            MessageBox.Show(ex.Message, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
#End Region

#Region " Export To Excel "
    Private Sub btnExportToExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        WorkspaceHelpers.ExportGridToExcel(Me.dgvDataList, Me.Text, 1)
    End Sub
#End Region

#Region "   Change back color to lightgray    "
    Private Sub DataGrid1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvDataList.CellFormatting
        ' Option Compare Text makes this name match case-insensitive. The cell is set read-only
        ' every time it is formatted, so this column stays read-only after a reload as well.
        If dgvDataList.Columns(e.ColumnIndex).Name = "Selec" Then
            e.CellStyle.BackColor = Color.LightGray
            dgvDataList(e.ColumnIndex, e.RowIndex).ReadOnly = True
        End If
    End Sub
#End Region

#Region " Draw Row's Number "
    Private Sub dgv_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub
#End Region

    ''' <summary>
    ''' Setting Cancel stops the grid from raising its own exception after the warning is shown, and
    ''' the user stays in the bad cell.
    ''' </summary>
    Private Sub dataGrid_erroralert(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        MessageBox.Show(AuditLog.FormatRecordText(490, "DataInvalid", "Invalid data"), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        e.Cancel = True
    End Sub

    Private Sub frmMat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Errors are swallowed, so a missing translation leaves the current captions in place. Each
    ''' button caption is looked up by the form name and the button name.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)

            Me.btnRefresh.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnRefresh.Name)
            Me.btnSave.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnSave.Name)
            Me.btnExportToExcel.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnExportToExcel.Name)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A full repaint after scrolling makes PaintGridHeader redraw the headers of rows that have
    ''' just come into view.
    ''' </summary>
    Private Sub dgvDataList_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList.Scroll
        Me.dgvDataList.Refresh()
    End Sub

    Private Sub frmGLCodeClass_edit_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Me.dgvDataList.Refresh()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        GridLoad()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' EndEdit pushes the cell still being edited into the DataTable. Without it,
            ' GetChanges below would not see that edit.
            Me.dgvDataList.EndEdit()
            Me.Validate()
        Catch
            MessageBox.Show(AuditLog.FormatRecordText(490, "DataInvalid", "Invalid data"), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        ' Kiem tra da co su thay doi du lieu trong dataset hay chua
        If Me.DataTable Is Nothing OrElse Me.DataTable.GetChanges Is Nothing Then
            Exit Sub
        End If

        ' Bo xung ma con cho cac truong khong hop le
        Dim KeepDataGrid As DataRow
        For Each KeepDataGrid In Me.DataTable.Rows
            ' An empty Selec becomes "XXX" followed by the name column. A value that is too long
            ' is cut down, so a 60-character code keeps only its first 50 characters.
            If ImeHelper.ToStringOrEmpty(KeepDataGrid(csSelec)).Length = 0 Then
                KeepDataGrid(csSelec) = "XXX" & KeepDataGrid(csName)
            Else
                KeepDataGrid(csSelec) = TextHelper.Left(CStr(KeepDataGrid(csSelec)), 50)
            End If
        Next

        WorkspaceHelpers.ShowWaiting("Saving data...")

        ' Dua dataset vao csdl
        Try
            ' If the update fails, the edits remain pending in the DataTable, so the user can
            ' correct them and save again.
            DataAdapter.Update(DataTable)  ' Write DataSet content back to DataBase
        Catch
            WorkspaceHelpers.HideWaiting()
            MessageBox.Show(AuditLog.FormatRecordText(488, "ErrorUpdate", "Update failed"), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        DataTable.AcceptChanges()
        ' Reloading shows the values as the database now holds them.
        GridLoad()
        WorkspaceHelpers.HideWaiting()
    End Sub

End Class
