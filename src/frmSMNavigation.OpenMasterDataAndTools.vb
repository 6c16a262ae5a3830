' Click handlers on the navigation form open screens, each wired to an icon and usually a text
' label that share a four-digit function code. Most handlers first look for that code in
' Security.RecordLookup; if it is absent, they show a warning built by
' Logging.AuditLog.FormatRecordText and stop. Most MDI screens are reused: ActivateMdiChildByName
' is asked first, and only on False is a new instance created, stored in Helpers.WorkspaceHelpers
' and shown inside frmMDI. The other screens open as fresh modal dialogs, and the last two
' handlers pass this form to CloseAllBars and open a PDF manual from the startup folder.
Partial Public Class frmSMNavigation
    Inherits System.Windows.Forms.Form

#Region " Private Event All Function "

    ''' <summary>
    ''' Function : ฟังก์ชัน 05-06 ข้อมูลสินทรัพย์
    ''' </summary>
    Private Sub OpenAssetForm( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0506.Click, FunctionText0506.Click

        ' The gate checks the values, not the keys, of Security.RecordLookup for this handler's
        ' code. A missing code blocks the screen, and most handlers below repeat the same check,
        ' warn and return pattern with their own code.
        If Security.RecordLookup.ContainsValue("0506") = False Then
            ' FormatRecordText is called with the same fixed arguments in every handler, so every
            ' blocked function shows the same warning under the DatabaseModule.Title caption.
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' A new frmAsset is built only when this returns False. On True nothing is created, so
        ' repeated clicks reuse the window the lookup finds under the name frmAsset.
        If DataConversion.ImeHelper.ActivateMdiChildByName("frmAsset") = False Then
            ' ShowWaiting runs before the form is constructed, so it comes ahead of any work in
            ' frmAsset's constructor. Only the asset, operation-log and system-error handlers make
            ' this call.
            Helpers.WorkspaceHelpers.ShowWaiting("")

            ' The new instance replaces whatever AssetForm referenced before, so that shared
            ' WorkspaceHelpers member points to the asset screen most recently created here.
            Helpers.WorkspaceHelpers.AssetForm = New frmAsset
            ' MdiParent has to be set before Show. Otherwise the form opens as a separate
            ' top-level window outside frmMDI, and the lookup by MDI child name would not find it
            ' on the next click.
            Helpers.WorkspaceHelpers.AssetForm.MdiParent = My.Forms.frmMDI
            ' Show is non-modal, so the handler returns at once and the asset screen stays open
            ' beside the navigation form.
            Helpers.WorkspaceHelpers.AssetForm.Show()
        End If

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 06-01 ตั้งค่าระบบบริษัท
    ''' </summary>
    Private Sub ShowCompanySetup( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0601.Click, FunctionText0601.Click

        If Security.RecordLookup.ContainsValue("0601") = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' A fresh frmSMCompanySetup is built on every permitted click, with no reuse check.
        Dim frm As New frmSMCompanySetup

        ' ShowDialog blocks this handler until the dialog closes, and its DialogResult is
        ' discarded.
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 06-02 ข้อมูลลูกค้า
    ''' </summary>
    Private Sub OpenCustomerForm( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0602.Click, FunctionText0602.Click

        If Security.RecordLookup.ContainsValue("0602") = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Follows the same reuse pattern as the asset screen but without ShowWaiting: a False
        ' result creates, registers, parents and shows a new customer screen.
        If DataConversion.ImeHelper.ActivateMdiChildByName("frmCustomer") = False Then
            Helpers.WorkspaceHelpers.CustomerForm = New frmCustomer
            Helpers.WorkspaceHelpers.CustomerForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.CustomerForm.Show()
        End If

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 06-03 ข้อมูลเจ้าหนี้
    ''' </summary>
    Private Sub OpenVendorForm( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0603.Click, FunctionText0603.Click

        If Security.RecordLookup.ContainsValue("0603") = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' This string is the only link between the handler and an already open vendor window, so
        ' reuse depends on ActivateMdiChildByName matching it.
        If DataConversion.ImeHelper.ActivateMdiChildByName("frmVendor") = False Then
            Helpers.WorkspaceHelpers.VendorForm = New frmVendor
            Helpers.WorkspaceHelpers.VendorForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.VendorForm.Show()
        End If

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 06-04 ข้อมูลพนักงาน
    ''' </summary>
    Private Sub OpenEmployeeForm( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0604.Click, FunctionText0604.Click

        If Security.RecordLookup.ContainsValue("0604") = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If DataConversion.ImeHelper.ActivateMdiChildByName("frmEmployee") = False Then
            ' EmployeeForm is overwritten only on this path. When the lookup returns True, the
            ' member keeps its earlier reference.
            Helpers.WorkspaceHelpers.EmployeeForm = New frmEmployee
            Helpers.WorkspaceHelpers.EmployeeForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.EmployeeForm.Show()
        End If

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 06-05 ตั้งค่าข้อมูลผู้ใช้เอง 1
    ''' </summary>
    Private Sub OpenAuditItemUserDefine1Form( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0605.Click, FunctionText0605.Click

        If Security.RecordLookup.ContainsValue("0605") = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' The lookup name keeps the underscore and mixed case of the frmAuditItem_userDefine1 type
        ' created on the next line.
        If DataConversion.ImeHelper.ActivateMdiChildByName("frmAuditItem_userDefine1") = False Then
            Helpers.WorkspaceHelpers.AuditItemUserDefine1Form = New frmAuditItem_userDefine1
            Helpers.WorkspaceHelpers.AuditItemUserDefine1Form.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.AuditItemUserDefine1Form.Show()
        End If

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 06-06 ตั้งค่าข้อมูลผู้ใช้เอง 2
    ''' </summary>
    Private Sub OpenAuditItemUserDefine2Form( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0606.Click, FunctionText0606.Click

        If Security.RecordLookup.ContainsValue("0606") = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Mirrors the first user-defined handler but has its own code, form type and
        ' WorkspaceHelpers member, so both user-defined screens can be open at once.
        If DataConversion.ImeHelper.ActivateMdiChildByName("frmAuditItem_userDefine2") = False Then
            Helpers.WorkspaceHelpers.AuditItemUserDefine2Form = New frmAuditItem_userDefine2
            Helpers.WorkspaceHelpers.AuditItemUserDefine2Form.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.AuditItemUserDefine2Form.Show()
        End If

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 06-07 ตั้งค่าแผนก
    ''' </summary>
    Private Sub OpenDepartmentForm( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0607.Click

        ' Only FunctionIcon0607's Click is wired to this handler, so the department screen opens
        ' from the icon alone.
        If Security.RecordLookup.ContainsValue("0607") = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If DataConversion.ImeHelper.ActivateMdiChildByName("frmDepartment") = False Then
            Helpers.WorkspaceHelpers.DepartmentForm = New frmDepartment
            Helpers.WorkspaceHelpers.DepartmentForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.DepartmentForm.Show()
        End If

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 06-08 ตั้งค่าหน่วยนับ
    ''' </summary>
    Private Sub ShowUnitSetup( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0608.Click

        ' Like the department handler, this one is wired only to its icon. After the 0608 gate,
        ' the unit setup opens as a modal dialog.
        If Security.RecordLookup.ContainsValue("0608") = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim frm As New frmSMUnit

        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 07-01 จดบันทึก
    ''' </summary>
    Private Sub OpenNoteForm( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0701.Click, FunctionText0701.Click

        If Security.RecordLookup.ContainsValue("0701") = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Notes follow the MDI reuse pattern, and the reference is kept in
        ' WorkspaceHelpers.NoteForm.
        If DataConversion.ImeHelper.ActivateMdiChildByName("frmSMNote") = False Then
            Helpers.WorkspaceHelpers.NoteForm = New frmSMNote
            Helpers.WorkspaceHelpers.NoteForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.NoteForm.Show()
        End If

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 07-02 เครื่องคิดเลข
    ''' </summary>
    Private Sub OpenCalculator( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0702.Click, FunctionText0702.Click

        ' There is no RecordLookup gate here, so the calculator opens for every user. An existing
        ' frmSMCalc child is still reused when the lookup finds one.
        If DataConversion.ImeHelper.ActivateMdiChildByName("frmSMCalc") = False Then
            Helpers.WorkspaceHelpers.CalculatorForm = New frmSMCalc
            Helpers.WorkspaceHelpers.CalculatorForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.CalculatorForm.Show()
        End If

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 07-03 ตั้งเวลาบันทึกประจำวัน
    ''' </summary>
    Private Sub OpenInputDateForm( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0703.Click, FunctionText0703.Click

        ' No gate and no reuse check apply here, so each click adds another frmSMInputDate child
        ' to frmMDI. No WorkspaceHelpers member keeps a reference to it.
        Dim frm As New frmSMInputDate

        frm.MdiParent = My.Forms.frmMDI
        frm.Show()

    End Sub

    ''' <summary>
    ''' Funtion : ฟังก์ชัน 07-04 ปรับปรุงโครงสร้างรหัสผังบัญชี
    ''' </summary>
    Private Sub ShowAdjustCodeStructure( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0704.Click, FunctionText0704.Click

        If Security.RecordLookup.ContainsValue("0704") = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' After the 0704 gate, a new modal frmSMAdjustCodeStructure is created on each click.
        Dim frm As New frmSMAdjustCodeStructure

        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 07-05 ตรวจสอบข้อมูล 
    ''' </summary>
    Private Sub ShowCheckAccountData( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0705.Click, FunctionText0705.Click

        If Security.RecordLookup.ContainsValue("0705") = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' After the 0705 gate, each click builds a new frmSMCheckAccountData and waits in
        ' ShowDialog until it closes.
        Dim frm As New frmSMCheckAccountData

        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 08-01 เปลี่ยนรหัสผ่าน
    ''' </summary>
    Private Sub ShowChangePassword( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0801.Click, FunctionText0801.Click

        ' No RecordLookup check comes before this dialog, so every user can open the password
        ' screen.
        Dim frm As New frmSMChangePassword

        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 08-02 จัดการสิทธิ์ผู้ใช้
    ''' </summary>
    Private Sub ShowUserPermission( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0802.Click, FunctionText0802.Click

        ' Access to the user-permission screen is itself gated by code 0802.
        If Security.RecordLookup.ContainsValue("0802") = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim frm As New frmSMUserPermission

        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 08-03 สภาพแวดล้อมของเครื่อง
    ''' </summary>
    Private Sub ShowLocalOption( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0803.Click, FunctionText0803.Click

        ' The local-option dialog is gated by code 0803 and is created anew on every click.
        If Security.RecordLookup.ContainsValue("0803") = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim frm As New frmSMLocalOption

        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 08-04 บันทึกการปฏิบัติงาน
    ''' </summary>
    Private Sub OpenOperationLog( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0804.Click, FunctionText0804.Click

        If Security.RecordLookup.ContainsValue("0804") = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' The operation log reuses an open child by name. Only a new instance triggers ShowWaiting
        ' before it is constructed.
        If DataConversion.ImeHelper.ActivateMdiChildByName("frmSMOperationLog") = False Then
            Helpers.WorkspaceHelpers.ShowWaiting("")

            Helpers.WorkspaceHelpers.OperationLogForm = New frmSMOperationLog
            Helpers.WorkspaceHelpers.OperationLogForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.OperationLogForm.Show()
        End If

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 08-05 ข้อผิดพลาดของระบบ
    ''' </summary>
    Private Sub OpenSystemErrorForm( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0805.Click, FunctionText0805.Click

        If Security.RecordLookup.ContainsValue("0805") = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If DataConversion.ImeHelper.ActivateMdiChildByName("frmSMSysError") = False Then
            Helpers.WorkspaceHelpers.ShowWaiting("")

            ' The system-error screen is stored in SystemErrorForm, replacing any earlier
            ' reference, then parented to frmMDI before Show.
            Helpers.WorkspaceHelpers.SystemErrorForm = New frmSMSysError
            Helpers.WorkspaceHelpers.SystemErrorForm.MdiParent = My.Forms.frmMDI
            Helpers.WorkspaceHelpers.SystemErrorForm.Show()
        End If

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 08-06 บันทึกการชำระ
    ''' </summary>
    Private Sub ShowRegisterPay( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0806.Click, FunctionText0806.Click

        ' This handler has no gate, so the register-pay dialog opens for every user as a new modal
        ' instance.
        Dim frm As New frmSMRegisterPay

        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน 08-07 ข้อมูลระบบ
    ''' </summary>
    Private Sub ShowSystemInformation( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles FunctionIcon0807.Click, FunctionText0807.Click

        ' System information is gated by code 0807 before its modal dialog is built.
        If Security.RecordLookup.ContainsValue("0807") = False Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(4, "", ""), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim frm As New frmSMSystemInformation

        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน ปิดหน้าต่างทั้งหมด
    ''' </summary>
    Private Sub CloseAllWindows( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnHelpFile.Click, labelHelpFile.Click

        ' The handler does no closing itself. It hands Me to DatabaseModule.CloseAllBars and does
        ' nothing after the call returns.
        Call AppConfig.DatabaseModule.CloseAllBars(Me)

    End Sub

    ''' <summary>
    ''' Function : ฟังก์ชัน เปิดคู่มือประกอบ 
    ''' </summary>
    Private Sub OpenHelpFile( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnFAQ.Click, labelFAQ.Click

        ' Set your file to open.
        Dim strFilePath As String = Application.StartupPath & "\" & "FAQ.pdf"
        ' The existence check chooses between two paths: an existing file goes to Process.Start,
        ' and a missing one shows a fixed warning.
        If FileTextHelpers.FileHelper.FileExists(strFilePath) = True Then

            'ฺBrowse PDF
            Try
                ' Starting a .pdf path asks the operating system to open it with the associated
                ' viewer. The handler does not wait for that viewer.
                System.Diagnostics.Process.Start(strFilePath)
            Catch ex As Exception
                ' Any exception from Process.Start, such as no program being registered for PDF,
                ' is caught and shown as a warning with its message, so the click cannot crash the
                ' navigation form.
                MessageBox.Show(ex.Message, AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

        Else
            ' Chr(13) & Chr(10) inserts a carriage return and line feed, which splits the warning
            ' into two lines in the message box.
            MessageBox.Show("ไม่พบไฟล์คู่มือประกอบการใช้งาน" & Chr(13) & Chr(10) & "กรุณาติดต่อ ผู้ดูแลระบบ", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

#End Region

End Class
