Imports SolleVik
Imports System.Globalization

Namespace Global.Formatting
''' <summary>
''' Amount text helpers for the voucher and filter boxes.
''' </summary>
Public NotInheritable Class AmountFormatter

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The amount text without what display formatting adds: blanks, digit-group separators and
    ''' the currency symbol, so that "1,234.50 " gives "1234.50". The caller tests the result
    ''' with IsNumeric.
    ''' </summary>
    Public Shared Function ClearTextString(ByVal text As String) As String
        If text Is Nothing Then Return ""
        Dim format As NumberFormatInfo = CultureInfo.CurrentCulture.NumberFormat
        Dim result As String = text.Trim()
        If format.CurrencySymbol.Length > 0 Then result = result.Replace(format.CurrencySymbol, "")
        If format.NumberGroupSeparator.Length > 0 AndAlso format.NumberGroupSeparator <> format.NumberDecimalSeparator Then
            result = result.Replace(format.NumberGroupSeparator, "")
        End If
        Dim sb As New System.Text.StringBuilder(result.Length)
        For Each c As Char In result
            If Not Char.IsWhiteSpace(c) Then sb.Append(c)
        Next
        Return sb.ToString()
    End Function

End Class
End Namespace
