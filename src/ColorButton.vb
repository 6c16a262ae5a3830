' Implements a fixed-size split button that pairs a small icon with a bar showing the current
' color, plus a drop-down arrow that opens a 5×8 swatch palette with a "Custom Color..." entry.
' Mouse handlers on the control move CurrentMouseOverState, and OnPaint draws from it. A release
' on the arrow side calls Select_Fill, which detaches PictureBox1 as a floating window and
' captures the mouse. The popup's own handlers then track hover and press state, and a release
' either applies a swatch from ColorTable or runs a ColorDialog. Both the main button and a color
' choice raise Click, and Value exposes the chosen color as a Win32 integer.
Option Explicit On
Imports System.Drawing
Imports System
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports Native
Imports GraphicsHelpers

''' <summary>
''' The left part (x 0 to 23) raises Click directly, and the right part (x above 23) opens the
''' palette; all painting goes through GDI on memory device contexts.
''' </summary>
Public Class ColorButton
#Region "global vars"
    'color in win32 format
    Dim MouseOverBorder As Integer
    Dim MouseOver3d As Integer
    Dim MouseOverInside As Integer
    ''' <summary>
    ''' OnPaint and MouseDown also use 3, which means the arrow part is pressed; 2 only ever means
    ''' the left part is pressed.
    ''' </summary>
    Dim CurrentMouseOverState As Integer        '0 off, 1 hover (light), 2 pressed (dark)
    Dim CurrentButtonType As Integer    '0 recent, 1 fore, 2 back
    ''' <summary>
    ''' The ButtonType values the designer sets by name.
    ''' </summary>
    Public Enum ColorButtonType
        forecolorButton = 1
        backcolorButton = 2
    End Enum
    ''' <summary>
    ''' Selected color in Win32 (red in the low byte) format; it is drawn as the bar under the icon
    ''' and returned by Value.
    ''' </summary>
    Private _PopupColor As Integer
    ''' <summary>
    ''' Row of the hovered or pressed swatch, or -1 when none; it is paired with
    ''' PopupMouseOverButton, which holds the column.
    ''' </summary>
    Dim PopupMouseOverColor As Integer
    Dim PopupMouseOverButton As Integer
    ''' <summary>
    ''' True while the pointer is over the custom-color strip; the popup's MouseUp checks this flag
    ''' rather than the release position.
    ''' </summary>
    Dim ShowCustom_Dialog As Boolean
    Dim PopupMouseDown As Boolean
    'default icons
    Dim RecentImage As Icon
    Dim FGImage As Icon
    Dim BKImage As Icon
    Dim BKTransparent As Bitmap

    ''' <summary>
    ''' Indexed (row, column), so it has 5 rows and 8 columns; the popup draws row y and column x at
    ''' (8 + x*18, 32 + y*18).
    ''' </summary>
    Dim ColorTable(4, 7) As Integer

#End Region

#Region "Events"
    Public Event Click(ByVal Sender As Object, ByVal e As System.EventArgs)
#End Region
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'default colors
        ColorTable(0, 0) = 0 'black
        ColorTable(0, 1) = 13209 'brown
        ColorTable(0, 2) = 13107 'olive green
        ColorTable(0, 3) = 13056 'dark green
        ColorTable(0, 4) = 6697728 'dark teal
        ColorTable(0, 5) = 8388608 'navy
        ColorTable(0, 6) = 10040115 'indigo
        ColorTable(0, 7) = 3355443 'gray80%
        ColorTable(1, 0) = 128 'dark red
        ColorTable(1, 1) = 26367 'orange
        ColorTable(1, 2) = 32896 'olive
        ColorTable(1, 3) = 32768 'green
        ColorTable(1, 4) = 8421376 'teal
        ColorTable(1, 5) = 16711680 'blue
        ColorTable(1, 6) = 10053222 'blue-gray
        ColorTable(1, 7) = 8421504 'gray50%
        ColorTable(2, 0) = 255 'red
        ColorTable(2, 1) = 39423 'light orange
        ColorTable(2, 2) = 52377 'lime
        ColorTable(2, 3) = 6723891 'teal-green
        ColorTable(2, 4) = 13421619 'aqua
        ColorTable(2, 5) = 16737843 'cornflower blue
        ColorTable(2, 6) = 8388736 'violet
        ColorTable(2, 7) = 9868950 'grey40%
        ColorTable(3, 0) = 16711935 'magenta
        ColorTable(3, 1) = 52479 'gold
        ColorTable(3, 2) = 65535 'yellow
        ColorTable(3, 3) = 65280 'bright green
        ColorTable(3, 4) = 16776960 'turquoise
        ColorTable(3, 5) = 16763904 'sky blue
        ColorTable(3, 6) = 6697881 'plum
        ColorTable(3, 7) = 12632256 'gray25%
        ColorTable(4, 0) = 13408767 'pink
        ColorTable(4, 1) = 10079487 'tan
        ColorTable(4, 2) = 10092543 'pale yellow
        ColorTable(4, 3) = 13434828 'light green
        ColorTable(4, 4) = 16777164 'pale turquoise
        ColorTable(4, 5) = 16764057 'pale blue
        ColorTable(4, 6) = 16751052 'lavender
        ColorTable(4, 7) = 16777215 'white

        'setup winforms
        MouseOverBorder = ColorTranslator.ToWin32(Drawing.Color.FromArgb(8, 36, 107))
        MouseOverInside = ColorTranslator.ToWin32(Drawing.Color.FromArgb(181, 190, 214))
        MouseOver3d = ColorTranslator.ToWin32(Drawing.Color.FromArgb(132, 146, 181))

        'setup icons
        RecentImage = New Icon(Me.GetType.Assembly.GetManifestResourceStream("fingrsft.ico"))
        FGImage = New Icon(Me.GetType.Assembly.GetManifestResourceStream("fontcolr.ico"))
        BKImage = New Icon(Me.GetType.Assembly.GetManifestResourceStream("truckrvr.ico"))
        BKTransparent = New Bitmap(Me.GetType.Assembly.GetManifestResourceStream("tpmask.bmp"))
    End Sub

    Private Sub ColorButton_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Forces the control back to 35×22 whenever it is resized, so sizes set in the designer or
        ' in code never stick; all hard-coded drawing coordinates assume this size.
        Me.Width = 35
        Me.Height = 22
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim TempColor As Drawing.Color
        ' Lightens the system control color by 15% per channel and clamps at 255; for example, a
        ' channel of 240 gives 276, which becomes 255, so on light themes the gradient may look
        ' flat.
        TempColor = Drawing.Color.FromArgb(CInt(Math.Min(SystemColors.Control.R * 1.15, 255)), CInt(Math.Min(SystemColors.Control.G * 1.15, 255)), CInt(Math.Min(SystemColors.Control.B * 1.15, 255)))
        'Gradient is more 3D.  I can always remove it.
        Dim lgb As New LinearGradientBrush(Me.ClientRectangle, TempColor, _
            SystemColors.Control, LinearGradientMode.Vertical)
        e.Graphics.FillRectangle(lgb, Me.ClientRectangle)

        lgb.Dispose()

        'setup hDC
        Dim CTRL_hDC As IntPtr
        Dim CTRL_hDCBack As IntPtr
        Dim CTRL_hTemp As IntPtr

        ' The GDI+ fill must come before GetHdc, because the Graphics can't be used for drawing
        ' while its HDC is held.
        CTRL_hDC = e.Graphics.GetHdc
        CTRL_hDCBack = GraphicsUtils.CreateMemoryDC(CTRL_hDC, Me.ClientSize.Width, Me.ClientSize.Height, CTRL_hTemp)
        ' Copies the just-painted gradient into the memory DC, so the GDI drawing below is layered
        ' on top of it.
        NativeMethods.BitBlt(CTRL_hDCBack, e.ClipRectangle.Left, e.ClipRectangle.Top, e.ClipRectangle.Width, e.ClipRectangle.Height, CTRL_hDC, e.ClipRectangle.Left, e.ClipRectangle.Top, NativeMethods.SrcCopyRop) 'SRCCOPY

        'hover color
        Select Case CurrentMouseOverState
            Case 0
                'default color
            Case 1
                ' The two frames overlap on column 22, so the left and arrow parts share one
                ' border line.
                GraphicsUtils.DrawFramedRectangle(CTRL_hDCBack, 0, 0, 23, 22, MouseOverBorder, MouseOverInside, False, 1)
                GraphicsUtils.DrawFramedRectangle(CTRL_hDCBack, 22, 0, 13, 22, MouseOverBorder, MouseOverInside, False, 1)
            ' Pressing the left part darkens it with MouseOver3d; case 3 does the same for the
            ' arrow part.
            Case 2
                GraphicsUtils.DrawFramedRectangle(CTRL_hDCBack, 0, 0, 23, 22, MouseOverBorder, MouseOver3d, False, 1)
                GraphicsUtils.DrawFramedRectangle(CTRL_hDCBack, 22, 0, 13, 22, MouseOverBorder, MouseOverInside, False, 1)
            Case 3
                GraphicsUtils.DrawFramedRectangle(CTRL_hDCBack, 0, 0, 23, 22, MouseOverBorder, MouseOverInside, False, 1)
                GraphicsUtils.DrawFramedRectangle(CTRL_hDCBack, 22, 0, 13, 22, MouseOverBorder, MouseOver3d, False, 1)
        End Select

        'draw image
        Select Case CurrentButtonType
            Case 0
                NativeMethods.DrawIconEx(CTRL_hDCBack, 3, 1, RecentImage.Handle.ToInt32, 16, 16, 0, 0, 3) 'DI_NORMAL
            Case 1
                NativeMethods.DrawIconEx(CTRL_hDCBack, 3, 1, FGImage.Handle.ToInt32, 16, 16, 0, 0, 3) 'DI_NORMAL
            Case 2
                NativeMethods.DrawIconEx(CTRL_hDCBack, 3, 1, BKImage.Handle.ToInt32, 16, 16, 0, 0, 3) 'DI_NORMAL
        End Select
        'draw back
        GraphicsUtils.DrawBitmapStretched(CTRL_hDCBack, 26, 10, 5, 3, BKTransparent, 0, 0, 5, 3, &H8800C6) 'SRCAND
        'draw bar
        GraphicsUtils.DrawFramedRectangle(CTRL_hDCBack, 3, 15, 16, 3, _PopupColor, _PopupColor, False, 1)
        'output to screen
        NativeMethods.BitBlt(CTRL_hDC, e.ClipRectangle.Left, e.ClipRectangle.Top, e.ClipRectangle.Width, e.ClipRectangle.Height, CTRL_hDCBack, e.ClipRectangle.Left, e.ClipRectangle.Top, NativeMethods.SrcCopyRop) 'SRCCOPY

        'cleanup
        NativeMethods.DeleteObject(NativeMethods.SelectObject(CTRL_hDCBack, CTRL_hTemp))
        NativeMethods.DeleteDC(CTRL_hDCBack)
        e.Graphics.ReleaseHdc(CTRL_hDC)
    End Sub

    Private Sub ColorButton_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Frees the icon and bitmap handles that were loaded from manifest resources in the
        ' constructor.
        RecentImage.Dispose()
        FGImage.Dispose()
        BKImage.Dispose()
        BKTransparent.Dispose()

        RecentImage = Nothing
        FGImage = Nothing
        BKImage = Nothing
        BKTransparent = Nothing
    End Sub

    Private Sub ColorButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        ' While the palette is open, the leave event is ignored so the button stays highlighted.
        If PictureBox1.Visible = True Then Exit Sub
        CurrentMouseOverState = 0
        Me.Invalidate()
    End Sub
    Private Sub ColorButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        CurrentMouseOverState = 1
        Me.Invalidate()
    End Sub
    Private Sub ColorButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' x = 23 still counts as the left part, even though the arrow frame starts at 22.
        If e.X <= 23 Then
            CurrentMouseOverState = 2
        Else
            CurrentMouseOverState = 3
        End If
        Me.Invalidate()
    End Sub
    Private Sub ColorButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Dim TempState As Integer
        TempState = CurrentMouseOverState
        ' Returns to the hover look before acting, because the popup or the Click handler may take
        ' over the mouse.
        CurrentMouseOverState = 1
        Me.Invalidate()
        If TempState = 2 Then
            RaiseEvent Click(Me, New System.EventArgs)
        ElseIf TempState = 3 Then
            'show color menu
            Select_Fill()
        End If
    End Sub

    Private Sub ColorButton_Popup_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ' Clears the pressed flag first, so a press that misses every target leaves no pressed
        ' highlight behind.
        PopupMouseDown = False
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Because the popup holds mouse capture, clicks anywhere on screen arrive here;
            ' coordinates outside its client area mean a click elsewhere, which closes the
            ' palette.
            If e.X < 0 Or e.X > Me.PictureBox1.Width Or e.Y < 0 Or e.Y > Me.PictureBox1.Height Then
                NativeMethods.ReleaseCapture()
                PictureBox1.Visible = False
                CurrentMouseOverState = 0
                Me.Invalidate()
            ElseIf e.X >= 8 And e.X <= 8 + 138 And e.Y >= 8 And e.Y <= 8 + 18 Then
                'custom
                ShowCustom_Dialog = True
                PopupMouseDown = True
                PictureBox1.Invalidate()
            Else
                Dim cx As Integer
                Dim cy As Integer
                If ComputeMouseCoords(e.X, e.Y, cx, cy) = True Then
                    PopupMouseOverButton = cx
                    PopupMouseOverColor = cy
                    PopupMouseDown = True
                    PictureBox1.Invalidate()
                End If
            End If
        End If
    End Sub
    Private Sub ColorButton_Popup_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        ' Hover tracking stops while a button is held, so the target chosen at MouseDown stays
        ' highlighted until release.
        If e.Button <> Windows.Forms.MouseButtons.None Then
            Exit Sub
        End If
        ' Re-asserts capture on every move, so outside clicks keep being routed to the popup's
        ' MouseDown.
        Call NativeMethods.SetCapture(PictureBox1.Handle.ToInt32)
        Dim cx As Integer
        Dim cy As Integer
        If e.X >= 8 And e.X <= 8 + 138 And e.Y >= 8 And e.Y <= 8 + 18 Then
            'custom
            ShowCustom_Dialog = True
            PopupMouseOverButton = -1
            PopupMouseOverColor = -1
        Else
            ShowCustom_Dialog = False
            'compute cx,cy
            If ComputeMouseCoords(e.X, e.Y, cx, cy) = True Then
                PopupMouseOverButton = cx
                PopupMouseOverColor = cy
            Else
                PopupMouseOverButton = -1
                PopupMouseOverColor = -1
            End If
        End If
        PictureBox1.Invalidate()
    End Sub

    Private Sub ColorButton_Popup_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        Dim cx As Integer
        Dim cy As Integer
        Dim cDialog As ColorDialog
        ' The custom path depends on the flag set during hover or press, not on where the button
        ' is released.
        If ShowCustom_Dialog = True Then
            NativeMethods.ReleaseCapture()
            PictureBox1.Visible = False
            'custom color dialog
            CurrentMouseOverState = 0
            Me.Invalidate()
            cDialog = New ColorDialog
            ' The dialog opens preloaded with the current color; Cancel leaves both the color and
            ' the event untouched.
            cDialog.Color = ColorTranslator.FromWin32(_PopupColor)
            If cDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                _PopupColor = ColorTranslator.ToWin32(cDialog.Color)
                Me.Invalidate()
                RaiseEvent Click(Me, New System.EventArgs)
            End If
            cDialog.Dispose()
            cDialog = Nothing
        ElseIf ComputeMouseCoords(e.X, e.Y, cx, cy) = True Then
            'extract command
            NativeMethods.ReleaseCapture()
            PictureBox1.Visible = False
            ' ComputeMouseCoords returns column then row, so cy indexes the row; for example, a
            ' release at (30, 40) gives cx = 1 and cy = 0, and stores ColorTable(0, 1).
            _PopupColor = ColorTable(cy, cx)
            CurrentMouseOverState = 0
            Me.Invalidate()
            RaiseEvent Click(Me, New System.EventArgs)
        End If
        PopupMouseDown = False
    End Sub

    Private Sub ColorButton_Popup_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Dim DC_Window As IntPtr
        DC_Window = e.Graphics.GetHdc
        Dim DC_Bitmap As IntPtr

        Dim DC_New As IntPtr
        DC_New = GraphicsUtils.CreateMemoryDC(DC_Window, PictureBox1.ClientSize.Width, PictureBox1.ClientSize.Height, DC_Bitmap)

        'draw backdrop box
        GraphicsUtils.DrawFramedRectangle(DC_New, 0, 0, PictureBox1.Width, PictureBox1.Height, ColorTranslator.ToWin32(SystemColors.Control), ColorTranslator.ToWin32(SystemColors.Control), False, 1)
        'draw custom color
        GraphicsUtils.DrawFramedRectangle(DC_New, 8, 8, 138, 18, 8421504, ColorTranslator.ToWin32(SystemColors.Control), True, 1)
        Dim fontHeight As Integer
        ' The negative height asks CreateFont for a character height rather than a cell height;
        ' the value is derived from 9 points, the device's vertical DPI and 72 points per inch.
        fontHeight = -GraphicsUtils.ComputeScaledValue(9, NativeMethods.GetDeviceCaps(DC_New, NativeMethods.LogPixelsY), 72)
        Dim RcFont As IntPtr
        RcFont = NativeMethods.CreateFont(fontHeight, 0, 0, 0, NativeMethods.WeightNormal, 0, 0, 0, 1, 0, 0, 0, 48, "Palatino Linotype")
        Dim OldFont As IntPtr
        OldFont = NativeMethods.SelectObject(DC_New, RcFont)
        Dim RCState As NativeMethods.NativeRect
        NativeMethods.SetRect(RCState, 8, 8, 8 + 138, 8 + 18)
        ' Transparent background mode lets the label sit on the strip's fill without a
        ' text-background box.
        NativeMethods.SetBkMode(DC_New, 1)
        NativeMethods.DrawText(DC_New, "Custom Color...", -1, RCState, 37) 'DT_CENTER Or DT_VCENTER Or DT_SINGLELINE
        NativeMethods.SelectObject(DC_New, OldFont)
        NativeMethods.DeleteObject(RcFont)
        NativeMethods.DeleteObject(OldFont)
        'draw table
        Dim x, y As Integer
        For y = 0 To 4
            For x = 0 To 7
                ' Each swatch is 12×12 on an 18-pixel pitch with a gray frame; five rows end at y
                ' = 116, which fits inside the 124-pixel popup.
                GraphicsUtils.DrawFramedRectangle(DC_New, 8 + x * 18, 32 + y * 18, 12, 12, 8421504, ColorTable(y, x), False, 1)
            Next
        Next
        'draw underline
        If ShowCustom_Dialog = True Then
            ' The highlight rectangle extends 3 pixels beyond the target on each side; it is
            ' sunken while pressed and raised while hovered.
            NativeMethods.SetRect(RCState, 8 - 3, 8 - 3, 8 + 138 + 3, 8 + 18 + 3)
            If PopupMouseDown = True Then
                NativeMethods.DrawEdge(DC_New, RCState, 2, NativeMethods.BorderAll) 'BDR_SUNKENOUTER, BF_RECT
            Else
                NativeMethods.DrawEdge(DC_New, RCState, 4, NativeMethods.BorderAll) 'BDR_RAISEDINNER, BF_RECT
            End If
        ElseIf PopupMouseOverButton >= 0 And PopupMouseOverColor >= 0 Then
            ' For a swatch, the expanded rectangle is 18×18, matching the hit area that
            ' ComputeMouseCoords uses.
            NativeMethods.SetRect(RCState, 8 + PopupMouseOverButton * 18 - 3, 32 + PopupMouseOverColor * 18 - 3, 8 + PopupMouseOverButton * 18 + 12 + 3, 32 + PopupMouseOverColor * 18 + 12 + 3)
            If PopupMouseDown = True Then
                NativeMethods.DrawEdge(DC_New, RCState, 2, NativeMethods.BorderAll) 'BDR_SUNKENOUTER, BF_RECT
            Else
                NativeMethods.DrawEdge(DC_New, RCState, 4, NativeMethods.BorderAll) 'BDR_RAISEDINNER, BF_RECT
            End If
        End If

        'draw border
        NativeMethods.SetRect(RCState, 0, 0, PictureBox1.Width, PictureBox1.Height)
        NativeMethods.DrawEdge(DC_New, RCState, 5, NativeMethods.BorderAll) 'EDGE_RAISED, BF_RECT

        'output
        NativeMethods.BitBlt(DC_Window, e.ClipRectangle.Left, e.ClipRectangle.Top, e.ClipRectangle.Width, e.ClipRectangle.Height, DC_New, e.ClipRectangle.Left, e.ClipRectangle.Top, NativeMethods.SrcCopyRop) 'SRCCOPY

        'cleanup
        NativeMethods.DeleteObject(NativeMethods.SelectObject(DC_New, DC_Bitmap))
        NativeMethods.DeleteDC(DC_New)
        e.Graphics.ReleaseHdc(DC_Window)
    End Sub
#Region "property"
    Private Sub Select_Fill()
        ' Clears any hover left from a previous opening, so the palette first appears with no
        ' highlight.
        PopupMouseOverButton = -1
        PopupMouseOverColor = -1
        'create popup form
        NativeMethods.SetWindowLongA(PictureBox1.Handle.ToInt32, -20, 136)
        NativeMethods.SetParent(PictureBox1.Handle.ToInt32, 0)
        'compute sizes/position (below this form)
        Dim newHeight As Integer
        Dim newX As Integer
        Dim newWidth As Integer
        Dim RCState As NativeMethods.NativeRect
        NativeMethods.GetWindowRect(Me.Handle.ToInt32, RCState)
        newHeight = 124
        newWidth = 154
        ' Aligns the popup with the button's left edge when 154 pixels fit on the primary screen,
        ' and otherwise aligns its right edge with the button's right edge; for example, a button
        ' whose right edge is at 1900 on a 1920-wide screen gives newX = 1901 - 154 = 1747.
        If RCState.Right < Screen.PrimaryScreen.Bounds.Width - newWidth Then
            newX = RCState.Left - 1
        Else
            newX = RCState.Right + 1 - newWidth
        End If
        ' Opens below the button when 124 pixels fit, and otherwise opens above it; only the
        ' primary screen's size is checked.
        If RCState.Bottom < Screen.PrimaryScreen.Bounds.Height - newHeight Then
            PictureBox1.SetBounds(newX, RCState.Bottom, newWidth, newHeight)
        Else
            PictureBox1.SetBounds(newX, RCState.Top - newHeight, newWidth, newHeight)
        End If
        'show
        PictureBox1.Visible = True
        ' Capture makes clicks outside the popup reach its MouseDown handler, which is what closes
        ' the palette.
        Call NativeMethods.SetCapture(PictureBox1.Handle.ToInt32)
    End Sub
    Private Function ComputeMouseCoords(ByVal x As Integer, ByVal y As Integer, ByRef px As Integer, ByRef py As Integer) As Boolean
        'extract x,y
        Dim i As Integer
        For i = 0 To 7
            ' Each column's hit band is 18 pixels wide (swatch ±3), so the bands touch; for
            ' example, x = 30 fails 5..23 and matches 23..41, so i = 1, and a shared edge such as
            ' 23 goes to the lower index.
            If (x >= 8 + i * 18 - 3 And x <= 8 + i * 18 + 12 + 3) Then Exit For
        Next
        Dim j As Integer
        For j = 0 To 4
            If (y >= 32 + j * 18 - 3 And y <= 32 + j * 18 + 12 + 3) Then Exit For
        Next
        ' When no band matches, the For loop finishes with its counter one past the end (8 or 5),
        ' which signals a miss; px and py are written only on a hit.
        If i >= 8 Or j >= 5 Then
            Return False
        Else
            px = i
            py = j
            Return True
        End If
    End Function
    ''' <summary>
    ''' Gets or sets the selected color as a Win32 color integer; the bar shows it on the next
    ''' repaint.
    ''' </summary>
    Public Property Value() As System.Int32
        Get
            Return _PopupColor
        End Get
        Set(ByVal Value As System.Int32)
            _PopupColor = Value
        End Set
    End Property
    ''' <summary>
    ''' 0 draws the recent-color icon, 1 the font-color icon and 2 the background icon; any other
    ''' value draws no icon.
    ''' </summary>
    Public Property ButtonType() As System.Int32
        Get
            Return CurrentButtonType
        End Get
        Set(ByVal Value As System.Int32)
            CurrentButtonType = Value
        End Set
    End Property
#End Region
End Class
