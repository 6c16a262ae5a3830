' Lets the user build a number as a formula, typed or entered through on-screen digit and operator
' buttons, and hands the evaluated value back to the caller. The caller passes a string array:
' element 0 seeds the formula and receives the result when Enter is pressed, while Cancel leaves
' it unchanged. Two fields hold a caret position and selection length. Key and mouse events copy
' them from the text box, and the button handlers use them to splice text in or delete it. After
' each edit the formula is used as is when numeric or passed to ImeHelper.EvaluateExpression, and
' the value box rounds or blanks what it receives.
Imports DataConversion
Imports Helpers

Public Class frmSMInputNumber
    Private Sub btnEnter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelEnter.Click, btnEnter.Click
        ' Writes the value box, not the formula, into the caller's array, so the caller gets the
        ' evaluated and rounded number, or an empty string when evaluation failed.
        mstrNumber(0) = txtValue.Text : Me.Close() : End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelCancel.Click, btnCancel.Click
        Me.Close() : End Sub
    ''' <summary>
    ''' Caret index within txtFormula, used by Func and btnBack_Click as the insertion or deletion
    ''' point; it must stay between 0 and the text length, or Substring throws and the Catch blanks
    ''' the value box.
    ''' </summary>
    Dim mintStartPos As Integer
    ''' <summary>
    ''' Count of selected characters from mintStartPos; when above zero the next insertion replaces
    ''' them and Back deletes them.
    ''' </summary>
    Dim mintLength As Integer
    ''' <summary>
    ''' Array shared with the caller, so writing element 0 is how the result travels back out of
    ''' this form.
    ''' </summary>
    Dim mstrNumber() As String
    ''' <summary>
    ''' The caller's array is kept by reference; with an empty array, Load's Try swallows the index
    ''' error and both boxes start blank.
    ''' </summary>
    Public Sub New(ByVal strNumber() As String)
        InitializeComponent()
        mstrNumber = strNumber
    End Sub

    ''' <summary>
    ''' Handling closing form
    ''' </summary>
    Private Sub frmSMInputNumber_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The form unregisters itself from the MDI parent's list that it joined in Load.
        WorkspaceHelpers.SaveFormLocation(Me)
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmSMInputNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call WorkspaceHelpers.RestoreFormLocation(Me)
        Try
            ' Missing image files are ignored, leaving the buttons without icons.
            btnEnter.Image = Image.FromFile(Application.StartupPath & "\Images\Ok.png")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\Images\Cancel.png")
        Catch
        End Try
        Try
            ' Seeds the formula and mirrors it into the value box, whose TextChanged handler
            ' rounds or blanks it; everything is selected, matching mintStartPos 0 and mintLength
            ' equal to the text length, so the first button press replaces it.
            txtFormula.Text = mstrNumber(0)
            txtValue.Text = txtFormula.Text
            txtFormula.SelectAll()
            mintStartPos = 0
            mintLength = txtFormula.TextLength
            txtFormula.Focus()
        Catch
        End Try
        ChangeInterfaceLanguage()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

