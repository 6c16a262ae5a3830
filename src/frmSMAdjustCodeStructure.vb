' Restructures an account code scheme made of four segment lengths: the form shows the current
' lengths beside editable new ones and, on confirmation, rewrites stored codes to the new layout.
' The OK handler validates the new lengths, re-cuts every JOURN_ENTRY_SUBACCS_ID segment by
' segment and saves it, then looks for IDs that became duplicates and stops with a message if any
' exist. Otherwise, after a yes/no prompt, it opens one transaction. In it, it stores the new
' lengths, passes a set of columns of accounts with ACCOUNT_TYPE_ID = 1 through loseZeroPrefix
' (which calls loseZeroSufix for lookups in SYSTEM_EXTENSIONS), and clears
' JOURN_ENTRY_SUBACCS_NO_1, then commits before logging and reloading the cached lengths. Option
' Compare Text makes the string comparisons here case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Tracking
Imports AppConfig
Imports DataConversion
Imports Helpers
Imports Logging
Imports Status
Imports Text2

''' <summary>
''' Form whose working state lives in paired text boxes: the *_old boxes hold the lengths read on
''' load, and the *_new boxes hold the user's target lengths that the OK handler reads.
''' </summary>
Public Class frmSMAdjustCodeStructure

#Region "Объявление переменных формы"
#End Region

