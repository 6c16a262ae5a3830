' Draws a framed rectangle, a line and bitmaps onto a device context passed as a raw handle, and
' adds color, scaling and theme helpers. The draw routines share one pattern: create a GDI object,
' select it while keeping the handle SelectObject returns, draw, then select the old object back
' before deleting the new one, so the caller's DC keeps its prior objects. CreateMemoryDC hands
' that restore step to its caller through oldBitmap.
Imports SolleVik
#Region " Imports "

Imports System.Math
Imports Native.NativeMethods

#End Region

Namespace Global.GraphicsHelpers

    Module GraphicsUtils

#Region " Draw "

        Public Sub DrawFramedRectangle(ByVal hdc As System.IntPtr, _
              ByVal x As Integer, _
              ByVal y As Integer, _
              ByVal width As Integer, _
              ByVal height As Integer, _
              Optional ByVal borderColor As Integer = 0, _
              Optional ByVal fillColor As Integer = 16777215, _
              Optional ByVal transparent As Boolean = False, _
              Optional ByVal penWidth As Integer = 1)

            ' Only negative sizes are rejected; a zero width or height still reaches GDI.
            If width < 0 Or height < 0 Then Return

            Dim brush As IntPtr, _
                oldBrush As IntPtr

            ' Create pen
            Dim pen As IntPtr = CreatePen(0, penWidth, borderColor)
            ' The old pen is kept so the new one can be selected out before DeleteObject.
            Dim oldPen As IntPtr = SelectObject(hdc, pen)

            ' Create brush
            If Not transparent Then
                brush = CreateSolidBrush(fillColor)
            Else
                brush = GetStockObject(5)
            End If

            ' Select the brush
            oldBrush = SelectObject(hdc, brush)

            ' Draw the rectangle
            Native.NativeMethods.Rectangle(hdc, x, y, x + width, y + height)

            ' Deselect GDI objects
            SelectObject(hdc, oldBrush)
            DeleteObject(brush)
            SelectObject(hdc, oldPen)
            DeleteObject(pen)

        End Sub

        Public Sub DrawPenLine(ByVal hdc As System.IntPtr, _
            ByVal x1 As Integer, _
            ByVal y1 As Integer, _
            ByVal x2 As Integer, _
            ByVal y2 As Integer, _
            Optional ByVal color As Integer = 0, _
            Optional ByVal width As Integer = 1, _
            Optional ByVal style As Integer = 0)

            Dim oldPen As IntPtr

            Dim pen As IntPtr = CreatePen(style, width, color)
            oldPen = SelectObject(hdc, pen)

            Dim previousPoint As New NativePoint
            MoveToEx(hdc, x1, y1, previousPoint)
            ' LineTo draws from the position MoveToEx set up to, but not including, (x2, y2), and
            ' leaves the DC's current position there.
            LineTo(hdc, x2, y2)
            SelectObject(hdc, oldPen)

            DeleteObject(pen)

        End Sub

        ''' <summary>
        ''' Copies width by height pixels from the image's top-left corner at one to one scale,
        ''' combined with the target by rop.
        ''' </summary>
        Public Sub DrawBitmap(ByVal hdc As System.IntPtr, _
            ByVal x As Integer, _
            ByVal y As Integer, _
            ByVal width As Integer, _
            ByVal height As Integer, _
            ByVal image As Bitmap, _
            ByVal rop As Integer)

            Dim hBitmap As IntPtr
            Dim memoryDC As IntPtr = CreateCompatibleDC(hdc)
            ' GetHbitmap makes a new GDI bitmap on each call, so it is deleted once it has been
            ' selected back out.
            hBitmap = image.GetHbitmap()
            Dim oldBitmap As IntPtr = SelectObject(memoryDC, hBitmap)
            BitBlt(hdc, x, y, width, height, memoryDC, 0, 0, rop)
            SelectObject(memoryDC, oldBitmap)
            DeleteDC(memoryDC)
            DeleteObject(hBitmap)

        End Sub

        ''' <summary>
        ''' StretchBlt maps the source rectangle onto the width by height target, so a 16 by 16
        ''' source drawn at 32 by 32 doubles each pixel.
        ''' </summary>
        Public Sub DrawBitmapStretched(ByVal hdc As System.IntPtr, _
                ByVal x As Integer, _
                ByVal y As Integer, _
                ByVal width As Integer, _
                ByVal height As Integer, _
                ByVal image As Bitmap, _
                ByVal sourceX As Integer, _
                ByVal sourceY As Integer, _
                ByVal sourceWidth As Integer, _
                ByVal sourceHeight As Integer, _
                ByVal rop As Integer)

            Dim hBitmap As IntPtr
            Dim memoryDC As IntPtr = CreateCompatibleDC(hdc)
            hBitmap = image.GetHbitmap()
            Dim oldBitmap As IntPtr = SelectObject(memoryDC, hBitmap)
            ' The target's stretch mode is saved here and restored right after the blit.
            Dim oldMode As Integer = SetStretchBltMode(hdc, 4)
            StretchBlt(hdc, x, y, width, height, memoryDC, sourceX, sourceY, sourceWidth, sourceHeight, rop)
            SetStretchBltMode(hdc, oldMode)
            SelectObject(memoryDC, oldBitmap)
            DeleteDC(memoryDC)
            DeleteObject(hBitmap)

        End Sub

