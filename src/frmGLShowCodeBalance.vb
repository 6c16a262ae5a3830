' Shows the balances of one code in this window: original currency, base currency and, for flagged
' codes, quantity and unit price, each with a debit, credit or zero direction word.
' ShowCodeBalance does all the filling. The include-unposted checkbox and the code-picker button
' call it, and both read txtCode and labelIncludeUnpostedVoucher as shared state. The three
' direction-word fields are refreshed before each display and again on a language change, and the
' quantity label's unit text is rebuilt in both places.
Option Compare Text
Option Explicit On

''' <summary>
''' Tool window that shows one code's balances. It adds itself to frmMDI.mFormList on load and
''' removes itself on closing.
''' </summary>
Public Class frmGLShowCodeBalance

    '余额方向语言version
    Private mstrBalanceDirectionDebitWord As String
    ''' <summary>
    ''' These words are set again by PrepareVariant on every ShowCodeBalance call and by
    ''' ChangeInterfaceLanguage, so the boxes always get the current language.
    ''' </summary>
    Private mstrBalanceDirectionCreditWord As String
    Private mstrBalanceDirectionZeroWord As String

    '
    '显示科目及辅助项余额
    '
    '参数：
    '
    '科目及辅助项码 - 科目编码
    '含未记账凭证 - 包含未记账凭证的标志

    '科目及辅助项余额包括： 数量、 单价（数量 ！= nil) 原币余额、  本位币余额
    '显示数量单价同时，必须先显示原币（如果原币为０显示本位币），如果原币、本位币为０，不显示单价（防止出现０）
    '
    Public Sub ShowCodeBalance(ByVal strAccountID As String)
        ' Any failure below, including CDbl on a box that is not numeric, is caught and written to
        ' the audit log. Boxes filled before the failure keep their values.
        Try

            PrepareVariant()
            ' Clearing first means that each early exit below leaves no values from the previous
            ' code on screen.
            ClearBalanceBoxes()
            '

            ''
            ''科目及辅助项码不是必填
            If Len(strAccountID) = 0 Then
                ' An empty code clears the code and description. Balance boxes were cleared above.
                txtCode.Text = ""
                txtCodeDescription.Text = ""
                Exit Sub
            End If

            txtCode.Text = strAccountID
            txtCodeDescription.Text = txtCode.Text & " " & Tracking.DatabaseHelper.GetLookupName(strAccountID)
            ' When IsExpired returns False, only the code and its description are shown, and every
            ' balance box stays empty.
            If AppData2.DatabaseService.IsExpired = False Then
                Exit Sub
            End If
            '
            If Not Tracking.DatabaseHelper.CodeExists(txtCode.Text) Then
                ' The code text stays in txtCode, and only the description is blanked.
                txtCodeDescription.Text = ""
                Exit Sub
            End If
            '
            '
            If Tracking.DatabaseHelper.GetDisplayText(txtCode.Text) <> NumberSpelling.NumberSpeller.LastStatus Then

                '原币
                txtOriginalCurrency.Enabled = True
                ' This box is filled only inside this branch. When the condition fails, it
                ' stays empty.
                txtOriginalCurrency.Text = Math.Round(Tracking.DatabaseHelper.GetNetBalanceAmount(txtCode.Text, labelIncludeUnpostedVoucher.Checked), 2)
                ' Worked example: a net amount of -1234.567 rounds to -1234.57. It is below
                ' -ZERO_PRECISION, so the word is credit and the box shows 1234.57.
                If CDbl(txtOriginalCurrency.Text) > AppConfig.DatabaseModule.ZERO_PRECISION Then
                    txtOriginalDirection.Text = mstrBalanceDirectionDebitWord
                ElseIf CDbl(txtOriginalCurrency.Text) < -AppConfig.DatabaseModule.ZERO_PRECISION Then
                    txtOriginalDirection.Text = mstrBalanceDirectionCreditWord
                    ' The box holds the magnitude only, and the direction word carries the sign.
                    txtOriginalCurrency.Text = Math.Abs(CDbl(txtOriginalCurrency.Text))
                ElseIf Math.Abs(CDbl(txtOriginalCurrency.Text)) < AppConfig.DatabaseModule.ZERO_PRECISION Then
                    txtOriginalDirection.Text = mstrBalanceDirectionZeroWord
                End If
            End If
            '本位币

            txtAllCurrency.Enabled = True
            ' This box is filled whenever the code passes the checks above, whatever the
            ' original-currency branch did.
            txtAllCurrency.Text = Math.Round(Tracking.DatabaseHelper.GetNetBalance(txtCode.Text, labelIncludeUnpostedVoucher.Checked), 2)
            If CDbl(txtAllCurrency.Text) > AppConfig.DatabaseModule.ZERO_PRECISION Then
                txtAllDirection.Text = mstrBalanceDirectionDebitWord
            ElseIf CDbl(txtAllCurrency.Text) < -AppConfig.DatabaseModule.ZERO_PRECISION Then
                txtAllDirection.Text = mstrBalanceDirectionCreditWord
                txtAllCurrency.Text = Math.Abs(CDbl(txtAllCurrency.Text))
            ElseIf Math.Abs(CDbl(txtAllCurrency.Text)) < AppConfig.DatabaseModule.ZERO_PRECISION Then
                txtAllDirection.Text = mstrBalanceDirectionZeroWord
            End If
            '
            '数量单价?
            If Tracking.DatabaseHelper.IsFlagSet(txtCode.Text) Then


                txtQuantity.Enabled = True
                ' The quantity is shown unrounded, unlike the two amounts.
                txtQuantity.Text = Tracking.DatabaseHelper.GetSignedBalance(txtCode.Text, labelIncludeUnpostedVoucher.Checked)
                If CDbl(txtQuantity.Text) > AppConfig.DatabaseModule.ZERO_PRECISION Then
                    txtQtyDirection.Text = mstrBalanceDirectionDebitWord
                ElseIf CDbl(txtQuantity.Text) < -AppConfig.DatabaseModule.ZERO_PRECISION Then
                    txtQtyDirection.Text = mstrBalanceDirectionCreditWord
                    txtQuantity.Text = Math.Abs(CDbl(txtQuantity.Text))
                ElseIf Math.Abs(CDbl(txtQuantity.Text)) < AppConfig.DatabaseModule.ZERO_PRECISION Then
                    txtQtyDirection.Text = mstrBalanceDirectionZeroWord
                End If
                '

                If txtQuantity.TextLength > 0 AndAlso CDbl(txtQuantity.Text) > 0 Then
                    If txtOriginalCurrency.TextLength > 0 AndAlso CDbl(txtOriginalCurrency.Text) > 0 Then
                        txtPrice.Enabled = True
                        txtPrice.Text = Math.Round(CDbl(txtOriginalCurrency.Text) / CDbl(txtQuantity.Text), 4)
                    ElseIf txtAllCurrency.TextLength > 0 AndAlso CDbl(txtAllCurrency.Text) > 0 Then
                        txtPrice.Enabled = True
                        txtPrice.Text = Math.Round(CDbl(txtAllCurrency.Text) / CDbl(txtQuantity.Text), 4)
                    End If
                End If

            End If
            Dim strUnit As String
            strUnit = Tracking.DatabaseHelper.GetTextValue(txtCode.Text)
            ' With a unit, the label becomes the quantity label text, a full-width colon, the unit
            ' and the base-currency suffix. Without one, it is the plain quantity label.
            If Len(strUnit) > 0 Then
                labelQtyUnit.Text = labelQuantity.Text & "：" & strUnit & "（本位币）"
            Else
                labelQtyUnit.Text = labelQuantity.Text
            End If
        Catch
            ' Err.Number and Err.Description come from the exception caught here, and the context
            ' names this form and this routine.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ":" & "显示科目及辅助项余额", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub


    ''' <summary>
    ''' Only the text is cleared. Enabled flags set by ShowCodeBalance stay on for later calls.
    ''' </summary>
    Private Sub ClearBalanceBoxes()
        txtOriginalCurrency.Text = ""
        txtOriginalDirection.Text = ""
        txtAllCurrency.Text = ""
        txtAllDirection.Text = ""
        txtQuantity.Text = ""
        txtQtyDirection.Text = ""
        txtPrice.Text = ""
    End Sub

    Private Sub frmGLShowCodeBalance_FormClosing(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The form leaves the MDI list first, and then its position is stored for
        ' RestoreFormLocation on the next load.
        My.Forms.frmMDI.mFormList.Remove(Me)
        Call Helpers.WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    ''显示科目及辅助项辅助项余额查询
    Private Sub frmGLShowCodeBalance_Load(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles Me.Load


        ''
        ''设置查询按钮图标
        ''
        Try
            ' A missing or unreadable image file is ignored, and the button keeps its designer
            ' image.
            Me.btnInputCode.Image = Image.FromFile(Application.StartupPath & "\gcstrImageQuery2")
        Catch
        End Try
        ''
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        ' This stored label text is replaced right after, because ChangeInterfaceLanguage rebuilds
        ' labelQtyUnit.
        labelQtyUnit.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, labelQuantity.Name)

        ChangeInterfaceLanguage()

        ' The form is listed only after the language is applied and the position is restored.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    '窗体支持快捷键
    Private Sub frmGLShowCodeBalance_KeyDown(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then '按F1帮助
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 calls ToggleReportTypeAndCloseForms, and F1 opens the help file.
            Call Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    '
    '   改变语言
    '
    ' Sets the balance-direction words in the current language before a balance is shown. The
    ' record texts take no extra parts, as in frmAccountBook_multiColumnAccount.
    Private Sub PrepareVariant()
        ' These record numbers match the ones in ChangeInterfaceLanguage, so both paths give the
        ' same three words.
        mstrBalanceDirectionDebitWord = Logging.AuditLog.FormatRecordText(184, "", "")
        mstrBalanceDirectionCreditWord = Logging.AuditLog.FormatRecordText(185, "", "")
        mstrBalanceDirectionZeroWord = Logging.AuditLog.FormatRecordText(186, "", "")
    End Sub

    Public Sub ChangeInterfaceLanguage()


        ' Any failure in this routine is silently ignored, so the steps after it are skipped.
        Try
            ' The form is relabelled first, so labelQuantity.Text is already in the new language
            ' when the unit label is built from it below.
            Call Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)

            '
            mstrBalanceDirectionDebitWord = Logging.AuditLog.FormatRecordText(184, "", "") '余额方向语言version

            mstrBalanceDirectionCreditWord = Logging.AuditLog.FormatRecordText(185, "", "") '余额方向语言version

            mstrBalanceDirectionZeroWord = Logging.AuditLog.FormatRecordText(186, "", "")   '余额方向语言version

            '

            Dim strUnit As String
            ' The code is read through ToNumberOrDefault with an empty default before looking up
            ' its unit.
            strUnit = Tracking.DatabaseHelper.GetTextValue(CStr(DataConversion.ImeHelper.ToNumberOrDefault(txtCode, "")))
            If Len(strUnit) > 0 Then
                labelQtyUnit.Text = labelQuantity.Text & "：" & strUnit & "（本位币）"
            Else
                labelQtyUnit.Text = labelQuantity.Text
            End If
        Catch
        End Try
    End Sub


    Private Sub labelIncludeUnpostedVoucher_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labelIncludeUnpostedVoucher.CheckedChanged
        ' Toggling the checkbox recalculates with the new state. With an empty code, this only
        ' clears the boxes.
        ShowCodeBalance(txtCode.Text)
    End Sub

    Private Sub btnInputCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputCode.Click

        Dim strValue As String
        strValue = Tracking.DatabaseHelper.PromptForGlCode(txtCode.Text, Me)
        ' An empty result from the picker leaves the current code and its balances unchanged.
        If strValue.Length > 0 Then
            txtCode.Text = strValue
            ShowCodeBalance(strValue)
        End If
    End Sub

    Private Sub frmGLShowCodeBalance_ResizeEnd(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles MyBase.ResizeEnd, Me.SizeChanged
        ' This runs on ResizeEnd and also on every SizeChanged, so snapping happens during
        ' programmatic resizes too.
        Helpers.WorkspaceHelpers.SnapFormToEdges(Me)
    End Sub

End Class
