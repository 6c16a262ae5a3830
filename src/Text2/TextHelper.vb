Imports SolleVik
Imports System.Data.OleDb
Imports System.Globalization

Namespace Global.Text2
''' <summary>
''' String helpers. A Class with Shared members, not a Module: a Module would promote Left and
''' Right into every file that imports Text2 and make the plain VB Left/Right ambiguous there.
''' The Left/Right kinds never throw: a negative or too large length is clamped, Nothing is "".
''' </summary>
Public NotInheritable Class TextHelper

    Private Sub New()
    End Sub

#Region " Left, Right "
    Public Shared Function Left(ByVal text As String, ByVal length As Integer) As String
        If text Is Nothing OrElse length <= 0 Then Return ""
        If length >= text.Length Then Return text
        Return text.Substring(0, length)
    End Function

    Public Shared Function Right(ByVal text As String, ByVal length As Integer) As String
        If text Is Nothing OrElse length <= 0 Then Return ""
        If length >= text.Length Then Return text
        Return text.Substring(text.Length - length)
    End Function
#End Region

#Region " Repeat, pad "
    Public Shared Function RepeatString(ByVal text As String, ByVal count As Integer) As String
        If text Is Nothing OrElse count <= 0 Then Return ""
        Dim sb As New System.Text.StringBuilder(text.Length * count)
        For i As Integer = 1 To count
            sb.Append(text)
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Pads with blanks on the right to width characters, so footer fields line up.
    ''' </summary>
    Public Shared Function PadText(ByVal text As String, ByVal width As Integer) As String
        If text Is Nothing Then text = ""
        If width <= text.Length Then Return text
        Return text.PadRight(width)
    End Function

    ''' <summary>
    ''' Blanks inside an account code are filled with "0".
    ''' </summary>
    Public Shared Function PadCodeValue(ByVal code As String) As String
        If code Is Nothing Then Return ""
        Return code.Replace(" ", "0")
    End Function
#End Region

#Region " Trim, clean "
    Public Shared Function TrimText(ByVal text As String) As String
        If text Is Nothing Then Return ""
        Return Strings.Trim(text)
    End Function

    ''' <summary>
    ''' Removes every kind of white space at both ends, not only blanks.
    ''' </summary>
    Public Shared Function TrimAll(ByVal text As String) As String
        If text Is Nothing Then Return ""
        Return text.Trim()
    End Function

    ''' <summary>
    ''' "04" gives "4"; a text of zeros only gives "".
    ''' </summary>
    Public Shared Function TrimLeadingZeros(ByVal text As String) As String
        If text Is Nothing Then Return ""
        Return text.Trim().TrimStart("0"c)
    End Function

    ''' <summary>
    ''' Removes blanks, tabs, line breaks and full-width blanks anywhere in the text.
    ''' </summary>
    Public Shared Function RemoveBlanks(ByVal text As String) As String
        If text Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder(text.Length)
        For Each c As Char In text
            If Not Char.IsWhiteSpace(c) Then sb.Append(c)
        Next
        Return sb.ToString()
    End Function

    Public Shared Function NormalizeText(ByVal text As String) As String
        If text Is Nothing Then Return ""
        Return text.Trim().ToUpperInvariant()
    End Function

    ''' <summary>
    ''' Removes every occurrence of the given part from the text.
    ''' </summary>
    Public Shared Function Normalize(ByVal text As String, ByVal part As String) As String
        If text Is Nothing Then Return ""
        If String.IsNullOrEmpty(part) Then Return text
        Return text.Replace(part, "")
    End Function

    ''' <summary>
    ''' Removes each of the given characters from the text.
    ''' </summary>
    Public Shared Function RemoveChars(ByVal text As String, ByVal characters As String) As String
        If text Is Nothing Then Return ""
        If String.IsNullOrEmpty(characters) Then Return text
        Dim sb As New System.Text.StringBuilder(text.Length)
        For Each c As Char In text
            If characters.IndexOf(c) < 0 Then sb.Append(c)
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Runs on every TextChanged of a name box, so it only drops what a one-line name cannot
    ''' hold (tabs and line breaks) and returns the text unchanged otherwise.
    ''' </summary>
    Public Shared Function NormalizeName(ByVal text As String) As String
        If text Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder(text.Length)
        For Each c As Char In text
            If Not Char.IsControl(c) Then sb.Append(c)
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Full-width digits become ASCII digits; every other character is dropped.
    ''' </summary>
    Public Shared Function NormalizeDigits(ByVal text As String) As String
        If text Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder(text.Length)
        For Each c As Char In text
            If c >= ChrW(&HFF10) AndAlso c <= ChrW(&HFF19) Then c = ChrW(AscW(c) - &HFF10 + AscW("0"c))
            If c >= "0"c AndAlso c <= "9"c Then sb.Append(c)
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' The trimmed year digits, or "" when the text is not all digits; the caller then rejects
    ''' anything that is not four characters long.
    ''' </summary>
    Public Shared Function CheckYear(ByVal text As String) As String
        If text Is Nothing Then Return ""
        Dim year As String = text.Trim()
        If year.Length = 0 OrElse NormalizeDigits(year) <> year Then Return ""
        Return year
    End Function

    ''' <summary>
    ''' The pinyin initials of the text, at most length characters.
    ''' </summary>
    Public Shared Function GetSpellCode(ByVal text As String, ByVal length As Integer) As String
        If text Is Nothing Then Return ""
        Return Left(DataConversion.ImeHelper.ToPinyinInitials(text), length)
    End Function
#End Region

