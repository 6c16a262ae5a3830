' Stand-in for the Microsoft Jet SQL dialect behind System.Data.OleDb: rewrites the Jet forms the
' program's SQL uses that SQLite does not take (#date# literals, TOP n, DELETE * FROM, = True/False,
' & concatenation, N'..', IsNull, Left, Jet DDL types), and supplies the Jet functions Year, Month,
' DateSerial, CDate, Left and IsNull as SQLite functions.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        ' How Mono.Data.Sqlite stores a DateTime, so a literal compares equal to a stored date.
        Public Const StoredDateFormat As String = "yyyy-MM-dd HH:mm:ss"

        Private Const StringStart As Char = ChrW(1), StringEnd As Char = ChrW(2)
        Private Const NameStart As Char = ChrW(3), NameEnd As Char = ChrW(4)

        Private Shared ReadOnly DateFormats As String() = {
            "yyyy-MM-dd", "yyyy/MM/dd", "yyyy-M-d", "yyyy/M/d", "yyyy-MM-dd HH:mm:ss", "yyyy/MM/dd HH:mm:ss",
            "yyyy-M-d H:m:s", "yyyy/M/d H:m:s", "M/d/yyyy", "M/d/yyyy H:m:s", "M/d/yyyy h:m:s tt", "yyyyMMdd"}

        ''' <summary>The SQLite text for one Jet statement.</summary>
        Public Shared Function Translate(ByVal sql As String) As String
            If String.IsNullOrEmpty(sql) Then Return sql
            Dim literals As New Collections.Generic.List(Of String)
            Dim text As String = Mask(sql, literals)

            text = Regex.Replace(text, "#([^#\r\n]*)#", Function(m) Keep(literals, DateLiteral(m.Groups(1).Value)))
            ' Jet compares a quoted date with a date column as a date: 'M/d/yyyy h:mm:ss AM' compared with a
            ' column (=, <>, <, >, <=, >=, BETWEEN .. AND ..) becomes the stored form. Other quoted text stays.
            text = Regex.Replace(text, "(?<=[\w" & NameEnd & "]\s*(<>|<=|>=|[=<>]|\bBETWEEN|\bBETWEEN\s*" & StringStart & "\d+" & StringEnd & "\s*AND)\s*)" & StringStart & "(\d+)" & StringEnd,
                                 Function(m) QuotedDate(literals, Integer.Parse(m.Groups(2).Value), m.Value), RegexOptions.IgnoreCase)
            text = Regex.Replace(text, "\bDELETE\s+\*\s*FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
            text = MoveTopToLimit(text)
            ' Jet stores True as -1, SQLite as 1: a test "= True" takes any non-zero value. An UPDATE's
            ' "SET x = True" keeps SQLite's own TRUE (1).
            If Not Regex.IsMatch(text, "^\s*UPDATE\b", RegexOptions.IgnoreCase) Then
                text = Regex.Replace(text, "(?<![<>!=])=\s*TRUE\b", "<> 0", RegexOptions.IgnoreCase)
                text = Regex.Replace(text, "(?<![<>!=])=\s*FALSE\b", "= 0", RegexOptions.IgnoreCase)
            End If
            text = text.Replace("&", "||")
            ' Jet takes a name it does not know, such as @Language, as a parameter bound by position.
            text = Regex.Replace(text, "@[A-Za-z_]\w*", "?")
            text = Regex.Replace(text, "\bN(?=" & StringStart & ")", "")
            text = Regex.Replace(text, "\bNot\s+IsNull\b(?!\s*\()", "IS NOT NULL", RegexOptions.IgnoreCase)
            text = Regex.Replace(text, "\bIsNull\s*\(", "JETISNULL(", RegexOptions.IgnoreCase)
            text = Regex.Replace(text, "\bLeft\s*\(", "JETLEFT(", RegexOptions.IgnoreCase)
            text = Regex.Replace(text, "\b(index|primary)\b(?=\s*(=|<|>|like\b))", "[$1]", RegexOptions.IgnoreCase)
            If Regex.IsMatch(text, "^\s*(CREATE|ALTER)\s+TABLE\b", RegexOptions.IgnoreCase) Then
                text = Regex.Replace(text, "(?<!\bKEY\s+)\b(autoincrement|counter)\b", "INTEGER", RegexOptions.IgnoreCase)
                ' Jet's LONG is 32 bits; SQLite's reader would hand back Int64 for it.
                text = Regex.Replace(text, "\bLONG\b", "INT", RegexOptions.IgnoreCase)
            End If

            Return Unmask(text, literals)
        End Function

        ' Puts each quoted string and [name] aside, so the rewrites above never touch their text.
        ' Jet's "double-quoted" strings become SQLite 'single-quoted' ones.
        Private Shared Function Mask(ByVal sql As String, ByVal literals As Collections.Generic.List(Of String)) As String
            Dim result As New Text.StringBuilder
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                If c = "'"c OrElse c = """"c Then
                    Dim value As New Text.StringBuilder
                    Dim j As Integer = i + 1
                    While j < sql.Length
                        If sql(j) = c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = c Then
                                value.Append(c)
                                j += 2
                                Continue While
                            End If
                            Exit While
                        End If
                        value.Append(sql(j))
                        j += 1
                    End While
                    result.Append(Keep(literals, "'" & value.ToString().Replace("'", "''") & "'"))
                    i = j + 1
                ElseIf c = "["c Then
                    Dim j As Integer = sql.IndexOf("]"c, i)
                    If j < 0 Then j = sql.Length - 1
                    literals.Add(sql.Substring(i, j - i + 1))
                    result.Append(NameStart & (literals.Count - 1).ToString() & NameEnd)
                    i = j + 1
                Else
                    result.Append(c)
                    i += 1
                End If
            End While
            Return result.ToString()
        End Function

        Private Shared Function Keep(ByVal literals As Collections.Generic.List(Of String), ByVal literal As String) As String
            literals.Add(literal)
            Return StringStart & (literals.Count - 1).ToString() & StringEnd
        End Function

        Private Shared Function Unmask(ByVal text As String, ByVal literals As Collections.Generic.List(Of String)) As String
            Return Regex.Replace(text, "[" & StringStart & NameStart & "](\d+)[" & StringEnd & NameEnd & "]",
                                 Function(m) literals(Integer.Parse(m.Groups(1).Value)))
        End Function

        ' #2024-01-31#, #2024/01/31#, #1/31/2024# ... become '2024-01-31 00:00:00'.
        Private Shared Function DateLiteral(ByVal text As String) As String
            Dim value As Date = ToDate(text.Trim())
            If value = Date.MinValue Then Return "'" & text.Trim().Replace("'", "''") & "'"
            Return "'" & value.ToString(StoredDateFormat, CultureInfo.InvariantCulture) & "'"
        End Function

        ' A kept quoted literal that reads as a date (with a date separator) is rewritten in place.
        Private Shared Function QuotedDate(ByVal literals As Collections.Generic.List(Of String), ByVal index As Integer, ByVal token As String) As String
            Dim text As String = literals(index).Substring(1, literals(index).Length - 2)
            Dim value As Date
            If text.IndexOfAny({"-"c, "/"c}) > 0 AndAlso Date.TryParseExact(text.Trim(), DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, value) Then
                literals(index) = "'" & StoredDate(value) & "'"
            End If
            Return token
        End Function

        ' SELECT [DISTINCT] TOP n ... becomes SELECT [DISTINCT] ... LIMIT n, the LIMIT going at the end
        ' of the statement or of the bracketed subquery the SELECT stands in.
        Private Shared Function MoveTopToLimit(ByVal text As String) As String
            Dim top As New Regex("\bSELECT(\s+DISTINCT)?\s+TOP\s*\(?\s*(\d+)\s*\)?", RegexOptions.IgnoreCase)
            Dim m As Match = top.Match(text)
            While m.Success
                Dim depth As Integer = 0
                Dim finish As Integer = text.Length
                For k As Integer = m.Index + m.Length To text.Length - 1
                    If text(k) = "("c Then
                        depth += 1
                    ElseIf text(k) = ")"c Then
                        depth -= 1
                        If depth < 0 Then
                            finish = k
                            Exit For
                        End If
                    End If
                Next
                Dim body As String = text.Substring(m.Index + m.Length, finish - m.Index - m.Length)
                If finish = text.Length Then body = body.TrimEnd().TrimEnd(";"c).TrimEnd()
                text = text.Substring(0, m.Index) & "SELECT" & m.Groups(1).Value & " " & body.TrimStart() &
                       " LIMIT " & m.Groups(2).Value & text.Substring(finish)
                m = top.Match(text)
            End While
            Return text
        End Function

        ''' <summary>A date from stored text, a DateTime or a Jet literal's text; Date.MinValue if none.</summary>
        Public Shared Function ToDate(ByVal value As Object) As Date
            If value Is Nothing OrElse IsDBNull(value) Then Return Date.MinValue
            If TypeOf value Is Date Then Return CDate(value)
            Dim text As String = Convert.ToString(value, CultureInfo.InvariantCulture).Trim()
            Dim result As Date
            If Date.TryParseExact(text, DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, result) Then Return result
            If Date.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, result) Then Return result
            If Date.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, result) Then Return result
            Return Date.MinValue
        End Function

        Public Shared Function StoredDate(ByVal value As Date) As String
            Return value.ToString(StoredDateFormat, CultureInfo.InvariantCulture)
        End Function

    End Class

    ''' <summary>Jet Year(date).</summary>
    <SqliteFunction(Name:="YEAR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetYearFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim value As Date = JetSql.ToDate(args(0))
            If value = Date.MinValue Then Return DBNull.Value
            Return value.Year
        End Function
    End Class

    ''' <summary>Jet Month(date).</summary>
    <SqliteFunction(Name:="MONTH", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetMonthFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim value As Date = JetSql.ToDate(args(0))
            If value = Date.MinValue Then Return DBNull.Value
            Return value.Month
        End Function
    End Class

    ''' <summary>Jet DateSerial(year, month, day); month 13 or day 0 roll over as in Jet.</summary>
    <SqliteFunction(Name:="DATESERIAL", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class JetDateSerialFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) OrElse IsDBNull(args(1)) OrElse IsDBNull(args(2)) Then Return DBNull.Value
            Return JetSql.StoredDate(DateSerial(CInt(args(0)), CInt(args(1)), CInt(args(2))))
        End Function
    End Class

    ''' <summary>Jet CDate(text).</summary>
    <SqliteFunction(Name:="CDATE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetCDateFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim value As Date = JetSql.ToDate(args(0))
            If value = Date.MinValue Then Return DBNull.Value
            Return JetSql.StoredDate(value)
        End Function
    End Class

    ''' <summary>Jet Left(text, n); LEFT is a keyword to SQLite, so Translate renames the call.</summary>
    <SqliteFunction(Name:="JETLEFT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetLeftFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            Return Microsoft.VisualBasic.Left(Convert.ToString(args(0), CultureInfo.InvariantCulture), CInt(args(1)))
        End Function
    End Class

    ''' <summary>Jet IsNull(x), and the two-argument IsNull(x, y) of the code's SQL Server lines.</summary>
    <SqliteFunction(Name:="JETISNULL", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class JetIsNullFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args.Length = 1 Then Return If(IsDBNull(args(0)), 1, 0)
            Return If(IsDBNull(args(0)), args(1), args(0))
        End Function
    End Class

End Namespace
