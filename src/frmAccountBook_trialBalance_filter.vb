Option Compare Text

Imports System.Data.OleDb
Imports AppConfig
Imports Configuration
Imports DataConversion
Imports Helpers
Imports Logging

Public Class frmAccountBook_trialBalance_filter
    ''' <summary>
    ''' These defaults apply only through the parameterless constructor. The three-argument one
    ''' overwrites all three fields.
    ''' </summary>
    Dim DateStart As String = CStr(DateRangeStore.StartDate)     'Ther time query  
    Dim CodeEntryGrade As Integer = 1               'The grade of Account Account
    Dim strCurrency As String = "VNA"   'Current name

    Public Sub New(ByVal strStartDate As String, ByVal intCodeGrade As Integer, ByVal strCurrency As String)
        InitializeComponent()
        DateStart = strStartDate
        CodeEntryGrade = intCodeGrade
        Me.strCurrency = strCurrency
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmAccountBook_trialBalance_filter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This removal pairs with the Add at the end of Load. Keep the two balanced.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    '_____________________________________________________________________________
    ' Purpose: Thực thi khi form được load
    '_____________________________________________________________________________

    Private Sub frmAccountBook_trialBalance_filter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        WorkspaceHelpers.RestoreFormLocation(Me)
        System.Windows.Forms.Application.DoEvents()

        Try
            'Set image for button cancel and button filter
            btnFilter.Image = Image.FromFile(Application.StartupPath & "\icon\menu\16x16\button_ok.png")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\icon\toolbar\16x16\status-error.png")
            Dim ctlList(1) As Control
            ctlList(0) = btnFilter
            ctlList(1) = btnCancel
            WorkspaceHelpers.CenterControlsHorizontally(ctlList)

            ' ReDim gives a fresh two-slot array, so the second call does not share the first
            ' array.
            ReDim ctlList(1)
            ctlList(0) = labelFilter
            ctlList(1) = labelCancel
            WorkspaceHelpers.CenterControlsHorizontally(ctlList)
        Catch ex As Exception
        End Try

        Dim strSelect As String
        Dim adapter As OleDbDataAdapter
        Dim TableAccount As DataTable
        Dim records As DataRow

        Try
            '*******************************************************
            'Load the data of kỳ in Combobox comboStartDate
            '*******************************************************
            strSelect = "SELECT DateCommon FROM [COMMON] GROUP BY DateCommon"
            adapter = New OleDbDataAdapter(strSelect, DatabaseModule.OpenUseConn())
            TableAccount = New DataTable
            adapter.Fill(TableAccount)
            'Add Month to Start Day
            For Each records In TableAccount.Rows
                ' Each date becomes "yyyy-MM" text, e.g. 2023-07-15 becomes "2023-07". The query
                ' groups by the full date, so repeated months are removed after this loop.
                records("DateCommon") = CStr(Year(CDate(records("DateCommon")))) & "-" & Format(Month(CDate(records("DateCommon"))), "00")
            Next
            TableAccount = TableAccount.DefaultView.ToTable(True, "DateCommon")
            comboStartDate.DataSource = TableAccount
            comboStartDate.DisplayMember = "DateCommon"
            comboStartDate.ValueMember = "DateCommon"
            '*******************************************************
            'Load the data of Currency in Combobox comboCurrency
            '*******************************************************
            strSelect = "SELECT * FROM [CURKIND]"
            adapter = New OleDbDataAdapter(strSelect, DatabaseModule.OpenUseConn())
            TableAccount = New DataTable
            adapter.Fill(TableAccount)
            For Each records In TableAccount.Rows
                ' Any failure in this block, such as CURKIND lacking a DisplayName column, is
                ' swallowed. The currency combo then stays unbound, while the date combo may
                ' already be filled.
                records("DisplayName") = records("MaLoaiTien") & " - (" & records("TenLoaiTien") & ")"
            Next
            'Add new record same headers of table
            records = TableAccount.NewRow
            ' This row gives the default currency "VNA" a match in the list. Keep it in step with
            ' the strCurrency default.
            records("MaLoaiTien") = "VNA"
            records("DisplayName") = AuditLog.FormatRecordText(180, "", "VND")
            TableAccount.Rows.Add(records)
            '
            comboCurrency.DataSource = TableAccount
            comboCurrency.DisplayMember = "DisplayName"
            comboCurrency.ValueMember = "MaLoaiTien"

        Catch
        End Try

        '*********************************
        'Set the default values in form
        '*********************************
        Try
            ' An item is selected only when DateStart uses the same year-month text as the list
            ' values.
            comboStartDate.SelectedValue = DateStart
            comboCodeGrade.Text = CStr(CodeEntryGrade)
            comboCurrency.SelectedValue = strCurrency
        Catch
            'do nothing
        End Try

        ChangeInterfaceLanguage()
        '_________________________________
        'Load all the form into the array
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    '_____________________________________________________________________________
    ' Purpose: Thực thi khi click button đồng ý bộ lọc
    '_____________________________________________________________________________

    Private Sub btnFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Try

            'Get Data from Form
            DateStart = CStr(comboStartDate.SelectedValue)                                                  ' assign chuoi cho bien
            ' The list holds only "1" to "4". With nothing selected, CInt on empty text throws,
            ' the error is logged and the dialog stays open.
            CodeEntryGrade = CInt(comboCodeGrade.Text)                                                                ' assign so cho bien
            strCurrency = CStr(comboCurrency.SelectedValue)                                             'gan gia tri cho biien

            '__________________KIEM TRA ___________________
            'Check values in form
            If ImeHelper.ActivateMdiChildByName("frmAccountBook_trialBalance") = False Then

                ' The waiting display appears only while a new window is created.
                Call WorkspaceHelpers.ShowWaiting("Nạp dữ liệu. Chờ một chút...")
                'form is not loaded yet
                WorkspaceHelpers.TrialBalanceForm = New frmAccountBook_trialBalance()
                'Show the form
                WorkspaceHelpers.TrialBalanceForm.MdiParent = CType(My.Forms.frmMDI, Form)
                WorkspaceHelpers.TrialBalanceForm.Show()

            End If

            WorkspaceHelpers.TrialBalanceForm.CalcShowResult(DateStart, CodeEntryGrade, strCurrency)
            WorkspaceHelpers.HideWaiting()
            ' The dialog closes only after the results are calculated, so after an error the user
            ' can adjust the filter and retry.
            Me.Close()
        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ": cmdFilter_Click()", MessageBoxIcon.Exclamation, False)
        End Try
        ' Hiding again after the Try makes sure the waiting display is closed on the error path
        ' too.
        WorkspaceHelpers.HideWaiting()
    End Sub

    '______________________________________________________
    'Button fiter Cancel
    '______________________________________________________
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    '_____________________________________________________________________________
    ' Purpose: Thực thi khi select option hệ thống và nhấn các phím tương ứng
    '_____________________________________________________________________________

    Private Sub frmAccountBook_trialBalance_filter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on, so these keys work while any control has focus.
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    '_____________________________________________________________________________
    ' Purpose: Thay đổi ngôn ngữ giao diện
    '_____________________________________________________________________________

    Public Sub ChangeInterfaceLanguage()
        Try
            Call WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch ex As Exception
            'Do nothing
        End Try

    End Sub

    ''' <summary>
    ''' This handles KeyPress despite its name, for all three combos.
    ''' </summary>
    Private Sub GotFocusHander(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles comboStartDate.KeyPress, comboCodeGrade.KeyPress, comboCurrency.KeyPress
        Call WorkspaceHelpers.EnterKeyToTab(e)
    End Sub
End Class
