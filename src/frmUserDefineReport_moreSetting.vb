' Lets the user restyle the grid on the user-defined report form: its cell border, grid line and
' background colors, and its frozen rows and columns. Each change is written straight to that
' form's Grid1, so there is no separate apply step. On load, InitColorName fills three owner-drawn
' combo boxes with the names of Color's public static properties. The DrawItem handlers paint each
' name over a swatch of that color. The selection handlers turn the chosen name back into a Color
' with Color.FromName, so item text must stay an exact color name.
Option Compare Text

Public Class frmUserDefineReport_moreSetting

    Private Sub frmUserDefineReport_moreSetting_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Drop this form from the main window's list of open forms so that the list does not keep
        ' a closed form.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub


    Private Sub frmUserDefineReport_moreSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '在Designer中配置Combox属性在多语言时有问题，只能按代码的方式实现配置
        'Load ColorName 
        InitColorName()

    End Sub

    ''' <summary>
    ''' Configures the three color combo boxes the same way. Each needs OwnerDrawFixed so its
    ''' DrawItem handler below paints the rows, and DropDownList so that only listed names, which
    ''' Color.FromName can resolve, can be chosen.
    ''' </summary>
    Private Sub InitColorName()
        cboCellBorderColor.DrawMode = DrawMode.OwnerDrawFixed
        cboCellBorderColor.DropDownStyle = ComboBoxStyle.DropDownList
        ' With fixed owner drawing every row is 15 pixels high, which the DrawItem handlers shrink
        ' to an 11-pixel swatch.
        cboCellBorderColor.ItemHeight = 15
        cboCellBorderColor.BeginUpdate()
        cboCellBorderColor.Items.Clear()
        Dim colorInfo As System.Reflection.PropertyInfo
        ' Public static properties of Color are its named colors, such as AliceBlue and Red. Only
        ' their names are stored, and the handlers rebuild the Color from the name. BeginUpdate
        ' and EndUpdate around the loop stop a repaint for each added item.
        For Each colorInfo In GetType(Color).GetProperties(System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Static)

            cboCellBorderColor.Items.Add(colorInfo.Name)
        Next
        cboCellBorderColor.EndUpdate()

        cboGridColor.DrawMode = DrawMode.OwnerDrawFixed
        cboGridColor.DropDownStyle = ComboBoxStyle.DropDownList
        cboGridColor.ItemHeight = 15
        cboGridColor.BeginUpdate()
        cboGridColor.Items.Clear()
        Dim color1 As System.Reflection.PropertyInfo
        For Each color1 In GetType(Color).GetProperties(System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Static)

            cboGridColor.Items.Add(color1.Name)
        Next
        cboGridColor.EndUpdate()

        cboBackColor.DrawMode = DrawMode.OwnerDrawFixed
        cboBackColor.DropDownStyle = ComboBoxStyle.DropDownList
        cboBackColor.ItemHeight = 15
        cboBackColor.BeginUpdate()
        cboBackColor.Items.Clear()
        Dim color2 As System.Reflection.PropertyInfo
        For Each color2 In GetType(Color).GetProperties(System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Static)

            cboBackColor.Items.Add(color2.Name)
        Next
        cboBackColor.EndUpdate()
    End Sub

    Private Sub cboCellBorderColor_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboCellBorderColor.DrawItem

        ' DrawItem can fire with index -1 when there is no item to draw, such as an empty
        ' selection area, and Items(-1) would throw.
        If e.Index < 0 Then
            Exit Sub
        End If

        ' get the item to draw
        Dim Item As String = CStr(cboCellBorderColor.Items(e.Index))
        Dim NewBrush As Brush

        ' get its bounding rectangle for drawing
        Dim Rect As Rectangle = e.Bounds

        ' clear the background	
        If (e.State And DrawItemState.Selected) Then
            ' Fill the whole row first so a selected row shows the highlight color in the margins
            ' around the swatch.
            e.Graphics.FillRectangle(SystemBrushes.Highlight, Rect)
        Else
            e.Graphics.FillRectangle(SystemBrushes.Window, Rect)
        End If
        ' draw it
        Dim ItemBrush As New SolidBrush(Color.FromName(Item))
        ' Shrink the swatch by 16 pixels on each side and 2 at top and bottom. A 200x15 row
        ' becomes a 168x11 swatch, leaving the row background visible as a frame.
        Rect.Inflate(-16, -2)
        e.Graphics.FillRectangle(ItemBrush, Rect)
        e.Graphics.DrawRectangle(Pens.Black, Rect)

        ' draw text
        If CInt(ItemBrush.Color.R) + ItemBrush.Color.G + ItemBrush.Color.B > 384 Then
            ' R+G+B ranges from 0 to 765, and 384 is about half. CInt makes the sum an Integer so
            ' that adding the Byte channels cannot overflow. White gives 765, so its text is
            ' black; Navy (0,0,128) gives 128, so its text is white.
            NewBrush = Brushes.Black
        Else
            NewBrush = Brushes.White
        End If

        e.Graphics.DrawString(Item, cboCellBorderColor.Font, NewBrush, Rect.X, Rect.Y)
        ' The swatch brush is created for each drawn row, so it is released here. The stock
        ' brushes used above are shared and are not disposed.
        ItemBrush.Dispose()

    End Sub

    Private Sub cboGridColor_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboGridColor.DrawItem

        ' Same drawing as the cell border list; keep the three DrawItem handlers in step when
        ' changing one.
        If e.Index < 0 Then
            Exit Sub
        End If

        ' get the item to draw
        Dim Item As String = CStr(cboGridColor.Items(e.Index))
        Dim NewBrush As Brush

        ' get its bounding rectangle for drawing
        Dim Rect As Rectangle = e.Bounds

        ' clear the background
        If (e.State And DrawItemState.Selected) Then
            e.Graphics.FillRectangle(SystemBrushes.Highlight, Rect)
        Else
            e.Graphics.FillRectangle(SystemBrushes.Window, Rect)
        End If

        ' draw it
        Dim ItemBrush As New SolidBrush(Color.FromName(Item))
        Rect.Inflate(-16, -2)
        e.Graphics.FillRectangle(ItemBrush, Rect)
        e.Graphics.DrawRectangle(Pens.Black, Rect)

        ' draw text
        If CInt(ItemBrush.Color.R) + ItemBrush.Color.G + ItemBrush.Color.B > 384 Then
            NewBrush = Brushes.Black
        Else
            NewBrush = Brushes.White
        End If

        e.Graphics.DrawString(Item, cboGridColor.Font, NewBrush, Rect.X, Rect.Y)
        ItemBrush.Dispose()
    End Sub

    Private Sub cboBackColor_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboBackColor.DrawItem

        If e.Index < 0 Then
            Exit Sub
        End If

        ' get the item to draw
        Dim Item As String = CStr(cboBackColor.Items(e.Index))
        Dim NewBrush As Brush

        ' get its bounding rectangle for drawing
        Dim Rect As Rectangle = e.Bounds

        ' clear the background
        If (e.State And DrawItemState.Selected) Then
            e.Graphics.FillRectangle(SystemBrushes.Highlight, Rect)
        Else
            e.Graphics.FillRectangle(SystemBrushes.Window, Rect)
        End If

        ' draw it
        Dim ItemBrush As New SolidBrush(Color.FromName(Item))
        Rect.Inflate(-16, -2)
        e.Graphics.FillRectangle(ItemBrush, Rect)
        e.Graphics.DrawRectangle(Pens.Black, Rect)

        ' draw text
        If CInt(ItemBrush.Color.R) + ItemBrush.Color.G + ItemBrush.Color.B > 384 Then
            NewBrush = Brushes.Black
        Else
            NewBrush = Brushes.White
        End If

        e.Graphics.DrawString(Item, cboBackColor.Font, NewBrush, Rect.X, Rect.Y)
        ItemBrush.Dispose()
    End Sub

    Private Sub cboCellBorderColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCellBorderColor.SelectedIndexChanged
        ' Rebuild the Color from the item's name. FromName returns the named color because every
        ' item was added from a Color property name.
        Dim borderColor As Color = Color.FromName(CStr(Me.cboCellBorderColor.Items(cboCellBorderColor.SelectedIndex)))
        Helpers.WorkspaceHelpers.UserDefineReportForm.Grid1.CellBorderColor = borderColor
    End Sub

    Private Sub cboGridColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGridColor.SelectedIndexChanged
        Dim selectedGridColor As Color = Color.FromName(CStr(Me.cboGridColor.Items(cboGridColor.SelectedIndex)))
        Helpers.WorkspaceHelpers.UserDefineReportForm.Grid1.GridColor = selectedGridColor
    End Sub

    Private Sub cboBackColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBackColor.SelectedIndexChanged
        Dim selectedBackColor As Color = Color.FromName(CStr(Me.cboBackColor.Items(cboBackColor.SelectedIndex)))
        ' Both background colors get the same value so the grid shows the single chosen
        ' background.
        Helpers.WorkspaceHelpers.UserDefineReportForm.Grid1.BackColor1 = selectedBackColor
        Helpers.WorkspaceHelpers.UserDefineReportForm.Grid1.BackColor2 = selectedBackColor
    End Sub

    Private Sub btnSetDefaultColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDefaultColor.Click

        ' Resets the grid to black borders, light gray grid lines and white backgrounds. The combo
        ' boxes keep their current selections.
        Helpers.WorkspaceHelpers.UserDefineReportForm.Grid1.CellBorderColor = Color.Black
        Helpers.WorkspaceHelpers.UserDefineReportForm.Grid1.GridColor = Color.LightGray
        Helpers.WorkspaceHelpers.UserDefineReportForm.Grid1.BackColor1 = Color.White
        Helpers.WorkspaceHelpers.UserDefineReportForm.Grid1.BackColor2 = Color.White
    End Sub


    Private Sub cboFreezeRows_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFreezeRows.ValueChanged
        ' Convert.ToInt32 turns the control's Value into the whole number of frozen rows the grid
        ' takes; frozen columns below work the same way.
        Helpers.WorkspaceHelpers.UserDefineReportForm.Grid1.FrozenRows = Convert.ToInt32(cboFreezeRows.Value)
    End Sub

    Private Sub cboFreezeColumns_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFreezeColumns.ValueChanged
        Helpers.WorkspaceHelpers.UserDefineReportForm.Grid1.FrozenCols = Convert.ToInt32(cboFreezeColumns.Value)
    End Sub

    Private Sub frmUserDefineReport_moreSetting_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help page; F2 switches the report type and closes forms through the helper.
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Called from outside the form to relabel its controls for the current interface language.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)

        Catch eex As Exception
            ' Any failure while applying the language is swallowed, leaving the form usable with
            ' the text it already had.
            Exit Sub
        End Try
    End Sub
End Class
