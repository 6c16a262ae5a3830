' Routes a multi-column ledger calculation to the all, debit or credit routine chosen by
' intExpend, passing every other argument through unchanged.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.OleDb
Imports FlexCell

Partial Public Class frmAccountBook_multiColumnAccount
    Inherits System.Windows.Forms.Form

    '0:all 1:debit 2:credit

    Public Sub CalcShowResult(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strStartCode As String, _
                              ByVal intExpend As Integer, _
                              ByVal intCodeGrade As Integer, ByVal fIncludeUnpostData As Boolean, ByVal fIncludeYearSummary As Boolean)
        ' The mode is saved in _currentIndex before dispatch, so it is recorded even when no case
        ' runs.
        _currentIndex = intExpend
        ' An intExpend other than 0, 1 or 2 matches no case, so nothing is calculated.
        Select Case _currentIndex
            Case 0
                Me.CalcShow_all(strStartDate, strEndDate, strStartCode, intCodeGrade, fIncludeUnpostData, fIncludeYearSummary)
            Case 1
                Me.CalcShow_debit(strStartDate, strEndDate, strStartCode, intCodeGrade, fIncludeUnpostData, fIncludeYearSummary)
            Case 2
                Me.CalcShow_credit(strStartDate, strEndDate, strStartCode, intCodeGrade, fIncludeUnpostData, fIncludeYearSummary)
        End Select
    End Sub
End Class
