' Stand-in for the FlexCell grid control (not to be had here): drawing, scrolling, mouse and
' keyboard handling, the cell editor and the clipboard of FlexCell.Grid.
Namespace Global.FlexCell
    Partial Public Class Grid

        Private _vScroll As VScrollBar
        Private _hScroll As HScrollBar
        Private _editor As TextBox
        Private _resizeTip As ToolTip
        ' First scrolling row and column on screen.
        Private _topRow As Integer
        Private _leftCol As Integer
        Private _editRow As Integer = -1
        Private _editCol As Integer = -1
        Private _resizeRow As Integer = -1
        Private _resizeCol As Integer = -1
        Private _resizeStart As Integer
        Private _resizeOriginal As Integer
        Private _dragging As Boolean
        ' What CopyData took: the cells with their format, and the same as text.
        Private _clipCells As GridCellData(,)
        Private _clipText As String

        Private Sub InitializeView()
            _vScroll = New VScrollBar()
            _hScroll = New HScrollBar()
            _editor = New TextBox()
            _editor.BorderStyle = BorderStyle.None
            _editor.Visible = False
            _resizeTip = New ToolTip()
            Controls.Add(_vScroll)
            Controls.Add(_hScroll)
            Controls.Add(_editor)
            AddHandler _vScroll.Scroll, AddressOf ScrollBarScrolled
            AddHandler _hScroll.Scroll, AddressOf ScrollBarScrolled
            AddHandler _editor.KeyDown, AddressOf EditorKeyDown
            AddHandler _editor.KeyPress, AddressOf EditorKeyPress
            AddHandler _editor.Leave, AddressOf EditorLeave
            LayoutScrollBars()
        End Sub