#End Region

        ''' <summary>
        ''' Divides each channel by factor: &amp;H204080 splits into red 128, green 64 and blue 32,
        ''' and factor 2 gives 64, 32 and 16, returned as &amp;H102040.
        ''' </summary>
        Public Function ScaleColor(ByVal color As Integer, _
              ByVal factor As Single) As Integer
            Dim blue As Integer
            Dim green As Integer

            Dim red As Integer = color And &HFF
            green = (color And &HFF00&) \ &H100
            blue = (color And &HFF0000) \ &H10000
            Return RGB(red / factor, green / factor, blue / factor)

        End Function

        Function ComputeScaledValue(ByVal value As Single, _
                           ByVal multiplier As Single, _
                           ByVal divisor As Single) As Integer

            ' CInt rounds half to even, so 10 * 3 / 4 = 7.5 gives 8 and 5 * 1 / 2 = 2.5 gives 2.
            Return CInt(value * multiplier / divisor) ' Normalization function

        End Function

        ''' <summary>
        ''' Returns a memory DC the same size as the target. oldBitmap receives the DC's original
        ''' bitmap so the caller can select it back before calling DeleteDC, and delete the bitmap
        ''' made here, which that SelectObject hands back.
        ''' </summary>
        Public Function CreateMemoryDC(ByVal hdc As IntPtr, _
                ByVal width As Integer, _
                ByVal height As Integer, _
                ByRef oldBitmap As IntPtr) As IntPtr
            Dim hBitmap As IntPtr
            Dim memoryDC As IntPtr = CreateCompatibleDC(hdc)
            ' Made from hdc rather than memoryDC, whose default bitmap is a single monochrome
            ' pixel.
            hBitmap = CreateCompatibleBitmap(hdc, width, height)
            oldBitmap = SelectObject(memoryDC, hBitmap)
            Return memoryDC
        End Function

#Region " Others "

        Public Function IsThemeSupported() As Boolean
            ' Major * 10 + Minor turns 5.1 into 51, which passes, and 5.0 into 50, which fails;
            ' only systems that pass reach IsAppThemed.
            If Environment.OSVersion.Platform = PlatformID.Win32NT And _
            (Environment.OSVersion.Version.Major * 10 + Environment.OSVersion.Version.Minor) >= 51 Then
                ' A failing native call, such as a missing DLL, counts as unsupported.
                Try
                    Dim themed As Boolean = IsAppThemed()
                    If themed = True Then
                        Return True
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            Else
                Return False
            End If
        End Function

#End Region

    End Module

End Namespace
