' Lets the user pick a GL code either from a tree built out of the shared code and lookup tables
' or from a grid of lookup rows, and hands the choice back by writing it into element 0 of the
' array passed to the constructor. That array is both input and output: a non-empty first element
' is searched for and focused on load, and OK or a double-click overwrites it before closing. The
' radio buttons store a class digit that decides which view is shown, how RefreshFindFocusCode
' searches and where btnOK reads the selection. Every selection change in either view is passed to
' ShowBalanceDialog. Option Compare Text makes the string comparisons below, including tag
' matching, case-insensitive.
Option Compare Text
Imports System.Data.OleDb

Public Class frmSMInputGLCode

    ''' <summary>
    ''' Counts nodes added by TreeCode_RecursiveStep1 during one FormatTreeView rebuild. Once it
    ''' passes 10000, each recursive call returns right after adding its next child, which stops the
    ''' tree from growing without limit.
    ''' </summary>
    Private RecursiveTimes As Integer
    ''' <summary>
    ''' Comma-separated parent codes read only by TreeNodeAddChild. While it is empty, that function
    ''' returns 0 without querying.
    ''' </summary>
    Private GLCodeParent As String = ""
    ''' <summary>
    ''' Holds the class digit "0" to "6" as text. The Select Case blocks compare it with integer
    ''' cases by implicit numeric conversion, so "3" matches Case 3.
    ''' </summary>
    Private RadioButtonCheckedName As String = 0
    Public CurrentOperation As String = ""
    ''' <summary>
    ''' The caller's array, kept by reference. Element 0 is the code to focus on load, and it
    ''' receives the picked code.
    ''' </summary>
    Dim ArrCode() As String

    ''' <summary>
    ''' Rebuilt on every search keystroke by txtPinYin_TextChanged.
    ''' </summary>
    Dim DVTable As DataTable
    Dim BSMain As BindingSource

    ''' <summary>
    ''' The array must have at least one element, because Load reads ArrCode(0).Length. The caller
    ''' reads the selection from the same array after the form closes.
    ''' </summary>
    Public Sub New(ByVal strCode() As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ArrCode = strCode
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Unregisters the form from the MDI list before the grid layout and the window position are
    ''' saved.
    ''' </summary>
    Private Sub frmSMInputGLCode_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Xoa tham chieu form va event
        My.Forms.frmMDI.mFormList.Remove(Me)
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvAccountCode)
        Helpers.WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub frmSMInputGLCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        Application.DoEvents()
        Try
            ' A missing image file is ignored, and the buttons simply show no picture.
            btnOK.Image = System.Drawing.Bitmap.FromFile(Application.StartupPath & "\images\action\ok.gif")
            btnCancel.Image = System.Drawing.Bitmap.FromFile(Application.StartupPath & "\images\action\cancel.gif")
            btnEdit.Image = System.Drawing.Bitmap.FromFile(Application.StartupPath & "\images\action\edit.gif")
        Catch
        End Try

        ' The class starts as "0", so the search below takes the tree path.
        btnCodeClass0.Checked = True

        ' An empty incoming code skips the initial search.
        If ArrCode(0).Length > 0 Then
            RefreshFindFocusCode(ArrCode(0))
        End If

        'Change language
        ChangeInterfaceLanguage()

        ' Hides the class buttons 1 to 6 that have no CodeTable row.
        LoadRadioButtonText()
        Me.Focus()
        Me.TopMost = True
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    ''' <summary>
    ''' Unchecking a button raises this event too, so only the newly checked button acts.
    ''' </summary>
    Private Sub btnCodeClass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCodeClass0.CheckedChanged, btnCodeClass1.CheckedChanged, btnCodeClass6.CheckedChanged, btnCodeClass5.CheckedChanged, btnCodeClass4.CheckedChanged, btnCodeClass3.CheckedChanged, btnCodeClass2.CheckedChanged
        Dim rbutton As RadioButton = sender
        If rbutton.Checked Then
            ' Takes the last character of the button name, for example btnCodeClass3 gives "3".
            ' This relies on every button name ending in a single digit.
            RadioButtonCheckedName = Text2.TextHelper.Right(rbutton.Name, 1)
            btnCodeClass0_CheckedChanged()
        End If
    End Sub

    ''' <summary>
    ''' Hien thi gia tri cua cac loai ma tai khoan
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadRadioButtonText()
        Dim IndexCode As Integer

        ' For each class 1 to 6, the first CodeTable row with that CodeIndex supplies the caption.
        ' The string indexer of Me.Controls returns Nothing for a name it doesn't hold, so the
        ' buttons must be direct children of the form.
        For IndexCode = 1 To 6
            Dim DR() As DataRow = Tracking.DatabaseHelper.CodeTable.Select("CodeIndex=" & "" & IndexCode)
            If DR.Length > 0 Then
                Me.Controls("btnCodeClass" & IndexCode).Visible = True
                Me.Controls("btnCodeClass" & IndexCode).Text = DataConversion.ImeHelper.ToStringOrEmpty(DR(0)("Caption"))
            Else
                Me.Controls("btnCodeClass" & IndexCode).Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Swaps between the tree (class 0) and the grid plus search panel (classes 1 to 6), rebuilding
    ''' whichever becomes visible.
    ''' </summary>
    Private Sub btnCodeClass0_CheckedChanged()
        Select Case RadioButtonCheckedName
            Case 0 'btnCodeClass0
                FormatTreeView()
                TreeAccountCode.Visible = True
                dgvAccountCode.Visible = False
                panelParameter.Visible = False
            Case 1, 2, 3, 4, 5, 6
                DgvTextChange()
                TreeAccountCode.Visible = False
                dgvAccountCode.Visible = True
                panelParameter.Visible = True

                ' Focuses the search box so typing filters immediately.
                txtPinYin.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' For class 0 it rebuilds the tree before searching it. For the other classes it searches the
    ''' grid's current rows without rebinding.
    ''' </summary>
    Public Sub RefreshFindFocusCode(ByVal strCode As String)
        Select Case RadioButtonCheckedName
            Case 0 'btnCodeClass0
                FormatTreeView()
                If strCode.Length > 0 Then SelectFocusTreeNodeByTag(strCode)
            Case 1, 2, 3, 4, 5, 6
                FocusRowOnDgvByTag(strCode)
        End Select
    End Sub

    ''' <summary>
    ''' Khoi tao sang treeview
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FormatTreeView()
        ' Any exception is swallowed and leaves the tree built only up to that point.
        Try
            TreeAccountCode.Nodes.Clear()
            RecursiveTimes = 0
            'Them cap bac 1
            Dim DR As DataRow
            ' Each CodeTable row becomes a navy root node tagged with its TreeViewCode.
            For Each DR In Tracking.DatabaseHelper.CodeTable.Rows
                Dim mNode As New TreeNode
                mNode.Tag = DR("TreeViewCode")
                mNode.Text = "" & DR("Caption")
                mNode.BackColor = Color.Navy
                mNode.ForeColor = Color.White
                TreeAccountCode.Nodes.Add(mNode)
            Next
            'Them con cap bac 1
            Dim mNode1 As TreeNode
            For Each mNode1 In TreeAccountCode.Nodes
                ' A root's children are the LookupTable rows whose ParentCodeTree equals the
                ' root's tag.
                Dim DR1() As DataRow = Tracking.DatabaseHelper.LookupTable.Select("ParentCodeTree='" & mNode1.Tag & "'")
                Dim IndexNode As Integer
                For IndexNode = 0 To DR1.Length - 1
                    Dim mNode2 As New TreeNode
                    mNode2.Tag = DR1(IndexNode)("TreeViewCode")
                    mNode2.Text = DR1(IndexNode)("Caption") & ": " & DR1(IndexNode)("Code")
                    ' Owner codes that are detail codes show green and non-detail owner codes show
                    ' blue. Any other row keeps the default colour.
                    If DR1(IndexNode)("IsOwnerCode") = True AndAlso DR1(IndexNode)("IsDetail") = True Then
                        mNode2.ForeColor = Color.Green
                    ElseIf DR1(IndexNode)("IsOwnerCode") = True AndAlso DR1(IndexNode)("IsDetail") = False Then
                        mNode2.ForeColor = Color.Blue
                    End If
                    mNode1.Nodes.Add(mNode2)
                    TreeCode_RecursiveStep1(mNode2)
                Next
                mNode1.Expand()
            Next
            ' Selecting the first root raises AfterSelect and so calls ShowBalanceDialog. With no
            ' roots, Nodes(0) throws and the catch ignores it.
            TreeAccountCode.SelectedNode = TreeAccountCode.Nodes(0)
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Tim va them node cuae mot node
    ''' </summary>
    ''' <param name="mNode"></param>
    ''' <remarks></remarks>
    Private Function TreeNodeAddChild(ByVal mNode As TreeNode) As Byte
        ' Appends chart-of-accounts subgroup nodes under mNode through three queries. It returns
        ' the number of nodes added, or 0 on empty input, on no matches or on error.
        If GLCodeParent.Length = 0 Then
            Return 0
        End If

        Try
            Dim Code As String = ""
            Dim tempGLCodeParent As String
            tempGLCodeParent = GLCodeParent
            ' Puts the query's date cut-off 180 days before the stored start date, written as a #
            ' # date literal.
            Dim FromDate As String = DateAdd(DateInterval.Day, -180, Configuration.DateRangeStore.StartDate).ToShortDateString()
            Dim Pos As Byte
            Dim i As Integer
            ' Splits GLCodeParent at each comma and appends each quoted piece. For example,
            ' "111,112," gives Code ",'111','112'" before the trim below, and text after the last
            ' comma is not collected. The loop bound is fixed at the start length.
            For i = 1 To tempGLCodeParent.Length
                Pos = 0
                Pos = InStr(tempGLCodeParent, ",", CompareMethod.Text)
                If Pos > 0 Then
                    Code = Code & ",'" & Text2.TextHelper.Left(tempGLCodeParent, Pos - 1) & "'"
                    tempGLCodeParent = Text2.TextHelper.Right(tempGLCodeParent, tempGLCodeParent.Length - Pos)
                Else
                    Exit For 'Thoat vonglap
                End If
            Next
            If Code.Length > 0 Then Code = Text2.TextHelper.Left(Code, Code.Length - 1)
            ' The first query keeps only detail GL codes from the list that have rows on or after
            ' FromDate.
            Dim Sql As String = "SELECT DISTINCT GLCode FROM ChartOfAccounts WHERE VoucherDate>=#" & FromDate & "# AND GLCode IN (" & Code & ") AND IsDetail=-1"
            Dim ChartOfAccountsAdapter As New OleDbDataAdapter(Sql, AppConfig.DatabaseModule.OpenUseConn())
            Dim ChartOfAccountsTable As New DataTable
            ChartOfAccountsAdapter.Fill(ChartOfAccountsTable)
            If ChartOfAccountsTable.Rows.Count = 0 Then
                Return 0
            End If
            Dim DR3 As DataRow
            Dim GLCodeList As String = ""
            ' Joins the found codes unquoted, then drops the trailing comma.
            For Each DR3 In ChartOfAccountsTable.Rows
                GLCodeList = GLCodeList & "" & DR3("GLCode") & ","
            Next
            GLCodeList = Text2.TextHelper.Left(GLCodeList, GLCodeList.Length - 1)
            'Them vao ma cha tim kiem 
            Sql = "SELECT DISTINCT SubGroup1 FROM ChartOfAccounts WHERE  GLCode IN (" & GLCodeList & ") AND IsDetail=-1 AND (SubGroup1  NOT IN (" & Code & "))"
            Dim ChartOfAccountsAdapter1 As New OleDbDataAdapter(Sql, AppConfig.DatabaseModule.OpenUseConn())
            Dim ChartOfAccountsTable1 As New DataTable
            ChartOfAccountsAdapter1.Fill(ChartOfAccountsTable1)
            If ChartOfAccountsTable1.Rows.Count = 0 Then
                Return 0
            End If
            Code = ""
            Dim DR1 As DataRow
            For Each DR1 In ChartOfAccountsTable1.Rows
                Code = Code & ",'" & DR1("SubGroup1") & "'"
            Next
            Code = Text2.TextHelper.Left(Code, Code.Length - 1)
            ' The third query loads the matching DVCodeNumber rows in Code order. Each row becomes
            ' a child of mNode, green for owner codes and blue otherwise.
            Sql = "SELECT TreeViewCode, Code, Caption, IsDetail, IsOwnerCode FROM DVCodeNumber WHERE TreeViewCode IN (" & Code & ") ORDER BY Code"
            ChartOfAccountsAdapter = New OleDbDataAdapter(Sql, AppConfig.DatabaseModule.OpenUseConn())
            ChartOfAccountsTable = New DataTable
            ChartOfAccountsAdapter.Fill(ChartOfAccountsTable)
            Dim DR2 As DataRow
            For Each DR2 In ChartOfAccountsTable.Rows
                Dim mNode2 As New TreeNode
                mNode2.Tag = DR2("TreeViewCode")
                mNode2.Text = DR2("Caption") & ": " & DataConversion.ImeHelper.ToStringOrEmpty(DR2("Code"))
                If DR2("IsOwnerCode") = True Then
                    mNode2.ForeColor = Color.Green
                Else
                    mNode2.ForeColor = Color.Blue
                End If
                mNode.Nodes.Add(mNode2)
            Next
            TreeNodeAddChild = ChartOfAccountsTable.Rows.Count
        Catch
            TreeNodeAddChild = 0
        End Try

    End Function

    ''' <summary>
    ''' Them vao treeview
    ''' </summary>
    ''' <param name="mNode"></param>
    ''' <remarks></remarks>
    Private Sub TreeCode_RecursiveStep1(ByVal mNode As TreeNode)
        ' Recursively adds the LookupTable rows that name mNode's tag as their parent.
        Dim DR1() As DataRow = Tracking.DatabaseHelper.LookupTable.Select("ParentCodeTree='" & mNode.Tag & "'")
        Dim IndexNode As Integer
        For IndexNode = 0 To DR1.Length - 1
            ' Skips a row that names itself as parent, which would otherwise recurse forever.
            If DR1(IndexNode)("TreeViewCode") <> mNode.Tag Then
                ' Accepts only rows exactly one level deeper than mNode, as GetLookupLevel
                ' reports.
                If Tracking.DatabaseHelper.GetLookupLevel(DR1(IndexNode)("TreeViewCode")) = (Tracking.DatabaseHelper.GetLookupLevel(mNode.Tag) + 1) Then
                    Dim mNode2 As New TreeNode
                    mNode2.Tag = DR1(IndexNode)("TreeViewCode")
                    mNode2.Text = DR1(IndexNode)("Caption") & ": " & DR1(IndexNode)("Code")
                    If DR1(IndexNode)("IsOwnerCode") = True AndAlso DR1(IndexNode)("IsDetail") = True Then
                        mNode2.ForeColor = Color.Green
                    ElseIf DR1(IndexNode)("IsOwnerCode") = True AndAlso DR1(IndexNode)("IsDetail") = False Then
                        mNode2.ForeColor = Color.Blue
                    End If
                    mNode.Nodes.Add(mNode2)
                    TreeCode_RecursiveStep1(mNode2)
                    RecursiveTimes = RecursiveTimes + 1
                    If RecursiveTimes > 10000 Then Exit Sub
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Tim ma trong dv
    ''' </summary>
    ''' <param name="strCode"></param>
    ''' <remarks></remarks>
    Private Sub SelectFocusTreeNodeByTag(ByVal strCode As String)
        ' Searches below every root, because the roots themselves are never compared. If the
        ' search throws, the first root is selected instead.
        Try
            Dim tNode As TreeNode
            For Each tNode In TreeAccountCode.Nodes
                TreeNodeSelect(tNode, strCode)
            Next
        Catch
            Try
                TreeAccountCode.SelectedNode = TreeAccountCode.Nodes(0)
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Find node by tag
    ''' </summary>
    ''' <param name="CNode"></param>
    ''' <param name="strCode"></param>
    ''' <remarks></remarks>
    Private Sub TreeNodeSelect(ByVal CNode As TreeNode, ByVal strCode As String)
        ' Depth-first search. Exit Sub leaves only the current level, so the parent keeps scanning
        ' its siblings, and a later match elsewhere overwrites SelectedNode. The children of a
        ' matching node are not searched.
        Dim tNode As TreeNode
        For Each tNode In CNode.Nodes
            If tNode.Tag = strCode Then
                TreeAccountCode.SelectedNode = tNode
                Exit Sub
            Else
                TreeNodeSelect(tNode, strCode)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Binds the grid to LookupTable filtered by the current class, for example class 3 gives
    ''' "BDSettingCode=3". The search handler later replaces this binding.
    ''' </summary>
    Private Sub DgvTextChange()
        Dim DVtableBD As New BindingSource
        DVtableBD.DataSource = Tracking.DatabaseHelper.LookupTable
        DVtableBD.Filter = "BDSettingCode=" & RadioButtonCheckedName
        dgvAccountCode.DataSource = DVtableBD
        Helpers.WorkspaceHelpers.StyleGridDefault(dgvAccountCode)
        Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvAccountCode)
    End Sub

    ''' <summary>
    ''' Select du lieu tu
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtDiaChi_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPinYin.KeyPress
        ' Enter moves focus to the grid. Marking the key handled suppresses the default Enter
        ' behaviour.
        If e.KeyChar = vbCr Then
            dgvAccountCode.Focus()
            e.Handled = True 'Neu gan bang false thi nhay tiep enter
        End If
    End Sub

    ''' <summary>
    ''' Each keystroke works on a fresh copy of LookupTable. The shared table never gets the score
    ''' column, and scores from earlier text don't linger.
    ''' </summary>
    Private Sub txtPinYin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPinYin.TextChanged
        Dim FilterText As String = txtPinYin.Text
        Try
            BSMain = New BindingSource
            DVTable = New DataTable
            DVTable = Tracking.DatabaseHelper.LookupTable.Copy()
            Dim IColumn As New DataColumn
            IColumn.ColumnName = "CodeNumber"
            IColumn.DataType = GetType(Double)
            DVTable.Columns.Add(IColumn)
            BSMain.DataSource = DVTable
            dgvAccountCode.DataSource = BSMain

            ' Empty text skips scoring and sorts by ModuleCode then TreeViewCode.
            If FilterText.Length = 0 Then
                BSMain.Sort = "ModuleCode ASC, TreeViewCode ASC"
            Else
                ' Digits are scored with PinYinMatch against the pinyin initials of each Code.
                ' Latin text is scored against the raw Code. Any other text is compared with both
                ' sides converted to pinyin initials.
                If IsNumeric(FilterText) Then
                    For Each DR As DataRow In DVTable.Rows
                        DR("CodeNumber") = Text2.TextHelper.PinYinMatch(DataConversion.ImeHelper.ToPinyinInitials(CStr(DR("Code"))), FilterText)
                        ' Accepting each change keeps the score writes from leaving rows marked as
                        ' modified.
                        DR.AcceptChanges()
                    Next
                ElseIf Text2.TextHelper.IsStrLatinChar(FilterText) Then
                    For Each DR As DataRow In DVTable.Rows
                        DR("CodeNumber") = Text2.TextHelper.InStr_VietNam_NoAccent(CStr(DR("Code")), FilterText)
                        DR.AcceptChanges()
                    Next
                Else
                    For Each DR As DataRow In DVTable.Rows
                        DR("CodeNumber") = Text2.TextHelper.InStr_VietNam_NoAccent(DataConversion.ImeHelper.ToPinyinInitials(CStr(DR("Code"))), DataConversion.ImeHelper.ToPinyinInitials(FilterText))
                        DR.AcceptChanges()
                    Next
                End If
                ' Higher scores sort first, and ties keep the default order.
                BSMain.Sort = "CodeNumber DESC, ModuleCode ASC, TreeViewCode ASC"
            End If
            ' With no rows, Rows(0) throws, and the catch writes the error to the audit log.
            dgvAccountCode.Rows(0).Selected = True
            dgvAccountCode.CurrentCell = dgvAccountCode.Rows(0).Cells("Code")
            dgvAccountCode.Columns("CodeNumber").Visible = False
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "_txtPinYin_TextChanged", MessageBoxIcon.Exclamation, True)
        End Try

    End Sub

    ''' <summary>
    ''' Checks every row without stopping, so the last row whose Code matches becomes current.
    ''' Errors, such as a missing Code column, are ignored.
    ''' </summary>
    Private Sub FocusRowOnDgvByTag(ByVal StrCode As String)
        Try
            Dim DR As DataGridViewRow
            For Each DR In dgvAccountCode.Rows
                If DR.Cells("Code").Value = StrCode Then
                    dgvAccountCode.CurrentCell = DR.Cells("Code")
                End If
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Click vao treeview
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TreeAccountCode_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeAccountCode.AfterSelect
        Try
            ' This also runs for programmatic selections made by FormatTreeView and by the tag
            ' search.
            Tracking.DatabaseHelper.ShowBalanceDialog(e.Node.Tag)
        Catch
        End Try
    End Sub

    Private Sub dgvAccountCode_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvAccountCode.DataError
        Try
            ' Handling this event at all suppresses the grid's default data-error dialog.
            e.Cancel = True
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Focus truyen tu dgccount code
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvAccountCode_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAccountCode.RowEnter
        Try
            ' This also runs when rebinding moves the current row.
            Tracking.DatabaseHelper.ShowBalanceDialog(dgvAccountCode.Rows(e.RowIndex).Cells("Code").Value)
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Called only from the Ctrl+P branch of KeyDown. The form's Text is passed as the export
    ''' title.
    ''' </summary>
    Private Sub CtrlP_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Helpers.WorkspaceHelpers.ExportGridToExcel(dgvAccountCode, Text, 1)
    End Sub

    Private Sub dgvAccountCode_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvAccountCode.CellPainting
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    ''' <summary>
    ''' Rebuilds the column-visibility menu for one form and grid from LoadedItemTable.
    ''' </summary>
    Private Sub ContextMenuStripAuto(ByVal FormName As String, ByVal ControlName As String)
        Try
            'Refresh contextMenustrip
            Dim intI As Short
            ' The Count is read once when the loop starts, so removing index 0 that many times
            ' empties the menu.
            For intI = 0 To ContextMenudgv.Items.Count - 1
                ContextMenudgv.Items.RemoveAt(0)
            Next
            Dim DR() As DataRow = Helpers.WorkspaceHelpers.LoadedItemTable.Select("FormName='" & FormName & "' AND ControlName='" & ControlName & "'")
            Dim intRow As Short
            Dim TSMI As ToolStripMenuItem
            For intRow = 0 To DR.Length - 1
                TSMI = New ToolStripMenuItem
                TSMI.Name = DR(intRow)("ColumnName")
                TSMI.CheckOnClick = True
                TSMI.Checked = DR(intRow)("Visible")
                ' Picks the caption column by ReportType, and any value other than Vietnamese or
                ' English uses the KH column.
                Select Case Helpers.WorkspaceHelpers.ReportType
                    Case "Vietnamese"
                        TSMI.Text = DR(intRow)("ColumnTextVN")
                    Case "English"
                        TSMI.Text = DR(intRow)("ColumnTextEN")
                    Case Else
                        TSMI.Text = DR(intRow)("ColumnTextKH")
                End Select
                ' The ColumnIndex tag lets TSMI_CheckedChanged find this row again.
                TSMI.Tag = DR(intRow)("ColumnIndex")
                ' The handler is attached after Checked is set, so loading the initial state does
                ' not trigger a save.
                AddHandler TSMI.CheckedChanged, AddressOf TSMI_CheckedChanged
                ContextMenudgv.Items.Add(TSMI)
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Looks the row up by ColumnIndex alone and uses the first match. It saves Visible through
    ''' ItemAdapter, accepts the row, then shows or hides the grid column named by the item.
    ''' </summary>
    Private Sub TSMI_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim dmi As ToolStripMenuItem = sender
            Dim DR() As DataRow = Helpers.WorkspaceHelpers.LoadedItemTable.Select("ColumnIndex=" & dmi.Tag)
            DR(0)("Visible") = dmi.Checked
            Helpers.WorkspaceHelpers.ItemAdapter.Update(Helpers.WorkspaceHelpers.LoadedItemTable)
            DR(0).AcceptChanges()
            dgvAccountCode.Columns(dmi.Name).Visible = dmi.Checked
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".TSMI_CheckedChanged", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this handles header clicks. The menu opens at the column's left edge plus
    ''' the cell-relative click X, offset by 2 pixels.
    ''' </summary>
    Private Sub dgvAccountCode_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvAccountCode.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim ColumnLeft As Long = dgvAccountCode.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            ContextMenuStripAuto(Me.Name, dgvAccountCode.Name)
            ContextMenudgv.Show(dgvAccountCode, ColumnLeft + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    ''' <summary>
    ''' F1 opens help, F2 toggles the report language and closes forms, and Ctrl+P exports the grid.
    ''' </summary>
    Private Sub frmSMInputGLCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        ElseIf e.Control AndAlso e.KeyCode = Keys.P Then
            CtrlP_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Errors while applying the language or column formats are ignored.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvAccountCode)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Refresh lai de show tuong tuong treeview
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvAccountCode_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvAccountCode.Scroll
        ' Repaints the whole form after scrolling or resizing.
        Refresh()
    End Sub

    Private Sub frmSMInputGLCode_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Refresh()
    End Sub

    ''' <summary>
    ''' A code of one character or less is treated as no selection, for example a tag "5" is
    ''' rejected and "511" is accepted.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim GLCode As String = ""
        Select Case RadioButtonCheckedName
            Case 0
                If TreeAccountCode.Nodes.Count = 0 Then Exit Sub
                GLCode = TreeAccountCode.SelectedNode.Tag
                If GLCode.Length <= 1 Then
                    GLCode = ""
                End If
            Case 1, 2, 3, 4, 5, 6
                If dgvAccountCode.RowCount = 0 Then Exit Sub
                ' With no selected row, GLCode stays empty and the warning below is shown.
                If dgvAccountCode.SelectedRows.Count > 0 Then
                    GLCode = dgvAccountCode.SelectedRows(0).Cells("Code").Value
                    If GLCode.Length <= 1 Then
                        GLCode = ""
                    End If
                End If
        End Select

        ' The warning leaves the form open and moves focus to Cancel.
        If GLCode.Length = 0 Then
            MsgBox(Logging.AuditLog.FormatRecordText(43L, "GL Code", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
            btnCancel.Focus()
            Exit Sub
        End If
        ' Writes the choice back to the caller's array before closing.
        ArrCode(0) = GLCode
        Me.Close()
    End Sub

    ''' <summary>
    ''' Double-clicking a header passes row index -1, which throws, and the catch ignores it.
    ''' </summary>
    Private Sub dgvAccountCode_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAccountCode.CellDoubleClick
        Dim GLCode As String = ""
        If dgvAccountCode.RowCount = 0 Then Exit Sub
        Try
            GLCode = dgvAccountCode.Rows(e.RowIndex).Cells("Code").Value
            If GLCode.Length <= 1 Then
                GLCode = ""
            End If
            If GLCode.Length = 0 Then
                MsgBox(Logging.AuditLog.FormatRecordText(43L, "GL Code", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                btnCancel.Focus()
                Exit Sub
            End If
            ArrCode(0) = GLCode
            Me.Close()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Applies the same one-character rule as btnOK to the double-clicked node's tag.
    ''' </summary>
    Private Sub TreeAccountCode_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeAccountCode.NodeMouseDoubleClick
        Dim GLCode As String = ""
        If TreeAccountCode.Nodes.Count = 0 Then Exit Sub
        Try
            GLCode = e.Node.Tag
            If GLCode.Length <= 1 Then
                GLCode = ""
            End If
            If GLCode.Length = 0 Then
                MsgBox(Logging.AuditLog.FormatRecordText(43L, "GL Code", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                btnCancel.Focus()
                Exit Sub
            End If
            ArrCode(0) = GLCode
            Me.Close()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' After the modal editor closes, both the tree and the grid are rebuilt so edits appear. The
    ''' grid is filtered by the current class even while it is hidden.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim frmGLCode As New frmGLCode
        frmGLCode.ShowDialog(Me)
        FormatTreeView()
        DgvTextChange()
    End Sub
End Class