#Region "Processing text"
    ''' <summary>
    ''' Inserts pstrNumber at the caret, replacing any selection, then restores the caret and
    ''' re-evaluates. Example: text "12+5" with mintStartPos 1, mintLength 2 and input "9" gives "1"
    ''' &amp; "9" &amp; "5" = "195" with the caret at 2.
    ''' </summary>
    Private Sub Func(ByVal pstrNumber As String)     'Processing
        Try
            ' An empty formula just takes the input and puts the caret after it, ignoring whatever
            ' position the fields held.
            If Len(txtFormula.Text) <= 0 Then
                txtFormula.Text = pstrNumber
                mintStartPos = Len(pstrNumber)
                mintLength = 0
            Else
                Dim mstrOrginal As String
                mstrOrginal = txtFormula.Text.Substring(0, mintStartPos)
                mstrOrginal = mstrOrginal & pstrNumber
                ' The tail starts after the replaced selection and runs to the end of the text.
                mstrOrginal = mstrOrginal & txtFormula.Text.Substring(mintStartPos + mintLength, Len(txtFormula.Text) - mintStartPos - mintLength)
                txtFormula.Text = mstrOrginal
                mintStartPos = mintStartPos + Len(pstrNumber)
                mintLength = 0
            End If
            txtFormula.Focus()
            txtFormula.SelectionStart = mintStartPos
            txtFormula.SelectionLength = mintLength
            getResult()
        Catch
            txtValue.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Evaluates the formula into the value box; an empty formula leaves the previous value as it
    ''' was, and an evaluation error blanks it.
    ''' </summary>
    Private Sub getResult()
        Try
            If (txtFormula.Text.Length > 0) Then
                If IsNumeric(txtFormula.Text) Then
                    txtValue.Text = txtFormula.Text
                Else
                    txtValue.Text = ImeHelper.EvaluateExpression(txtFormula.Text)
                End If
            End If
        Catch
            txtValue.Text = ""
        End Try
    End Sub

    Private Sub Calculator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ret As Integer
        ret = Interaction.Shell("calc", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Releases the button images that Load read from disk.
    ''' </summary>
    Private Sub frmSMInputNumber_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        WorkspaceHelpers.SaveFormLocation(Me)
        If btnEnter.Image IsNot Nothing Then btnEnter.Image.Dispose()
        If btnCancel.Image IsNot Nothing Then btnCancel.Image.Dispose()
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        Func("2")
    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        Func("1")
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        Func("3")
    End Sub

    Private Sub btnDot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDot.Click
        Func(".")
    End Sub

    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn00.Click
        Func("00")
    End Sub

    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        Func("0")
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Func("+")
    End Sub

    Private Sub btnMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinus.Click
        Func("-")
    End Sub

    Private Sub btnDivide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDivide.Click
        Func("/")
    End Sub

    Private Sub btnMulti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMulti.Click
        Func("*")
    End Sub

    Private Sub btnLeftBracket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeftBracket.Click
        Func("(")
    End Sub

    Private Sub btnRightBracket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRightBracket.Click
        Func(")")
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        Func("8")
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        Func("9")
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        Func("7")
    End Sub

    Private Sub btn6_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        Func("6")
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        Func("5")
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        Func("4")
    End Sub

    ''' <summary>
    ''' Runs the Back action twice for one double click.
    ''' </summary>
    Private Sub btnBack_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnBack.MouseDoubleClick
        btnBack_Click(sender, e)
        btnBack_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Deletes the selection when there is one, otherwise the character before the caret. Example:
    ''' "123" with the caret at 2 and no selection keeps "1" and "3", giving "13" with the caret at
    ''' 1.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            Dim mstrOrginal As String
            If mintLength > 0 Then
                mstrOrginal = txtFormula.Text.Substring(0, mintStartPos)
                mstrOrginal = mstrOrginal & txtFormula.Text.Substring(mintStartPos + mintLength, Len(txtFormula.Text) - mintStartPos - mintLength)
                txtFormula.Text = mstrOrginal
                mintLength = 0
            Else
                ' At the start of the text there is nothing to delete, so the text, caret and
                ' value stay unchanged.
                If mintStartPos <= 0 Then Exit Sub
                mstrOrginal = txtFormula.Text.Substring(0, mintStartPos - 1)
                mstrOrginal = mstrOrginal & txtFormula.Text.Substring(mintStartPos, Len(txtFormula.Text) - mintStartPos - 0)
                txtFormula.Text = mstrOrginal
                mintStartPos = mintStartPos - 1
                mintLength = 0
            End If
            txtFormula.Focus()
            txtFormula.SelectionStart = mintStartPos
            txtFormula.SelectionLength = mintLength
            ' Same evaluation as getResult: an empty formula keeps the previous value.
            If (txtFormula.Text.Length > 0) Then
                If IsNumeric(txtFormula.Text) Then
                    txtValue.Text = txtFormula.Text
                Else
                    txtValue.Text = ImeHelper.EvaluateExpression(txtFormula.Text)
                End If
            End If
        Catch
            txtValue.Text = ""
        End Try
    End Sub
#End Region

#Region "Processing keyboard"
    ''' <summary>
    ''' Keyboard edits change the text directly, so the caret fields are refreshed before
    ''' re-evaluating; otherwise the next button insert would splice at a stale position.
    ''' </summary>
    Private Sub txtFormula_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFormula.KeyUp
        GetFocusStatus()
        getResult()
    End Sub

    Private Sub txtFormula_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtFormula.MouseClick
        GetFocusStatus()
    End Sub

    Private Sub txtFormula_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtFormula.MouseUp
        GetFocusStatus()
    End Sub

    ''' <summary>
    ''' Copies the text box's caret and selection into the fields that Func and btnBack_Click rely
    ''' on.
    ''' </summary>
    Private Sub GetFocusStatus()
        mintStartPos = txtFormula.SelectionStart
        mintLength = txtFormula.SelectionLength
    End Sub

    ''' <summary>
    ''' Resets the text and the caret fields together, so the next insert starts at position 0.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtFormula.Text = ""
        txtValue.Text = ""
        mintStartPos = 0
        mintLength = 0
        txtFormula.Focus()
        txtFormula.SelectionStart = mintStartPos
        txtFormula.SelectionLength = mintLength
    End Sub

    ''' <summary>
    ''' F1 opens the help file and F2 calls WorkspaceHelpers.ToggleReportTypeAndCloseForms; other
    ''' keys are ignored here.
    ''' </summary>
    Private Sub frmSMInputNumber_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub
#End Region

#Region "Changing interface language"
    ''' <summary>
    ''' Errors while applying the language are swallowed, so Load still finishes and registers the
    ''' form.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)   'Changing language of this form
        Catch
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Rounds any numeric value to 8 decimal places, so 0.123456789 becomes 0.12345679, and blanks
    ''' anything else; the assignment raises this event again, but rounding an already rounded value
    ''' gives the same text.
    ''' </summary>
    Private Sub txtValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue.TextChanged
        If IsNumeric(txtValue.Text) Then
            txtValue.Text = Math.Round(CDbl(txtValue.Text), 8)
        Else
            txtValue.Text = ""
        End If
    End Sub
End Class
