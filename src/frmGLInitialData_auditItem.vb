Option Compare Text

Imports Helpers
Imports Tracking
Imports DataConversion
Imports Configuration

''' <summary>
''' Форма ввода начальных данных или ввод изменений для текущего документа. 
''' </summary>
''' <remarks></remarks>
Public Class frmGLInitialData_auditItem
    ''' <summary>
    ''' Для предотвращения возникновения исключений;
    ''' </summary>
    ''' <remarks></remarks>
    Dim mchangeFlag As Boolean = True

    ' Columns of frmGLInitialData.dgvDataList (t_gl_initial_data), as frmGLInitialData uses them:
    ' g_year1period1 the opening, g_year1period2 the year-start balance, g_year1period3 and
    ' g_year1period4 the year's debit and credit, d_c the balance side (the grid has no other
    ' balance indicator, so OK's copy of it changes nothing). The account is looked up by its code;
    ' the quantities, rates and currency are the dialog's own columns. The year-start quantity is
    ' one column, written from its field and then recomputed.
    Private Const strAccountCodeNameColumn As String = "subj_code"
    Private Const strAccountDescriptionColumn As String = "subj_code"
    Private Const acBalanceSingleIndicator As String = "d_c"
    Private Const acAccountID As String = "subj_code"
    Private Const acInitialCurrency As String = "currency"
    Private Const acYearInitialQty As String = "year_qty"
    Private Const acyearInitialRate As String = "year_rate"
    Private Const acYearInitialRatePercent As String = "g_year1period2"
    Private Const acYearDimension As String = "year_qty"
    Private Const acDebitQty As String = "debit_qty"
    Private Const acDebitRate As String = "debit_rate"
    Private Const acDebitSum As String = "g_year1period3"
    Private Const acCreditQty As String = "credit_qty"
    Private Const acCreditRate As String = "credit_rate"
    Private Const acCreditSum As String = "g_year1period4"
    Private Const acInitialQty As String = "initial_qty"
    Private Const acInitialRate As String = "initial_rate"
    Private Const acInitialSum As String = "g_year1period1"
    Private Const acBalanceIndicatorNamelist As String = "d_c"
    Private Const acBalanceIndicatorNamelistTmp As String = "d_c"
    ' The Cancel and OK images frmGLAdjustExchange uses.
    Private Const fmInsideImages As String = "/Resources/Images/Button/btnCancel.ico"
    Private Const fmNewImages As String = "/Resources/Images/Button/btnOK.ico"

    Public Sub New()

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
    End Sub

    ''' <summary>
    ''' Load adds the form to this list, and both OK and Cancel end in Close, so the removal always
    ''' runs.
    ''' </summary>
    Private Sub frmGLInitialData_auditItem_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Удаляем форму из списка открытых форм
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmGLInitialData_auditItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim lcurrentRow As DataGridViewRow

        ' A missing image file only leaves the buttons without pictures. The dialog still opens.
        Try
            btnCancel.Image = Image.FromFile(Application.StartupPath & fmInsideImages)
            btnOK.Image = Image.FromFile(Application.StartupPath & fmNewImages)
            Call WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnOK, btnCancel})
            Call WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelOK, labelCancel})
        Catch

        End Try

        Call ChangeInterfaceLanguage()

        'Добавляем форму в список открытых форм 
        My.Forms.frmMDI.mFormList.Add(Me)

        ' This requires a current row in the ledger grid. OK reads the same row again, so the grid
        ' selection must not change while this dialog is open.
        lcurrentRow = frmGLInitialData.dgvDataList.CurrentRow
        strAccountID.Text = lcurrentRow.Cells(strAccountCodeNameColumn).Value & Chr(13) & DatabaseHelper.GetLookupName(CStr(lcurrentRow.Cells(strAccountDescriptionColumn).Value)) & "(" & lcurrentRow.Cells(acInitialCurrency).Value & ")"
        strAccountID.Text = strAccountID.Text & Chr(13) & DatabaseHelper.GetTextValue(CStr(lcurrentRow.Cells(acAccountID).Value)) & Chr(13)

        ' A period starting in January is the first of the year. The year-start, debit and credit
        ' fields are disabled, and the initial fields are moved into the first column.
        If Month(DateRangeStore.StartDate) = 1 Then 'Если начальный период, то деактивируем колонки(Остатки на начало года)
            sumYearInitialQty.Enabled = False
            sumYearInitialRate.Enabled = False
            sumDebitQty.Enabled = False
            sumDebitRateSum.Enabled = False
            sumCreditQty.Enabled = False
            sumCreditRateSum.Enabled = False
            sumInitialQty.Enabled = True
            sumInitialRate.Enabled = True

            labelsumInitialQty.Left = labelsumYearInitialQty.Left
            sumInitialQty.Left = sumYearInitialQty.Left
            labelsumInitialRate.Left = labelsumYearInitialRate.Left
            sumInitialRate.Left = sumYearInitialRate.Left


        End If

        sumYearInitialQty.Text = CStr(ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acYearInitialQty).Value))
        sumYearInitialRate.Text = CStr(ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acyearInitialRate).Value))
        sumDebitQty.Text = CStr(ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acDebitQty).Value))
        sumDebitRateSum.Text = CStr(ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acDebitRate).Value))
        sumCreditQty.Text = CStr(ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acCreditQty).Value))
        sumCreditRateSum.Text = CStr(ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acCreditRate).Value))
        sumInitialQty.Text = CStr(ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acInitialQty).Value))
        sumInitialRate.Text = CStr(ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acInitialRate).Value))

        Call WorkspaceHelpers.HideWaiting()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click
        Dim lcurrentRow As DataGridViewRow

        Call Pereschet()

        lcurrentRow = frmGLInitialData.dgvDataList.CurrentRow

        ' Cells receive the raw text of the fields. Numeric conversion happens only in the sum
        ' calculations that follow.
        lcurrentRow.Cells(acYearInitialQty).Value = sumYearInitialQty.Text
        lcurrentRow.Cells(acDebitQty).Value = sumDebitQty.Text
        lcurrentRow.Cells(acCreditQty).Value = sumCreditQty.Text
        lcurrentRow.Cells(acInitialQty).Value = sumInitialQty.Text
        lcurrentRow.Cells(acyearInitialRate).Value = sumYearInitialRate.Text
        lcurrentRow.Cells(acDebitRate).Value = sumDebitRateSum.Text
        lcurrentRow.Cells(acCreditRate).Value = sumCreditRateSum.Text
        lcurrentRow.Cells(acInitialRate).Value = sumInitialRate.Text

        'Расчет сумм начальных остатков
        lcurrentRow.Cells(acInitialSum).Value = Math.Round(ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acInitialQty).Value) * ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acInitialRate).Value), 2)
        lcurrentRow.Cells(acDebitSum).Value = Math.Round(ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acDebitQty).Value) * ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acDebitRate).Value), 2)
        lcurrentRow.Cells(acCreditSum).Value = Math.Round(ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acCreditQty).Value) * ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acCreditRate).Value), 2)

        'Начинаем обработку если флаг Тип сальдо стоит в положение Несколько(Сальдо может быть Кредитовое и Дебитовое)
        If lcurrentRow.Cells(acBalanceSingleIndicator).Value = True Then
            lcurrentRow.Cells(acYearInitialRatePercent).Value = ImeHelper.ToDoubleOrZeroIfTiny(ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acInitialSum).Value) - ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acDebitSum).Value) + ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acCreditSum).Value))
            lcurrentRow.Cells(acYearDimension).Value = ImeHelper.ToDoubleOrZeroIfTiny(ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acInitialQty).Value) - ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acDebitQty).Value) + ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acCreditQty).Value))
        Else 'Иначе Тип сальдо стоит Одно, остаток может быть или Дебетовым или Кредитовым
            'Расчет остатков на конец года
            lcurrentRow.Cells(acYearInitialRatePercent).Value = ImeHelper.ToDoubleOrZeroIfTiny(ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acInitialSum).Value) + ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acDebitSum).Value) - ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acCreditSum).Value))
            lcurrentRow.Cells(acYearDimension).Value = ImeHelper.ToDoubleOrZeroIfTiny(ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acInitialQty).Value) + ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acDebitQty).Value) - ImeHelper.ToDoubleOrZero(lcurrentRow.Cells(acCreditQty).Value))
        End If
        ' The balance type is copied into the Tmp column only when its cell is editable and its
        ' column is shown.
        If lcurrentRow.Cells(acBalanceIndicatorNamelist).ReadOnly = False And frmGLInitialData.dgvDataList.Columns(acBalanceIndicatorNamelist).Visible = True Then
            lcurrentRow.Cells(acBalanceIndicatorNamelistTmp).Value = lcurrentRow.Cells(acBalanceIndicatorNamelist).Value
        End If

        Me.Close()

    End Sub


    Private Sub Pereschet()
        'Расчет остатков на конец года

        Dim lcurrentRow As DataGridViewRow

        lcurrentRow = frmGLInitialData.dgvDataList.CurrentRow

        ' Suppresses the filtering in the TextChanged handler while non-numeric fields are reset
        ' to 0 below. It must be set back to True afterwards, or typed input would no longer be
        ' filtered.
        mchangeFlag = False

        If IsNumeric(sumDebitQty.Text) = False Then
            sumDebitQty.Text = 0
        End If
        If IsNumeric(sumDebitRateSum.Text) = False Then
            sumDebitRateSum.Text = 0
        End If
        If IsNumeric(sumCreditQty.Text) = False Then
            sumCreditQty.Text = 0
        End If
        If IsNumeric(sumCreditRateSum.Text) = False Then
            sumCreditRateSum.Text = 0
        End If
        If IsNumeric(sumInitialQty.Text) = False Then
            sumInitialQty.Text = 0
        End If
        If IsNumeric(sumInitialRate.Text) = False Then
            sumInitialRate.Text = 0
        End If

        mchangeFlag = True

        'Определяем Тип сальдо
        If lcurrentRow.Cells(acBalanceSingleIndicator).Value = True Then
            'Тип сальдо Несколько, остаток может быть двумя сальдо: кредитовым и дебетовым (Основной счет)
            'Расчет остатков на конец года
            sumYearInitialQty.Text = Math.Round(CDbl(sumInitialQty.Text) - CDbl(sumDebitQty.Text) + CDbl(sumCreditQty.Text), 6)
            sumYearInitialRate.Text = Math.Round(CDbl(sumInitialRate.Text) - CDbl(sumDebitRateSum.Text) + CDbl(sumCreditRateSum.Text), 2)
        Else
            'Тип сальдо Одно, остаток может быть или Дебетовым или Кредитовым
            sumYearInitialQty.Text = Math.Round(CDbl(sumInitialQty.Text) + CDbl(sumDebitQty.Text) - CDbl(sumCreditQty.Text), 6)
            sumYearInitialRate.Text = Math.Round(CDbl(sumInitialRate.Text) + CDbl(sumDebitRateSum.Text) - CDbl(sumCreditRateSum.Text), 2)
        End If

    End Sub


    ''' <summary>
    ''' Keystroke filtering does not cover pasted text. TextChanged filters that case.
    ''' </summary>
    Private Sub sumCreditQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles sumInitialQty.KeyPress, sumInitialRate.KeyPress, sumDebitRateSum.KeyPress, sumDebitQty.KeyPress, sumCreditRateSum.KeyPress, sumCreditQty.KeyPress
        'отлавливаем нажатия клавиш и отправляем в нужную ф-ю 
        WorkspaceHelpers.OnlyNumericKeyPress(e)
    End Sub

    ''' <summary>
    ''' Leaving any editable field recalculates the read-only year-end fields. They are written only
    ''' by Pereschet.
    ''' </summary>
    Private Sub sumCreditQty_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles sumInitialQty.LostFocus, sumInitialRate.LostFocus, sumDebitRateSum.LostFocus, sumDebitQty.LostFocus, sumCreditRateSum.LostFocus, sumCreditQty.LostFocus
        'Обновляем сумму ("Сальдо на конец года")
        Pereschet()
    End Sub

    Private Sub sumCreditQty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sumInitialQty.TextChanged, sumInitialRate.TextChanged, sumDebitRateSum.TextChanged, sumDebitQty.TextChanged, sumCreditRateSum.TextChanged, sumCreditQty.TextChanged
        If mchangeFlag = False Then Exit Sub
        Dim fg As String = ""
        Dim tb As TextBox = sender
        ' Keeps only digits, comma and minus, in their original order. For example, "1 2,5a"
        ' becomes "12,5".
        fg = ToDoubleNumberAnsiString(tb.Text)
        ' Setting Text raises TextChanged again. This early exit, when the text is already clean,
        ' is what stops the recursion after one pass.
        If tb.Text = fg Then Exit Sub
        tb.Text = fg
    End Sub

    Private Function ToDoubleNumberAnsiString(ByVal sng As String) As String
        'Функция переводит ввод символов только в формат чисел
        Dim i As Long
        Dim retval As String = ""
        ' Mid is 1-based, so the loop runs from 1 to Length inclusive. An empty string returns an
        ' empty string.
        For i = 1 To sng.Length
            If InStr("1234567890,-", Mid(sng, i, 1)) > 0 Then
                retval = retval & Mid(sng, i, 1)
            End If
        Next
        Return retval
    End Function


    ''' <summary>
    ''' KeyPreview is on, so F1 and F2 reach the form even when a field has focus.
    ''' </summary>
    Private Sub frmGLInitialData_auditItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'обработка сочетаний клавиш
        If e.KeyCode = Keys.F1 Then
            'Нажатие кнопки F1
            Call WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            'Нажатие кнопки F2
            Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage() 'Применяет выбранный язык на интерфейс формы.
        ' Errors from applying the language are ignored, and the form keeps its designer texts.
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch

        End Try


    End Sub


End Class
