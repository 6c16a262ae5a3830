' Rolls grouped transaction totals into the DailyBalance table, one record per segment mask and
' transaction date. One query sums AccountSegAnalysis amounts per SegMask and TranDate, together
' with an opening figure taken from Account. Each resulting row then loads its matching
' DailyBalance record, inserts or adjusts it, and writes it back through a command builder. Any
' exception is logged, shown to the user and reported as False.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.Common
Imports FlexCell
Imports FastReport
Imports AppConfig
Imports DataConversion
Imports Logging

Partial Public Class frmAccountBook_codeBalance
    Inherits System.Windows.Forms.Form

#Region "Private variables"

#End Region

#Region "Private functions"

    ''' <summary>
    ''' Rows already written stay saved if a later row throws, so False can follow partial changes.
    ''' </summary>
    Private Function UpdateAccountBalances() As Boolean
        Try
            Dim GetDeferTran As String
            Dim cmdDeferTran As New OleDb.OleDbCommand()


            ' Because of Option Compare Text this comparison ignores case, so "all" also takes
            ' this branch.
            If BalanceType = "ALL" Then
                GetDeferTran = "select SegMask,TranDate,sum(Amount),Beg =(select AggrMonthOpenBalance from Account where SegMask = ?" _
                               & ")  From AccountSegAnalysis where SegMask like ?" _
                               & " Group by SegMask,TranDate,Beg Order by TranDate"
                ' OleDb binds parameters by position rather than by name, so they must be added in
                ' question-mark order.
                cmdDeferTran.Parameters.AddWithValue("@p1", BalanceType)
                cmdDeferTran.Parameters.AddWithValue("@p2", BalanceType)
            Else
                ' Here the opening figure is the account's opening balance plus all matching
                ' amounts dated before the start date.
                GetDeferTran = "select SegMask,TranDate,sum(Amount),Beg =(select ( Select AggrMonthOpenBalance from Account where SegMask = ?" _
                               & " )+ Sum(Amount) from AccountSegAnalysis where SegMask Like ?" & "  And TranDate < Convert(smalldatetime, ?" _
                               & ") )  From AccountSegAnalysis Group by SegMask,TranDate,Beg Order by TranDate"
                cmdDeferTran.Parameters.AddWithValue("@p1", BalanceType)
                cmdDeferTran.Parameters.AddWithValue("@p2", BalanceType)
                cmdDeferTran.Parameters.AddWithValue("@p3", Me.StartDate & " ")
            End If

            cmdDeferTran.CommandText = GetDeferTran
            cmdDeferTran.Connection = DatabaseModule.OpenUseConn()

            Dim adp As New OleDb.OleDbDataAdapter(cmdDeferTran)
            Dim Datatable As New DataTable
            adp.Fill(Datatable)

            Dim expression As String

            ' Each row holds SegMask at index 0, then TranDate, the summed amount, and the opening
            ' figure at index 3.
            For Each row As DataRow In Datatable.Rows

                expression = "select * from DailyBalance where SegMask like ? and TranDate like ?"

                Dim cmdApplyBase As New OleDb.OleDbCommand(expression, DatabaseModule.OpenUseConn())
                cmdApplyBase.Parameters.AddWithValue("@p1", row(0).ToString())
                cmdApplyBase.Parameters.AddWithValue("@p2", CDate(row("TranDate")).ToString("yyyyMMdd"))

                Dim adpapplybase As New OleDb.OleDbDataAdapter(cmdApplyBase)
                ' The command builder supplies the insert and update commands that the later
                ' Update call needs.
                Dim cb As New OleDb.OleDbCommandBuilder(adpapplybase)
                Dim dt As New DataTable

                adpapplybase.Fill(dt)

                ' A missing record is created with its daily opening at zero and the other
                ' balances set to the opening figure.
                If dt.Rows.Count = 0 Then
                    Dim drapplybase As DataRow
                    drapplybase = dt.NewRow
                    drapplybase("SegMask") = row(0)
                    drapplybase("TranDate") = row("TranDate")
                    drapplybase("TotalDBalanceOpen") = 0
                    drapplybase("TotalDBalanceClose") = ImeHelper.ToDoubleOrZero(row(3))
                    drapplybase("TotalMBalanceOpen") = ImeHelper.ToDoubleOrZero(row(3))
                    drapplybase("TotalMBalanceClose") = ImeHelper.ToDoubleOrZero(row(3))
                    drapplybase("TotalDMovement") = ImeHelper.ToDoubleOrZero(row(3))
                    ' Close and open both hold the opening figure here, so they cancel. With 500
                    ' in each, the movement stays at whatever the unset column converts to.
                    drapplybase("TotalMMovement") = ImeHelper.ToDoubleOrZero(drapplybase("TotalMMovement")) + ImeHelper.ToDoubleOrZero(drapplybase("TotalMBalanceClose")) - ImeHelper.ToDoubleOrZero(drapplybase("TotalMBalanceOpen"))
                    drapplybase("Beg") = row(3)
                    dt.Rows.Add(drapplybase)
                Else
                    Dim drapplybase As DataRow
                    drapplybase = dt.Rows(0)
                    ' Each existing balance is raised by the opening figure. For example, a daily
                    ' open of 100 and close of 150 with a figure of 20 become 120 and 170.
                    drapplybase("TotalDBalanceOpen") = ImeHelper.ToDoubleOrZero(drapplybase("TotalDBalanceOpen")) + ImeHelper.ToDoubleOrZero(row(3))
                    drapplybase("TotalDBalanceClose") = ImeHelper.ToDoubleOrZero(drapplybase("TotalDBalanceClose")) + ImeHelper.ToDoubleOrZero(row(3))
                    drapplybase("TotalMBalanceOpen") = ImeHelper.ToDoubleOrZero(drapplybase("TotalMBalanceOpen")) + ImeHelper.ToDoubleOrZero(row(3))
                    drapplybase("TotalMBalanceClose") = ImeHelper.ToDoubleOrZero(drapplybase("TotalMBalanceClose")) + ImeHelper.ToDoubleOrZero(row(3))
                    ' Open and close rose by the same amount, so the added difference stays 50 in
                    ' that example.
                    drapplybase("TotalDMovement") = ImeHelper.ToDoubleOrZero(drapplybase("TotalDMovement")) + ImeHelper.ToDoubleOrZero(drapplybase("TotalDBalanceClose")) - ImeHelper.ToDoubleOrZero(drapplybase("TotalDBalanceOpen"))
                    drapplybase("Beg") = row(3)

                End If
                ' Writes the one new or changed row back to DailyBalance.
                adpapplybase.Update(dt)


            Next

            Return True
        Catch ex As Exception
            ' The error is logged before the user is told.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".UpdateAccountBalances", MessageBoxIcon.Exclamation, False)
            MessageBox.Show("An error occurred while updating the balances.", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

#End Region

End Class
