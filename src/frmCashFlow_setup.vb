Option Compare Text

Imports System.Data.OleDb
Imports Helpers
Imports Logging
Imports DataConversion
Imports AppConfig

Public Class frmCashFlow_setup
    Private symbol_select As String
    Private symbol_notselect As String
    Private odbatemp1 As OleDbDataAdapter
    Private DT_cashflow As DataTable

    Private Sub frmCashFlow_setup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing unregisters the form from the MDI list before the grid edits and window position
        ' are saved.
        My.Forms.frmMDI.mFormList.Remove(Me)
        WorkspaceHelpers.SaveGridEdits(Me, Me.dgvDataList)
        WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub frmCashFlow_setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' A missing or unreadable image file is ignored, and the button is left without an
            ' image.
            Me.btnCancel.Image = Image.FromFile(Application.StartupPath & "\image\cancel.png")
            Me.btnSave.Image = Image.FromFile(Application.StartupPath & "\image\save.png")
        Catch ex As Exception

        End Try

        WorkspaceHelpers.RestoreFormLocation(Me)
        WorkspaceHelpers.CenterControlsHorizontally(Me.btnSave, Me.btnCancel)
        WorkspaceHelpers.CenterControlsHorizontally(Me.labelSave, Me.labelCancel)
        ' FormatGridColumns runs here before the grid is bound, and runs again at the end of Load
        ' once the columns exist.
        ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()
        My.Forms.frmMDI.mFormList.Add(Me)

        Dim sSqlstr1 As String = "SELECT * FROM 現金流量"
        ' The adapter and table are the form's shared state: Load fills them, and btnSave_Click
        ' writes the table's changes back through the same adapter.
        odbatemp1 = New OleDbDataAdapter(sSqlstr1, DatabaseModule.OpenUseConn())
        ' The builder attaches to the adapter and generates its insert, update and delete commands
        ' from the SELECT. Without it, Update in btnSave_Click has no command to run.
        Dim objcb As OleDbCommandBuilder = New OleDbCommandBuilder(odbatemp1)
        DT_cashflow = New DataTable

        odbatemp1.Fill(DT_cashflow)
        dgvDataList.DataSource = DT_cashflow

        WorkspaceHelpers.StyleGridEditable(Me.dgvDataList)
        ' Rows cannot be added or removed here, so a save can only write edited values of existing
        ' rows.
        dgvDataList.AllowUserToAddRows = False
        dgvDataList.AllowUserToDeleteRows = False
        ' Account code, account name and attribute are shown but cannot be typed into.
        dgvDataList.Columns("會計科目代號").ReadOnly = True
        dgvDataList.Columns("會計科目名稱").ReadOnly = True
        dgvDataList.Columns("屬性").ReadOnly = True

        WorkspaceHelpers.FormatGridColumns(Me, Me.dgvDataList)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub dgvDataList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick
        Try
            ' Double-clicking the summary-account cell of a row whose 判別欄位 is True cycles its
            ' value 1 → 2 → 0 → 1. Empty or non-numeric values go to 1. A header double-click has
            ' RowIndex -1, and the exception it raises is swallowed by the Catch.
            If dgvDataList.Rows(e.RowIndex).Cells("判別欄位").Value = True Then
                If dgvDataList.Columns(e.ColumnIndex).Name = "現金流量匯類科目" Then
                    If ImeHelper.ToDoubleOrZero(dgvDataList(e.ColumnIndex, e.RowIndex).Value) = 1 Then
                        dgvDataList(e.ColumnIndex, e.RowIndex).Value = 2
                    ElseIf ImeHelper.ToDoubleOrZero(dgvDataList(e.ColumnIndex, e.RowIndex).Value) = 2 Then
                        dgvDataList(e.ColumnIndex, e.RowIndex).Value = 0
                    Else
                        dgvDataList(e.ColumnIndex, e.RowIndex).Value = 1
                    End If
                End If
            End If
        Catch

        End Try
    End Sub

    Private Sub dgvDataList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvDataList.CellFormatting
        ' Formatting changes only what is drawn. The stored 0/1/2 in the table stays as it is, and
        ' that stored number is what gets saved.
        If dgvDataList.Columns(e.ColumnIndex).Name = "屬性" Then
            e.CellStyle.BackColor = Color.LightGray
        ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "流量碼規則" Then
            e.CellStyle.BackColor = Color.LightGray
        ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "現金流量匯類科目" Then
            ' With symbol_select set to a mark, a stored 1 shows that mark, a stored 2 shows
            ' symbol_notselect, and 0 or empty shows a blank cell.
            If ImeHelper.ToDoubleOrZero(e.Value) = 1 Then
                e.Value = symbol_select
            ElseIf ImeHelper.ToDoubleOrZero(e.Value) = 2 Then
                e.Value = symbol_notselect
            Else
                e.Value = ""
            End If
            ' Blue marks rows whose value the double-click handler will cycle; grey marks rows it
            ' leaves alone.
            If dgvDataList.Rows(e.RowIndex).Cells("判別欄位").Value = True Then
                e.CellStyle.BackColor = Color.LightBlue
            Else
                e.CellStyle.BackColor = Color.LightGray
            End If
        End If
    End Sub

    Private Sub dgvDataList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub dgvDataList_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList.Scroll
        Me.Refresh()
    End Sub

    Private Sub frmCashFlow_setup_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Me.Refresh()
        WorkspaceHelpers.CenterControlsHorizontally(Me.btnSave, Me.btnCancel)
        WorkspaceHelpers.CenterControlsHorizontally(Me.labelSave, Me.labelCancel)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' If Update throws, the exception is not caught, so Close is never reached and the form
        ' stays open with the edits intact.
        odbatemp1.Update(DT_cashflow)
        Me.Close()
    End Sub

    Private Sub frmCashFlow_setup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 saves and closes like the Save button, and F2 closes without saving like Cancel.
        If e.KeyCode = Keys.F1 Then
            ' The grid's edit of the current row is ended first, as the button's focus ends it.
            Me.BindingContext(DT_cashflow).EndCurrentEdit()
            btnSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Then
            btnCancel_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Re-applies the form's language texts and column formats, then reloads the two display texts
    ''' that CellFormatting shows for values 1 and 2. If any step throws, the Catch ignores it, and
    ''' the texts set before the failing step stay in use.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
            WorkspaceHelpers.FormatGridColumns(Me, Me.dgvDataList)

            symbol_select = AuditLog.FormatRecordText(472, "現金流量匯類科目", "CashFlow")
            symbol_notselect = AuditLog.FormatRecordText(473, "現金流量匯類科目", "CashFlow")

        Catch ex As Exception

        End Try
    End Sub
End Class
