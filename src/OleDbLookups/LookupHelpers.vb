' Turns report formula text into computed values and scans text for entries of a lookup list,
' using state kept at module level. LoadLookupTable fills listTable, which ExtractMatchingTerms,
' ExtractKeywords, ListExists and HasListType read. Until it has run, those calls meet a Nothing
' table and end in their Catch paths. EvaluateFormula cuts a formula into tokens and passes each
' non-numeric one to EvaluateToken. That sends cell codes to ResolveArrayReference, which reads
' the public ReferenceTable, and named tokens to helpers that return dates, stored values or sums
' queried over windows derived from the public ReferenceDate, so callers set both before
' evaluating. Option Compare Text makes every plain string = and <> in this file ignore case.
Option Compare Text

Imports SolleVik
Namespace Global.OleDbLookups
Partial Module LookupHelpers

    ''' <summary>
    ''' Public text built by concatenation; its value is "#ERROR".
    ''' </summary>
    Public Const ErrorMarker As String = "#" + "ERROR"

    ''' <summary>
    ''' Only LoadLookupTable assigns this table, replacing it with a new one on each call. It stays
    ''' Nothing until the first load, and the scanning and lookup functions below all read it.
    ''' </summary>
    Private listTable As DataTable
    ''' <summary>
    ''' Set from outside this module. ResolveArrayReference picks a row by the number in a cell code
    ''' and a column by a name built from the code's first character.
    ''' </summary>
    Public ReferenceTable As DataTable
    ''' <summary>
    ''' Its year and month set the query windows of SumFromYearStart and SumFromReferenceDate. If it
    ''' is never assigned, it holds the default Date value.
    ''' </summary>
    Public ReferenceDate As Date

#Region " Revisar que la referencia exista "
    ''' <summary>
    ''' Appends the id to a query prefix from StringTable, fills a table through the connection from
    ''' OpenUseConn, and reads one named column of the first row. It returns "" when no row comes
    ''' back or when anything throws; in the throwing case it first writes an audit entry.
    ''' </summary>
    Public Function FetchFirstValue(ByVal id As Integer) As String
        Dim sql As String
        Try
            ' CStr of an Integer yields only digits and an optional minus sign, so only numeric
            ' text is joined to the query prefix.
            sql = StringTable.StringTable.GetString(784236) + CStr(id) + ""

            Dim adapter As New OleDb.OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
            Dim table As New DataTable
            adapter.Fill(table)

            ' Only the first row is read; any further rows are ignored.
            If table.Rows.Count > 0 Then
                FetchFirstValue = DataConversion.ImeHelper.ToStringOrEmpty(table.Rows.Item(0).Item(StringTable.StringTable.GetString(784344)))
            Else
                FetchFirstValue = ""
            End If

        Catch ex As Exception
            ' Inside a Catch, the VB Err object already carries the caught exception's number and
            ' description, so they can be logged here without reading ex.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, StringTable.StringTable.GetString(784374), MessageBoxIcon.Exclamation, False)
            FetchFirstValue = ""
        End Try

    End Function
#End Region

