' Sets up the account-range step of the formula wizard. LoadFormulaLists fills the item-type,
' cash-flow, math-function and misc-function lists and the year and period drop-downs from the
' user and system databases. BuildFormulaOnClick turns the chosen code range, item type, year and
' period into one formula text and hands it to InsertText. The two code boxes are filled through
' the picker buttons, and each change to them refreshes a display box through the TextChanged
' handlers. A formula is only built once isValidStep1 finds both codes present. Under Option
' Compare Text, every string comparison here ignores case, including the Select Case on item type.
Option Compare Text
Imports System.Data.OleDb
Imports Logging
Imports AppConfig
Partial Public Class frmUserDefineReport_formulaWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds every list and drop-down from scratch. Columns and items are cleared first, so
    ''' calling it again replaces the contents rather than appending to them. Item types, cash
    ''' flows, math functions and misc functions come from the user connection; step codes and
    ''' cash-flow items come from the system connection.
    ''' </summary>
    Private Sub LoadFormulaLists()
        Dim strSQL1 As String, rs As DataTable, addCol As DataColumn, rsStep As DataTable
        Dim a, s As OleDbDataAdapter
        Dim aListItem As ListViewItem, dr1, dr2 As DataRow

        strSQL1 = "Select * from ItemType"

        a = New OleDbDataAdapter(strSQL1, DatabaseModule.OpenUseConn())
        rs = New DataTable()

        a.Fill(rs)

        Me.listItemType.Columns.Clear()
        Me.listItemType.Items.Clear()

        Me.listItemType.Columns.Add(rm("6233"), 50, HorizontalAlignment.Left)
        Me.listItemType.Columns.Add(rm("6225"), 200, HorizontalAlignment.Left)

        For Each dr1 In rs.Rows
            aListItem = New ListViewItem
            aListItem.SubItems.Clear()

            aListItem.SubItems(0).Text = dr1("ITCO").ToString
            aListItem.SubItems.Add(dr1("ITND").ToString)

            Me.listItemType.Items.Add(aListItem)
        Next

        ' The year drop-down is bound to a table built by hand, with a display column StepCode and
        ' a value column Step, so the database rows and the added rows share one shape.
        rs = New DataTable()
        addCol = New DataColumn()
        addCol.ColumnName = "StepCode"
        addCol.DataType = GetType(String)

        addCol.MaxLength = 250
        rs.Columns.Add(addCol)

        addCol = New DataColumn()
        addCol.ColumnName = "Step"
        addCol.DataType = GetType(String)
        addCol.MaxLength = 10
        rs.Columns.Add(addCol)

        strSQL1 = "Select * from StepCode"

        s = New OleDbDataAdapter(strSQL1, DatabaseModule.OpenSysConn())

        rsStep = New DataTable()

        s.Fill(rsStep)

        For Each dr1 In rsStep.Rows
            dr2 = rs.NewRow()
            dr2("StepCode") = dr1("StepCode")
            dr2("Step") = dr1("Step")
            rs.Rows.Add(dr2)
        Next

        ' Four fixed entries follow the database rows, with the values "1" to "4" and display text
        ' from AuditLog.FormatRecordText.
        rs.Rows.Add(AuditLog.FormatRecordText(220L, "1", "1"), "1")
        rs.Rows.Add(AuditLog.FormatRecordText(222L, "2", "2"), "2")
        rs.Rows.Add(AuditLog.FormatRecordText(224L, "3", "3"), "3")
        rs.Rows.Add(AuditLog.FormatRecordText(226L, "4", "4"), "4")

        Me.txtYear.DataSource = rs
        Me.txtYear.DisplayMember = "StepCode"
        Me.txtYear.ValueMember = "Step"
        ' Starts at value 0, which BuildFormulaOnClick reads as no year chosen.
        Me.txtYear.SelectedValue = 0

        rs = New DataTable()
        addCol = New DataColumn()
        addCol.ColumnName = "StepCode"
        addCol.DataType = GetType(String)

        addCol.MaxLength = 250
        rs.Columns.Add(addCol)

        addCol = New DataColumn()
        addCol.ColumnName = "Step"
        addCol.DataType = GetType(String)
        addCol.MaxLength = 10
        rs.Columns.Add(addCol)

        ' Period entries 1 to 12 show and store the same text; for example, the row for 5 is ("5",
        ' "5").
        For i As Integer = 1 To 12
            rs.Rows.Add(i.ToString, i.ToString)
        Next

        ' Four more period entries follow. Three of them reuse the values "10", "11" and "12", so
        ' the value alone does not tell them apart from the plain months. The last one carries
        ' "x".
        rs.Rows.Add(AuditLog.FormatRecordText(221L, "221", "221"), "10")
        rs.Rows.Add(AuditLog.FormatRecordText(223L, "223", "223"), "11")
        rs.Rows.Add(AuditLog.FormatRecordText(225L, "225", "225"), "12")
        rs.Rows.Add(AuditLog.FormatRecordText(227L, "227", "227"), "x")

        Me.txtPeriod.DataSource = rs
        Me.txtPeriod.DisplayMember = "StepCode"
        Me.txtPeriod.ValueMember = "Step"
        ' Starts at value 0, which BuildFormulaOnClick reads as no period chosen.
        Me.txtPeriod.SelectedValue = 0

        strSQL1 = "Select * from CashFlow"

        a = New OleDbDataAdapter(strSQL1, DatabaseModule.OpenUseConn())
        rs = New DataTable()

        a.Fill(rs)

        Me.listCashFlow.Columns.Clear()
        Me.listCashFlow.Items.Clear()

        Me.listCashFlow.Columns.Add(rm("6233"), 50, HorizontalAlignment.Left)
        Me.listCashFlow.Columns.Add(rm("6225"), 200, HorizontalAlignment.Left)
        ' The amount column has width 0, so it travels with each item without being visible.
        Me.listCashFlow.Columns.Add(rm("3021"), 0, HorizontalAlignment.Left)

        For Each dr1 In rs.Rows
            aListItem = New ListViewItem
            aListItem.SubItems.Clear()

            aListItem.SubItems(0).Text = dr1("CFCO").ToString
            aListItem.SubItems.Add(dr1("CFND").ToString)
            aListItem.SubItems.Add(dr1("CFCOAMT").ToString)

            Me.listCashFlow.Items.Add(aListItem)
        Next

        ' Cash-flow items are ordered by seq, so the list shows them in that order rather than in
        ' table order.
        strSQL1 = "Select * from CashFlowItem Order By seq"

        a = New OleDbDataAdapter(strSQL1, DatabaseModule.OpenSysConn())
        rs = New DataTable()

        a.Fill(rs)

        Me.listCashFlowItem.Columns.Clear()
        Me.listCashFlowItem.Items.Clear()

        Me.listCashFlowItem.Columns.Add(rm("6233"), 50, HorizontalAlignment.Left)
        Me.listCashFlowItem.Columns.Add(rm("6225"), 300, HorizontalAlignment.Left)

        For Each dr1 In rs.Rows
            aListItem = New ListViewItem
            aListItem.SubItems.Clear()

            aListItem.SubItems(0).Text = dr1("CFITCO").ToString
            aListItem.SubItems.Add(dr1("CFITND").ToString)

            Me.listCashFlowItem.Items.Add(aListItem)
        Next

        strSQL1 = "Select * from MathFunction"

        a = New OleDbDataAdapter(strSQL1, DatabaseModule.OpenUseConn())
        rs = New DataTable()

        a.Fill(rs)

        Me.listMathFunction.Columns.Clear()
        Me.listMathFunction.Items.Clear()

        Me.listMathFunction.Columns.Add(rm("6233"), 50, HorizontalAlignment.Left)
        Me.listMathFunction.Columns.Add(rm("6225"), 200, HorizontalAlignment.Left)
        ' The code column is zero-width, so it is kept with each item but hidden.
        Me.listMathFunction.Columns.Add(rm("1281"), 0, HorizontalAlignment.Left)

        For Each dr1 In rs.Rows
            aListItem = New ListViewItem
            aListItem.SubItems.Clear()

            aListItem.SubItems(0).Text = dr1("MFCO").ToString
            aListItem.SubItems.Add(dr1("MFND").ToString)
            aListItem.SubItems.Add(dr1("MFCODE").ToString)

            Me.listMathFunction.Items.Add(aListItem)
        Next

        strSQL1 = "Select * from MiscFunction"

        a = New OleDbDataAdapter(strSQL1, DatabaseModule.OpenUseConn())
        rs = New DataTable()

        a.Fill(rs)

        Me.listMiscFunction.Columns.Clear()
        Me.listMiscFunction.Items.Clear()

        Me.listMiscFunction.Columns.Add(rm("1527"), 240, HorizontalAlignment.Left)
        ' Both the method column and the parameter column are zero-width; only the name shows.
        Me.listMiscFunction.Columns.Add("", 0, HorizontalAlignment.Left)
        Me.listMiscFunction.Columns.Add(rm("1532"), 0, HorizontalAlignment.Left)

        For Each dr1 In rs.Rows
            aListItem = New ListViewItem
            aListItem.SubItems.Clear()

            aListItem.SubItems(0).Text = dr1("MFNM").ToString
            aListItem.SubItems.Add(dr1("MFMETHOD").ToString)
            aListItem.SubItems.Add(dr1("MFPARA").ToString)

            Me.listMiscFunction.Items.Add(aListItem)
        Next
    End Sub

    ''' <summary>
    ''' Builds the formula text in three parts: the code range in brackets, a keyword for the
    ''' selected item type, and an optional year/period suffix.
    ''' </summary>
    Private Sub BuildFormulaOnClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnterFormula1.Click

        If Not isValidStep1() Then
            Exit Sub
        End If

        Dim tempStr As String, tempStr1 As String
        ' Equal codes give a single reference, such as "[1001]". Different codes give a range: a
        ' start of 1001 and an end of 1099 give "[1001]:[1099]".
        If strStartCode.Text = strEndCode.Text Then
            tempStr1 = "[" & strStartCode.Text & "]"
        Else
            tempStr1 = "[" & strStartCode.Text & "]" & ":" & "[" & strEndCode.Text & "]"
        End If

        tempStr = tempStr1

        ' Maps the displayed item-type code to the keyword written into the formula. For the range
        ' 1001 to 1099 with type Column, the text so far becomes "[1001]:[1099]AMT_AND_MOVE".
        ' NewLine adds nothing, and an unlisted type adds "NULL2".
        Select Case Me.listItemType.SelectedItems(0).Text
            Case "Column"
                tempStr1 = "AMT_AND_MOVE"
            Case "CashFlow"
                tempStr1 = "CASHFLOW"
            Case "CashFlowItem"
                tempStr1 = "CASHFLOW_ITEM"
            Case "MathFunction"
                tempStr1 = "MATH_FUNCTION"
            Case "UserDefine"
                tempStr1 = "USERDEFINE"
            Case "Column_AddRow"
                tempStr1 = "AMT_AND_ADDROW"
            Case "Column_MoveRow"
                tempStr1 = "AMT_AND_MOVEROW"
            Case "ColumnName"
                tempStr1 = "AMT_AND_NAME"
            Case "LastCol"
                tempStr1 = "LASTCOL"
            Case "MiscFunction"
                tempStr1 = "MISC_FUNCTION"
            Case "NewLine"
                tempStr1 = ""
            Case "Plus"
                tempStr1 = "PLUS"
            Case "Minus"
                tempStr1 = "MINUS"
            Case "Times"
                tempStr1 = "TIMES"
            Case "Divide"
                tempStr1 = "DIVIDE"
            Case "AMTfDate"
                tempStr1 = "AMTbyDate"
            Case "AMTfAcc"
                tempStr1 = "AMTbyAcc"
            Case "AMTfUserDefAcc"
                tempStr1 = "AMTfBySpeAcc"
            Case "AMTfBGSpecAcc"
                tempStr1 = "AMTfBySpeAccBG"
            Case "AMTfBGBudAcc"
                tempStr1 = "AMTfByBudAccBG"
            Case Else
                tempStr1 = "NULL2"
        End Select

        tempStr += tempStr1

        ' A year value of 0 means no year. In that case a chosen period adds rm("5404") plus the
        ' period, and no period adds nothing. When a year is chosen, the year and the period are
        ' both written between rm texts, whatever the period is.
        If txtYear.SelectedValue = 0 Then
            If txtPeriod.SelectedValue = 0 Then
                tempStr1 = ""
            Else
                tempStr1 = rm("5404") & txtPeriod.SelectedValue
            End If
        Else
            tempStr1 = rm("5401") & txtYear.SelectedValue & rm("5434") & txtPeriod.SelectedValue & rm("5407")
        End If

        tempStr += tempStr1

        ' The range, keyword and suffix go to InsertText as a single string.
        InsertText(tempStr)

    End Sub
    ' Step 1 of the wizard is the account range: both codes must be filled in.
    Private Function isValidStep1() As Boolean
        ' The start code is checked first, so when both are empty the focus goes to the start box.
        If strStartCode.Text.Length = 0 Then
            strStartCode.Focus()
            Return False
        End If
        If strEndCode.Text.Length = 0 Then
            strEndCode.Focus()
            Return False
        End If
        Return True
    End Function

    ' The code range buttons pick the account with the program's code list. The hidden boxes keep
    ' the codes the formula is built from; the boxes beside the buttons show code and name.
    Private Sub OnInputStartCodeClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputStartCode.Click
        ' The current code is passed in and the returned code replaces it. That assignment raises
        ' TextChanged, which refreshes txtStartCode.
        strStartCode.Text = Tracking.DatabaseHelper.PromptForGlCode(strStartCode.Text, Me)
    End Sub

    Private Sub OnInputEndCodeClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputEndCode.Click
        ' The same as the start button; the assignment triggers OnEndCodeChanged to refresh
        ' txtEndCode.
        strEndCode.Text = Tracking.DatabaseHelper.PromptForGlCode(strEndCode.Text, Me)
    End Sub

    Private Sub OnStartCodeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles strStartCode.TextChanged
        ' The display text is the code, the slash constant and the looked-up description. For
        ' example, code 1001 shows "1001", then the slash, then its description. An empty code
        ' clears the box without a lookup.
        If strStartCode.TextLength > 0 Then
            txtStartCode.Text = strStartCode.Text & Accounting.Constants.slash & Tracking.DatabaseHelper.GetLookupDescription(strStartCode.Text)
        Else
            txtStartCode.Text = ""
        End If
    End Sub

    Private Sub OnEndCodeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles strEndCode.TextChanged
        ' Mirrors OnStartCodeChanged for the end code, so both display boxes follow the same
        ' format.
        If strEndCode.TextLength > 0 Then
            txtEndCode.Text = strEndCode.Text & Accounting.Constants.slash & Tracking.DatabaseHelper.GetLookupDescription(strEndCode.Text)
        Else
            txtEndCode.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Looks up one of the program's own texts by key; the result is an empty string.
    ''' </summary>
    Private Function rm(ByVal key As String) As String
        Return String.Empty
    End Function

End Class
