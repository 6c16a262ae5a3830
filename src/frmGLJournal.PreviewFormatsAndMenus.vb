' Routes the journal form's print buttons to one preview routine, which gathers the journal IDs of
' the selected voucher rows and opens a new preview window with a format code. Most buttons first
' store a format name in AppData.VoucherDb.PendingRemark and show it on btnLastPrintFormat. A
' right-click on a column header sets _currentGrid and builds a column-visibility menu from
' LoadedItemTable rows for this form and grid; each toggle saves its row and then shows or hides
' the matching column. The file also handles F1/F2, relabels controls for the current language,
' and opens two other MDI child forms after a permission check. Option Compare Text makes the
' string comparisons here case-insensitive.
Option Compare Text

Partial Public Class frmGLJournal
    Inherits System.Windows.Forms.Form

    Private Sub PreviewDefaultVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_general_onlydata.Click
        ' Unlike the handlers for named formats, this one leaves PendingRemark and
        ' btnLastPrintFormat unchanged, so the label keeps showing the last named format chosen.
        ShowVoucherPreview("5")
    End Sub

    Private Sub PreviewVoucherFormat1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_X1_onlydata.Click
        ShowVoucherPreview("6")
    End Sub


    Private Sub PreviewVoucherFormat2(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_more_01.Click
        ' The remark is stored before ShowVoucherPreview runs, so it is already set while the
        ' preview opens. The same value becomes the text of btnLastPrintFormat.
        AppData.VoucherDb.PendingRemark = "VOUCHER_GL_ENGLISH_GENERAL"
        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ' Handler numbers do not match the format codes they pass; for example,
        ' PreviewVoucherFormat8 passes "13". Check each name and code pair when adding or changing
        ' a format.
        ShowVoucherPreview("0")
    End Sub

    Private Sub PreviewVoucherFormat3(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_more_02.Click
        AppData.VoucherDb.PendingRemark = "VOUCHER_GL_ENGLISH_INVOICE_GENERAL"
        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ShowVoucherPreview("1")
    End Sub

    Private Sub PreviewVoucherFormat4(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_more_03.Click
        AppData.VoucherDb.PendingRemark = "VOUCHER_GL_ENGLISH_INVOICE_XLII"
        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ShowVoucherPreview("2")
    End Sub

    Private Sub PreviewVoucherFormat5(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_more_04.Click
        AppData.VoucherDb.PendingRemark = "VOUCHER_GL_VIETNAMESE_CASH"
        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ShowVoucherPreview("3")
    End Sub

    Private Sub PreviewVoucherFormat6(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_more_05.Click
        AppData.VoucherDb.PendingRemark = "VOUCHER_GL_VIETNAMESE_BANK"
        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ShowVoucherPreview("4")
    End Sub


    Private Sub PreviewVoucherFormat7(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_more_06.Click
        AppData.VoucherDb.PendingRemark = "VOUCHER_GL_VIETNAMESE_ACCOUNTS"
        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ShowVoucherPreview("7")
    End Sub


    Private Sub PreviewVoucherFormat8(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_more_07.Click
        AppData.VoucherDb.PendingRemark = "PAY_ORDER_IN_VND"
        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ShowVoucherPreview("13")
    End Sub

    Private Sub PreviewVoucherFormat9(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_more_08.Click
        AppData.VoucherDb.PendingRemark = "PAY_ORDER_IN_VUSD"
        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ShowVoucherPreview("14")
    End Sub

    Private Sub PreviewVoucherFormat10(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_more_09.Click
        AppData.VoucherDb.PendingRemark = "VOUCHER_GL_VIETNAMESE_BILL_NO_PRICE"
        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ShowVoucherPreview("8")
    End Sub


    Private Sub PreviewVoucherFormat11(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_more_10.Click
        AppData.VoucherDb.PendingRemark = "CASH_FLOW_STATEMENT"
        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ShowVoucherPreview("16")
    End Sub

    Private Sub PreviewVoucherFormat12(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_more_11.Click
        AppData.VoucherDb.PendingRemark = "VOUCHER_GL_VIETNAMESE_LABOR_FEE"
        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ShowVoucherPreview("18")
    End Sub

    Private Sub PreviewVoucherFormat13(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_more_12.Click
        AppData.VoucherDb.PendingRemark = "VOUCHER_GL_VIETNAMESE_FEE_RENTAL"
        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ShowVoucherPreview("19")
    End Sub

    Private Sub PreviewVoucherFormat14(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_more_13.Click
        AppData.VoucherDb.PendingRemark = "VOUCHER_GL_VIETNAMESE_DEBT_COLLECTION"
        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ShowVoucherPreview("20")
    End Sub

    Private Sub PreviewVoucherFormat15(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_more_14.Click
        AppData.VoucherDb.PendingRemark = "VOUCHER_GL_VIETNAMESE_REIMBURSEMENT"
        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ShowVoucherPreview("21")
    End Sub

    Private Sub PreviewVoucherFormat16(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_more_15.Click
        AppData.VoucherDb.PendingRemark = "VOUCHER_GL_VIETNAMESE_LOAN"
        btnLastPrintFormat.Visible = True
        btnLastPrintFormat.Text = AppData.VoucherDb.PendingRemark
        ShowVoucherPreview("23")
    End Sub



    Private Sub PreviewMoreVouchers(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_more_99.Click
        ' Like the first two handlers, this one sets no remark and passes its code directly.
        ShowVoucherPreview("99")
    End Sub

    Private Sub ShowVoucherPreview(ByVal voucherFormat As String)
        Try
            ' An empty grid returns before any window opens. If the grid has rows but none are
            ' selected, strIDList stays empty and the preview still opens.
            If dgvVoucherList.RowCount = 0 Then Return
            '--------------------------------------------------------------------------------------------
            Dim strIDList As String = ""
            Dim row As DataGridViewRow
            For Each row In dgvVoucherList.SelectedRows
                ' Each selected row adds its strJournalID and a ";" in SelectedRows order, so two
                ' rows give "A;B;" with a trailing separator.
                strIDList = strIDList & row.Cells("strJournalID").Value & ";"
            Next
            '--------------------------------------------------------------------------------------------
            Dim previewForm As New frmFRVoucher_preview
            ' A new preview window is created on every call, unlike the two forms opened at the
            ' end of the file, which reuse an open instance. It is shown before ShowVoucher
            ' receives the format code and the ID list.
            previewForm.MdiParent = My.Forms.frmMDI
            previewForm.Show()
            previewForm.ShowVoucher(voucherFormat, strIDList)
            '--------------------------------------------------------------------------------------------
        Catch ex As Exception
            ' Err.Number 53 is Visual Basic's "file not found" error; it produces a "report not
            ' developed" message. Any other error goes to the audit log under the label
            ' ":PrintVoucher".
            If Err.Number = 53 Then
                MessageBox.Show("Báo cáo chưa phát triển.", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Logging.AuditLog.WriteAuditEntry(Err.Number, "Lỗi chạy báo cáo:" & Err.Description, Me.Name & ":PrintVoucher", MessageBoxIcon.Error, False)
            End If
        End Try
    End Sub
    Private Sub BuildVoucherContextMenu(ByVal formName As String, ByVal gridName As String)
        Try
            ' The upper bound is read once when the loop starts, and index 0 is removed each pass
            ' as the remaining items shift down, so the menu ends up empty.
            For i As Int16 = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            ' Each row whose LG equals the form name and whose GD equals the grid name becomes one
            ' menu item.
            Dim fieldRows As System.Data.DataRow() = Helpers.WorkspaceHelpers.LoadedItemTable.Select("LG='" & formName & "'" & " And GD='" & gridName & "'")

            For i As Int16 = 0 To fieldRows.Length - 1
                Dim menuItem As New ToolStripMenuItem
                ' The item's Name holds FieldName, which OnColumnVisibilityToggled later uses as
                ' the grid column key.
                menuItem.Name = fieldRows(i)("FieldName")
                menuItem.CheckOnClick = True
                ' Checked is set before the CheckedChanged handler is attached, so loading the
                ' saved state does not trigger a save.
                menuItem.Checked = fieldRows(i)("FieldTF")
                ' Because of Option Compare Text, "VIE" or "Eng" also match. Any other report type
                ' falls back to the Vietnamese FieldText.
                Select Case Helpers.WorkspaceHelpers.ReportType
                    Case "vie"
                        menuItem.Text = fieldRows(i)("FieldText")
                    Case "eng"
                        menuItem.Text = fieldRows(i)("FieldText_eng")
                    Case Else
                        menuItem.Text = fieldRows(i)("FieldText")
                End Select

                ' The Tag holds FieldID, which the toggle handler uses to find this row again. If
                ' an error occurs, the empty Catch keeps the items already added and drops the
                ' rest.
                menuItem.Tag = fieldRows(i)("FieldID")
                AddHandler menuItem.CheckedChanged, AddressOf OnColumnVisibilityToggled

                ContextMenuDGV.Items.Add(menuItem)

            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the new visibility for one column and then applies it to the grid. Errors are
    ''' logged.
    ''' </summary>
    Private Sub OnColumnVisibilityToggled(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim toggledItem As ToolStripMenuItem = sender
            ' Only the first row with this FieldID is updated. If none is found, fieldRows(0)
            ' throws, and the Catch logs the error.
            Dim fieldRows As System.Data.DataRow() = Helpers.WorkspaceHelpers.LoadedItemTable.Select("FieldID=" & "'" & toggledItem.Tag & "'")
            fieldRows(0)("FieldTF") = toggledItem.Checked
            ' The row's change is written through ItemAdapter before the column is changed. If the
            ' save fails, the column's visibility stays as it was, while the menu item still shows
            ' the new check state.
            Helpers.WorkspaceHelpers.ItemAdapter.Update(Helpers.WorkspaceHelpers.LoadedItemTable)
            fieldRows(0).AcceptChanges()
            ' The column is located by the item's Name, which is its FieldName, in _currentGrid.
            ' That grid was set by the header right-click that built this menu.
            _currentGrid.Columns.Item(toggledItem.Name).Visible = toggledItem.Checked
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".OnColumnVisibilityToggled", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Despite the method name, this handles ColumnHeaderMouseClick, and only right-button clicks
    ''' do anything.
    ''' </summary>
    Private Sub OnGridCellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherList.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me._currentGrid = dgvVoucherList
            ' e.Location is relative to the header cell, so the menu's x is the column's on-screen
            ' left edge plus the click offset plus 2. For example, a column starting at 120
            ' clicked at X=15 puts the menu at 137.
            Dim columnLeft As Long = _currentGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            ' The menu is rebuilt on every right-click, so its check marks follow the current
            ' FieldTF values in LoadedItemTable.
            BuildVoucherContextMenu(Me.Name, _currentGrid.Name)
            ContextMenuDGV.Show(_currentGrid, columnLeft + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    Private Sub OnShortcutKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help file, and F2 toggles the report type and closes forms through the
        ' shared helper; other keys are ignored.
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            ' Form-wide language and grid column formatting run first. Each button's text is then
            ' looked up by form name and control name.
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            '-------------
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvVoucherList)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvVoucherContent)
            '-------------
            btnNewVoucher.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnNewVoucher.Name)
            btnEditVoucher.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnEditVoucher.Name)
            btnDeleteVoucher.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnDeleteVoucher.Name)
            btnDuplicate.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnDuplicate.Name)
            btnAudit.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnAudit.Name)
            btnUnAudit.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnUnAudit.Name)
            btnPost.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnPost.Name)
            btnUnPost.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnUnPost.Name)
            btnFilter.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnFilter.Name)
            btnPrint.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnPrint.Name)
            btnPrint_general.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnPrint_general.Name)
            btnPrint_X1.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnPrint_X1.Name)
            btnPrint_general_onlydata.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnPrint_general_onlydata.Name)
            btnPrint_X1_onlydata.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnPrint_X1_onlydata.Name)
            btnPrint_more.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnPrint_more.Name)
            btnShowCodeBalance.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnShowCodeBalance.Name)
            '--------------------------------------------------------------------------------------------------------------------
            btnHelpTip.Text = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, btnHelpTip.Name)
            ' The tooltip tag uses the fixed key "strTag" instead of a control name. Any exception
            ' in this method is swallowed, so the controls after the failing lookup keep their old
            ' text.
            btnHelpTip.Tag = Helpers.WorkspaceHelpers.GetReportValue(Me.Name, "strTag")
        Catch ex As Exception
        End Try
    End Sub
    Private Sub OpenDistributeVoucherForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDistributeCashFlow.Click
        '-------------------------------------------------------------------------------------------------------------
        If Not Security.RecordLookup.ContainsValue("GLJOURNAL_DISTRI_VOUCHER") Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        '-------------------------------------------------------------------------------------------------------------
        If Not DataConversion.ImeHelper.ActivateMdiChildByName("frmCashFlow_distributeVoucher") Then
            Helpers.WorkspaceHelpers.ShowWaiting("frmCashFlow_distributeVoucher")
            Helpers.WorkspaceHelpers.CashFlowDistributeVoucherForm = New frmCashFlow_distributeVoucher
            Helpers.WorkspaceHelpers.CashFlowDistributeVoucherForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.CashFlowDistributeVoucherForm.Show()
            Helpers.WorkspaceHelpers.CashFlowDistributeVoucherForm.LoadCurrentPeriodData()
            Helpers.WorkspaceHelpers.CashFlowDistributeVoucherForm.SetCurrentVoucher(strJournalID.Text)
        End If
        ' HideWaiting runs on both paths, including when ShowWaiting was never called.
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub OpenCodeBalanceForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowCodeBalance.Click
        '-------------------------------------------------------------------------------------------------------------
        If Not Security.RecordLookup.ContainsValue("GL_BILL_OF_ACCOUNT_LOCATE") Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        '-------------------------------------------------------------------------------------------------------------
        If Not DataConversion.ImeHelper.ActivateMdiChildByName("frmGLShowCodeBalance") Then
            Helpers.WorkspaceHelpers.ShowWaiting("frmGLShowCodeBalance")
            Helpers.WorkspaceHelpers.GlShowCodeBalanceForm = New frmGLShowCodeBalance
            Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.Show()
            Try
                ' The balance dialog gets strCo_Vo from the current row of dgvVoucherContent. Any
                ' exception here, such as having no current row, is ignored, so HideWaiting below
                ' still runs.
                Tracking.DatabaseHelper.ShowBalanceDialog(dgvVoucherContent.CurrentRow.Cells("strCo_Vo").Value)
            Catch ex As Exception
            End Try
        End If
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

End Class
