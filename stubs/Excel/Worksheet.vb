' Stand-in for Microsoft Excel's sheet objects (Microsoft.Office.Interop.Excel: Worksheet, Range,
' Font, Interior, Border, PageSetup, Outline, HPageBreaks), reached by late binding from the
' exports. The sheet keeps the values written to its cells; formatting, merging, grouping and page
' settings are accepted and ignored.
Namespace Global.Microsoft.Office.Interop.Excel

    Public Class Worksheet
        Friend Const MaxRows As Integer = 1048576
        Friend Const MaxColumns As Integer = 16384

        Private ReadOnly _book As Workbook
        Private ReadOnly _values As New Dictionary(Of Integer, Dictionary(Of Integer, Object))
        Private ReadOnly _pageSetup As New PageSetup()
        Private ReadOnly _outline As New Outline()
        Private ReadOnly _pageBreaks As New HPageBreaks()

        Friend Sub New(ByVal book As Workbook)
            _book = book
        End Sub

        Public Property Name As String = "Sheet1"

        ' Cells(row, column) is the cell; set, it takes the cell's value.
        Public Property Cells(Optional ByVal RowIndex As Object = Nothing, Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                If RowIndex Is Nothing Then Return New Range(Me, 1, 1, MaxRows, MaxColumns)
                Return New Range(Me, CInt(RowIndex), CInt(ColumnIndex), CInt(RowIndex), CInt(ColumnIndex))
            End Get
            Set(ByVal value As Object)
                SetValue(CInt(RowIndex), CInt(ColumnIndex), value)
            End Set
        End Property

        Public ReadOnly Property Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Object
            Get
                Dim area As Range = Excel.Range.Parse(Me, CStr(Cell1))
                If Cell2 Is Nothing Then Return area
                Dim last As Range = Excel.Range.Parse(Me, CStr(Cell2))
                Return New Range(Me, area.Row1, area.Column1, last.Row2, last.Column2)
            End Get
        End Property

        ' Rows("3:7") or Rows(3): whole rows.
        Public ReadOnly Property Rows(Optional ByVal RowIndex As Object = Nothing) As Object
            Get
                If RowIndex Is Nothing Then Return New Range(Me, 1, 1, MaxRows, MaxColumns)
                If TypeOf RowIndex Is String AndAlso Not IsNumeric(RowIndex) Then Return Excel.Range.Parse(Me, CStr(RowIndex))
                Return New Range(Me, CInt(RowIndex), 1, CInt(RowIndex), MaxColumns)
            End Get
        End Property

        ' Columns("A:C"), Columns("A") or Columns(1): whole columns.
        Public ReadOnly Property Columns(Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                If ColumnIndex Is Nothing Then Return New Range(Me, 1, 1, MaxRows, MaxColumns)
                If TypeOf ColumnIndex Is String AndAlso Not IsNumeric(ColumnIndex) Then Return Excel.Range.Parse(Me, CStr(ColumnIndex))
                Return New Range(Me, 1, CInt(ColumnIndex), MaxRows, CInt(ColumnIndex))
            End Get
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return _pageSetup
            End Get
        End Property

        Public ReadOnly Property Outline As Outline
            Get
                Return _outline
            End Get
        End Property

        Public ReadOnly Property HPageBreaks As HPageBreaks
            Get
                Return _pageBreaks
            End Get
        End Property

        Friend Sub SetValue(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
            Dim line As Dictionary(Of Integer, Object) = Nothing
            If Not _values.TryGetValue(row, line) Then
                line = New Dictionary(Of Integer, Object)
                _values.Add(row, line)
            End If
            line(column) = value
            _book.Dirty = True
        End Sub

        ' The used part of the sheet, row 1 column 1 to the last row and column written, as CSV.
        Friend Function ToCsv() As String
            Dim lastRow As Integer = 0
            Dim lastColumn As Integer = 0
            For Each row As KeyValuePair(Of Integer, Dictionary(Of Integer, Object)) In _values
                lastRow = Math.Max(lastRow, row.Key)
                For Each column As Integer In row.Value.Keys
                    lastColumn = Math.Max(lastColumn, column)
                Next
            Next
            Dim text As New System.Text.StringBuilder()
            For r As Integer = 1 To lastRow
                Dim line As Dictionary(Of Integer, Object) = Nothing
                _values.TryGetValue(r, line)
                For c As Integer = 1 To lastColumn
                    If c > 1 Then text.Append(","c)
                    Dim value As Object = Nothing
                    If line IsNot Nothing Then line.TryGetValue(c, value)
                    text.Append(CsvField(value))
                Next
                text.Append(vbCrLf)
            Next
            Return text.ToString()
        End Function

        Private Shared Function CsvField(ByVal value As Object) As String
            Dim s As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then
                s = ""
            ElseIf TypeOf value Is Date AndAlso CDate(value).TimeOfDay = TimeSpan.Zero Then
                s = CDate(value).ToShortDateString()
            Else
                s = Convert.ToString(value, System.Globalization.CultureInfo.CurrentCulture)
            End If
            If s.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
                s = """" & s.Replace("""", """""") & """"
            End If
            Return s
        End Function
    End Class

    Public Class Range
        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly Row1 As Integer
        Friend ReadOnly Column1 As Integer
        Friend ReadOnly Row2 As Integer
        Friend ReadOnly Column2 As Integer
        Private ReadOnly _font As New Font()
        Private ReadOnly _interior As New Interior()

        Friend Sub New(ByVal sheet As Worksheet, ByVal row1 As Integer, ByVal column1 As Integer, ByVal row2 As Integer, ByVal column2 As Integer)
            Me.Sheet = sheet
            Me.Row1 = Math.Min(row1, row2)
            Me.Column1 = Math.Min(column1, column2)
            Me.Row2 = Math.Max(row1, row2)
            Me.Column2 = Math.Max(column1, column2)
        End Sub

        ' An A1-style address: "B4", "A1:H2", "A:C", "D", "1:1", "$4:$5".
        Friend Shared Function Parse(ByVal sheet As Worksheet, ByVal address As String) As Range
            Dim parts() As String = address.Replace("$", "").Split(":"c)
            Dim r1, c1, r2, c2 As Integer
            ParsePart(parts(0), r1, c1, r2, c2)
            If parts.Length > 1 Then
                Dim rr1, cc1 As Integer
                ParsePart(parts(1), rr1, cc1, r2, c2)
            End If
            Return New Range(sheet, r1, c1, r2, c2)
        End Function

        ' One side of an address; a column alone spans all rows, a row alone all columns.
        Private Shared Sub ParsePart(ByVal part As String, ByRef row1 As Integer, ByRef column1 As Integer, ByRef row2 As Integer, ByRef column2 As Integer)
            part = part.Trim().ToUpperInvariant()
            Dim i As Integer = 0
            Dim column As Integer = 0
            While i < part.Length AndAlso Char.IsLetter(part(i))
                column = column * 26 + (AscW(part(i)) - AscW("A"c) + 1)
                i += 1
            End While
            Dim row As Integer = 0
            If i < part.Length Then row = Integer.Parse(part.Substring(i))
            If column = 0 Then
                column1 = 1 : column2 = Worksheet.MaxColumns
            Else
                column1 = column : column2 = column
            End If
            If row = 0 Then
                row1 = 1 : row2 = Worksheet.MaxRows
            Else
                row1 = row : row2 = row
            End If
        End Sub

        Public ReadOnly Property Font As Font
            Get
                Return _font
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return _interior
            End Get
        End Property

        ''' <summary>
        ''' Borders ignores Index and returns a new Border on every call, so a LineStyle set on it
        ''' is not kept. Excel's Borders(Index) returns the border of that edge and applies what is
        ''' set on it.
        ''' </summary>
        Public ReadOnly Property Borders(ByVal Index As Object) As Border
            Get
                Return New Border()
            End Get
        End Property

        Public ReadOnly Property EntireRow As Range
            Get
                Return New Range(Sheet, Row1, 1, Row2, Worksheet.MaxColumns)
            End Get
        End Property

        ''' <summary>
        ''' Rows and Columns return this same Range. Excel's return a collection of the range's rows
        ''' or columns, which can be indexed or counted.
        ''' </summary>
        Public ReadOnly Property Rows As Range
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return Me
            End Get
        End Property

        Public Property HorizontalAlignment As Object
        Public Property VerticalAlignment As Object
        Public Property WrapText As Object
        Public Property NumberFormat As Object
        Public Property ColumnWidth As Object
        Public Property RowHeight As Object

        ''' <summary>
        ''' Merge, Group, AutoFit, Select and Activate do nothing here and return Nothing. In Excel
        ''' they change the sheet, its outline or its selection.
        ''' </summary>
        Public Function Merge(Optional ByVal Across As Object = Nothing) As Object
            Return Nothing
        End Function

        Public Function Group(Optional ByVal Start As Object = Nothing, Optional ByVal [End] As Object = Nothing, Optional ByVal By As Object = Nothing, Optional ByVal Periods As Object = Nothing) As Object
            Return Nothing
        End Function

        Public Function AutoFit() As Object
            Return Nothing
        End Function

        Public Function [Select]() As Object
            Return Nothing
        End Function

        Public Function Activate() As Object
            Return Nothing
        End Function
    End Class

    Public Class Font
        Public Property Size As Object
        Public Property Bold As Object
    End Class

    Public Class Interior
        Public Property ColorIndex As Object
    End Class

    Public Class Border
        Public Property LineStyle As Object
    End Class

    Public Class PageSetup
        Public Property PrintTitleRows As Object
        Public Property Orientation As Object
        Public Property Zoom As Object
    End Class

    Public Class Outline
        Public Property SummaryRow As Object
    End Class

    Public Class HPageBreaks
        ''' <summary>
        ''' Add records no break and returns Nothing, where Excel inserts a page break before the
        ''' given row and returns it.
        ''' </summary>
        Public Function Add(ByVal Before As Object) As Object
            Return Nothing
        End Function
    End Class

End Namespace