#Region " Tests "
    ''' <summary>
    ''' True when the text holds any of the given characters.
    ''' </summary>
    Public Shared Function IsNameExist(ByVal text As String, ByVal characters As String) As Boolean
        If String.IsNullOrEmpty(text) OrElse String.IsNullOrEmpty(characters) Then Return False
        Return text.IndexOfAny(characters.ToCharArray()) >= 0
    End Function

    Public Shared Function HasChineseChar(ByVal text As String) As Boolean
        If text Is Nothing Then Return False
        For Each c As Char In text
            If (c >= ChrW(&H4E00) AndAlso c <= ChrW(&H9FFF)) OrElse (c >= ChrW(&H3400) AndAlso c <= ChrW(&H4DBF)) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when every character is Latin script (basic, extended, or the Vietnamese letters of
    ''' Latin Extended Additional), digits and blanks included.
    ''' </summary>
    Public Shared Function IsStrLatinChar(ByVal text As String) As Boolean
        If String.IsNullOrEmpty(text) Then Return False
        For Each c As Char In text
            If Not (c < ChrW(&H250) OrElse (c >= ChrW(&H1E00) AndAlso c <= ChrW(&H1EFF))) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' True when the first column of any row that the query returns equals the value.
    ''' </summary>
    Public Shared Function StringExists(ByVal value As String, ByVal sql As String) As Boolean
        Dim adapter As New OleDbDataAdapter(sql, AppConfig.DatabaseModule.OpenUseConn())
        Dim table As New DataTable
        adapter.Fill(table)
        For Each row As DataRow In table.Rows
            If DataConversion.ImeHelper.ToStringOrEmpty(row.Item(0)) = value Then Return True
        Next
        Return False
    End Function
#End Region

#Region " Match scores for the pick lists "
    ''' <summary>
    ''' 0 when find is not in text; otherwise the share of text that find covers, plus 1 when text
    ''' starts with it. Higher is better.
    ''' </summary>
    Private Shared Function HitRate(ByVal text As String, ByVal find As String) As Double
        If String.IsNullOrEmpty(text) OrElse String.IsNullOrEmpty(find) Then Return 0
        Dim position As Integer = InStr(1, text, find, CompareMethod.Text)
        If position = 0 Then Return 0
        Dim rate As Double = find.Length / text.Length
        If position = 1 Then rate += 1
        Return rate
    End Function

    Public Shared Function PinYinMatch(ByVal text As String, ByVal find As String) As Double
        Return HitRate(text, find)
    End Function

    ''' <summary>
    ''' Sorted ascending by the caller, so lower is better: the 0-based place where find starts in
    ''' text, or 100 when it is not there.
    ''' </summary>
    Public Shared Function GetMatchScore(ByVal text As String, ByVal find As String) As Double
        If String.IsNullOrEmpty(text) OrElse String.IsNullOrEmpty(find) Then Return 100
        Dim position As Integer = InStr(1, text, find, CompareMethod.Text)
        If position = 0 Then Return 100
        Return position - 1
    End Function

    ''' <summary>
    ''' Like InStr, with Vietnamese accents (and đ) ignored on both sides, turned into a score that
    ''' is higher the earlier find starts: 0 when it is not there.
    ''' </summary>
    Public Shared Function InStr_VietNam_NoAccent(ByVal text As String, ByVal find As String) As Double
        Dim plainText As String = RemoveAccents(text)
        Dim plainFind As String = RemoveAccents(find)
        If plainText.Length = 0 OrElse plainFind.Length = 0 Then Return 0
        Dim position As Integer = InStr(1, plainText, plainFind, CompareMethod.Text)
        If position = 0 Then Return 0
        Return plainText.Length - position + 1
    End Function

    Private Shared Function RemoveAccents(ByVal text As String) As String
        If text Is Nothing Then Return ""
        Dim decomposed As String = text.Normalize(System.Text.NormalizationForm.FormD)
        Dim sb As New System.Text.StringBuilder(decomposed.Length)
        For Each c As Char In decomposed
            If CharUnicodeInfo.GetUnicodeCategory(c) <> UnicodeCategory.NonSpacingMark Then sb.Append(c)
        Next
        Return sb.ToString().Replace(ChrW(&H111), "d").Replace(ChrW(&H110), "D")
    End Function

    ''' <summary>
    ''' From 0 to 1: 1 minus the edit distance divided by the longer length (case ignored).
    ''' </summary>
    Public Shared Function StringSimilarity(ByVal text As String, ByVal find As String) As Double
        Dim a As String = If(text, "").ToUpperInvariant()
        Dim b As String = If(find, "").ToUpperInvariant()
        Dim longest As Integer = Math.Max(a.Length, b.Length)
        If longest = 0 Then Return 1
        Dim previous(b.Length) As Integer
        Dim current(b.Length) As Integer
        For j As Integer = 0 To b.Length
            previous(j) = j
        Next
        For i As Integer = 1 To a.Length
            current(0) = i
            For j As Integer = 1 To b.Length
                Dim cost As Integer = If(a(i - 1) = b(j - 1), 0, 1)
                current(j) = Math.Min(Math.Min(current(j - 1) + 1, previous(j) + 1), previous(j - 1) + cost)
            Next
            Dim swap As Integer() = previous : previous = current : current = swap
        Next
        Return 1 - previous(b.Length) / longest
    End Function

    ''' <summary>
    ''' From 0 to 1: how many leading characters of the code agree with the typed digits, divided
    ''' by the number typed.
    ''' </summary>
    Public Shared Function CodeSimilarity(ByVal code As String, ByVal find As String) As Double
        If String.IsNullOrEmpty(code) OrElse String.IsNullOrEmpty(find) Then Return 0
        Dim same As Integer = 0
        Do While same < code.Length AndAlso same < find.Length AndAlso code(same) = find(same)
            same += 1
        Loop
        Return same / find.Length
    End Function
#End Region

End Class
End Namespace
