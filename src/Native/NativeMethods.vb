' Holds Win32 constants, two structures and Declare statements for native functions in gdi32,
' user32, kernel32, shell32 and UxTheme. GraphicsUtils calls several of them, such as CreatePen,
' SelectObject, BitBlt, StretchBlt and IsAppThemed. NativeRect and NativePoint are passed ByRef so
' native calls can read and fill them. Several declarations bind ANSI entry points through an
' A-suffixed alias, so their strings are marshaled as ANSI text.
Imports SolleVik
Namespace Global.Native
Module NativeMethods

#Region " Constants "

    ''' <summary>
    ''' The four border flags are single bits, 1, 2, 4 and 8, so they combine with Or, and BorderAll
    ''' at 15 is all four set.
    ''' </summary>
    Public Const BorderBottom As Short = 8
    Public Const BorderLeft As Short = 1
    Public Const NoneValue As Short = 0
    Public Const BorderTop As Short = 2
    Public Const StyleFlag32 As Short = 32
    Public Const DefaultValue As Short = 0
    Public Const FlagFour As Short = 4
    Public Const FlatStyleFlag As Short = 2048
    Public Const ExtendedStyleFlag As Short = 1024
    Public Const ControlPressedFlag As Short = 16
    ''' <summary>
    ''' These three are Integer because their values exceed 32767, the top of the Short range.
    ''' </summary>
    Public Const LargeImageFlag As Integer = 32768
    Public Const HugeMemoryFlag As Integer = 65536
    Public Const LargeBufferFlag As Integer = 262144
    Public Const WideStyleFlag As Short = 8192
    Public Const SecondaryFlag As Short = 2
    Public Const PrimaryFlag As Short = 1
    Public Const BorderRight As Short = 4
    Public Const BoxFlag As Short = 8
    Public Const BorderAll As Short = 15
    Public Const ArrowSize As Short = 12
    Public Const ThirdStep As Short = 3
    Public Const FourthStep As Short = 4
    Public Const StepOne As Short = 1
    Public Const ShadowFlag As Short = 8
    Public Const SelectedFlag As Short = 2
    Public Const TenValue As Short = 10
    Public Const FiveValue As Short = 5
    Public Const NegativeTwenty As Short = -20
    Public Const NegativeSixteen As Short = -16
    Public Const EightValue As Short = 8
    Public Const Value128 As Short = 128
    Public Const ZeroCode As Short = 0
    Public Const OneCode As Short = 1
    Public Const Value134 As Short = 134
    Public Const MaxByteValue As Short = 255
    Public Const ZeroMode As Short = 0
    Public Const ZeroOffset As Short = 0
    Public Const ZeroIndex As Short = 0
    Public Const ZeroPadding As Short = 0
    Public Const Value48 As Short = 48
    Public Const WeightNormal As Short = 400
    Public Const WeightBold As Short = 700
    Public Const LogPixelsX As Short = 88
    Public Const LogPixelsY As Short = 90
    ''' <summary>
    ''' Both raster operation codes are Integer because they exceed Short; they suit the last
    ''' argument of BitBlt and StretchBlt, which DrawBitmap passes through as rop.
    ''' </summary>
    Public Const NotSrcEraseRop As Integer = 8913094
    Public Const SrcCopyRop As Integer = 13369376
    Public Const Value417 As Short = 417
    Public Const ThreeValue As Short = 3
    Public Const FiveCount As Short = 5

#End Region

#Region " Structures "

    ''' <summary>
    ''' Four Integers in Left, Top, Right, Bottom order; a structure's fields are laid out
    ''' sequentially by default, so this order is what native code reads and writes.
    ''' </summary>
    Public Structure NativeRect
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    ''' <summary>
    ''' X then Y, each 32 bits; MoveToEx, GetCursorPos and ScreenToClient take it ByRef.
    ''' </summary>
    Public Structure NativePoint
        Public X As Integer
        Public Y As Integer
    End Structure

#End Region