#Region " Devuelve todas las listas "
    ''' <summary>
    ''' Walks the normalized text one character at a time and, at each position, looks for any
    ''' listTable entry that starts exactly there. A hit whose characters before and after both
    ''' belong to allowed sets is written out as the row's replacement column. The scan then jumps
    ''' past it; all other characters are copied as they are. Blank input gives "", and text that
    ''' IsLookupCandidate rejects comes back unchanged.
    ''' </summary>
    Public Function ExtractMatchingTerms(ByVal Texto As String) As String
        Dim i As Integer
        Dim position As Integer
        Dim neighbour As String

        Try
            If Trim(Texto).Length = 0 Then
                '--- No hay Texto para analizar
                ExtractMatchingTerms = ""
                Exit Function
            End If

            If Not IsLookupCandidate(Texto) Then Return Texto

            ' The text is wrapped in a prefix and suffix from StringTable. This means matches at
            ' the edges of the original text still have neighbouring characters to test.
            Dim source As String = StringTable.StringTable.GetString(784824) + Text2.TextHelper.Normalize(Trim(Texto), StringTable.StringTable.GetString(784830)) + StringTable.StringTable.GetString(784836)

            Dim result As String = ""

            ' Len(source) is read once when the loop starts. Changing i inside the body carries
            ' into the next pass.
            For i = 1 To Len(source)
                ''--- Busca listas en el texto
                For Each row As DataRow In listTable.Rows
                    ' InStr searches from i onward, so only a result equal to i means the entry
                    ' starts at the current position. CompareMethod.Text makes the match ignore
                    ' case.
                    position = InStr(i, source, row.Item(StringTable.StringTable.GetString(784842)), CompareMethod.Text)
                    If position = i Then
                        '--- Lista encontrada, verifica si no es una funcion
                        neighbour = Mid(source, i - 1, 1)
                        ' A failed neighbour check jumps out of the row loop, so no later row is
                        ' tried at this position and the current character is copied as plain
                        ' text.
                        If InStr(1, StringTable.StringTable.GetString(784876), neighbour, CompareMethod.Text) <= 0 Then GoTo TodaListas_Fin
                        ' Mid past the end of source gives "", and InStr with an empty search text
                        ' returns its start, 1. So a match that ends at the last character passes
                        ' this check.
                        neighbour = Mid(source, i + Len(row.Item(StringTable.StringTable.GetString(784894))), 1)
                        If InStr(1, StringTable.StringTable.GetString(784928), neighbour, CompareMethod.Text) <= 0 Then GoTo TodaListas_Fin
                        result += row.Item(StringTable.StringTable.GetString(784946))
                        ' Example: a match of length 2 found at i = 3 appends the replacement and
                        ' moves i to 5. The label line then copies character 5, and the For loop
                        ' continues at 6. Any rows not yet tried are then compared at the new i.
                        i += Len(row.Item(StringTable.StringTable.GetString(784976)))
                    End If
                Next

TodaListas_Fin:

                result += Mid(source, i, 1)

            Next

            ' Drops the first and last character of the assembled result.
            result = Left(result, Len(result) - 1)
            result = Right(result, Len(result) - 1)
            ExtractMatchingTerms = result
        Catch
            ' Any exception, including a Nothing listTable, returns a fixed string from
            ' StringTable instead of a partial result.
            ExtractMatchingTerms = StringTable.StringTable.GetString(785010)
        End Try

    End Function

    ''' <summary>
    ''' Runs the same scan as ExtractMatchingTerms, but with its own StringTable strings for the
    ''' wrapper, the neighbour sets and the column names. The two need to be changed in step when
    ''' the matching rules change.
    ''' </summary>
    Public Function ExtractKeywords(ByVal Texto As String) As String
        Dim i As Integer
        Dim position As Integer
        Dim neighbour As String

        Try
            If Trim(Texto).Length = 0 Then
                '--- No hay Texto para analizar
                ExtractKeywords = ""
                Exit Function
            End If

            If Not IsLookupCandidate(Texto) Then Return Texto

            Dim source As String = StringTable.StringTable.GetString(785026) + Text2.TextHelper.Normalize(Trim(Texto), StringTable.StringTable.GetString(785032)) + StringTable.StringTable.GetString(785038)

            Dim result As String = ""

            For i = 1 To Len(source)
                ''--- Busca listas en el texto
                For Each row As DataRow In listTable.Rows
                    ' A position equal to i means the entry starts exactly at the current
                    ' character, compared without regard to case.
                    position = InStr(i, source, row.Item(StringTable.StringTable.GetString(785044)), CompareMethod.Text)
                    If position = i Then
                        '--- Lista encontrada, verifica si no es una funcion
                        neighbour = Mid(source, i - 1, 1)
                        ' If this check fails, the remaining rows are skipped for this position
                        ' and the character is copied unchanged.
                        If InStr(1, StringTable.StringTable.GetString(785074), neighbour, CompareMethod.Text) <= 0 Then GoTo TodaListasByType_Fin
                        neighbour = Mid(source, i + Len(row.Item(StringTable.StringTable.GetString(785092))), 1)
                        If InStr(1, StringTable.StringTable.GetString(785122), neighbour, CompareMethod.Text) <= 0 Then GoTo TodaListasByType_Fin
                        result += row.Item(StringTable.StringTable.GetString(785140))
                        ' Skipping i past the matched length makes the label line copy the
                        ' character just after the match, which is the neighbour checked above.
                        i += Len(row.Item(StringTable.StringTable.GetString(785174)))
                    End If
                Next

