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

   ''' <summary>
   ''' F1 opens help and F2 switches the report type; all other keys are ignored.
   ''' </summary>
   Private Sub OnFormKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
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
