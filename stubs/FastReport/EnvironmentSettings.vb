' Stand-in for FastReport's environment settings component and the settings objects it holds
' (FastReport .NET, not to be had here). The settings are kept as given; the stand-in's preview
' has no designer, e-mail export or styled window to apply them to.
Namespace Global.FastReport
    Public Class EnvironmentSettings
        Inherits System.ComponentModel.Component

        Public Property DesignerSettings As FastReport.Design.DesignerSettings
        Public Property EmailSettings As FastReport.Export.Email.EmailSettings
        Public Property PreviewSettings As PreviewSettings
        Public Property ReportSettings As ReportSettings
        Public Property UIStyle As FastReport.Utils.UIStyle
    End Class

    Public Class PreviewSettings
        Public Property Buttons As PreviewButtons
        Public Property FastScrolling As Boolean
        Public Property Icon As Icon
        Public Property Text As String = ""
    End Class

    Public Class ReportSettings
    End Class
End Namespace

Namespace Global.FastReport.Design
    Public Class DesignerSettings
        Public Property ApplicationConnection As System.Data.Common.DbConnection
        Public Property DefaultFont As Font
        Public Property Icon As Icon
        Public Property Restrictions As DesignerRestrictions
        Public Property Text As String = ""
    End Class

    Public Class DesignerRestrictions
    End Class
End Namespace

Namespace Global.FastReport.Export.Email
    Public Class EmailSettings
        Public Property Address As String = ""
        Public Property Host As String = ""
        Public Property MessageTemplate As String = ""
        Public Property Name As String = ""
        Public Property Password As String = ""
        Public Property UserName As String = ""
    End Class
End Namespace
