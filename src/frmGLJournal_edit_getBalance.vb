' Lets the user pick a general-ledger code and load that code's period balances for the year of
' the current start date. The balances are scaled by a percentage and a sign, and the rows the
' user ticks are appended to the voucher lines of the parent frmGLJournal_edit. Steps run in a
' fixed order: choosing a code enables Get Balance, a successful load binds the grid and enables
' Fill Voucher, and filling writes into the parent's mDT_vouchersub and closes this form. strCode
' carries the chosen code into the query, and frm_edit is the link used to read the digest and
' write rows back. Option Compare Text makes the string tests here, such as the empty-code check
' and the column-name check, ignore case.
Option Compare Text

Imports AppConfig
Imports Configuration
Imports DataConversion
Imports Helpers
Imports Logging
Imports Tracking

Public Class frmGLJournal_edit_getBalance

    ''' <summary>
    ''' Code prefix used by the balance query. It starts empty and is replaced by whatever the
    ''' picker returns.
    ''' </summary>
    Private strCode As String = ""
    ''' <summary>
    ''' Parent voucher editor. Load reads its first row, and Fill Voucher writes rows, the remark
    ''' and the event flag back to it.
    ''' </summary>
    Private frm_edit As frmGLJournal_edit

    ''' <summary>
    ''' The parent must be passed in, because Load and Fill Voucher dereference frm_edit without a
    ''' null check.
    ''' </summary>
    Public Sub New(ByVal frmFather As frmGLJournal_edit)

        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        frm_edit = frmFather
    End Sub

    Private Sub frmGLJournal_edit_getBalance_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Undoes the registration made at the end of Load, so the MDI list does not keep a closed
        ' form.
        My.Forms.frmMDI.mFormList.Remove(Me)
        WorkspaceHelpers.SaveGridEdits(Me, dgvCodeBalance)
    End Sub

    Private Sub frmGLJournal_edit_getBalance_Load(sender As Object, e As EventArgs) Handles Me.Load
        '必要的步骤
        Try
            ' A missing or unreadable icon file is ignored, and the button is left without an
            ' image.
            Dim bm As Image = Image.FromFile(Application.StartupPath & "\Resources\menu_find.gif")
            btnSelectCode.Image = bm
        Catch
        End Try

        Try
            ' Takes the digest from the parent's first voucher row. If that row or cell is absent,
            ' or the text is empty, a formatted default text is used instead.
            txtDigest.Text = frm_edit.dgvVoucherContent.Rows(0).Cells("strDigest").Value
            If txtDigest.TextLength = 0 Then
                txtDigest.Text = AuditLog.FormatRecordText(420, "清空凭证分录", "")
            End If
        Catch
            txtDigest.Text = AuditLog.FormatRecordText(420, "清空凭证分录", "")
        End Try

        ' Both actions stay off until a code is chosen, and Fill Voucher stays off until balances
        ' are loaded.
        btnGetBalance.Enabled = False
        btnFillVoucher.Enabled = False

        ChangeInterfaceLanguage()

        ' Registers this form in the MDI form list. FormClosing removes it again.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    Private Sub btnSelectCode_Click(sender As Object, e As EventArgs) Handles btnSelectCode.Click
        ' strCode is overwritten before the empty test, so a cancelled pick clears it while
        ' txtCode keeps its earlier text.
        strCode = DatabaseHelper.PromptForGlCode(strCode, Me)

        If strCode = "" Then
            Exit Sub
        End If

        ' Shows the code with its looked-up name. Only a non-empty pick enables Get Balance.
        txtCode.Text = strCode & " " & DatabaseHelper.GetLookupName(strCode)
        btnGetBalance.Enabled = True
    End Sub

    Private Sub btnGetBalance_Click(sender As Object, e As EventArgs) Handles btnGetBalance.Click

        '第一步，转换费用的的正或负
        Dim signal As Integer
        ' RadioButton1 selects -1 and RadioButton2 selects +1. If neither is checked, signal stays
        ' 0, and every scaled amount becomes 0.
        If RadioButton1.Checked Then
            signal = -1
        ElseIf RadioButton2.Checked Then
            signal = 1
        End If

        Try
            '第二步，清空dgv
            dgvCodeBalance.DataSource = Nothing
            ' The grid is unbound before clearing, so the rows of an earlier load are removed
            ' before rebinding.
            dgvCodeBalance.Rows.Clear()

            ' Single quotes in the code are doubled and the code is matched as a prefix, so "1002"
            ' also returns "100201". The year is taken from DateRangeStore.StartDate as an Access
            ' date literal.
            Dim sql As String = _
            "select GLAccBook.cCode, GLCode.cName, GLAccBook.iPeriod " & _
            ", GLAccBook.md as strMD, GLAccBook.mc as strMC " & _
            ", GLAccBook.iYear as strYear, GLCode.iDirection as intDirection " & _
                "from GLCode inner join GLAccBook " & _
                "on GLCode.cCode = GLAccBook.cCode " & _
                "inner join GLAccBal on GLCode.cCode = GLAccBal.cCode " & _
                "where GLCode.cCode like '" & Replace(strCode, "'", "''") & "%' " & _
                "and GLAcckind = 1 and iPeriod is not null and isForeign = 0  " & _
                "and GLAccBal.iYear = Year(#" & DateRangeStore.StartDate.ToShortDateString() & "#) " & _
                "order by GLAccBook.cCode,iYear,iPeriod;"
            Dim ad As New OleDb.OleDbDataAdapter(sql, DatabaseModule.connstr)
            Dim dt As New DataTable

            ad.Fill(dt)
            ' The working columns are added after Fill, so they start as DBNull in every row until
            ' the loop sets them.
            dt.Columns.Add("strPercentage", GetType(Double))
            dt.Columns.Add("intValue", GetType(Double))
            dt.Columns.Add("intPrice", GetType(Double))
            dt.Columns.Add("Choose", GetType(Boolean))
            dt.Columns.Add("mUnumericValue", GetType(Double))

            ' When nothing matches, both buttons are disabled and the grid is left empty.
            If dt.Rows.Count = 0 Then
                btnGetBalance.Enabled = False
                btnFillVoucher.Enabled = False
                Exit Sub
            End If

            For Each dr As DataRow In dt.Rows

                ' Example: with a percentage of 50, strMD 200 and signal -1, strPercentage becomes
                ' Round(50*200/100, 2)*-1 = -100. intValue is computed the same way from strMC.
                dr("strPercentage") = Math.Round((nudPercentage.Value * ImeHelper.ToDoubleOrZero(dr("strMD"))) / 100, 2) * signal
                dr("intValue") = Math.Round((nudPercentage.Value * ImeHelper.ToDoubleOrZero(dr("strMC"))) / 100, 2) * signal

                ' intPrice is set only when the scaled credit is non-zero, which avoids division
                ' by zero. Otherwise it stays DBNull.
                If dr("intValue") <> 0 Then
                    dr("intPrice") = Math.Round(dr("strPercentage") / dr("intValue"), 6)
                End If

                ' A row is ticked by default unless both its debit and credit are zero.
                If dr("strMD") = 0 AndAlso dr("strMC") = 0 Then
                    dr("Choose") = False
                Else
                    dr("Choose") = True
                End If

                ' The sign of the scaled debit chooses the branch: positive moves the raw amounts
                ' into strPercentage and mUnumericValue, negative writes negated values into strMD
                ' and strMC, and zero clears all four.
                If dr("strPercentage") > 0 Then '说明科目余额合计当前月份大于0
                    dr("strPercentage") = dr("strMD")
                    dr("mUnumericValue") = dr("strMC")
                    dr("strMD") = 0
                    dr("strMC") = 0
                ElseIf dr("strPercentage") < 0 Then '说明科目余额合计当前月份小于0
                    dr("strMD") = 0
                    dr("strMC") = 0
                    dr("strMD") = -1 * dr("strPercentage")
                    dr("strMC") = -1 * dr("mUnumericValue")
                Else
                    dr("strMD") = 0
                    dr("strMC") = 0
                    dr("strPercentage") = 0
                    dr("mUnumericValue") = 0
                End If

                ' For ticked rows, strPercentage is recomputed from the strMD value as it stands
                ' after the branch above, rounded to 4 places. Unticked rows get 0.
                If dr("Choose") = True Then
                    dr("strPercentage") = Math.Round((nudPercentage.Value * ImeHelper.ToDoubleOrZero(dr("strMD"))) / 100, 4)
                Else
                    dr("strPercentage") = 0

                End If

            Next


            ' Binding happens only after all rows are computed, so the grid never shows partial
            ' values.
            dgvCodeBalance.DataSource = dt
            WorkspaceHelpers.StyleGridEditable(dgvCodeBalance)
            WorkspaceHelpers.FormatGridColumns(Me, dgvCodeBalance)
            dgvCodeBalance.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvCodeBalance.AllowUserToAddRows = False


            ' Only the Choose checkbox stays editable, so the user can untick rows but not change
            ' amounts.
            For Each dc As DataGridViewColumn In dgvCodeBalance.Columns
                If dc.Name <> "Choose" Then
                    dc.ReadOnly = True
                End If
            Next

            ' Get Balance stays off until the percentage or sign changes. The timer starts
            ' flashing Fill Voucher to draw attention to it.
            btnGetBalance.Enabled = False
            btnFillVoucher.Enabled = True
            tmChangeButtonColor.Enabled = True
        Catch
            ' Any failure in the query or the loop is logged, and both buttons are disabled.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & " dgvCodeBalance", MessageBoxIcon.Exclamation, False)
            btnGetBalance.Enabled = False
            btnFillVoucher.Enabled = False
        End Try

    End Sub

    Private Sub btnFillVoucher_Click(sender As Object, e As EventArgs) Handles btnFillVoucher.Click

        Try
            ' Parent events are switched off while rows are added. The flag is set back both on
            ' success and in the Catch.
            frm_edit.mfTriggerEvent = False

            If txtDigest.TextLength = 0 Then
                txtDigest.Text = AuditLog.FormatRecordText(420, "清空凭证分录", "")
            End If

            ' The parent's remark is filled from the digest only when it is empty, so an existing
            ' remark is kept.
            If frm_edit.strRemark.TextLength = 0 Then
                frm_edit.strRemark.Text = txtDigest.Text
            End If

            ' Every grid row whose Choose cell is True becomes one new voucher line.
            For Each MyDataGridViewRow As DataGridViewRow In dgvCodeBalance.Rows
                If MyDataGridViewRow.Cells("Choose").Value = True Then

                    Dim myRow As DataRow = frm_edit.mDT_vouchersub.NewRow      '建立新行
                    myRow("strDigest") = txtDigest.Text
                    myRow("cCode") = MyDataGridViewRow.Cells("cCode").Value
                    myRow("cName") = MyDataGridViewRow.Cells("cName").Value
                    myRow("intDirection") = MyDataGridViewRow.Cells("intDirection").Value
                    myRow("iYear") = MyDataGridViewRow.Cells("strYear").Value
                    myRow("iPeriod") = MyDataGridViewRow.Cells("iPeriod").Value
                    myRow("intNum") = MyDataGridViewRow.Cells("intFreeNum").Value
                    myRow("strNum") = MyDataGridViewRow.Cells("strFreeNum").Value
                    ' The line's intValue is the sum of the grid's strPercentage and
                    ' mUnumericValue for that row.
                    myRow("intValue") = MyDataGridViewRow.Cells("strPercentage").Value + MyDataGridViewRow.Cells("mUnumericValue").Value

                    '借方
                    If MyDataGridViewRow.Cells("Choose").Value = True Then
                        ' The grid's credit-derived intValue fills mUnumericValue, and strMD fills
                        ' strPercentage. intPrice is set only when the grid strPercentage is
                        ' non-zero.
                        myRow("mUnumericValue") = MyDataGridViewRow.Cells("intValue").Value
                        myRow("strPercentage") = MyDataGridViewRow.Cells("strMD").Value
                        If ImeHelper.ToDoubleOrZero(MyDataGridViewRow.Cells("strPercentage").Value) <> 0 Then
                            myRow("intPrice") = Math.Round(myRow("mUnumericValue") / MyDataGridViewRow.Cells("strPercentage").Value, 6)
                        End If
                    Else
                        myRow("mUnumericValue") = 0
                        myRow("strPercentage") = 0
                    End If

                    ' Each new line is appended after the parent's existing rows.
                    frm_edit.mDT_vouchersub.Rows.Add(myRow)

                End If
            Next

            frm_edit.dgvVoucherContent.EndEdit()
            frm_edit.dgvVoucherContent.Refresh()
            ' Parent rows with an empty cCode are deleted after the append.
            For Each dr As DataRow In frm_edit.mDT_vouchersub.Rows
                If dr("cCode").ToString.Length = 0 Then
                    dr.Delete()
                End If
            Next
            frm_edit.dgvVoucherContent.EndEdit()
            frm_edit.dgvVoucherContent.Refresh()

            ' The parent recounts its lines before events are switched back on and this form
            ' closes.
            frm_edit.ReCalcTotalRowNumber()
            frm_edit.mfTriggerEvent = True
            Me.Close()

        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & " FillVoucher", MessageBoxIcon.Exclamation, False)
            frm_edit.mfTriggerEvent = True
            btnGetBalance.Enabled = False
            btnFillVoucher.Enabled = False
        End Try


    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub tmChangeButtonColor_Tick(sender As Object, e As EventArgs) Handles tmChangeButtonColor.Tick
        ' Each tick toggles the button text between blue and black.
        If btnFillVoucher.ForeColor <> Color.Blue Then
            btnFillVoucher.ForeColor = Color.Blue
        Else
            btnFillVoucher.ForeColor = Color.Black
        End If
    End Sub

    Private Sub nudPercentage_ValueChanged(sender As Object, e As EventArgs) Handles nudPercentage.ValueChanged
        ' Changing the percentage makes the loaded values stale, so reloading is enabled again.
        btnGetBalance.Enabled = True
    End Sub

    ''' <summary>
    ''' Fires on any change to RadioButton1, checking or unchecking, and re-enables reloading the
    ''' same way.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        btnGetBalance.Enabled = True
    End Sub

    Private Sub dgvCodeBalance_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dgvCodeBalance.CellPainting
        WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub dgvCodeBalance_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvCodeBalance.DataError
        ' Cell values the grid cannot display are ignored instead of raising the default error
        ' dialog.
        e.Cancel = True
    End Sub

    Private Sub dgvCodeBalance_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvCodeBalance.Scroll
        ' Repaints the whole form on scroll, so that the headers painted by PaintGridHeader redraw
        ' correctly.
        Me.Refresh()
    End Sub

    '导航及F1,F2定义
    Private Sub frmGLJournal_edit_getBalance_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help file and F2 calls ToggleReportTypeAndCloseForms. Other keys are not
        ' handled.
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Public so that it can be called again from outside the form. Any error while applying the
    ''' language or column formats is swallowed.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()

        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
            WorkspaceHelpers.FormatGridColumns(Me, dgvCodeBalance)
        Catch

        End Try

    End Sub

End Class