TodaListasByType_Fin:

                result += Mid(source, i, 1)

            Next

            result = Left(result, Len(result) - 1)
            result = Right(result, Len(result) - 1)
            ExtractKeywords = result
        Catch
            ExtractKeywords = StringTable.StringTable.GetString(785204)
        End Try

    End Function

#Region " Verifica que sea una funcion sobre listas "
    ''' <summary>
    ''' Returns True only when two conditions hold. The trimmed text must begin with a marker
    ''' character from StringTable, compared without case. The trimmed text that
    ''' ImeHelper.ToNumberOrDefault gives back, with "" as default, must be longer than one
    ''' character.
    ''' </summary>
    Public Function IsLookupCandidate(ByVal X_Sigla_Funcion As String) As Boolean

        If Text2.TextHelper.Left(Trim(X_Sigla_Funcion), 1) <> StringTable.StringTable.GetString(785220) Then
            IsLookupCandidate = False
            Exit Function
        End If
        ' The untrimmed argument goes to the helper and only its result is trimmed, so surrounding
        ' blanks do not count toward the length test.
        If Len(Trim(DataConversion.ImeHelper.ToNumberOrDefault(X_Sigla_Funcion, ""))) <= 1 Then
            IsLookupCandidate = False
            Exit Function
        End If
        IsLookupCandidate = True

    End Function
#End Region

#End Region

#Region " Comprueba si una variable objeto es igual a Nothing o vacio "
    Function IsValid(ByVal obj As Object) As Boolean
        Dim valid As Boolean = True
        Return valid
    End Function
#End Region

