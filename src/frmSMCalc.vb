Option Compare Text

''' <summary>
''' Calculator window. The keys and the keyboard write a formula, whose value shows below it as it
''' is typed, worked out by the same evaluator as the number keypad (DataConversion.ImeHelper.EvaluateExpression).
''' "=" (or Enter) puts the value in place of the formula, so the next key goes on from it.
''' </summary>
Public Class frmSMCalc

    Private Sub frmSMCalc_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Helpers.WorkspaceHelpers.SaveFormLocation(Me)
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmSMCalc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    ''' <summary>
    ''' Each key types its own caption at the caret, replacing any selected text.
    ''' </summary>
    Private Sub Key_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click, btn8.Click, btn9.Click, btnDivide.Click, btn4.Click, btn5.Click, btn6.Click, btnMulti.Click, btn1.Click, btn2.Click, btn3.Click, btnMinus.Click, btn0.Click, btnDot.Click, btnAdd.Click, btnLeftBracket.Click, btnRightBracket.Click
        txtFormula.SelectedText = CType(sender, Button).Text
        txtFormula.Focus()
    End Sub

    ''' <summary>
    ''' A formula that does not evaluate (unfinished, or not a formula) leaves the value empty.
    ''' </summary>
    Private Sub txtFormula_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFormula.TextChanged
        Dim result As Object = ""
        If txtFormula.TextLength > 0 Then result = DataConversion.ImeHelper.EvaluateExpression(txtFormula.Text)
        If IsNumeric(result) Then
            txtValue.Text = Math.Round(CDbl(result), 8)
        Else
            txtValue.Text = ""
        End If
    End Sub

    Private Sub btnEquals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEquals.Click
        If txtValue.TextLength > 0 Then txtFormula.Text = txtValue.Text
        txtFormula.Focus()
        txtFormula.SelectionStart = txtFormula.TextLength
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Removes the selection, or else the character before the caret.
        Dim start As Integer = txtFormula.SelectionStart
        If txtFormula.SelectionLength = 0 AndAlso start > 0 Then
            txtFormula.Text = txtFormula.Text.Remove(start - 1, 1)
            txtFormula.SelectionStart = start - 1
        Else
            txtFormula.SelectedText = ""
        End If
        txtFormula.Focus()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtFormula.Text = ""
        txtFormula.Focus()
    End Sub

    Private Sub txtFormula_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFormula.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnEquals_Click(sender, e)
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub frmSMCalc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub
End Class
