Imports System.Windows.Forms
Imports System.Drawing
Imports Helpers

''' <summary>
''' Grid that raises events for Enter, Escape, Up and Down before the built-in key handling runs,
''' and paints a one-pixel border in WorkspaceHelpers.DetailLineColor.
''' </summary>
Public Class KeyNavigationGrid

    Inherits DataGridView

    Public Event EnterKeyDown()
    Public Event EscKeyDown()

    Public Event ArrowUpKeyDown(ByRef Handled As Boolean)
    Public Event ArrowDownKeyDown(ByRef Handled As Boolean)



    ''' <summary>
    ''' The base window procedure runs first, so the border is painted over the grid's normal
    ''' painting. Width and height are reduced by 1 because DrawRectangle covers one extra pixel on
    ''' each axis.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' keep the regular window procedure

        MyBase.WndProc(m)

        ' WM_PAINT = 15
        If m.Msg = 15 Then
            ' Then draw a rectangle on the control

            Dim g As Graphics

            ' Sets g as the graphic element to work with
            g = Graphics.FromHwnd(Me.Handle)

            ' uses g to draw the border
            Using borderPen As New Pen(WorkspaceHelpers.DetailLineColor)
                g.DrawRectangle(borderPen, Me.ClientRectangle.Left, Me.ClientRectangle.Top, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
            End Using

            ' dispose g
            g.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' Masking with KeyCode means Shift+Enter or Ctrl+Escape also match. Both keys are then handled
    ''' as Tab.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If (keyData And Keys.KeyCode) = Keys.Enter Then
            RaiseEvent EnterKeyDown()
            Return MyBase.ProcessTabKey(keyData)
        ElseIf (keyData And Keys.KeyCode) = Keys.Escape Then
            RaiseEvent EscKeyDown()
            Return MyBase.ProcessTabKey(keyData)
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    Protected Overrides Function ProcessDataGridViewKey(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        If e.KeyCode = Keys.Enter Then
            RaiseEvent EnterKeyDown()
            Return MyBase.ProcessTabKey(e.KeyCode)

        ElseIf e.KeyCode = Keys.Escape Then
            RaiseEvent EscKeyDown()
            Return MyBase.ProcessEscapeKey(e.KeyCode)

        ElseIf e.KeyCode = Keys.Up Then
            ' Handled starts False. A handler sets it True to stop the default row move, and
            ' returning True marks the key as processed.
            Dim Handled As Boolean
            RaiseEvent ArrowUpKeyDown(Handled)
            If Handled Then Return True
            Return MyBase.ProcessUpKey(e.KeyCode)

        ElseIf e.KeyCode = Keys.Down Then
            Dim Handled As Boolean
            RaiseEvent ArrowDownKeyDown(Handled)
            If Handled Then Return True
            Return MyBase.ProcessDownKey(e.KeyCode)

        Else
            Return MyBase.ProcessDataGridViewKey(e)
        End If
    End Function

End Class
