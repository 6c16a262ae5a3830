' Draws a flat combo box by hand and runs its drop-down list itself. The mouse handlers set
' paintState (0 plain, 1 hover, 2 pressed) and invalidate. OnPaint then draws the frame, text and
' arrow for that state into a memory DC and copies it to the screen. DropDown moves ListBox1 onto
' the form below the box and captures the mouse for it. ListBox1's handlers select the row under
' the pointer, close the list on an outside click, and on release copy the row into Text and raise
' Click. Timer1 takes the capture back after the pointer has been let onto the list's scrollbar.
Imports Native
Imports GraphicsHelpers

Partial Public Class FlatComboBox

    ''' <summary>
    ''' Row height in pixels, read once in the constructor and used to turn a cursor Y into a list
    ''' row.
    ''' </summary>
    Private itemHeight As Integer
    ''' <summary>
    ''' Set by MouseMove while the pointer is inside ListBox1's client area; MouseUp picks an item
    ''' only while this is True.
    ''' </summary>
    Private mouseInList As Boolean
    Private dropped As Boolean
    Private textValue As String

    Private highlightColor As Integer
    Private hoverButtonColor As Integer
    Private pressedButtonColor As Integer
    ''' <summary>
    ''' Chooses the OnPaint branch; values other than 0, 1 and 2 draw no frame or button at all.
    ''' </summary>
    Private paintState As Integer

    Private imgDropDown As Bitmap

    Sub New()
        'Call designer generated code
        InitializeComponent()

        ' Needs ListBox1's window handle, so it must come after InitializeComponent.
        itemHeight = GetItemHeight()

        'Add any initialization after the InitializeComponent() call.
        highlightColor = ColorTranslator.ToWin32(Color.FromArgb(8, 36, 107))
        hoverButtonColor = ColorTranslator.ToWin32(Color.FromArgb(181, 190, 214))
        pressedButtonColor = ColorTranslator.ToWin32(Color.FromArgb(132, 146, 181))

        imgDropDown = New Bitmap(Me.GetType().Assembly.GetManifestResourceStream("MSNModule.DropDown.bmp"))
        ' ListBox1_MouseUp has no Handles clause, so it is wired here.
        AddHandler ListBox1.MouseUp, AddressOf ListBox1_MouseUp
    End Sub

    ''' <summary>
    ''' Losing focus closes an open list and frees the mouse; DoEvents lets the hide be processed at
    ''' once.
    ''' </summary>
    Private Sub FlatComboBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        If ListBox1.Visible = True Then
            NativeMethods.ReleaseCapture()
            ListBox1.Visible = False
            Application.DoEvents()
        End If
    End Sub


    Private Sub ListBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseMove
        Dim Index As Integer
        Dim WL As NativeMethods.NativeRect
        ' The client rectangle leaves out the scrollbar, so a move over the scrollbar falls to the
        ' Else branch.
        NativeMethods.GetClientRect(ListBox1.Handle.ToInt32, WL)

        If (e.X > 0 And e.X < WL.Right And e.Y > 0 And e.Y < WL.Bottom) Then
            mouseInList = True
            NativeMethods.SetCapture(ListBox1.Handle.ToInt32)
            ' Int floors the row: with itemHeight 13, e.Y 40 and TopIndex 5, Int(40 / 13) is 3, so
            ' row 8 is selected.
            Index = CInt(Int(e.Y / itemHeight) + ListBox1.TopIndex)
            If Index >= 0 And Index < ListBox1.Items.Count Then
                ListBox1.SelectedIndex = Index
            End If
            Exit Sub
        Else
            mouseInList = False
            ' Over the scrollbar, capture is released so the scrollbar gets normal clicks, and
            ' Timer1 is started to take it back later.
            If (e.X > 0 And e.X < ListBox1.Width And e.Y > 0 And e.Y < ListBox1.Height) Then
                NativeMethods.ReleaseCapture()
                Timer1.Enabled = True
            Else
                Exit Sub
            End If
        End If
        Exit Sub
    End Sub
    Private Sub ListBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseDown
        ' While the list holds the capture, clicks anywhere come here in list coordinates, so
        ' values outside its size mean a click elsewhere.
        If e.X < 0 Or e.X > ListBox1.Width Or e.Y < 0 Or e.Y > ListBox1.Height Then
            ListBox1.Visible = False
            NativeMethods.ReleaseCapture()
            paintState = 0
            Me.Invalidate()
            Application.DoEvents()
        ElseIf Not mouseInList Then
            NativeMethods.ReleaseCapture()
        Else
            NativeMethods.SetCapture(ListBox1.Handle.ToInt32)
        End If
    End Sub

    Private Sub ListBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Releasing the button over an item picks it: the list closes and Click tells the form.
        If mouseInList And ListBox1.SelectedIndex >= 0 Then
            ' Setting Text also invalidates the box.
            Me.Text = CStr(ListBox1.SelectedItem)
            ListBox1.Visible = False
            NativeMethods.ReleaseCapture()
            paintState = 0
            Me.Invalidate()
            RaiseEvent Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim p2 As NativeMethods.NativePoint
        Dim WR As NativeMethods.NativeRect
        Dim WL As NativeMethods.NativeRect
        ' Switched off first so it fires once; the loop then runs until the list is hidden, and
        ' DoEvents keeps messages flowing meanwhile.
        Timer1.Enabled = False
        While ListBox1.Visible
            NativeMethods.GetWindowRect(ListBox1.Handle.ToInt32(), WR)
            NativeMethods.GetClientRect(ListBox1.Handle.ToInt32, WL)
            NativeMethods.GetCursorPos(p2)
            ' WR.Left + WL.Right is roughly the screen X where the client area ends. The test is
            ' true once the cursor is left of the scrollbar strip or outside the window, and
            ' capture is then taken back.
            If p2.X < WR.Left + WL.Right Or p2.X > WR.Right Or p2.Y < WR.Top Or p2.Y > WR.Bottom Then
                If NativeMethods.GetCapture() <> ListBox1.Handle.ToInt32 Then
                    NativeMethods.SetCapture(ListBox1.Handle.ToInt32)
                End If
            End If
            Application.DoEvents()
        End While
    End Sub

    Public Shadows ReadOnly Property Items() As ListBox.ObjectCollection
        Get
            ' Hands out ListBox1's own collection, so adding items here fills the drop-down list
            ' directly.
            Items = ListBox1.Items
        End Get
    End Property

    Public Overrides Property Text() As String
        Get
            Return textValue
        End Get
        Set(ByVal Value As String)
            ' Invalidating repaints the box with the new text.
            textValue = Value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' SendMessageA's result is narrowed to Short on return.
    ''' </summary>
    Private Function GetItemHeight() As Short
        Dim parent As Integer
        Dim nMsg As Integer
        Dim lParam As Integer
        Dim wParam As Integer
        parent = ListBox1.Handle.ToInt32()
        nMsg = &H1A1
        lParam = 0
        wParam = 0
        GetItemHeight = NativeMethods.SendMessageA(parent, nMsg, wParam, lParam)
    End Function
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim hdc As IntPtr = e.Graphics.GetHdc
        Dim memDC As IntPtr
        Dim BM As IntPtr

        memDC = GraphicsUtils.CreateMemoryDC(hdc, Me.ClientSize.Width, Me.ClientSize.Height, BM)

        Dim h As Integer
        Dim w As Integer
        ' Width of the button strip at the right. For a 120-pixel box w is 105; the text area is
        ' drawn w + 1 wide, so it overlaps the button by one pixel.
        Dim PaintTo As Integer = 15
        h = Me.ClientSize.Height
        w = Me.ClientSize.Width - PaintTo
        Select Case paintState
            Case 0
                GraphicsUtils.DrawFramedRectangle(memDC, 0, 0, w + 1, h, ColorTranslator.ToWin32(SystemColors.Window), ColorTranslator.ToWin32(SystemColors.Window), False, 1)
                GraphicsUtils.DrawFramedRectangle(memDC, w, 0, PaintTo, h, ColorTranslator.ToWin32(SystemColors.Window), ColorTranslator.ToWin32(SystemColors.Control), False, 1)
            Case 1
                GraphicsUtils.DrawFramedRectangle(memDC, 0, 0, w + 1, h, highlightColor, ColorTranslator.ToWin32(SystemColors.Window), False, 1)
                GraphicsUtils.DrawFramedRectangle(memDC, w, 0, PaintTo, h, highlightColor, hoverButtonColor, False, 1)
            Case 2
                GraphicsUtils.DrawFramedRectangle(memDC, 0, 0, w + 1, h, highlightColor, ColorTranslator.ToWin32(SystemColors.Window), False, 1)
                GraphicsUtils.DrawFramedRectangle(memDC, w, 0, PaintTo, h, highlightColor, pressedButtonColor, False, 1)
        End Select

        NativeMethods.SetBkMode(memDC, 1)
        Dim R As NativeMethods.NativeRect
        Dim S As String = ""
        ' 8 scaled by LogPixelsY over 72 turns 8 points into pixels; the negative height asks
        ' CreateFont for character height rather than cell height.
        Dim hFont As IntPtr = NativeMethods.CreateFont(-GraphicsUtils.ComputeScaledValue(8, NativeMethods.GetDeviceCaps(memDC, NativeMethods.LogPixelsY), 72), 0, 0, 0, NativeMethods.WeightNormal, 0, 0, 0, 1, 0, 0, 0, 48, S)
        NativeMethods.SelectObject(memDC, hFont)
        ' The text rectangle stops short of the button strip.
        NativeMethods.SetRect(R, 2, 1, w - 1, h - 1)
        Try
            ' If Text was never set, textValue is Nothing, Clone throws, and the Catch leaves the
            ' box without text.
            S = CStr(textValue.Clone())
            NativeMethods.DrawText(memDC, S, -1, R, 36)
        Catch ex As Exception
        End Try
        ' Places the 5x3 arrow 10 pixels from the right edge and 8 from the top.
        GraphicsUtils.DrawBitmapStretched(memDC, Me.ClientRectangle.Width - 10, 8, 5, 3, imgDropDown, 0, 0, 5, 3, 8913094)

        ' Only the clipped part of the memory image is copied to the screen.
        NativeMethods.BitBlt(hdc, e.ClipRectangle.Left, e.ClipRectangle.Top, e.ClipRectangle.Width, e.ClipRectangle.Height, _
                memDC, e.ClipRectangle.Left, e.ClipRectangle.Top, NativeMethods.SrcCopyRop)
        ' BM is selected back into memDC, and the bitmap that call returns is deleted before the
        ' DC itself.
        NativeMethods.DeleteObject(NativeMethods.SelectObject(memDC, BM))
        NativeMethods.DeleteDC(memDC)
        NativeMethods.DeleteObject(hFont)
        ' The HDC from GetHdc must be released before e.Graphics is used again.
        e.Graphics.ReleaseHdc(hdc)
    End Sub



    Private Sub FlatComboBox_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        imgDropDown.Dispose()
        imgDropDown = Nothing
    End Sub

    Private Sub FlatComboBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        paintState = 1
        Me.Invalidate()
    End Sub

    Private Sub FlatComboBox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        ' While the list is open, the highlight stays.
        If ListBox1.Visible = False Then
            paintState = 0
            Me.Invalidate()
        End If
    End Sub

    Private Sub FlatComboBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        paintState = 2
        Me.Invalidate()
    End Sub

    Private Sub FlatComboBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Me.DropDown()
        ' The box stays drawn as pressed after the list opens or closes.
        paintState = 2
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Opens the item list under the box. The list goes onto the form, so that it can reach past
    ''' the box's own edges, and takes the mouse, so that a click outside it closes it again
    ''' (ListBox1_MouseDown). Called while the list is open, it closes the list.
    ''' </summary>
    Public Sub DropDown()
        If ListBox1.Visible Then
            ListBox1.Visible = False
            NativeMethods.ReleaseCapture()
            Exit Sub
        End If
        Dim host As Control = Me.FindForm()
        If host Is Nothing Then host = Me.Parent
        If host Is Nothing Then Exit Sub
        ' The list is moved to the host only once; later drop-downs reuse it there.
        If ListBox1.Parent IsNot host Then host.Controls.Add(ListBox1)
        ' Converts the box's bottom-left corner into host coordinates. A box at screen (300, 200)
        ' that is 21 high, on a host whose client starts at screen (100, 50), gives (200, 171).
        Dim below As Point = host.PointToClient(Me.PointToScreen(New Point(0, Me.Height)))
        ListBox1.SetBounds(below.X, below.Y, Me.Width, ListBox1.Height)
        ListBox1.BringToFront()
        ListBox1.Visible = True
        NativeMethods.SetCapture(ListBox1.Handle.ToInt32)
    End Sub

    ''' <summary>
    ''' Raised only from ListBox1_MouseUp, after an item has been picked and copied into Text.
    ''' </summary>
    Public Event Click(ByVal Sender As Object, ByVal e As System.EventArgs)
End Class
