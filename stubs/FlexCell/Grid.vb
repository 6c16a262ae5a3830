' Stand-in for the FlexCell grid control (not to be had here): a small working grid built on WinForms.
' This part holds the cells (text, font, colours, borders, alignment, merges), the rows and
' columns, the fixed and frozen rows/columns and the selection; GridView.vb draws and edits them,
' GridFile.vb saves, opens, exports and prints them.

Namespace Global.FlexCell
    Public Class Grid
        Inherits Control

        Public Class ColWidthChangeEventArgs
            Inherits EventArgs
        End Class

        Public Class RowHeightChangeEventArgs
            Inherits EventArgs
        End Class

        Public Class RowColChangeEventArgs
            Inherits EventArgs
            Public Row As Integer
            Public Col As Integer
        End Class

        Public Event ColWidthChange(ByVal sender As Object, ByVal e As ColWidthChangeEventArgs)
        Public Event RowHeightChange(ByVal sender As Object, ByVal e As RowHeightChangeEventArgs)
        Public Event RowColChange(ByVal sender As Object, ByVal e As RowColChangeEventArgs)

        Friend Const DefaultRowHeight As Integer = 20
        Friend Const DefaultColWidth As Integer = 72

        ' _cells(row)(col)
        Private _cells As New List(Of List(Of GridCellData))
        Private _rowHeights As New List(Of Integer)
        Private _colWidths As New List(Of Integer)
        Private _merges As New List(Of GridMergeArea)
        Private _fonts As New Dictionary(Of String, Font)

        Private _fixedRows As Integer = 1
        Private _fixedCols As Integer = 1
        Private _frozenRows As Integer
        Private _frozenCols As Integer
        Private _autoRedraw As Boolean = True
        Private _locked As Boolean
        Private _displayRowArrow As Boolean
        Private _displayRowNumber As Boolean
        Private _showResizeTip As Boolean
        Private _backColor1 As Color = Color.White
        Private _backColor2 As Color = Color.White
        Private _gridColor As Color = Color.LightGray
        Private _cellBorderColor As Color = Color.Black
        Private _defaultFont As Font = New Font("Arial", 9.0!)
        Private _checkedImage As Image
        Private _uncheckedImage As Image

        ' The active cell and the other corner of the selection.
        Private _activeRow As Integer = 1
        Private _activeCol As Integer = 1
        Private _extentRow As Integer = 1
        Private _extentCol As Integer = 1

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.AppWorkspace
            For r As Integer = 1 To 10
                AddRow(_rowHeights.Count)
            Next
            For c As Integer = 1 To 5
                AddCol(_colWidths.Count)
            Next
            InitializeView()
        End Sub

