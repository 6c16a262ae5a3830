' Stand-in for the FlexCell grid control (not to be had here): the grid file (SaveFile/OpenFile, an
' XML file of this stand-in's own), the exports (CSV, HTML, Excel 2003 XML spreadsheet, PDF of page
' pictures) and printing through System.Drawing.Printing.
Namespace Global.FlexCell
    Partial Public Class Grid

        Private Const FileRoot As String = "FlexCellGrid"
        Private Shared ReadOnly Invariant As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture
        ' Set by ShowPageSetupDialog and kept in the grid file; Nothing: A4 portrait.
        Private _landscape As Boolean
        Private _margins As New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Private _paperSize As System.Drawing.Printing.PaperSize

#Region " Grid file "

        ''' <summary>Writes everything the grid holds to an XML file; False when it cannot be written.</summary>
        Public Function SaveFile(ByVal fileName As String) As Boolean
            EndCurrentEdit()
            Try
                Dim settings As New System.Xml.XmlWriterSettings()
                settings.Indent = True
                settings.Encoding = New System.Text.UTF8Encoding(False)
                Using w As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(fileName, settings)
                    w.WriteStartElement(FileRoot)
                    w.WriteAttributeString("Version", "1")
                    w.WriteAttributeString("Rows", CStr(Rows))
                    w.WriteAttributeString("Cols", CStr(Cols))
                    w.WriteAttributeString("FixedRows", CStr(_fixedRows))
                    w.WriteAttributeString("FixedCols", CStr(_fixedCols))
                    w.WriteAttributeString("FrozenRows", CStr(_frozenRows))
                    w.WriteAttributeString("FrozenCols", CStr(_frozenCols))
                    w.WriteAttributeString("BackColor1", ColorToText(_backColor1))
                    w.WriteAttributeString("BackColor2", ColorToText(_backColor2))
                    w.WriteAttributeString("GridColor", ColorToText(_gridColor))
                    w.WriteAttributeString("CellBorderColor", ColorToText(_cellBorderColor))
                    w.WriteAttributeString("DefaultFont", FontToText(_defaultFont))
                    w.WriteAttributeString("Landscape", If(_landscape, "1", "0"))
                    w.WriteAttributeString("Margins", String.Join(",", _margins.Left, _margins.Right, _margins.Top, _margins.Bottom))
                    If _paperSize IsNot Nothing Then w.WriteAttributeString("Paper", _paperSize.PaperName & "," & _paperSize.Width & "," & _paperSize.Height)
                    For c As Integer = 0 To Cols - 1
                        If ColWidth(c) <> DefaultColWidth Then
                            w.WriteStartElement("Col")
                            w.WriteAttributeString("Index", CStr(c))
                            w.WriteAttributeString("Width", CStr(ColWidth(c)))
                            w.WriteEndElement()
                        End If
                    Next
                    For r As Integer = 0 To Rows - 1
                        If RowHeight(r) <> DefaultRowHeight Then
                            w.WriteStartElement("Row")
                            w.WriteAttributeString("Index", CStr(r))
                            w.WriteAttributeString("Height", CStr(RowHeight(r)))
                            w.WriteEndElement()
                        End If
                    Next
                    For r As Integer = 0 To Rows - 1
                        For c As Integer = 0 To Cols - 1
                            WriteCell(w, r, c, CellData(r, c))
                        Next
                    Next
                    For Each m As GridMergeArea In _merges
                        w.WriteStartElement("Merge")
                        w.WriteAttributeString("Row1", CStr(m.Row1))
                        w.WriteAttributeString("Col1", CStr(m.Col1))
                        w.WriteAttributeString("Row2", CStr(m.Row2))
                        w.WriteAttributeString("Col2", CStr(m.Col2))
                        w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Private Shared Sub WriteCell(ByVal w As System.Xml.XmlWriter, ByVal r As Integer, ByVal c As Integer, ByVal d As GridCellData)
            Dim plain As New GridCellData()
            Dim edges As String = String.Join(",", Array.ConvertAll(d.Edges, Function(e) CStr(CInt(e))))
            Dim plainEdges As String = String.Join(",", Array.ConvertAll(plain.Edges, Function(e) CStr(CInt(e))))
            If d.Text.Length = 0 AndAlso d.Font Is Nothing AndAlso d.ForeColor.IsEmpty AndAlso d.BackColor.IsEmpty AndAlso d.Alignment = plain.Alignment AndAlso d.WrapText = plain.WrapText AndAlso d.Printable = plain.Printable AndAlso edges = plainEdges Then Return
            w.WriteStartElement("Cell")
            w.WriteAttributeString("Row", CStr(r))
            w.WriteAttributeString("Col", CStr(c))
            If d.Text.Length > 0 Then w.WriteAttributeString("Text", d.Text)
            If d.Font IsNot Nothing Then w.WriteAttributeString("Font", FontToText(d.Font))
            If Not d.ForeColor.IsEmpty Then w.WriteAttributeString("ForeColor", ColorToText(d.ForeColor))
            If Not d.BackColor.IsEmpty Then w.WriteAttributeString("BackColor", ColorToText(d.BackColor))
            If d.Alignment <> plain.Alignment Then w.WriteAttributeString("Alignment", d.Alignment.ToString())
            If d.WrapText Then w.WriteAttributeString("WrapText", "1")
            If Not d.Printable Then w.WriteAttributeString("Printable", "0")
            If edges <> plainEdges Then w.WriteAttributeString("Borders", edges)
            w.WriteEndElement()
        End Sub

        ''' <summary>Reads a file written by SaveFile into the grid; False (grid unchanged) when it is no such file.</summary>
        Public Function OpenFile(ByVal fileName As String) As Boolean
            EndCurrentEdit()
            Dim doc As New System.Xml.XmlDocument()
            Try
                doc.Load(fileName)
            Catch ex As Exception
                Return False
            End Try
            Dim root As System.Xml.XmlElement = doc.DocumentElement
            If root Is Nothing OrElse root.Name <> FileRoot Then Return False
            _cells.Clear()
            _rowHeights.Clear()
            _colWidths.Clear()
            _merges.Clear()
            For c As Integer = 1 To CInt(root.GetAttribute("Cols"))
                AddCol(_colWidths.Count)
            Next
            For r As Integer = 1 To CInt(root.GetAttribute("Rows"))
                AddRow(_rowHeights.Count)
            Next
            _fixedRows = CInt(root.GetAttribute("FixedRows"))
            _fixedCols = CInt(root.GetAttribute("FixedCols"))
            _frozenRows = CInt(root.GetAttribute("FrozenRows"))
            _frozenCols = CInt(root.GetAttribute("FrozenCols"))
            _backColor1 = TextToColor(root.GetAttribute("BackColor1"))
            _backColor2 = TextToColor(root.GetAttribute("BackColor2"))
            _gridColor = TextToColor(root.GetAttribute("GridColor"))
            _cellBorderColor = TextToColor(root.GetAttribute("CellBorderColor"))
            _defaultFont = TextToFont(root.GetAttribute("DefaultFont"))
            _landscape = root.GetAttribute("Landscape") = "1"
            Dim margins() As String = root.GetAttribute("Margins").Split(","c)
            If margins.Length = 4 Then _margins = New System.Drawing.Printing.Margins(CInt(margins(0)), CInt(margins(1)), CInt(margins(2)), CInt(margins(3)))
            _paperSize = Nothing
            If root.HasAttribute("Paper") Then
                Dim paper() As String = root.GetAttribute("Paper").Split(","c)
                _paperSize = New System.Drawing.Printing.PaperSize(paper(0), CInt(paper(1)), CInt(paper(2)))
            End If
            For Each e As System.Xml.XmlElement In root.SelectNodes("Col")
                _colWidths(CInt(e.GetAttribute("Index"))) = CInt(e.GetAttribute("Width"))
            Next
            For Each e As System.Xml.XmlElement In root.SelectNodes("Row")
                _rowHeights(CInt(e.GetAttribute("Index"))) = CInt(e.GetAttribute("Height"))
            Next
            For Each e As System.Xml.XmlElement In root.SelectNodes("Cell")
                Dim d As GridCellData = CellData(CInt(e.GetAttribute("Row")), CInt(e.GetAttribute("Col")))
                d.Text = e.GetAttribute("Text")
                If e.HasAttribute("Font") Then d.Font = TextToFont(e.GetAttribute("Font"))
                If e.HasAttribute("ForeColor") Then d.ForeColor = TextToColor(e.GetAttribute("ForeColor"))
                If e.HasAttribute("BackColor") Then d.BackColor = TextToColor(e.GetAttribute("BackColor"))
                If e.HasAttribute("Alignment") Then d.Alignment = CType([Enum].Parse(GetType(AlignmentEnum), e.GetAttribute("Alignment")), AlignmentEnum)
                d.WrapText = e.GetAttribute("WrapText") = "1"
                d.Printable = e.GetAttribute("Printable") <> "0"
                If e.HasAttribute("Borders") Then
                    Dim edges() As String = e.GetAttribute("Borders").Split(","c)
                    For i As Integer = 0 To Math.Min(edges.Length, d.Edges.Length) - 1
                        d.Edges(i) = CType(CInt(edges(i)), LineStyleEnum)
                    Next
                End If
            Next
            For Each e As System.Xml.XmlElement In root.SelectNodes("Merge")
                _merges.Add(New GridMergeArea(CInt(e.GetAttribute("Row1")), CInt(e.GetAttribute("Col1")), CInt(e.GetAttribute("Row2")), CInt(e.GetAttribute("Col2"))))
            Next
            _activeRow = -1
            _activeCol = -1
            _topRow = 0
            _leftCol = 0
            _activeRow = ClampRow(_fixedRows)
            _activeCol = ClampCol(_fixedCols)
            _extentRow = _activeRow
            _extentCol = _activeCol
            UpdateScrollBars()
            Redraw()
            OnRowColChange()
            Return True
        End Function

        Private Shared Function ColorToText(ByVal value As Color) As String
            Return value.ToArgb().ToString("X8", Invariant)
        End Function

        Private Shared Function TextToColor(ByVal text As String) As Color
            Return Color.FromArgb(Integer.Parse(text, System.Globalization.NumberStyles.HexNumber, Invariant))
        End Function

        ''' <summary>#RRGGBB, as HTML and the Excel XML spreadsheet take it.</summary>
        Private Shared Function HexColor(ByVal value As Color) As String
            Return "#" & (value.ToArgb() And &HFFFFFF).ToString("X6", Invariant)
        End Function

        Private Shared Function FontToText(ByVal value As Font) As String
            Return If(value.OriginalFontName, value.Name) & "|" & value.Size.ToString(Invariant) & "|" & CInt(value.Style).ToString(Invariant)
        End Function

        Private Function TextToFont(ByVal text As String) As Font
            Dim parts() As String = text.Split("|"c)
            Return SharedFont(parts(0), Single.Parse(parts(1), Invariant), CType(CInt(parts(2)), FontStyle))
        End Function

#End Region

#Region " Exports "

        ''' <summary>The file to write: the one given, else the one the user picks (Nothing when cancelled).</summary>
        Private Function ExportFileName(ByVal fileName As String, ByVal filter As String) As String
            EndCurrentEdit()
            If Not String.IsNullOrEmpty(fileName) Then Return fileName
            Using dlg As New SaveFileDialog()
                dlg.Filter = filter
                dlg.OverwritePrompt = True
                If dlg.ShowDialog(FindForm()) <> DialogResult.OK Then Return Nothing
                Return dlg.FileName
            End Using
        End Function

        ''' <summary>The last row and column that hold text, a format or a merge (at least the first cell after the fixed ones).</summary>
        Private Sub UsedRange(ByRef lastRow As Integer, ByRef lastCol As Integer)
            Dim plain As New GridCellData()
            lastRow = Math.Min(_fixedRows, Rows - 1)
            lastCol = Math.Min(_fixedCols, Cols - 1)
            For r As Integer = _fixedRows To Rows - 1
                For c As Integer = _fixedCols To Cols - 1
                    Dim d As GridCellData = CellData(r, c)
                    Dim used As Boolean = d.Text.Length > 0 OrElse d.Font IsNot Nothing OrElse Not d.BackColor.IsEmpty
                    For Each e As LineStyleEnum In d.Edges
                        If e <> LineStyleEnum.None Then used = True
                    Next
                    If used Then
                        lastRow = Math.Max(lastRow, r)
                        lastCol = Math.Max(lastCol, c)
                    End If
                Next
            Next
            For Each m As GridMergeArea In _merges
                lastRow = Math.Max(lastRow, m.Row2)
                lastCol = Math.Max(lastCol, m.Col2)
            Next
        End Sub

        Private Function ExportTitle() As String
            Dim f As Form = FindForm()
            Return If(f Is Nothing, Name, f.Text)
        End Function

        ''' <summary>Writes the cells as comma-separated text (UTF-8); the fixed rows/columns only when asked.</summary>
        Public Function ExportToCSV(ByVal fileName As String, ByVal exportFixedRow As Boolean, ByVal exportFixedCol As Boolean) As Boolean
            fileName = ExportFileName(fileName, "CSV (*.csv)|*.csv")
            If fileName Is Nothing Then Return False
            Dim firstRow As Integer = If(exportFixedRow, 0, _fixedRows), firstCol As Integer = If(exportFixedCol, 0, _fixedCols)
            Dim lastRow, lastCol As Integer
            UsedRange(lastRow, lastCol)
            Dim text As New System.Text.StringBuilder()
            For r As Integer = firstRow To lastRow
                For c As Integer = firstCol To lastCol
                    If c > firstCol Then text.Append(",")
                    Dim value As String = CellData(r, c).Text
                    If value.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then value = """" & value.Replace("""", """""") & """"
                    text.Append(value)
                Next
                text.Append(ControlChars.CrLf)
            Next
            System.IO.File.WriteAllText(fileName, text.ToString(), New System.Text.UTF8Encoding(True))
            Return True
        End Function

        ''' <summary>Writes the cells as an HTML table with their merges, fonts, colours, alignment and borders.</summary>
        Public Function ExportToHTML(ByVal fileName As String) As Boolean
            fileName = ExportFileName(fileName, "HTML (*.htm;*.html)|*.htm;*.html")
            If fileName Is Nothing Then Return False
            Dim lastRow, lastCol As Integer
            UsedRange(lastRow, lastCol)
            Dim html As New System.Text.StringBuilder()
            html.AppendLine("<!DOCTYPE html>")
            html.AppendLine("<html><head><meta charset=""utf-8""><title>" & System.Net.WebUtility.HtmlEncode(ExportTitle()) & "</title>")
            html.AppendLine("<style>table{border-collapse:collapse;table-layout:fixed}td{padding:1px 2px;overflow:hidden}</style></head><body>")
            html.AppendLine("<table>")
            html.Append("<colgroup>")
            For c As Integer = _fixedCols To lastCol
                html.Append("<col style=""width:" & ColWidth(c) & "px"">")
            Next
            html.AppendLine("</colgroup>")
            For r As Integer = _fixedRows To lastRow
                html.Append("<tr style=""height:" & RowHeight(r) & "px"">")
                For c As Integer = _fixedCols To lastCol
                    Dim m As GridMergeArea = MergeAt(r, c)
                    If m IsNot Nothing AndAlso (r <> m.Row1 OrElse c <> m.Col1) Then Continue For
                    Dim d As GridCellData = CellData(r, c)
                    html.Append("<td")
                    If m IsNot Nothing Then
                        If m.Row2 > m.Row1 Then html.Append(" rowspan=""" & (m.Row2 - m.Row1 + 1) & """")
                        If m.Col2 > m.Col1 Then html.Append(" colspan=""" & (m.Col2 - m.Col1 + 1) & """")
                    End If
                    html.Append(" style=""" & CellCss(r, c, d, m) & """>")
                    html.Append(System.Net.WebUtility.HtmlEncode(d.Text).Replace(ControlChars.Lf, "<br>"))
                    html.Append("</td>")
                Next
                html.AppendLine("</tr>")
            Next
            html.AppendLine("</table></body></html>")
            System.IO.File.WriteAllText(fileName, html.ToString(), New System.Text.UTF8Encoding(False))
            Return True
        End Function

        Private Function CellCss(ByVal r As Integer, ByVal c As Integer, ByVal d As GridCellData, ByVal m As GridMergeArea) As String
            Dim f As Font = CellFont(d)
            Dim css As New System.Text.StringBuilder()
            css.Append("font-family:'" & If(f.OriginalFontName, f.Name) & "';font-size:" & f.SizeInPoints.ToString(Invariant) & "pt;")
            If f.Bold Then css.Append("font-weight:bold;")
            If f.Italic Then css.Append("font-style:italic;")
            If f.Underline Then css.Append("text-decoration:underline;")
            If Not d.ForeColor.IsEmpty Then css.Append("color:" & HexColor(d.ForeColor) & ";")
            css.Append("background:" & HexColor(If(d.BackColor.IsEmpty, RowBackColor(r), d.BackColor)) & ";")
            css.Append("text-align:" & New String() {"left", "center", "right"}(d.Alignment \ 3) & ";")
            css.Append("vertical-align:" & New String() {"top", "middle", "bottom"}(d.Alignment Mod 3) & ";")
            If Not d.WrapText Then css.Append("white-space:nowrap;")
            Dim lastRow As Integer = If(m Is Nothing, r, m.Row2), lastCol As Integer = If(m Is Nothing, c, m.Col2)
            Dim sides() As String = {"left", "top", "right", "bottom"}
            Dim styles() As LineStyleEnum = {d.Edges(GridCellData.EdgeLeft), d.Edges(GridCellData.EdgeTop), CellData(r, lastCol).Edges(GridCellData.EdgeRight), CellData(lastRow, c).Edges(GridCellData.EdgeBottom)}
            For i As Integer = 0 To 3
                If styles(i) <> LineStyleEnum.None Then css.Append("border-" & sides(i) & ":" & CInt(styles(i)) & "px solid " & HexColor(_cellBorderColor) & ";")
            Next
            Return css.ToString()
        End Function

        ''' <summary>
        ''' Writes the cells as an Excel 2003 XML spreadsheet (opened by Excel and LibreOffice), with
        ''' merges, fonts, colours, alignment and borders; the fixed rows/columns only when asked.
        ''' </summary>
        Public Function ExportToExcel(ByVal fileName As String, ByVal exportFixedRow As Boolean, ByVal exportFixedCol As Boolean) As Boolean
            fileName = ExportFileName(fileName, "Excel XML spreadsheet (*.xml)|*.xml")
            If fileName Is Nothing Then Return False
            Const ss As String = "urn:schemas-microsoft-com:office:spreadsheet"
            Dim firstRow As Integer = If(exportFixedRow, 0, _fixedRows), firstCol As Integer = If(exportFixedCol, 0, _fixedCols)
            Dim lastRow, lastCol As Integer
            UsedRange(lastRow, lastCol)
            ' One style for each different cell format.
            Dim styles As New Dictionary(Of String, String)
            Dim cellStyles(lastRow, lastCol) As String
            For r As Integer = firstRow To lastRow
                For c As Integer = firstCol To lastCol
                    Dim key As String = ExcelStyleKey(r, c)
                    If Not styles.ContainsKey(key) Then styles.Add(key, "s" & styles.Count + 1)
                    cellStyles(r, c) = styles(key)
                Next
            Next
            Dim settings As New System.Xml.XmlWriterSettings()
            settings.Indent = True
            settings.Encoding = New System.Text.UTF8Encoding(False)
            Using w As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(fileName, settings)
                w.WriteStartDocument()
                w.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
                w.WriteStartElement("Workbook", ss)
                w.WriteAttributeString("xmlns", "ss", Nothing, ss)
                w.WriteStartElement("Styles", ss)
                For Each style As KeyValuePair(Of String, String) In styles
                    Dim parts() As String = style.Key.Split(ControlChars.Tab)
                    w.WriteStartElement("Style", ss)
                    w.WriteAttributeString("ID", ss, style.Value)
                    w.WriteStartElement("Alignment", ss)
                    w.WriteAttributeString("Horizontal", ss, parts(0))
                    w.WriteAttributeString("Vertical", ss, parts(1))
                    If parts(2) = "1" Then w.WriteAttributeString("WrapText", ss, "1")
                    w.WriteEndElement()
                    w.WriteStartElement("Borders", ss)
                    Dim positions() As String = {"Left", "Top", "Right", "Bottom"}
                    For i As Integer = 0 To 3
                        If parts(3 + i) <> "0" Then
                            w.WriteStartElement("Border", ss)
                            w.WriteAttributeString("Position", ss, positions(i))
                            w.WriteAttributeString("LineStyle", ss, "Continuous")
                            w.WriteAttributeString("Weight", ss, If(parts(3 + i) = "2", "2", "1"))
                            w.WriteAttributeString("Color", ss, HexColor(_cellBorderColor))
                            w.WriteEndElement()
                        End If
                    Next
                    w.WriteEndElement()
                    w.WriteStartElement("Font", ss)
                    w.WriteAttributeString("FontName", ss, parts(7))
                    w.WriteAttributeString("Size", ss, parts(8))
                    If parts(9) = "1" Then w.WriteAttributeString("Bold", ss, "1")
                    If parts(10) = "1" Then w.WriteAttributeString("Italic", ss, "1")
                    If parts(11) = "1" Then w.WriteAttributeString("Underline", ss, "Single")
                    If parts(12).Length > 0 Then w.WriteAttributeString("Color", ss, parts(12))
                    w.WriteEndElement()
                    If parts(13).Length > 0 Then
                        w.WriteStartElement("Interior", ss)
                        w.WriteAttributeString("Color", ss, parts(13))
                        w.WriteAttributeString("Pattern", ss, "Solid")
                        w.WriteEndElement()
                    End If
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
                w.WriteStartElement("Worksheet", ss)
                w.WriteAttributeString("Name", ss, "Sheet1")
                w.WriteStartElement("Table", ss)
                For c As Integer = firstCol To lastCol
                    w.WriteStartElement("Column", ss)
                    w.WriteAttributeString("Width", ss, (ColWidth(c) * 0.75).ToString(Invariant))
                    w.WriteEndElement()
                Next
                For r As Integer = firstRow To lastRow
                    w.WriteStartElement("Row", ss)
                    w.WriteAttributeString("Height", ss, (RowHeight(r) * 0.75).ToString(Invariant))
                    For c As Integer = firstCol To lastCol
                        Dim m As GridMergeArea = MergeAt(r, c)
                        If m IsNot Nothing AndAlso (r <> m.Row1 OrElse c <> m.Col1) Then Continue For
                        Dim text As String = CellData(r, c).Text
                        w.WriteStartElement("Cell", ss)
                        w.WriteAttributeString("Index", ss, CStr(c - firstCol + 1))
                        w.WriteAttributeString("StyleID", ss, cellStyles(r, c))
                        If m IsNot Nothing Then
                            If m.Col2 > m.Col1 Then w.WriteAttributeString("MergeAcross", ss, CStr(Math.Min(m.Col2, lastCol) - m.Col1))
                            If m.Row2 > m.Row1 Then w.WriteAttributeString("MergeDown", ss, CStr(Math.Min(m.Row2, lastRow) - m.Row1))
                        End If
                        If text.Length > 0 Then
                            Dim number As Double
                            Dim isNumber As Boolean = Double.TryParse(text, System.Globalization.NumberStyles.Float, Invariant, number) AndAlso Not (text.Length > 1 AndAlso text.StartsWith("0") AndAlso Char.IsDigit(text(1)))
                            w.WriteStartElement("Data", ss)
                            w.WriteAttributeString("Type", ss, If(isNumber, "Number", "String"))
                            w.WriteString(If(isNumber, number.ToString("R", Invariant), text))
                            w.WriteEndElement()
                        End If
                        w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndDocument()
            End Using
            Return True
        End Function

        ''' <summary>The cell's format as tab-separated parts, in the order ExportToExcel reads them.</summary>
        Private Function ExcelStyleKey(ByVal r As Integer, ByVal c As Integer) As String
            Dim m As GridMergeArea = MergeAt(r, c)
            Dim d As GridCellData = CellData(r, c)
            Dim lastRow As Integer = If(m Is Nothing, r, m.Row2), lastCol As Integer = If(m Is Nothing, c, m.Col2)
            Dim f As Font = CellFont(d)
            Dim parts() As String = {
                New String() {"Left", "Center", "Right"}(d.Alignment \ 3),
                New String() {"Top", "Center", "Bottom"}(d.Alignment Mod 3),
                If(d.WrapText, "1", "0"),
                CStr(CInt(d.Edges(GridCellData.EdgeLeft))),
                CStr(CInt(d.Edges(GridCellData.EdgeTop))),
                CStr(CInt(CellData(r, lastCol).Edges(GridCellData.EdgeRight))),
                CStr(CInt(CellData(lastRow, c).Edges(GridCellData.EdgeBottom))),
                If(f.OriginalFontName, f.Name),
                f.SizeInPoints.ToString(Invariant),
                If(f.Bold, "1", "0"),
                If(f.Italic, "1", "0"),
                If(f.Underline, "1", "0"),
                If(d.ForeColor.IsEmpty, "", HexColor(d.ForeColor)),
                If(d.BackColor.IsEmpty, "", HexColor(d.BackColor))}
            Return String.Join(ControlChars.Tab, parts)
        End Function

        ''' <summary>Writes the printed pages, drawn as pictures, into a PDF file.</summary>
        Public Function ExportToPDF(ByVal fileName As String) As Boolean
            fileName = ExportFileName(fileName, "PDF (*.pdf)|*.pdf")
            If fileName Is Nothing Then Return False
            Const Scale As Single = 1.5F ' 150 dots per inch
            Dim paper As Size = PaperSizeHundredths()
            Dim jpegs As New List(Of Byte())
            Dim codec As System.Drawing.Imaging.ImageCodecInfo = Array.Find(System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders(), Function(i) i.FormatID = System.Drawing.Imaging.ImageFormat.Jpeg.Guid)
            Using quality As New System.Drawing.Imaging.EncoderParameters(1)
                quality.Param(0) = New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Quality, 90L)
                For Each page As Bitmap In PagePictures(Scale)
                    Using ms As New System.IO.MemoryStream()
                        page.Save(ms, codec, quality)
                        jpegs.Add(ms.ToArray())
                    End Using
                    page.Dispose()
                Next
            End Using
            WritePdf(fileName, jpegs, New Size(CInt(paper.Width * Scale), CInt(paper.Height * Scale)), New SizeF(paper.Width * 0.72F, paper.Height * 0.72F))
            Return True
        End Function

        ''' <summary>The pages as they print, as pictures of scale pixels for each hundredth of an inch.</summary>
        Private Function PagePictures(ByVal scale As Single) As List(Of Bitmap)
            EndCurrentEdit()
            Dim paper As Size = PaperSizeHundredths()
            Dim margin As New Rectangle(_margins.Left, _margins.Top, paper.Width - _margins.Left - _margins.Right, paper.Height - _margins.Top - _margins.Bottom)
            Dim pictures As New List(Of Bitmap)
            For Each page As Integer() In PageBlocks(margin.Size)
                Dim bmp As New Bitmap(CInt(paper.Width * scale), CInt(paper.Height * scale))
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    g.ScaleTransform(scale, scale)
                    g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
                    DrawPage(g, page, margin)
                End Using
                pictures.Add(bmp)
            Next
            Return pictures
        End Function

        ''' <summary>A PDF with one page for each JPEG picture, filling the page.</summary>
        Private Shared Sub WritePdf(ByVal fileName As String, ByVal jpegs As List(Of Byte()), ByVal pixels As Size, ByVal points As SizeF)
            Dim latin As System.Text.Encoding = System.Text.Encoding.GetEncoding("ISO-8859-1")
            Dim offsets As New List(Of Long)
            Using fs As New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                Dim write As Action(Of String) = Sub(s As String)
                                                     Dim bytes() As Byte = latin.GetBytes(s)
                                                     fs.Write(bytes, 0, bytes.Length)
                                                 End Sub
                Dim startObject As Action = Sub()
                                                offsets.Add(fs.Position)
                                                write(offsets.Count & " 0 obj" & vbLf)
                                            End Sub
                write("%PDF-1.4" & vbLf)
                startObject()
                write("<< /Type /Catalog /Pages 2 0 R >>" & vbLf & "endobj" & vbLf)
                startObject()
                Dim kids As New System.Text.StringBuilder()
                For i As Integer = 0 To jpegs.Count - 1
                    kids.Append(3 + i * 3 & " 0 R ")
                Next
                write("<< /Type /Pages /Kids [" & kids.ToString() & "] /Count " & jpegs.Count & " >>" & vbLf & "endobj" & vbLf)
                Dim w As String = points.Width.ToString("0.##", Invariant), h As String = points.Height.ToString("0.##", Invariant)
                For i As Integer = 0 To jpegs.Count - 1
                    Dim pageObject As Integer = 3 + i * 3
                    startObject()
                    write("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & w & " " & h & "] /Resources << /XObject << /Im0 " & pageObject + 2 & " 0 R >> >> /Contents " & pageObject + 1 & " 0 R >>" & vbLf & "endobj" & vbLf)
                    Dim content As String = "q " & w & " 0 0 " & h & " 0 0 cm /Im0 Do Q"
                    startObject()
                    write("<< /Length " & content.Length & " >>" & vbLf & "stream" & vbLf & content & vbLf & "endstream" & vbLf & "endobj" & vbLf)
                    startObject()
                    write("<< /Type /XObject /Subtype /Image /Width " & pixels.Width & " /Height " & pixels.Height & " /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode /Length " & jpegs(i).Length & " >>" & vbLf & "stream" & vbLf)
                    fs.Write(jpegs(i), 0, jpegs(i).Length)
                    write(vbLf & "endstream" & vbLf & "endobj" & vbLf)
                Next
                Dim xref As Long = fs.Position
                write("xref" & vbLf & "0 " & offsets.Count + 1 & vbLf & "0000000000 65535 f " & vbLf)
                For Each offset As Long In offsets
                    write(offset.ToString("0000000000", Invariant) & " 00000 n " & vbLf)
                Next
                write("trailer" & vbLf & "<< /Size " & offsets.Count + 1 & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            End Using
        End Sub

#End Region

#Region " Printing "

        ''' <summary>Paper size in hundredths of an inch, turned for landscape; A4 unless page setup chose another.</summary>
        Private Function PaperSizeHundredths() As Size
            Dim s As Size = If(_paperSize Is Nothing, New Size(827, 1169), New Size(_paperSize.Width, _paperSize.Height))
            Return If(_landscape, New Size(s.Height, s.Width), s)
        End Function

        ''' <summary>
        ''' Splits the used cells (less the fixed rows and columns) into pages of the given size, in
        ''' hundredths of an inch (a grid pixel prints as one hundredth); each page is {firstRow,
        ''' lastRow, firstCol, lastCol}, down the sheet first, then across.
        ''' </summary>
        Private Function PageBlocks(ByVal area As Size) As List(Of Integer())
            Dim lastRow, lastCol As Integer
            UsedRange(lastRow, lastCol)
            Dim rowRuns As List(Of Integer()) = SplitRuns(_fixedRows, lastRow, area.Height, AddressOf RowHeight)
            Dim colRuns As List(Of Integer()) = SplitRuns(_fixedCols, lastCol, area.Width, AddressOf ColWidth)
            Dim pages As New List(Of Integer())
            For Each cols As Integer() In colRuns
                For Each rows As Integer() In rowRuns
                    pages.Add(New Integer() {rows(0), rows(1), cols(0), cols(1)})
                Next
            Next
            Return pages
        End Function

        Private Shared Function SplitRuns(ByVal first As Integer, ByVal last As Integer, ByVal room As Integer, ByVal size As Func(Of Integer, Integer)) As List(Of Integer())
            Dim runs As New List(Of Integer())
            Dim start As Integer = first, used As Integer = 0
            For i As Integer = first To last
                If used + size(i) > room AndAlso i > start Then
                    runs.Add(New Integer() {start, i - 1})
                    start = i
                    used = 0
                End If
                used += size(i)
            Next
            If start <= last Then runs.Add(New Integer() {start, last})
            Return runs
        End Function

        ''' <summary>Draws one page's block of cells at the top left of the margins.</summary>
        Private Sub DrawPage(ByVal g As Graphics, ByVal page As Integer(), ByVal margins As Rectangle)
            Dim ys(Rows) As Integer, xs(Cols) As Integer
            Dim y As Integer = margins.Top
            For r As Integer = page(0) To Rows - 1
                ys(r) = y
                y += RowHeight(r)
            Next
            y = margins.Top
            For r As Integer = page(0) - 1 To 0 Step -1
                y -= RowHeight(r)
                ys(r) = y
            Next
            Dim x As Integer = margins.Left
            For c As Integer = page(2) To Cols - 1
                xs(c) = x
                x += ColWidth(c)
            Next
            x = margins.Left
            For c As Integer = page(2) - 1 To 0 Step -1
                x -= ColWidth(c)
                xs(c) = x
            Next
            Dim clip As New Rectangle(margins.Left - 1, margins.Top - 1, xs(page(3)) + ColWidth(page(3)) - margins.Left + 2, ys(page(1)) + RowHeight(page(1)) - margins.Top + 2)
            DrawBlock(g, ys, xs, page(0), page(1), page(2), page(3), clip, True)
            g.ResetClip()
        End Sub

        Private Function CreatePrintDocument() As System.Drawing.Printing.PrintDocument
            EndCurrentEdit()
            Dim doc As New System.Drawing.Printing.PrintDocument()
            doc.DocumentName = ExportTitle()
            doc.DefaultPageSettings.Landscape = _landscape
            doc.DefaultPageSettings.Margins = CType(_margins.Clone(), System.Drawing.Printing.Margins)
            If _paperSize IsNot Nothing Then doc.DefaultPageSettings.PaperSize = _paperSize
            Dim pages As List(Of Integer()) = Nothing
            Dim index As Integer = 0
            AddHandler doc.BeginPrint, Sub(sender As Object, e As System.Drawing.Printing.PrintEventArgs)
                                           Dim bounds As Rectangle = doc.DefaultPageSettings.Bounds
                                           pages = PageBlocks(New Size(bounds.Width - _margins.Left - _margins.Right, bounds.Height - _margins.Top - _margins.Bottom))
                                           index = 0
                                       End Sub
            AddHandler doc.PrintPage, Sub(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
                                          DrawPage(e.Graphics, pages(index), e.MarginBounds)
                                          index += 1
                                          e.HasMorePages = index < pages.Count
                                      End Sub
            Return doc
        End Function

        ''' <summary>Lets the user choose paper, orientation and margins for printing and the PDF export.</summary>
        Public Sub ShowPageSetupDialog()
            Using doc As System.Drawing.Printing.PrintDocument = CreatePrintDocument(), dlg As New PageSetupDialog()
                dlg.Document = doc
                dlg.EnableMetric = True
                If dlg.ShowDialog(FindForm()) = DialogResult.OK Then
                    _landscape = doc.DefaultPageSettings.Landscape
                    _margins = doc.DefaultPageSettings.Margins
                    _paperSize = doc.DefaultPageSettings.PaperSize
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Shows the pages as they will print. Where no printer is installed (System.Drawing.Printing
        ''' then previews nothing) the same pages are shown as pictures.
        ''' </summary>
        Public Sub PrintPreview()
            If System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count = 0 Then
                Dim pages As List(Of Bitmap) = PagePictures(1.0F)
                Using preview As New Form(), panel As New FlowLayoutPanel()
                    preview.Text = ExportTitle()
                    preview.StartPosition = FormStartPosition.CenterScreen
                    preview.Size = New Size(900, 700)
                    panel.Dock = DockStyle.Fill
                    panel.AutoScroll = True
                    panel.BackColor = SystemColors.AppWorkspace
                    For Each page As Bitmap In pages
                        Dim box As New PictureBox()
                        box.Image = page
                        box.SizeMode = PictureBoxSizeMode.AutoSize
                        box.Margin = New Padding(12)
                        panel.Controls.Add(box)
                    Next
                    preview.Controls.Add(panel)
                    preview.ShowDialog(FindForm())
                End Using
                pages.ForEach(Sub(p) p.Dispose())
                Return
            End If
            Using doc As System.Drawing.Printing.PrintDocument = CreatePrintDocument(), dlg As New PrintPreviewDialog()
                dlg.Document = doc
                dlg.Text = doc.DocumentName
                dlg.WindowState = FormWindowState.Maximized
                dlg.ShowDialog(FindForm())
            End Using
        End Sub

        ''' <summary>Prints the grid on the default printer.</summary>
        Public Sub Print()
            Using doc As System.Drawing.Printing.PrintDocument = CreatePrintDocument()
                doc.Print()
            End Using
        End Sub

#End Region

    End Class
End Namespace
