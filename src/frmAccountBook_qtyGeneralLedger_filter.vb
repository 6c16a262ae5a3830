' Lets the user choose a start and end date and then shows the quantity general ledger for that
' range. The date strings come from constructor arguments or from DateRangeStore. Load binds both
' combo boxes to the rows of conSelectRangeDate and preselects those strings. Filter reuses the
' ledger MDI child, or creates one if it cannot be activated, and passes it the chosen dates in
' yyyy-MM-dd format. The form adds itself to frmMDI.mFormList when it loads and removes itself
' when it closes.
Option Compare Text
Imports Configuration
Imports Helpers
Imports Logging
Imports AppConfig
Imports DataConversion

Public Class frmAccountBook_qtyGeneralLedger_filter

    ''' <summary>
    ''' Default dates use the dd.MM.yyyy format because Load assigns these strings directly as the
    ''' combo selections.
    ''' </summary>
    Private strStartDate As String = DateRangeStore.StartDate.ToString("dd.MM.yyyy")
    Private strEndDate As String = DateRangeStore.EndDate.ToString("dd.MM.yyyy")
    Private strParam As String = ""

    Private strSelect As String = ""
    Private boolFlagConnect As Boolean = False

    'Содержание конструктора для последующих подключений
    Public Sub New(ByVal strStartDate As String, ByVal strEndDate As String)

        ' Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        Me.strStartDate = strStartDate
        ' Field initializers run before this body, so these arguments replace the DateRangeStore
        ' defaults.
        Me.strEndDate = strEndDate

    End Sub

    'Содержание конструктора для последующих подключений
    Public Sub New()

        ' Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()

    End Sub

    'Запрет на открытие нескольких форм
    Private Sub frmAccountBook_qtyGeneralLedger_filter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' This is the counterpart of the Add at the end of Load.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmAccountBook_qtyGeneralLedger_filter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call WorkspaceHelpers.RestoreFormLocation(Me)
        ' Processing pending messages lets the restored position take effect before the slower
        ' icon and database work.
        Application.DoEvents()

        'Задаем иконку кнопок
        Try
            ' A missing bitmap is ignored, but it also skips the centering calls that follow in
            ' the same Try.
            btnFilter.Image = Image.FromFile(Application.StartupPath & "\bmp\ok.bmp")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\bmp\close.bmp")
            Call WorkspaceHelpers.CenterControlsHorizontally(btnFilter, btnCancel)
            Call WorkspaceHelpers.CenterControlsHorizontally(labelFilter, labelCancel)
        Catch
        End Try

        'Выборка данных из таблиц в комбобокс
        Try
            Dim strSQL_stage1 As String = _
                "SELECT conSelectRangeDate.conRangeDate " & _
                "FROM conSelectRangeDate;"

            Dim doCommandCategoryExcel As New OleDb.OleDbDataAdapter(strSQL_stage1, DatabaseModule.OpenUseConn())
            Dim dtCategoryExcel As DataTable = New DataTable
            doCommandCategoryExcel.Fill(dtCategoryExcel)

            comboStartDate.DataSource = dtCategoryExcel
            comboStartDate.DisplayMember = "conRangeDate"
            comboStartDate.ValueMember = "conRangeDate"

            ' Each combo box gets its own copy of the table, because two controls bound to one
            ' source share a position and would always select the same date.
            comboEndDate.DataSource = dtCategoryExcel.Copy
            comboEndDate.DisplayMember = "conRangeDate"
            comboEndDate.ValueMember = "conRangeDate"

        Catch
            ' On failure the error is logged, the combo boxes stay unbound and loading continues.
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".frmAccountBook_qtyGeneralLedger_filter_Load", MessageBoxIcon.Exclamation, False)
        End Try

        comboStartDate.SelectedValue = strStartDate
        comboEndDate.SelectedValue = strEndDate


        ChangeInterfaceLanguage()

        Call WorkspaceHelpers.HideWaiting()

        'Регистрация формы в коллекции
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub


    'Обработка события на событие Клик по кнопке Filter
    Private Sub btnFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Try
            ' The cast throws if nothing is selected or the value is not a date; the Catch then
            ' logs the error and the form stays open.
            strStartDate = CType(comboStartDate.SelectedValue, Date).ToString("yyyy-MM-dd")
            strEndDate = CType(comboEndDate.SelectedValue, Date).ToString("yyyy-MM-dd")

            ' When activation fails, a new ledger form is created and stored in the shared
            ' property; otherwise the existing instance held there is reused.
            If Not ImeHelper.ActivateMdiChildByName("") Then
                Call WorkspaceHelpers.ShowWaiting("")
                WorkspaceHelpers.QuantityGeneralLedgerForm = New frmAccountBook_qtyGeneralLedger()
                WorkspaceHelpers.QuantityGeneralLedgerForm.MdiParent = My.Forms.frmMDI
                WorkspaceHelpers.QuantityGeneralLedgerForm.Show()
            End If
            WorkspaceHelpers.QuantityGeneralLedgerForm.CalcShowResult(strStartDate, strEndDate)
            Call WorkspaceHelpers.HideWaiting()
            Me.Close()
        Catch
            Call AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".fL7db5ubri", MessageBoxIcon.Exclamation, False)
        End Try
        ' Hiding the waiting indicator again here also covers the path where an exception skipped
        ' the earlier call.
        Call WorkspaceHelpers.HideWaiting()
    End Sub


    'Обработка события на событие Клик по кнопке Cancel
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    'Обработка нажатия клавиш F1 и F2
    Private Sub frmAccountBook_qtyGeneralLedger_filter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            Call WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Call WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub


    'Изменение языка интерфейса
    Sub ChangeInterfaceLanguage()
        ' Errors while applying the language are ignored, so the form keeps its designer text.
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

    Private Sub ComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles comboStartDate.KeyPress, comboEndDate.KeyPress
        ' Both date combo boxes pass their keystrokes to the same helper.
        WorkspaceHelpers.ConvertEqualsKeyToShiftTab(e)
    End Sub

End Class
