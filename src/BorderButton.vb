' Draws a fixed-size split button whose left part shows the currently selected icon from a 4-by-3
' sheet and whose right part shows a drop arrow that opens a grid popup (PictureBox1) for picking
' another icon. The mouse handlers set curActiveStatus, and OnPaint turns it into frame styles.
' Releasing over the left part raises Click with the current index. Releasing over the right part
' detaches PictureBox1 to the desktop and captures the mouse. A pick in the popup stores the new
' index and raises Click, while a click outside the popup closes it. Both surfaces paint through
' an off-screen memory DC and copy the clipped area back.
Option Compare Text

#Region " Imports "

Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports Native
Imports GraphicsHelpers

#End Region

Public Class BorderButton
    Dim clrSelMain As Int32
    Dim clrShdSel As Int32
    Dim clrSelShade As Int32
    ''' <summary>
    ''' 0 = idle, 1 = hovered, 2 = left part pressed, 3 = arrow part pressed; OnPaint and MouseUp
    ''' both branch on it.
    ''' </summary>
    Dim curActiveStatus As Int32
    ' Bitmap coordinates of currently highlighted buttons
    Dim hotPictIdx As Int32
    ''' <summary>
    ''' Both are -1 when no popup cell is highlighted; PictureBox1_Paint draws a highlight only when
    ''' both are non-negative.
    ''' </summary>
    Dim hotPictIdy As Int32
    ''' <summary>
    ''' Selected icon as column + row * 4, so 0 to 11 for the 4-by-3 sheet.
    ''' </summary>
    Dim idxActive As Int32
    ''' <summary>
    ''' True while the left button is held down over a popup cell, so that cell is drawn with the
    ''' pressed edge style instead of the hover style.
    ''' </summary>
    Dim popUpHoov As Boolean
    Dim bmpBtnImgs As Bitmap
    Dim bmpBtnCapt As Bitmap
    ''' <summary>
    ''' Shadows the base Click so the handler receives the chosen icon index in
    ''' ClickEventArgs.Value.
    ''' </summary>
    Public Shadows Event Click(ByVal Sender As Object, ByVal e As ClickEventArgs)

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        clrSelMain = System.Drawing.ColorTranslator.ToWin32(Color.FromArgb(8, 36, 107))
        clrShdSel = System.Drawing.ColorTranslator.ToWin32(Color.FromArgb(181, 190, 214))
        clrSelShade = System.Drawing.ColorTranslator.ToWin32(Color.FromArgb(132, 146, 181))

        bmpBtnImgs = New Bitmap(Me.GetType().Assembly.GetManifestResourceStream("btn2icons.bmp"))
        bmpBtnCapt = New Bitmap(Me.GetType().Assembly.GetManifestResourceStream("btn2capts.bmp"))
    End Sub

    ''' <summary>
    ''' Any resize is undone so the control stays 35 by 22, the size the hard-coded frame and bitmap
    ''' offsets in OnPaint assume.
    ''' </summary>
    Private Sub BorderButton_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.Width = 35
        Me.Height = 22
    End Sub

    Protected Overloads Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' set button number

        Dim imgPos As Integer
        ' idxActive is split back into row and column. For example, 6 gives row 1 and column 2,
        ' which is the 13-pixel cell at source (26, 13). Values outside 0 to 11 leave both at 0.
        Select Case idxActive
            Case 0 To 3
                imgPos = 0
            Case 4 To 7
                imgPos = 1
            Case 8 To 11
                imgPos = 2
        End Select
        Dim capPos As Integer
        Select Case idxActive
            Case 0, 4, 8
                capPos = 0
            Case 1, 5, 9
                capPos = 1
            Case 2, 6, 10
                capPos = 2
            Case 3, 7, 11
                capPos = 3
        End Select
        ' draw background

        Dim clrLinear As Color
        ' Brightens the system control colour by 15 per cent per channel, clamped to 255. For
        ' example, 212 becomes CInt(243.8) = 244, and 240 would be 276, so it is clamped to 255.
        clrLinear = Color.FromArgb( _
                                    CInt(Math.Min(SystemColors.Control.R * 1.15, 255)), _
                                    CInt(Math.Min(SystemColors.Control.G * 1.15, 255)), _
                                    CInt(Math.Min(SystemColors.Control.B * 1.15, 255)))

        Dim brushBG As New Drawing2D.LinearGradientBrush(Me.ClientRectangle, clrLinear, SystemColors.Control, LinearGradientMode.Vertical)
        e.Graphics.FillRectangle(brushBG, Me.ClientRectangle)
        brushBG.Dispose()

        ' draw picture frame and image

        Dim hdcCR As System.IntPtr = e.Graphics.GetHdc
        Dim hdcMem As System.IntPtr
        Dim hBmpOld As System.IntPtr
        ' The gradient is already on the screen DC, so copying the clip area into the memory DC
        ' first keeps it under the frames and icons drawn next.
        hdcMem = GraphicsUtils.CreateMemoryDC(hdcCR, Me.ClientSize.Width, Me.ClientSize.Height, hBmpOld)

        NativeMethods.BitBlt(hdcMem, e.ClipRectangle.Left, e.ClipRectangle.Top, e.ClipRectangle.Width, e.ClipRectangle.Height, hdcCR, e.ClipRectangle.Left, e.ClipRectangle.Top, NativeMethods.SrcCopyRop)

        Select Case curActiveStatus
            Case 0
                'Not hovered or not leftDown
            Case 1
                'hovered

                GraphicsUtils.DrawFramedRectangle(hdcMem, 0, 0, 23, 22, clrSelMain, clrShdSel, False, 1)
                ' The left frame spans x 0 to 22 and this one starts at 22, so the two frames
                ' share one border column.
                GraphicsUtils.DrawFramedRectangle(hdcMem, 22, 0, 13, 22, clrSelMain, clrShdSel, False, 1)
            Case 2
                ' btn leftDown
                GraphicsUtils.DrawFramedRectangle(hdcMem, 0, 0, 23, 22, clrSelMain, clrSelShade, False, 1)
                GraphicsUtils.DrawFramedRectangle(hdcMem, 22, 0, 13, 22, clrSelMain, clrShdSel, False, 1)
            Case 3
                'btn2  rightDown
                GraphicsUtils.DrawFramedRectangle(hdcMem, 0, 0, 23, 22, clrSelMain, clrShdSel, False, 1)
                GraphicsUtils.DrawFramedRectangle(hdcMem, 22, 0, 13, 22, clrSelMain, clrSelShade, False, 1)

        End Select

        ' The source rectangle is chosen by capPos and imgPos; the destination is a 13-by-13 box
        ' inset 4 pixels inside the left frame.
        GraphicsUtils.DrawBitmapStretched(hdcMem, 4, 4, 13, 13, bmpBtnImgs, capPos * 13, imgPos * 13, 13, 13, 8913094)
        GraphicsUtils.DrawBitmapStretched(hdcMem, 26, 10, 5, 3, bmpBtnCapt, 0, 0, 5, 3, 8913094)
        NativeMethods.BitBlt(hdcCR, e.ClipRectangle.Left, e.ClipRectangle.Top, e.ClipRectangle.Width, e.ClipRectangle.Height, hdcMem, e.ClipRectangle.Left, e.ClipRectangle.Top, NativeMethods.SrcCopyRop)

        ' Restoring the original bitmap into the memory DC returns the off-screen bitmap, which is
        ' deleted before the DC itself.
        NativeMethods.DeleteObject(NativeMethods.SelectObject(hdcMem, hBmpOld))
        NativeMethods.DeleteDC(hdcMem)

        ' The HDC must be released before the Graphics object is used again.
        e.Graphics.ReleaseHdc(hdcCR)
    End Sub
    Private Sub BorderButton_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        bmpBtnImgs.Dispose()
        bmpBtnCapt.Dispose()
        bmpBtnImgs = Nothing
        bmpBtnCapt = Nothing
    End Sub
    Private Sub BorderButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
        ' While the popup is open the button keeps its current look, because the popup has mouse
        ' capture.
        If PictureBox1.Visible Then
            Exit Sub
        Else
            curActiveStatus = 0
            Me.Invalidate()
        End If
    End Sub

    Private Sub BorderButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter
        curActiveStatus = 1
        Me.Invalidate()
    End Sub
    Private Sub BorderButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Columns 0 to 23 count as the icon part; anything further right is the arrow part.
        If e.X <= 23 Then
            curActiveStatus = 2
        Else
            curActiveStatus = 3
        End If
        Me.Invalidate()
    End Sub
    Private Sub BorderButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        Dim preStatus As Int32 = curActiveStatus
        curActiveStatus = 1
        Me.Invalidate()
        ' Click is raised only when the press started on the icon part. A release after an arrow
        ' press opens the popup instead.
        If preStatus = 2 Then
            RaiseEvent Click(Me, New ClickEventArgs(idxActive))
        ElseIf preStatus = 3 Then
            ShowPopup()
        End If
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown

        Dim idx As Integer, idy As Integer

        popUpHoov = False

        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Because the popup holds mouse capture, clicks outside it still arrive here with
            ' coordinates outside its bounds. Such a click releases capture and closes the popup
            ' without changing the selection.
            If (e.X < 0) Or (e.X > PictureBox1.Width) Or (e.Y < 0) Or (e.Y > PictureBox1.Height) Then
                NativeMethods.ReleaseCapture()
                PictureBox1.Visible = False
                curActiveStatus = 0
                Me.Invalidate()
            Else
                If HoovPict(e.X, e.Y, idx, idy) Then
                    hotPictIdx = idx
                    hotPictIdy = idy
                    popUpHoov = True
                    PictureBox1.Invalidate()
                End If
            End If
        End If
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        ' Hover tracking runs only while no button is held, so a pressed cell keeps its pressed
        ' look during a drag.
        If e.Button <> Windows.Forms.MouseButtons.None Then
            Exit Sub
        End If

        ' Capture is set again on every move so clicks outside the popup keep reaching
        ' PictureBox1_MouseDown.
        NativeMethods.SetCapture(Me.PictureBox1.Handle.ToInt32)

        Dim idx As Integer, idy As Integer

        If HoovPict(e.X, e.Y, idx, idy) Then
            hotPictIdx = idx
            hotPictIdy = idy
        Else

            hotPictIdx = -1
            hotPictIdy = -1
        End If
        PictureBox1.Invalidate()
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        Dim idx As Integer, idy As Integer

        ' Releasing over a gap or outside the grid leaves the popup open and the selection
        ' unchanged.
        If HoovPict(e.X, e.Y, idx, idy) Then
            NativeMethods.ReleaseCapture()
            PictureBox1.Visible = False
            ' Packs column and row into the index that OnPaint unpacks. For example, column 2 and
            ' row 1 give 6.
            idxActive = idx + idy * 4
            curActiveStatus = 0
            Me.Invalidate()
            RaiseEvent Click(Me, New ClickEventArgs(idxActive))
        End If
        popUpHoov = False
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        Dim hdcCR As System.IntPtr = e.Graphics.GetHdc()
        Dim hdcMem As System.IntPtr
        Dim hBmpOld As System.IntPtr

        hdcMem = GraphicsUtils.CreateMemoryDC(hdcCR, PictureBox1.ClientSize.Width, PictureBox1.ClientSize.Height, hBmpOld)

        ' draw background
        GraphicsUtils.DrawFramedRectangle(hdcMem, 0, 0, PictureBox1.Width, PictureBox1.Height, ColorTranslator.ToWin32(System.Drawing.SystemColors.Control), ColorTranslator.ToWin32(System.Drawing.SystemColors.Control), False, 1)

        ' draw images

        Dim x As Integer
        Dim y As Integer
        For y = 0 To 2
            For x = 0 To 3
                ' Cells sit on a 25-pixel pitch with an 8-pixel margin. The last column ends at 8
                ' + 75 + 13 = 96, so the 104-pixel popup width leaves an 8-pixel margin; likewise
                ' 8 + 50 + 13 + 8 = 79 for the height.
                GraphicsUtils.DrawBitmapStretched(hdcMem, 8 + x * 25, 8 + y * 25, _
                13, 13, bmpBtnImgs, x * 13, y * 13, 13, 13, _
                8913094)
            Next
        Next

        ' draw highlight

        Dim rect As NativeMethods.NativeRect
        Select Case True
            Case hotPictIdx >= 0 And hotPictIdy >= 0
                ' The highlight box extends 3 pixels around the 13-pixel icon, matching the hit
                ' area tested in HoovPict.
                NativeMethods.SetRect(rect, 8 + hotPictIdx * 25 - 3, _
                8 + hotPictIdy * 25 - 3, 8 + hotPictIdx * 25 + 13 + 3, 8 + hotPictIdy * 25 + 13 + 3)
                If popUpHoov Then
                    NativeMethods.DrawEdge(hdcMem, rect, 2, NativeMethods.BorderAll)
                Else
                    NativeMethods.DrawEdge(hdcMem, rect, 4, NativeMethods.BorderAll)
                End If
        End Select

        NativeMethods.SetRect(rect, 0, 0, PictureBox1.Width, PictureBox1.Height)
        ' The outer border is drawn last so it lies over the background frame.
        NativeMethods.DrawEdge(hdcMem, rect, 5, NativeMethods.BorderAll)

        NativeMethods.BitBlt(hdcCR, e.ClipRectangle.Left, e.ClipRectangle.Top, e.ClipRectangle.Width, e.ClipRectangle.Height, hdcMem, e.ClipRectangle.Left, e.ClipRectangle.Top, NativeMethods.SrcCopyRop)

        NativeMethods.DeleteObject(NativeMethods.SelectObject(hdcMem, hBmpOld))
        NativeMethods.DeleteDC(hdcMem)

        e.Graphics.ReleaseHdc(hdcCR)
    End Sub

    Private Sub ShowPopup()

        ' clear highlighted icon

        hotPictIdx = -1
        hotPictIdy = -1

        ' set popup window style and parent

        NativeMethods.SetWindowLongA(PictureBox1.Handle.ToInt32, -20, 136)
        NativeMethods.SetParent(PictureBox1.Handle.ToInt32, 0)


        ' calculate popup coords

        Dim nHeight As Integer, nPosX As Integer, nWidth As Integer
        Dim r As NativeMethods.NativeRect
        NativeMethods.GetWindowRect(Me.Handle.ToInt32, r)

        nHeight = 79
        nWidth = 104
        ' The popup is left-aligned with the button unless it would pass the primary screen's
        ' right edge, in which case its right edge lines up with the button's right edge.
        If r.Right < (Screen.PrimaryScreen.Bounds.Width - nWidth) Then
            nPosX = r.Left - 1
        Else
            nPosX = r.Right + 1 - nWidth
        End If

        ' move popup and show it

        If r.Bottom < (Screen.PrimaryScreen.Bounds.Height - nHeight) Then
            PictureBox1.SetBounds(nPosX, r.Bottom, nWidth, nHeight)
        Else
            PictureBox1.SetBounds(nPosX, r.Top - nHeight, nWidth, nHeight)
        End If
        PictureBox1.Visible = True
        ' Capture makes every later click reach the popup's handlers, including clicks outside it,
        ' which close it.
        NativeMethods.SetCapture(PictureBox1.Handle.ToInt32)
    End Sub
    Private Function HoovPict(ByVal x As Integer, ByVal y As Integer, ByRef idx As Integer, ByRef idy As Integer) As Boolean
        Dim result As Boolean

        ' find pict x-index
        Dim i As Integer
        ' Each cell's hit range is 5 + 25i to 24 + 25i, which leaves 5-pixel gaps between cells.
        ' For example, x = 40 gives i = 1, and x = 27 falls in a gap. When no range matches, the
        ' loop ends with i = 5.
        For i = 0 To 4
            If (x >= (8 + i * 25 - 3)) And (x <= (8 + i * 25 + 13 + 3)) Then Exit For
        Next

        ' find pict y-index
        Dim j As Integer
        For j = 0 To 3
            If (y >= (8 + j * 25 - 3)) And (y <= (8 + j * 25 + 13 + 3)) Then Exit For
        Next

        ' get result
        If (i >= 4) Or (j >= 3) Then
            result = False
        Else
            idx = i
            idy = j
            result = True
        End If

        Return result
    End Function

    ' event args class

    <ProgId("BorderButton.ClickEventArgs")> _
    Public NotInheritable Class ClickEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Icon index from 0 to 11 in column + row * 4 order.
        ''' </summary>
        Public Value As Int32

        Public Sub New(ByVal Value As Int32)
            Me.Value = Value
        End Sub
    End Class

End Class
