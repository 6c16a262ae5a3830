' A fixed-size split button shows the currently chosen alignment icon beside a drop arrow, and
' opens a floating 3×3 picker panel drawn in PictureBox1. Mouse handlers drive m_iIndex, which
' selects the frame style that OnPaint draws. Pressing the icon part raises Click with the stored
' m_iValue. Pressing the arrow part calls ShowPanel, which detaches the panel, places it next to
' the button and captures the mouse. While the panel is open, the panel's handlers track the
' hovered cell in m_iThisX/m_iThisY, then store the chosen cell as m_iValue, hide the panel and
' raise Click.
Imports Native
Imports GraphicsHelpers

Public Class AlignButton
    Inherits PictureBox

    '--------------------
    '初始化默认属性

    Private Const m_iWidth As Integer = 35, m_iHeight As Integer = 22
    ''' <summary>
    ''' Size of one icon cell in Icons.png; the same numbers crop the sheet and size each icon on
    ''' screen.
    ''' </summary>
    Private Const m_iBtnWidth As Integer = 16, m_iBtnHeight As Integer = 15
    Private Const m_iSplitWidth As Integer = 5, m_iSplitHeight As Integer = 3

    ''' <summary>
    ''' Stored as Win32 COLORREF integers because they are passed to the GDI-level GraphicsUtils
    ''' drawing calls, not to System.Drawing.
    ''' </summary>
    Private m_clrBack As Integer = Drawing.ColorTranslator.ToWin32(Color.FromArgb(8, 36, 107))

    Private m_clrLeftLight As Integer = Drawing.ColorTranslator.ToWin32(Color.FromArgb(181, 190, 214))
    Private m_clrRightLight As Integer = Drawing.ColorTranslator.ToWin32(Color.FromArgb(132, 146, 181))

    ''' <summary>
    ''' Both bitmaps are loaded from embedded resources when the control is constructed, and are
    ''' released in Me_Disposed.
    ''' </summary>
    Private m_bmpIcons As New Bitmap(Me.GetType.Assembly.GetManifestResourceStream("AlignButton.Icons.png"))
    Private m_bmpSplit As New Bitmap(Me.GetType.Assembly.GetManifestResourceStream("AlignButton.Split.png"))

    ''' <summary>
    ''' Frame state read by OnPaint: 0 no frame, 1 hover, 2 icon half pressed, 3 arrow half pressed.
    ''' </summary>
    Private m_iIndex As Integer

    ''' <summary>
    ''' True while the left button is held on a panel cell, so the highlighted cell is drawn with
    ''' the pressed edge style.
    ''' </summary>
    Private m_bDown As Boolean

    '--------------------
    '设置控件大小
    Private Sub BtnControl_Resize(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Any attempt to resize snaps back to 35×22; the frame and icon offsets in OnPaint assume
        ' this size.
        Me.Width = m_iWidth : Me.Height = m_iHeight
    End Sub

    '-----------------
    '屏幕显示
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim iSplitLine As Integer, iBtnSide As Integer

        ' m_iValue is a cell number from 0 to 8, laid out row by row. For example, 5 gives row 1
        ' (iBtnSide) and column 2 (iSplitLine), so the icon is cropped from (32, 15) in the sheet.
        Select Case m_iValue
            Case Is = 0, 1, 2 : iBtnSide = 0
            Case Is = 3, 4, 5 : iBtnSide = 1
            Case Is = 6, 7, 8 : iBtnSide = 2
        End Select

        Select Case m_iValue
            Case Is = 0, 3, 6 : iSplitLine = 0
            Case Is = 1, 4, 7 : iSplitLine = 1
            Case Is = 2, 5, 8 : iSplitLine = 2
        End Select

        '画背景颜色
        Dim bmpBrush As New System.Drawing.Drawing2D.LinearGradientBrush(Me.ClientRectangle, _
        Color.FromArgb(CInt(Math.Min(SystemColors.Control.R * 1.15, 255)), CInt(Math.Min(SystemColors.Control.G * 1.15, 255)), CInt(Math.Min(SystemColors.Control.B * 1.15, 255))), _
        SystemColors.Control, _
        Drawing.Drawing2D.LinearGradientMode.Vertical)
        ' Each factor is capped at 255, so a Control channel of 240 becomes 276 and is clamped to
        ' 255. The gradient runs from this lighter tint at the top down to Control.
        e.Graphics.FillRectangle(bmpBrush, Me.ClientRectangle)
        bmpBrush.Dispose()


        ' The clip area, which already holds the gradient, is copied into an off-screen DC first.
        ' Frames and icons are then composed on top of it and copied back in a single BitBlt,
        ' which avoids flicker.
        Dim hTheDC As IntPtr = e.Graphics.GetHdc, jcDC As IntPtr, hOldBmp As IntPtr
        jcDC = GraphicsUtils.CreateMemoryDC(hTheDC, Me.ClientSize.Width, Me.ClientSize.Height, hOldBmp)
        NativeMethods.BitBlt(jcDC, e.ClipRectangle.Left, e.ClipRectangle.Top, e.ClipRectangle.Width, e.ClipRectangle.Height, hTheDC, e.ClipRectangle.Left, e.ClipRectangle.Top, _
                           NativeMethods.SrcCopyRop)
        '画边框
        Select Case m_iIndex
            Case Is = 0
                '无边框
            Case Is = 1
                ' The icon half spans x 0–23 and the arrow half starts at x 22. In state 2 or 3,
                ' the pressed half gets m_clrRightLight instead of m_clrLeftLight.
                GraphicsUtils.DrawFramedRectangle(jcDC, 0, 0, 23, m_iHeight, m_clrBack, m_clrLeftLight, False, 1)
                GraphicsUtils.DrawFramedRectangle(jcDC, 22, 0, m_iBtnWidth - 3, m_iHeight, m_clrBack, m_clrLeftLight, False, 1)
            Case Is = 2
                GraphicsUtils.DrawFramedRectangle(jcDC, 0, 0, 23, m_iHeight, m_clrBack, m_clrRightLight, False, 1)
                GraphicsUtils.DrawFramedRectangle(jcDC, 22, 0, m_iBtnWidth - 3, m_iHeight, m_clrBack, m_clrLeftLight, False, 1)
            Case Is = 3
                GraphicsUtils.DrawFramedRectangle(jcDC, 0, 0, 23, m_iHeight, m_clrBack, m_clrLeftLight, False, 1)
                GraphicsUtils.DrawFramedRectangle(jcDC, 22, 0, m_iBtnWidth - 3, m_iHeight, m_clrBack, m_clrRightLight, False, 1)
        End Select
        GraphicsUtils.DrawBitmapStretched(jcDC, 3, 3, m_iBtnWidth, m_iBtnHeight, m_bmpIcons, iSplitLine * m_iBtnWidth, iBtnSide * m_iBtnHeight, m_iBtnWidth, m_iBtnHeight, _
        NativeMethods.SrcCopyRop)
        ' The arrow image is combined with the background using a different raster operation from
        ' the icon's plain copy.
        GraphicsUtils.DrawBitmapStretched(jcDC, 26, 10, m_iSplitWidth, m_iSplitHeight, m_bmpSplit, 0, 0, m_iSplitWidth, m_iSplitHeight, _
        &H8800C6)

        NativeMethods.BitBlt(hTheDC, e.ClipRectangle.Left, e.ClipRectangle.Top, e.ClipRectangle.Width, e.ClipRectangle.Height, jcDC, e.ClipRectangle.Left, e.ClipRectangle.Top, _
                           NativeMethods.SrcCopyRop)
        ' The original bitmap is selected back into the memory DC so that the memory bitmap it
        ' returns can be deleted. The Graphics HDC must be released only after all GDI work on it
        ' has finished.
        NativeMethods.DeleteObject(NativeMethods.SelectObject(jcDC, hOldBmp)) : NativeMethods.DeleteDC(jcDC)
        e.Graphics.ReleaseHdc(hTheDC)

    End Sub
    '-----------------

    Private Sub Me_Disposed(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        m_bmpIcons.Dispose() : m_bmpSplit.Dispose()
        m_bmpIcons = Nothing : m_bmpSplit = Nothing
    End Sub

    Private Sub Me_MouseLeave(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
        ' While the panel is open, the button keeps its frame even when the pointer leaves it.
        If PictureBox1.Visible Then Exit Sub
        m_iIndex = 0 : Invalidate()
    End Sub

    Private Sub Me_MouseEnter(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.MouseEnter
        m_iIndex = 1 : Invalidate()
    End Sub

    Private Sub Me_MouseDown(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        ' x ≤ 23 falls on the icon half; anything to its right counts as the drop arrow.
        If e.X <= 23 Then
            m_iIndex = 2
        Else
            m_iIndex = 3
        End If
        Invalidate()
    End Sub

    Private Sub Me_MouseUp(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        Dim iPrevIndex As Integer
        ' The state at press time decides the action: a release after pressing the icon half
        ' repeats the current value, and a release after pressing the arrow opens the picker.
        iPrevIndex = m_iIndex : m_iIndex = 1 : Invalidate()

        If iPrevIndex = 2 Then
            RaiseEvent Click(Me, New ClickEventArgs(m_iValue))
        ElseIf iPrevIndex = 3 Then
            ShowPanel()
        End If
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseDown
        m_bDown = False
        If e.Button = Windows.Forms.MouseButtons.Left Then

            Dim x As Integer, y As Integer

            ' The mouse is captured, so clicks outside the panel still arrive here with
            ' coordinates outside its bounds; such a click closes the panel and clears the button
            ' frame.
            If e.X < 0 Or e.X > PictureBox1.Width _
            Or e.Y < 0 Or e.Y > PictureBox1.Height Then
                NativeMethods.ReleaseCapture()
                PictureBox1.Visible = False
                m_iIndex = 0 : Invalidate()
            ElseIf GetIndex2D(e.X, e.Y, x, y) Then
                m_iThisX = x : m_iThisY = y : m_bDown = True : PictureBox1.Invalidate()
            End If

        End If
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseMove
        ' Hover tracking runs only with no button held. Capture is re-applied on each move so the
        ' panel keeps receiving mouse input after the pointer leaves it.
        If e.Button <> 0 Then Exit Sub
        NativeMethods.SetCapture(PictureBox1.Handle.ToInt32)
        Dim x As Integer, y As Integer
        If GetIndex2D(e.X, e.Y, x, y) Then
            m_iThisX = x : m_iThisY = y : PictureBox1.Invalidate()
        Else
            ' -1 marks no hovered cell, and PictureBox1_Paint then skips the highlight.
            m_iThisX = -1 : m_iThisY = -1 : PictureBox1.Invalidate()
        End If

    End Sub

    Private Sub PictureBox1_MouseUp(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseUp
        Dim x As Integer, y As Integer
        If GetIndex2D(e.X, e.Y, x, y) Then
            NativeMethods.ReleaseCapture()
            PictureBox1.Visible = False
            ' Cell (x, y) maps to x + y*3; for example, column 2, row 1 gives 5, the same
            ' numbering OnPaint decodes.
            m_iValue = x + y * 3 : m_iIndex = 0 : Invalidate()
            RaiseEvent Click(Me, New ClickEventArgs(m_iValue))
        End If
        m_bDown = False
    End Sub
    Private Sub PictureBox1_Paint(ByVal Sender As Object, ByVal e As PaintEventArgs) Handles PictureBox1.Paint
        Dim hTheDC As IntPtr = e.Graphics.GetHdc, jcDC As IntPtr, hOldBmp As IntPtr
        jcDC = GraphicsUtils.CreateMemoryDC(hTheDC, PictureBox1.ClientSize.Width, PictureBox1.ClientSize.Height, hOldBmp)
        GraphicsUtils.DrawFramedRectangle(jcDC, 0, 0, PictureBox1.Width, PictureBox1.Height, Drawing.ColorTranslator.ToWin32(SystemColors.Control), Drawing.ColorTranslator.ToWin32(SystemColors.Control), False, 1)

        For iY As Integer = 0 To 2
            For iX As Integer = 0 To 3
                ' Cells are placed 28 px apart horizontally and 27 px vertically, starting at (8,
                ' 8). GetIndex2D uses the same spacing.
                GraphicsUtils.DrawBitmapStretched(jcDC, 8 + iX * 28, 8 + iY * 27, m_iBtnWidth, m_iBtnHeight, m_bmpIcons, iX * m_iBtnWidth, iY * m_iBtnHeight, _
                              m_iBtnWidth, m_iBtnHeight, _
                              NativeMethods.SrcCopyRop)
            Next iX
        Next iY

        Dim rc As NativeMethods.NativeRect
        If m_iThisX >= 0 And m_iThisY >= 0 Then
            ' The highlight rectangle extends 3 px beyond the icon on every side. This matches the
            ' hit margin in GetIndex2D.
            NativeMethods.SetRect(rc, 8 + m_iThisX * 28 - 3, 8 + m_iThisY * 27 - _
            3, 8 + m_iThisX * 28 + m_iBtnWidth + 3, 8 + m_iThisY * 27 + m_iBtnHeight + 3)
            If m_bDown Then
                NativeMethods.DrawEdge(jcDC, rc, 2, NativeMethods.BorderAll)
            Else
                NativeMethods.DrawEdge(jcDC, rc, 4, NativeMethods.BorderAll)
            End If
        End If

        NativeMethods.SetRect(rc, 0, 0, PictureBox1.Width, PictureBox1.Height)
        NativeMethods.DrawEdge(jcDC, rc, 5, NativeMethods.BorderAll)
        NativeMethods.BitBlt(hTheDC, e.ClipRectangle.Left, e.ClipRectangle.Top, e.ClipRectangle.Width, e.ClipRectangle.Height, jcDC, e.ClipRectangle.Left, e.ClipRectangle.Top, _
                           NativeMethods.SrcCopyRop)
        NativeMethods.DeleteObject(NativeMethods.SelectObject(jcDC, hOldBmp)) : NativeMethods.DeleteDC(jcDC)
        e.Graphics.ReleaseHdc(hTheDC)
    End Sub

    Private Sub ShowPanel()
        m_iThisX = -1 : m_iThisY = -1

        ' The panel's window style is changed and it is detached from its parent, so it can be
        ' positioned in screen coordinates outside the form.
        NativeMethods.SetWindowLongA(PictureBox1.Handle.ToInt32, -20, &H88) : NativeMethods.SetParent(PictureBox1.Handle.ToInt32, 0)
        Dim rcWorkArea As NativeMethods.NativeRect : NativeMethods.GetWindowRect(Me.Handle.ToInt32, rcWorkArea)
        Dim iWidth As Integer = 88, iHeight As Integer = 85, iX As Integer
        ' The 88×85 panel is left-aligned with the button when it fits on the primary screen,
        ' otherwise right-aligned to the button's edge. It opens below the button, or above it
        ' when there is no room below.
        If rcWorkArea.Right < Screen.PrimaryScreen.Bounds.Width - iWidth Then
            iX = rcWorkArea.Left - 1
        Else
            iX = rcWorkArea.Right + 1 - iWidth
        End If
        If rcWorkArea.Bottom < Screen.PrimaryScreen.Bounds.Height - iHeight Then
            PictureBox1.SetBounds(iX, rcWorkArea.Bottom, iWidth, iHeight)
        Else
            PictureBox1.SetBounds(iX, rcWorkArea.Top - iHeight, iWidth, iHeight)
        End If

        PictureBox1.Visible = True

        NativeMethods.SetCapture(PictureBox1.Handle.ToInt32)

    End Sub

    ''' <summary>
    ''' Each loop stops at the first cell whose range, padded by 3 px, contains the point. For
    ''' example, x = 40 fails cell 0 (5–24) and matches cell 1 (33–52). A point in a gap, such as x
    ''' = 28, runs the counter to 3, and the function returns False.
    ''' </summary>
    Private Function GetIndex2D(ByVal x As Integer, ByVal y As Integer, ByRef iX As Integer, ByRef iY As Integer) As Boolean
        Dim i As Integer
        For i = 0 To 2
            If x >= 8 + i * 28 - 3 And x <= 8 + i * 28 + 13 + 3 Then Exit For
        Next i
        Dim j As Integer
        For j = 0 To 2
            If y >= 8 + j * 27 - 3 And y <= 8 + j * 27 + 13 + 3 Then Exit For
        Next j
        If i >= 3 Or j >= 3 Then Return False
        iX = i : iY = j : Return True
    End Function

    Public Event Click(ByVal Sender As Object, ByVal e As ClickEventArgs)

    ''' <summary>
    ''' The last chosen cell (0–8). It selects the icon shown on the button and is the value carried
    ''' by Click.
    ''' </summary>
    Private m_iValue As Integer '存放
    ''' <summary>
    ''' Hovered or pressed cell in the panel, as column and row; -1 when none.
    ''' </summary>
    Private m_iThisX As Integer, m_iThisY As Integer
   Public sub  new ()
    InitializeComponent()
   end sub 

    <System.Runtime.InteropServices.ProgId("AlignButton.ClickEventArgs")> Public NotInheritable Class ClickEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' The chosen cell number, computed as column + row*3.
        ''' </summary>
        Public Value As Integer
        Sub New(ByVal Value As Integer)
            Me.Value = Value
        End Sub
    End Class
End Class
