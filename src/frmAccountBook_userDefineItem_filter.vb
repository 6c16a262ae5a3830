''' <summary>
''' A filter dialog that collects a start date, an end date, an item type and an include-unposted
''' flag, then passes them to a shared result form. On load it fills both date combos from one
''' database query and builds a six-row in-memory table for the item-type combo. It then preselects
''' the values held in its fields. Clicking the filter button reads the selections back into those
''' fields, activates or creates the result form as an MDI child of frmMdi, and calls its
''' CalcShowResult. The dialog adds itself to frmMdi.mFormList on load and removes itself on close.
''' </summary>
Public Class frmAccountBook_userDefineItem_filter

    ''' <summary>
    ''' The defaults come from Configuration.DateRangeStore and are formatted as strings so they can
    ''' match the date combos' ValueMember during preselection; the four-argument constructor
    ''' overwrites them.
    ''' </summary>
    Private m_strStartDate As String = Configuration.DateRangeStore.StartDate.ToString(StringTable.StringTable.GetString(218488))
    Private m_strEndDate As String = Configuration.DateRangeStore.EndDate.ToString(StringTable.StringTable.GetString(218494))
    ''' <summary>
    ''' This default matches the first integer key (1) of the item-type table built in Load, whose
    ''' keys run 1 to 6.
    ''' </summary>
    Private m_intItemType As Integer = 1
    Private m_fIncludeUnpostData As Boolean = False

    ''' <summary>
    ''' Supplies earlier filter values so the dialog reopens with them; they reach the controls only
    ''' in Load, after the combos are bound.
    ''' </summary>
    Public Sub New(ByVal strStartDate As String, ByVal strEndDate As String, ByVal intItemType As Integer, ByVal fIncludeUnpostData As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_strStartDate = strStartDate
        m_strEndDate = strEndDate
        m_intItemType = intItemType
        m_fIncludeUnpostData = fIncludeUnpostData

    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Pairs with the Add at the end of Load so mFormList holds only dialogs that are still open.
    ''' </summary>
    Private Sub frmAccountBook_userFilter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmMdi.mFormList.Remove(Me)
    End Sub

    Private Sub frmAccountBook_userDefineItem_filter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        ' Lets pending window messages run, so the restored position takes effect before the
        ' slower work below.
        Application.DoEvents()
        Try
            ' Missing image files or layout errors are swallowed, and the buttons still work
            ' without images.
            btnFilter.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.GetString(218512))
            btnCancel.Image = Image.FromFile(Application.StartupPath & StringTable.StringTable.GetString(218560))
            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnFilter, btnCancel})
            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelFilter, labelCancel})
        Catch
        End Try

        ' If this fails, the error is reported and filtering is disabled, since the combos stay empty.
        Try
            Dim strQuery As String = StringTable.StringTable.GetString(218616)
            Dim da As New OleDb.OleDbDataAdapter(strQuery, AppConfig.DatabaseModule.OpenUseConn())
            Dim dt As New DataTable
            da.Fill(dt)
            comboStartDate.DataSource = dt
            comboStartDate.DisplayMember = StringTable.StringTable.GetString(218762)
            comboStartDate.ValueMember = StringTable.StringTable.GetString(218790)

            ' The copy gives the end combo its own table; two combos bound to one DataTable share
            ' a currency manager, and selecting in one would move the other.
            comboEndDate.DataSource = dt.Copy()
            comboEndDate.DisplayMember = StringTable.StringTable.GetString(218818)
            comboEndDate.ValueMember = StringTable.StringTable.GetString(218842)

            ' The variable is reused for the item-type table, with an integer key column and a
            ' display-text column.
            dt = New DataTable()
            Dim column As New DataColumn()
            column.ColumnName = StringTable.StringTable.GetString(218866)
            column.DataType = GetType(System.Int32)
            dt.Columns.Add(column)

            column = New DataColumn()
            column.ColumnName = StringTable.StringTable.GetString(218892)
            column.DataType = GetType(System.String)
            dt.Columns.Add(column)

            dt.Rows.Add(New Object() {1, Logging.AuditLog.FormatRecordText(360, StringTable.StringTable.GetString(218918), StringTable.StringTable.GetString(218928))})
            dt.Rows.Add(New Object() {2, Logging.AuditLog.FormatRecordText(361, StringTable.StringTable.GetString(218938), StringTable.StringTable.GetString(218948))})
            dt.Rows.Add(New Object() {3, Logging.AuditLog.FormatRecordText(362, StringTable.StringTable.GetString(218958), StringTable.StringTable.GetString(218968))})
            dt.Rows.Add(New Object() {4, Logging.AuditLog.FormatRecordText(363, StringTable.StringTable.GetString(218978), StringTable.StringTable.GetString(218988))})
            ' The text for items 5 and 6 comes from setup values instead of formatted record text.
            dt.Rows.Add(New Object() {5, App.Setup.SetupData.GetSetupValue()})
            dt.Rows.Add(New Object() {6, App.Setup.SetupData.GetSecondSetupValue()})

            comboItemType.DataSource = dt
            comboItemType.DisplayMember = StringTable.StringTable.GetString(218998)
            comboItemType.ValueMember = StringTable.StringTable.GetString(219024)

        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".frmAccountBook_userDefineItem_filter_Load", MessageBoxIcon.Exclamation, False)
            btnFilter.Enabled = False
        End Try

        Try
            ' Errors during preselection are ignored so the dialog still opens.
            comboStartDate.SelectedValue = m_strStartDate
            comboEndDate.SelectedValue = m_strEndDate
            comboItemType.SelectedValue = m_intItemType
            checkIncludeUnpostData.Checked = m_fIncludeUnpostData
        Catch
        End Try

        ChangeInterfaceLanguage()
        ' The dialog is registered only once loading has finished.
        frmMdi.mFormList.Add(Me)
    End Sub

    Private Sub btnFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Try
            ' With nothing selected SelectedValue is Nothing, so CStr yields Nothing and CInt
            ' yields 0, a key absent from the item-type table.
            m_strStartDate = CStr(comboStartDate.SelectedValue)
            m_strEndDate = CStr(comboEndDate.SelectedValue)
            m_intItemType = CInt(comboItemType.SelectedValue)
            m_fIncludeUnpostData = checkIncludeUnpostData.Checked

            ' If the result form is already open it is activated and reused, which relies on
            ' UserDefineItemForm still referring to it; otherwise a new one is created, stored and
            ' shown behind the waiting indicator.
            If Not DataConversion.ImeHelper.ActivateMdiChildByName(StringTable.StringTable.GetString(219050)) Then
                Helpers.WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(219112))
                Helpers.WorkspaceHelpers.UserDefineItemForm = New frmAccountBook_userDefineItem
                Helpers.WorkspaceHelpers.UserDefineItemForm.MdiParent = frmMdi
                Helpers.WorkspaceHelpers.UserDefineItemForm.Show()
            End If

            ' The dialog closes only after the result is calculated; on an exception it stays open
            ' and the error is logged.
            Helpers.WorkspaceHelpers.UserDefineItemForm.CalcShowResult(m_strStartDate, m_strEndDate, m_intItemType, m_fIncludeUnpostData)
            Helpers.WorkspaceHelpers.HideWaiting()
            Me.Close()
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.GetString(219136), MessageBoxIcon.Exclamation, False)
        End Try
        ' Clears the waiting indicator on the exception path as well; on success it repeats the
        ' call above.
        Helpers.WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' F1 opens help and F2 calls ToggleReportTypeAndCloseForms.
    ''' </summary>
    Private Sub frmAccountBook_userDefineItem_filter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.F1) Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf (e.KeyCode = Keys.F2) Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    ''' <summary>
    ''' Public so that other code can reapply the language to an open dialog; any error is ignored.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Both date combos share this handler, which passes each key press to
    ''' ConvertEqualsKeyToShiftTab.
    ''' </summary>
    Private Sub comboStartDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles comboStartDate.KeyPress, _
                                                       comboEndDate.KeyPress
        Helpers.WorkspaceHelpers.ConvertEqualsKeyToShiftTab(e)
    End Sub

End Class
