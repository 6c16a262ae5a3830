' Stand-in for FastReport's preview control (the report engine is not to be had here). It shows
' what the report was given: the parameter values above, and each registered table's rows on a
' page of their own.
Namespace Global.FastReport.Preview
    Public Class PreviewControl
        Inherits UserControl

        ''' <summary>
        ''' Buttons and UIStyle are only stored. This control has no toolbar or styling for them to
        ''' act on, unlike FastReport's preview.
        ''' </summary>
        Public Property Buttons As FastReport.PreviewButtons
        Public Property UIStyle As FastReport.Utils.UIStyle

        Friend Sub ShowData(ByVal title As String, ByVal tables As List(Of KeyValuePair(Of String, DataTable)), ByVal parameters As List(Of KeyValuePair(Of String, Object)))
            For Each old As Control In New List(Of Control)(Controls.Cast(Of Control)())
                Controls.Remove(old)
                old.Dispose()
            Next

            Dim pages As New TabControl()
            pages.Dock = DockStyle.Fill
            For Each table As KeyValuePair(Of String, DataTable) In tables
                Dim page As New TabPage(table.Key & " (" & table.Value.Rows.Count & ")")
                Dim grid As New DataGridView()
                grid.Dock = DockStyle.Fill
                grid.ReadOnly = True
                grid.AllowUserToAddRows = False
                grid.AllowUserToDeleteRows = False
                grid.DataSource = table.Value
                page.Controls.Add(grid)
                pages.TabPages.Add(page)
            Next
            Controls.Add(pages)

            Dim lines As New List(Of String)
            lines.Add(title)
            For Each parameter As KeyValuePair(Of String, Object) In parameters
                lines.Add(parameter.Key & " = " & Convert.ToString(parameter.Value))
            Next
            Dim heading As New TextBox()
            heading.Multiline = True
            heading.ReadOnly = True
            heading.Dock = DockStyle.Top
            heading.Lines = lines.ToArray()
            heading.Height = (lines.Count + 1) * heading.Font.Height
            Controls.Add(heading)
        End Sub
    End Class
End Namespace

Namespace Global.FastReport
    <Flags()> Public Enum PreviewButtons
        None = 0
        Print = 1
        Open = 2
        Save = 4
        Email = 8
        Find = 16
        Zoom = 32
        Outline = 64
        PageSetup = 128
        Edit = 256
        Watermark = 512
        Navigator = 1024
        Close = 2048
    End Enum
End Namespace
