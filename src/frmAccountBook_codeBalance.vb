' A form with export and print toolbar items and a title label. It shows a balance report for a
' date range, a currency and a code grade. CalcShowResult first stores its arguments in fields and
' then runs one of two calculation routines.
Partial Public Class frmAccountBook_codeBalance
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnExport As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnExportGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportDirect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labelTitle As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' These fields keep the arguments of the last CalcShowResult call. They stay unset until that
    ''' method first runs.
    ''' </summary>
    Private StartDate As String
    Private EndDate As String
    Private BalanceType As String
    Private _codeGrade As Integer
    Private _includeSubordinate As Boolean
    Private _groupByTotal As Boolean
    Private bsDayLog As New BindingSource
    Private gDTLUsrCodeBalance As DataTable

    Public Sub CalcShowResult(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strCurrency As String, ByVal intCodeGrade As Integer, ByVal fIncludeUnpostData As Boolean, ByVal fGroupByTotal As Boolean)
        StartDate = strStartDate
        EndDate = strEndDate
        BalanceType = strCurrency
        _codeGrade = intCodeGrade
        _includeSubordinate = fIncludeUnpostData
        _groupByTotal = fGroupByTotal

        ' True runs only the total grouping and False only the monthly grouping. The fields are
        ' already assigned before either routine starts.
        If (fGroupByTotal) Then
            Calc_GroupByTotal(strStartDate, strEndDate, strCurrency, intCodeGrade, fIncludeUnpostData)
        Else
            Calc_GroupByMonth(strStartDate, strEndDate, strCurrency, intCodeGrade, fIncludeUnpostData)
        End If
    End Sub

End Class