#Region " Cells "

        Public Function Cell(ByVal row As Integer, ByVal col As Integer) As Global.FlexCell.Cell
            CheckCell(row, col)
            Return New Global.FlexCell.Cell(Me, row, col)
        End Function

        Public Function Range(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer) As Global.FlexCell.Range
            CheckCell(row1, col1)
            CheckCell(row2, col2)
            Return New Global.FlexCell.Range(Me, row1, col1, row2, col2)
        End Function

        Public ReadOnly Property ActiveCell() As Global.FlexCell.Cell
            Get
                Return New Global.FlexCell.Cell(Me, _activeRow, _activeCol)
            End Get
        End Property

        Public ReadOnly Property Selection() As Global.FlexCell.Range
            Get
                Dim r1, c1, r2, c2 As Integer
                GetSelection(r1, c1, r2, c2)
                Return New Global.FlexCell.Range(Me, r1, c1, r2, c2)
            End Get
        End Property

        Private Sub CheckCell(ByVal row As Integer, ByVal col As Integer)
            If row < 0 OrElse row >= Rows OrElse col < 0 OrElse col >= Cols Then
                Throw New ArgumentOutOfRangeException("row/col", "Cell (" & row & ", " & col & ") is outside the grid.")
            End If
        End Sub

        Friend Function CellData(ByVal row As Integer, ByVal col As Integer) As GridCellData
            Return _cells(row)(col)
        End Function

        Friend Function CellFont(ByVal d As GridCellData) As Font
            Return If(d.Font, _defaultFont)
        End Function

        ''' <summary>One Font object for each name, size and style the cells use.</summary>
        Friend Function SharedFont(ByVal name As String, ByVal size As Single, ByVal style As FontStyle) As Font
            Dim key As String = name & "|" & size.ToString(System.Globalization.CultureInfo.InvariantCulture) & "|" & CInt(style)
            Dim f As Font = Nothing
            If Not _fonts.TryGetValue(key, f) Then
                f = New Font(name, size, style)
                _fonts.Add(key, f)
            End If
            Return f
        End Function

        ''' <summary>Sets one side of a cell and the same edge of the cell beside it.</summary>
        Friend Sub SetEdge(ByVal row As Integer, ByVal col As Integer, ByVal side As Integer, ByVal style As LineStyleEnum)
            _cells(row)(col).Edges(side) = style
            Select Case side
                Case GridCellData.EdgeLeft
                    If col > 0 Then _cells(row)(col - 1).Edges(GridCellData.EdgeRight) = style
                Case GridCellData.EdgeRight
                    If col < Cols - 1 Then _cells(row)(col + 1).Edges(GridCellData.EdgeLeft) = style
                Case GridCellData.EdgeTop
                    If row > 0 Then _cells(row - 1)(col).Edges(GridCellData.EdgeBottom) = style
                Case GridCellData.EdgeBottom
                    If row < Rows - 1 Then _cells(row + 1)(col).Edges(GridCellData.EdgeTop) = style
            End Select
        End Sub

        Friend Sub Redraw()
            If _autoRedraw Then Invalidate()
        End Sub

#End Region

