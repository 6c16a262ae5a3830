' Turns an amount given as text into Portuguese words for a Meticais value, and reads single
' values from the transaccoes and codw tables through OleDb. There are two separate spelling
' paths. SpellDecimalString splits on a period and builds words from 4-digit groups through
' SpellIntegerPart, SpellGroup and the per-length helpers down to SpellDigit. SpellAmount rounds
' the value and hands it to SpellNumber, which works in 3-digit groups through SpellHundreds,
' SpellTensAndUnits and the indexed word tables. Both public entry points return "" for blank or
' non-numeric input and "Inválido" above 999999999999, and every query logs failures to AuditLog
' and returns a default.
Option Compare Text
Imports SolleVik
Imports AppConfig
Imports DataConversion
Imports Logging

Namespace Global.NumberSpelling

    Module NumberSpeller

        Public LastStatus As String

        ''' <summary>
        ''' Sums valor over the rows of transaccoes whose codw matches the argument and whose tipo
        ''' is 'saldo_inicial'. SUM yields one row even when nothing matches, so the Else branch is
        ''' only reached if the fill produces no rows. Any failure is logged and reported as 0, so
        ''' callers cannot tell an error from a real zero balance.
        ''' </summary>
        Public Function QueryNumber(ByVal code As String) As Double

            Try
                Dim sql As String = "SELECT sum(valor) AS total FROM transaccoes WHERE codw = ? AND tipo = 'saldo_inicial'"
                Dim adapter As New OleDb.OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
                ' OleDb binds parameters by position, not by name. If() turns a Nothing code into
                ' an empty string before it is bound.
                adapter.SelectCommand.Parameters.AddWithValue("?", If(code, ""))
                Dim tabela As New DataTable
                Dim tota As Double

                adapter.Fill(tabela)

                If tabela.Rows.Count > 0 Then
                    tota = ImeHelper.ToDoubleOrZero(tabela.Rows(0).Item("total"))
                    Return tota
                Else
                    Return 0
                End If

            Catch ex As Exception
                ' Inside a Catch block, the legacy Err object carries the number and description
                ' of the caught exception. These are logged with a fixed label and an exclamation
                ' icon.
                AuditLog.WriteAuditEntry(Err.Number, Err.Description, "SumSaldoIniciais()", MessageBoxIcon.Exclamation, False)
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Does the same sum as QueryNumber, filtered by conta and read through
        ''' DatabaseModule.OpenUseConn(), as QueryNumber is.
        ''' </summary>
        Public Function QueryNumberAlternate(ByVal account As String) As Double

            Try
                Dim sql As String = "SELECT sum(valor) AS total FROM transaccoes WHERE conta = ? AND tipo = 'saldo_inicial'"
                Dim adapter As New OleDb.OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
                ' The conta filter gets the same Nothing-to-empty-string treatment as the codw
                ' filter in QueryNumber.
                adapter.SelectCommand.Parameters.AddWithValue("?", If(account, ""))
                Dim tabela As New DataTable
                Dim tota As Double

                adapter.Fill(tabela)

                If tabela.Rows.Count > 0 Then
                    tota = ImeHelper.ToDoubleOrZero(tabela.Rows(0).Item("total"))
                    Return tota
                Else
                    Return 0
                End If

            Catch ex As Exception
                AuditLog.WriteAuditEntry(Err.Number, Err.Description, "SumSaldoIniciaisConta()", MessageBoxIcon.Exclamation, False)
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Returns the first codw after sorting the codw table in descending order, i.e. the
        ''' highest value by that column's sort rules. An empty table gives "". Any exception is
        ''' logged and gives "1" instead.
        ''' </summary>
        Public Function QueryString() As String
            Dim codw As String

            Try
                Dim sql As String = "SELECT top 1 codw FROM codw order by codw desc"
                Dim adapter As New OleDb.OleDbDataAdapter(sql, DatabaseModule.OpenUseConn())
                Dim tabela As New DataTable

                adapter.Fill(tabela)

                If tabela.Rows.Count > 0 Then
                    codw = CStr(tabela.Rows(0).Item("codw"))
                    Return codw
                Else
                    Return ""
                End If

            Catch ex As Exception
                AuditLog.WriteAuditEntry(Err.Number, Err.Description, "SelectCodW()", MessageBoxIcon.Exclamation, False)
                Return "1"
            End Try
        End Function

        ''' <summary>
        ''' Validates the text and then spells it as "&lt;integer words&gt; Meticais &lt;decimal
        ''' words&gt;". For example, "7.5" splits into "7" and "5", giving "sete Meticais cinco
        ''' décimos". Input without a period returns only the integer words plus " Meticais".
        ''' </summary>
        Public Function SpellDecimalString(ByVal amount As String) As String
            Try

                ' Trimming first means input made only of spaces is treated the same as empty
                ' input.
                amount = Trim(amount)
                If amount = "" Then
                    Return ""
                End If

                If Not IsNumeric(amount) Then
                    Return ""
                End If

                ' With the string on one side and a Double on the other, the comparison converts
                ' the text to a number. It therefore caps the value at twelve integer digits,
                ' which is the largest size SpellIntegerPart handles.
                If amount > 999999999999.0 Then
                    Return "Inválido"
                End If

                Dim caraEspe(1) As Char
                caraEspe(0) = "."c
                Dim tabela() As String = Nothing
                ' Only a period counts as the decimal separator here. A comma-formatted amount
                ' arrives as a single piece and is spelled as an integer.
                tabela = amount.Split(caraEspe(0))

                If tabela.Length = 1 Then
                    Return SpellIntegerPart(amount) + " Meticais"
                End If

                Dim result As String = SpellIntegerPart(tabela(0)) + " Meticais "
                ' Only the first two characters after the period are spelled; any further decimals
                ' are dropped by SpellDecimalPart.
                result = result + SpellDecimalPart(tabela(1))
                Return result

            Catch ex As Exception
                AuditLog.WriteAuditEntry(Err.Number, Err.Description, "fn_ConverterValorEnumerarPorExtenso()", MessageBoxIcon.Exclamation, False)
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Splits the digit string from the right into 4-digit chunks and spells each with
        ''' SpellGroup. Chunks are joined with " mil " and " milhões ". For example, "56789" becomes
        ''' SpellGroup("5") + " mil " + SpellGroup("6789"). Strings longer than twelve characters
        ''' fall through all branches and give "".
        ''' </summary>
        Private Function SpellIntegerPart(ByVal digits As String) As String
            Dim size As Integer
            Dim part As String = ""
            Dim words As String = ""
            size = digits.Length
            If size <= 4 Then
                words = SpellGroup(digits)
            ElseIf size <= 8 Then
                part = digits.Substring(size - 4, 4)
                words = SpellGroup(part)
                part = digits.Substring(0, size - 4)
                words = SpellGroup(part) + " mil " + words
                ' The leading chunk can start with "um cem" once joined. Leading "um " is also
                ' dropped before "mil", so a value such as 1xxxx reads "mil ..." instead of "um
                ' mil ...".
                words = words.Replace("um cem", "cem")
                If words.StartsWith("um mil ") Then words = words.Substring(3)
            ElseIf size <= 12 Then
                part = digits.Substring(size - 4, 4)
                words = SpellGroup(part)
                part = digits.Substring(size - 8, 4)
                words = SpellGroup(part) + " mil " + words
                part = digits.Substring(0, size - 8)
                words = SpellGroup(part) + " milhões " + words
                words = words.Replace("um cem", "cem")
                words = words.Replace("um mil ", "mil ")
                ' Substring(10) skips exactly the ten characters of "um milhões", so only the
                ' singular scale word replaces the plural when the millions chunk is one.
                If words.StartsWith("um milhões") Then words = "um milhão" + words.Substring(10)
                words = words.Replace("dois milhões", "dois milhões")
            End If
            Dim ending As String
            size = words.Length
            ' This replaces a trailing two-character pair "75", "85", "95" or "90" with its
            ' spelled form. The check is skipped when the result has fewer than two characters.
            If size >= 2 Then
                ending = words.Substring((size - 2), 2)
                If ending = "75" Then
                    words = words.Substring(0, size - 2) & "setenta e cinco"
                ElseIf ending = "85" Then
                    words = words.Substring(0, size - 2) & "oitenta e cinco"
                ElseIf ending = "95" Then
                    words = (words.Substring(0, size - 2)) & "noventa e cinco"
                ElseIf ending = "90" Then
                    words = (words.Substring(0, size - 2)) & "noventa"
                End If
            End If
            Return words
        End Function

        ''' <summary>
        ''' One decimal digit is spelled as tenths. Two digits are spelled as tenths followed by
        ''' hundredths, e.g. "56" gives "cinco décimos seis centécimos". An empty string would make
        ''' Substring throw; the error is caught by SpellDecimalString's handler.
        ''' </summary>
        Private Function SpellDecimalPart(ByVal digits As String) As String
            Dim size As Integer = digits.Length
            If size = 1 Then
                Return SpellDigit(digits) + " décimos"
            End If
            Dim part As String = digits.Substring(0, 1)
            Dim words As String = SpellDigit(part) + " décimos "
            part = digits.Substring(1, 1)
            words = words + SpellDigit(part) + " centécimos"
            ' These replacements remove the whole phrase when that digit is 1, leaving only the
            ' other part of the wording.
            words = words.Replace("um décimos", "")
            words = words.Replace("um centécimos", "")
            Return words
        End Function

        ''' <summary>
        ''' Dispatches on chunk length 1 to 4. Any other length, including an empty chunk, yields
        ''' "".
        ''' </summary>
        Private Function SpellGroup(ByVal digits As String) As String
            Dim size As Integer
            size = digits.Length
            Dim result As String = ""
            Select Case size
                Case 1
                    result = SpellDigit(digits)
                Case 2
                    result = SpellTwoDigits(digits)
                Case 3
                    result = SpellThreeDigits(digits)
                Case 4
                    result = SpellFourDigits(digits)
            End Select

            ' SpellFourDigits and SpellThreeDigits put a digit word before " cem ", so a leading 1
            ' gives "um cem". This rewrite removes that "um".
            result = result.Replace("um cem", "cem")
            size = result.Length
            Return result
        End Function

        ''' <summary>
        ''' Spells each of the four digits independently and joins them with " mil ", " cem " and "
        ''' e ". A zero digit contributes an empty word but keeps its joining text. The replacements
        ''' afterwards insert "e" between listed tens words and "um".
        ''' </summary>
        Private Function SpellFourDigits(ByVal digits As String) As String
            Dim first As String = digits.Substring(0, 1)
            Dim second As String = digits.Substring(1, 1)
            Dim third As String = digits.Substring(2, 1)
            Dim fourth As String = digits.Substring(3, 1)
            Dim result As String = ""
            result = result + SpellDigit(first) + " mil "
            result = result + SpellDigit(second) + " cem "
            result = result + SpellDigit(third) + " e "
            result = result + SpellDigit(fourth)

            result = result.Replace("vinte um", "vinte e um")
            result = result.Replace("trinta um", "trinta e um")
            result = result.Replace("quarenta um", "quarenta e um")
            result = result.Replace("cinquenta um", "cinquenta e um")
            result = result.Replace("sessenta um", "sessenta e um")
            result = result.Replace("setenta um", "setenta e um")
            Return result
        End Function

        ''' <summary>
        ''' Spells three digits independently, joined with " cem " and " e ". It then applies a
        ''' shorter list of tens-plus-"um" rewrites than the four-digit version.
        ''' </summary>
        Private Function SpellThreeDigits(ByVal digits As String) As String
            Dim first As String = digits.Substring(0, 1)
            Dim second As String = digits.Substring(1, 1)
            Dim third As String = digits.Substring(2, 1)
            Dim result As String = ""
            result = result + SpellDigit(first) + " cem "
            result = result + SpellDigit(second) + " e "
            result = result + SpellDigit(third)

            result = result.Replace("vinte um", "vinte e um")
            result = result.Replace("trinta um", "trinta e um")
            result = result.Replace("quarenta um", "quarenta e um")
            result = result.Replace("cinquenta um", "cinquenta e um")

            Return result
        End Function

        ''' <summary>
        ''' Spells two digits joined by " e ". Only the "vinte um" and "trinta um" rewrites are
        ''' applied here.
        ''' </summary>
        Private Function SpellTwoDigits(ByVal digits As String) As String
            Dim first As String = digits.Substring(0, 1)
            Dim second As String = digits.Substring(1, 1)
            Dim result As String = ""
            result = result + SpellDigit(first) + " e "
            result = result + SpellDigit(second)
            result = result.Replace("vinte um", "vinte e um")
            result = result.Replace("trinta um", "trinta e um")
            Return result
        End Function

        ''' <summary>
        ''' Maps one digit character to its word. "0" and any character outside the cases give an
        ''' empty string, so zero digits vanish from the joined text.
        ''' </summary>
        Private Function SpellDigit(ByVal digit As String) As String
            Dim result As String = ""
            Select Case digit
                Case "1"
                    result = "um"
                Case "2"
                    result = "dois"
                Case "3"
                    result = "três"
                Case "4"
                    result = "quatro"
                Case "5"
                    result = "cinco"
                Case "6"
                    result = "seis"
                Case "7"
                    result = "sete"
                Case "8"
                    result = "oito"
                Case "9"
                    result = "nove"
                Case "10"
                    result = "dez"
            End Select
            Return result
        End Function

        ''' <summary>
        ''' Looks up a table entry using the first character of the 3-digit group as the array
        ''' index; it converts implicitly because Option Strict is off. Index 0 is never filled, so
        ''' a leading 0 returns Nothing.
        ''' </summary>
        Private Function HundredsDigitWord(ByVal number As Object) As Object
            Dim words(0 To 10) As Object

            words(1) = "x1"
            words(2) = "x2"
            words(3) = "x3"
            words(4) = "x4"
            words(5) = "x5"
            words(6) = "x6"
            words(7) = "x7"
            words(8) = "x8"
            words(9) = "x9"

            Return words(Mid(CStr(number), 1, 1))
        End Function

        ''' <summary>
        ''' Picks the scale entry for a group's position counted from the right: 0 is the units
        ''' group, which gets no scale text. Entries 4 and 5 are never set.
        ''' </summary>
        Private Function ScaleWord(ByVal index As Object) As Object
            Dim words(0 To 5) As Object

            words(0) = ""
            words(1) = "x1"
            words(2) = "x2"
            words(3) = "x3"

            Return words(CInt(index))
        End Function

        ''' <summary>
        ''' Indexed by the third character of the group, i.e. the units digit. A 0 there returns the
        ''' unset entry 0.
        ''' </summary>
        Private Function UnitsDigitWord(ByVal number As Object) As Object
            Dim words(0 To 10) As Object

            words(1) = "x10"
            words(2) = "x20"
            words(3) = "x30"
            words(4) = "x40"
            words(5) = "x50"
            words(6) = "x60"
            words(7) = "x70"
            words(8) = "x80"
            words(9) = "x90"

            Return words(Mid(CStr(number), 3, 1))
        End Function

        ''' <summary>
        ''' Indexed by the two-digit number formed by characters 2 and 3. For example, "215" reads
        ''' words(15), and only indexes 10 to 19 are filled.
        ''' </summary>
        Private Function TeensWord(ByVal number As Object) As Object
            Dim words(0 To 20) As Object

            words(10) = "x11"
            words(11) = "x12"
            words(12) = "x13"
            words(13) = "x14"
            words(14) = "x15"
            words(15) = "x16"
            words(16) = "x17"
            words(17) = "x18"
            words(18) = "x19"
            words(19) = "x20"

            Return words(Mid(CStr(number), 2, 2))
        End Function

        ''' <summary>
        ''' Indexed by the second character of the group, the tens digit.
        ''' </summary>
        Private Function TensDigitWord(ByVal number As Object) As Object
            Dim words(0 To 10) As Object

            words(1) = "x100"
            words(2) = "x200"
            words(3) = "x300"
            words(4) = "x400"
            words(5) = "x500"
            words(6) = "x600"
            words(7) = "x700"
            words(8) = "x800"
            words(9) = "x900"

            Return words(Mid(CStr(number), 2, 1))
        End Function

        ''' <summary>
        ''' Expects a 3-character string and looks only at characters 2 and 3. It is also called
        ''' with "x" plus two cents digits, so those digits land in the same positions. A middle "1"
        ''' uses the teens table, a middle "0" uses only the units table, a units "0" uses only the
        ''' tens table, and any other pair joins tens and units.
        ''' </summary>
        Private Function SpellTensAndUnits(ByVal number As Object) As Object
            If Mid(CStr(number), 2, 1) = "1" Then
                Return TeensWord(number)
            ElseIf Mid(CStr(number), 2, 1) = "0" Then
                Return UnitsDigitWord(number)
            ElseIf Mid(CStr(number), 3, 1) = "0" Then
                Return TensDigitWord(number)
            Else
                Return TensDigitWord(number) + "x." + UnitsDigitWord(number)
            End If
        End Function

        ''' <summary>
        ''' A leading "0" skips the hundreds word entirely. A group ending in "00" gets only the
        ''' hundreds word with separators. Every other group gets the hundreds word followed by
        ''' SpellTensAndUnits.
        ''' </summary>
        Private Function SpellHundreds(ByVal number As Object) As Object
            Dim words As Object

            If Mid(CStr(number), 1, 1) = "0" Then
                words = SpellTensAndUnits(number)
            ElseIf Mid(CStr(number), 2, 2) = "00" Then
                words = HundredsDigitWord(number) + "x." + "x."
            Else
                words = HundredsDigitWord(number) + "x." + "x." + "x." + "x." + "x." + SpellTensAndUnits(number)
            End If
            Return words
        End Function

        ''' <summary>
        ''' Works on the text form of the number. It strips a trailing minus, splits integer and
        ''' decimal parts at a comma, and spells the integer part in 3-digit groups from the right.
        ''' It appends the decimal wording only when a comma was present. Non-numeric input returns
        ''' "" and so does a value of zero.
        ''' </summary>
        Private Function SpellNumber(ByVal number As Object) As Object
            Dim groups(0 To 5) As Object

            Dim s1 As Object = ""
            Dim emm, ini, rev, nnn, tts As Object
            Dim fim As Object = ""
            Dim idx, i As Object
            Dim lvr As Integer

            If Len(number) = 0 Then
                Return ""
            End If

            If Not IsNumeric(number) Then
                s1 = ""
            ElseIf CSng(number) = 0 Then
                Return ""
            Else

                If Right(CStr(number), 1) = "-" Then
                    number = Left(CStr(number), Len(number) - 1)
                End If

                ' The comma is taken as the decimal separator. SpellAmount passes CStr of a
                ' Double, so the comma appears only where the current culture formats decimals
                ' with one.
                idx = InStr(1, CStr(number), ",")

                If idx <> 0 Then
                    emm = CStr(Math.Round(CDbl(number), 2))
                    ' Round trims to two decimals, but CStr drops a trailing zero. For example,
                    ' 12.5 prints as "12,5", Right 2 gives ",5", and a "0" is appended to make
                    ' "12,50", so fim always holds two digits.
                    If Left(Right(CStr(emm), 2), 1) = "," Then
                        number = emm & "0"
                    Else
                        number = emm
                    End If

                    ini = Mid(CStr(number), 1, idx - 1)
                    fim = Mid(CStr(number), idx + 1, 2)

                Else
                    ini = number
                End If

                ' Reversing lets the loop cut 3-digit groups from the least significant end. When
                ' the length mod 3 is 2, one "0" is appended, which after reversing back becomes a
                ' leading zero of the top group.
                rev = StrReverse(CStr(ini))

                lvr = (Len(rev) Mod 3)

                If lvr = 1 Then
                    rev = rev + "00×5xgE"
                ElseIf lvr = 2 Then
                    rev = rev + "0"
                End If

                nnn = ""

                For i = 0 To (Len(rev) / 3) - 1

                    ' Trace for "12345": rev "54321" is padded to "543210". i=0 takes "543",
                    ' reversed to "345". i=1 takes "210", reversed to "012". So nnn ends as
                    ' SpellHundreds("012") + separator + ScaleWord(1) + separator +
                    ' SpellHundreds("345").
                    groups(i) = StrReverse(Mid(CStr(rev), 3 * i + 1, 3))
                    If groups(i) <> "00×5xgE" Then
                        If i <> 0 Then
                            ' Higher groups are prepended, so nnn is built right to left and ends
                            ' up in normal reading order.
                            nnn = SpellHundreds(groups(i)) + "x." + ScaleWord(i) + "x." + nnn
                        Else
                            nnn = SpellHundreds(groups(i))
                        End If
                    Else
                        nnn = SpellHundreds(groups(i)) + nnn
                    End If

                Next

                tts = ""

                If idx <> 0 Then
                    ' The "x" prefix shifts the two cents digits into positions 2 and 3, which
                    ' SpellTensAndUnits reads.
                    tts = "x" + SpellTensAndUnits("x" + fim) + " xCx"
                End If
                s1 = nnn + "x, " + tts + "x."

            End If
            Return s1
        End Function

        ''' <summary>
        ''' Public entry for the rounded spelling path. It trims and validates like
        ''' SpellDecimalString, then takes the absolute value, so a leading minus sign does not
        ''' change the words. It rounds to two decimals before converting back to text for
        ''' SpellNumber. Any exception is logged and gives "".
        ''' </summary>
        Public Function SpellAmount(ByVal amount As String) As String
            Try
                amount = Trim(amount)
                If amount = "" Then
                    Return ""
                End If

                If Not IsNumeric(amount) Then
                    Return ""
                End If

                If amount > 999999999999.0 Then
                    Return "Inválido"
                End If

                ' Rounding here limits the decimal part to two digits, which is all SpellNumber
                ' reads after the comma.
                Return CStr(SpellNumber(CStr(Math.Round(Math.Abs(CDbl(amount)), 2))))

            Catch ex As Exception
                AuditLog.WriteAuditEntry(Err.Number, Err.Description, "fn_ConverterValorEnumerarEmPortugues_eurosecentimos()", MessageBoxIcon.Exclamation, False)
                Return ""
            End Try
        End Function

    End Module
End Namespace
