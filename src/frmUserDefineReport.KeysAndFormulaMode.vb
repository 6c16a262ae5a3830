' Wires the report form's keyboard shortcuts, menu captions and cell editor to its grid. F-keys on
' the form start help, report-type switching or the formula wizard. Captions are looked up by form
' and control name. Text typed in the cell box is filtered per keystroke and, only in formula
' mode, mirrored into the active grid cell. The formula radio button swaps the grid between the
' formula table and the reference table, saving grid edits back before the swap.
Imports Helpers
Imports OleDbLookups

Partial Public Class frmUserDefineReport
    Inherits System.Windows.Forms.Form

    '*******************************************************************************************  
    'Hàm kiểm tra đối với 1 phím mà nó được bấm vào
    '*******************************************************************************************   
    Private Sub HandleFunctionKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1, F2 and F7 each start one action; any other key is ignored.
        If e.KeyCode = Keys.F1 Then
            OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            ToggleReportTypeAndCloseForms()
        ElseIf e.KeyCode = Keys.F3 Then
        ElseIf e.KeyCode = Keys.F7 Then
            OpenFormulaWizard()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        ' A failed lookup jumps straight to the empty Catch, so every control after that point
        ' keeps its previous caption.
        Try
            Call ApplyFormLanguage(Me)

            ' Each caption is found by the pair (form name, control name), so renaming a control
            ' in the designer changes the key it is looked up by.
            btnFile.Text = GetReportValue(Me.Name, btnFile.Name)
            btnEdit.Text = GetReportValue(Me.Name, btnEdit.Name)
            btnFormat.Text = GetReportValue(Me.Name, btnFormat.Name)

            mnbtnSave.Text = GetReportValue(Me.Name, mnbtnSave.Name)
            mnbtnSaveAs.Text = GetReportValue(Me.Name, mnbtnSaveAs.Name)
            mnbtnExportAs.Text = GetReportValue(Me.Name, mnbtnExportAs.Name)
            mnbtnExport_Excel.Text = GetReportValue(Me.Name, mnbtnExport_Excel.Name)
            mnbtnExport_CSV.Text = GetReportValue(Me.Name, mnbtnExport_CSV.Name)
            mnbtnExport_HTML.Text = GetReportValue(Me.Name, mnbtnExport_HTML.Name)
            mnbtnExport_PDF.Text = GetReportValue(Me.Name, mnbtnExport_PDF.Name)
            mnbtnPageSetup.Text = GetReportValue(Me.Name, mnbtnPageSetup.Name)
            mnbtnPrint.Text = GetReportValue(Me.Name, mnbtnPrint.Name)
            mnbtnPreview.Text = GetReportValue(Me.Name, mnbtnPreview.Name)

            mnbtnCut.Text = GetReportValue(Me.Name, mnbtnCut.Name)
            mnbtnCopy.Text = GetReportValue(Me.Name, mnbtnCopy.Name)
            mnbtnPaste.Text = GetReportValue(Me.Name, mnbtnPaste.Name)
            mnbtnClear.Text = GetReportValue(Me.Name, mnbtnClear.Name)
            mnbtnClear_all.Text = GetReportValue(Me.Name, mnbtnClear_all.Name)
            mnbtnClear_bkc.Text = GetReportValue(Me.Name, mnbtnClear_bkc.Name)
            mnbtnClear_content.Text = GetReportValue(Me.Name, mnbtnClear_content.Name)
            mnbtnClear_format.Text = GetReportValue(Me.Name, mnbtnClear_format.Name)

            mnbtnMerge.Text = GetReportValue(Me.Name, mnbtnMerge.Name)
            mnbtnMerge_undo.Text = GetReportValue(Me.Name, mnbtnMerge_undo.Name)
            mnbtnRow_insert.Text = GetReportValue(Me.Name, mnbtnRow_insert.Name)
            mnbtnRow_delete.Text = GetReportValue(Me.Name, mnbtnRow_delete.Name)
            mnbtnColumn_delete.Text = GetReportValue(Me.Name, mnbtnColumn_delete.Name)
            mnbtnColumn_insert.Text = GetReportValue(Me.Name, mnbtnColumn_insert.Name)

            mnbtnAutoWrap.Text = GetReportValue(Me.Name, mnbtnAutoWrap.Name)
            mnbtnNoAutoWrap.Text = GetReportValue(Me.Name, mnbtnNoAutoWrap.Name)
            mnbtnPrintable.Text = GetReportValue(Me.Name, mnbtnPrintable.Name)
            mnbtnUnPrintable.Text = GetReportValue(Me.Name, mnbtnUnPrintable.Name)

            mnbtnMoreSetting.Text = GetReportValue(Me.Name, mnbtnMoreSetting.Name)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Every keystroke in the cell box passes through ConvertEqualsKeyToShiftTab before it reaches the text.
    ''' </summary>
    Private Sub HandleKeyPressFilter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCellValue.KeyPress
        ' The event arguments are passed on whole, so the helper can change or consume the key
        ' before the text box sees it.
        Call ConvertEqualsKeyToShiftTab(e)
    End Sub

    Private Sub CommitCellValue(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCellValue.TextChanged
        ' The whole box text is written on every change, so the active cell follows the box
        ' keystroke by keystroke, but only while formula mode is on.
        If rbFormula.Checked = True Then
            Grid1.ActiveCell.Text = txtCellValue.Text
        End If
    End Sub

    ''' <summary>
    ''' Runs on both checking and unchecking of rbFormula, so each branch must fully set up its own
    ''' mode.
    ''' </summary>
    Private Sub ToggleFormulaMode(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFormula.CheckedChanged
        Try
            If rbFormula.Checked = True Then
                ' Entering formula mode reloads the grid from _formulaTable and unlocks the box,
                ' wizard button and grid for editing.
                Call PopulateGrid(_formulaTable)

                Me.txtCellValue.ReadOnly = False
                btnCellFormulaWizard.Enabled = True
                Grid1.Locked = False

            Else
                ' Grid edits are copied back before the reference table is loaded; in the reverse
                ' order the reload would overwrite the grid and the edits would be lost.
                Call CopyGridToTable()
                Call PopulateGrid(LookupHelpers.ReferenceTable)

                Me.txtCellValue.ReadOnly = True
                btnCellFormulaWizard.Enabled = False
                Grid1.Locked = True
            End If
        Catch
        End Try
    End Sub

    Private Sub OpenMoreSettingDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbtnMoreSetting.Click
        Dim frmMoreSetting As New frmUserDefineReport_moreSetting
        ' ShowDialog blocks until the settings form closes; such a form is not disposed on close,
        ' so it is disposed explicitly here.
        frmMoreSetting.ShowDialog()
        frmMoreSetting.Dispose()
    End Sub
End Class