#Region " Rows and columns "

        Public Property Rows() As Integer
            Get
                Return _cells.Count
            End Get
            Set(ByVal value As Integer)
                EndCurrentEdit()
                Do While _cells.Count < value
                    AddRow(_cells.Count)
                Loop
                If _cells.Count > value Then RemoveRows(value, _cells.Count - value)
                AfterResize()
            End Set
        End Property

        Public Property Cols() As Integer
            Get
                Return _colWidths.Count
            End Get
            Set(ByVal value As Integer)
                EndCurrentEdit()
                Do While _colWidths.Count < value
                    AddCol(_colWidths.Count)
                Loop
                If _colWidths.Count > value Then RemoveCols(value, _colWidths.Count - value)
                AfterResize()
            End Set
        End Property

        Private Sub AddRow(ByVal index As Integer)
            Dim row As New List(Of GridCellData)
            For c As Integer = 1 To _colWidths.Count
                row.Add(New GridCellData())
            Next
            _cells.Insert(index, row)
            _rowHeights.Insert(index, DefaultRowHeight)
        End Sub

        Private Sub AddCol(ByVal index As Integer)
            For Each row As List(Of GridCellData) In _cells
                row.Insert(index, New GridCellData())
            Next
            _colWidths.Insert(index, DefaultColWidth)
        End Sub

        Private Sub RemoveRows(ByVal index As Integer, ByVal count As Integer)
            _cells.RemoveRange(index, count)
            _rowHeights.RemoveRange(index, count)
            For i As Integer = _merges.Count - 1 To 0 Step -1
                Dim m As GridMergeArea = _merges(i)
                If m.Row1 >= index AndAlso m.Row2 < index + count Then
                    _merges.RemoveAt(i)
                    Continue For
                End If
                If m.Row1 >= index + count Then
                    m.Row1 -= count
                ElseIf m.Row1 > index Then
                    m.Row1 = index
                End If
                If m.Row2 >= index + count Then
                    m.Row2 -= count
                ElseIf m.Row2 >= index Then
                    m.Row2 = index - 1
                End If
                If m.Row1 = m.Row2 AndAlso m.Col1 = m.Col2 Then _merges.RemoveAt(i)
            Next
        End Sub

        Private Sub RemoveCols(ByVal index As Integer, ByVal count As Integer)
            For Each row As List(Of GridCellData) In _cells
                row.RemoveRange(index, count)
            Next
            _colWidths.RemoveRange(index, count)
            For i As Integer = _merges.Count - 1 To 0 Step -1
                Dim m As GridMergeArea = _merges(i)
                If m.Col1 >= index AndAlso m.Col2 < index + count Then
                    _merges.RemoveAt(i)
                    Continue For
                End If
                If m.Col1 >= index + count Then
                    m.Col1 -= count
                ElseIf m.Col1 > index Then
                    m.Col1 = index
                End If
                If m.Col2 >= index + count Then
                    m.Col2 -= count
                ElseIf m.Col2 >= index Then
                    m.Col2 = index - 1
                End If
                If m.Row1 = m.Row2 AndAlso m.Col1 = m.Col2 Then _merges.RemoveAt(i)
            Next
        End Sub

        Friend Sub InsertRows(ByVal index As Integer, ByVal count As Integer)
            EndCurrentEdit()
            For i As Integer = 1 To count
                AddRow(index)
            Next
            For Each m As GridMergeArea In _merges
                If m.Row1 >= index Then
                    m.Row1 += count
                    m.Row2 += count
                ElseIf m.Row2 >= index Then
                    m.Row2 += count
                End If
            Next
            AfterResize()
        End Sub

        Friend Sub InsertCols(ByVal index As Integer, ByVal count As Integer)
            EndCurrentEdit()
            For i As Integer = 1 To count
                AddCol(index)
            Next
            For Each m As GridMergeArea In _merges
                If m.Col1 >= index Then
                    m.Col1 += count
                    m.Col2 += count
                ElseIf m.Col2 >= index Then
                    m.Col2 += count
                End If
            Next
            AfterResize()
        End Sub

        Friend Sub DeleteRows(ByVal index As Integer, ByVal count As Integer)
            EndCurrentEdit()
            RemoveRows(index, count)
            AfterResize()
        End Sub

        Friend Sub DeleteCols(ByVal index As Integer, ByVal count As Integer)
            EndCurrentEdit()
            RemoveCols(index, count)
            AfterResize()
        End Sub

        ''' <summary>Keeps the fixed/frozen counts and the selection inside the grid after its size changed.</summary>
        Private Sub AfterResize()
            _fixedRows = Math.Min(_fixedRows, Rows)
            _fixedCols = Math.Min(_fixedCols, Cols)
            _frozenRows = Math.Max(0, Math.Min(_frozenRows, Rows - _fixedRows))
            _frozenCols = Math.Max(0, Math.Min(_frozenCols, Cols - _fixedCols))
            Dim oldRow As Integer = _activeRow, oldCol As Integer = _activeCol
            _activeRow = ClampRow(_activeRow)
            _activeCol = ClampCol(_activeCol)
            _extentRow = ClampRow(_extentRow)
            _extentCol = ClampCol(_extentCol)
            UpdateScrollBars()
            Redraw()
            If oldRow <> _activeRow OrElse oldCol <> _activeCol Then OnRowColChange()
        End Sub

        Private Function ClampRow(ByVal row As Integer) As Integer
            Return Math.Max(Math.Min(_fixedRows, Rows - 1), Math.Min(row, Rows - 1))
        End Function

        Private Function ClampCol(ByVal col As Integer) As Integer
            Return Math.Max(Math.Min(_fixedCols, Cols - 1), Math.Min(col, Cols - 1))
        End Function

        Friend Function RowHeight(ByVal row As Integer) As Integer
            Return _rowHeights(row)
        End Function

        Friend Function ColWidth(ByVal col As Integer) As Integer
            Return _colWidths(col)
        End Function

        Friend Sub SetRowHeight(ByVal row As Integer, ByVal height As Integer)
            _rowHeights(row) = Math.Max(1, height)
            UpdateScrollBars()
            Redraw()
        End Sub

        Friend Sub SetColWidth(ByVal col As Integer, ByVal width As Integer)
            _colWidths(col) = Math.Max(1, width)
            UpdateScrollBars()
            Redraw()
        End Sub

        Public Property FixedRows() As Integer
            Get
                Return _fixedRows
            End Get
            Set(ByVal value As Integer)
                _fixedRows = Math.Max(0, Math.Min(value, Rows))
                AfterResize()
            End Set
        End Property

        Public Property FixedCols() As Integer
            Get
                Return _fixedCols
            End Get
            Set(ByVal value As Integer)
                _fixedCols = Math.Max(0, Math.Min(value, Cols))
                AfterResize()
            End Set
        End Property

        ''' <summary>Rows below the fixed rows that stay in place when the grid scrolls.</summary>
        Public Property FrozenRows() As Integer
            Get
                Return _frozenRows
            End Get
            Set(ByVal value As Integer)
                _frozenRows = value
                AfterResize()
            End Set
        End Property

        ''' <summary>Columns right of the fixed columns that stay in place when the grid scrolls.</summary>
        Public Property FrozenCols() As Integer
            Get
                Return _frozenCols
            End Get
            Set(ByVal value As Integer)
                _frozenCols = value
                AfterResize()
            End Set
        End Property

#End Region

#Region " Merges "

        Friend Function MergeAt(ByVal row As Integer, ByVal col As Integer) As GridMergeArea
            For Each m As GridMergeArea In _merges
                If m.Contains(row, col) Then Return m
            Next
            Return Nothing
        End Function

        ''' <summary>Joins the block into one cell (taking in any merge it touches); the first cell's text stays, the others are emptied.</summary>
        Friend Sub Merge(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            EndCurrentEdit()
            ExpandByMerges(r1, c1, r2, c2)
            If r1 = r2 AndAlso c1 = c2 Then Return
            Unmerge(r1, c1, r2, c2)
            For r As Integer = r1 To r2
                For c As Integer = c1 To c2
                    If r <> r1 OrElse c <> c1 Then _cells(r)(c).Text = ""
                Next
            Next
            _merges.Add(New GridMergeArea(r1, c1, r2, c2))
            Redraw()
        End Sub

        Friend Sub Unmerge(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            _merges.RemoveAll(Function(m) m.Intersects(r1, c1, r2, c2))
            Redraw()
        End Sub

        ''' <summary>Grows the block until no merge lies partly outside it.</summary>
        Friend Sub ExpandByMerges(ByRef r1 As Integer, ByRef c1 As Integer, ByRef r2 As Integer, ByRef c2 As Integer)
            Dim grown As Boolean = True
            Do While grown
                grown = False
                For Each m As GridMergeArea In _merges
                    If m.Intersects(r1, c1, r2, c2) Then
                        If m.Row1 < r1 Then r1 = m.Row1 : grown = True
                        If m.Col1 < c1 Then c1 = m.Col1 : grown = True
                        If m.Row2 > r2 Then r2 = m.Row2 : grown = True
                        If m.Col2 > c2 Then c2 = m.Col2 : grown = True
                    End If
                Next
            Loop
        End Sub

#End Region

#Region " Selection "

        ''' <summary>The selected block, grown to whole merges.</summary>
        Friend Sub GetSelection(ByRef r1 As Integer, ByRef c1 As Integer, ByRef r2 As Integer, ByRef c2 As Integer)
            r1 = Math.Min(_activeRow, _extentRow)
            r2 = Math.Max(_activeRow, _extentRow)
            c1 = Math.Min(_activeCol, _extentCol)
            c2 = Math.Max(_activeCol, _extentCol)
            ExpandByMerges(r1, c1, r2, c2)
        End Sub

        ''' <summary>Makes (row1, col1) the active cell and the block up to (row2, col2) the selection.</summary>
        Friend Sub SelectRange(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
            EndCurrentEdit()
            Dim m As GridMergeArea = MergeAt(row1, col1)
            If m IsNot Nothing Then row1 = m.Row1 : col1 = m.Col1
            Dim changed As Boolean = (row1 <> _activeRow OrElse col1 <> _activeCol)
            _activeRow = row1
            _activeCol = col1
            _extentRow = row2
            _extentCol = col2
            EnsureVisible(row2, col2)
            EnsureVisible(row1, col1)
            Redraw()
            If changed Then OnRowColChange()
        End Sub

        ''' <summary>Moves the far corner of the selection, keeping the active cell.</summary>
        Friend Sub ExtendSelection(ByVal row As Integer, ByVal col As Integer)
            _extentRow = ClampRow(row)
            _extentCol = ClampCol(col)
            EnsureVisible(_extentRow, _extentCol)
            Redraw()
        End Sub

        Protected Overridable Sub OnRowColChange()
            Dim e As New RowColChangeEventArgs()
            e.Row = _activeRow
            e.Col = _activeCol
            RaiseEvent RowColChange(Me, e)
        End Sub

        Friend Sub OnColWidthChange()
            RaiseEvent ColWidthChange(Me, New ColWidthChangeEventArgs())
        End Sub

        Friend Sub OnRowHeightChange()
            RaiseEvent RowHeightChange(Me, New RowHeightChangeEventArgs())
        End Sub

#End Region

#Region " Appearance "

        ''' <summary>When False, changes are not drawn until it is set back or Refresh is called.</summary>
        Public Property AutoRedraw() As Boolean
            Get
                Return _autoRedraw
            End Get
            Set(ByVal value As Boolean)
                _autoRedraw = value
                If value Then Invalidate()
            End Set
        End Property

        ''' <summary>A locked grid cannot be edited by the user.</summary>
        Public Property Locked() As Boolean
            Get
                Return _locked
            End Get
            Set(ByVal value As Boolean)
                If value Then CancelEdit()
                _locked = value
            End Set
        End Property

        ''' <summary>Shows an arrow in the fixed column at the active row.</summary>
        Public Property DisplayRowArrow() As Boolean
            Get
                Return _displayRowArrow
            End Get
            Set(ByVal value As Boolean)
                _displayRowArrow = value
                Redraw()
            End Set
        End Property

        ''' <summary>Shows the row numbers in the fixed column.</summary>
        Public Property DisplayRowNumber() As Boolean
            Get
                Return _displayRowNumber
            End Get
            Set(ByVal value As Boolean)
                _displayRowNumber = value
                Redraw()
            End Set
        End Property

        ''' <summary>Shows the new width or height in a tip while a column or row is resized.</summary>
        Public Property ShowResizeTip() As Boolean
            Get
                Return _showResizeTip
            End Get
            Set(ByVal value As Boolean)
                _showResizeTip = value
            End Set
        End Property

        ''' <summary>Background of the odd rows (and of every row when BackColor2 is the same).</summary>
        Public Property BackColor1() As Color
            Get
                Return _backColor1
            End Get
            Set(ByVal value As Color)
                _backColor1 = value
                Redraw()
            End Set
        End Property

        ''' <summary>Background of the even rows.</summary>
        Public Property BackColor2() As Color
            Get
                Return _backColor2
            End Get
            Set(ByVal value As Color)
                _backColor2 = value
                Redraw()
            End Set
        End Property

        ''' <summary>Colour of the grid lines between cells.</summary>
        Public Property GridColor() As Color
            Get
                Return _gridColor
            End Get
            Set(ByVal value As Color)
                _gridColor = value
                Redraw()
            End Set
        End Property

        ''' <summary>Colour of the borders set through Borders.</summary>
        Public Property CellBorderColor() As Color
            Get
                Return _cellBorderColor
            End Get
            Set(ByVal value As Color)
                _cellBorderColor = value
                Redraw()
            End Set
        End Property

        ''' <summary>Font of every cell that has none of its own.</summary>
        Public Shadows Property DefaultFont() As Font
            Get
                Return _defaultFont
            End Get
            Set(ByVal value As Font)
                _defaultFont = value
                Redraw()
            End Set
        End Property

        ''' <summary>Picture of a ticked check-box cell (kept; this grid has no check-box cells).</summary>
        Public Property CheckedImage() As Image
            Get
                Return _checkedImage
            End Get
            Set(ByVal value As Image)
                _checkedImage = value
            End Set
        End Property

        ''' <summary>Picture of an unticked check-box cell (kept; this grid has no check-box cells).</summary>
        Public Property UncheckedImage() As Image
            Get
                Return _uncheckedImage
            End Get
            Set(ByVal value As Image)
                _uncheckedImage = value
            End Set
        End Property

        Friend Function RowBackColor(ByVal row As Integer) As Color
            Return If(row Mod 2 = 1, _backColor1, _backColor2)
        End Function

#End Region

    End Class
End Namespace