#Region " Win32 API Defines "

    ''' <summary>
    ''' Arguments: destination DC, destination x, y, width and height, source DC, source x and y,
    ''' raster operation; the source is copied without scaling.
    ''' </summary>
    Public Declare Function BitBlt Lib "gdi32" (ByVal p0 As IntPtr, ByVal p1 As Integer, ByVal p2 As Integer, ByVal p3 As Integer, ByVal p4 As Integer, ByVal p5 As IntPtr, ByVal p6 As Integer, ByVal p7 As Integer, ByVal p8 As Integer) As Boolean

    Public Declare Function CreateCompatibleBitmap Lib "gdi32" (ByVal p0 As IntPtr, ByVal p1 As Integer, ByVal p2 As Integer) As IntPtr

    ''' <summary>
    ''' The DC this returns must be freed with DeleteDC rather than DeleteObject, as DrawBitmap
    ''' does.
    ''' </summary>
    Public Declare Function CreateCompatibleDC Lib "gdi32" (ByVal p0 As IntPtr) As IntPtr

    ''' <summary>
    ''' The Alias picks the ANSI entry point, so the face name in p13 is marshaled as an ANSI
    ''' string.
    ''' </summary>
    Public Declare Function CreateFont Lib "gdi32" Alias "CreateFontA" (ByVal p0 As Integer, ByVal p1 As Integer, ByVal p2 As Integer, ByVal p3 As Integer, ByVal p4 As Integer, ByVal p5 As Integer, ByVal p6 As Integer, ByVal p7 As Integer, ByVal p8 As Integer, ByVal p9 As Integer, ByVal p10 As Integer, ByVal p11 As Integer, ByVal p12 As Integer, ByVal p13 As String) As IntPtr

    ''' <summary>
    ''' Arguments are style, width and color, the order DrawPenLine and DrawFramedRectangle pass
    ''' them in.
    ''' </summary>
    Public Declare Function CreatePen Lib "gdi32" Alias "CreatePen" (ByVal p0 As Integer, ByVal p1 As Integer, ByVal p2 As Integer) As IntPtr

    Public Declare Function CreateSolidBrush Lib "gdi32" (ByVal p0 As Integer) As IntPtr

    Public Declare Function DeleteDC Lib "gdi32" (ByVal p0 As IntPtr) As Boolean

    Public Declare Function DeleteObject Lib "gdi32" (ByVal p0 As IntPtr) As Boolean

    ''' <summary>
    ''' ByRef sends the rectangle by address, as the native call takes a pointer.
    ''' </summary>
    Public Declare Function DrawEdge Lib "user32" (ByVal p0 As IntPtr, ByRef p1 As NativeRect, ByVal p2 As Integer, ByVal p3 As Integer) As Boolean

    Public Declare Function DrawFocusRect Lib "user32" Alias "DrawFocusRect" (ByVal p0 As IntPtr, ByRef p1 As NativeRect) As Boolean

    Public Declare Function DrawIconEx Lib "user32" (ByVal p0 As IntPtr, ByVal p1 As Integer, ByVal p2 As Integer, ByVal p3 As Integer, ByVal p4 As Integer, ByVal p5 As Integer, ByVal p6 As Integer, ByVal p7 As Integer, ByVal p8 As Integer) As Boolean

    Public Declare Function DrawState Lib "user32" Alias "DrawStateA" (ByVal p0 As IntPtr, ByVal p1 As IntPtr, ByVal p2 As Integer, ByVal p3 As Integer, ByVal p4 As Integer, ByVal p5 As Integer, ByVal p6 As Integer, ByVal p7 As Integer, ByVal p8 As Integer, ByVal p9 As Integer) As Boolean

    ''' <summary>
    ''' The rectangle is ByRef so the call can write back to it, and the Alias binds the ANSI
    ''' version, so p1 is sent as ANSI text.
    ''' </summary>
    Public Declare Function DrawText Lib "user32" Alias "DrawTextA" (ByVal p0 As IntPtr, ByVal p1 As String, ByVal p2 As Integer, ByRef p3 As NativeRect, ByVal p4 As Integer) As Integer

    Public Declare Function FillRect Lib "user32" Alias "FillRect" (ByVal p0 As IntPtr, ByRef p1 As NativeRect, ByVal p2 As Integer) As Integer

    Public Declare Function GetCapture Lib "user32" Alias "GetCapture" () As Integer

    Public Declare Function GetClientRect Lib "user32" Alias "GetClientRect" (ByVal p0 As Integer, ByRef p1 As NativeRect) As Boolean

    Public Declare Function GetCursorPos Lib "user32" (ByRef p0 As NativePoint) As Boolean

    Public Declare Function GetDeviceCaps Lib "gdi32" Alias "GetDeviceCaps" (ByVal p0 As IntPtr, ByVal p1 As Integer) As Integer

    Public Declare Function GetVersion Lib "kernel32" Alias "GetVersion" () As Integer

    Public Declare Function GetWindowRect Lib "user32" Alias "GetWindowRect" (ByVal p0 As Integer, ByRef p1 As NativeRect) As Integer

    Public Declare Function GetStockObject Lib "gdi32" (ByVal p0 As Integer) As IntPtr

    Public Declare Function LineTo Lib "gdi32" (ByVal p0 As IntPtr, ByVal p1 As Integer, ByVal p2 As Integer) As Boolean

    ''' <summary>
    ''' Returns the length of p0 after it is marshaled as an ANSI string.
    ''' </summary>
    Public Declare Function lstrlenA Lib "kernel32" (ByVal p0 As String) As Integer

    ''' <summary>
    ''' p3 receives the previous current position; the new one becomes (p1, p2).
    ''' </summary>
    Public Declare Function MoveToEx Lib "gdi32" (ByVal p0 As IntPtr, ByVal p1 As Integer, ByVal p2 As Integer, ByRef p3 As NativePoint) As Boolean

    Public Declare Function Rectangle Lib "gdi32" (ByVal p0 As IntPtr, ByVal p1 As Integer, ByVal p2 As Integer, ByVal p3 As Integer, ByVal p4 As Integer) As Boolean

    Public Declare Function ReleaseCapture Lib "user32" Alias "ReleaseCapture" () As Boolean

    Public Declare Function ReleaseDC Lib "user32" (ByVal p0 As IntPtr, ByVal p1 As Integer) As Integer

    Public Declare Function ScreenToClient Lib "user32" (ByVal p0 As IntPtr, ByRef p1 As NativePoint) As Boolean

    ''' <summary>
    ''' Returns the object of the same kind that was selected before, which the GraphicsUtils
    ''' routines keep so they or their caller can select it back.
    ''' </summary>
    Public Declare Function SelectObject Lib "gdi32" (ByVal p0 As IntPtr, ByVal p1 As IntPtr) As IntPtr

    ''' <summary>
    ''' p3 is ByRef, so the last message argument is sent as the address of an Integer.
    ''' </summary>
    Public Declare Function SendMessageA Lib "user32" (ByVal p0 As Integer, ByVal p1 As Integer, ByVal p2 As Integer, ByRef p3 As Integer) As Integer

    Public Declare Function SetBkMode Lib "gdi32" (ByVal p0 As IntPtr, ByVal p1 As Integer) As Integer

    Public Declare Function SetCapture Lib "user32" Alias "SetCapture" (ByVal p0 As Integer) As Integer

    Public Declare Function SetParent Lib "user32" Alias "SetParent" (ByVal p0 As Integer, ByVal p1 As Integer) As Integer

    Public Declare Function SetPixelV Lib "gdi32" (ByVal p0 As Integer, ByVal p1 As Integer, ByVal p2 As Integer, ByVal p3 As Integer) As Integer

    Public Declare Function SetRect Lib "user32" Alias "SetRect" (ByRef p0 As NativeRect, ByVal p1 As Integer, ByVal p2 As Integer, ByVal p3 As Integer, ByVal p4 As Integer) As Integer

    ''' <summary>
    ''' Returns the previous mode, which DrawBitmapStretched uses to restore the DC.
    ''' </summary>
    Public Declare Function SetStretchBltMode Lib "gdi32" (ByVal p0 As IntPtr, ByVal p1 As Integer) As Integer

    Public Declare Function SetWindowLongA Lib "user32" Alias "SetWindowLongA" (ByVal p0 As Integer, ByVal p1 As Integer, ByVal p2 As Integer) As Integer

    Public Declare Function ShellExecuteA Lib "shell32.dll" (ByVal p0 As Integer, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As Integer) As Integer

    ''' <summary>
    ''' Like BitBlt but with a source width and height in p8 and p9, so the source rectangle is
    ''' scaled to the destination size in p3 and p4.
    ''' </summary>
    Public Declare Function StretchBlt Lib "gdi32" (ByVal p0 As IntPtr, ByVal p1 As Integer, ByVal p2 As Integer, ByVal p3 As Integer, ByVal p4 As Integer, ByVal p5 As IntPtr, ByVal p6 As Integer, ByVal p7 As Integer, ByVal p8 As Integer, ByVal p9 As Integer, ByVal p10 As Integer) As Boolean

    ''' <summary>
    ''' UxTheme.dll is loaded only when this is first called; IsThemeSupported checks the Windows
    ''' version first and catches any failure.
    ''' </summary>
    Public Declare Function IsAppThemed Lib "UxTheme.dll" Alias "IsAppThemed" () As Boolean

#End Region

End Module
End Namespace
