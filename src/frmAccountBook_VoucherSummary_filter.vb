Imports Helpers.WorkspaceHelpers
Imports Logging

Public Class frmAccountBook_voucherSummary_filter
    'دیکلریشن پراوت های کلاس فرم
    Dim FG_StartDate As String = CStr(Configuration.DateRangeStore.StartDate) 'فیلد مربوط به تاریخ اولیه را نگهداری و کنترل می کند
    Dim FG_EndDate As String = CStr(Configuration.DateRangeStore.EndDate) 'فیلد مربوط به تاریخ پایانی را نگهداری و کنترل می کند
    ''' <summary>
    ''' The Load handler shows any value other than 2 or 3 as "all".
    ''' </summary>
    Dim FG_ScopeVoucher As Integer = 1 'نوع سند را کنترل و نگهداری می کند : 1.همه اسناد 2.فقط اسناد ارزشمند 3.فقط اسناد فاقد ارزش

    'دیکلریشن تابع سازنده اصلی فرم
    Public Sub New(ByVal strStartDate As String, ByVal strEndDate As String, ByVal intScope As Integer)
        InitializeComponent()
        ' These override the DateRangeStore defaults that the parameterless constructor keeps.
        FG_StartDate = strStartDate
        FG_EndDate = strEndDate
        FG_ScopeVoucher = intScope
    End Sub

    'دیکلریشن تابع سازنده پیش فرض
    Public Sub New()
        InitializeComponent()
    End Sub

    'با بسته شدن فرم، فرم از لیست فرمهای باز پاک می شود
    Private Sub frmAccountBook_voucherSummary_filter_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pairs with the Add at the end of Load, so the list only holds forms that are still open.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    'رویداد لود فرم
    Private Sub frmAccountBook_voucherSummary_filter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'بازیابی موقعیت نمایش فرم
        Call RestoreFormLocation(Me)
        Application.DoEvents()

        'نمایش آیکون کلید های عملیاتی فرم
        Try
            ' If an icon file is missing, the exception also skips the centering below, and the
            ' buttons keep their designer positions.
            btnFilter.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\icon\btnFilter.ico")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\icon\btnCancel.ico")
            btnFindStartDate.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\icon\FindCalendar.ico")
            btnFindEndDate.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\icon\FindCalendar.ico")
            'هم ترازی افقی کلید ها
            Dim strColl(1) As Windows.Forms.Control
            strColl(0) = btnFilter
            strColl(1) = btnCancel
            Call CenterControlsHorizontally(strColl)
            ' ReDim makes a new two-slot array, so the button array passed above is not refilled.
            ReDim strColl(1)
            strColl(0) = labelFilter
            strColl(1) = labelCancel
            CenterControlsHorizontally(strColl)
        Catch ex As Exception

        End Try

        'جهت نمایش مشخصات انتخاب شده قبلی کاربر
        Try
            ' Restores the user's previous filter. When FG_ScopeVoucher is 1 or any unknown value,
            ' the "all" option is checked.
            Me.txtStartDate.Text = FG_StartDate
            Me.txtEndDate.Text = FG_EndDate
            Select Case FG_ScopeVoucher
                Case 2 'فقط اسناد ارزشمند
                    labelPostedVoucher.Checked = True
                Case 3 'فقط اسناد فاقد ارزش
                    labelUnpostedVoucher.Checked = True
                Case Else 'حالت عادی
                    labelAllVoucher.Checked = True
            End Select
        Catch ex As Exception

        End Try

        'آگاه سازی فرم جهت تغییر زبان
        Call ChangeInterfaceLanguage()

        'اضافه کردن فرم به لیست فرمهای باز
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    'دکمه اعمال فیلتر
    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Try
            'کنترل های اعتبار سنجی
            If IsDate(txtStartDate.Text) = False Then
                MessageBox.Show(AuditLog.FormatRecordText(193, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtStartDate.Focus()
                Exit Sub
            End If

            If IsDate(txtEndDate.Text) = False Then
                MessageBox.Show(AuditLog.FormatRecordText(194, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtEndDate.Focus()
                Exit Sub
            End If

            ' Both texts already passed IsDate, so CDate cannot fail here. Equal dates are
            ' accepted, which gives a one-day range.
            If CDate(txtStartDate.Text) > CDate(txtEndDate.Text) Then
                MessageBox.Show(AuditLog.FormatRecordText(195, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtStartDate.Focus()
                Exit Sub
            End If

            Dim StartDate As String = txtStartDate.Text
            Dim EndDate As String = txtEndDate.Text
            ' Scope codes match FG_ScopeVoucher: 1 all, 2 posted only, 3 unposted only. If no
            ' option is checked, the scope is 1.
            Dim intScope As Integer
            If labelPostedVoucher.Checked = True Then
                intScope = 2
            ElseIf labelUnpostedVoucher.Checked = True Then
                intScope = 3
            Else
                intScope = 1
            End If

            'فعال کردن فرم در صورتی که از قبل باز باشد
            If DataConversion.ImeHelper.ActivateMdiChildByName("frmAccountBook_voucherSummary") = True Then
            Else
                ShowWaiting("")
                VoucherSummaryForm = New frmAccountBook_voucherSummary
                VoucherSummaryForm.MdiParent = My.Forms.frmMDI
                VoucherSummaryForm.Show()
            End If

            ' When an already open summary window was activated, this call goes to the instance
            ' VoucherSummaryForm already holds; only the other branch assigns a new one.
            VoucherSummaryForm.CalcShowResult(StartDate, EndDate, intScope)
            Call HideWaiting()
            Me.Close()
        Catch ex As Exception
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Exclamation, False)
        End Try
        ' Reached after a logged exception, so the waiting indicator does not stay on screen. The
        ' validation exits return before any waiting indicator is shown and never reach this line.
        Call HideWaiting()
    End Sub

    'انتخاب تاریخ ابتدایی
    Private Sub btnFindStartDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindStartDate.Click
        ' The picker is given the text box itself and is modal, so this handler waits until it
        ' closes.
        Using frm As New frmSMInputDate(txtStartDate)
            frm.ShowDialog()
        End Using
    End Sub

    'انتخاب تاریخ پایانی
    Private Sub btnFindEndDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindEndDate.Click
        Using frm As New frmSMInputDate(txtEndDate)
            frm.ShowDialog()
        End Using
    End Sub

    'کلید انصراف
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    'کلید های میان برای فرم جاری
    Private Sub frmSMInputInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.F1 Then 'کمک
            Call OpenHelpHTMLFile()
        ElseIf e.KeyCode = Windows.Forms.Keys.F2 Then
            Call ToggleReportTypeAndCloseForms()
        End If
    End Sub

    'جهت نمایش نوشتار فرم به زبان کاربر
    Sub ChangeInterfaceLanguage() 'آگاه سازی فرم جهت نمایش زبان
        Try
            Call ApplyFormLanguage(Me)
        Catch ex As Exception

        End Try
    End Sub

    'قبول نکردن کلید های خاص در فیلد های متنی
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStartDate.KeyPress, txtEndDate.KeyPress
        Call reject_specialkey(e)
    End Sub

    Private Sub reject_specialkey(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' The date fields take digits, date separators and editing keys only.
        If Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse "/-.".IndexOf(e.KeyChar) >= 0) Then e.Handled = True
    End Sub

End Class