#Region " Layout "

        Private ReadOnly Property NonScrollRows() As Integer
            Get
                Return Math.Min(Rows, _fixedRows + _frozenRows)
            End Get
        End Property

        Private ReadOnly Property NonScrollCols() As Integer
            Get
                Return Math.Min(Cols, _fixedCols + _frozenCols)
            End Get
        End Property

        ''' <summary>The client area less the scroll bars.</summary>
        Private ReadOnly Property ViewArea() As Rectangle
            Get
                Return New Rectangle(0, 0, Math.Max(0, ClientSize.Width - _vScroll.Width), Math.Max(0, ClientSize.Height - _hScroll.Height))
            End Get
        End Property

        ''' <summary>Top of every row on screen; rows scrolled away get positions above the scrolling area.</summary>
        Private Function RowTops() As Integer()
            Dim ys(Rows) As Integer
            Dim ns As Integer = NonScrollRows
            Dim y As Integer = 0
            For r As Integer = 0 To ns - 1
                ys(r) = y
                y += RowHeight(r)
            Next
            Dim top As Integer = y
            For r As Integer = _topRow To Rows - 1
                ys(r) = y
                y += RowHeight(r)
            Next
            ys(Rows) = y
            y = top
            For r As Integer = Math.Min(_topRow, Rows) - 1 To ns Step -1
                y -= RowHeight(r)
                ys(r) = y
            Next
            Return ys
        End Function

        Private Function ColLefts() As Integer()
            Dim xs(Cols) As Integer
            Dim ns As Integer = NonScrollCols
            Dim x As Integer = 0
            For c As Integer = 0 To ns - 1
                xs(c) = x
                x += ColWidth(c)
            Next
            Dim left As Integer = x
            For c As Integer = _leftCol To Cols - 1
                xs(c) = x
                x += ColWidth(c)
            Next
            xs(Cols) = x
            x = left
            For c As Integer = Math.Min(_leftCol, Cols) - 1 To ns Step -1
                x -= ColWidth(c)
                xs(c) = x
            Next
            Return xs
        End Function

        Private Function LastVisibleRow(ByVal ys() As Integer) As Integer
            Dim last As Integer = _topRow - 1
            For r As Integer = _topRow To Rows - 1
                If ys(r) >= ViewArea.Bottom Then Exit For
                last = r
            Next
            Return last
        End Function

        Private Function LastVisibleCol(ByVal xs() As Integer) As Integer
            Dim last As Integer = _leftCol - 1
            For c As Integer = _leftCol To Cols - 1
                If xs(c) >= ViewArea.Right Then Exit For
                last = c
            Next
            Return last
        End Function

        ''' <summary>The rectangle of a cell, or of the whole merge it belongs to.</summary>
        Private Function CellRectangle(ByVal ys() As Integer, ByVal xs() As Integer, ByVal row As Integer, ByVal col As Integer) As Rectangle
            Dim r1 As Integer = row, c1 As Integer = col, r2 As Integer = row, c2 As Integer = col
            Dim m As GridMergeArea = MergeAt(row, col)
            If m IsNot Nothing Then
                r1 = m.Row1 : c1 = m.Col1 : r2 = m.Row2 : c2 = m.Col2
            End If
            Return New Rectangle(xs(c1), ys(r1), xs(c2) + ColWidth(c2) - xs(c1), ys(r2) + RowHeight(r2) - ys(r1))
        End Function

        Private Sub LayoutScrollBars()
            Dim w As Integer = SystemInformation.VerticalScrollBarWidth
            Dim h As Integer = SystemInformation.HorizontalScrollBarHeight
            _vScroll.SetBounds(ClientSize.Width - w, 0, w, Math.Max(0, ClientSize.Height - h))
            _hScroll.SetBounds(0, ClientSize.Height - h, Math.Max(0, ClientSize.Width - w), h)
            UpdateScrollBars()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If _vScroll IsNot Nothing Then LayoutScrollBars()
        End Sub

        Private Sub UpdateScrollBars()
            If _vScroll Is Nothing Then Return
            Dim nsR As Integer = NonScrollRows, nsC As Integer = NonScrollCols
            _topRow = Math.Max(nsR, Math.Min(_topRow, Rows - 1))
            _leftCol = Math.Max(nsC, Math.Min(_leftCol, Cols - 1))
            Dim pageRows As Integer = Math.Max(1, ViewArea.Height \ DefaultRowHeight - nsR)
            Dim pageCols As Integer = Math.Max(1, ViewArea.Width \ DefaultColWidth - nsC)
            _vScroll.Minimum = 0
            _vScroll.LargeChange = pageRows
            _vScroll.Maximum = Math.Max(0, Rows - nsR - 1) + pageRows - 1
            _vScroll.Value = Math.Max(0, Math.Min(_topRow - nsR, _vScroll.Maximum))
            _vScroll.Enabled = Rows - nsR > 1
            _hScroll.Minimum = 0
            _hScroll.LargeChange = pageCols
            _hScroll.Maximum = Math.Max(0, Cols - nsC - 1) + pageCols - 1
            _hScroll.Value = Math.Max(0, Math.Min(_leftCol - nsC, _hScroll.Maximum))
            _hScroll.Enabled = Cols - nsC > 1
        End Sub

        Private Sub ScrollBarScrolled(ByVal sender As Object, ByVal e As ScrollEventArgs)
            EndCurrentEdit()
            If sender Is _vScroll Then
                _topRow = NonScrollRows + e.NewValue
            Else
                _leftCol = NonScrollCols + e.NewValue
            End If
            UpdateScrollBars()
            Invalidate()
        End Sub

        ''' <summary>Scrolls so that the cell is on screen.</summary>
        Private Sub EnsureVisible(ByVal row As Integer, ByVal col As Integer)
            If _vScroll Is Nothing Then Return
            If row >= NonScrollRows Then
                If row < _topRow Then _topRow = row
                Do While _topRow < row AndAlso RowTops()(row + 1) > ViewArea.Bottom
                    _topRow += 1
                Loop
            End If
            If col >= NonScrollCols Then
                If col < _leftCol Then _leftCol = col
                Do While _leftCol < col AndAlso ColLefts()(col + 1) > ViewArea.Right
                    _leftCol += 1
                Loop
            End If
            UpdateScrollBars()
        End Sub

        ''' <summary>The cell under a point, or False when the point is on no cell.</summary>
        Private Function HitTest(ByVal x As Integer, ByVal y As Integer, ByRef row As Integer, ByRef col As Integer) As Boolean
            Dim ys() As Integer = RowTops(), xs() As Integer = ColLefts()
            row = -1 : col = -1
            If x >= ViewArea.Right OrElse y >= ViewArea.Bottom Then Return False
            Dim nsR As Integer = NonScrollRows, nsC As Integer = NonScrollCols
            For r As Integer = 0 To Rows - 1
                If r >= nsR AndAlso r < _topRow Then Continue For
                If y >= ys(r) AndAlso y < ys(r) + RowHeight(r) Then row = r : Exit For
            Next
            For c As Integer = 0 To Cols - 1
                If c >= nsC AndAlso c < _leftCol Then Continue For
                If x >= xs(c) AndAlso x < xs(c) + ColWidth(c) Then col = c : Exit For
            Next
            Return row >= 0 AndAlso col >= 0
        End Function

#End Region

#Region " Drawing "

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            If Rows = 0 OrElse Cols = 0 Then Return
            Dim ys() As Integer = RowTops(), xs() As Integer = ColLefts()
            Dim nsR As Integer = NonScrollRows, nsC As Integer = NonScrollCols
            Dim nsH As Integer = 0
            For r As Integer = 0 To nsR - 1
                nsH += RowHeight(r)
            Next
            Dim nsW As Integer = 0
            For c As Integer = 0 To nsC - 1
                nsW += ColWidth(c)
            Next
            Dim view As Rectangle = ViewArea
            Dim lastRow As Integer = LastVisibleRow(ys), lastCol As Integer = LastVisibleCol(xs)
            DrawBlock(g, ys, xs, _topRow, lastRow, _leftCol, lastCol, New Rectangle(nsW, nsH, view.Width - nsW, view.Height - nsH), False)
            DrawBlock(g, ys, xs, 0, nsR - 1, _leftCol, lastCol, New Rectangle(nsW, 0, view.Width - nsW, nsH), False)
            DrawBlock(g, ys, xs, _topRow, lastRow, 0, nsC - 1, New Rectangle(0, nsH, nsW, view.Height - nsH), False)
            DrawBlock(g, ys, xs, 0, nsR - 1, 0, nsC - 1, New Rectangle(0, 0, nsW, nsH), False)
            g.ResetClip()
            ' The square between the two scroll bars.
            g.FillRectangle(SystemBrushes.Control, view.Right, view.Bottom, ClientSize.Width - view.Right, ClientSize.Height - view.Bottom)
        End Sub

        ''' <summary>
        ''' Draws the cells rows r1..r2 by columns c1..c2 at the given positions, clipped to clip. On
        ''' paper (forPrint) the grid lines, the selection and cells that are not printable are left out.
        ''' </summary>
        Friend Sub DrawBlock(ByVal g As Graphics, ByVal ys() As Integer, ByVal xs() As Integer, ByVal r1 As Integer, ByVal r2 As Integer, ByVal c1 As Integer, ByVal c2 As Integer, ByVal clip As Rectangle, ByVal forPrint As Boolean)
            If r1 > r2 OrElse c1 > c2 OrElse clip.Width <= 0 OrElse clip.Height <= 0 Then Return
            g.SetClip(clip)
            ' Faces: background, text and diagonals, once for each merge.
            For r As Integer = r1 To r2
                For c As Integer = c1 To c2
                    Dim m As GridMergeArea = MergeAt(r, c)
                    Dim ar As Integer = r, ac As Integer = c
                    If m IsNot Nothing Then
                        If r <> Math.Max(m.Row1, r1) OrElse c <> Math.Max(m.Col1, c1) Then Continue For
                        ar = m.Row1 : ac = m.Col1
                    End If
                    DrawCellFace(g, CellRectangle(ys, xs, r, c), ar, ac, forPrint)
                Next
            Next
            ' Grid lines and borders, leaving out the lines inside merges.
            Using gridPen As New Pen(_gridColor), borderPen As New Pen(_cellBorderColor)
                For r As Integer = r1 To r2
                    For c As Integer = c1 To c2
                        Dim d As GridCellData = CellData(r, c)
                        Dim m As GridMergeArea = MergeAt(r, c)
                        Dim anchor As GridCellData = If(m Is Nothing, d, CellData(m.Row1, m.Col1))
                        If forPrint AndAlso Not anchor.Printable Then Continue For
                        Dim x1 As Integer = xs(c) - 1, y1 As Integer = ys(r) - 1
                        Dim x2 As Integer = xs(c) + ColWidth(c) - 1, y2 As Integer = ys(r) + RowHeight(r) - 1
                        Dim openLeft As Boolean = m Is Nothing OrElse c = m.Col1
                        Dim openTop As Boolean = m Is Nothing OrElse r = m.Row1
                        Dim openRight As Boolean = m Is Nothing OrElse c = m.Col2
                        Dim openBottom As Boolean = m Is Nothing OrElse r = m.Row2
                        If Not forPrint Then
                            Dim isFixed As Boolean = r < _fixedRows OrElse c < _fixedCols
                            Dim linePen As Pen = If(isFixed, SystemPens.ControlDark, gridPen)
                            If openRight Then g.DrawLine(linePen, x2, y1 + 1, x2, y2)
                            If openBottom Then g.DrawLine(linePen, x1 + 1, y2, x2, y2)
                        End If
                        If openLeft Then DrawBorderLine(g, borderPen, d.Edges(GridCellData.EdgeLeft), x1, y1, x1, y2, True)
                        If openTop Then DrawBorderLine(g, borderPen, d.Edges(GridCellData.EdgeTop), x1, y1, x2, y1, False)
                        If openRight Then DrawBorderLine(g, borderPen, d.Edges(GridCellData.EdgeRight), x2, y1, x2, y2, True)
                        If openBottom Then DrawBorderLine(g, borderPen, d.Edges(GridCellData.EdgeBottom), x1, y2, x2, y2, False)
                    Next
                Next
            End Using
            If Not forPrint Then DrawSelection(g, ys, xs, r1, r2, c1, c2)
        End Sub

        Private Sub DrawBorderLine(ByVal g As Graphics, ByVal pen As Pen, ByVal style As LineStyleEnum, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal vertical As Boolean)
            If style = LineStyleEnum.None Then Return
            g.DrawLine(pen, x1, y1, x2, y2)
            If style = LineStyleEnum.Thick Then
                If vertical Then
                    g.DrawLine(pen, x1 + 1, y1, x2 + 1, y2)
                Else
                    g.DrawLine(pen, x1, y1 + 1, x2, y2 + 1)
                End If
            End If
        End Sub

        Private Sub DrawCellFace(ByVal g As Graphics, ByVal rect As Rectangle, ByVal row As Integer, ByVal col As Integer, ByVal forPrint As Boolean)
            Dim d As GridCellData = CellData(row, col)
            Dim isFixed As Boolean = row < _fixedRows OrElse col < _fixedCols
            If isFixed Then
                g.FillRectangle(SystemBrushes.Control, rect)
                Dim caption As String = d.Text
                If caption.Length = 0 AndAlso _displayRowNumber AndAlso col < _fixedCols AndAlso row >= _fixedRows Then caption = CStr(row)
                Using sf As New StringFormat()
                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = StringAlignment.Center
                    sf.FormatFlags = StringFormatFlags.NoWrap
                    g.DrawString(caption, Font, SystemBrushes.ControlText, rect, sf)
                End Using
                If _displayRowArrow AndAlso col = 0 AndAlso row = _activeRow AndAlso row >= _fixedRows Then
                    Dim cy As Integer = rect.Top + rect.Height \ 2
                    g.FillPolygon(SystemBrushes.ControlText, New Point() {New Point(rect.Left + 3, cy - 4), New Point(rect.Left + 7, cy), New Point(rect.Left + 3, cy + 4)})
                End If
                Return
            End If
            Dim back As Color = If(d.BackColor.IsEmpty, RowBackColor(row), d.BackColor)
            If forPrint AndAlso Not d.Printable Then back = Color.White
            Using b As New SolidBrush(back)
                g.FillRectangle(b, rect)
            End Using
            If forPrint AndAlso Not d.Printable Then Return
            If d.Text.Length > 0 Then
                Using sf As New StringFormat(), fore As New SolidBrush(If(d.ForeColor.IsEmpty, ForeColor, d.ForeColor))
                    Dim h As Integer = d.Alignment \ 3, v As Integer = d.Alignment Mod 3
                    sf.Alignment = CType(h, StringAlignment)
                    sf.LineAlignment = CType(v, StringAlignment)
                    If Not d.WrapText Then sf.FormatFlags = StringFormatFlags.NoWrap
                    Dim textRect As New RectangleF(rect.Left + 2, rect.Top + 1, rect.Width - 4, rect.Height - 2)
                    g.DrawString(d.Text, CellFont(d), fore, textRect, sf)
                End Using
            End If
            Using pen As New Pen(_cellBorderColor)
                If d.Edges(GridCellData.EdgeDiagonalDown) <> LineStyleEnum.None Then g.DrawLine(pen, rect.Left, rect.Top, rect.Right - 1, rect.Bottom - 1)
                If d.Edges(GridCellData.EdgeDiagonalUp) <> LineStyleEnum.None Then g.DrawLine(pen, rect.Left, rect.Bottom - 1, rect.Right - 1, rect.Top)
            End Using
        End Sub

        Private Sub DrawSelection(ByVal g As Graphics, ByVal ys() As Integer, ByVal xs() As Integer, ByVal r1 As Integer, ByVal r2 As Integer, ByVal c1 As Integer, ByVal c2 As Integer)
            Dim s1, t1, s2, t2 As Integer
            GetSelection(s1, t1, s2, t2)
            s1 = Math.Max(Math.Max(s1, r1), _fixedRows) : s2 = Math.Min(s2, r2)
            t1 = Math.Max(Math.Max(t1, c1), _fixedCols) : t2 = Math.Min(t2, c2)
            If s1 <= s2 AndAlso t1 <= t2 Then
                Using b As New SolidBrush(Color.FromArgb(50, SystemColors.Highlight))
                    g.FillRectangle(b, xs(t1), ys(s1), xs(t2) + ColWidth(t2) - xs(t1), ys(s2) + RowHeight(s2) - ys(s1))
                End Using
            End If
            If _activeRow >= _fixedRows AndAlso _activeCol >= _fixedCols Then
                Dim rect As Rectangle = CellRectangle(ys, xs, _activeRow, _activeCol)
                Using pen As New Pen(SystemColors.WindowText, 2)
                    g.DrawRectangle(pen, rect.Left, rect.Top, rect.Width - 1, rect.Height - 1)
                End Using
            End If
        End Sub

#End Region

#Region " Mouse "

        ''' <summary>The column whose right edge is within 3 pixels of x in the fixed rows, else -1.</summary>
        Private Function ColumnEdgeAt(ByVal x As Integer, ByVal y As Integer) As Integer
            Dim ys() As Integer = RowTops(), xs() As Integer = ColLefts()
            If _fixedRows = 0 OrElse y >= ys(_fixedRows - 1) + RowHeight(_fixedRows - 1) Then Return -1
            For c As Integer = 0 To Cols - 1
                If c >= NonScrollCols AndAlso c < _leftCol Then Continue For
                If Math.Abs(x - (xs(c) + ColWidth(c))) <= 3 Then Return c
            Next
            Return -1
        End Function

        Private Function RowEdgeAt(ByVal x As Integer, ByVal y As Integer) As Integer
            Dim ys() As Integer = RowTops(), xs() As Integer = ColLefts()
            If _fixedCols = 0 OrElse x >= xs(_fixedCols - 1) + ColWidth(_fixedCols - 1) Then Return -1
            For r As Integer = 0 To Rows - 1
                If r >= NonScrollRows AndAlso r < _topRow Then Continue For
                If Math.Abs(y - (ys(r) + RowHeight(r))) <= 3 Then Return r
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            EndCurrentEdit()
            Focus()
            If e.Button <> MouseButtons.Left Then Return
            _resizeCol = ColumnEdgeAt(e.X, e.Y)
            If _resizeCol >= 0 Then
                _resizeStart = e.X
                _resizeOriginal = ColWidth(_resizeCol)
                Return
            End If
            _resizeRow = RowEdgeAt(e.X, e.Y)
            If _resizeRow >= 0 Then
                _resizeStart = e.Y
                _resizeOriginal = RowHeight(_resizeRow)
                Return
            End If
            Dim row, col As Integer
            If Not HitTest(e.X, e.Y, row, col) Then Return
            Dim shift As Boolean = (ModifierKeys And Keys.Shift) = Keys.Shift
            If row < _fixedRows AndAlso col < _fixedCols Then
                SelectRange(_fixedRows, _fixedCols, Rows - 1, Cols - 1)
            ElseIf row < _fixedRows Then
                If shift Then ExtendSelection(Rows - 1, col) Else SelectRange(_fixedRows, col, Rows - 1, col)
            ElseIf col < _fixedCols Then
                If shift Then ExtendSelection(row, Cols - 1) Else SelectRange(row, _fixedCols, row, Cols - 1)
            Else
                Dim m As GridMergeArea = MergeAt(row, col)
                If shift Then
                    ExtendSelection(row, col)
                ElseIf m IsNot Nothing Then
                    SelectRange(m.Row1, m.Col1, m.Row1, m.Col1)
                Else
                    SelectRange(row, col, row, col)
                End If
                _dragging = True
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If _resizeCol >= 0 Then
                SetColWidth(_resizeCol, _resizeOriginal + e.X - _resizeStart)
                If _showResizeTip Then _resizeTip.Show(CStr(ColWidth(_resizeCol)), Me, e.X + 12, e.Y + 12)
            ElseIf _resizeRow >= 0 Then
                SetRowHeight(_resizeRow, _resizeOriginal + e.Y - _resizeStart)
                If _showResizeTip Then _resizeTip.Show(CStr(RowHeight(_resizeRow)), Me, e.X + 12, e.Y + 12)
            ElseIf _dragging Then
                Dim row, col As Integer
                If HitTest(e.X, e.Y, row, col) AndAlso row >= _fixedRows AndAlso col >= _fixedCols Then ExtendSelection(row, col)
            ElseIf ColumnEdgeAt(e.X, e.Y) >= 0 Then
                Cursor = Cursors.SizeWE
            ElseIf RowEdgeAt(e.X, e.Y) >= 0 Then
                Cursor = Cursors.SizeNS
            Else
                Cursor = Cursors.Default
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If _resizeCol >= 0 Then
                _resizeTip.Hide(Me)
                If ColWidth(_resizeCol) <> _resizeOriginal Then OnColWidthChange()
            ElseIf _resizeRow >= 0 Then
                _resizeTip.Hide(Me)
                If RowHeight(_resizeRow) <> _resizeOriginal Then OnRowHeightChange()
            End If
            _resizeCol = -1
            _resizeRow = -1
            _dragging = False
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim row, col As Integer
            If e.Button = MouseButtons.Left AndAlso HitTest(e.X, e.Y, row, col) AndAlso row >= _fixedRows AndAlso col >= _fixedCols Then
                BeginEdit(CellData(_activeRow, _activeCol).Text)
            End If
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            EndCurrentEdit()
            _topRow -= Math.Sign(e.Delta) * 3
            UpdateScrollBars()
            Invalidate()
        End Sub

