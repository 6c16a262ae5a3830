Imports SolleVik
Imports System.Globalization

Namespace Global.Calendar
''' <summary>
''' Date helpers for periods, month ends and the date texts written to the database. The
''' program's accounting periods are calendar months.
''' </summary>
Public NotInheritable Class DateFormatter

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Called once at start: the current culture keeps its formats but reckons in the Gregorian
    ''' calendar, so Year/Month and CDate agree with the dates stored in the data file.
    ''' </summary>
    Public Shared Sub Initialize()
        Dim culture As CultureInfo = CType(System.Threading.Thread.CurrentThread.CurrentCulture.Clone(), CultureInfo)
        If Not TypeOf culture.DateTimeFormat.Calendar Is GregorianCalendar Then
            culture.DateTimeFormat.Calendar = New GregorianCalendar()
            System.Threading.Thread.CurrentThread.CurrentCulture = culture
        End If
    End Sub

    ''' <summary>
    ''' The date without its time of day.
    ''' </summary>
    Public Shared Function NormalizeDate(ByVal value As Date) As Date
        Return value.Date
    End Function

    Public Shared Function FormatDate(ByVal value As Date) As String
        Return value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The date as text for a Jet #...# literal, month first.
    ''' </summary>
    Public Shared Function FormatSqlDate(ByVal value As Date) As String
        Return value.ToString("MM\/dd\/yyyy", CultureInfo.InvariantCulture)
    End Function

    Public Shared Function ConvertToLongDate(ByVal value As Date) As String
        Return value.ToLongDateString()
    End Function

    ''' <summary>
    ''' The number of the period (month, 1 to 12) that holds the date.
    ''' </summary>
    Public Shared Function GetPeriod(ByVal value As Date) As Integer
        Return value.Month
    End Function

    ''' <summary>
    ''' The first day of the period that holds the date.
    ''' </summary>
    Public Shared Function GetPeriodStart(ByVal value As Date) As Date
        Return New Date(value.Year, value.Month, 1)
    End Function

    Public Shared Function LastDayOfMonth(ByVal value As Date) As Date
        Return New Date(value.Year, value.Month, Date.DaysInMonth(value.Year, value.Month))
    End Function

    ''' <summary>
    ''' How many month ends lie between periodEnd and the entry date: 0 while the entry is on or
    ''' before periodEnd, 1 when it falls in the month after, and so on. A periodEnd on a month's
    ''' last day moves on to the last day of each following month.
    ''' </summary>
    Public Shared Function MonthsBetween(ByVal entryDate As Date, ByVal periodEnd As Date) As Integer
        Dim count As Integer = 0
        Dim monthEnd As Date = periodEnd.Date
        Dim onLastDay As Boolean = (monthEnd.Day = Date.DaysInMonth(monthEnd.Year, monthEnd.Month))
        Do While entryDate.Date > monthEnd
            count += 1
            monthEnd = monthEnd.AddMonths(1)
            If onLastDay Then monthEnd = New Date(monthEnd.Year, monthEnd.Month, Date.DaysInMonth(monthEnd.Year, monthEnd.Month))
        Loop
        Return count
    End Function

End Class
End Namespace
