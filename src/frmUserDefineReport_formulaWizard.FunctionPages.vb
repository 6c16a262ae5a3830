Option Compare Text

Partial Public Class frmUserDefineReport_formulaWizard
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Inserts the selected extended function into the formula. The list is reset to its first item
   ''' when nothing is chosen, so that item must exist.
   ''' </summary>
   Private Sub OnMiscFunctionClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnterFormula4.Click
      If listMiscFunction.SelectedItems.Count = 0 Then
         MsgBox(Logging.AuditLog.FormatRecordText(237L, "You must select one extended function", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
         ' Preselects the first function so the next click has a choice to insert.
         listMiscFunction.Items(0).Selected = True
         Exit Sub
      Else
         If Text2.TextHelper.Right(txtFormula.Text, 1) = "" Then
            MsgBox("No more inputs", MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            Exit Sub
         Else
            ' Only the first selected item is inserted, even if several are selected.
            Dim txtFunction As String = listMiscFunction.SelectedItems(0).Text
            InsertText(txtFunction)
         End If
      End If
   End Sub

   Private Sub OnMiscFunctionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listMiscFunction.SelectedIndexChanged
      If listMiscFunction.SelectedItems.Count = 0 Then Exit Sub
      ' The hidden method and parameter columns describe the chosen function.
      labelFunctionDesc4.Text = listMiscFunction.SelectedItems(0).SubItems(1).Text & "(" & listMiscFunction.SelectedItems(0).SubItems(2).Text & ")"
   End Sub

   ''' <summary>
   ''' Shows the chosen math function's name and the boxes for its arguments: ABS takes one value,
   ''' SUM, AVG, MAX and MIN take a range of cells, any other function as many parameters as its
   ''' hidden MFCODE column counts (up to six).
   ''' </summary>
   Private Sub OnMathFunctionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listMathFunction.SelectedIndexChanged
      If listMathFunction.SelectedItems.Count = 0 Then Exit Sub
      Dim item As ListViewItem = listMathFunction.SelectedItems(0)
      labelFunctionDesc1.Text = item.SubItems(1).Text
      Dim isAbs As Boolean = (item.Text = "ABS")
      Dim isRange As Boolean = (item.Text = "SUM" Or item.Text = "AVG" Or item.Text = "MAX" Or item.Text = "MIN")
      labelAbsPrm.Visible = isAbs
      txtAbsPrm.Visible = isAbs
      labelStartCell.Visible = isRange
      txtStartCell.Visible = isRange
      labelEndCell.Visible = isRange
      txtEndCell.Visible = isRange
      Dim labels() As Control = {labelMathPrm1, labelMathPrm2, labelMathPrm3, labelMathPrm4, labelMathPrm5, labelMathPrm6}
      Dim boxes() As Control = {txtMathPrm1, txtMathPrm2, txtMathPrm3, txtMathPrm4, txtMathPrm5, txtMathPrm6}
      For i As Integer = 0 To 5
         labels(i).Visible = Not isAbs And Not isRange And i < Val(item.SubItems(2).Text)
         boxes(i).Visible = labels(i).Visible
      Next
   End Sub

   ''' <summary>
   ''' Inserts the chosen math function with the arguments typed for it, e.g. "ROUND(C5,2)",
   ''' "ABS(C5)" or "SUM(C1:C5)".
   ''' </summary>
   Private Sub OnMathFunctionClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnterFormula_math.Click
      If listMathFunction.SelectedItems.Count = 0 Then
         listMathFunction.Focus()
         Exit Sub
      End If
      Dim item As ListViewItem = listMathFunction.SelectedItems(0)
      Dim args As String
      Select Case item.Text
         Case "ABS"
            args = txtAbsPrm.Text
         Case "SUM", "AVG", "MAX", "MIN"
            args = txtStartCell.Text & ":" & txtEndCell.Text
         Case Else
            Dim prms() As String = {txtMathPrm1.Text, txtMathPrm2.Text, txtMathPrm3.Text, txtMathPrm4.Text, txtMathPrm5.Text, txtMathPrm6.Text}
            ReDim Preserve prms(CInt(Math.Min(6, Val(item.SubItems(2).Text))) - 1)
            args = String.Join(",", prms)
      End Select
      InsertText(item.Text & "(" & args & ")")
   End Sub

   ''' <summary>
   ''' Entering the page picks the first cash flow when none is chosen, so its amount shows.
   ''' </summary>
   Private Sub OnCashFlowPageEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pageCashFlow.Enter
      If listCashFlow.SelectedItems.Count = 0 And listCashFlow.Items.Count > 0 Then listCashFlow.Items(0).Selected = True
   End Sub

   Private Sub OnCashFlowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listCashFlow.SelectedIndexChanged
      If listCashFlow.SelectedItems.Count = 0 Then Exit Sub
      ' The hidden third column is the cash flow's amount (CFCOAMT), which distributing the
      ' period's vouchers to the cash flows totals.
      labelCashFlowDesc.Text = listCashFlow.SelectedItems(0).SubItems(1).Text & vbCrLf & listCashFlow.SelectedItems(0).SubItems(2).Text
   End Sub

   ''' <summary>
   ''' A chosen cash-flow item goes in as its code, in the form the account page gives it
   ''' ("[JY27]CASHFLOW_ITEM"); otherwise the chosen cash flow goes in as its amount.
   ''' </summary>
   Private Sub OnCashFlowClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnterFormula_cashFlow.Click
      If listCashFlowItem.SelectedItems.Count > 0 Then
         InsertText("[" & listCashFlowItem.SelectedItems(0).Text & "]CASHFLOW_ITEM")
      ElseIf listCashFlow.SelectedItems.Count > 0 Then
         InsertText(CStr(Val(listCashFlow.SelectedItems(0).SubItems(2).Text)))
      End If
   End Sub

   ''' <summary>
   ''' F1 opens help and F2 switches the report type; all other keys are ignored.
   ''' </summary>
   Private Sub OnFormKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
      If e.KeyCode = Keys.F1 Then
         Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
      ElseIf e.KeyCode = Keys.F2 Then
         Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
      End If
   End Sub

   Public Sub ChangeInterfaceLanguage()
      ' Any exception skips the remaining steps and never reaches the caller.
      Try
         Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
         ' The report type picks which set of five statements runs.
         If Helpers.WorkspaceHelpers.ReportType = "" Then
            FinanceCommands.SqlExecutor.SqlAction("", AppConfig.DatabaseModule.OpenUseConn())
            FinanceCommands.SqlExecutor.SqlAction("", AppConfig.DatabaseModule.OpenUseConn())
            FinanceCommands.SqlExecutor.SqlAction("", AppConfig.DatabaseModule.OpenUseConn())
            FinanceCommands.SqlExecutor.SqlAction("", AppConfig.DatabaseModule.OpenUseConn())
            FinanceCommands.SqlExecutor.SqlAction("", AppConfig.DatabaseModule.OpenUseConn())
         ElseIf Helpers.WorkspaceHelpers.ReportType = "" Then
            FinanceCommands.SqlExecutor.SqlAction("", AppConfig.DatabaseModule.OpenUseConn())
            FinanceCommands.SqlExecutor.SqlAction("", AppConfig.DatabaseModule.OpenUseConn())
            FinanceCommands.SqlExecutor.SqlAction("", AppConfig.DatabaseModule.OpenUseConn())
            FinanceCommands.SqlExecutor.SqlAction("", AppConfig.DatabaseModule.OpenUseConn())
            FinanceCommands.SqlExecutor.SqlAction("", AppConfig.DatabaseModule.OpenUseConn())
         Else
            FinanceCommands.SqlExecutor.SqlAction("", AppConfig.DatabaseModule.OpenUseConn())
            FinanceCommands.SqlExecutor.SqlAction("", AppConfig.DatabaseModule.OpenUseConn())
            FinanceCommands.SqlExecutor.SqlAction("", AppConfig.DatabaseModule.OpenUseConn())
            FinanceCommands.SqlExecutor.SqlAction("", AppConfig.DatabaseModule.OpenUseConn())
            FinanceCommands.SqlExecutor.SqlAction("", AppConfig.DatabaseModule.OpenUseConn())
         End If

      Catch
      End Try
   End Sub

End Class
