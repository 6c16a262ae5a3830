' Edits the formula text box of the formula wizard as if it had one shared caret, so buttons can
' insert symbols at the position the user last chose. Key-up and mouse events on the box save the
' caret start and selection length into _mathFunctionIndex and _cashFlowIndex. InsertText,
' Backspace and Clear read and rewrite those two fields, then move focus and the caret back into
' the box. On load the form fills the box from the report grid's active cell and registers in the
' MDI form list; OK copies the formula back to the report's cell-value box.
Option Strict Off

Partial Public Class frmUserDefineReport_formulaWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces the saved selection with Func and leaves the caret just after it. For example, with
    ''' "A+B", start 1 and length 1, inserting "*" gives "A" &amp; "*" &amp; "B" = "A*B" with the
    ''' caret at 2.
    ''' </summary>
    Private Sub InsertText(ByVal Func As String)
        Try
            ' An empty box ignores the saved positions and becomes just Func.
            If Len(Me.txtFormula.Text) <= 0 Then
                Me.txtFormula.Text = Func
                _mathFunctionIndex = Len(Func)
                _cashFlowIndex = 0
            Else
                Dim strTemp As String
                strTemp = Me.txtFormula.Text.Substring(0, _mathFunctionIndex)
                strTemp &= Func
                ' If the saved positions lie beyond the current text, Substring throws and the
                ' Catch shows the message instead.
                strTemp &= Me.txtFormula.Text.Substring(_mathFunctionIndex + _cashFlowIndex, Len(Me.txtFormula.Text) - _mathFunctionIndex - _cashFlowIndex)

                Me.txtFormula.Text = strTemp
                _mathFunctionIndex += Len(Func)
                _cashFlowIndex = 0
            End If

            ' A button click moves focus away, so focus and caret are restored from the saved
            ' fields.
            Me.txtFormula.Focus()
            Me.txtFormula.SelectionStart = _mathFunctionIndex
            Me.txtFormula.SelectionLength = _cashFlowIndex
        Catch ex As System.Exception
            MessageBox.Show(Err.Description)
        End Try
    End Sub

    '根据光标、选择区的位置，删掉1个字符
    Private Sub Backspace()
        Try
            Dim strTemp As String
            ' A selection is deleted whole and the caret stays at its start.
            If _cashFlowIndex > 0 Then
                strTemp = Me.txtFormula.Text.Substring(0, _mathFunctionIndex)
                strTemp &= Me.txtFormula.Text.Substring(_mathFunctionIndex + _cashFlowIndex, Len(Me.txtFormula.Text) - _mathFunctionIndex - _cashFlowIndex)
                Me.txtFormula.Text = strTemp

                _cashFlowIndex = 0
            Else
                ' With no selection and the caret at 0, nothing lies before it, so nothing
                ' changes.
                If _mathFunctionIndex <= 0 Then
                    Exit Sub
                End If
                ' Removes the one character before the caret. For example, "12+3" with the caret
                ' at 3 becomes "123" with the caret at 2.
                strTemp = Me.txtFormula.Text.Substring(0, _mathFunctionIndex - 1)
                strTemp &= Me.txtFormula.Text.Substring(_mathFunctionIndex, Len(Me.txtFormula.Text) - _mathFunctionIndex)

                Me.txtFormula.Text = strTemp

                _mathFunctionIndex -= 1
                _cashFlowIndex = 0
            End If

            Me.txtFormula.Focus()
            Me.txtFormula.SelectionStart = _mathFunctionIndex
            Me.txtFormula.SelectionLength = _cashFlowIndex
        Catch ex As System.Exception
            MessageBox.Show(Err.Description)
        End Try
    End Sub

    Private Sub OnParamKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFormula.KeyPress, txtAbsPrm.KeyPress, txtEndCell.KeyPress, txtEndCode.KeyPress, txtMathPrm1.KeyPress, txtMathPrm2.KeyPress, txtMathPrm3.KeyPress, txtMathPrm4.KeyPress, txtMathPrm5.KeyPress, txtMathPrm6.KeyPress, txtPeriod.KeyPress, txtStartCell.KeyPress, txtStartCode.KeyPress, txtYear.KeyPress
        ' Every parameter box and the formula box route key presses through the same shared check.
        Helpers.WorkspaceHelpers.CheckIsExcludeChar(e)
    End Sub

    Private Sub OnFormulaKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFormula.KeyUp
        SaveSelection()
    End Sub

    ''' <summary>
    ''' Runs on MouseClick, and the next handler on MouseUp, so a mouse selection is saved either
    ''' way.
    ''' </summary>
    Private Sub OnFormulaMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtFormula.MouseClick
        SaveSelection()
    End Sub

    Private Sub OnFormulaMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtFormula.MouseUp
        SaveSelection()
    End Sub

    ''' <summary>
    ''' The caret is saved after every key or mouse release so it is still known once a button takes
    ''' focus.
    ''' </summary>
    Private Sub SaveSelection()
        _mathFunctionIndex = Me.txtFormula.SelectionStart
        _cashFlowIndex = Me.txtFormula.SelectionLength
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Resets the saved positions along with the text so later inserts start at 0.
        Me.txtFormula.Text = ""
        _mathFunctionIndex = 0
        _cashFlowIndex = 0

        Me.txtFormula.Focus()
        Me.txtFormula.SelectionStart = _mathFunctionIndex
        Me.txtFormula.SelectionLength = _cashFlowIndex
    End Sub

    Private Sub OnInsertSymbol1Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEqual.Click
        InsertText("=")
    End Sub

    Private Sub OnInsertSymbol2Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        InsertText("+")
    End Sub

    Private Sub OnInsertSymbol3Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinus.Click
        InsertText("-")
    End Sub

    Private Sub OnInsertSymbol4Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMultiply.Click
        InsertText("*")
    End Sub

    Private Sub OnInsertSymbol5Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDivide.Click
        InsertText("/")
    End Sub

    Private Sub OnInsertSymbol6Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeftBracket.Click
        InsertText("(")
    End Sub

    Private Sub OnInsertSymbol7Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRightBracket.Click
        InsertText(")")
    End Sub

    Private Sub OnBackspaceClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackSpace.Click
        Backspace()
    End Sub

    Private Sub OnBackspaceTwiceClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackSpace.DoubleClick
        ' Runs the single-character delete twice, so each call uses the caret the first left.
        Backspace()
        Backspace()
    End Sub

    Private Sub OnCancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labelCancel.Click, btnCancel.Click
        Me.Close()
    End Sub

    Private Sub OnFormClosingUntrack(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Paired with the Add in OnFormLoad so the MDI list drops the form when it closes.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Missing icon files are ignored by the empty Catch, and the buttons are left without
            ' images.
            btnOK.Image = Image.FromFile(Application.StartupPath + "\pic\OK.ico")
            btnCancel.Image = Image.FromFile(Application.StartupPath + "\pic\cancel.ico")
            btnInputStartCode.Image = Image.FromFile(Application.StartupPath + "\pic\input.ico")
            btnInputEndCode.Image = Image.FromFile(Application.StartupPath + "\pic\input.ico")
        Catch
        End Try
        Me.ChangeInterfaceLanguage()
        Helpers.WorkspaceHelpers.HideWaiting()
        ' Registers the open form with the MDI parent; OnFormClosingUntrack removes it again.
        My.Forms.frmMDI.mFormList.Add(Me)

        Try
            Dim strFormula As String
            ' Starts from the report grid's active cell text; any failure here leaves the box
            ' unchanged.
            strFormula = DataConversion.ImeHelper.ToStringOrEmpty(Helpers.WorkspaceHelpers.UserDefineReportForm.Grid1.ActiveCell.Text)
            Me.txtFormula.Text = strFormula
        Catch
        End Try
        Me.LoadFormulaLists()
    End Sub

    Private Sub OnOkClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labelOK.Click, btnOK.Click
        Try
            ' Hands the edited formula to the report form's cell-value box instead of writing the
            ' grid directly.
            Helpers.WorkspaceHelpers.UserDefineReportForm.txtCellValue.Text = Me.txtFormula.Text
            Me.Close()
        Catch
        End Try
    End Sub
End Class