#End Region

#Region " Keyboard "

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Enter, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Dim page As Integer = Math.Max(1, ViewArea.Height \ DefaultRowHeight - NonScrollRows)
            Select Case e.KeyCode
                Case Keys.Up : MoveActive(-1, 0, e.Shift)
                Case Keys.Down, Keys.Enter : MoveActive(1, 0, e.Shift)
                Case Keys.Left : MoveActive(0, -1, e.Shift)
                Case Keys.Right : MoveActive(0, 1, e.Shift)
                Case Keys.PageUp : MoveActive(-page, 0, e.Shift)
                Case Keys.PageDown : MoveActive(page, 0, e.Shift)
                Case Keys.Home : MoveActive(0, -Cols, e.Shift)
                Case Keys.End : MoveActive(0, Cols, e.Shift)
                Case Keys.F2 : BeginEdit(CellData(_activeRow, _activeCol).Text)
                Case Keys.Delete
                    If Not _locked Then Selection.ClearText()
                Case Keys.C
                    If e.Control Then Selection.CopyData()
                Case Keys.X
                    If e.Control AndAlso Not _locked Then Selection.CutData()
                Case Keys.V
                    If e.Control AndAlso Not _locked Then Selection.PasteData()
                Case Else
                    Return
            End Select
            e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse _locked OrElse Char.IsControl(e.KeyChar) Then Return
            BeginEdit(e.KeyChar.ToString())
            e.Handled = True
        End Sub

        ''' <summary>Moves the active cell (or with extend the far corner of the selection), stepping over merges.</summary>
        Private Sub MoveActive(ByVal dRow As Integer, ByVal dCol As Integer, ByVal extend As Boolean)
            Dim row As Integer = If(extend, _extentRow, _activeRow)
            Dim col As Integer = If(extend, _extentCol, _activeCol)
            Dim m As GridMergeArea = MergeAt(row, col)
            If m IsNot Nothing AndAlso Not extend Then
                If dRow > 0 Then row = m.Row2
                If dCol > 0 Then col = m.Col2
            End If
            row = ClampRow(row + dRow)
            col = ClampCol(col + dCol)
            If extend Then
                ExtendSelection(row, col)
            Else
                m = MergeAt(row, col)
                If m IsNot Nothing Then row = m.Row1 : col = m.Col1
                SelectRange(row, col, row, col)
            End If
        End Sub

#End Region

#Region " Editing "

        ''' <summary>Opens the editor on the active cell with the given text.</summary>
        Private Sub BeginEdit(ByVal text As String)
            If _locked OrElse _activeRow < _fixedRows OrElse _activeCol < _fixedCols Then Return
            EnsureVisible(_activeRow, _activeCol)
            Invalidate()
            Dim rect As Rectangle = CellRectangle(RowTops(), ColLefts(), _activeRow, _activeCol)
            Dim d As GridCellData = CellData(_activeRow, _activeCol)
            _editRow = _activeRow
            _editCol = _activeCol
            _editor.Font = CellFont(d)
            _editor.BackColor = If(d.BackColor.IsEmpty, RowBackColor(_activeRow), d.BackColor)
            _editor.SetBounds(rect.Left + 2, rect.Top + 2, Math.Max(8, rect.Width - 4), Math.Max(8, rect.Height - 4))
            _editor.Text = text
            _editor.Visible = True
            _editor.Focus()
            _editor.SelectionStart = _editor.Text.Length
        End Sub

        ''' <summary>Puts the text being typed into the cell and closes the editor.</summary>
        Public Sub EndCurrentEdit()
            If _editRow < 0 Then Return
            Dim row As Integer = _editRow, col As Integer = _editCol
            _editRow = -1
            _editCol = -1
            If row < Rows AndAlso col < Cols Then CellData(row, col).Text = _editor.Text
            HideEditor()
            Redraw()
        End Sub

        Private Sub CancelEdit()
            If _editRow < 0 Then Return
            _editRow = -1
            _editCol = -1
            HideEditor()
        End Sub

        Private Sub HideEditor()
            Dim hadFocus As Boolean = _editor.Focused
            _editor.Visible = False
            If hadFocus Then Focus()
        End Sub

        Private Sub EditorKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            Select Case e.KeyCode
                Case Keys.Enter, Keys.Down
                    EndCurrentEdit()
                    MoveActive(1, 0, False)
                Case Keys.Up
                    EndCurrentEdit()
                    MoveActive(-1, 0, False)
                Case Keys.Tab
                    EndCurrentEdit()
                    MoveActive(0, 1, False)
                Case Keys.Escape
                    CancelEdit()
                Case Else
                    Return
            End Select
            e.Handled = True
            e.SuppressKeyPress = True
        End Sub

        ''' <summary>Keys typed into the editor are the grid's KeyPress too.</summary>
        Private Sub EditorKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
        End Sub

        Private Sub EditorLeave(ByVal sender As Object, ByVal e As EventArgs)
            EndCurrentEdit()
        End Sub

