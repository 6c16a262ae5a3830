' Validation helpers for the company-account setup form, each returning True only when its group
' of inputs passes every check. ValidateGradeLengths checks, in order: a business type is
' selected, the second to fourth grade lengths are positive, the four lengths total between 1 and
' 15, and the second and third are not below their defaults. ValidateDefaultCurrency requires a
' currency code and name, then upper-cases the code. On the first failed check, each shows a
' message, focuses the offending control and returns False. Any exception is logged and also
' yields False.
Partial Public Class frmGLInitiateCompanyAccount
    Inherits System.Windows.Forms.Form

    Private Function ValidateGradeLengths() As Boolean
        Try

            ' The business type is checked first; the list is dropped open so the user can pick a
            ' value straight away.
            If comboBusinessType.SelectedValue Is Nothing Then
                MsgBox(Logging.AuditLog.FormatRecordText(37, StringTable.GetString(341430), StringTable.GetString(341440)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                comboBusinessType.Focus()
                comboBusinessType.DroppedDown = True
                Return False
            End If

            ' The trimmed text is written back so that the emptiness test and every later CInt see
            ' the same value; whitespace-only input becomes empty and is rejected here.
            intSecondGradeLength.Text = Text2.TextHelper.TrimText(intSecondGradeLength.Text)
            ' OrElse keeps CInt from running on empty text. Text that CInt cannot convert throws
            ' instead and ends in the Catch without this message.
            If (intSecondGradeLength.TextLength = 0 OrElse CInt(intSecondGradeLength.Text) <= 0) Then
                MsgBox(Logging.AuditLog.FormatRecordText(491, StringTable.GetString(341450), StringTable.GetString(341460)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                intSecondGradeLength.Focus()
                Return False
            End If

            intThirdGradeLength.Text = Text2.TextHelper.TrimText(intThirdGradeLength.Text)
            If (intThirdGradeLength.TextLength = 0 OrElse CInt(intThirdGradeLength.Text) <= 0) Then
                MsgBox(Logging.AuditLog.FormatRecordText(491, StringTable.GetString(341470), StringTable.GetString(341480)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                intThirdGradeLength.Focus()
                Return False
            End If

            intForthGradeLength.Text = Text2.TextHelper.TrimText(intForthGradeLength.Text)
            If (intForthGradeLength.TextLength = 0 OrElse CInt(intForthGradeLength.Text) <= 0) Then
                MsgBox(Logging.AuditLog.FormatRecordText(491, StringTable.GetString(341490), StringTable.GetString(341500)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                intForthGradeLength.Focus()
                Return False
            End If

            ' The first grade length gets no check of its own. Because the other three are already
            ' positive, this total can only be zero or less when the first is negative enough,
            ' e.g. -10+2+3+4=-1.
            If (CInt(intFirstGradeLength.Text) + CInt(intSecondGradeLength.Text) + CInt(intThirdGradeLength.Text) + CInt(intForthGradeLength.Text)) <= 0 Then
                intSecondGradeLength.Focus()
                MsgBox(Logging.AuditLog.FormatRecordText(111, StringTable.GetString(341510), StringTable.GetString(341520)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Return False
            End If
            ' The combined length must fit in 15: 2+3+4+5=14 passes, 3+4+4+5=16 fails.
            If (CInt(intFirstGradeLength.Text) + CInt(intSecondGradeLength.Text) + CInt(intThirdGradeLength.Text) + CInt(intForthGradeLength.Text)) > 15 Then
                intSecondGradeLength.Focus()
                MsgBox(Logging.AuditLog.FormatRecordText(39, StringTable.GetString(341530), StringTable.GetString(341540)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Return False
            End If

            ' The second and third lengths may not go below the values held in their _default
            ' controls; the message shows that default value.
            If CInt(intSecondGradeLength.Text) < CInt(intSecondGradeLength_default.Text) Then
                intSecondGradeLength.Focus()
                MsgBox(Logging.AuditLog.FormatRecordText(112, intSecondGradeLength_default.Text, StringTable.GetString(341550)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Return False
            End If

            If CInt(intThirdGradeLength.Text) < CInt(intThirdGradeLength_default.Text) Then
                intThirdGradeLength.Focus()
                MsgBox(Logging.AuditLog.FormatRecordText(508, intThirdGradeLength_default.Text, StringTable.GetString(341560)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Any exception, including a failed CInt on any of the four fields, is logged with the
            ' form name and treated as a validation failure.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".fg43YgRrHRTh43t45Erre", MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function


    Private Function ValidateDefaultCurrency() As Boolean
        Try

            ' Only the length of each currency field is tested, not its content.
            If txtDefaultCurrencyCode.TextLength = 0 Then
                MsgBox(Logging.AuditLog.FormatRecordText(597, StringTable.GetString(341596), StringTable.GetString(341606)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                txtDefaultCurrencyCode.Focus()
                Return False
            End If
            If txtDefaultCurrencyName.TextLength = 0 Then
                MsgBox(Logging.AuditLog.FormatRecordText(598, StringTable.GetString(341616), StringTable.GetString(341626)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                txtDefaultCurrencyName.Focus()
                Return False
            End If

            ' Upper-casing runs only after both checks pass, and the result replaces the textbox
            ' text.
            txtDefaultCurrencyCode.Text = txtDefaultCurrencyCode.Text.ToUpper

            Return True

        Catch ex As Exception
            ' Errors are logged the same way as in ValidateGradeLengths and reported to the caller
            ' as failure.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".DFGERG3*&@$(HHF", MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function

End Class
