Imports SolleVik

Namespace Global.Accounting
''' <summary>
''' Texts used by frmAccountBook_qtySubsidiaryLedger_filter, which imports Accounting.
''' </summary>
Public NotInheritable Class Constants

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The image folder, appended to Application.StartupPath (which has no trailing backslash).
    ''' </summary>
    Public Const ImagePath As String = "\Images\"

    ''' <summary>
    ''' Separates an account code from its description in the code boxes, e.g. "1001/Cash".
    ''' </summary>
    Public Const slash As String = "/"

End Class
End Namespace