#End Region

#Region " Clipboard "

        Friend Sub CopyRange(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            EndCurrentEdit()
            Dim cells(r2 - r1, c2 - c1) As GridCellData
            Dim text As New System.Text.StringBuilder()
            For r As Integer = r1 To r2
                For c As Integer = c1 To c2
                    cells(r - r1, c - c1) = CellData(r, c).Clone()
                    If c > c1 Then text.Append(ControlChars.Tab)
                    text.Append(CellData(r, c).Text)
                Next
                text.Append(ControlChars.CrLf)
            Next
            _clipCells = cells
            _clipText = text.ToString()
            Try
                Clipboard.SetText(_clipText)
            Catch
                ' No system clipboard: the copy stays inside this grid.
            End Try
        End Sub

        Friend Sub PasteAt(ByVal row As Integer, ByVal col As Integer)
            EndCurrentEdit()
            Dim text As String = Nothing
            Try
                If Clipboard.ContainsText() Then text = Clipboard.GetText()
            Catch
            End Try
            Dim lastRow As Integer = row, lastCol As Integer = col
            If _clipCells IsNot Nothing AndAlso (text Is Nothing OrElse text = _clipText) Then
                For r As Integer = 0 To _clipCells.GetUpperBound(0)
                    For c As Integer = 0 To _clipCells.GetUpperBound(1)
                        If row + r >= Rows OrElse col + c >= Cols Then Continue For
                        _cells(row + r)(col + c) = _clipCells(r, c).Clone()
                        lastRow = Math.Max(lastRow, row + r) : lastCol = Math.Max(lastCol, col + c)
                    Next
                Next
            ElseIf text IsNot Nothing Then
                Dim lines() As String = text.Replace(ControlChars.CrLf, ControlChars.Lf).TrimEnd(ControlChars.Lf).Split(ControlChars.Lf)
                For r As Integer = 0 To lines.Length - 1
                    Dim values() As String = lines(r).Split(ControlChars.Tab)
                    For c As Integer = 0 To values.Length - 1
                        If row + r >= Rows OrElse col + c >= Cols Then Continue For
                        CellData(row + r, col + c).Text = values(c)
                        lastRow = Math.Max(lastRow, row + r) : lastCol = Math.Max(lastCol, col + c)
                    Next
                Next
            End If
            SelectRange(row, col, lastRow, lastCol)
            Redraw()
        End Sub

#End Region

    End Class
End Namespace
