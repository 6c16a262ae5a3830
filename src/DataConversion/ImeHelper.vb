' Helpers for a Windows Forms data-entry program: turning off full-width IME input on a control,
' spreadsheet column letters, pinyin initials, stripping formula text, evaluating status
' expressions, normalizing null, DBNull and zero values for OleDb data, building adapter commands,
' activating MDI children and detecting a second running copy. The routines share no state, and
' ZeroIfTiny reads its threshold from AppConfig. Option Compare Text makes string = comparisons
' here case-insensitive. Option Strict Off allows the late-bound Object comparisons and implicit
' conversions that several value helpers rely on. Most value helpers catch conversion errors and
' return a fallback instead of throwing.
Option Compare Text
Option Explicit On
Option Strict Off
Imports SolleVik
Imports System.Data.OleDb

Namespace Global.DataConversion
Module ImeHelper

    Private Const ImeFullShapeMode As Int32 = 8
    Private Const ImeShapeToggleHotKey As Int32 = &H11

    Declare Function ImmGetContext Lib "imm32.dll" Alias "ImmGetContext" (ByVal hWnd As IntPtr) As IntPtr

    Declare Function ImmGetOpenStatus Lib "imm32.dll" Alias "ImmGetOpenStatus" (ByVal hImc As IntPtr) As Boolean
    Declare Function ImmSetOpenStatus Lib "imm32.dll" Alias "ImmSetOpenStatus" (ByVal hImc As IntPtr, ByVal isOpen As Boolean) As Boolean
    ''' <summary>
    ''' conversion and sentence are ByRef, so the native call writes the IME's current mode flags
    ''' into the caller's variables.
    ''' </summary>
    Declare Function ImmGetConversionStatus Lib "imm32.dll" Alias "ImmGetConversionStatus" (ByVal hImc As IntPtr, ByRef conversion As Integer, ByRef sentence As Integer) As Boolean
    Declare Function ImmSimulateHotKey Lib "imm32.dll" Alias "ImmSimulateHotKey" (ByVal hWnd As IntPtr, ByVal hotKeyId As Integer) As Integer
    Declare Function ImmReleaseContext Lib "imm32.dll" Alias "ImmReleaseContext" (ByVal hWnd As IntPtr, ByVal hImc As IntPtr) As Boolean

    Public Sub ResetImeConversionMode(ByVal target As Control)
        ' Reading target.Handle creates the window handle if the control has none yet, so this
        ' works on controls that have not been shown.
        Dim imeContext As IntPtr = ImmGetContext(target.Handle)
        If ImmGetOpenStatus(imeContext) Then
            Dim succeeded As Boolean
            Dim conversion As Integer = 0
            Dim sentence As Integer = 0
            succeeded = ImmGetConversionStatus(imeContext, conversion, sentence)
            ' Only the full-shape bit counts, so the toggle is sent only when the open IME reports
            ' full width.
            If succeeded AndAlso (conversion And ImeFullShapeMode) <> 0 Then
                ' The simulated hotkey goes to the control's own window, so it changes the IME
                ' state of that control only.
                ImmSimulateHotKey(target.Handle, ImeShapeToggleHotKey)
            End If
        End If

        ' Release pairs with ImmGetContext above and runs whether or not the IME was open, so no
        ' context is left held.
        ImmReleaseContext(target.Handle, imeContext)
    End Sub
    ''' <summary>
    ''' Each letter is Chr(64 + n), so 1 gives "A". For 27: 27 \ 26 = 1 and 27 Mod 26 = 1, giving
    ''' "AA". For 256: 9 and 22, giving "IV". Numbers above 256 return a Spanish message text, not
    ''' letters.
    ''' </summary>
    Public Function ColumnNumberToLetters(ByVal columnNumber As Long) As String
        If columnNumber > 256 Then Return ("Más de 256 no es valido como columna")

        If columnNumber <= 26 Then
            Return Chr(64 + columnNumber)
        Else
            If (columnNumber Mod 26) <> 0 Then
                Dim firstLetter As Long = columnNumber \ 26
                Dim secondLetter As Long = (columnNumber Mod 26)
                Return Chr(64 + firstLetter) & Chr(64 + secondLetter)
            Else
                ' Exact multiples of 26 end in Z, so the first letter comes from one group lower.
                ' For 52: 52 \ 26 - 1 = 1, giving "AZ".
                Return Chr(64 + columnNumber \ 26 - 1) & "Z"
            End If
        End If
    End Function


    ''' <summary>
    ''' Only the listed characters are removed, one Replace pass each. Letters, digits and spaces
    ''' stay, so "=SUMA(A1:B2)" becomes "SUMAA1B2".
    ''' </summary>
    Public Function NormalizeFormulaText(ByVal formula As String) As String

        formula = Replace(formula, "=", "")
        formula = Replace(formula, "+", "")
        formula = Replace(formula, "-", "")
        formula = Replace(formula, "/", "")
        formula = Replace(formula, "*", "")
        formula = Replace(formula, "%", "")
        formula = Replace(formula, "&", "")
        formula = Replace(formula, "#", "")
        formula = Replace(formula, "$", "")
        formula = Replace(formula, "°", "")
        formula = Replace(formula, "|", "")
        formula = Replace(formula, "!", "")
        formula = Replace(formula, "(", "")
        formula = Replace(formula, ")", "")
        formula = Replace(formula, "[", "")
        formula = Replace(formula, "]", "")
        formula = Replace(formula, "{", "")
        formula = Replace(formula, "}", "")
        formula = Replace(formula, ";", "")
        formula = Replace(formula, ":", "")
        formula = Replace(formula, ",", "")
        formula = Replace(formula, "_", "")
        formula = Replace(formula, "<", "")
        formula = Replace(formula, ">", "")
        formula = Replace(formula, "?", "")
        formula = Replace(formula, "@", "")
        formula = Replace(formula, "º", "")
        formula = Replace(formula, "&", "")
        formula = Replace(formula, "~", "")
        formula = Replace(formula, "`", "")
        formula = Replace(formula, "´", "")
        formula = Replace(formula, "^", "")
        formula = Replace(formula, Chr(34), "")
        formula = Replace(formula, ChrW(8220), "")
        formula = Replace(formula, ChrW(8221), "")
        formula = Replace(formula, Chr(96), "")
        formula = Replace(formula, ChrW(180), "")
        formula = Replace(formula, Chr(39), "")
        Return formula


    End Function
    Public Function ToPinyinInitials(ByVal text As String) As String
        Dim initial As String
        Dim position As Long
        Dim result As String = ""
        For position = 1 To text.Length
            ' Ranges are tested against 65536 plus the Asc value, so only negative Asc values can
            ' reach them. A non-negative Asc gives at least 65536, above every range, and the
            ' character passes through unchanged. For example, an Asc of -20319 gives 45217 and
            ' maps to "A".
            Dim code As Long = 65536 + Asc(Mid(text, position, 1))

            ' Cases are checked in order and the first match wins. The single value 60869 is
            ' tested before the W range. No case yields I, U or V.
            Select Case code

                Case 45217 To 45252
                    initial = ("A")
                Case 45253 To 45760
                    initial = ("B")
                Case 45761 To 46317
                    initial = ("C")
                Case 46318 To 46825
                    initial = ("D")
                Case 46826 To 47009
                    initial = ("E")
                Case 47010 To 47296
                    initial = ("F")
                Case 47297 To 47613
                    initial = ("G")
                Case 47614 To 48118
                    initial = ("H")
                Case 48119 To 49061
                    initial = ("J")
                Case 49062 To 49323
                    initial = ("K")
                Case 49324 To 49895
                    initial = ("L")
                Case 49896 To 50370
                    initial = ("M")
                Case 50371 To 50613
                    initial = ("N")
                Case 50614 To 50621
                    initial = ("O")
                Case 50622 To 50905
                    initial = ("P")
                Case 50906 To 51386
                    initial = ("Q")
                Case 51387 To 51445
                    initial = ("R")
                Case 51446 To 52217
                    initial = ("S")
                Case 52218 To 52697
                    initial = ("T")
                Case 60869
                    initial = ("W")
                Case 52698 To 52979
                    initial = ("W")
                Case 52980 To 53688
                    initial = ("X")
                Case 53689 To 54480
                    initial = ("Y")
                Case 54481 To 55289
                    initial = ("Z")
                Case Else
                    initial = Mid(text, position, 1)
            End Select
            result = result & initial

        Next
        ' ToUpper also uppercases characters that fell through, so "ab" comes back as "AB".
        Return result.ToUpper
    End Function
    Public Function EvaluateExpression(ByVal expression As String) As Object


        Try

            ' Each Replace starts at position 1 and ignores case. "No efectuada" is replaced
            ' before "Efectuada", so the longer phrase becomes "0" rather than "No 45".
            expression = Replace(expression, "Mayor", "", 1, , CompareMethod.Text)
            expression = Replace(expression, "Efectuado", "95", 1, , CompareMethod.Text)
            expression = Replace(expression, "No efectuada", "0", 1, , CompareMethod.Text)
            expression = Replace(expression, "Efectuada", "45", 1, , CompareMethod.Text)
            expression = Replace(expression, "Entregada", "100", 1, , CompareMethod.Text)

            Dim results() As Decimal = SolleVik.g.ExpressionEvaluator.Eval(expression, Nothing)

            ' Only the first value returned by Eval is used, boxed as a Decimal.
            Return results(0)
        Catch ex As Exception
            ' On any failure the caller gets back the text after the word substitutions, not a
            ' number and not the original input.
            Return expression
        End Try


    End Function
    Public Function ActivateMdiChildByName(ByVal formName As String) As Boolean
        Dim child As Form
        ' The search goes through the default instance of frmMDI. Because of Option Compare Text,
        ' the name match ignores case, and only the first matching child is activated.
        For Each child In My.Forms.frmMDI.MdiChildren
            If child.Name = formName Then
                child.Activate()
                Return True
            End If
        Next
        Return False
    End Function

    Public Function IsEmptyValue(ByVal value As Object) As Boolean
        Try
            If value Is Nothing Then
                Return True
            End If


            If IsDBNull(value) Then
                Return True
            End If
            ' CStr turns numbers into text, so a number is never empty here. A value CStr cannot
            ' convert throws and ends in the Catch, which returns False.
            If CStr(value).Length <= 0 Then
                Return True
            End If
            If value = String.Empty Then
                Return True
            End If
        Catch
            ' If no test matches, the function ends without a Return and yields False.
            Return False
        End Try
    End Function
    ' Convierte cualquier cosa q se le mande en un vacio si viene nulo
    Public Function ToNumberOrDefault(ByVal value As Object, Optional ByVal defaultValue As Object = "") As Object
        Try
            If value Is Nothing Then
                Return defaultValue
            End If
            If IsDBNull(value) Then
                Return defaultValue
            End If
            If CStr(value).Length <= 0 Then
                Return defaultValue
            End If
            If value = String.Empty Then
                Return defaultValue
            End If
            ' Numeric input, including numeric strings, comes back as a Decimal. Other text comes
            ' back unchanged, and a CDec overflow lands in the Catch, which also returns the
            ' original value.
            If IsNumeric(value) Then
                Return CDec(value)
            Else
                Return value
            End If
        Catch
            Return value
        End Try
    End Function
    Public Function ToDoubleOrZero(ByVal value As Object) As Double
        Try


            If Convert.IsDBNull(value) Then
                ' Returning Nothing from a Double function gives 0, so DBNull becomes 0.0.
                Return Nothing
            End If

            Return CDbl(value)


        Catch
            ' Text that CDbl cannot parse also ends here and gives 0.
            Return Nothing
        End Try
    End Function
    Public Function ToStringOrEmpty(ByVal value As Object) As String
        Try
            If Convert.IsDBNull(value) Then
                Return ""
            End If
            ' Numbers and dates become text through CStr. Values CStr rejects return "".
            Return (CStr(value))
        Catch
            Return ("")
        End Try
    End Function

    Public Function EmptyStringToDbNull(ByVal value As Object) As Object
        Try
            If Convert.IsDBNull(value) Then
                Return value
            Else
                ' Only a zero-length conversion becomes DBNull, so a string holding spaces is kept
                ' as it is.
                If CStr(value).Length = 0 Then
                    Return DBNull.Value
                Else
                    Return value
                End If
            End If
        Catch
            Return value
        End Try
    End Function
    Public Function ZeroToDbNull(ByVal value As Object) As Object
        Try

            If Convert.IsDBNull(value) Then
                Return value
            Else
                ' Any value equal to zero, such as 0, 0.0 or the text "0", becomes DBNull. Text
                ' that CDbl cannot parse is returned unchanged by the Catch.
                If CDbl(value) = 0 Then
                    Return DBNull.Value
                Else
                    Return value
                End If
            End If
        Catch
            Return value
        End Try
    End Function
    Public Function ToDoubleOrZeroIfTiny(ByVal value As Object) As Double
        Try
            If Convert.IsDBNull(value) Then
                Return 0
            End If
            Dim number As Double
            ' Implicit conversion under Option Strict Off. Values that cannot be converted throw
            ' and give 0.
            number = value
            ' Fixed threshold: 0.0000005 becomes 0, while 0.00001 is kept.
            If Math.Abs(number) < 0.000001 Then
                Return 0
            Else
                Return number
            End If
        Catch
            Return 0
        End Try
    End Function
    Public Function ZeroIfTiny(ByVal value As Double) As Double
        ' The threshold comes from configuration, and Return Nothing in a Double function gives 0.
        If Math.Abs(value) < AppConfig.DatabaseModule.ZERO_PRECISION Then
            Return Nothing
        Else
            Return value
        End If
    End Function
    Public Sub ConfigureAdapterCommands(ByVal adapter As OleDbDataAdapter, ByVal selectSql As String, ByVal connection As System.Data.OleDb.OleDbConnection, ByVal transaction As System.Data.OleDb.OleDbTransaction)
        ' The builder attaches to the adapter and generates its SQL from SelectCommand, so the
        ' select must be set before the Get calls below. It must also return a key column for
        ' update and delete commands to be generated.
        Dim builder As New OleDbCommandBuilder(adapter)
        adapter.SelectCommand = New OleDbCommand(selectSql, connection, transaction)
        adapter.DeleteCommand = New OleDbCommand("", connection, transaction)
        adapter.UpdateCommand = New OleDbCommand("", connection, transaction)
        adapter.InsertCommand = New OleDbCommand("", connection, transaction)
        adapter.DeleteCommand = builder.GetDeleteCommand
        adapter.UpdateCommand = builder.GetUpdateCommand
        adapter.InsertCommand = builder.GetInsertCommand
    End Sub

    ' devuelve si ya hay una instancia de la aplicacion ejecutandose luego de comprobar el filename
    ' sin importar la ruta de donde se arranco
    Public Function IsOtherInstanceRunning() As Boolean
        Try
            Dim current As Process = Process.GetCurrentProcess
            Dim other As Process
            ' Matching is by process name only, so a copy started from another folder is also
            ' found.
            Dim processes() As Process = Process.GetProcessesByName(current.ProcessName)
            For Each other In processes
                If other.Id <> current.Id Then
                    ' This check compares the executing assembly path, with "/" normalized to "\",
                    ' against the current process's own main module path. The first process with
                    ' another Id then returns True.
                    If Reflection.Assembly.GetExecutingAssembly.Location.Replace("/", "\") = current.MainModule.FileName Then
                        Return True
                    End If
                End If
            Next
            Return False
        Catch
            ' Any error while reading processes or modules is reported as no other instance.
            Return False
        End Try
    End Function

End Module
End Namespace
