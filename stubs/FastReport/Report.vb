' Stand-in for FastReport's Report (FastReport .NET, not to be had here) and the data dictionary it
' holds (FastReport.Data). A renderer is not rebuilt: the report reads the connections named in
' its layout file, keeps the data and parameter values the program hands it, and Show lists them
' in its preview control, or in a preview window of its own when none is set.
Namespace Global.FastReport

    Public Class Report
        Inherits System.ComponentModel.Component

        Private ReadOnly _dictionary As New Global.FastReport.Data.Dictionary()
        Private ReadOnly _data As New List(Of KeyValuePair(Of String, DataTable))
        Private ReadOnly _parameters As New List(Of KeyValuePair(Of String, Object))
        Private _fileName As String = ""

        Public Property Preview As Global.FastReport.Preview.PreviewControl

        Public ReadOnly Property Dictionary As Global.FastReport.Data.Dictionary
            Get
                Return _dictionary
            End Get
        End Property

        ' The layout is FastReport's XML; its Dictionary element holds the connections, each an
        ' element named ...Connection with a ConnectionString attribute.
        Public Sub Load(ByVal fileName As String)
            Dim layout As New System.Xml.XmlDocument()
            layout.LoadXml(System.IO.File.ReadAllText(fileName))
            _fileName = fileName
            _dictionary.Connections.Clear()
            For Each node As System.Xml.XmlNode In layout.SelectNodes("//Dictionary/*")
                If node.LocalName.EndsWith("Connection") Then
                    Dim connection As New Global.FastReport.Data.DataConnectionBase()
                    If node.Attributes("ConnectionString") IsNot Nothing Then connection.ConnectionString = node.Attributes("ConnectionString").Value
                    _dictionary.Connections.Add(connection)
                End If
            Next
        End Sub

        Public Sub RegisterData(ByVal data As DataTable, ByVal name As String)
            _data.RemoveAll(Function(item) item.Key = name)
            _data.Add(New KeyValuePair(Of String, DataTable)(name, data))
        End Sub

        Public Sub SetParameterValue(ByVal complexName As String, ByVal value As Object)
            _parameters.RemoveAll(Function(item) item.Key = complexName)
            _parameters.Add(New KeyValuePair(Of String, Object)(complexName, value))
        End Sub

        Public Sub Show()
            Dim title As String = System.IO.Path.GetFileNameWithoutExtension(_fileName)
            If Preview IsNot Nothing Then
                Preview.ShowData(title, _data, _parameters)
                Return
            End If
            Dim window As New Form()
            window.Text = title
            window.Size = New Size(800, 600)
            Dim control As New Global.FastReport.Preview.PreviewControl()
            control.Dock = DockStyle.Fill
            window.Controls.Add(control)
            control.ShowData(title, _data, _parameters)
            window.Show()
        End Sub
    End Class

End Namespace

Namespace Global.FastReport.Data

    Public Class Dictionary
        Private ReadOnly _connections As New ConnectionCollection()

        Public ReadOnly Property Connections As ConnectionCollection
            Get
                Return _connections
            End Get
        End Property
    End Class

    Public Class ConnectionCollection
        Inherits System.Collections.ObjectModel.Collection(Of DataConnectionBase)
    End Class

    Public Class DataConnectionBase
        Public Property ConnectionString As String = ""
    End Class

End Namespace
