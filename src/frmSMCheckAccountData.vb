' Runs a user-selected series of integrity checks on the accounting database and writes a readable
' report into txtResult. The Start handler calls the checks in a fixed order: periods and dates,
' then entry codes, then accounts, then local documents. Each step is gated by a check box, and
' the first unchecked box ends the run. Every check reads through an OleDbDataAdapter on
' DatabaseModule.OpenUseConn, appends a heading and any error lines to txtResult, and updates the
' waiting indicator. Only the code check writes back to the database, and only when
' labelAutoRepair is checked. Option Compare Text makes "=" string comparisons in this file
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports AppConfig
Imports Configuration
Imports Helpers
Imports Logging
Imports NumberSpelling
Imports Status
Imports Tracking


Public Class frmSMCheckAccountData

    ' Images of the Cancel and Start buttons and the window picture, kept where
    ' frmGLAdjustExchange keeps the same kinds of images.
    Private Const gCommonItem As String = "/Resources/Images/Button/btnCancel.ico"
    Private Const sm_Exclude_Item As String = "/Resources/Images/Button/btnOK.ico"
    Private Const sm_CheckAccountData As String = "/Resources/Images/Icon/iconCheckAccountData.bmp"

#Region "FormEvents"

    ''' <summary>
    ''' Counterpart of the Add at the end of Load, so frmMDI.mFormList holds this form only while it
    ''' is open.
    ''' </summary>
    Private Sub frmSMCheckAccountData_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'Удаляем форму из коллекции открытых форм
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmSMCheckAccountData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Image loading and centering share one Try with an empty Catch, so a missing image file
        ' does not stop the form from opening. It does, however, skip the steps after the failing
        ' line, including the centering.
        Try
            'Устанавливаем изображения на кнопки
            btnCancel.Image = System.Drawing.Image.FromFile((Application.StartupPath & gCommonItem))
            btnStart.Image = System.Drawing.Image.FromFile((Application.StartupPath & sm_Exclude_Item))
            pbWindow.Image = System.Drawing.Image.FromFile((Application.StartupPath & sm_CheckAccountData))

            ' Centering runs after the images are set, and each group is centered on its own: the
            ' two buttons in one call, their captions in another.
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnStart, btnCancel})
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelStart, labelCancel})

        Catch
        End Try

        'Изменяем язык формы
        ChangeInterfaceLanguage()

        ' The waiting indicator is hidden before the form registers itself and becomes usable.
        WorkspaceHelpers.HideWaiting()

        'Добавляем форму в коллекцию открытых форм
        My.Forms.frmMDI.mFormList.Add(Me)

    End Sub

    ''' <summary>
    ''' F1 and F2 are handled here at form level rather than per control.
    ''' </summary>
    Private Sub frmSMCheckAccountData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' The caption label is wired to the same handler, so clicking the text acts like the button.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click, labelStart.Click
        Try

            ' The usage record is logged before any check runs, so it is written even if a check
            ' later throws.
            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(330, "", ""))
            WorkspaceHelpers.ShowWaiting("Процедура проверки целостности данных в базе...")

            ' The report is rebuilt from scratch on each run; later steps only append to this
            ' text.
            txtResult.Text = "Результат проверки целостности данных в базе:" & vbCrLf

            ' Each gate uses Exit Try, so an unchecked box skips every later check and the closing
            ' line at 112. HideWaiting at 119 still runs. The Boolean results of the checks are
            ' ignored, so a failed check does not stop the next one.
            If labelAccountPeriod.Checked = True Then
                CheckAccountPeriods()

                ' The date check is tied to the same check box as the period check and runs right
                ' after it.
                CheckCurrentDate()

            Else
                Exit Try
            End If

            If labelAccountCode.Checked = True Then
                CheckAccountCodeAndItem()
            Else
                Exit Try
            End If

            If labelAccountData.Checked = True Then
                CheckCurrentAccount()

                ' The lookup table is refreshed only when the account check was selected and only
                ' after it has run.
                DatabaseHelper.RefreshLookupTable()

            Else
                Exit Try
            End If


            If labelLocalData.Checked = True Then
                LocalDocument()
            Else
                Exit Try
            End If

            txtResult.Text = txtResult.Text & vbCrLf & AuditLog.FormatRecordText(372, "", "")

            btnCancel.Focus()

        Catch
            ' Any exception not caught inside a check lands here and is written to the audit log.
            ' The waiting indicator is then hidden below.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnStart_Click", MessageBoxIcon.Exclamation, False)
        End Try
        WorkspaceHelpers.HideWaiting()
    End Sub

#End Region

#Region "CheckData"

    ''' <summary>
    ''' Runs three queries in turn. Entries whose document is missing cause an immediate False and
    ''' stop the method. Documents whose account is missing only add text, and the run continues.
    ''' The last query walks every document that has entries. True means the first query found
    ''' nothing and nothing threw. Problems found later appear only in txtResult.
    ''' </summary>
    Private Function CheckAccountPeriods() As Boolean
        Try
            WorkspaceHelpers.ShowWaiting("Проверяем принадлежность проводок к аккаунтам...")
            txtResult.Text = txtResult.Text & "Принадлежность в учетных периодах"

            Dim sSQL As String
            Dim objAdapter As OleDbDataAdapter
            Dim objTable As DataTable

            sSQL = "SELECT Entry.entry_id, Entry.entry_document_id FROM Entry WHERE Entry.entry_document_id 
                    NOT IN(SELECT Document.document_id FROM Document)"

            objAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.OpenUseConn())
            objTable = New DataTable()

            ' Заполним таблицу
            objAdapter.Fill(objTable)

            ' Returns right after the first query, so the remaining period checks do not run while
            ' orphan entries exist.
            If objTable.Rows.Count > 0 Then
                txtResult.Text = txtResult.Text & " - ошибка." & vbCrLf
                Return False
            End If

            sSQL = "SELECT Document.document_id, Document.document_account_id FROM Document WHERE Document.document_account_id 
                    NOT IN(SELECT Account.account_id FROM Account)"

            objAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.OpenUseConn())
            objTable = New DataTable()

            ' Заполним таблицу
            objAdapter.Fill(objTable)

            If objTable.Rows.Count > 0 Then
                txtResult.Text = txtResult.Text & " - ы в документе."
            End If

            If DateRangeStore.StartDate = CDate("1/1/3000") Then
                txtResult.Text = txtResult.Text & " - ы."
            End If

            ' The correlated IN keeps only documents that have at least one entry. Documents
            ' without entries are never checked for activity or sequence.
            sSQL = "SELECT Document.document_id, Document.document_date, Document.document_account_id, Document.document_active FROM Document 
                    WHERE  Document.document_id IN(Select Entry.entry_document_id " & _
                                                   "From Entry WHERE Document.document_id=Entry.entry_document_id)"

            objAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.OpenUseConn())
            objTable = New DataTable()

            Dim LastId As Long
            Dim PreviousDate As Date

            ' Заполним таблицу
            objAdapter.Fill(objTable)

            ' 0 marks "no previous row" (document ids start at 1), so the first row skips the
            ' sequence comparison.
            LastId = 0

            For Each objRow As DataRow In objTable.Rows
                ' An active document must be dated before StartDate. Example: with StartDate on
                ' the 1st and a document dated the 5th with document_active True, an error line is
                ' added.
                If (objRow("document_date") >= DateRangeStore.StartDate) And (objRow("document_active") = True) Then
                    txtResult.Text = txtResult.Text & " - ошибка. Обнаружен документ с ID " & objRow("document_id") & _
                                     " относящийся выходящий за рамки текущего учетного периода, но с признаком активности." & vbCrLf
                End If

                ' The reverse rule: a document dated before StartDate must be active. Each
                ' document can trigger at most one of these two messages.
                If (objRow("document_date") < DateRangeStore.StartDate) And (objRow("document_active") = False) Then
                    txtResult.Text = txtResult.Text & " - ошибка. Обнаружен документ с ID " & objRow("document_id") & _
                                     " относящийся к архивному учетному периоду, но с признаком неактивности." & vbCrLf
                End If

                ' Ids are expected to be consecutive in the order the query returns rows. Example:
                ' id 7 followed by id 9 reports a gap, with the date of document 7 taken from
                ' PreviousDate.
                If LastId <> 0 Then
                    If LastId + 1 <> objRow("document_id") Then
                        txtResult.Text = txtResult.Text & " - ошибка. Ошибка последовательности документов, следующий за документом введенным " & _
                                         CStr(PreviousDate) & " за документом" & objRow("document_id") & "введен " & vbCrLf
                    End If
                End If

                ' LastId and PreviousDate carry the current row's values into the next pass of
                ' the loop.
                LastId = objRow("document_id")
                PreviousDate = CDate(objRow("document_date"))
            Next

            Return True

        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".CheckAccountPeriods", MessageBoxIcon.Exclamation, False)
            txtResult.Text = txtResult.Text & " - ошибка." & vbCrLf
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Loads every Entry row with a command builder attached, so edited rows can be saved by a
    ''' single Update. Each row is checked for two things: the account-code level against
    ''' entry_account_id_len, and the item-code validity against entry_item_valid. A second pass
    ''' over Operation only checks that the table is not empty.
    ''' </summary>
    Private Function CheckAccountCodeAndItem() As Boolean
        Try
            WorkspaceHelpers.ShowWaiting("Проверяем соответстиве кодов объекта учета и счета...")

            txtResult.Text = txtResult.Text & "Проверка объекта учета и счета"

            Dim sSQL As String

            sSQL = "SELECT * FROM Entry"

            Dim objAdapter As OleDbDataAdapter
            Dim CmdBuilder As OleDbCommandBuilder
            Dim objTable As DataTable
            objAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.OpenUseConn())
            ' The command builder generates the update and insert commands that objAdapter.Update
            ' uses at 281 and 305.
            CmdBuilder = New OleDbCommandBuilder(objAdapter)
            objTable = New DataTable()
            Dim iLenCode As Integer

            Dim sResult As String

            objAdapter.Fill(objTable)

            Dim bCheck As Boolean

            For Each objRow As DataRow In objTable.Rows

                WorkspaceHelpers.ShowWaiting("Проверяем код объекта для проводки ID-" & objRow("entry_id"))

                '1.1. Проверка cчета с объектом учета
                iLenCode = GetCodeLength(objRow("entry_account_id"))

                ' A level of 0 means GetCodeLength did not recognise the code length. Such rows
                ' are not reported here.
                If (iLenCode <> objRow("entry_account_id_len")) And (iLenCode <> 0) Then

                    sResult = " - ошибка. У проводки ID - " & objRow("entry_id") & " уровень счета не совпадает с уровнем счета в коде объекта учета проводки. "

                    If labelAutoRepair.Checked = True Then
                        ' With auto-repair on, the stored level is replaced in memory by the
                        ' computed one. It reaches the database only through the Update at 281.
                        objRow("entry_account_id_len") = iLenCode
                        sResult = sResult & "Исправление невозможно."
                    End If

                    sResult = sResult & vbCrLf

                    txtResult.Text = txtResult.Text & sResult
                End If

                ' The computed validity is compared with the stored flag. A mismatch in either
                ' direction is reported.
                bCheck = DatabaseHelper.CheckCodeItem(objRow("entry_item_id"))

                If bCheck <> objRow("entry_item_valid") Then
                    sResult = " - ошибка. Код объекта учета проводки ID - " & objRow("entry_id") & " нарушена структура. "

                    If labelAutoRepair.Checked = True Then
                        objRow("entry_item_valid") = bCheck
                        sResult = sResult & "Исправление невозможно."
                    End If

                    sResult = sResult & vbCrLf

                    txtResult.Text = txtResult.Text & sResult
                End If

                ' With auto-repair on, every row's segment description is written again.
                If labelAutoRepair.Checked = True Then objRow("entry_item_id_len") = DatabaseHelper.BuildSegmentDescription(objRow("entry_item_id"))
            Next

            ' Saves every row changed in the loop in one batch. Without auto-repair no row is
            ' modified, so nothing is written.
            objAdapter.Update(objTable)

            '1.2. Проверка объекта учета с правилом проводки
            WorkspaceHelpers.ShowWaiting("Проверяем код объекта для проведения...")

            sSQL = "SELECT * FROM Operation"

            objAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.OpenUseConn())
            CmdBuilder = New OleDbCommandBuilder(objAdapter)
            objTable = New DataTable()

            'Заполним таблицу
            objAdapter.Fill(objTable)

            ' Only an empty Operation table is treated as a problem. Its rows are not examined
            ' individually.
            If objTable.Rows.Count = 0 Then

                sResult = " - Код счета нарушен."

                If labelAutoRepair.Checked = True Then
                    ' Adds the row only when DatabaseHelper.CodeExists returns True for the prompt
                    ' text. Otherwise the report says the step was skipped.
                    If DatabaseHelper.CodeExists("Добавить временный счет для заполнения?") Then
                        Dim objNewRow As DataRow = objTable.NewRow()
                        objNewRow("operation_type") = 6
                        objNewRow("operation_generate") = "TEMP"
                        objTable.Rows.Add(objNewRow)
                        objAdapter.Update(objTable)
                        sResult = sResult & " выполнено."
                    Else
                        sResult = sResult & " пропущено."
                    End If
                End If

                sResult = sResult & vbCrLf

                txtResult.Text = txtResult.Text & sResult
            End If

            Return True

        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + ".CheckAccountCodeAndItem", MessageBoxIcon.Exclamation, False)
            txtResult.Text = txtResult.Text & " - ошибка." & vbCrLf
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Maps a code's length to its level by comparing it with the running sums of the configured
    ''' segment lengths. Example: with segment lengths 2, 3, 3 and 4, a 5-character code is level 2
    ''' and a 12-character code is level 4. Any other length falls through without a Return, so the
    ''' function yields Integer's default 0, which the caller treats as "unrecognised".
    ''' </summary>
    Private Function GetCodeLength(ByVal stringCode As String) As Integer
        Try

            If Len(stringCode) = DatabaseHelper.FirstSegmentLength Then
                Return 1
            ElseIf Len(stringCode) = DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength Then
                Return 2
            ElseIf Len(stringCode) = DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength Then
                Return 3
            ElseIf Len(stringCode) = DatabaseHelper.FirstSegmentLength + DatabaseHelper.SecondSegmentLength + DatabaseHelper.ThirdSegmentLength + DatabaseHelper.FourthSegmentLength Then
                Return 4
            End If

        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + ".GetCodeLength", MessageBoxIcon.Exclamation, False)

            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Looks for an Account row whose id equals NumberSpeller.LastStatus. It reports only when no
    ''' such row exists and returns False only on an exception.
    ''' </summary>
    Private Function CheckCurrentAccount() As Boolean
        Try
            WorkspaceHelpers.ShowWaiting("Проверяем наличие счетов в базе...")

            txtResult.Text = txtResult.Text & "Проверка наличия счетов"

            Dim sSQL As String
            Dim sResult As String

            sSQL = "SELECT * FROM Account WHERE Account.account_id = ?"
            Dim objAdapter As OleDbDataAdapter
            Dim objTable As DataTable
            objAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.OpenUseConn())
            ' Concatenating with "" turns the value into a string before it is bound to the
            ' positional "?" parameter.
            objAdapter.SelectCommand.Parameters.AddWithValue("?", "" & NumberSpeller.LastStatus)
            objTable = New DataTable()
            objAdapter.Fill(objTable)


            If objTable.Rows.Count = 0 Then
                sResult = "В базе отсутствует текущий счет. Добавьте обязательные счета."
                sResult = sResult & vbCrLf
                txtResult.Text = txtResult.Text & sResult
            End If

            Return True

        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name + ".CheckCurrentAccount", MessageBoxIcon.Exclamation, False)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Flags two cases with both a report line and a modal error box. The first is accounts that
    ''' begin before the start date. The second is accounts that end on or before the end date.
    ''' btnStart_Click ignores the returned value.
    ''' </summary>
    Private Function CheckCurrentDate() As Boolean
        WorkspaceHelpers.ShowWaiting("Проверка даты в базе...")

        Try

            Dim sSQL As String = "SELECT * FROM Account WHERE (Account.account_date_begin < ?)"
            Dim objAdapter As OleDbDataAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.OpenUseConn())
            ' .Date drops the time of day. Example: a StartDate of the 15th at 10:30 binds as the
            ' 15th at 00:00, so an account beginning on the 15th is not flagged.
            objAdapter.SelectCommand.Parameters.Add("?", OleDbType.Date).Value = DateRangeStore.StartDate.Date
            Dim objTable As DataTable = New DataTable()

            ' Заполним таблицу
            objAdapter.Fill(objTable)

            If objTable.Rows.Count > 0 Then
                ' The waiting indicator is hidden before MessageBox.Show so it does not sit over
                ' the modal box.
                WorkspaceHelpers.HideWaiting()
                Dim sResult As String = "В базе данных есть некорректная дата, обратитесь в Службу Поддержки."
                txtResult.Text = txtResult.Text & sResult & vbCrLf
                MessageBox.Show(sResult, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            sSQL = "SELECT * FROM Account WHERE (Account.account_date_end <= ?)"
            ' A new adapter is built for the second query, so its single "?" is bound only to
            ' EndDate.
            objAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.OpenUseConn())
            objAdapter.SelectCommand.Parameters.Add("?", OleDbType.Date).Value = DateRangeStore.EndDate.Date
            objTable = New DataTable()

            ' Заполним таблицу
            objAdapter.Fill(objTable)

            If objTable.Rows.Count > 0 Then
                WorkspaceHelpers.HideWaiting()
                Dim sResult As String = "В базе данных есть некорректная дата, обратитесь в Службу Поддержки."
                txtResult.Text = txtResult.Text & sResult & vbCrLf
                MessageBox.Show(sResult, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".CheckCurrentDate", MessageBoxIcon.Exclamation, False)
            txtResult.Text = txtResult.Text & " - ошибка." & vbCrLf
            Return False
        End Try
        ' Reached only when no exception occurred. The Catch path returns before this line, after
        ' the Catch has written its own report line.
        WorkspaceHelpers.HideWaiting()
    End Function

    ''' <summary>
    ''' Only writes its heading line into txtResult. It runs no query and returns Boolean's default
    ''' value.
    ''' </summary>
    Private Function LocalDocument() As Boolean
        txtResult.Text = txtResult.Text & "Проверка принадлежности документов" & vbCrLf

    End Function

#End Region

End Class
