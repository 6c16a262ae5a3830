' Backs a form for setting up company accounts: the Cancel button and label close it, and Save
' runs one of two save routines depending on the checkImportBusinessTemplat checkbox. A separate
' helper runs a fixed series of stored SQL statements against the database, one after another,
' each on the connection DatabaseModule supplies.
Partial Public Class frmGLInitiateCompanyAccount
    Inherits System.Windows.Forms.Form

#Region "Cancel & Close"
    ''' <summary>
    ''' Clicks on both the button and the label land here, so either one closes the form.
    ''' </summary>
    Private Sub OnCancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub
#End Region

#Region "Save Action"
    Private Sub OnSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Exactly one routine runs per click: a checked box picks SaveInitialCompanyAccount, and a
        ' clear box picks SaveInitialAccountData.
        Select Case checkImportBusinessTemplat.Checked
            Case False
                SaveInitialAccountData()
            Case True
                SaveInitialCompanyAccount()
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Despite its name, this loads no text into controls. It runs nine stored statements from
    ''' StringTable in the order listed, each on the connection DatabaseModule.OpenUseConn() returns at that
    ''' call, and reads no results.
    ''' </summary>
    Private Sub LoadLocalizedText()
        ' Nothing here catches exceptions, so if a call throws, the statements after it do not
        ' run.
        FinanceCommands.SqlExecutor.SqlAction(StringTable.GetString(340918), AppConfig.DatabaseModule.OpenUseConn())
        FinanceCommands.SqlExecutor.SqlAction(StringTable.GetString(340982), AppConfig.DatabaseModule.OpenUseConn())
        FinanceCommands.SqlExecutor.SqlAction(StringTable.GetString(341044), AppConfig.DatabaseModule.OpenUseConn())
        FinanceCommands.SqlExecutor.SqlAction(StringTable.GetString(341092), AppConfig.DatabaseModule.OpenUseConn())
        FinanceCommands.SqlExecutor.SqlAction(StringTable.GetString(341134), AppConfig.DatabaseModule.OpenUseConn())
        FinanceCommands.SqlExecutor.SqlAction(StringTable.GetString(341194), AppConfig.DatabaseModule.OpenUseConn())
        FinanceCommands.SqlExecutor.SqlAction(StringTable.GetString(341246), AppConfig.DatabaseModule.OpenUseConn())
        FinanceCommands.SqlExecutor.SqlAction(StringTable.GetString(341296), AppConfig.DatabaseModule.OpenUseConn())
        FinanceCommands.SqlExecutor.SqlAction(StringTable.GetString(341368), AppConfig.DatabaseModule.OpenUseConn())
    End Sub

End Class
