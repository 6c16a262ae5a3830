' Click handlers for the navigation panel's report, cash-flow, period-end and setup entries. Each
' handler is wired to an icon control and, in most cases, a matching text control. Every handler
' except OpenGLInitialData first checks whether Security.RecordLookup contains a particular
' string-table value; if it does not, the handler shows a warning built by
' Logging.AuditLog.FormatRecordText and stops. Past that check, a handler takes one of two paths.
' It either opens a fresh form modally, or it asks ActivateMdiChildByName for an open window and,
' when that returns False, builds one, stores it in a shared field on Helpers.WorkspaceHelpers,
' parents it to frmMDI and shows it.
Partial Public Class frmSMNavigation
    Inherits Form

    ''' <summary>
    ''' 总账－开设多列账明细账
    ''' </summary>
    Private Sub OpenMultiColumnAccountFilter(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionText0206.Click, FunctionIcon0206.Click
        ' This is the permission gate. The handler goes on only when the string at this table
        ' number is among RecordLookup's values. Every handler below except OpenGLInitialData
        ' repeats the same pattern with its own numbers.
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(504560)) = False Then
            ' The denial text combines two more table strings, with 4 as the first argument, under
            ' the application title. Exit Sub then leaves before any form is created.
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(504632), StringTable.StringTable.GetString(504642)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' A new filter form is made on each click and kept only in a local. ShowDialog blocks the
        ' rest of the application until the form closes, and no state carries over to the next
        ' click.
        Dim tmpFrm = New frmAccountBook_multiColumnAccount_filter
        tmpFrm.ShowDialog()
    End Sub

    ''' <summary>
    ''' 总账－自定义明细账
    ''' </summary>
    Private Sub OpenUserDefineItemFilter(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionText0207.Click, FunctionIcon0207.Click
        '1.权限检查
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(504652)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(504736), StringTable.StringTable.GetString(504746)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' This is declared with As New rather than by inference. Either way, a fresh dialog opens
        ' on every click.
        Dim tmpFrm As New frmAccountBook_userDefineItem_filter
        tmpFrm.ShowDialog()

    End Sub

    ''' <summary>
    ''' 财务报表－现金流量日报表
    ''' </summary>
    Private Sub OpenDailyReportFilter(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionText0301.Click, FunctionIcon0301.Click
        ' This check uses its own table entry, so access to each report can be granted separately
        ' from the ledger filters above.
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(504756)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(504818), StringTable.StringTable.GetString(504828)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Same modal pattern as the ledger filters: nothing is stored on WorkspaceHelpers, and the
        ' form is gone from this handler's view once ShowDialog returns.
        Dim tmpFrm As New frmAccountBook_dailyReport_filter
        tmpFrm.ShowDialog()
    End Sub

    ''' <summary>
    ''' 财务报表－试算平衡表
    ''' </summary>
    Private Sub OpenTrialBalanceFilter(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionText0302.Click, FunctionIcon0302.Click
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(504838)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(504902), StringTable.StringTable.GetString(504912)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Because it is modal, each trial-balance request starts from a newly constructed filter
        ' form.
        Dim tmpFrm As New frmAccountBook_trialBalance_filter
        tmpFrm.ShowDialog()
    End Sub

    ''' <summary>
    ''' 财务报表－科目余额表
    ''' </summary>
    Private Sub OpenCodeBalanceFilter(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionText0303.Click, FunctionIcon0303.Click
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(504922)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(504984), StringTable.StringTable.GetString(504994)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Also modal; the handler does nothing after the dialog closes.
        Dim tmpFrm As New frmAccountBook_codeBalance_filter
        tmpFrm.ShowDialog()
    End Sub

    ''' <summary>
    ''' 财务报表－自定义报表
    ''' </summary>
    Private Sub OpenUserDefinedReport1(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionText0304.Click, FunctionIcon0304.Click
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(505004)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(505054), StringTable.StringTable.GetString(505064)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' A new report window is built only when ActivateMdiChildByName returns False. Otherwise
        ' the handler ends without creating or reloading anything.
        If DataConversion.ImeHelper.ActivateMdiChildByName(StringTable.StringTable.GetString(505074)) = False Then
            ' The waiting indicator is shown before the form is constructed, because construction,
            ' Show and LoadReport all run on this thread afterwards.
            Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(505116))
            ' UserDefineReportForm is one shared field used by entries 0304, 0305 and 0306.
            ' Opening any of them overwrites the reference left by an earlier one.
            Helpers.WorkspaceHelpers.UserDefineReportForm = New frmUserDefineReport
            ' The form is given the default frmMDI instance as its parent before Show, so it
            ' appears as a child inside the main window rather than as a separate top-level
            ' window.
            Helpers.WorkspaceHelpers.UserDefineReportForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.UserDefineReportForm.Show()
            ' LoadReport runs after Show and receives 1 here. The two sibling handlers pass 2 and
            ' 3, and that argument, along with their table numbers, is the only difference between
            ' the three.
            Helpers.WorkspaceHelpers.UserDefineReportForm.LoadReport(1)
        End If
    End Sub
    ''' <summary>
    ''' 财务报表 常用表样
    ''' </summary>
    Private Sub OpenUserDefinedReport2(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionText0305.Click, FunctionIcon0305.Click
        ' Separate permission entry from OpenUserDefinedReport1, even though both end up in the
        ' same form class.
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(505142)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(505192), StringTable.StringTable.GetString(505202)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If DataConversion.ImeHelper.ActivateMdiChildByName(StringTable.StringTable.GetString(505212)) = False Then
            Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(505254))
            Helpers.WorkspaceHelpers.UserDefineReportForm = New frmUserDefineReport
            Helpers.WorkspaceHelpers.UserDefineReportForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.UserDefineReportForm.Show()
            ' Passes 2; the window lifecycle is identical to the 0304 handler.
            Helpers.WorkspaceHelpers.UserDefineReportForm.LoadReport(2)
        End If
    End Sub
    ''' <summary>
    ''' 财务报表 一般表样
    ''' </summary>
    Private Sub OpenUserDefinedReport3(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionText0306.Click, FunctionIcon0306.Click
        ' The 0306 entry has its own permission string as well.
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(505280)) = False Then

            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(505330), StringTable.StringTable.GetString(505340)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If DataConversion.ImeHelper.ActivateMdiChildByName(StringTable.StringTable.GetString(505350)) = False Then
            Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(505392))
            Helpers.WorkspaceHelpers.UserDefineReportForm = New frmUserDefineReport
            Helpers.WorkspaceHelpers.UserDefineReportForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.UserDefineReportForm.Show()
            ' Passes 3 to the same loader.
            Helpers.WorkspaceHelpers.UserDefineReportForm.LoadReport(3)
        End If
    End Sub
    ''' <summary>
    ''' 现金流量模块－分配凭证
    ''' </summary>
    Private Sub OpenVoucherDistribution(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionIcon0307.Click
        ' This handler is wired only to the icon control; no text control raises it.
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(505418)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(505438), StringTable.StringTable.GetString(505448)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If DataConversion.ImeHelper.ActivateMdiChildByName(StringTable.StringTable.GetString(505458)) = False Then
            Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(505520))
            ' The form is kept in a shared WorkspaceHelpers field rather than a local, unlike the
            ' modal forms.
            Helpers.WorkspaceHelpers.CashFlowDistributeVoucherForm = New frmCashFlow_distributeVoucher
            Helpers.WorkspaceHelpers.CashFlowDistributeVoucherForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.CashFlowDistributeVoucherForm.Show()
            ' Current-period data is loaded only after the window is parented and shown. A window
            ' that was merely activated is not reloaded, so it keeps whatever it showed before.
            Helpers.WorkspaceHelpers.CashFlowDistributeVoucherForm.LoadCurrentPeriodData()
        End If
    End Sub
    ''' <summary>
    ''' 现金流量模块 －自定义表样管理
    ''' </summary>
    Private Sub OpenUserDefinedReportManager(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionIcon0308.Click
        ' Also raised only by its icon control.
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(505564)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(505614), StringTable.StringTable.GetString(505624)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If DataConversion.ImeHelper.ActivateMdiChildByName(StringTable.StringTable.GetString(505634)) = False Then
            ' Unlike the report and voucher windows, no waiting indicator is shown before this
            ' manager form is built.
            Helpers.WorkspaceHelpers.UserDefineReportManageForm = New frmUserDefineReport_manage
            Helpers.WorkspaceHelpers.UserDefineReportManageForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.UserDefineReportManageForm.Show()
        End If
    End Sub

    ''' <summary>
    ''' 外币调汇
    ''' </summary>
    Private Sub OpenGLAdjustExchange(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionIcon0401.Click, FunctionText0401.Click
        ' The period-end tools from here through OpenGLCloseCurrentPeriodUndo are all modal
        ' dialogs, each behind a distinct permission entry.
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(505690)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(505726), StringTable.StringTable.GetString(505736)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The handler ends as soon as the dialog is closed.
        Dim tmpFrm = New frmGLAdjustExchange
        tmpFrm.ShowDialog()
    End Sub
    ''' <summary>
    ''' 期转损益结转
    ''' </summary>
    Private Sub OpenGLCloseForwardProfit(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionIcon0402.Click, FunctionText0402.Click
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(505746)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(505790), StringTable.StringTable.GetString(505800)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The lowercase tmpfrm is only a local name; the behaviour matches the other modal
        ' handlers.
        Dim tmpfrm = New frmGLCloseForwardProfit
        tmpfrm.ShowDialog()
    End Sub
    ''' <summary>
    ''' 期末结账
    ''' </summary>
    Private Sub OpenGLCloseCurrentPeriod(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionIcon0403.Click, FunctionText0403.Click
        ' Closing the period and undoing the close (the next handler) check different table
        ' entries, so a user can be allowed one without the other.
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(505810)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(505854), StringTable.StringTable.GetString(505864)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim tmpFrm = New frmGLCloseCurrentPeriod
        tmpFrm.ShowDialog()
    End Sub
    ''' <summary>
    ''' 反结账
    ''' </summary>
    Private Sub OpenGLCloseCurrentPeriodUndo(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionIcon0404.Click, FunctionText0404.Click
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(505874)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(505928), StringTable.StringTable.GetString(505938)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The undo form opens modally like the close form, with nothing kept after it returns.
        Dim tmpfrm = New frmGLCloseCurrentPeriod_undo
        tmpfrm.ShowDialog()
    End Sub
    ''' <summary>
    ''' 期间浏览
    ''' </summary>
    Private Sub OpenGLPeriodBrowser(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionIcon0501.Click, FunctionText0501.Click
        ' The period browser sits behind its own permission entry.
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(505948)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(505982), StringTable.StringTable.GetString(505992)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Non-modal, so the browser can stay open beside other windows. A new one is built only
        ' when ActivateMdiChildByName returns False.
        If DataConversion.ImeHelper.ActivateMdiChildByName(StringTable.StringTable.GetString(506002)) = False Then
            Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(506042))
            Helpers.WorkspaceHelpers.GlPeriodBrowseForm = New frmGLPeriod_browse
            Helpers.WorkspaceHelpers.GlPeriodBrowseForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.GlPeriodBrowseForm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens frmGLCode as an MDI child held in WorkspaceHelpers.GlCodeForm. It follows the same
    ''' check, activate, wait and create order as OpenGLPeriodBrowser.
    ''' </summary>
    Private Sub OpenGLCodeForm(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionIcon0502.Click, FunctionText0502.Click
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(506068)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(506094), StringTable.StringTable.GetString(506104)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If DataConversion.ImeHelper.ActivateMdiChildByName(StringTable.StringTable.GetString(506114)) = False Then
            ' The waiting indicator comes first here too, before the form is constructed.
            Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(506136))
            Helpers.WorkspaceHelpers.GlCodeForm = New frmGLCode
            Helpers.WorkspaceHelpers.GlCodeForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.GlCodeForm.Show()
        End If
    End Sub
    ''' <summary>
    ''' 科目代码
    ''' </summary>
    Private Sub OpenGLDefaultCodeForm(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionIcon0405.Click, FunctionIcon0503.Click, FunctionText0503.Click
        ' Three controls share this handler, including FunctionIcon0405 from the 04xx group, so
        ' the default code form is reachable from two places under one permission entry.
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(506158)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(506194), StringTable.StringTable.GetString(506204)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Opened modally, unlike frmGLCode in the handler above, which stays open as a child
        ' window.
        Dim tmpFrm = New frmGLCode_default
        tmpFrm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens frmSMCurrency modally, behind its own permission entry.
    ''' </summary>
    Private Sub OpenCurrencyForm(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionIcon0504.Click, FunctionText0504.Click
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(506214)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(506262), StringTable.StringTable.GetString(506272)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim tmpFrm = New frmSMCurrency
        tmpFrm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens frmGLInformation modally, with the same check-then-ShowDialog pattern as the currency
    ''' form.
    ''' </summary>
    Private Sub OpenGLInformationForm(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionIcon0505.Click, FunctionText0505.Click
        If Security.RecordLookup.ContainsValue(StringTable.StringTable.GetString(506282)) = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(506312), StringTable.StringTable.GetString(506322)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim tmpFrm = New frmGLInformation
        tmpFrm.ShowDialog()

    End Sub

    ''' <summary>
    ''' 期初数据: the opening balances, opened as the default instance, whose current row
    ''' frmGLInitialData_auditItem reads.
    ''' </summary>
    Private Sub OpenGLInitialData(ByVal e As Object, ByVal m As System.EventArgs) Handles FunctionIcon0507.Click
        ' No permission check comes first, and the window name is a literal rather than a
        ' string-table lookup.
        If DataConversion.ImeHelper.ActivateMdiChildByName("frmGLInitialData") = False Then
            ' My.Forms recreates a disposed default instance on its next access, so clicking again
            ' after the window was closed yields a new form rather than an error.
            My.Forms.frmGLInitialData.MdiParent = My.Forms.frmMDI
            My.Forms.frmGLInitialData.Show()
        End If
    End Sub


End Class