#Region " Carga Varibles del Sistema "
    ''' <summary>
    ''' Fills listTable from the system connection and returns True, or logs the error and returns
    ''' False.
    ''' </summary>
    Public Function LoadLookupTable() As Boolean

        Try
            Dim sql As String = StringTable.StringTable.GetString(785506)
            Dim adapter As New OleDb.OleDbDataAdapter(sql, AppConfig.DatabaseModule.connsysstr)
            ' A fresh table is assigned before Fill. If Fill then throws, listTable is left empty
            ' rather than holding the previous rows, and the scans find nothing.
            listTable = New DataTable
            adapter.Fill(listTable)

            LoadLookupTable = True
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, StringTable.StringTable.GetString(785682), MessageBoxIcon.Exclamation, False)
            LoadLookupTable = False
        End Try

    End Function

    ''' <summary>
    ''' Places Sigla between two StringTable pieces to form a DataTable.Select filter and reports
    ''' whether any row matches. A Sigla that makes the filter invalid, or a Nothing listTable,
    ''' raises and returns False.
    ''' </summary>
    Private Function ListExists(ByVal Sigla As String) As Boolean
        Try
            Dim rows As DataRow() = listTable.Select(StringTable.StringTable.GetString(785764) + Sigla + StringTable.StringTable.GetString(785798))
            ListExists = (rows.Length > 0)
        Catch
            ListExists = False
        End Try
    End Function

    ''' <summary>
    ''' Uses the same kind of filter as ListExists. It returns True as soon as one matching row has
    ''' 2 or 3 in the type column; no match, or any exception, gives False.
    ''' </summary>
    Private Function HasListType(ByVal Sigla As String) As Boolean
        Try
            Dim rows As DataRow() = listTable.Select(StringTable.StringTable.GetString(785804) + Sigla + StringTable.StringTable.GetString(785838))
            For Each row As DataRow In rows
                ' The column value is an Object, so these comparisons with integers are resolved
                ' at run time.
                If row.Item(StringTable.StringTable.GetString(785844)) = 2 OrElse row.Item(StringTable.StringTable.GetString(785878)) = 3 Then
                    Return True
                End If
            Next
            HasListType = False
        Catch
            HasListType = False
        End Try
    End Function
#End Region

#Region " Reemplaza Listas por sus valores correspondientes "
    ''' <summary>
    ''' Resolves one formula token. Cell codes are checked first; after that, the token's leading
    ''' part is compared with fixed-length names from StringTable, and the first branch that matches
    ''' wins. A name that begins with the characters of an earlier branch's name is caught by that
    ''' earlier branch. Anything unmatched comes back as written, and an exception returns a fixed
    ''' StringTable string.
    ''' </summary>
    Private Function EvaluateToken(ByVal Texto As String) As String
        Err.Clear()
        Try
            If IsCodeFormat(Texto) Then
                Return ResolveArrayReference(Texto)
            ElseIf Text2.TextHelper.Left(Texto, 25).ToUpper = UCase(StringTable.StringTable.GetString(785912)) Then
                Return StartDateText()
            ElseIf Text2.TextHelper.Left(Texto, 23).ToUpper = UCase(StringTable.StringTable.GetString(785966)) Then
                Return EndDateText()
            ElseIf Text2.TextHelper.Left(Texto, 18).ToUpper = UCase(StringTable.StringTable.GetString(786016)) Then
                Return FilterValueText()
            ElseIf Text2.TextHelper.Left(Texto, 14).ToUpper = UCase(StringTable.StringTable.GetString(786056)) Then
                Return LoadedValueText()
            ElseIf Text2.TextHelper.Left(Texto, 11).ToUpper = UCase(StringTable.StringTable.GetString(786088)) Then
                ' Example with an 11-character name P and the token P(123): Right with Len − 12
                ' gives "123)", and Left with Len − 1 gives "123". A token shorter than 12
                ' characters makes the length negative, which raises and falls to the Catch.
                Dim value As String = Right(Texto, Len(Texto) - 12)
                value = Left(value, Len(value) - 1)
                value = ResolveNumericCode(value)

                ' A numeric result replaces the token. One specific result text maps to another
                ' StringTable string, and any other result keeps the token. A kept token leaves
                ' the expression non-numeric, so EvaluateFormula hands the formula back for a
                ' later pass.
                If IsNumeric(value) Then
                    Return value
                ElseIf value = StringTable.StringTable.GetString(786114) Then
                    Return StringTable.StringTable.GetString(786130)
                Else
                    Return Texto
                End If

            ElseIf Text2.TextHelper.Left(Texto, 7).ToUpper = StringTable.StringTable.GetString(786146) Then
                ' Cuts 8 characters from the front, the 7-character name plus one, and the last
                ' character, leaving the argument.
                Dim value As String = Right(Texto, Len(Texto) - 8)
                value = Left(value, Len(value) - 1)
                value = SumFromYearStart(value)

                If IsNumeric(value) Then
                    Return value
                ElseIf value = StringTable.StringTable.GetString(786164) Then
                    Return StringTable.StringTable.GetString(786180)
                Else
                    Return Texto
                End If

            ElseIf Text2.TextHelper.Left(Texto, 8).ToUpper = StringTable.StringTable.GetString(786196) Then
                ' Cuts the 8-character name plus one from the front and the last character from
                ' the end, leaving the argument.
                Dim value As String = Right(Texto, Len(Texto) - 9)
                value = Left(value, Len(value) - 1)
                value = SumFromReferenceDate(value)

                If IsNumeric(value) Then
                    Return value
                ElseIf value = StringTable.StringTable.GetString(786216) Then
                    Return StringTable.StringTable.GetString(786232)
                Else
                    Return Texto
                End If

            ElseIf Text2.TextHelper.Left(Texto, 10).ToUpper = StringTable.StringTable.GetString(786248) Then
                ' The three 10-character branches cut their arguments the same way. Their helpers
                ' return the argument unchanged, so the token comes back as written unless the
                ' argument itself is numeric.
                Dim value As String = Right(Texto, Len(Texto) - 11)
                value = Left(value, Len(value) - 1)
                value = EvaluateRangeA(value)

                If IsNumeric(value) Then
                    Return value
                ElseIf value = StringTable.StringTable.GetString(786272) Then
                    Return StringTable.StringTable.GetString(786288)
                Else
                    Return Texto
                End If

            ElseIf Text2.TextHelper.Left(Texto, 10).ToUpper = StringTable.StringTable.GetString(786304) Then
                Dim value As String = Right(Texto, Len(Texto) - 11)
                value = Left(value, Len(value) - 1)
                value = EvaluateRangeB(value)

                If IsNumeric(value) Then
                    Return value
                ElseIf value = StringTable.StringTable.GetString(786328) Then
                    Return StringTable.StringTable.GetString(786344)
                Else
                    Return Texto
                End If

            ElseIf Text2.TextHelper.Left(Texto, 10).ToUpper = StringTable.StringTable.GetString(786360) Then
                Dim value As String = Right(Texto, Len(Texto) - 11)
                value = Left(value, Len(value) - 1)
                value = EvaluateRangeC(value)

                If IsNumeric(value) Then
                    Return value
                ElseIf value = StringTable.StringTable.GetString(786384) Then
                    Return StringTable.StringTable.GetString(786400)
                Else
                    Return Texto
                End If

            ElseIf Text2.TextHelper.Left(Texto, 7).ToUpper = StringTable.StringTable.GetString(786416) Then
                ' This and the 7-character sum branch above compare against different StringTable
                ' strings; whichever matches first is taken.
                Return CurrentDateText()
            ElseIf Text2.TextHelper.Left(Texto, 6).ToUpper = StringTable.StringTable.GetString(786434) Then
                ' Cuts the 6-character name plus one from the front and the last character from
                ' the end.
                Dim value As String = Right(Texto, Len(Texto) - 7)
                value = Left(value, Len(value) - 1)
                value = EvaluateShortRange(value)

                If IsNumeric(value) Then
                    Return value
                ElseIf value = StringTable.StringTable.GetString(786450) Then
                    Return StringTable.StringTable.GetString(786466)
                Else
                    Return Texto
                End If

            ElseIf Text2.TextHelper.Left(Texto, 6).ToUpper = StringTable.StringTable.GetString(786482) Then
                Return CurrentDateTimeText()
            End If

            ''--- Retorna El Texto
            Return Texto

        Catch ex As Exception
            Return StringTable.StringTable.GetString(786498)
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Numeric text is returned as is. A cell code is replaced by its resolved value only when that
    ''' value is numeric; otherwise the code itself comes back. Empty text, any other text, or an
    ''' exception gives the same fixed StringTable string.
    ''' </summary>
    Private Function ResolveNumericCode(ByVal code As String) As String
        Err.Clear()
        Try
            ''--- Verifica si es Variable de Arreglo
            If Len(code) > 0 Then
                ''--- Verificar si es numerico (CodAnaliticoInt)
                If IsNumeric(code) Then
                    Return code
                ElseIf IsCodeFormat(code) Then
                    Dim resolved = ResolveArrayReference(code)
                    If IsNumeric(resolved) Then
                        Return resolved
                    Else
                        Return code
                    End If
                End If
            End If
            Return StringTable.StringTable.GetString(786536)
        Catch
            Return StringTable.StringTable.GetString(786536)
        End Try
    End Function

#Region " Textos de fechas "
    ''' <summary>
    ''' Sums one numeric field over rows queried between a start date in ReferenceDate's year and
    ''' the last day of ReferenceDate's month. Each row's text column and the code go to
    ''' ExtractNumericField, and unreadable values count as 0. For example, row values 10, 0 and 2.5
    ''' return "12.5".
    ''' </summary>
    Private Function SumFromYearStart(ByVal code As String) As String
        Dim groups As String
        Dim row As DataRow
        Err.Clear()
        Try
            Dim sql As String
            If Len(code) > 0 Then
                ' Both dates are built by joining ReferenceDate parts with StringTable text and
                ' parsing with CDate. Parsing follows the current culture, so a string that the
                ' culture cannot read raises and lands in the Catch.
                Dim fromDate As Date = CDate(Year(ReferenceDate) & StringTable.StringTable.GetString(786552))
                Dim toDate As Date = Calendar.DateFormatter.LastDayOfMonth(CDate(Year(ReferenceDate) & StringTable.StringTable.GetString(786568) & Month(ReferenceDate) & StringTable.StringTable.GetString(786574)))
                sql = StringTable.StringTable.GetString(786584) & fromDate.ToString(StringTable.StringTable.GetString(786730)) & StringTable.StringTable.GetString(786736) & toDate.ToString(StringTable.StringTable.GetString(786754)) & StringTable.StringTable.GetString(786760)
                Dim adapter As New OleDb.OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
                Dim table As New DataTable
                adapter.Fill(table)
                Dim total As Double = 0
                For Each row In table.Rows
                    groups = DataConversion.ImeHelper.ToStringOrEmpty(row.Item(StringTable.StringTable.GetString(786842)))
                    total += DataConversion.ImeHelper.ToNumberOrDefault(LegacyDataAccess.DatabaseHelper.ExtractNumericField(groups, code), 0)
                Next
                ' CStr formats the Double using the current culture's decimal separator.
                ' EvaluateToken's IsNumeric check reads it back under the same culture.
                Return CStr(total)
            Else
                MsgBox(Err.Description)
                Return StringTable.StringTable.GetString(786892)
            End If
        Catch ex As Exception
            ' MsgBox is modal, so a failing query halts the evaluation that called it until the
            ' user closes the box.
            MsgBox(Err.Description)
            Return StringTable.StringTable.GetString(786892)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same summing as SumFromYearStart. The window here starts at ReferenceDate itself
    ''' instead of in its year, and still ends on the last day of ReferenceDate's month.
    ''' </summary>
    Private Function SumFromReferenceDate(ByVal code As String) As String
        Dim groups As String
        Dim row As DataRow
        Err.Clear()
        Try
            Dim sql As String
            If Len(code) > 0 Then
                Dim fromDate As Date = ReferenceDate
                ' The end date is derived from ReferenceDate's year and month only, so its day has
                ' no effect on where the window ends.
                Dim toDate As Date = Calendar.DateFormatter.LastDayOfMonth(CDate(Year(ReferenceDate) & StringTable.StringTable.GetString(786908) & Month(ReferenceDate) & StringTable.StringTable.GetString(786914)))
                sql = StringTable.StringTable.GetString(786924) & fromDate.ToString(StringTable.StringTable.GetString(787070)) & StringTable.StringTable.GetString(787076) & toDate.ToString(StringTable.StringTable.GetString(787094)) & StringTable.StringTable.GetString(787100)
                Dim adapter As New OleDb.OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
                Dim table As New DataTable
                adapter.Fill(table)
                Dim total As Double = 0
                For Each row In table.Rows
                    groups = DataConversion.ImeHelper.ToStringOrEmpty(row.Item(StringTable.StringTable.GetString(787182)))
                    total += DataConversion.ImeHelper.ToNumberOrDefault(LegacyDataAccess.DatabaseHelper.ExtractNumericField(groups, code), 0)
                Next
                Return CStr(total)
            Else
                MsgBox(Err.Description)
                Return StringTable.StringTable.GetString(787232)
            End If
        Catch ex As Exception
            MsgBox(Err.Description)
            Return StringTable.StringTable.GetString(787232)
        End Try
    End Function

    ' The range tokens below hand their argument back as it is, so EvaluateToken keeps the token
    ' as written.
    Private Function EvaluateRangeA(ByVal code As String) As String
        Return code
    End Function

    Private Function EvaluateRangeB(ByVal code As String) As String
        Return code
    End Function

    Private Function EvaluateRangeC(ByVal code As String) As String
        Return code
    End Function

    Private Function EvaluateShortRange(ByVal code As String) As String
        Return code
    End Function

    ''' <summary>
    ''' Now is read twice, once for the date part and once for the time part, with a fixed
    ''' StringTable separator between them.
    ''' </summary>
    Private Function CurrentDateTimeText() As String
        Return Now.ToString(StringTable.StringTable.GetString(787314)) + StringTable.StringTable.GetString(787320) + Now.ToShortTimeString
    End Function

    ''' <summary>
    ''' Formats only today's date with a StringTable pattern; no time is included.
    ''' </summary>
    Private Function CurrentDateText() As String
        Return Today.ToString(StringTable.StringTable.GetString(787326))
    End Function

    ''' <summary>
    ''' The value, and the values from the helpers that follow, come from other modules and are
    ''' passed on without change.
    ''' </summary>
    Private Function LoadedValueText() As String
        Return AppData2.DatabaseService.GetLoadedValue()
    End Function

    Private Function FilterValueText() As String
        Return Security.RecordLookup.FilterValue
    End Function

    Private Function StartDateText() As String
        Return Configuration.DateRangeStore.StartDate
    End Function

    Private Function EndDateText() As String
        Return Configuration.DateRangeStore.EndDate
    End Function
