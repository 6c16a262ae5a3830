' Stand-in for Microsoft Excel's automation objects (Microsoft.Office.Interop.Excel: Application,
' ApplicationClass, Workbooks, Workbook, Window). Excel is a host program that cannot be had here.
' The stand-in keeps every value an export writes and, once the export hands the workbook to the
' user (Visible = True), saves the sheet as a CSV file in the program's ouTPutDATa folder, so an
' export can be read back. Formatting is accepted and ignored.
Namespace Global.Microsoft.Office.Interop.Excel

    Public Class Application
        Private ReadOnly _workbooks As New Workbooks()
        Private ReadOnly _window As New Window()
        Private _visible As Boolean
        Private _watching As Boolean

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _workbooks
            End Get
        End Property

        ' Object, as in Excel: everything below the sheet is reached by late binding.
        Public ReadOnly Property ActiveSheet As Object
            Get
                If _workbooks.ActiveWorkbook Is Nothing Then Return Nothing
                Return _workbooks.ActiveWorkbook.ActiveSheet
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As Window
            Get
                Return _window
            End Get
        End Property

        ' Showing Excel hands the workbooks to the user: from then on each workbook is saved as a
        ' file whenever the program is idle after a change, so the file holds what the export wrote.
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                If value AndAlso Not _watching Then
                    _watching = True
                    AddHandler Global.System.Windows.Forms.Application.Idle, AddressOf SaveShownWorkbooks
                End If
            End Set
        End Property

        Private Sub SaveShownWorkbooks(ByVal sender As Object, ByVal e As EventArgs)
            If Not _visible Then Return
            For Each book As Workbook In _workbooks.Items
                If book.Dirty Then book.SaveAsCsv()
            Next
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Friend ReadOnly Items As New List(Of Workbook)
        Friend ActiveWorkbook As Workbook

        Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
            Dim book As New Workbook(Items.Count + 1)
            Items.Add(book)
            ActiveWorkbook = book
            Return book
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly _number As Integer
        Private _fileName As String
        Friend ReadOnly ActiveSheet As Worksheet
        Friend Dirty As Boolean = True

        Friend Sub New(ByVal number As Integer)
            _number = number
            ActiveSheet = New Worksheet(Me)
        End Sub

        ' The file goes to the ouTPutDATa folder that frmMDI makes beside the program (else beside
        ' the program), named after the sheet and the time of the first save.
        Friend Sub SaveAsCsv()
            If _fileName Is Nothing Then
                Dim folder As String = System.IO.Path.Combine(Global.System.Windows.Forms.Application.StartupPath, "ouTPutDATa")
                If Not System.IO.Directory.Exists(folder) Then folder = Global.System.Windows.Forms.Application.StartupPath
                Dim name As String = ActiveSheet.Name
                For Each bad As Char In System.IO.Path.GetInvalidFileNameChars()
                    name = name.Replace(bad, "_"c)
                Next
                If name.Trim().Length = 0 Then name = "Book" & _number
                _fileName = System.IO.Path.Combine(folder, name & "_" & Now.ToString("yyyyMMdd_HHmmss_fff") & ".csv")
            End If
            Dirty = False
            System.IO.File.WriteAllText(_fileName, ActiveSheet.ToCsv(), New System.Text.UTF8Encoding(True))
        End Sub
    End Class

    Public Class Window
        Public Property SplitRow As Integer
        Public Property SplitColumn As Integer
        Public Property FreezePanes As Boolean
        Public Property ScrollRow As Integer
    End Class

End Namespace
