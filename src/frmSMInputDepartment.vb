' Lets the user pick a department from a grid and returns the chosen name to the caller through
' the array passed to the constructor. Load restores the window position, loads the button images,
' binds the grid to DepartmentData.DepartmentTable and preselects the row matching the array's
' first element. Load also registers the form in frmMDI.mFormList, and closing removes it. Closing
' also saves grid edits and the window position. OK writes the selected name into element 0 before
' closing, so the caller reads that element after the form closes.
Option Compare Text

Imports Helpers
Imports Logging
Imports AppConfig
Imports App.Departments

Public Class frmSMInputDepartment

    Public CurrentOperation As String = ""

    ''' <summary>
    ''' Holds the caller's own array reference, so the write in btnOK_Click is visible to the
    ''' caller. Element 0 must exist, or Load fails when it checks the length.
    ''' </summary>
    Private ParametersList As String()

    Public Sub New(ByVal strDepartmentName() As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ParametersList = strDepartmentName

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub frmDepartment_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
    Handles MyBase.FormClosing

        ' Undoes the registration made at the end of Load, then persists grid edits and the window
        ' location.
        My.Forms.frmMDI.mFormList.Remove(Me)
        SaveGridEdits(Me, dgvDepartment)
        SaveFormLocation(Me)

    End Sub

    Private Sub frmDepartment_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        ' Only images that were actually assigned are disposed. A button whose file failed to load
        ' still has Nothing.
        If btnOK.Image IsNot Nothing Then btnOK.Image.Dispose()
        If btnCancel.Image IsNot Nothing Then btnCancel.Image.Dispose()
        If btnEdit.Image IsNot Nothing Then btnEdit.Image.Dispose()

    End Sub

    Private Sub frmDepartment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        RestoreFormLocation(Me)
        System.Windows.Forms.Application.DoEvents()

        Try
            ' If one file is missing, the empty Catch skips the remaining assignments, so later
            ' buttons stay without images.
            btnOK.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\images\Class31Button2.jpg")
            btnCancel.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\images\Class31Button1.jpg")
            btnEdit.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\images\Class31Button12.jpg")
        Catch
        End Try

        FillTables()

        ' Preselection runs only when the caller passed a nonempty name.
        If (ParametersList(0).Length > 0) Then
            SetCurrentcell(ParametersList(0))
        End If


        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)

    End Sub

    Private Sub FillTables()

        Try

            dgvDepartment.DataSource = DepartmentData.DepartmentTable
            StyleGridDefault(dgvDepartment)
            FormatGridColumns(Me, dgvDepartment)

        Catch Exc As Exception
            WriteAuditEntry(Err.Number, Err.Description, Me.Name & "->FillTables()", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    Private Sub SetCurrentcell(ByVal strValue As String)

        Dim row As DataGridViewRow

        Try

            For Each row In dgvDepartment.Rows

                ' Under Option Compare Text this comparison ignores case. The first matching row
                ' wins, and any error is swallowed, leaving the grid's default current cell.
                If row.Cells("aenNamE").Value = strValue Then
                    dgvDepartment.CurrentCell = row.Cells("cwSerialnumbeR")
                    Exit Sub
                End If

            Next

        Catch
        End Try

    End Sub

    Private Sub dgvDepartment_CellPainting(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) _
    Handles dgvDepartment.CellPainting

        PaintGridHeader(sender, e)

    End Sub

    Private Sub frmDepartment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles Me.KeyDown

        If e.KeyCode = Keys.F1 Then
            OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            ToggleReportTypeAndCloseForms()
        End If

    End Sub

    Public Sub ChangeInterfaceLanguage()

        Try
            ApplyFormLanguage(Me)
            FormatGridColumns(Me, dgvDepartment)
        Catch
        End Try

    End Sub

    Private Sub frmDepartment_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.ResizeEnd

        Me.Refresh()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click

        Dim StrDisplay As String = ""

        If dgvDepartment.RowCount = 0 Then
            Exit Sub
        End If

        ' With no selected row, StrDisplay stays empty and falls through to the warning below.
        If dgvDepartment.SelectedRows.Count > 0 Then

            StrDisplay = CType(dgvDepartment.SelectedRows(0).Cells("aenNamE").Value, String)

            If StrDisplay.Length <= 0 Then
                StrDisplay = ""
            End If

        End If

        ' An empty name counts as no choice: warn the user, move focus to Cancel, and keep the
        ' form open without touching the caller's array.
        If StrDisplay.Length = 0 Then
            MsgBox(FormatRecordText(73, "", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
            Me.btnCancel.Focus()
            Exit Sub
        End If

        ParametersList(0) = StrDisplay

        Me.Close()

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        ' The edit form is modal, so FillTables rebinds the grid only after it has closed.
        Using frmInsert As New frmDepartment
            frmInsert.ShowDialog()
        End Using
        FillTables()

    End Sub

End Class
