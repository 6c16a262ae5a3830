' Windows form whose Dispose releases the designer component container before the base form, and
' which keeps public report-ID and modified fields and private busy, formula-table, tooltip and
' file-path state.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmUserDefineReport
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose, not from finalization.
            If disposing Then
                If Not (_components Is Nothing) Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' Sits in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region
    Public mintReportID As Integer
    Public mfModified As Boolean

    Private _isBusy As Boolean
    Private _formulaTable As DataTable

    Private _toolTip2 As System.Windows.Forms.ToolTip

    Private _filePath As String
End Class
