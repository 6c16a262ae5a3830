' Stand-in for the FlexCell grid control (not to be had here): the cell and range objects and
' enums of FlexCell.Grid, working on the cells the Grid holds.
Namespace Global.FlexCell

    Public Enum AlignmentEnum
        LeftTop = 0
        LeftCenter = 1
        LeftBottom = 2
        CenterTop = 3
        CenterCenter = 4
        CenterBottom = 5
        RightTop = 6
        RightCenter = 7
        RightBottom = 8
    End Enum

    <Flags()>
    Public Enum EdgeEnum
        Left = 1
        Top = 2
        Right = 4
        Bottom = 8
        Inside = 16
        Outside = 32
        DiagonalUp = 64
        DiagonalDown = 128
    End Enum

    Public Enum LineStyleEnum
        None = 0
        Thin = 1
        Thick = 2
    End Enum

    ''' <summary>One cell of a Grid, read and written in place.</summary>
    Public Class Cell
        Private ReadOnly _grid As Grid
        Private ReadOnly _row As Integer
        Private ReadOnly _col As Integer

        Friend Sub New(ByVal grid As Grid, ByVal row As Integer, ByVal col As Integer)
            _grid = grid
            _row = row
            _col = col
        End Sub

        Public ReadOnly Property Row() As Integer
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property Col() As Integer
            Get
                Return _col
            End Get
        End Property

        Public Property Text() As String
            Get
                Return _grid.CellData(_row, _col).Text
            End Get
            Set(ByVal value As String)
                _grid.CellData(_row, _col).Text = If(value, "")
                _grid.Redraw()
            End Set
        End Property

        Public ReadOnly Property Font() As System.Drawing.Font
            Get
                Return _grid.CellFont(_grid.CellData(_row, _col))
            End Get
        End Property
    End Class

    ''' <summary>A block of cells of a Grid (the selection or Grid.Range); its setters change every cell in it.</summary>
    Public Class Range
        Private ReadOnly _grid As Grid
        Private ReadOnly _firstRow As Integer
        Private ReadOnly _firstCol As Integer
        Private ReadOnly _lastRow As Integer
        Private ReadOnly _lastCol As Integer

        Friend Sub New(ByVal grid As Grid, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
            _grid = grid
            _firstRow = Math.Min(row1, row2)
            _lastRow = Math.Max(row1, row2)
            _firstCol = Math.Min(col1, col2)
            _lastCol = Math.Max(col1, col2)
        End Sub

        Public ReadOnly Property FirstRow() As Integer
            Get
                Return _firstRow
            End Get
        End Property

        Public ReadOnly Property LastRow() As Integer
            Get
                Return _lastRow
            End Get
        End Property

        Public ReadOnly Property FirstCol() As Integer
            Get
                Return _firstCol
            End Get
        End Property

        Public ReadOnly Property LastCol() As Integer
            Get
                Return _lastCol
            End Get
        End Property

        ''' <summary>Every cell of the range, in rows then columns.</summary>
        Private Iterator Function Cells() As IEnumerable(Of GridCellData)
            For r As Integer = _firstRow To _lastRow
                For c As Integer = _firstCol To _lastCol
                    Yield _grid.CellData(r, c)
                Next
            Next
        End Function

        Public Sub SelectCells()
            _grid.SelectRange(_firstRow, _firstCol, _lastRow, _lastCol)
        End Sub

        ''' <summary>
        ''' Sets the line of the named edges: Left/Top/Right/Bottom are the outer edges on that side,
        ''' Outside all four, Inside the edges between the cells of the range, DiagonalUp/Down the
        ''' diagonals of each cell. An edge shared by two cells is set on both.
        ''' </summary>
        Public WriteOnly Property Borders(ByVal edge As EdgeEnum) As LineStyleEnum
            Set(ByVal value As LineStyleEnum)
                For r As Integer = _firstRow To _lastRow
                    For c As Integer = _firstCol To _lastCol
                        If (edge And (EdgeEnum.Left Or EdgeEnum.Outside)) <> 0 AndAlso c = _firstCol Then _grid.SetEdge(r, c, GridCellData.EdgeLeft, value)
                        If (edge And (EdgeEnum.Right Or EdgeEnum.Outside)) <> 0 AndAlso c = _lastCol Then _grid.SetEdge(r, c, GridCellData.EdgeRight, value)
                        If (edge And (EdgeEnum.Top Or EdgeEnum.Outside)) <> 0 AndAlso r = _firstRow Then _grid.SetEdge(r, c, GridCellData.EdgeTop, value)
                        If (edge And (EdgeEnum.Bottom Or EdgeEnum.Outside)) <> 0 AndAlso r = _lastRow Then _grid.SetEdge(r, c, GridCellData.EdgeBottom, value)
                        If (edge And EdgeEnum.Inside) <> 0 Then
                            If c < _lastCol Then _grid.SetEdge(r, c, GridCellData.EdgeRight, value)
                            If r < _lastRow Then _grid.SetEdge(r, c, GridCellData.EdgeBottom, value)
                        End If
                        If (edge And EdgeEnum.DiagonalUp) <> 0 Then _grid.CellData(r, c).Edges(GridCellData.EdgeDiagonalUp) = value
                        If (edge And EdgeEnum.DiagonalDown) <> 0 Then _grid.CellData(r, c).Edges(GridCellData.EdgeDiagonalDown) = value
                    Next
                Next
                _grid.Redraw()
            End Set
        End Property

        Public WriteOnly Property Alignment() As AlignmentEnum
            Set(ByVal value As AlignmentEnum)
                For Each d As GridCellData In Cells()
                    d.Alignment = value
                Next
                _grid.Redraw()
            End Set
        End Property

        Public WriteOnly Property WrapText() As Boolean
            Set(ByVal value As Boolean)
                For Each d As GridCellData In Cells()
                    d.WrapText = value
                Next
                _grid.Redraw()
            End Set
        End Property

        Public WriteOnly Property Printable() As Boolean
            Set(ByVal value As Boolean)
                For Each d As GridCellData In Cells()
                    d.Printable = value
                Next
                _grid.Redraw()
            End Set
        End Property

        Public WriteOnly Property ForeColor() As System.Drawing.Color
            Set(ByVal value As System.Drawing.Color)
                For Each d As GridCellData In Cells()
                    d.ForeColor = value
                Next
                _grid.Redraw()
            End Set
        End Property

        Public WriteOnly Property BackColor() As System.Drawing.Color
            Set(ByVal value As System.Drawing.Color)
                For Each d As GridCellData In Cells()
                    d.BackColor = value
                Next
                _grid.Redraw()
            End Set
        End Property

        Public WriteOnly Property FontName() As String
            Set(ByVal value As String)
                For Each d As GridCellData In Cells()
                    Dim f As System.Drawing.Font = _grid.CellFont(d)
                    d.Font = _grid.SharedFont(value, f.Size, f.Style)
                Next
                _grid.Redraw()
            End Set
        End Property

        Public WriteOnly Property FontSize() As Single
            Set(ByVal value As Single)
                For Each d As GridCellData In Cells()
                    Dim f As System.Drawing.Font = _grid.CellFont(d)
                    d.Font = _grid.SharedFont(If(f.OriginalFontName, f.Name), value, f.Style)
                Next
                _grid.Redraw()
            End Set
        End Property

        Public WriteOnly Property FontBold() As Boolean
            Set(ByVal value As Boolean)
                SetFontStyle(System.Drawing.FontStyle.Bold, value)
            End Set
        End Property

        Public WriteOnly Property FontItalic() As Boolean
            Set(ByVal value As Boolean)
                SetFontStyle(System.Drawing.FontStyle.Italic, value)
            End Set
        End Property

        Public WriteOnly Property FontUnderline() As Boolean
            Set(ByVal value As Boolean)
                SetFontStyle(System.Drawing.FontStyle.Underline, value)
            End Set
        End Property

        Private Sub SetFontStyle(ByVal style As System.Drawing.FontStyle, ByVal value As Boolean)
            For Each d As GridCellData In Cells()
                Dim f As System.Drawing.Font = _grid.CellFont(d)
                Dim newStyle As System.Drawing.FontStyle = If(value, f.Style Or style, f.Style And Not style)
                d.Font = _grid.SharedFont(If(f.OriginalFontName, f.Name), f.Size, newStyle)
            Next
            _grid.Redraw()
        End Sub

        ''' <summary>True joins the range into one merged cell; False undoes every merge that touches it.</summary>
        Public WriteOnly Property MergeCells() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    Merge()
                Else
                    _grid.Unmerge(_firstRow, _firstCol, _lastRow, _lastCol)
                End If
            End Set
        End Property

        Public Sub Merge()
            _grid.Merge(_firstRow, _firstCol, _lastRow, _lastCol)
        End Sub

        ''' <summary>Inserts as many rows as the range has, before its first row.</summary>
        Public Sub InsertRows()
            _grid.InsertRows(_firstRow, _lastRow - _firstRow + 1)
        End Sub

        ''' <summary>Inserts as many columns as the range has, before its first column.</summary>
        Public Sub InsertCols()
            _grid.InsertCols(_firstCol, _lastCol - _firstCol + 1)
        End Sub

        ''' <summary>Deletes the rows of the range.</summary>
        Public Sub DeleteByRow()
            _grid.DeleteRows(_firstRow, _lastRow - _firstRow + 1)
        End Sub

        ''' <summary>Deletes the columns of the range.</summary>
        Public Sub DeleteByCol()
            _grid.DeleteCols(_firstCol, _lastCol - _firstCol + 1)
        End Sub

        Public Sub CopyData()
            _grid.CopyRange(_firstRow, _firstCol, _lastRow, _lastCol)
        End Sub

        Public Sub CutData()
            _grid.CopyRange(_firstRow, _firstCol, _lastRow, _lastCol)
            ClearText()
        End Sub

        ''' <summary>Pastes what was copied with its formats, or the clipboard text, from the first cell of the range on.</summary>
        Public Sub PasteData()
            _grid.PasteAt(_firstRow, _firstCol)
        End Sub

        Public Sub ClearText()
            For Each d As GridCellData In Cells()
                d.Text = ""
            Next
            _grid.Redraw()
        End Sub

        Public Sub ClearFormat()
            For Each d As GridCellData In Cells()
                d.ClearFormat()
            Next
            _grid.Redraw()
        End Sub

        Public Sub ClearBackColor()
            For Each d As GridCellData In Cells()
                d.BackColor = System.Drawing.Color.Empty
            Next
            _grid.Redraw()
        End Sub

        Public Sub ClearAll()
            For Each d As GridCellData In Cells()
                d.Text = ""
                d.ClearFormat()
            Next
            _grid.Unmerge(_firstRow, _firstCol, _lastRow, _lastCol)
            _grid.Redraw()
        End Sub
    End Class

    ''' <summary>What one cell holds: its text and its format.</summary>
    Friend Class GridCellData
        Public Const EdgeLeft As Integer = 0
        Public Const EdgeTop As Integer = 1
        Public Const EdgeRight As Integer = 2
        Public Const EdgeBottom As Integer = 3
        Public Const EdgeDiagonalUp As Integer = 4
        Public Const EdgeDiagonalDown As Integer = 5

        Public Text As String = ""
        ''' <summary>Nothing: the grid's DefaultFont.</summary>
        Public Font As System.Drawing.Font
        ''' <summary>Color.Empty: the grid's colours.</summary>
        Public ForeColor As System.Drawing.Color = System.Drawing.Color.Empty
        Public BackColor As System.Drawing.Color = System.Drawing.Color.Empty
        Public Alignment As AlignmentEnum = AlignmentEnum.LeftCenter
        Public WrapText As Boolean
        Public Printable As Boolean = True
        Public Edges(5) As LineStyleEnum

        Public Sub ClearFormat()
            Font = Nothing
            ForeColor = System.Drawing.Color.Empty
            BackColor = System.Drawing.Color.Empty
            Alignment = AlignmentEnum.LeftCenter
            WrapText = False
            Printable = True
            Edges = New LineStyleEnum(5) {}
        End Sub

        Public Function Clone() As GridCellData
            Dim d As GridCellData = DirectCast(MemberwiseClone(), GridCellData)
            d.Edges = DirectCast(Edges.Clone(), LineStyleEnum())
            Return d
        End Function
    End Class

    ''' <summary>A merged block: the text and format of its first cell stand for the whole block.</summary>
    Friend Class GridMergeArea
        Public Row1 As Integer
        Public Col1 As Integer
        Public Row2 As Integer
        Public Col2 As Integer

        Public Sub New(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            Row1 = r1 : Col1 = c1 : Row2 = r2 : Col2 = c2
        End Sub

        Public Function Contains(ByVal r As Integer, ByVal c As Integer) As Boolean
            Return r >= Row1 AndAlso r <= Row2 AndAlso c >= Col1 AndAlso c <= Col2
        End Function

        Public Function Intersects(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer) As Boolean
            Return Row1 <= r2 AndAlso Row2 >= r1 AndAlso Col1 <= c2 AndAlso Col2 >= c1
        End Function
    End Class

End Namespace
