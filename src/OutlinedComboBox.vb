' Flat combo box that draws a one-pixel border in the workspace line color each time the control
' paints.
Imports Helpers

Public Class OutlinedComboBox
    Inherits System.Windows.Forms.ComboBox

    Public Sub New()
        Me.FlatStyle = Windows.Forms.FlatStyle.Flat
    End Sub
	Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
		Dim g As Graphics
		
		MyBase.WndProc(m)
		' 15 is WM_PAINT. The border is drawn after the base paint so it sits on top, and Width -
		' 1 and Height - 1 keep its right and bottom edges inside the client area.
		If m.Msg <> 15 Then Exit Sub
		
		g = Graphics.FromHwnd(Me.Handle)
		Using borderPen As New Pen(WorkspaceHelpers.DetailLineColor)
			g.DrawRectangle(borderPen, Me.ClientRectangle.Left, Me.ClientRectangle.Top, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
		End Using
		g.Dispose()
	End Sub
End Class