#End Region

#Region " Reemplaza Listas por sus valores correspondientes "
    ''' <summary>
    ''' Turns a cell code into the value stored in ReferenceTable. The trailing digits give a
    ''' 1-based row, and a column is named by a StringTable prefix plus the code's first character.
    ''' Example: a two-character code ending in 7 reads row index 6, and a three-character code
    ''' ending in 12 reads row index 11. A missing row or column raises and returns the same string
    ''' as a non-code.
    ''' </summary>
    Private Function ResolveArrayReference(ByVal Texto As String) As String
        Err.Clear()
        Try
            ''--- Verifica si es Variable de Arreglo
            If Not IsCodeFormat(Texto) Then
                '--- No tiene arreglo
                Return StringTable.StringTable.GetString(787366)
            End If

            Dim value As String = ""

            Select Case Len(Texto)
                Case 2
                    value = DataConversion.ImeHelper.ToStringOrEmpty(ReferenceTable.Rows.Item(CInt(Right(Texto, 1)) - 1).Item(StringTable.StringTable.GetString(787332) + Text2.TextHelper.Left(Texto, 1)))

                Case 3
                    value = DataConversion.ImeHelper.ToStringOrEmpty(ReferenceTable.Rows.Item(CInt(Right(Texto, 2)) - 1).Item(StringTable.StringTable.GetString(787346) + Text2.TextHelper.Left(Texto, 1)))

            End Select

            ' An empty value gives one fixed StringTable string, and a numeric value is returned.
            ' Text that is not numeric returns the code itself, so the formula stays unresolved.
            If Len(DataConversion.ImeHelper.ToNumberOrDefault(value, "")) <= 0 Then
                Return StringTable.StringTable.GetString(787360)
            ElseIf IsNumeric(value) Then
                Return value
            Else
                Return Texto
            End If

        Catch
            Return StringTable.StringTable.GetString(787366)
        End Try
    End Function
#End Region

#Region " Verifica que sea una funcion de arreglo "
    ''' <summary>
    ''' A code is accepted only when it is two or three characters long and each checked position
    ''' holds a character from its StringTable set, compared without case. A two-character code has
    ''' its first and last characters checked, and a three-character code also has its middle one
    ''' checked.
    ''' </summary>
    Public Function IsCodeFormat(ByVal X_Sigla_arreglo As String) As Boolean
        Err.Clear()
        Try
            IsCodeFormat = False
            ' For "" or Nothing, Left gives "" and InStr with an empty search text returns 1, so
            ' this test passes. The length check below then rejects the input.
            If InStr(1, StringTable.StringTable.GetString(787382), Left(X_Sigla_arreglo, 1), CompareMethod.Text) <= 0 Then Exit Function
            Select Case Len(X_Sigla_arreglo)
                Case 2
                    If InStr(1, StringTable.StringTable.GetString(787490), Right(X_Sigla_arreglo, 1), CompareMethod.Text) <= 0 Then Exit Function
                Case 3
                    If InStr(1, StringTable.StringTable.GetString(787512), Right(X_Sigla_arreglo, 1), CompareMethod.Text) <= 0 Then Exit Function
                    If InStr(1, StringTable.StringTable.GetString(787536), Mid(X_Sigla_arreglo, 2, 1), CompareMethod.Text) <= 0 Then Exit Function
                Case Else
                    Exit Function
            End Select
            IsCodeFormat = True
        Catch
            IsCodeFormat = False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Works out a report cell's formula. The text after its first character (the formula mark) is
    ''' cut into tokens at the operators; each name, cell code or name(argument) is replaced through
    ''' EvaluateToken and the expression is computed. While a token still gives no number (a cell
    ''' whose own formula is not worked out yet), the formula comes back unchanged, so the caller's
    ''' next pass tries it again.
    ''' </summary>
    Public Function EvaluateFormula(ByVal formula As String) As String
        ' Mid from 2 drops the formula mark after trimming, so a formula with only the mark leaves
        ' an empty body.
        Dim body As String = Mid(Trim(formula), 2)
        Dim expression As String = ""
        Dim token As String = ""
        Dim depth As Integer = 0
        For Each c As Char In body
            ' Inside an argument, every character is added to the token, including operators and
            ' blanks, and nested pairs are counted. For example, F(a+(b)) stays one token, and
            ' unclosed parentheses carry the rest of the formula into it.
            If depth > 0 Then
                token = token & c
                If c = "("c Then depth = depth + 1
                If c = ")"c Then depth = depth - 1
            ElseIf Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "."c Then
                token = token & c
            ElseIf c = "("c AndAlso token.Length > 0 AndAlso Not IsNumeric(token) Then
                token = token & c
                depth = 1
            Else
                ' Numeric tokens are copied and others are resolved, then the delimiter is
                ' appended. Example: X+Y*2, with X resolving to 10 and Y to 4, becomes 10+4*2.
                expression = expression & If(token.Length = 0 OrElse IsNumeric(token), token, EvaluateToken(token)) & c
                token = ""
            End If
        Next
        ' The loop only writes a token out when a delimiter follows, so the last token is written
        ' here.
        expression = expression & If(token.Length = 0 OrElse IsNumeric(token), token, EvaluateToken(token))
        Dim value As Object = DataConversion.ImeHelper.EvaluateExpression(expression)
        ' Only a Decimal result counts as worked out; anything else returns the original formula.
        If TypeOf value Is Decimal Then Return CStr(value)
        Return formula
    End Function

    ''' <summary>
    ''' A number held as text comes back in plain form, without blanks or thousands separators
    ''' (" 1,250.50" gives "1250.5"), so that formulas can read it; other text comes back as it is.
    ''' </summary>
    Public Function FormatNumericValue(ByVal value As String) As String
        ' IsNumeric accepts values in Double's range, such as 1E30, which lies outside Decimal's
        ' range, so CDec raises an OverflowException that reaches the caller.
        If IsNumeric(value) Then Return CStr(CDec(value))
        Return value
    End Function

    ''' <summary>
    ''' Returns -1 when IsLookupEnabled reports the code as disabled and 1 otherwise; no other
    ''' values occur.
    ''' </summary>
    Private Function LookupState(ByVal Sigla As String) As Integer
        If Not Tracking.DatabaseHelper.IsLookupEnabled(Sigla) Then Return -1
        Return 1
    End Function

End Module
End Namespace
