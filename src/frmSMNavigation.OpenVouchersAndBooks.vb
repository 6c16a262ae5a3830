' Runs the menu of the navigation form and opens the voucher and account-book windows from its
' function panels. RefreshMenuState first calls ResetMenuColors to return all eight group icons
' and links to neutral colors. It then marks the groups named by the _currentInput and _activeItem
' fields with border pairs and shows only the panel that matches _activeItem. HideMenuBorders
' clears the first border pair whenever the mouse moves over either menu background. Each Open
' handler checks the permission table for its own module key, warns and stops when the key is
' absent, and otherwise opens a form: as a non-modal child of frmMDI, as a modal dialog, or reused
' through a shared field in WorkspaceHelpers. Option Compare Text makes the string comparisons
' written here, including the Select Case on _activeItem, ignore case.
Option Compare Text

#Region "Importaciones"
Imports SolleVik.My.Resources
#End Region


Partial Public Class frmSMNavigation
    Inherits System.Windows.Forms.Form

#Region "Metodos privados de ME (this)"
    ''' <summary>
    ''' Both fields hold a suffix appended to "MMI" or "MMT", so a non-empty value that names no
    ''' existing control makes Me.Controls return Nothing and the property access throws. The reset
    ''' runs first because the checks below compare against colors it has just applied.
    ''' </summary>
    Private Sub RefreshMenuState()
        ResetMenuColors()
        If _currentInput <> "" Then
            ' ResetMenuColors has just set this icon to rctMenuBG2's color. Borders 1 and 2 are
            ' placed around the group link only when that color is not (240, 243, 249).
            If Me.Controls("MMI" & _currentInput).BackColor <> Color.FromArgb(240, 243, 249) Then
                ' Border 1 sits on the link's top edge and border 2 on its bottom edge; for
                ' example, a link at Top 120 with Height 24 puts border 2 at 144.
                MMBorder1.Top = Me.Controls("MMT" & _currentInput).Top
                MMBorder2.Top = MMBorder1.Top + Me.Controls("MMT" & _currentInput).Height
                MMBorder1.Visible = True
                MMBorder2.Visible = True
            End If
        End If
        ' This step runs even when _activeItem names the same group as _currentInput, so both
        ' border pairs can then surround one link.
        If _activeItem <> "" Then
            ' ResetMenuColors has just turned every group link grey, so only the active group's
            ' link is magenta and borders 3 and 4 follow it.
            If Me.Controls("MMT" & _activeItem).ForeColor <> Color.FromArgb(255, 0, 255) Then
                Me.Controls("MMT" & _activeItem).ForeColor = Color.FromArgb(255, 0, 255)
                Me.Controls("MMT" & _activeItem).BackColor = Color.FromArgb(240, 243, 249)
                Me.Controls("MMT" & _activeItem).BackColor = Color.FromArgb(210, 221, 249)
                ' Borders 3 and 4 bracket the active link the same way borders 1 and 2 bracket the
                ' other group, and HideMenuBorders never hides them.
                MMBorder3.Top = Me.Controls("MMT" & _activeItem).Top
                MMBorder4.Top = MMBorder3.Top + Me.Controls("MMT" & _activeItem).Height
                MMBorder3.Visible = True
                MMBorder4.Visible = True
            End If
        End If

        Dim I As Integer
        ' All eight function groups get the same bounds, so they overlap in one area.
        For I = 1 To 8
            Me.Controls("FunctionGroup0" & I).Left = 214
            Me.Controls("FunctionGroup0" & I).Top = 9
            Me.Controls("FunctionGroup0" & I).Width = 440
            Me.Controls("FunctionGroup0" & I).Height = 380
        Next

        ' _activeItem is matched against the FunctionGroup01..08 resource strings without regard
        ' to case. A value that matches none of them, including an empty string, leaves every
        ' panel's visibility as it was.
        Select Case _activeItem
            Case My.Resources.Resource.FunctionGroup01
                FunctionGroup01.Visible = True
                FunctionGroup02.Visible = False
                FunctionGroup03.Visible = False
                FunctionGroup04.Visible = False
                FunctionGroup05.Visible = False
                FunctionGroup06.Visible = False
                FunctionGroup07.Visible = False
                FunctionGroup08.Visible = False
            Case My.Resources.Resource.FunctionGroup02
                FunctionGroup01.Visible = False
                FunctionGroup02.Visible = True
                FunctionGroup03.Visible = False
                FunctionGroup04.Visible = False
                FunctionGroup05.Visible = False
                FunctionGroup06.Visible = False
                FunctionGroup07.Visible = False
                FunctionGroup08.Visible = False
            Case My.Resources.Resource.FunctionGroup03
                FunctionGroup01.Visible = False
                FunctionGroup02.Visible = False
                FunctionGroup03.Visible = True
                FunctionGroup04.Visible = False
                FunctionGroup05.Visible = False
                FunctionGroup06.Visible = False
                FunctionGroup07.Visible = False
                FunctionGroup08.Visible = False
            Case My.Resources.Resource.FunctionGroup04
                FunctionGroup01.Visible = False
                FunctionGroup02.Visible = False
                FunctionGroup03.Visible = False
                FunctionGroup04.Visible = True
                FunctionGroup05.Visible = False
                FunctionGroup06.Visible = False
                FunctionGroup07.Visible = False
                FunctionGroup08.Visible = False
            Case My.Resources.Resource.FunctionGroup05
                FunctionGroup01.Visible = False
                FunctionGroup02.Visible = False
                FunctionGroup03.Visible = False
                FunctionGroup04.Visible = False
                FunctionGroup05.Visible = True
                FunctionGroup06.Visible = False
                FunctionGroup07.Visible = False
                FunctionGroup08.Visible = False
            Case My.Resources.Resource.FunctionGroup06
                FunctionGroup01.Visible = False
                FunctionGroup02.Visible = False
                FunctionGroup03.Visible = False
                FunctionGroup04.Visible = False
                FunctionGroup05.Visible = False
                FunctionGroup06.Visible = True
                FunctionGroup07.Visible = False
                FunctionGroup08.Visible = False
            Case My.Resources.Resource.FunctionGroup07
                FunctionGroup01.Visible = False
                FunctionGroup02.Visible = False
                FunctionGroup03.Visible = False
                FunctionGroup04.Visible = False
                FunctionGroup05.Visible = False
                FunctionGroup06.Visible = False
                FunctionGroup07.Visible = True
                FunctionGroup08.Visible = False
            Case My.Resources.Resource.FunctionGroup08
                FunctionGroup01.Visible = False
                FunctionGroup02.Visible = False
                FunctionGroup03.Visible = False
                FunctionGroup04.Visible = False
                FunctionGroup05.Visible = False
                FunctionGroup06.Visible = False
                FunctionGroup07.Visible = False
                FunctionGroup08.Visible = True
        End Select
    End Sub

    Private Sub ResetMenuColors()
        ' Requires the group icons MMI01..MMI08 and the group links MMT01..MMT08.
        For c As Short = 1 To 8
            ' CStr of the Short counter gives a bare number, so the "0" prefix forms MMI01..MMI08;
            ' with c = 10 the name would become MMI010.
            Me.Controls("MMI0" & CStr(c)).BackColor = rctMenuBG2.BackColor
            ' Every link gets grey text on rctMenuBG1's background, and RefreshMenuState's magenta
            ' check relies on that.
            Me.Controls("MMT0" & CStr(c)).ForeColor = Color.FromArgb(60, 60, 60)
            Me.Controls("MMT0" & CStr(c)).BackColor = rctMenuBG1.BackColor
        Next
    End Sub

    ''' <summary>
    ''' Runs on every mouse move over either menu background and hides only borders 1 and 2, so
    ''' borders 3 and 4, which mark the active group, stay visible.
    ''' </summary>
    Private Sub HideMenuBorders(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rctMenuBG1.MouseMove, rctMenuBG2.MouseMove
        MMBorder1.Visible = False
        MMBorder2.Visible = False
    End Sub

    Private Sub OpenJournalEntry(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionText0101.Click, FunctionIcon0101.Click
        ' Permission gate that every Open handler repeats: the module key must appear among
        ' Security.RecordLookup's values. Otherwise a warning built by FormatRecordText(4,
        ' Sys_001, Sys_011) is shown under the database module title, and nothing opens.
        If Global.Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0101) = False Then
            MessageBox.Show(Global.Logging.AuditLog.FormatRecordText(4, My.Resources.Resource.Sys_001, My.Resources.Resource.Sys_011), _
                  Global.AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' A new frmGLJournal is built only when ActivateMdiChildByName returns False for the
        ' StartupForm name. The instance is kept in the shared WorkspaceHelpers.GlJournalForm
        ' field, replacing any earlier reference, and it is shown before its parameter is loaded.
        If Global.DataConversion.ImeHelper.ActivateMdiChildByName(My.Resources.Resource.StartupForm) = False Then
            Global.Helpers.WorkspaceHelpers.ShowWaiting(My.Resources.Resource.StartupForm)
            Global.Helpers.WorkspaceHelpers.GlJournalForm = New frmGLJournal
            Global.Helpers.WorkspaceHelpers.GlJournalForm.MdiParent = My.Forms.frmMDI
            Global.Helpers.WorkspaceHelpers.GlJournalForm.Show()

            Dim today As DateTime
            Dim initialDate As String = ""
            ' The start point is 24 months before DateRangeStore.EndDate, and DateAdd clamps the
            ' day when the target month is shorter. This call sits outside the Try, so only the
            ' string building below falls back to an empty value.
            today = DateAdd(DateInterval.Month, -24, Global.Configuration.DateRangeStore.EndDate)

            Try
                ' The month is not zero-padded, so month 3 gives the prefix, the year, Common06,
                ' "3" and Common06. Any exception while building the string sends an empty string
                ' instead.
                initialDate = My.Resources.Resource.UF_CommonTerm010 & CStr(Year(today)) & My.Resources.Resource.Common06 & CStr(Month(today)) & My.Resources.Resource.Common06
            Catch ex As Exception
                initialDate = ""
            End Try
            Global.Helpers.WorkspaceHelpers.GlJournalForm.LoadParameterVoucher(initialDate)
        End If
    End Sub

    Private Sub OpenBatchAudit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionIcon0102.Click, FunctionText0102.Click
        If Global.Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0102) = False Then
            MessageBox.Show(Global.Logging.AuditLog.FormatRecordText(4, My.Resources.Resource.Sys_001, My.Resources.Resource.Sys_011), _
                  Global.AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' There is no existing-window check, so each click opens another independent window as a
        ' non-modal MDI child. Batch post and journal query behave the same way.
        Dim frm As New frmGLJournal_batchAudit
        frm.MdiParent = My.Forms.frmMDI
        frm.Show()
    End Sub

    Private Sub OpenBatchPost(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionIcon0103.Click, FunctionText0103.Click
        If Global.Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0103) = False Then
            MessageBox.Show(Global.Logging.AuditLog.FormatRecordText(4, My.Resources.Resource.Sys_001, My.Resources.Resource.Sys_011), _
                  Global.AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim frm As New frmGLJournal_batchPost
        frm.MdiParent = My.Forms.frmMDI
        frm.Show()
    End Sub

    Private Sub OpenJournalQuery(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionIcon0104.Click, FunctionText0104.Click
        If Global.Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0104) = False Then
            MessageBox.Show(Global.Logging.AuditLog.FormatRecordText(4, My.Resources.Resource.Sys_001, My.Resources.Resource.Sys_011), _
                  Global.AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim frm As New frmGLJournal_query
        frm.MdiParent = My.Forms.frmMDI
        frm.Show()
        ' The parameter is loaded after Show and carries only a year, taken from
        ' DateRangeStore.StartDate. By contrast, journal entry passes a year and month 24 months
        ' before EndDate.
        frm.LoadParameterVoucher(My.Resources.Resource.UF_CommonTerm010 & Global.Configuration.DateRangeStore.StartDate.Year.ToString() & My.Resources.Resource.Common06)
    End Sub

    Private Sub OpenVoucherSummary(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionIcon0105.Click, FunctionText0105.Click
        ' From here the module keys no longer follow the control numbers: item 0105 checks
        ' ModuloGL0201, and items 0208, 0204 and 0205 later check GL0305, GL0306 and GL0307.
        If Global.Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0201) = False Then
            MessageBox.Show(Global.Logging.AuditLog.FormatRecordText(4, My.Resources.Resource.Sys_001, My.Resources.Resource.Sys_011), _
                  Global.AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim frm As New frmAccountBook_voucherSummary_filter
        ' ShowDialog is modal, so this handler does not return until the dialog closes. The dialog
        ' gets no MDI parent.
        frm.ShowDialog()
    End Sub

    Private Sub OpenJournalFix(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionIcon0106.Click, FunctionText0106.Click
        If Global.Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0202) = False Then
            MessageBox.Show(Global.Logging.AuditLog.FormatRecordText(4, My.Resources.Resource.Sys_001, My.Resources.Resource.Sys_011), _
                  Global.AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim frm As New frmGLJournal_fix
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Only FunctionIcon0107's Click is wired to this handler, and the same holds for
    ''' FunctionIcon0108 below.
    ''' </summary>
    Private Sub OpenCodeBalance(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionIcon0107.Click
        If Global.Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0203) = False Then
            MessageBox.Show(Global.Logging.AuditLog.FormatRecordText(4, My.Resources.Resource.Sys_001, My.Resources.Resource.Sys_011), _
                 Global.AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' ShowWaiting and HideWaiting bracket construction and Show of the new form, which is kept
        ' in the shared GlShowCodeBalanceForm field. When ActivateMdiChildByName returns True,
        ' neither call is made.
        If Global.DataConversion.ImeHelper.ActivateMdiChildByName(My.Resources.Resource.FrmGLShowCodeBalance) = False Then
            Global.Helpers.WorkspaceHelpers.ShowWaiting(My.Resources.Resource.FrmGLShowCodeBalance)
            Global.Helpers.WorkspaceHelpers.GlShowCodeBalanceForm = New frmGLShowCodeBalance
            Global.Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.MdiParent = My.Forms.frmMDI
            Global.Helpers.WorkspaceHelpers.GlShowCodeBalanceForm.Show()
            Global.Helpers.WorkspaceHelpers.HideWaiting()
        End If
    End Sub


    Private Sub OpenJournalDigest(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionIcon0108.Click
        If Global.Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0204) = False Then
            MessageBox.Show(Global.Logging.AuditLog.FormatRecordText(4, My.Resources.Resource.Sys_001, My.Resources.Resource.Sys_011), _
                     Global.AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' A fresh modal dialog is created on each click and is not tied to frmMDI.
        Dim frm As New frmGLJournalDigest
        frm.ShowDialog()
    End Sub

    Private Sub OpenGeneralLedger(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionText0201.Click, FunctionIcon0201.Click
        If Global.Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0301) = False Then
            MessageBox.Show(Global.Logging.AuditLog.FormatRecordText(4, My.Resources.Resource.Sys_001, My.Resources.Resource.Sys_011), _
                     Global.AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' Each account-book handler from here creates its filter dialog with no arguments and
        ' shows it modally. No reference to the dialog is kept after ShowDialog returns.
        Dim frm As New frmAccountBook_generalLedger_filter
        frm.ShowDialog()
    End Sub


    Private Sub OpenSubsidiaryLedger(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionText0202.Click, FunctionIcon0202.Click
        If Global.Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0302) = False Then
            MessageBox.Show(Global.Logging.AuditLog.FormatRecordText(4, My.Resources.Resource.Sys_001, My.Resources.Resource.Sys_011), _
                      Global.AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim frm As New frmAccountBook_subsidiaryLedger_filter
        frm.ShowDialog()
    End Sub

    Private Sub OpenDailyAccount(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionText0203.Click, FunctionIcon0203.Click
        If Global.Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0303) = False Then
            MessageBox.Show(Global.Logging.AuditLog.FormatRecordText(4, My.Resources.Resource.Sys_001, My.Resources.Resource.Sys_011), _
                     Global.AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim frm As New frmAccountBook_dailyAccount_filter
        frm.ShowDialog()
    End Sub

    Private Sub OpenBiCurrencyAccount(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionIcon0208.Click, FunctionText0208.Click
        ' Item 0208 is checked against ModuloGL0305. The position of a handler in this file does
        ' not affect its wiring, which comes only from the Handles clause.
        If Global.Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0305) = False Then
            MessageBox.Show(Global.Logging.AuditLog.FormatRecordText(4, My.Resources.Resource.Sys_001, My.Resources.Resource.Sys_011), _
                     Global.AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim frm As New frmAccountBook_BiCurrencyAccount_filter
        frm.ShowDialog()
    End Sub

    Private Sub OpenQtyGeneralLedger(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionText0204.Click, FunctionIcon0204.Click
        If Global.Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0306) = False Then
            MessageBox.Show(Global.Logging.AuditLog.FormatRecordText(4, My.Resources.Resource.Sys_001, My.Resources.Resource.Sys_011), _
                     Global.AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' Same modal filter pattern as the other ledger handlers, and nothing from this form is
        ' passed to the dialog.
        Dim frm As New frmAccountBook_qtyGeneralLedger_filter
        frm.ShowDialog()
    End Sub

    Private Sub OpenQtySubsidiaryLedger(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionText0205.Click, FunctionIcon0205.Click
        If Global.Security.RecordLookup.ContainsValue(My.Resources.Resource.ModuloGL0307) = False Then
            MessageBox.Show(Global.Logging.AuditLog.FormatRecordText(4, My.Resources.Resource.Sys_001, My.Resources.Resource.Sys_011), _
                     Global.AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim frm As New frmAccountBook_qtySubsidiaryLedger_filter
        frm.ShowDialog()
    End Sub

#End Region

End Class
