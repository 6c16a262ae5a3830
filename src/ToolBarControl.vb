Imports System.Runtime.InteropServices
Imports GraphicsHelpers
Imports Native

Public Class ToolBarControl
   Inherits PictureBox

   'This control is a speedbar without a scrollbar. It allows the
   'program to display graphical buttons without writing each button individually.
   Private Bounds() As System.Drawing.Rectangle 'Locations of each button
   ''' <summary>
   ''' A Nothing icon draws nothing but can still be pressed and clicked.
   ''' </summary>
   Private Icons() As System.Drawing.Icon 'Array of the button's image
   Private Captions() As String 'Array of the button's tooltip
   Private Indent() As Boolean 'Array indicating which buttons are really markers between groups of buttons
   Private ButtonSize As Integer = 6 'Each button has extra space for the border, padding, etc.
   ''' <summary>
   ''' Bounds, Icons, Captions and Indent must each hold at least this many entries, as every loop
   ''' reads indexes 0 to this value minus 1.
   ''' </summary>
   Private UBoundButtonCount As Integer 'Number of buttons in use
   ''' <summary>
   ''' -1 means no button.
   ''' </summary>
   Private CaptureButton As Integer = -1
   Private MouseOverButton As Integer = -1
   Private ColorFace As Integer = ColorTranslator.ToWin32(Color.FromArgb(8, 36, 107))
   Private ColorDown As Integer = ColorTranslator.ToWin32(Color.FromArgb(181, 190, 214))
   Private ColorLit As Integer = ColorTranslator.ToWin32(Color.FromArgb(132, 146, 181))
   Private ColorGrayText As Integer = ColorTranslator.ToWin32(SystemColors.GrayText)

   'Added to allow the form to declare which click should be called when a button is clicked
   Public Event ButtonClick(ByVal Sender As Object, ByVal e As ButtonClickEventArgs)
   'Added to allow the form to update its tooltip whenever a button is highlighted
   Public Event SetToolTip(ByVal Sender As Object, ByVal e As ToolTipEventArgs)

   Public Sub New()
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      ' Skips the background erase and paints through a buffer to curb flicker.
      Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                  ControlStyles.DoubleBuffer, True)
   End Sub

   ''' <summary>
   ''' Adds a button after the last one, ButtonWidth pixels wide; the first one starts just right of
   ''' the grip dots. A marker (isMarker) is a separator between groups of buttons, drawn as a
   ''' line, and never clicks.
   ''' </summary>
   Public Sub AddButton(ByVal icon As System.Drawing.Icon, ByVal caption As String, ByVal ButtonWidth As Integer, ByVal isMarker As Boolean)
      Dim ButtonLeft As Integer = ButtonSize + 2
      If UBoundButtonCount > 0 Then ButtonLeft = Bounds(UBoundButtonCount - 1).Right + 1
      ReDim Preserve Bounds(UBoundButtonCount), Icons(UBoundButtonCount), Captions(UBoundButtonCount), Indent(UBoundButtonCount)
      ' Rows 1 to 23, the height the separator line takes.
      Bounds(UBoundButtonCount) = New System.Drawing.Rectangle(ButtonLeft, 1, ButtonWidth, 22)
      Icons(UBoundButtonCount) = icon
      Captions(UBoundButtonCount) = caption
      Indent(UBoundButtonCount) = isMarker
      UBoundButtonCount = UBoundButtonCount + 1
      Me.Invalidate()
   End Sub

   Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
      Dim S As IntPtr 'Handle to surface to create
      Dim DC As IntPtr 'Handle to DC on surface
      Dim DC2 As IntPtr 'Handle returned by CreateMemoryDC
      Dim DC3 As IntPtr 'Handle to brush for the icon shadow
      Dim ButtonNum As Integer
      Dim LitColor As Color
      ' For example, a channel of 200 becomes 230, and 240 gives 276, clamped to 255.
      LitColor = Color.FromArgb( _
                     CInt(System.Math.Min(SystemColors.Control.R * 1.15, 255)), _
                     CInt(System.Math.Min(SystemColors.Control.G * 1.15, 255)), _
                     CInt(System.Math.Min(SystemColors.Control.B * 1.15, 255)))
      Dim lgbrush As New System.Drawing.Drawing2D.LinearGradientBrush(Me.ClientRectangle, LitColor, SystemColors.Control, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
      e.Graphics.FillRectangle(lgbrush, Me.ClientRectangle)
      lgbrush.Dispose()
      'Create our own DC surface, so we can blit this to the screen rather than
      'grinding the UI
      DC = e.Graphics.GetHdc()
      S = GraphicsUtils.CreateMemoryDC(DC, Me.ClientSize.Width, Me.ClientSize.Height, DC2)
      'Copy the bitmap background to our new surface
      NativeMethods.BitBlt(S, e.ClipRectangle.Left, e.ClipRectangle.Top, e.ClipRectangle.Width, e.ClipRectangle.Height, DC, e.ClipRectangle.Left, e.ClipRectangle.Top, NativeMethods.SrcCopyRop)
      ' Grip dots at rows 6, 10, 14 and 18, each with a shadow one pixel up and left.
      For ButtonNum = 1 To 4
         'Draw punctuation (if any are required)
         'Highlight
         GraphicsUtils.DrawFramedRectangle(S, 3, ButtonNum * 4 + 2, 2, 2, 16777215, 16777215, False, 1)
         'Shadow
         GraphicsUtils.DrawFramedRectangle(S, 2, ButtonNum * 4 + 1, 2, 2, ColorTranslator.ToWin32(SystemColors.ControlDark), ColorTranslator.ToWin32(SystemColors.ControlDark), False, 1)
      Next
      'Draw the non-inverted corners (everything else is inverted)
      Dim Control As Integer = ColorTranslator.ToWin32(SystemColors.Control)
      NativeMethods.SetPixelV(S.ToInt32, 0, 0, Control)
      NativeMethods.SetPixelV(S.ToInt32, Me.ClientSize.Width - 1, 0, Control)
      NativeMethods.SetPixelV(S.ToInt32, 0, Me.ClientSize.Height - 1, Control)
      NativeMethods.SetPixelV(S.ToInt32, Me.ClientSize.Width - 1, Me.ClientSize.Height - 1, Control)
      'For each button
      For ButtonNum = 0 To UBoundButtonCount - 1
         'If the button is a marker, we need a separator inserted
         If Indent(ButtonNum) Then
            ' The separator spans fixed rows 1 to 23 whatever the control height.
            GraphicsUtils.DrawPenLine(S, Bounds(ButtonNum).Left + 2, 1, _
                Bounds(ButtonNum).Left + 2, 23, _
                ColorTranslator.ToWin32(Color.Gray) _
                , 1, 0)

         Else
            'Otherwise, draw the button
            If Not Icons(ButtonNum) Is Nothing Then
               'Always adjust for the border
               If ButtonNum = CaptureButton Then
                  'Is this button being depressed?
                  GraphicsUtils.DrawFramedRectangle(S, Bounds(ButtonNum).Left, Bounds(ButtonNum).Top, _
                      Bounds(ButtonNum).Width, Bounds(ButtonNum).Height, _
                        ColorFace, ColorLit, False, 1)
                  NativeMethods.DrawIconEx(S, Bounds(ButtonNum).Left + 4, 4, _
                      Icons(ButtonNum).Handle.ToInt32, 16, 16, 0, 0, 3)
               ElseIf ButtonNum = MouseOverButton Then
                  'Is this button being moused over?
                  GraphicsUtils.DrawFramedRectangle(S, Bounds(ButtonNum).Left, Bounds(ButtonNum).Top, _
                   Bounds(ButtonNum).Width, Bounds(ButtonNum).Height, _
                        ColorFace, ColorDown, False, 1)
                  ' The brush is made per hover paint and deleted right after DrawState, so each
                  ' paint frees its GDI handle.
                  DC3 = NativeMethods.CreateSolidBrush(ColorGrayText)
                  NativeMethods.DrawState(S, DC3, 0, Icons(ButtonNum).Handle.ToInt32, _
                        0, Bounds(ButtonNum).Left + 1 + 4, 1 + 4, _
                        16, 16, 131)

                  NativeMethods.DeleteObject(DC3)
                  ' The shadow sits at +5 and the icon at +3, around the resting +4, so the icon
                  ' looks lifted.
                  NativeMethods.DrawIconEx(S, Bounds(ButtonNum).Left + 3, 3, _
                      Icons(ButtonNum).Handle.ToInt32, 16, 16, 0, 0, 3)
               Else
                  NativeMethods.DrawIconEx(S, Bounds(ButtonNum).Left + 4, 4, _
                      Icons(ButtonNum).Handle.ToInt32, 16, 16, 0, 0, 3)
               End If
            End If
         End If
      Next
      'Bit blit the whole things to the screen as one unit
      NativeMethods.BitBlt(DC, e.ClipRectangle.Left, e.ClipRectangle.Top, _
          e.ClipRectangle.Width, e.ClipRectangle.Height, S, _
          e.ClipRectangle.Left, e.ClipRectangle.Top, NativeMethods.SrcCopyRop)
      'Purge our off screen surface
      NativeMethods.DeleteObject(NativeMethods.SelectObject(S, DC2))
      ' DC2 is selected back first, since GDI expects a memory DC's original object restored
      ' before deletion.
      NativeMethods.DeleteDC(S)
      e.Graphics.ReleaseHdc(DC)
   End Sub

   Private Sub OnMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
      'If mouse leaves dialog
      MouseOverButton = -1
      ' Dropping the pressed button here means a following MouseUp raises no ButtonClick.
      CaptureButton = -1

      Me.Invalidate()
   End Sub

   Private Sub OnMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
      Dim ButtonNum As Integer
      'Run through all defined buttons
      If e.Button <> MouseButtons.None Then
         Exit Sub
      End If
      For ButtonNum = 0 To UBoundButtonCount - 1
         ' Only X is tested, with Right inclusive, so a shared edge goes to the lower index and
         ' pointer height is ignored.
         If e.X >= Bounds(ButtonNum).Left And e.X <= Bounds(ButtonNum).Right Then
            'We don't need to repaint if we have the same button as before
            If MouseOverButton = ButtonNum Then
               Exit For
            End If
            'Otherwise, we're on a new button
            MouseOverButton = ButtonNum
            'Set the tooltip
            RaiseEvent SetToolTip( _
               Me, New ToolTipEventArgs(Captions(ButtonNum)))

            Exit For
         End If
      Next
      'Clear the tooltip while no button is highlighted
      If ButtonNum = UBoundButtonCount Then
         MouseOverButton = -1
      End If
      If MouseOverButton = -1 Then
         RaiseEvent SetToolTip( _
               Me, New ToolTipEventArgs(""))
      End If
      Me.Invalidate()
   End Sub

   Private Sub OnMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
      Dim ButtonNum As Integer
      If e.Button = MouseButtons.Left Then
         For ButtonNum = 0 To UBoundButtonCount - 1 'every button we already defined
            If e.X >= Bounds(ButtonNum).Left And e.X <= Bounds(ButtonNum).Right Then
               'We've moused down on this button
               CaptureButton = ButtonNum
               Exit For
            End If
         Next
         Me.Invalidate()
      End If
   End Sub

   Private Sub OnMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
      ' Copied before the reset so the repaint and any handler see no pressed button.
      Dim Button As Integer = CaptureButton
      CaptureButton = -1
      MouseOverButton = -1
      Me.Invalidate()
      ' A release anywhere clicks the captured button, since no hit test runs here. AndAlso keeps
      ' Indent from being read at -1, and markers never click.
      If Button >= 0 AndAlso Indent(Button) = False Then
         RaiseEvent ButtonClick(Me, New ButtonClickEventArgs(Button))
      End If
   End Sub


   <ProgId("ToolBar.ButtonClickEventArgs")> Public NotInheritable Class ButtonClickEventArgs
      Inherits EventArgs
      ''' <summary>
      ''' Position in the button arrays, never a marker.
      ''' </summary>
      Public Index As Integer
      Public Sub New(ByVal Index As Integer)
         MyBase.New()
         Me.Index = Index
      End Sub
   End Class

   <ProgId("ToolBar.ToolTipEventArgs")> Public NotInheritable Class ToolTipEventArgs
      Inherits EventArgs
      Public Text As String
      Public Sub New(ByVal Text As String)
         MyBase.New()
         Me.Text = Text
      End Sub
   End Class
End Class
