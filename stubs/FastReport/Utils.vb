' Stand-in for FastReport's utility classes (FastReport.Utils: UIStyle, Res, Config, XmlItem;
' FastReport .NET is not to be had here).
Namespace Global.FastReport.Utils

    Public Enum UIStyle
        Office2007Blue
    End Enum

    ' Res holds the texts of FastReport's own windows. The stand-in's preview has no texts of its
    ' own to translate, so loading a locale changes nothing.
    Public Class Res
        Public Shared Sub LoadLocale(ByVal fileName As String)
        End Sub

        Public Shared Sub LoadEnglishLocale()
        End Sub
    End Class

    ' The engine's configuration tree.
    Public Class Config
        Private Shared ReadOnly _root As New XmlItem()

        Public Shared ReadOnly Property Root As XmlItem
            Get
                Return _root
            End Get
        End Property
    End Class

    Public Class XmlItem
        Private _name As String = ""
        Private ReadOnly _items As New List(Of XmlItem)
        Private ReadOnly _props As New Dictionary(Of String, String)

        ' The child item of that name, made when there is none yet.
        Public Function FindItem(ByVal name As String) As XmlItem
            For Each item As XmlItem In _items
                If item._name = name Then Return item
            Next
            Dim child As New XmlItem()
            child._name = name
            _items.Add(child)
            Return child
        End Function

        Public Sub SetProp(ByVal key As String, ByVal value As String)
            _props(key) = value
        End Sub
    End Class

End Namespace