#Region "Обработка событий формы"
    ''' <summary>
    ''' Undoes the registration made at the end of Load, so the MDI form's list holds only open
    ''' forms.
    ''' </summary>
    Private Sub frmSMAdjustCodeStructure_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Удаление ссылки формы из списка ссылок перечня форм
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub
    ''' <summary>
    ''' Fills both sets of length boxes from DatabaseHelper, applies the interface language, hides
    ''' the waiting indicator and registers the form in the MDI form list.
    ''' </summary>
    Private Sub frmSMAdjustCodeStructure_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Вставка пиктограм, пооформление
        Try
            ' The empty Catch below means a missing image file or a layout error leaves the form
            ' without pictures instead of stopping the load.
            btnCancel.Image = Image.FromFile(Application.StartupPath & "")
            btnOK.Image = Image.FromFile(Application.StartupPath & "")
            pbWindow.Image = Image.FromFile(Application.StartupPath & "")

            WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnOK, btnCancel})
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelOK, labelCancel})

        Catch
        End Try

        ' The old boxes are filled before the new ones, so when the TextChanged handlers fire for
        ' the new boxes they compare against the loaded values and paint the fields white.
        txtFirstGradeLength_old.Text = DatabaseHelper.FirstSegmentLength
        txtSecondGradeLength_old.Text = DatabaseHelper.SecondSegmentLength
        txtThirdGradeLength_old.Text = DatabaseHelper.ThirdSegmentLength
        txtForthGradeLength_old.Text = DatabaseHelper.FourthSegmentLength

        ' The new lengths start equal to the current ones; ValidateData rejects the form until at
        ' least one differs.
        txtFirstGradeLength_new.Text = DatabaseHelper.FirstSegmentLength
        txtSecondGradeLength_new.Text = DatabaseHelper.SecondSegmentLength
        txtThirdGradeLength_new.Text = DatabaseHelper.ThirdSegmentLength
        txtForthGradeLength_new.Text = DatabaseHelper.FourthSegmentLength


        Call ChangeInterfaceLanguage()
        WorkspaceHelpers.HideWaiting()

        ' Добавление ссылки формы в список ссылок перечня форм
        My.Forms.frmMDI.mFormList.Add(Me)

    End Sub
    ''' <summary>
    ''' F1 opens the help file and F2 calls the report-type toggle; other keys pass through
    ''' untouched.
    ''' </summary>
    Private Sub frmSMAdjustCodeStructure_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Перехват функциональных клавиш
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If

    End Sub

    ''' <summary>
    ''' Language errors are swallowed so a failed translation never blocks the form from opening.
    ''' </summary>
    Sub ChangeInterfaceLanguage()
        ' Смена языка интерфейса формы
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub
#End Region

#Region "Обработка событий элементов формы"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        ' Закрытие формы
        Me.Close()

    End Sub
    ''' <summary>
    ''' Runs the whole restructuring. First it rewrites JOURN_ENTRY_SUBACCS_ID without a
    ''' transaction. It then checks for duplicates and, only if there are none and the user
    ''' confirms, runs the transactional part.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click
        ' Реструктуризация существующей кодировки
        Dim lLngRecordCounter As Long
        Dim lLngFirstGrade_old As Long
        Dim lLngSecondGrade_old As Long
        Dim lLngThirdGrade_old As Long
        Dim lLngForthGrade_old As Long
        Dim lLngFirstGrade_new As Long
        Dim lLngSecondGrade_new As Long
        Dim lLngThirdGrade_new As Long
        Dim lLngForthGrade_new As Long
        ' The waiting indicator is shown before validation, so each early exit below must hide it
        ' again.
        WorkspaceHelpers.ShowWaiting("btnOK_Click")

        ' ValidateData may also fill empty new fields with the old values, so the texts read below
        ' are the normalised ones.
        If ValidateData() = False Then
            WorkspaceHelpers.HideWaiting()
            Exit Sub
        End If

        ' Old lengths tell where each segment ends in the stored ID, and new lengths give the
        ' width each segment must get.
        lLngFirstGrade_old = CLng(txtFirstGradeLength_old.Text)
        lLngSecondGrade_old = CLng(txtSecondGradeLength_old.Text)
        lLngThirdGrade_old = CLng(txtThirdGradeLength_old.Text)
        lLngForthGrade_old = CLng(txtForthGradeLength_old.Text)

        lLngFirstGrade_new = CLng(txtFirstGradeLength_new.Text)
        lLngSecondGrade_new = CLng(txtSecondGradeLength_new.Text)
        lLngThirdGrade_new = CLng(txtThirdGradeLength_new.Text)
        lLngForthGrade_new = CLng(txtForthGradeLength_new.Text)

        WorkspaceHelpers.ShowWaiting("Checking for JOURN_ENTRY_SUBACCS values with OLD code structure")

        Dim lStrSQL As String
        Dim odaJournEntySubaccsGrades As OleDbDataAdapter
        Dim odcbJournEntySubaccsGrades As OleDbCommandBuilder
        Dim dtJournEntySubaccsGrades As DataTable
        Dim datarowJournEntySubaccsGrades As DataRow
        Dim lStrErrorMessage As String
        Dim lStrNormalisedValue As String
        Dim lStrNormalisedValuePortion As String
        Dim lStrRawValue As String

        ' Selects every sub-account row in ID order. The NO_1 to NO_4 columns decide which
        ' segments a row's ID contains.
        lStrSQL = "SELECT JOURN_ENTRY_SUBACCS_ID, " & _
                    "JOURN_ENTRY_SUBACCS_NO_1, " & _
                    "JOURN_ENTRY_SUBACCS_NO_2, " & _
                    "JOURN_ENTRY_SUBACCS_NO_3, " & _
                    "JOURN_ENTRY_SUBACCS_NO_4, " & _
                    "JOURN_ENTRY_SUBACCS_NO_5, " & _
                    "JOURN_ENTRY_SUBACCS_NO_6, " & _
                    "JOURN_ENTRY_SUBACCS_NO_7, " & _
                    "JOURN_ENTRY_SUBACCS_NO_8, " & _
                    "JOURN_ENTRY_SUBACCS_NO_9, " & _
                    "JOURN_ENTRY_SUBACCS_NO_10, " & _
                    "JOURN_ENTRY_SUBACCS_NO_11, " & _
                    "JOURN_ENTRY_SUBACCS_NO_12, " & _
                    "JOURN_ENTRY_SUBACCS_NO_13, " & _
                    "JOURN_ENTRY_SUBACCS_NO_14, " & _
                    "JOURN_ENTRY_SUBACCS_NO_15 " & _
                    "FROM JOURN_ENTRY_SUBACCS " & _
                    "ORDER BY JOURN_ENTRY_SUBACCS_ID "

        ' The command builder derives the UPDATE statement that the Update call after the loop
        ' uses to write the rewritten IDs back.
        odaJournEntySubaccsGrades = New OleDbDataAdapter(lStrSQL, DatabaseModule.OpenUseConn())
        odcbJournEntySubaccsGrades = New OleDbCommandBuilder(odaJournEntySubaccsGrades)
        dtJournEntySubaccsGrades = New DataTable
        odaJournEntySubaccsGrades.Fill(dtJournEntySubaccsGrades)

        For Each datarowJournEntySubaccsGrades In dtJournEntySubaccsGrades.Rows
            lStrNormalisedValuePortion = ""
            lStrNormalisedValue = ""
            ' lStrRawValue starts as the full stored ID and is consumed from the left as each
            ' segment is cut off.
            lStrRawValue = CStr(datarowJournEntySubaccsGrades.Item("JOURN_ENTRY_SUBACCS_ID"))
            lLngRecordCounter = lLngRecordCounter + 1
            ' True only when the counter is a multiple of 30: for 60, 60/30 = 2.0 equals 60\30 =
            ' 2, while for 61, 2.033 differs from 2. The status line therefore refreshes every 30
            ' rows.
            If lLngRecordCounter / 30 = lLngRecordCounter \ 30 Then
                WorkspaceHelpers.ShowWaiting("Processed JOURN_ENT_SUBACCS_IDs: " & lStrRawValue)
            End If

            ' Segment n is taken only when column NO_n holds at least n. A skipped segment leaves
            ' lStrRawValue untouched, so the next segment is cut from the same position.
            If datarowJournEntySubaccsGrades.Item("JOURN_ENTRY_SUBACCS_NO_1") >= 1 Then
                ' Example with old lengths 2,3,2,2 and new 2,4,2,2 on ID "011230405": segment 1 is
                ' "01" and is kept as is, leaving "1230405". Segment 2 is "123", which Format pads
                ' to "0123", leaving "0405".
                lStrNormalisedValuePortion = Strings.Left(lStrRawValue, lLngFirstGrade_old)
                If lLngFirstGrade_old > lLngFirstGrade_new Then
                    ' Shrinking keeps the rightmost digits: with old length 3 and new length 2,
                    ' "123" becomes "23".
                    lStrNormalisedValuePortion = Strings.Right(lStrNormalisedValuePortion, lLngFirstGrade_new)
                ElseIf lLngFirstGrade_old <> lLngFirstGrade_new Then
                    ' Growing pads on the left with zeros to the new width. A segment that is not
                    ' numeric makes CInt throw, and this handler has no Try around the loop.
                    lStrNormalisedValuePortion = Format(CInt(lStrNormalisedValuePortion), StrDup(CInt(lLngFirstGrade_new), "0"))
                End If
                ' Strings.Right throws when the ID is shorter than the old segment length, because
                ' the computed length turns negative.
                lStrRawValue = Strings.Right(lStrRawValue, Len(lStrRawValue) - lLngFirstGrade_old)
                lStrNormalisedValue = lStrNormalisedValue & lStrNormalisedValuePortion
            End If
            If datarowJournEntySubaccsGrades.Item("JOURN_ENTRY_SUBACCS_NO_2") >= 2 Then
                lStrNormalisedValuePortion = Strings.Left(lStrRawValue, lLngSecondGrade_old)
                If lLngSecondGrade_old > lLngSecondGrade_new Then
                    lStrNormalisedValuePortion = Strings.Right(lStrNormalisedValuePortion, lLngSecondGrade_new)
                ElseIf lLngSecondGrade_old <> lLngSecondGrade_new Then
                    lStrNormalisedValuePortion = Format(CInt(lStrNormalisedValuePortion), StrDup(CInt(lLngSecondGrade_new), "0"))
                End If
                lStrRawValue = Strings.Right(lStrRawValue, Len(lStrRawValue) - lLngSecondGrade_old)
                lStrNormalisedValue = lStrNormalisedValue & lStrNormalisedValuePortion
            End If
            If datarowJournEntySubaccsGrades.Item("JOURN_ENTRY_SUBACCS_NO_3") >= 3 Then
                lStrNormalisedValuePortion = Strings.Left(lStrRawValue, lLngThirdGrade_old)
                If lLngThirdGrade_old > lLngThirdGrade_new Then
                    lStrNormalisedValuePortion = Strings.Right(lStrNormalisedValuePortion, lLngThirdGrade_new)
                ElseIf lLngThirdGrade_old <> lLngThirdGrade_new Then
                    lStrNormalisedValuePortion = Format(CInt(lStrNormalisedValuePortion), StrDup(CInt(lLngThirdGrade_new), "0"))
                End If
                lStrRawValue = Strings.Right(lStrRawValue, Len(lStrRawValue) - lLngThirdGrade_old)
                lStrNormalisedValue = lStrNormalisedValue & lStrNormalisedValuePortion
            End If
            If datarowJournEntySubaccsGrades.Item("JOURN_ENTRY_SUBACCS_NO_4") >= 4 Then
                lStrNormalisedValuePortion = Strings.Left(lStrRawValue, lLngForthGrade_old)
                If lLngForthGrade_old > lLngForthGrade_new Then
                    lStrNormalisedValuePortion = Strings.Right(lStrNormalisedValuePortion, lLngForthGrade_new)
                ElseIf lLngForthGrade_old <> lLngForthGrade_new Then
                    lStrNormalisedValuePortion = Format(CInt(lStrNormalisedValuePortion), StrDup(CInt(lLngForthGrade_new), "0"))
                End If
                lStrRawValue = Strings.Right(lStrRawValue, Len(lStrRawValue) - lLngForthGrade_old)
                lStrNormalisedValue = lStrNormalisedValue & lStrNormalisedValuePortion
            End If

            ' Only the collected segments form the new ID, so characters after the fourth segment
            ' are dropped. A row where no NO_n test passes gets an empty ID.
            datarowJournEntySubaccsGrades.Item("JOURN_ENTRY_SUBACCS_ID") = lStrNormalisedValue
        Next

        ' This write happens before the duplicate check and the confirmation prompt, and it is not
        ' part of the transaction opened later.
        odaJournEntySubaccsGrades.Update(dtJournEntySubaccsGrades)

        WorkspaceHelpers.ShowWaiting("Checking for JOURN_ENTRY_SUBACCS values with NEW code structure")
        ' Finds IDs that occur more than once after the rewrite. Shortening can merge codes: with
        ' a first segment of old length 3 and new length 2, "112…" and "212…" both start with
        ' "12".
        lStrSQL = "SELECT JOURN_ENTRY_SUBACCS_ID " & _
                    "FROM JOURN_ENTRY_SUBACCS " & _
                    "GROUP BY JOURN_ENTRY_SUBACCS_ID " & _
                    "HAVING COUNT(JOURN_ENTRY_SUBACCS_ID) > 1 "

        odaJournEntySubaccsGrades = New OleDbDataAdapter(lStrSQL, DatabaseModule.OpenUseConn())
        odcbJournEntySubaccsGrades = New OleDbCommandBuilder(odaJournEntySubaccsGrades)
        dtJournEntySubaccsGrades = New DataTable
        odaJournEntySubaccsGrades.Fill(dtJournEntySubaccsGrades)

        ' Any duplicate stops the process before the transaction, the progress bar and the
        ' confirmation prompt.
        If dtJournEntySubaccsGrades.Rows.Count > 0 Then
            ' La structure des code doit etre verifie
            Dim odaConflicts As OleDbDataAdapter
            Dim dtConflicts As DataTable
            Dim datarowConflicts As DataRow

            lStrErrorMessage = ""
            For Each datarowJournEntySubaccsGrades In dtJournEntySubaccsGrades.Rows
                ' Builds one line per duplicate ID, each ending in a comma. For IDs 0101 and 0202
                ' the text is CRLF "0101," CRLF "0202,", and the next line drops the final comma.
                lStrErrorMessage = lStrErrorMessage & vbCrLf & datarowJournEntySubaccsGrades.Item("JOURN_ENTRY_SUBACCS_ID") & ","
            Next
            lStrErrorMessage = Strings.Left(lStrErrorMessage, Len(lStrErrorMessage) - 1)
            lStrErrorMessage = "Irregularity in new code structure for: " & lStrErrorMessage & "." & vbCrLf & _
                        "Please select ""Revert"" and check operational account codes"
            lStrSQL = "" & lStrErrorMessage

            odaConflicts = New OleDbDataAdapter(lStrSQL, DatabaseModule.OpenUseConn())
            dtConflicts = New DataTable
            odaConflicts.Fill(dtConflicts)

            lStrErrorMessage = ""
            For Each datarowConflicts In dtConflicts.Rows
                lStrErrorMessage = lStrErrorMessage & "" & datarowConflicts.Item("") & ""
            Next
            ' A text longer than 83 characters is cut to its first 80. A shorter one loses its
            ' last character, so 50 characters become 49.
            If Len(lStrErrorMessage) > 83 Then
                lStrErrorMessage = Strings.Left(lStrErrorMessage, 80) & ""
            Else
                lStrErrorMessage = Strings.Left(lStrErrorMessage, Len(lStrErrorMessage) - 1)
            End If

            WorkspaceHelpers.HideWaiting()
            MsgBox(AuditLog.FormatRecordText(444, lStrErrorMessage, ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
            Exit Sub
        Else
            ' Aucune irregularite a verifier
            WorkspaceHelpers.HideWaiting()
            ' Answering No exits here. The waiting indicator was already hidden above, and the
            ' progress bar has not yet been shown.
            If MsgBox(AuditLog.FormatRecordText(445, "You are about to modify your code structure." & vbCrLf & " Do you wish to proceed?", ""), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, DatabaseModule.Title) = MsgBoxResult.No Then
                Exit Sub
            End If

            pbProgress.Visible = True

            Dim lCnSolleVik As OleDbConnection
            Dim lTrSolleVik As OleDbTransaction

            ' If the connection or transaction cannot be opened, the error is logged and nothing
            ' in the transactional part runs.
            Try
                lCnSolleVik = DatabaseModule.OpenUseConn()
                lTrSolleVik = lCnSolleVik.BeginTransaction
            Catch
                AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnOK_Click", MessageBoxIcon.Exclamation, False)
                Exit Sub
            End Try

            Try
                WorkspaceHelpers.ShowWaiting("")

                lStrSQL = ""

                Dim odaAcc As OleDbDataAdapter
                Dim dtAcc As DataTable

                odaAcc = New OleDbDataAdapter(lStrSQL, lCnSolleVik)
                ' Every adapter in this block gets the same connection and transaction, so all
                ' reads and writes up to Commit belong to one unit of work.
                ImeHelper.ConfigureAdapterCommands(odaAcc, lStrSQL, lCnSolleVik, lTrSolleVik)
                dtAcc = New DataTable
                odaAcc.Fill(dtAcc)

                ' The four new lengths are written into the first row returned. An empty result
                ' makes Rows(0) throw, which leads to the rollback in the outer Catch.
                dtAcc.Rows(0).Item("") = txtFirstGradeLength_new.Text
                dtAcc.Rows(0).Item("") = txtSecondGradeLength_new.Text
                dtAcc.Rows(0).Item("") = txtThirdGradeLength_new.Text
                dtAcc.Rows(0).Item("") = txtForthGradeLength_new.Text

                odaAcc.Update(dtAcc)

                WorkspaceHelpers.ShowWaiting("Processing operation accounts...")

                lStrSQL = "SELECT ACCOUNT_NO FROM ACCOUNTS WHERE (ACCOUNT_TYPE_ID = 1)"

                odaAcc = New OleDbDataAdapter(lStrSQL, lCnSolleVik)
                ImeHelper.ConfigureAdapterCommands(odaAcc, lStrSQL, lCnSolleVik, lTrSolleVik)
                dtAcc = New DataTable
                odaAcc.Fill(dtAcc)

                Dim datarowAcc As DataRow

                Dim lLngMaxCount As Long
                Dim lLngCount As Long
                Dim lLngPercent As Long

                lLngMaxCount = dtAcc.Rows.Count
                lLngCount = 0

                ' Each listed column of every account row is converted to text, passed through
                ' loseZeroPrefix and written back. That call can itself run lookup queries inside
                ' the same transaction.
                For Each datarowAcc In dtAcc.Rows
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)
                    datarowAcc.Item("") = loseZeroPrefix(ImeHelper.ToStringOrEmpty(datarowAcc.Item("")), lCnSolleVik, lTrSolleVik)

                    lLngCount = lLngCount + 1
                    ' The percentage is a Double rounded into a Long: 1 row of 3 gives 33.33,
                    ' which becomes 33. An empty table never enters the loop, so no division by
                    ' zero occurs.
                    lLngPercent = (lLngCount * 100) / lLngMaxCount
                    If lLngPercent > 100 Then lLngPercent = 100
                    pbProgress.Value = lLngPercent

                Next

                odaAcc.Update(dtAcc)

                ' The reading order depends on whether the total code length grows. With old
                ' lengths 2,3,2,2 (sum 9) and new 2,4,2,2 (sum 11) the rows are read ascending;
                ' equal or smaller sums read them descending.
                If (CInt(txtFirstGradeLength_new.Text) + CInt(txtSecondGradeLength_new.Text) + CInt(txtThirdGradeLength_new.Text) + CInt(txtForthGradeLength_new.Text)) > (CInt(txtFirstGradeLength_old.Text) + CInt(txtSecondGradeLength_old.Text) + CInt(txtThirdGradeLength_old.Text) + CInt(txtForthGradeLength_old.Text)) Then
                    lStrSQL = "SELECT JOURN_ENTRY_SUBACCS_ID, " & _
                        "JOURN_ENTRY_SUBACCS_NO_1, " & _
                        "JOURN_ENTRY_SUBACCS_NO_2, " & _
                        "JOURN_ENTRY_SUBACCS_NO_3, " & _
                        "JOURN_ENTRY_SUBACCS_NO_4, " & _
                        "JOURN_ENTRY_SUBACCS_NO_5, " & _
                        "JOURN_ENTRY_SUBACCS_NO_6, " & _
                        "JOURN_ENTRY_SUBACCS_NO_7, " & _
                        "JOURN_ENTRY_SUBACCS_NO_8, " & _
                        "JOURN_ENTRY_SUBACCS_NO_9, " & _
                        "JOURN_ENTRY_SUBACCS_NO_10, " & _
                        "JOURN_ENTRY_SUBACCS_NO_11, " & _
                        "JOURN_ENTRY_SUBACCS_NO_12, " & _
                        "JOURN_ENTRY_SUBACCS_NO_13, " & _
                        "JOURN_ENTRY_SUBACCS_NO_14, " & _
                        "JOURN_ENTRY_SUBACCS_NO_15 " & _
                        "FROM JOURN_ENTRY_SUBACCS " & _
                        "ORDER BY JOURN_ENTRY_SUBACCS_ID"
                Else
                    lStrSQL = "SELECT JOURN_ENTRY_SUBACCS_ID, " & _
                        "JOURN_ENTRY_SUBACCS_NO_1, " & _
                        "JOURN_ENTRY_SUBACCS_NO_2, " & _
                        "JOURN_ENTRY_SUBACCS_NO_3, " & _
                        "JOURN_ENTRY_SUBACCS_NO_4, " & _
                        "JOURN_ENTRY_SUBACCS_NO_5, " & _
                        "JOURN_ENTRY_SUBACCS_NO_6, " & _
                        "JOURN_ENTRY_SUBACCS_NO_7, " & _
                        "JOURN_ENTRY_SUBACCS_NO_8, " & _
                        "JOURN_ENTRY_SUBACCS_NO_9, " & _
                        "JOURN_ENTRY_SUBACCS_NO_10, " & _
                        "JOURN_ENTRY_SUBACCS_NO_11, " & _
                        "JOURN_ENTRY_SUBACCS_NO_12, " & _
                        "JOURN_ENTRY_SUBACCS_NO_13, " & _
                        "JOURN_ENTRY_SUBACCS_NO_14, " & _
                        "JOURN_ENTRY_SUBACCS_NO_15 " & _
                        "FROM JOURN_ENTRY_SUBACCS " & _
                        "ORDER BY JOURN_ENTRY_SUBACCS_ID DESC"
                End If

                odaAcc = New OleDbDataAdapter(lStrSQL, lCnSolleVik)
                ImeHelper.ConfigureAdapterCommands(odaAcc, lStrSQL, lCnSolleVik, lTrSolleVik)
                dtAcc = New DataTable
                odaAcc.Fill(dtAcc)

                ' Every row keeps its ID and gets NO_1 set to DBNull, and the Update below writes
                ' these rows inside the transaction.
                For Each datarowAcc In dtAcc.Rows
                    datarowAcc.Item("JOURN_ENTRY_SUBACCS_ID") = datarowAcc.Item("JOURN_ENTRY_SUBACCS_ID")
                    datarowAcc.Item("JOURN_ENTRY_SUBACCS_NO_1") = DBNull.Value
                Next

                odaAcc.Update(dtAcc)

                ' Commits the new lengths, the account column rewrite and the NO_1 changes
                ' together. The earlier ID rewrite was saved separately.
                lTrSolleVik.Commit()

                Dim lStrChanges1 As String
                Dim lStrChanges2 As String

                ' This inner Try runs after Commit, so a failure in logging or reloading is
                ' swallowed rather than reaching the rollback Catch. In that case the form stays
                ' open.
                Try
                    lStrChanges1 = txtFirstGradeLength_old.Text + "" + txtSecondGradeLength_old.Text + "" + txtThirdGradeLength_old.Text + "" + txtForthGradeLength_old.Text
                    lStrChanges2 = txtFirstGradeLength_new.Text + "" + txtSecondGradeLength_new.Text + "" + txtThirdGradeLength_new.Text + "" + txtForthGradeLength_new.Text
                    UsageTelemetry.LogUsage(AuditLog.FormatRecordText(443, lStrChanges1, lStrChanges2))

                    ' Aktuwlisierung der lokalen Variablen
                    DatabaseHelper.LoadSegmentLengths()
                    DatabaseHelper.RefreshLookupTable()

                    pbProgress.Visible = False
                    WorkspaceHelpers.HideWaiting()

                    MsgBox(AuditLog.FormatRecordText(447, "Grade length is changed successfully.", ""), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                    Me.Close()

                Catch
                End Try
            Catch
                ' The rollback has its own Try so that a failing rollback does not prevent the
                ' error from being logged.
                Try
                    lTrSolleVik.Rollback()
                Catch
                End Try
                AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnOK_Click", MessageBoxIcon.Exclamation, False)
                Exit Sub
            End Try
        End If
        ' Reached after the success path or after a swallowed post-commit error, and hides any
        ' waiting indicator still shown.
        WorkspaceHelpers.HideWaiting()

    End Sub

    ''' <summary>
    ''' Returns Text unchanged if it is empty of content or does not start with "0". Otherwise it
    ''' walks the trimmed text: each time a "0" is followed later by a ".", it takes the part before
    ''' the zero, a ".", and loseZeroSufix applied to the text between the zero and the dot, then
    ''' continues after that dot. Any exception returns the input unchanged.
    ''' </summary>
    Private Function loseZeroPrefix(ByVal Text As String, ByVal Conn As OleDbConnection, ByVal Tran As OleDbTransaction) As String
        ' Enlever les zero precedant de la chaine
        Dim lLngPos As Long
        Dim lLngPos2 As Long
        Dim lStrWorkingSpace As String
        Dim lStrResultSpace As String

        Try
            If Len(Text) = 0 Then
                loseZeroPrefix = ""
                Exit Function
            End If

            If Strings.Left(Text, 1) = "0" Then
                ' Trim cannot move the leading "0" checked above, so the first InStr in the loop
                ' finds it at position 1.
                lStrWorkingSpace = Trim(Text)
                lStrResultSpace = ""
                Do While Len(lStrWorkingSpace) > 0
                    lLngPos = InStr(1, lStrWorkingSpace, "0")
                    If lLngPos > 0 Then
                        lLngPos2 = InStr(1, lStrWorkingSpace, ".")
                        ' The dot must come after the zero. If there is no dot, or the first dot
                        ' comes before the zero, the rest of the text is appended unchanged and
                        ' the loop ends.
                        If lLngPos2 > 0 And lLngPos2 > lLngPos Then
                            lStrResultSpace = lStrResultSpace & _
                                                Strings.Left(lStrWorkingSpace, lLngPos - 1) & _
                                                "." & _
                                                loseZeroSufix(Mid(lStrWorkingSpace, lLngPos + 1, lLngPos2 - lLngPos - 1), Conn, Tran) & _
                                                ""
                            ' Continues with the text after the dot. Later rounds search for the
                            ' next "0" anywhere in it, not only at its start.
                            lStrWorkingSpace = Strings.Right(lStrWorkingSpace, Len(lStrWorkingSpace) - lLngPos2)
                        Else
                            lStrResultSpace = lStrResultSpace & lStrWorkingSpace
                            Exit Do
                        End If
                    Else
                        lStrResultSpace = lStrResultSpace & lStrWorkingSpace
                        Exit Do
                    End If
                Loop
                loseZeroPrefix = lStrResultSpace
            Else
                loseZeroPrefix = Text
            End If
        Catch
            loseZeroPrefix = Text
        End Try
    End Function

    ''' <summary>
    ''' Maps text through SYSTEM_EXTENSIONS: it splits at the first dot, looks each part up by
    ''' OLE_TYPE and swaps in EXT_TEXT when one is found. For "ab.cd", with a row mapping "ab" to
    ''' "x" and none for "cd", it returns "x.cd". Any exception returns pText unchanged.
    ''' </summary>
    Private Function loseZeroSufix(ByVal pText As String, ByVal Conn As OleDbConnection, ByVal Tran As OleDbTransaction) As String
        ' Enlever les zero suivants de la chaine
        Try
            Dim lLngPos As Long
            Dim lOdaExtensions As OleDbDataAdapter
            Dim lDtExtensions As DataTable
            Dim lStrSpace As String
            Dim lStrResult As String = pText

            If Len(pText) = 0 Then
                loseZeroSufix = lStrResult
                Exit Function
            End If

            ' Text starting with "0" is returned without any lookup.
            If Strings.Left(pText, 1) = "0" Or Strings.Right(pText, 1) = "" Then
                loseZeroSufix = lStrResult
                Exit Function
            End If

            ' Only the first dot splits the text, so "a.b.c" is looked up as "a" and "b.c".
            lLngPos = InStr(1, pText, ".")

            Dim lStrSQL As String
            If lLngPos > 0 Then
                lStrSpace = Strings.Left(pText, lLngPos - 1)
                ' Single quotes are doubled so the value stays inside the SQL string literal.
                lStrSQL = "SELECT EXT_TEXT FROM SYSTEM_EXTENSIONS WHERE OLE_TYPE = '" & Replace(lStrSpace, "'", "''") & "'"
                lOdaExtensions = New OleDbDataAdapter(lStrSQL, Conn)
                ImeHelper.ConfigureAdapterCommands(lOdaExtensions, lStrSQL, Conn, Tran)
                lDtExtensions = New DataTable
                lOdaExtensions.Fill(lDtExtensions)

                ' A missing row or an empty EXT_TEXT keeps the part as it was.
                If lDtExtensions.Rows.Count > 0 Then
                    If Len(ImeHelper.ToStringOrEmpty(lDtExtensions.Rows(0).Item("EXT_TEXT"))) > 0 Then
                        lStrResult = CStr(lDtExtensions.Rows(0).Item("EXT_TEXT"))
                    Else
                        lStrResult = lStrSpace
                    End If
                Else
                    lStrResult = lStrSpace
                End If

                lStrSpace = Strings.Right(pText, Len(pText) - lLngPos)
                lStrSQL = "SELECT EXT_TEXT FROM SYSTEM_EXTENSIONS WHERE OLE_TYPE = '" & Replace(lStrSpace, "'", "''") & "'"
                lOdaExtensions = New OleDbDataAdapter(lStrSQL, Conn)
                ImeHelper.ConfigureAdapterCommands(lOdaExtensions, lStrSQL, Conn, Tran)
                lDtExtensions = New DataTable
                lOdaExtensions.Fill(lDtExtensions)

                If lDtExtensions.Rows.Count > 0 Then
                    If Len(ImeHelper.ToStringOrEmpty(lDtExtensions.Rows(0).Item("EXT_TEXT"))) > 0 Then
                        lStrResult = lStrResult & "." & lDtExtensions.Rows(0).Item("EXT_TEXT")
                    Else
                        lStrResult = lStrResult & "." & lStrSpace
                    End If
                Else
                    lStrResult = lStrResult & "." & lStrSpace
                End If
            Else
                lStrSpace = pText
                lStrSQL = "SELECT EXT_TEXT FROM SYSTEM_EXTENSIONS WHERE OLE_TYPE = '" & Replace(lStrSpace, "'", "''") & "'"
                lOdaExtensions = New OleDbDataAdapter(lStrSQL, Conn)
                ImeHelper.ConfigureAdapterCommands(lOdaExtensions, lStrSQL, Conn, Tran)
                lDtExtensions = New DataTable
                lOdaExtensions.Fill(lDtExtensions)

                If lDtExtensions.Rows.Count > 0 Then
                    If Len(ImeHelper.ToStringOrEmpty(lDtExtensions.Rows(0).Item("EXT_TEXT"))) > 0 Then
                        lStrResult = CStr(lDtExtensions.Rows(0).Item("EXT_TEXT"))
                    Else
                        lStrResult = lStrSpace
                    End If
                Else
                    lStrResult = lStrSpace
                End If
            End If

            loseZeroSufix = lStrResult
        Catch
            loseZeroSufix = pText
        End Try
    End Function

    ''' <summary>
    ''' Normalises the new lengths, fills empty ones from the old values and returns False with a
    ''' message when nothing changed or the total exceeds 15. Any conversion error is logged and
    ''' also yields False.
    ''' </summary>
    Private Function ValidateData() As Boolean
        ' Validation des informations saisies

        Try
            ' Normalisation des valeurs numeriques
            txtSecondGradeLength_new.Text = TextHelper.TrimLeadingZeros(txtSecondGradeLength_new.Text)
            ' Only the second to fourth new fields are trimmed of leading zeros; the first is used
            ' as typed.
            txtThirdGradeLength_new.Text = TextHelper.TrimLeadingZeros(txtThirdGradeLength_new.Text)
            txtForthGradeLength_new.Text = TextHelper.TrimLeadingZeros(txtForthGradeLength_new.Text)

            ' Defaut pour la longeur de dernier niveau
            If txtForthGradeLength_new.TextLength = 0 Then
                ' The fields are defaulted from fourth to second, and each sets the focus in turn,
                ' so the focus ends on the earliest empty field of the three.
                txtForthGradeLength_new.Text = txtForthGradeLength_old.Text
                txtForthGradeLength_new.Focus()
            End If

            ' defaut pour le menme niveau
            If txtThirdGradeLength_new.TextLength = 0 Then
                txtThirdGradeLength_new.Text = txtThirdGradeLength_old.Text
                txtThirdGradeLength_new.Focus()
            End If

            ' defaut pour le menme niveau
            If txtSecondGradeLength_new.TextLength = 0 Then
                txtSecondGradeLength_new.Text = txtSecondGradeLength_old.Text
                txtSecondGradeLength_new.Focus()
            End If

            ' la longeur de la cadree, ne a pas change!
            If txtFirstGradeLength_new.Text = txtFirstGradeLength_old.Text And _
                txtSecondGradeLength_new.Text = txtSecondGradeLength_old.Text And _
                txtThirdGradeLength_new.Text = txtThirdGradeLength_old.Text And _
                txtForthGradeLength_new.Text = txtForthGradeLength_old.Text Then
                ' The comparison is on text, after trimming and defaulting.
                MsgBox(AuditLog.FormatRecordText(446, "Structure design of account number should be changed.", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                txtSecondGradeLength_new.Focus()
                ValidateData = False
                Exit Function
            End If
            ' Longeur limite de cadree
            If (CInt(txtFirstGradeLength_new.Text) + CInt(txtSecondGradeLength_new.Text) + CInt(txtThirdGradeLength_new.Text) + CInt(txtForthGradeLength_new.Text)) > 15 Then
                MsgBox(AuditLog.FormatRecordText(39, "Length is limited to 15 digit", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                txtSecondGradeLength_new.Focus()
                ValidateData = False
                Exit Function
            End If

            ValidateData = True

        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".ValidateData", MessageBoxIcon.Exclamation, False)
            ValidateData = False
        End Try
    End Function
#End Region

#Region "Обработка событий полей ввода"
    ''' <summary>
    ''' Paints the field pink while it differs from the old value and white when it matches, so
    ''' changed segments stand out.
    ''' </summary>
    Private Sub txtForthGradeLength_new_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForthGradeLength_new.TextChanged
        ' Выделение цветом полей, в которых произошли изменения 
        If txtForthGradeLength_new.Text <> txtForthGradeLength_old.Text Then
            txtForthGradeLength_new.BackColor = Color.Pink
        Else
            txtForthGradeLength_new.BackColor = Color.White
        End If

    End Sub

    ''' <summary>
    ''' Same highlighting rule for the second segment.
    ''' </summary>
    Private Sub txtSecondGradeLength_new_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSecondGradeLength_new.TextChanged
        ' Выделение цветом полей, в которых произошли изменения 
        If txtSecondGradeLength_new.Text <> txtSecondGradeLength_old.Text Then
            txtSecondGradeLength_new.BackColor = Color.Pink
        Else
            txtSecondGradeLength_new.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Same highlighting rule for the third segment.
    ''' </summary>
    Private Sub txtThirdGradeLength_new_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtThirdGradeLength_new.TextChanged
        ' Выделение цветом полей, в которых произошли изменения 
        If txtThirdGradeLength_new.Text <> txtThirdGradeLength_old.Text Then
            txtThirdGradeLength_new.BackColor = Color.Pink
        Else
            txtThirdGradeLength_new.BackColor = Color.White
        End If
    End Sub

#End Region

#Region "Открытые процедуры формы"
#End Region

#Region "Закрытые процедуры формы"
#End Region

End Class
