' Edits the single system-defaults record: an account class of type 4 and two GL account codes,
' one for closing revenue and expense and one for exchange adjustment. Load fills the class combo
' from Account_Class, then reads the first System_Default row to preset the combo and both code
' boxes. Save checks each non-empty code with DatabaseHelper.CodeExists, then updates that first
' row or inserts one. The form adds itself to frmMDI.mFormList at the end of Load and removes
' itself on close.
Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging
Imports Tracking

Public Class frmGLCode_default

    Private Sub frmAccount_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Pairs with the Add at the end of frmAccount_Load.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmAccount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Image loading and centering are wrapped in a Try, so an exception here, such as one
            ' from Image.FromFile for a missing file, is ignored and loading continues.
            Me.btnCancel.Image = Image.FromFile(Application.StartupPath & "\Image\button_cancel.gif")
            Me.btnSave.Image = Image.FromFile(Application.StartupPath & "\Image\button_ok.gif")
            Me.btnInputAECode.Image = Image.FromFile(Application.StartupPath & "\Image\button_list.gif")
            Me.btnInputCRECode.Image = Image.FromFile(Application.StartupPath & "\Image\button_list.gif")
            Me.pbWindow.Image = Image.FromFile(Application.StartupPath & "\Image\Window.gif")

            WorkspaceHelpers.CenterControlsHorizontally(New Control() {Me.btnSave, Me.btnCancel})
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {Me.labelSave, Me.labelCancel})
        Catch

        End Try
        Dim strSQL As String
        Dim daData As OleDb.OleDbDataAdapter
        Dim dtData As DataTable
        Dim drData As DataRow

        ' The display column is built in SQL from code and name, and rows are sorted by that text.
        strSQL = "SELECT intClassPKey,strClassCode," & _
            "strClassCode & ' - ' & strClassName AS strClassCodeClass_desc " & _
            "FROM Account_Class WHERE intClassType=4 ORDER BY strClassCodeClass_desc"
        daData = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        dtData = New DataTable
        daData.Fill(dtData)

        ' Appends three spaces and the primary key to each display string. For example, code "41",
        ' name "Sales" and key 7 become "41 - Sales   7". Sort order was fixed by the query, so
        ' the key does not affect it.
        For Each drData In dtData.Rows
            drData("strClassCodeClass_desc") = drData("strClassCodeClass_desc") & "   " & drData("intClassPKey")
        Next

        Me.intGLCloseRevenueExpenseCodeClass.DataSource = dtData
        Me.intGLCloseRevenueExpenseCodeClass.DisplayMember = "strClassCodeClass_desc"
        Me.intGLCloseRevenueExpenseCodeClass.ValueMember = "intClassPKey"

        ' Only the first row of System_Default is used as the settings record.
        strSQL = "SELECT intAccountClassPKey,strGLCloseRevenueExpense,strGLAdjustExchange " & _
            "FROM System_Default"
        daData = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
        dtData = New DataTable
        daData.Fill(dtData)
        If dtData.Rows.Count > 0 Then
            ' A stored class key that converts to 0 counts as unset. The combo then falls back to
            ' its last item, which is the one with the highest display text under the query's
            ' ORDER BY.
            If Not ImeHelper.ToDoubleOrZero(dtData.Rows(0).Item("intAccountClassPKey")) = 0 Then
                Me.intGLCloseRevenueExpenseCodeClass.SelectedValue = dtData.Rows(0).Item("intAccountClassPKey")
            Else
                If Me.intGLCloseRevenueExpenseCodeClass.Items.Count > 0 Then Me.intGLCloseRevenueExpenseCodeClass.SelectedItem = Me.intGLCloseRevenueExpenseCodeClass.Items(Me.intGLCloseRevenueExpenseCodeClass.Items.Count - 1)
            End If
            Me.strGLCloseRevenueExpense.Text = ImeHelper.ToStringOrEmpty(dtData.Rows(0).Item("strGLCloseRevenueExpense"))
            Me.strGLAdjustExchange.Text = ImeHelper.ToStringOrEmpty(dtData.Rows(0).Item("strGLAdjustExchange"))
        Else
            ' With no settings row at all, the same last-item fallback applies and both code boxes
            ' stay as designed.
            If Me.intGLCloseRevenueExpenseCodeClass.Items.Count > 0 Then Me.intGLCloseRevenueExpenseCodeClass.SelectedItem = Me.intGLCloseRevenueExpenseCodeClass.Items(Me.intGLCloseRevenueExpenseCodeClass.Items.Count - 1)
        End If

        Call ChangeInterfaceLanguage()
        Call WorkspaceHelpers.HideWaiting()

        ' The form is registered only once every step above has run.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub frmAccount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Call WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()

        Try
            Call WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch

        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelCancel.Click, btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelSave.Click, btnSave.Click

        Dim strSQL As String
        Dim daData As OleDb.OleDbDataAdapter
        Dim cbCmdB As OleDb.OleDbCommandBuilder
        Dim dtData As DataTable
        Dim drData As DataRow
        ' Each code is optional. An empty box passes, while a non-empty code must exist or a
        ' warning is shown and nothing is saved. The close code is checked first, so only the
        ' first failing code is reported.
        If Me.strGLCloseRevenueExpense.TextLength > 0 AndAlso Not DatabaseHelper.CodeExists(strGLCloseRevenueExpense.Text) Then
            MessageBox.Show(AuditLog.FormatRecordText(80, strGLCloseRevenueExpense.Text, "科目"), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Me.strGLAdjustExchange.TextLength > 0 AndAlso Not DatabaseHelper.CodeExists(strGLAdjustExchange.Text) Then
            MessageBox.Show(AuditLog.FormatRecordText(80, strGLAdjustExchange.Text, "科目"), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            Call WorkspaceHelpers.ShowWaiting("Saving data")
            ' SELECT * gives the OleDbCommandBuilder the columns it needs to generate the UPDATE
            ' and INSERT commands used by daData.Update.
            strSQL = "SELECT * FROM System_Default"
            daData = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            cbCmdB = New OleDb.OleDbCommandBuilder(daData)
            dtData = New DataTable
            daData.Fill(dtData)
            ' Repeated saves edit the existing first row instead of adding new ones.
            If dtData.Rows.Count > 0 Then
                drData = dtData.Rows(0)
                drData("intAccountClassPKey") = Me.intGLCloseRevenueExpenseCodeClass.SelectedValue
                drData("strGLCloseRevenueExpense") = Me.strGLCloseRevenueExpense.Text
                ' An empty exchange code is stored as DBNull, whereas the close code is written as
                ' its text.
                drData("strGLAdjustExchange") = ImeHelper.EmptyStringToDbNull(Me.strGLAdjustExchange.Text)
            Else
                drData = dtData.NewRow
                drData("intAccountClassPKey") = Me.intGLCloseRevenueExpenseCodeClass.SelectedValue
                drData("strGLCloseRevenueExpense") = Me.strGLCloseRevenueExpense.Text
                drData("strGLAdjustExchange") = ImeHelper.EmptyStringToDbNull(Me.strGLAdjustExchange.Text)
                dtData.Rows.Add(drData)
            End If
            ' Writes the one modified or added row back to System_Default.
            daData.Update(dtData)
            Call WorkspaceHelpers.HideWaiting()
            Me.Close()
        Catch
            ' On an exception the error is logged and the form stays open. HideWaiting below runs
            ' on both the success and failure paths.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnSave_Click , ", MessageBoxIcon.Warning, False)
        End Try
        Call WorkspaceHelpers.HideWaiting()

    End Sub

    Private Sub strGLCloseRevenueExpense_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strGLCloseRevenueExpense.TextChanged
        If Me.strGLCloseRevenueExpense.TextLength > 0 Then
            ' Shows the code, a full-width space and the name returned by GetLookupName. An empty
            ' box clears the label.
            Me.strGLCloseRevenueExpense_desc.Text = Me.strGLCloseRevenueExpense.Text & "　" & DatabaseHelper.GetLookupName(Me.strGLCloseRevenueExpense.Text)
        Else
            Me.strGLCloseRevenueExpense_desc.Text = ""
        End If
    End Sub

    Private Sub strGLAdjustExchange_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strGLAdjustExchange.TextChanged
        If Me.strGLAdjustExchange.TextLength > 0 Then
            Me.strGLAdjustExchange_desc.Text = Me.strGLAdjustExchange.Text & "　" & DatabaseHelper.GetLookupName(Me.strGLAdjustExchange.Text)
        Else
            Me.strGLAdjustExchange_desc.Text = ""
        End If
    End Sub

    Private Sub btnInputCRECode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInputCRECode.Click

        Dim strAccount As String
        ' Passes the current code to the picker. An empty result keeps the old text, and a new
        ' value fires TextChanged, which refreshes the description label.
        strAccount = DatabaseHelper.PromptForGlCode(Me.strGLCloseRevenueExpense.Text, Me)
        If strAccount.Length > 0 Then Me.strGLCloseRevenueExpense.Text = strAccount

    End Sub

    Private Sub btnInputAECode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInputAECode.Click
        Dim strAccount As String
        ' Works the same way as the close-code picker, but for the exchange-adjustment box.
        strAccount = DatabaseHelper.PromptForGlCode(Me.strGLAdjustExchange.Text, Me)
        If strAccount.Length > 0 Then Me.strGLAdjustExchange.Text = strAccount

    End Sub

End Class
