Option Compare Text

Imports System.Data.OleDb

''' <summary>
''' Edits one row of 會計科目設定, picked by Helpers.WorkspaceHelpers.GlCodeForm.mstrCode, in the mode
''' named by GlCodeForm.CurrentOperation. Load binds the lists, copies the row into the controls and
''' then applies the mode. The save button runs one insert or update routine. Each of these starts
''' with ReadyToSaveData, and on success the form refreshes the lookup table and closes. The form
''' adds itself to frmMDI.mFormList while open.
''' </summary>
Public Class frmGLCode_edit

    ' frmGLCode sets CurrentOperation from StringTable's empty texts, so the modes compared with it
    ' are empty strings, as are the message and caption texts below.
    Private Const cEdo_OperationMode_View As String = ""
    Private Const cEdo_OperationMode_Edit As String = ""
    Private Const cEdo_OperationMode_Add_SubCode As String = ""
    Private Const cEdo_OperationMode_Add_SyncCode As String = ""
    Private Const cEdo_OperationMode_Add As String = ""
    ''' <summary>
    ''' The cmErrMsg texts go between the brackets of audit-log entries after Me.Name. 003 is used
    ''' by the sub-code setup, 004 by the other two add setups, 005 by validation and the inserts,
    ''' 006 by the update and 318 by xGet_LastTransactDateData. cmErrMsg003 is also the caption
    ''' argument of the duplicate-code message.
    ''' </summary>
    Private Const cmErrMsg003 As String = ""
    Private Const cmErrMsg004 As String = ""
    Private Const cmErrMsg005 As String = ""
    Private Const cmErrMsg006 As String = ""
    Private Const cmErrMsg318 As String = ""
    ''' <summary>
    ''' Passed to FormatRecordText for the usage log after each successful save. cmCodeName fills
    ''' the code-length warning.
    ''' </summary>
    Private Const cmFormName306 As String = ""
    Private Const cmCodeName As String = ""
    ' Characters reserved in account names: none.
    Private Const gc科目設定 As String = ""
    ' Permission names of the currency and unit editors, named like their tables.
    Private Const gc貨幣設定 As String = "貨幣設定"
    Private Const gc單位設定 As String = "單位設定"
    ''' <summary>
    ''' The brackets wrap the error tag in every audit entry, so a failure is logged as Me.Name
    ''' &amp; "[" &amp; tag &amp; "]".
    ''' </summary>
    Private Const gcLeftBracket As String = "["
    Private Const gcRightBracket As String = "]"
    ' Like pattern for "any further characters" after a parent code.
    Private Const cCodeValue_Any As String = "*"
    ' Button images, in the folder frmGLAdjustExchange takes btnCancel.ico from.
    Private Const gcPic_btnCancel As String = "/Resources/Images/Button/btnCancel.ico"
    Private Const gcPic_btnSave As String = "/Resources/Images/Button/btnSave.ico"
    Private Const gcPic_btnEdit As String = "/Resources/Images/Button/btnEdit.ico"
    Private Const gcPic_btnSetting As String = "/Resources/Images/Button/btnSetting.ico"

    ''' <summary>
    ''' Undoes the Add done in Load, so frmMDI.mFormList does not keep a reference to a closed form.
    ''' </summary>
    Private Sub frmGLCode_edit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim mForm As Form
        mForm = Me
        My.Forms.frmMDI.mFormList.Remove(mForm)
    End Sub

    ''' <summary>
    ''' Order matters: the lists must be bound before LoadCodeMaster sets their SelectedValue, and
    ''' the mode setup must come after LoadCodeMaster so the add modes can overwrite the code fields
    ''' it filled. HideWaiting runs whichever mode is chosen.
    ''' </summary>
    Private Sub frmGLCode_edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The empty Catch means a missing image file only leaves a button without its picture; the
        ' form still loads.
        Try
            btnCancel.Image = Image.FromFile(Application.StartupPath & gcPic_btnCancel)
            btnSave.Image = Image.FromFile(Application.StartupPath & gcPic_btnSave)
            btnEditCurrency.Image = Image.FromFile(Application.StartupPath & gcPic_btnEdit)
            btnEditUnitList.Image = Image.FromFile(Application.StartupPath & gcPic_btnEdit)
            btnSetting.Image = Image.FromFile(Application.StartupPath & gcPic_btnSetting)
        Catch
        End Try

        Call ChangeInterfaceLanguage()

        Dim mForm As Form
        mForm = Me
        My.Forms.frmMDI.mFormList.Add(mForm)


        ' LoadCodeMaster selects values in intCodeClassID, strMeasureCurrency and strUnit by key,
        ' which only matches once these lists have their DataSource. DoEvents lets pending window
        ' messages run between the database reads.
        Call LoadcodeClass()
        Call Application.DoEvents()
        Call LoadCodeMaster()
        Call Application.DoEvents()
        Call LoadAuditItem_UserDefine()
        ''設定顯示旣有資料

        Select Case Helpers.WorkspaceHelpers.GlCodeForm.CurrentOperation
            ' In the add modes the controls still hold the parent row's debit/credit, currency,
            ' unit and audit-item settings from LoadCodeMaster. Only the code fields, and for some
            ' modes the name, are replaced, so the parent's settings become the defaults for the
            ' new row.
            Case cEdo_OperationMode_View : Call ChangeTo_ViewRecord()
            Case cEdo_OperationMode_Edit : Call ChangeTO_EditRecord()
            Case cEdo_OperationMode_Add_SubCode : Call ChangeTo_AddNewSubRecord()
            Case cEdo_OperationMode_Add_SyncCode : Call ChangeTo_AddNewSyncRecord()
            Case cEdo_OperationMode_Add : Call ChangeTo_AddNewRecord()
        End Select

        Helpers.WorkspaceHelpers.HideWaiting()

    End Sub

    ''' <summary>
    ''' Binds the three combo boxes. The class list comes from Tracking.DatabaseHelper.CodeTable
    ''' (value No, text Name). The currency list comes from 貨幣設定 without the row whose No equals
    ''' NumberSpeller.LastStatus. The unit list comes from 單位設定.
    ''' </summary>
    Private Sub LoadcodeClass()
        intCodeClassID.DataSource = Tracking.DatabaseHelper.CodeTable
        intCodeClassID.ValueMember = "No"
        intCodeClassID.DisplayMember = "Name"

        Dim StrSql As String
        Dim DbAdp As OleDbDataAdapter
        Dim MyTable As DataTable

        ''強較幣別

        StrSql = "SELECT * FROM 貨幣設定 WHERE No<>? Order by No"
        DbAdp = New OleDb.OleDbDataAdapter(StrSql, AppConfig.DatabaseModule.OpenUseConn())
        ' OleDb binds "?" placeholders by position, so the parameter name is only a label. The
        ' value excluded here is the one checkOriginalCurrency stands for, so the foreign list
        ' offers only the other currencies.
        DbAdp.SelectCommand.Parameters.AddWithValue("No", NumberSpelling.NumberSpeller.LastStatus)
        MyTable = New DataTable
        DbAdp.Fill(MyTable)

        strMeasureCurrency.DataSource = MyTable
        strMeasureCurrency.DisplayMember = "Name"
        strMeasureCurrency.ValueMember = "No"

        ''數量單位總表
        StrSql = "select * from 單位設定"
        DbAdp = New OleDb.OleDbDataAdapter(StrSql, AppConfig.DatabaseModule.OpenUseConn())
        MyTable = New DataTable
        DbAdp.Fill(MyTable)

        ' Value and display are both 單位名稱, so a unit is stored by its name. LoadCodeMaster selects
        ' by the stored 單位 text, and the save routines write strUnit.Text back.
        strUnit.DataSource = MyTable
        strUnit.DisplayMember = "單位名稱"
        strUnit.ValueMember = "單位名稱"


    End Sub

    ''' <summary>
    ''' Copies the row whose No equals GlCodeForm.mstrCode into the controls: class, code, name (in
    ''' some modes), debit or credit, currency and exchange adjustment, quantity and unit, and the
    ''' five audit-item flags.
    ''' </summary>
    Private Sub LoadCodeMaster()

        ''本科目00
        Dim StrSql As String
        Dim DbAdp As OleDbDataAdapter
        Dim MyTable As DataTable

        StrSql = "Select * From 會計科目設定 WHERE No=?"

        DbAdp = New OleDb.OleDbDataAdapter(StrSql, AppConfig.DatabaseModule.OpenUseConn())
        DbAdp.SelectCommand.Parameters.AddWithValue("No", Helpers.WorkspaceHelpers.GlCodeForm.mstrCode)
        MyTable = New DataTable
        DbAdp.Fill(MyTable)

        ' With no match, or more than one, every control keeps its initial value, and Load still
        ' goes on to the mode setup.
        If MyTable.Rows.Count <> 1 Then
            Exit Sub
        End If

        intCodeClassID.SelectedValue = MyTable.Rows(0).Item("type")
        strCode.Text = MyTable.Rows(0).Item("No")
        ' Only the sync-add, edit and view modes keep the stored name; the other add modes start
        ' with an empty name, which ReadyToSaveData will refuse until one is typed.
        If Helpers.WorkspaceHelpers.GlCodeForm.CurrentOperation = cEdo_OperationMode_Add_SyncCode OrElse Helpers.WorkspaceHelpers.GlCodeForm.CurrentOperation = cEdo_OperationMode_Edit OrElse Helpers.WorkspaceHelpers.GlCodeForm.CurrentOperation = cEdo_OperationMode_View Then
            strCodeName.Text = MyTable.Rows(0).Item("科目")
        Else
            strCodeName.Text = ""
        End If

        ' 科目自然屬性
        If MyTable.Rows(0).Item("DebitOrCredit") = True Then
            ' The two boxes are kept opposite. DebitOrCredit True means debit, and every save
            ' writes checkDebit.Checked back into DebitOrCredit.
            checkDebit.Checked = True
            checkCredit.Checked = False
        Else
            checkDebit.Checked = False
            checkCredit.Checked = True
        End If


        ''幣別的資料
        checkForeignCurrency.Checked = True '' 強迫讓他動作一下 
        ' CheckedChanged fires only on a real change. Going True then False makes
        ' checkForeignCurrency_CheckedChanged run at least once, so the currency list, its edit
        ' button and fAdjustExchange get their visibility even when the final value equals the
        ' starting one.
        checkForeignCurrency.Checked = False
        ' A stored currency equal to NumberSpeller.LastStatus selects the original-currency box.
        ' Exchange adjustment is then disabled and its stored value is not loaded.
        If MyTable.Rows(0).Item("幣別") = NumberSpelling.NumberSpeller.LastStatus Then '原本新台幣
            checkOriginalCurrency.Checked = True
            checkForeignCurrency.Checked = False
            fAdjustExchange.Enabled = False
        Else
            checkOriginalCurrency.Checked = False
            checkForeignCurrency.Checked = True
            ' SelectedValue is matched against the No column of the currency list; ToStringOrEmpty
            ' turns the stored value into the string form that list holds.
            strMeasureCurrency.SelectedValue = DataConversion.ImeHelper.ToStringOrEmpty(MyTable.Rows(0).Item("幣別"))
            fAdjustExchange.Checked = MyTable.Rows(0).Item("AdjustExchange")
        End If


        fQuantityPrice.Checked = True ''強迫讓他動作一下
        ' Same forced toggle as for the currency box, here so fQuantityPrice_CheckStateChanged
        ' sets the unit controls before the stored value is applied.
        fQuantityPrice.Checked = False
        fQuantityPrice.Checked = MyTable.Rows(0).Item("QuantityPrice")
        strUnit.SelectedValue = DataConversion.ImeHelper.ToStringOrEmpty(MyTable.Rows(0).Item("單位"))

        fCompanyID.Checked = True ''強迫讓他動作一下
        ' The toggle makes fAuditItemID_CheckedChanged run once. The four assignments below re-run
        ' it whenever they change a box, so labelAuditItemRemark ends up matching the loaded
        ' flags.
        fCompanyID.Checked = False
        fCompanyID.Checked = MyTable.Rows(0).Item("Company")
        fDepartmentID.Checked = MyTable.Rows(0).Item("Dept")
        fEmployeeID.Checked = MyTable.Rows(0).Item("Employ")
        fUserDefine1.Checked = MyTable.Rows(0).Item("Custom1")
        fUserDefine2.Checked = MyTable.Rows(0).Item("Custom2")

    End Sub
    ''' <summary>
    ''' Replaces the captions of fUserDefine1 and fUserDefine2 with the names from SetupData. An
    ''' empty result keeps the current caption; Len of Nothing is 0 in VB, so a missing value is
    ''' treated the same way.
    ''' </summary>
    Private Sub LoadAuditItem_UserDefine()

        Dim mstr As String = ""
        mstr = App.Setup.SetupData.GetSetupValue()
        If Len(mstr) > 0 Then
            fUserDefine1.Text = mstr
        End If

        mstr = App.Setup.SetupData.GetSecondSetupValue()
        If Len(mstr) > 0 Then
            fUserDefine2.Text = mstr
        End If

    End Sub
    ''' <summary>
    ''' The form opens on a parent code, and its level, as a Byte, picks how the new code is
    ''' entered. At level 1 the whole code is typed into strCode. Above level 1 a fixed prefix stays
    ''' in strCode and only strSubCode is typed. For level 0 neither branch runs and the fields keep
    ''' what LoadCodeMaster put in them.
    ''' </summary>
    Private Sub ChangeTo_AddNewSubRecord()
        ''新增一個次科目

        Try
            Dim intlenth As Byte
            intlenth = Tracking.DatabaseHelper.GetLookupLevel(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode)
            Select Case intlenth
                Case 1 '' 第一碼是科目 第二碼就是編號
                    intCodeClassID.SelectedValue = Tracking.DatabaseHelper.GetLookupNumber(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode)
                    strCode.Enabled = True
                    ' strCode starts with the level-1 separator text, and its length becomes both
                    ' the input limit and the length ReadyToSaveData requires.
                    strCode.Text = Tracking.DatabaseHelper.GetSegmentSeparator(intlenth)
                    strCode.MaxLength = Tracking.DatabaseHelper.GetSegmentSeparator(intlenth).Length
                    ' ReadyToSaveData compares the padded text length with CInt(Tag). For example,
                    ' with MaxLength 4 only a 4-character code passes; anything shorter after
                    ' padding is rejected and strCode gets the focus.
                    strCode.Tag = strCode.MaxLength
                    strSubCode.Enabled = False
                    strSubCode.Text = ""

                    strCode.Focus()

                ' Above level 1 the prefix from GetCodeAtLevel is locked, and strSubCode is filled
                ' with GetNextCodeNumber's suggestion for this parent.
                Case Is > 1
                    ''第一碼科目 第二碼父科目 一定要留的
                    intCodeClassID.SelectedValue = Tracking.DatabaseHelper.GetLookupNumber(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode)
                    strCode.Text = Tracking.DatabaseHelper.GetCodeAtLevel(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode)
                    strCode.Enabled = False

                    strSubCode.Enabled = True
                    strSubCode.Text = Tracking.DatabaseHelper.GetNextCodeNumber(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode)
                    strSubCode.MaxLength = Tracking.DatabaseHelper.GetSegmentSeparator(intlenth).Length
                    strSubCode.Tag = strSubCode.MaxLength

                    strCodeName.Focus()

            End Select

        Catch
            ' Any exception, including a level that does not fit in a Byte, is logged as a warning
            ' with the cmErrMsg003 tag. The fields set before the failure stay as they are.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & gcLeftBracket & cmErrMsg003 & gcRightBracket, MessageBoxIcon.Warning, False)
        End Try

    End Sub
    ''' <summary>
    ''' The whole parent code is locked in strCode and the new segment goes in strSubCode. Its
    ''' length limit is that of the next level (intlenth + 1), and GetNextAvailableCode supplies the
    ''' starting value.
    ''' </summary>
    Private Sub ChangeTo_AddNewSyncRecord()
        ''跟上層的科目資料一樣
        Try
            Dim intlenth As Byte
            intlenth = Tracking.DatabaseHelper.GetLookupLevel(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode)

            intCodeClassID.SelectedValue = Tracking.DatabaseHelper.GetLookupNumber(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode)
            strCode.Text = Helpers.WorkspaceHelpers.GlCodeForm.mstrCode
            strCode.Enabled = False

            strSubCode.Enabled = True
            strSubCode.Text = Tracking.DatabaseHelper.GetNextAvailableCode(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode)
            strSubCode.MaxLength = Tracking.DatabaseHelper.GetSegmentSeparator(intlenth + 1).Length
            strSubCode.Tag = strSubCode.MaxLength

            strCodeName.Focus()

        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & gcLeftBracket & cmErrMsg004 & gcRightBracket, MessageBoxIcon.Warning, False)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the fields exactly as the sync-add setup does. The two modes differ only at save time,
    ''' where this mode runs InsertSyncNextLevelSubData instead of InsertSyncSubData.
    ''' </summary>
    Private Sub ChangeTo_AddNewRecord()
        Try
            Dim intlenth As Byte
            intlenth = Tracking.DatabaseHelper.GetLookupLevel(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode) ''等於程式碼的長度

            intCodeClassID.SelectedValue = Tracking.DatabaseHelper.GetLookupNumber(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode)
            strCode.Text = Helpers.WorkspaceHelpers.GlCodeForm.mstrCode
            strCode.Enabled = False

            strSubCode.Enabled = True
            strSubCode.Text = Tracking.DatabaseHelper.GetNextAvailableCode(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode)
            strSubCode.MaxLength = Tracking.DatabaseHelper.GetSegmentSeparator(intlenth + 1).Length
            strSubCode.Tag = strSubCode.MaxLength

            strCodeName.Focus()

        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & gcLeftBracket & cmErrMsg004 & gcRightBracket, MessageBoxIcon.Warning, False)
        End Try

    End Sub
    ''' <summary>
    ''' Disables every input, the list-edit buttons and save, leaving only Cancel. It runs after
    ''' LoadCodeMaster, so it overrides the Enabled values the CheckedChanged handlers set while the
    ''' row was loading.
    ''' </summary>
    Private Sub ChangeTo_ViewRecord()
        intCodeClassID.Enabled = False

        strCode.Enabled = False
        strSubCode.Enabled = False
        strCodeName.Enabled = False

        checkCredit.Enabled = False
        checkDebit.Enabled = False

        checkForeignCurrency.Enabled = False
        checkOriginalCurrency.Enabled = False
        strMeasureCurrency.Enabled = False
        fAdjustExchange.Enabled = False

        fQuantityPrice.Enabled = False
        strUnit.Enabled = False


        fCompanyID.Enabled = False
        fDepartmentID.Enabled = False
        fEmployeeID.Enabled = False
        fUserDefine1.Enabled = False
        fUserDefine2.Enabled = False
        btnSetting.Enabled = False

        btnEditCurrency.Enabled = False
        btnEditUnitList.Enabled = False

        btnSave.Enabled = False
        labelSave.Enabled = False


        btnCancel.Focus()


    End Sub
    ''' <summary>
    ''' Edit locks both code fields, so the code cannot change. UpdateThisRecord looks the row up by
    ''' strCode &amp; strSubCode, and everything else on the form stays editable.
    ''' </summary>
    Private Sub ChangeTO_EditRecord()
        strCode.Enabled = False
        strSubCode.Enabled = False
        strCodeName.Focus()
    End Sub
    ''' <summary>
    ''' The unit list, its label and its edit button are shown and enabled only while quantity
    ''' pricing is on. The insert and update routines likewise write 單位 only in that case, and write
    ''' an empty string otherwise.
    ''' </summary>
    Private Sub fQuantityPrice_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fQuantityPrice.CheckStateChanged
        strUnit.Enabled = fQuantityPrice.Checked
        btnEditUnitList.Enabled = fQuantityPrice.Checked

        strUnit.Visible = fQuantityPrice.Checked
        labelUnit.Visible = fQuantityPrice.Checked
        btnEditUnitList.Visible = fQuantityPrice.Checked


    End Sub
    ''' <summary>
    ''' The currency list, its edit button and the exchange-adjustment box follow the
    ''' foreign-currency box. The save routines read strMeasureCurrency only when this box is
    ''' checked.
    ''' </summary>
    Private Sub checkForeignCurrency_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles checkForeignCurrency.CheckedChanged

        strMeasureCurrency.Enabled = checkForeignCurrency.Checked
        btnEditCurrency.Enabled = checkForeignCurrency.Checked
        fAdjustExchange.Enabled = checkForeignCurrency.Checked

        strMeasureCurrency.Visible = checkForeignCurrency.Checked
        btnEditCurrency.Visible = checkForeignCurrency.Checked
        fAdjustExchange.Visible = checkForeignCurrency.Checked


    End Sub
    Private Sub fAuditItemID_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles fCompanyID.CheckedChanged, fDepartmentID.CheckedChanged, fEmployeeID.CheckedChanged _
    , fUserDefine1.CheckedChanged, fUserDefine2.CheckedChanged

        ' The remark is shown while at least one of the five audit-item boxes is checked and
        ' hidden when none is.
        If fCompanyID.Checked = True OrElse fDepartmentID.Checked = True OrElse fEmployeeID.Checked = True _
        OrElse fUserDefine1.Checked = True OrElse fUserDefine2.Checked = True Then
            labelAuditItemRemark.Visible = True
        Else
            labelAuditItemRemark.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' The label and the button share this handler; nothing is saved, and FormClosing unregisters
    ''' the form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labelCancel.Click, btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each mode runs its own save routine. On True the lookup table is refreshed, GlCodeForm
    ''' refocuses on the saved code and usage is logged (record text 308 for inserts, 309 for an
    ''' edit), then the form closes. On False the form stays open for correction. View mode has no
    ''' branch.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Select Case Helpers.WorkspaceHelpers.GlCodeForm.CurrentOperation
            Case cEdo_OperationMode_Add_SubCode
                ' The waiting display is shown only for the sub-code insert, and every later exit
                ' calls HideWaiting: ReadyToSaveData calls it before each of its messages and the
                ' success path calls it below.
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(319602))
                If InsertSubData() = True Then
                    Call Tracking.DatabaseHelper.RefreshLookupTable()
                    ' strCode and strSubCode hold the trimmed, padded values written back by
                    ' ReadyToSaveData, so the refocus and the log use the code exactly as it was
                    ' stored.
                    Call Helpers.WorkspaceHelpers.GlCodeForm.RefreshFindFocusCode(strCode.Text & strSubCode.Text)
                    Call Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(308, strCode.Text & strSubCode.Text, cmFormName306))
                    Call Helpers.WorkspaceHelpers.HideWaiting()
                    Me.Close()
                End If

            Case cEdo_OperationMode_Add_SyncCode
                If InsertSyncSubData() = True Then
                    Call Tracking.DatabaseHelper.RefreshLookupTable()
                    Call Helpers.WorkspaceHelpers.GlCodeForm.RefreshFindFocusCode(strCode.Text & strSubCode.Text)
                    Call Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(308, strCode.Text & strSubCode.Text, cmFormName306))
                    Call Helpers.WorkspaceHelpers.HideWaiting()
                    Me.Close()
                End If

            Case cEdo_OperationMode_Add
                If InsertSyncNextLevelSubData() = True Then
                    Call Tracking.DatabaseHelper.RefreshLookupTable()
                    Call Helpers.WorkspaceHelpers.GlCodeForm.RefreshFindFocusCode(strCode.Text & strSubCode.Text)
                    Call Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(308, strCode.Text & strSubCode.Text, cmFormName306))
                    Call Helpers.WorkspaceHelpers.HideWaiting()
                    Me.Close()
                End If

            Case cEdo_OperationMode_Edit
                If UpdateThisRecord() = True Then
                    Call Tracking.DatabaseHelper.RefreshLookupTable()
                    Call Helpers.WorkspaceHelpers.GlCodeForm.RefreshFindFocusCode(strCode.Text & strSubCode.Text)
                    Call Status.UsageTelemetry.LogUsage(Logging.AuditLog.FormatRecordText(309, strCode.Text & strSubCode.Text, cmFormName306))
                    Call Helpers.WorkspaceHelpers.HideWaiting()
                    Me.Close()
                End If

        End Select

    End Sub
    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure, focusing the control
    ''' concerned. The order is: class, code, code length, name, name clash, currency, unit. It also
    ''' rewrites the controls, trimming the name and trimming and padding both code parts, so every
    ''' save routine reads the normalized values. Any exception is logged and counts as not ready.
    ''' </summary>
    Private Function ReadyToSaveData() As Boolean

        Try
            ''科目分類
            If intCodeClassID.SelectedValue Is Nothing Then
                Helpers.WorkspaceHelpers.HideWaiting()
                Call MsgBox(Logging.AuditLog.FormatRecordText(47, StringTable.StringTable.GetString(319758), StringTable.StringTable.GetString(319768)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                intCodeClassID.Focus()
                Return False
            End If

            ''科目編號
            Dim strNewCodeValue As String
            ' The code checked is the two trimmed parts joined. In edit and the sync modes strCode
            ' holds a full code on its own, so strSubCode may be empty.
            strNewCodeValue = Trim(strCode.Text) & Trim(strSubCode.Text)
            If strNewCodeValue.Length = 0 Then
                Helpers.WorkspaceHelpers.HideWaiting()
                Call MsgBox(Logging.AuditLog.FormatRecordText(48, StringTable.StringTable.GetString(319778), StringTable.StringTable.GetString(319788)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Return False
            ElseIf Text2.TextHelper.RemoveChars(strNewCodeValue, StringTable.StringTable.GetString(319798)).Length = 0 Then
                Helpers.WorkspaceHelpers.HideWaiting()
                If MessageBox.Show(Logging.AuditLog.FormatRecordText(422, strNewCodeValue, StringTable.StringTable.GetString(319804)), AppConfig.DatabaseModule.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Return False
                End If

                If strCode.Enabled = True Then
                    strCode.Focus()
                End If

            End If

            ' This applies only when the prefix is locked and a non-empty suffix is being typed; a
            ' suffix made only of that set's characters is refused without a prompt. The
            ' non-short-circuit And evaluates all four operands every time, RemoveChars included.
            If strCode.Enabled = False And strSubCode.Enabled = True And strSubCode.TextLength > 0 And Text2.TextHelper.RemoveChars(strSubCode.Text, StringTable.StringTable.GetString(319814)).Length = 0 Then
                Helpers.WorkspaceHelpers.HideWaiting()
                MessageBox.Show(Logging.AuditLog.FormatRecordText(599, StringTable.StringTable.GetString(319820), StringTable.StringTable.GetString(319830)), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strSubCode.Focus()
                Return False
            End If

            ' Padding comes after the character checks and before the length checks, so the
            ' lengths compared with Tag are those of the padded text that will be saved.
            strCode.Text = Text2.TextHelper.PadCodeValue(Trim(strCode.Text))
            strSubCode.Text = Text2.TextHelper.PadCodeValue(Trim(strSubCode.Text))

            ' AndAlso reads Tag only for an enabled field; the add setups that enable a code field
            ' also store its required length in Tag.
            If strCode.Enabled = True AndAlso strCode.Text.Length <> CInt(strCode.Tag) Then
                Helpers.WorkspaceHelpers.HideWaiting()
                MessageBox.Show(Logging.AuditLog.FormatRecordText(493, CStr(strCode.Tag), cmCodeName), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strCode.Focus()
                Return False
            End If

            If strSubCode.Enabled = True AndAlso strSubCode.Text.Length <> CInt(strSubCode.Tag) Then
                Helpers.WorkspaceHelpers.HideWaiting()
                MessageBox.Show(Logging.AuditLog.FormatRecordText(493, CStr(strSubCode.Tag), cmCodeName), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strSubCode.Focus()
                Return False
            End If

            ''科目名稱
            strCodeName.Text = Trim(strCodeName.Text)
            If strCodeName.Text.Length <= 0 Then
                Helpers.WorkspaceHelpers.HideWaiting()
                Call MsgBox(Logging.AuditLog.FormatRecordText(176, StringTable.StringTable.GetString(319860), StringTable.StringTable.GetString(319870)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                strCodeName.Focus()
                Return False
            ElseIf Text2.TextHelper.IsNameExist(strCodeName.Text, gc科目設定) = True Then
                Helpers.WorkspaceHelpers.HideWaiting()
                Call MsgBox(Logging.AuditLog.FormatRecordText(602, gc科目設定, StringTable.StringTable.GetString(319896)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                strCodeName.Focus()
                Return False
            Else
                Dim StrSql As String
                Dim DbAdp As OleDbDataAdapter
                Dim MyTable As DataTable
                Dim mID As String

                ' Looks for an existing row with the same name and uses only the first match. In
                ' edit mode that match is normally the row itself, so no prompt follows.
                StrSql = "SELECT * FROM 會計科目設定 WHERE 科目=?"
                DbAdp = New OleDb.OleDbDataAdapter(StrSql, AppConfig.DatabaseModule.OpenUseConn())
                DbAdp.SelectCommand.Parameters.AddWithValue("科目", strCodeName.Text)
                MyTable = New DataTable
                DbAdp.Fill(MyTable)

                If MyTable.Rows.Count > 0 Then
                    mID = MyTable.Rows(0).Item("No")
                    If mID <> strNewCodeValue Then
                        ' VB evaluates And before Or, so the prompt appears when the new code is
                        ' under the other code's prefix or when that code is level 1 and has the
                        ' same length. With Option Compare Text, Like ignores case; for example a
                        ' prefix of "1101" gives the pattern "1101*", which "110105" matches. Yes
                        ' lets the duplicate name through.
                        If strNewCodeValue Like Tracking.DatabaseHelper.GetCodeAtLevel(mID) & cCodeValue_Any Or Tracking.DatabaseHelper.GetLookupLevel(mID) = 1 And Len(strNewCodeValue) = Len(mID) Then

                            Helpers.WorkspaceHelpers.HideWaiting()
                            If MsgBox(Logging.AuditLog.FormatRecordText(478, mID, strCodeName.Text), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, AppConfig.DatabaseModule.Title) = MsgBoxResult.No Then
                                Return False
                            End If

                        End If
                    End If

                End If

            End If

            ' A currency must be picked only when foreign currency is checked. On failure the list
            ' is opened so the user can choose at once.
            If checkForeignCurrency.Checked = True Then
                If strMeasureCurrency.SelectedValue Is Nothing Then
                    Helpers.WorkspaceHelpers.HideWaiting()
                    Call MsgBox(Logging.AuditLog.FormatRecordText(175, StringTable.StringTable.GetString(320022), StringTable.StringTable.GetString(320032)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    strMeasureCurrency.Focus()
                    strMeasureCurrency.DroppedDown = True
                    Return False
                End If
            End If

            If fQuantityPrice.Checked = True Then
                If strUnit.SelectedValue Is Nothing Then
                    Helpers.WorkspaceHelpers.HideWaiting()
                    Call MsgBox(Logging.AuditLog.FormatRecordText(492, StringTable.StringTable.GetString(320042), StringTable.StringTable.GetString(320052)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    strUnit.Focus()
                    strUnit.DroppedDown = True
                    Return False
                End If

            End If

            Return True

        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & gcLeftBracket & cmErrMsg005 & gcRightBracket, MessageBoxIcon.Warning, False)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Inserts the new sub-code row with one adapter update and no transaction. The code is refused
    ''' if CodeExists already finds it. Class is the level of the opening code, while the sync
    ''' inserts use that level plus one.
    ''' </summary>
    Private Function InsertSubData() As Boolean
        ''新增次科目資料

        If ReadyToSaveData() = False Then Return False

        Try

            Dim mstrCode As String
            Dim StrSql As String
            Dim DbAdp As OleDbDataAdapter
            Dim CmdBldr As OleDbCommandBuilder
            Dim MyTable As DataTable
            Dim mRow As DataRow


            mstrCode = strCode.Text & strSubCode.Text
            If Tracking.DatabaseHelper.CodeExists(mstrCode) = True Then
                Helpers.WorkspaceHelpers.HideWaiting()
                MessageBox.Show(Logging.AuditLog.FormatRecordText(49, mstrCode, cmErrMsg003), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' The fixed code in the filter is only there to load the table's columns and give the
            ' command builder a select to derive its INSERT from. Update sends only added or
            ' changed rows, so any rows this fetches are not written back.
            StrSql = "SELECT * FROM 會計科目設定  WHERE No='ZZZZZZZZZZ'"
            DbAdp = New OleDb.OleDbDataAdapter(StrSql, AppConfig.DatabaseModule.OpenUseConn())
            CmdBldr = New OleDb.OleDbCommandBuilder(DbAdp)

            MyTable = New DataTable
            DbAdp.Fill(MyTable)

            mRow = MyTable.NewRow
            mRow("Type") = intCodeClassID.SelectedValue
            mRow("No") = mstrCode
            mRow("科目") = strCodeName.Text
            mRow("DebitOrCredit") = IIf(checkDebit.Checked, True, False)
            mRow("Class") = Tracking.DatabaseHelper.GetLookupLevel(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode)
            mRow("Locked") = True

            ' A foreign currency stores the list's No and the rate QueryNumber returns for it; the
            ' original currency stores LastStatus with rate 1. With neither box checked, these
            ' columns keep their table defaults.
            If checkForeignCurrency.Checked = True Then
                mRow("幣別") = strMeasureCurrency.SelectedValue
                mRow("AdjustExchange") = fAdjustExchange.Checked
                mRow("OriginalCurrency") = mRow("OriginalCurrency")
                mRow("ExchangeRate") = NumberSpelling.NumberSpeller.QueryNumber(mRow("幣別"))
            ElseIf checkOriginalCurrency.Checked = True Then
                mRow("幣別") = NumberSpelling.NumberSpeller.LastStatus
                mRow("AdjustExchange") = False
                mRow("OriginalCurrency") = mRow("OriginalCurrency")
                mRow("ExchangeRate") = 1
            End If

            If fQuantityPrice.Checked = True Then
                mRow("QuantityPrice") = True
                ' strUnit.Text equals the 單位名稱 value because the list uses that column for both
                ' text and value.
                mRow("單位") = strUnit.Text
            Else
                mRow("QuantityPrice") = False
                mRow("單位") = ""
            End If

            mRow("Company") = fCompanyID.Checked
            mRow("Dept") = fDepartmentID.Checked
            mRow("Employ") = fEmployeeID.Checked
            mRow("Custom1") = fUserDefine1.Checked
            mRow("Custom2") = fUserDefine2.Checked

            MyTable.Rows.Add(mRow)
            DbAdp.Update(MyTable)

            ' Runs only after the row is stored, so UpdateDescriptions works on the saved code.
            Tracking.DatabaseHelper.UpdateDescriptions(mstrCode)
            Return True

        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & gcLeftBracket & cmErrMsg005 & gcRightBracket, MessageBoxIcon.Warning, False)
            Return False

        End Try

    End Function
    ''' <summary>
    ''' When the opening code is in use, the debit/credit nature and the currency must stay as they
    ''' are; either change is refused with a message. The row is then reloaded by the code shown on
    ''' the form and its editable columns are overwritten. No, Class, Locked and ExchangeRate are
    ''' left untouched, and the stored totals are reset afterwards.
    ''' </summary>
    Private Function UpdateThisRecord() As Boolean
        ''更新這筆資料

        If ReadyToSaveData() = False Then Return False

        Try
            Dim mstrCode As String
            Dim mStrOld As String
            Dim StrSql As String
            Dim DbAdp As OleDbDataAdapter
            Dim CmdBldr As OleDbCommandBuilder
            Dim MyTable As DataTable
            Dim mRow As DataRow

            mstrCode = strCode.Text & strSubCode.Text
            mStrOld = ""
            If Tracking.DatabaseHelper.IsCodeInUse(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode) = True Then
                If Tracking.DatabaseHelper.IsLookupEnabled(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode) <> checkDebit.Checked Then
                    MsgBox(Logging.AuditLog.FormatRecordText(178, StringTable.StringTable.GetString(320976), StringTable.StringTable.GetString(320986)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If
                ' For the original currency the comparison value is LastStatus; otherwise it is
                ' the list's display text, not its No, so GetDisplayText's result for the opening
                ' code must match that text.
                If checkOriginalCurrency.Checked Then
                    mStrOld = NumberSpelling.NumberSpeller.LastStatus
                Else
                    mStrOld = strMeasureCurrency.Text
                End If
                If Tracking.DatabaseHelper.GetDisplayText(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode) <> mStrOld Then
                    MsgBox(Logging.AuditLog.FormatRecordText(179, StringTable.StringTable.GetString(320996), StringTable.StringTable.GetString(321006)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False
                End If

            End If

            StrSql = "SELECT * FROM 會計科目設定 WHERE No=?"

            DbAdp = New OleDb.OleDbDataAdapter(StrSql, AppConfig.DatabaseModule.OpenUseConn())
            DbAdp.SelectCommand.Parameters.AddWithValue("No", mstrCode)
            ' The command builder derives the UPDATE from this keyed select; Update then sends
            ' only the changed fields of the loaded row.
            CmdBldr = New OleDb.OleDbCommandBuilder(DbAdp)

            MyTable = New DataTable
            DbAdp.Fill(MyTable)

            mRow = MyTable.Rows(0)
            mRow.Item("Type") = intCodeClassID.SelectedValue
            mRow.Item("科目") = strCodeName.Text
            mRow.Item("DebitOrCredit") = IIf(checkDebit.Checked, True, False)

            If checkForeignCurrency.Checked = True Then
                mRow.Item("幣別") = strMeasureCurrency.SelectedValue
                mRow.Item("AdjustExchange") = fAdjustExchange.Checked
                mRow.Item("OriginalCurrency") = mRow.Item("OriginalCurrency")
            ElseIf checkOriginalCurrency.Checked = True Then
                mRow.Item("幣別") = NumberSpelling.NumberSpeller.LastStatus
                mRow.Item("AdjustExchange") = False
                mRow.Item("OriginalCurrency") = mRow.Item("OriginalCurrency")
            End If

            If fQuantityPrice.Checked = True Then
                mRow.Item("QuantityPrice") = True
                mRow.Item("單位") = strUnit.Text
            Else
                mRow.Item("QuantityPrice") = False
                mRow.Item("單位") = ""
            End If

            mRow.Item("Company") = fCompanyID.Checked
            mRow.Item("Dept") = fDepartmentID.Checked
            mRow.Item("Employ") = fEmployeeID.Checked
            mRow.Item("Custom1") = fUserDefine1.Checked
            mRow.Item("Custom2") = fUserDefine2.Checked

            DbAdp.Update(MyTable)

            Call Tracking.DatabaseHelper.UpdateDescriptions(mstrCode)
            ' Its Boolean result is ignored; a failure there is logged by the callee, and the
            ' update already saved still counts as done.
            Call xGet_LastTransactDateData(mstrCode)

            Return True

        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & gcLeftBracket & cmErrMsg006 & gcRightBracket, MessageBoxIcon.Warning, False)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Inserts a code one level below the opening code after a Yes/No confirmation. The new row and
    ''' the flag cleared on the parent go through one transaction, so both are kept or neither is.
    ''' Class is the parent level plus one, and a foreign currency takes its rate from
    ''' QueryNumberAlternate.
    ''' </summary>
    Private Function InsertSyncSubData() As Boolean
        ''新增次科目資料
        If ReadyToSaveData() = False Then Return False

        Try
            Dim mstrCode As String
            Dim StrSql As String
            Dim DbAdp As OleDbDataAdapter
            Dim MyTable As DataTable
            Dim MyTrans As OleDbTransaction
            Dim mRow As DataRow


            Dim mCn As OleDb.OleDbConnection
            mstrCode = strCode.Text & strSubCode.Text
            If Tracking.DatabaseHelper.CodeExists(mstrCode) = True Then
                MsgBox(Logging.AuditLog.FormatRecordText(49, mstrCode, cmErrMsg003), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Return False
            End If

            If MsgBox(Logging.AuditLog.FormatRecordText(32, StringTable.StringTable.GetString(321740), StringTable.StringTable.GetString(321750)), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AppConfig.DatabaseModule.Title) = MsgBoxResult.No Then
                Return False
            End If

            ' Every command run while the transaction is open must carry it, as OleDb requires.
            ' That is why ConfigureAdapterCommands is handed both the connection and MyTrans for
            ' the adapter's commands.
            mCn = AppConfig.DatabaseModule.OpenUseConn()
            MyTrans = mCn.BeginTransaction()
            Try


                StrSql = "SELECT * FROM 會計科目設定  WHERE No='ZZZZZZZZZZ'"
                DbAdp = New OleDb.OleDbDataAdapter(StrSql, mCn)
                Call DataConversion.ImeHelper.ConfigureAdapterCommands(DbAdp, StrSql, mCn, MyTrans)

                MyTable = New DataTable
                DbAdp.Fill(MyTable)

                mRow = MyTable.NewRow
                mRow("Type") = intCodeClassID.SelectedValue
                mRow("No") = mstrCode
                mRow("科目") = strCodeName.Text
                mRow("DebitOrCredit") = IIf(checkDebit.Checked, True, False)
                mRow("Class") = Tracking.DatabaseHelper.GetLookupLevel(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode) + 1
                mRow("Locked") = True

                If checkForeignCurrency.Checked = True Then
                    mRow("幣別") = strMeasureCurrency.SelectedValue
                    mRow("AdjustExchange") = fAdjustExchange.Checked
                    mRow("OriginalCurrency") = mRow("OriginalCurrency")
                    mRow("ExchangeRate") = NumberSpelling.NumberSpeller.QueryNumberAlternate(mRow("幣別"))
                ElseIf checkOriginalCurrency.Checked = True Then
                    mRow("幣別") = NumberSpelling.NumberSpeller.LastStatus
                    mRow("AdjustExchange") = False
                    mRow("OriginalCurrency") = mRow("OriginalCurrency")
                    mRow("ExchangeRate") = 1
                End If

                If fQuantityPrice.Checked = True Then
                    mRow("QuantityPrice") = True
                    mRow("單位") = strUnit.Text
                Else
                    mRow("QuantityPrice") = False
                    mRow("單位") = ""


                End If


                mRow("Company") = fCompanyID.Checked
                mRow("Dept") = fDepartmentID.Checked
                mRow("Employ") = fEmployeeID.Checked
                mRow("Custom1") = fUserDefine1.Checked
                mRow("Custom2") = fUserDefine2.Checked

                MyTable.Rows.Add(mRow)
                DbAdp.Update(MyTable)

                ' Runs on the same connection and transaction as the insert, so a failure here
                ' also undoes the new row in the Catch below.
                Call Tracking.DatabaseHelper.SetFlagInTransaction(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode, False, mCn, MyTrans)

                MyTrans.Commit()
                ' Runs after Commit, outside the transaction, so its outcome does not affect
                ' whether the insert is kept.
                Call Tracking.DatabaseHelper.UpdateDescriptions(mstrCode)
                Return True

            Catch
                ' Err is copied first because an exception from Rollback, caught below, would
                ' replace its number and description. The outer Catch handles failures that happen
                ' before the transaction exists, where there is nothing to roll back.
                Dim mErrNo As Integer = Err.Number
                Dim mErrDesc As String = Err.Description
                Try
                    MyTrans.Rollback()
                Catch
                End Try
                Logging.AuditLog.WriteAuditEntry(mErrNo, mErrDesc, Me.Name & gcLeftBracket & cmErrMsg005 & gcRightBracket, MessageBoxIcon.Stop, False)
                Return False
            End Try

        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & gcLeftBracket & cmErrMsg005 & gcRightBracket, MessageBoxIcon.Stop, False)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Requires a new code whose debit/credit nature and currency match the opening code's, plus a
    ''' confirmation. It snapshots one row for the parent code; then, in a transaction, it rewrites
    ''' the first row of a second query with the new code and the form's values and adds a row built
    ''' from the snapshot. Both updates commit together.
    ''' </summary>
    Private Function InsertSyncNextLevelSubData() As Boolean
        ''新增次科目資料
        If ReadyToSaveData() = False Then Return False

        Try

            Dim StrSql As String
            Dim DbAdp As OleDbDataAdapter
            Dim MyTable As DataTable
            Dim mRow As DataRow
            Dim mstrCode As String
            Dim mStrOld As String
            Dim mRowValue As DataRow
            Dim MyTrans As OleDbTransaction
            Dim mCn As OleDb.OleDbConnection

            mstrCode = strCode.Text & strSubCode.Text
            If Tracking.DatabaseHelper.CodeExists(mstrCode) = True Then
                MsgBox(Logging.AuditLog.FormatRecordText(49, mstrCode, cmErrMsg003), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Return False
            End If

            If Tracking.DatabaseHelper.IsLookupEnabled(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode) <> checkDebit.Checked Then
                MsgBox(Logging.AuditLog.FormatRecordText(114, StringTable.StringTable.GetString(322650), StringTable.StringTable.GetString(322660)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Return False
            End If

            If checkOriginalCurrency.Checked Then
                mStrOld = NumberSpelling.NumberSpeller.LastStatus
            Else
                mStrOld = strMeasureCurrency.Text
            End If
            If Tracking.DatabaseHelper.GetDisplayText(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode) <> mStrOld Then
                MsgBox(Logging.AuditLog.FormatRecordText(177, StringTable.StringTable.GetString(322670), StringTable.StringTable.GetString(322680)), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Return False
            End If

            If MsgBox(Logging.AuditLog.FormatRecordText(32, StringTable.StringTable.GetString(322690), StringTable.StringTable.GetString(322700)), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AppConfig.DatabaseModule.Title) = MsgBoxResult.No Then
                Return False
            End If

            ' The parent code is placed between two StringTable fragments to form the query; the
            ' row it returns is kept as mRowValue.
            StrSql = StringTable.StringTable.GetString(322710) & Helpers.WorkspaceHelpers.GlCodeForm.mstrCode & StringTable.StringTable.GetString(322790)

            DbAdp = New OleDb.OleDbDataAdapter(StrSql, AppConfig.DatabaseModule.OpenUseConn())
            MyTable = New DataTable
            DbAdp.Fill(MyTable)
            ' Anything but exactly one row ends the save with False and no message; nothing has
            ' been written yet at this point.
            If MyTable.Rows.Count = 1 Then
                mRowValue = MyTable.Rows(0)
            Else
                Return False
            End If

            ' The snapshot was read before this transaction starts, so mRowValue holds the values
            ' as they were before the first Update below.
            mCn = AppConfig.DatabaseModule.OpenUseConn()
            MyTrans = mCn.BeginTransaction()

            Try
                StrSql = StringTable.StringTable.GetString(322796) & Helpers.WorkspaceHelpers.GlCodeForm.mstrCode & StringTable.StringTable.GetString(322876)

                DbAdp = New OleDb.OleDbDataAdapter(StrSql, mCn)
                Call DataConversion.ImeHelper.ConfigureAdapterCommands(DbAdp, StrSql, mCn, MyTrans)

                MyTable = New DataTable
                DbAdp.Fill(MyTable)

                mRow = MyTable.Rows(0)
                mRow("Type") = intCodeClassID.SelectedValue
                ' The fetched row is overwritten in place, No included, so that stored row takes
                ' the new code rather than a fresh row being added for it.
                mRow("No") = mstrCode
                mRow("科目") = strCodeName.Text
                mRow("DebitOrCredit") = IIf(checkDebit.Checked, True, False)
                mRow("Class") = Tracking.DatabaseHelper.GetLookupLevel(Helpers.WorkspaceHelpers.GlCodeForm.mstrCode) + 1
                mRow("Locked") = True

                If checkForeignCurrency.Checked = True Then
                    ' Here 幣別 takes strMeasureCurrency.Text, and no ExchangeRate is set in either
                    ' branch.
                    mRow("幣別") = strMeasureCurrency.Text
                    mRow("AdjustExchange") = fAdjustExchange.Checked

                ElseIf checkOriginalCurrency.Checked = True Then
                    mRow("幣別") = NumberSpelling.NumberSpeller.LastStatus
                    mRow("AdjustExchange") = False

                End If

                If fQuantityPrice.Checked = True Then
                    mRow("QuantityPrice") = True
                    mRow("單位") = strUnit.Text
                Else
                    mRow("QuantityPrice") = False
                    mRow("單位") = ""


                End If


                mRow("Company") = fCompanyID.Checked
                mRow("Dept") = fDepartmentID.Checked
                mRow("Employ") = fEmployeeID.Checked
                mRow("Custom1") = fUserDefine1.Checked
                mRow("Custom2") = fUserDefine2.Checked

                ' The first Update writes the overwritten row inside the transaction. On success
                ' the adapter accepts the row's changes, so the second Update sends only the row
                ' added below.
                DbAdp.Update(MyTable)

                Dim mRowTmp As DataRow
                ' The added row is filled column by column from the snapshot, with one column set
                ' to False and one to 0, and uses the schema of the table just updated.
                mRowTmp = MyTable.NewRow
                mRowTmp(StringTable.StringTable.GetString(323396)) = mRowValue(StringTable.StringTable.GetString(323428))
                mRowTmp(StringTable.StringTable.GetString(323460)) = mRowValue(StringTable.StringTable.GetString(323478))
                mRowTmp(StringTable.StringTable.GetString(323496)) = mRowValue(StringTable.StringTable.GetString(323522))
                mRowTmp(StringTable.StringTable.GetString(323548)) = mRowValue(StringTable.StringTable.GetString(323570))
                mRowTmp(StringTable.StringTable.GetString(323592)) = mRowValue(StringTable.StringTable.GetString(323612))
                mRowTmp(StringTable.StringTable.GetString(323632)) = False
                mRowTmp(StringTable.StringTable.GetString(323644)) = mRowValue(StringTable.StringTable.GetString(323668))
                mRowTmp(StringTable.StringTable.GetString(323692)) = mRowValue(StringTable.StringTable.GetString(323722))
                mRowTmp(StringTable.StringTable.GetString(323752)) = mRowValue(StringTable.StringTable.GetString(323778))
                mRowTmp(StringTable.StringTable.GetString(323804)) = mRowValue(StringTable.StringTable.GetString(323832))
                mRowTmp(StringTable.StringTable.GetString(323860)) = mRowValue(StringTable.StringTable.GetString(323888))
                mRowTmp(StringTable.StringTable.GetString(323916)) = mRowValue(StringTable.StringTable.GetString(323956))
                mRowTmp(StringTable.StringTable.GetString(323996)) = mRowValue(StringTable.StringTable.GetString(324030))
                mRowTmp(StringTable.StringTable.GetString(324064)) = mRowValue(StringTable.StringTable.GetString(324096))
                mRowTmp(StringTable.StringTable.GetString(324128)) = mRowValue(StringTable.StringTable.GetString(324146))
                mRowTmp(StringTable.StringTable.GetString(324164)) = mRowValue(StringTable.StringTable.GetString(324194))
                mRowTmp(StringTable.StringTable.GetString(324224)) = mRowValue(StringTable.StringTable.GetString(324258))
                mRowTmp(StringTable.StringTable.GetString(324292)) = 0

                MyTable.Rows.Add(mRowTmp)
                DbAdp.Update(MyTable)

                MyTrans.Commit()
                ' The stored totals of the new code are reset after Commit, and UpdateDescriptions
                ' receives a value taken from the snapshot row.
                Call xGet_LastTransactDateData(mstrCode)
                Call Tracking.DatabaseHelper.UpdateDescriptions(mRowValue(StringTable.StringTable.GetString(324318)))

                Return True

            Catch
                Dim mErrNo As Integer = Err.Number
                Dim mErrDesc As String = Err.Description
                Try
                    MyTrans.Rollback()
                Catch
                End Try
                Logging.AuditLog.WriteAuditEntry(mErrNo, mErrDesc, Me.Name & gcLeftBracket & cmErrMsg005 & gcRightBracket, MessageBoxIcon.Warning, False)
                Return False
            End Try

        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & gcLeftBracket & cmErrMsg005 & gcRightBracket, MessageBoxIcon.Warning, False)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Does nothing and reports True when IsExpired is set. Otherwise it loads the rows for mCode,
    ''' zeroes twelve columns of the first row and saves it. It returns True when a row was found,
    ''' False when none was or on an error, which is logged with the cmErrMsg318 tag.
    ''' </summary>
    Private Function xGet_LastTransactDateData(ByVal mCode As String) As Boolean
        Try


            If AppData2.DatabaseService.IsExpired = True Then Return True


            Dim StrSql As String
            Dim DbAdp As OleDbDataAdapter
            Dim CmdBldr As OleDbCommandBuilder
            Dim MyTable As DataTable

            StrSql = StringTable.StringTable.GetString(324392) & mCode & StringTable.StringTable.GetString(324466)


            DbAdp = New OleDb.OleDbDataAdapter(StrSql, AppConfig.DatabaseModule.OpenUseConn())
            ' The command builder supplies the UPDATE that DbAdp.Update needs; since only the
            ' first row is changed, only it is written.
            CmdBldr = New OleDb.OleDbCommandBuilder(DbAdp)

            MyTable = New DataTable
            DbAdp.Fill(MyTable)

            If MyTable.Rows.Count > 0 Then
                MyTable.Rows(0).Item(StringTable.StringTable.GetString(324472)) = 0
                MyTable.Rows(0).Item(StringTable.StringTable.GetString(324498)) = 0
                MyTable.Rows(0).Item(StringTable.StringTable.GetString(324532)) = 0
                MyTable.Rows(0).Item(StringTable.StringTable.GetString(324560)) = 0
                MyTable.Rows(0).Item(StringTable.StringTable.GetString(324596)) = 0
                MyTable.Rows(0).Item(StringTable.StringTable.GetString(324628)) = 0
                MyTable.Rows(0).Item(StringTable.StringTable.GetString(324668)) = 0
                MyTable.Rows(0).Item(StringTable.StringTable.GetString(324692)) = 0
                MyTable.Rows(0).Item(StringTable.StringTable.GetString(324724)) = 0
                MyTable.Rows(0).Item(StringTable.StringTable.GetString(324762)) = 0
                MyTable.Rows(0).Item(StringTable.StringTable.GetString(324788)) = 0
                MyTable.Rows(0).Item(StringTable.StringTable.GetString(324816)) = 0
                DbAdp.Update(MyTable)
                Return True
            End If

            Return False

        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & gcLeftBracket & cmErrMsg318 & gcRightBracket, MessageBoxIcon.Warning, False)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' A key press in any of the six entry controls is handed to ConvertEqualsKeyToShiftTab with
    ''' its event args.
    ''' </summary>
    Private Sub Field_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strSubCode.KeyPress, strCode.KeyPress, strCodeName.KeyPress, strMeasureCurrency.KeyPress, strUnit.KeyPress, intCodeClassID.KeyPress
        Helpers.WorkspaceHelpers.ConvertEqualsKeyToShiftTab(e)
    End Sub
    ''' <summary>
    ''' When a child control has focus, the form receives these keys only if its KeyPreview is on.
    ''' </summary>
    Private Sub frmGLCode_edit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub
    ''' <summary>
    ''' The custom audit-item names are applied after the language texts, so they take precedence
    ''' for fUserDefine1 and fUserDefine2. Any error is swallowed and leaves the current texts.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try

            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            '更新自訂項目名
            Call LoadAuditItem_UserDefine()

        Catch
        End Try
    End Sub
    Private Sub btnEditCurrency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCurrency.Click
        ' Opening the currency editor needs the 貨幣設定 entry in Security.RecordLookup; without it a
        ' warning is shown and nothing else happens.
        If Security.RecordLookup.ContainsValue(gc貨幣設定) = False Then
            System.Windows.Forms.MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(324932), StringTable.StringTable.GetString(324942)), AppConfig.DatabaseModule.Title, _
                             MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim obj As New frmSMCurrency
        obj.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        obj.Dispose()


        Try
            Dim StrSql As String
            Dim DbAdp As OleDbDataAdapter
            Dim MyTable As DataTable
            ' Rebinds with the same filter as LoadcodeClass, so currencies added or renamed in the
            ' dialog appear and the original currency stays excluded; errors leave the old list in
            ' place.
            StrSql = "select * from 貨幣設定 where No<>? order by No Asc"
            DbAdp = New OleDb.OleDbDataAdapter(StrSql, AppConfig.DatabaseModule.OpenUseConn())
            DbAdp.SelectCommand.Parameters.AddWithValue("No", NumberSpelling.NumberSpeller.LastStatus)
            MyTable = New DataTable
            DbAdp.Fill(MyTable)
            strMeasureCurrency.DataSource = MyTable
            strMeasureCurrency.DisplayMember = "Name"
            strMeasureCurrency.ValueMember = "No"

        Catch
        End Try
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting.Click
        Dim obj As New frmAuditItem_UserDefineName
        obj.ShowDialog(Me)
        obj.Dispose()
        ' Reloads the captions so names changed in the dialog show at once.
        Call LoadAuditItem_UserDefine()

    End Sub
    Private Sub btnEditUnitList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditUnitList.Click

        'Popup單位設定
        If Security.RecordLookup.ContainsValue(gc單位設定) = False Then
            System.Windows.Forms.MessageBox.Show(Logging.AuditLog.FormatRecordText(4, StringTable.StringTable.GetString(325236), StringTable.StringTable.GetString(325246)), AppConfig.DatabaseModule.Title, _
                             MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim obj As New frmSMUnit()
        obj.ShowDialog(Me)
        obj.Dispose()

        '更新單位
        Try
            Dim strSQL As String
            Dim da As OleDbDataAdapter
            Dim DT As DataTable
            ' Same query and bindings as LoadcodeClass, so the list reflects the units as the
            ' dialog left them; errors keep the previous list.
            strSQL = "select * from 單位設定"
            da = New OleDb.OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            DT = New DataTable
            da.Fill(DT)
            strUnit.DataSource = DT
            strUnit.DisplayMember = "單位名稱"
            strUnit.ValueMember = "單位名稱"


        Catch
        End Try

    End Sub

    Private Sub strCodeName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strCodeName.TextChanged
        Try
            ' Each edit goes through NormalizeName and is written back. The assignment raises this
            ' handler again, and the cycle settles once NormalizeName returns the text unchanged.
            ' An exception leaves the text as typed.
            strCodeName.Text = Text2.TextHelper.NormalizeName(strCodeName.Text)
        Catch
        End Try
    End Sub


End Class
