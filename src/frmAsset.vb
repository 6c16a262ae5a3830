Option Compare Text

Imports System.Data.OleDb

''' <summary>
''' The fixed-asset register (function 05-06): the asset cards of tblAssetList, each with its
''' depreciation to date. Add and edit open frmAsset_edit, a double-click shows a card there read
''' only, and delete opens frmAsset_delete to reduce or delete the card. Both dialogs read the
''' current row of dgvDataList and mOperation through WorkspaceHelpers.AssetForm.
''' </summary>
Public Class frmAsset
    ''' <summary>
    ''' The name of the handler that opened the dialog now showing ("btnAdd_Click" or one of
    ''' frmAsset_edit's OPERATIONTYPE* names); "" once it is closed.
    ''' </summary>
    Public mOperation As String = ""

    ' The columns under the names frmAsset_edit reads, then again under the names frmAsset_delete
    ' reads (AssetDeleteColumns, hidden in the grid).
    Private Const ASSET_LIST_SQL As String = "SELECT 资产编号, 资产名称, 资产类型, 八位型号, 八位厂家, 厂商, 建造日期, 数量, 计量单位, 单价, 入账日期, 使用年限, 折旧方式, 资产原值, 净残值率, 净残值, 增加方式, 目前状况, 存放地点, 使用部门, 保存责任人, String1, String2, 备注, " & _
        "[permission reduced] AS 是否已经减少, [Reduce date] AS 减少日期, [Reduce type] AS 减少方式, [Reduce responsible person] AS 负责人, [Reduce description] AS 说明, " & _
        "资产编号 AS AssetID, 资产名称 AS AssetName, 资产类型 AS AssetType, 八位型号 AS ModelNumber, 目前状况 AS CurrentStatus, 存放地点 AS LayPlace, 使用部门 AS UseDepartment, 保存责任人 AS DepositaryPerson, " & _
        "[permission reduced] AS Reduced, [Reduce date] AS ReduceDate, [Reduce type] AS ReduceType, [Reduce responsible person] AS ReduceResponsiblePerson, [Reduce description] AS ReduceDescription " & _
        "FROM tblAssetList ORDER BY 资产编号"
    Private ReadOnly AssetDeleteColumns As String() = {"AssetID", "AssetName", "AssetType", "ModelNumber", "CurrentStatus", "LayPlace", "UseDepartment", "DepositaryPerson", "Reduced", "ReduceDate", "ReduceType", "ReduceResponsiblePerson", "ReduceDescription"}

    Private Sub frmAsset_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmMDI.mFormList.Remove(Me)
        Helpers.WorkspaceHelpers.SaveGridEdits(Me, dgvDataList)
        If Me.WindowState = FormWindowState.Normal Then Helpers.WorkspaceHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub frmAsset_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Helpers.WorkspaceHelpers.AssetForm = Me
        Helpers.WorkspaceHelpers.RestoreFormLocation(Me)
        Helpers.WorkspaceHelpers.StyleGridDefault(dgvDataList)
        LoadAssetList()
        ChangeInterfaceLanguage()
        Helpers.WorkspaceHelpers.HideWaiting()
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

    ''' <summary>
    ''' Fills the grid with the cards and adds to each its month's charge, accumulated depreciation
    ''' and net value (see Depreciate); a reduced card is depreciated up to its reduce date.
    ''' </summary>
    Public Sub LoadAssetList()
        Dim adapter As New OleDbDataAdapter(ASSET_LIST_SQL, AppConfig.DatabaseModule.OpenUseConn())
        Dim table As New DataTable
        adapter.Fill(table)
        table.Columns.Add("月折旧额", GetType(Double))
        table.Columns.Add("累计折旧", GetType(Double))
        table.Columns.Add("资产净值", GetType(Double))
        For Each row As DataRow In table.Rows
            Dim monthly, accumulated As Double
            Dim toDate As Date = If(IsDate(row("减少日期")), CDate(row("减少日期")), Today)
            Depreciate(row("折旧方式"), row("资产原值"), row("净残值"), row("使用年限"), row("入账日期"), toDate, monthly, accumulated)
            row("月折旧额") = monthly
            row("累计折旧") = accumulated
            row("资产净值") = DataConversion.ImeHelper.ToDoubleOrZero(row("资产原值")) - accumulated
        Next
        dgvDataList.DataSource = table
        For Each name As String In AssetDeleteColumns
            dgvDataList.Columns(name).Visible = False
        Next
        Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
    End Sub

    ''' <summary>
    ''' A card's depreciation from DepreciationCalculator, its life in months. The months counted
    ''' run from the month of its account date to the month of toDate: an account date in January
    ''' and toDate in April count 3. monthly is the charge of the last month counted (0 before the
    ''' first and after the life), accumulated the total of the months counted. A card with no
    ''' account date has none.
    ''' </summary>
    Friend Shared Sub Depreciate(ByVal method As Object, ByVal cost As Object, ByVal salvage As Object, ByVal life As Object, ByVal accountDate As Object, ByVal toDate As Date, ByRef monthly As Double, ByRef accumulated As Double)
        monthly = 0
        accumulated = 0
        If Not IsDate(accountDate) Then Return
        Dim months As Long = Math.Max(0L, DateDiff(DateInterval.Month, CDate(accountDate), toDate))
        Dim lifeMonths As Long = CLng(DataConversion.ImeHelper.ToDoubleOrZero(life))
        Dim type As String = DataConversion.ImeHelper.ToStringOrEmpty(method)
        Dim costValue As Double = DataConversion.ImeHelper.ToDoubleOrZero(cost)
        Dim salvageValue As Double = DataConversion.ImeHelper.ToDoubleOrZero(salvage)
        accumulated = App.Depreciation.DepreciationCalculator.CalculateDepreciation(type, costValue, salvageValue, lifeMonths, months, False)
        If months >= 1 AndAlso months <= lifeMonths Then
            monthly = App.Depreciation.DepreciationCalculator.CalculateDepreciation(type, costValue, salvageValue, lifeMonths, months, True)
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        mOperation = "btnAdd_Click"
        Dim frm As New frmAsset_edit : frm.ShowDialog()
        mOperation = ""
        LoadAssetList()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If dgvDataList.CurrentRow Is Nothing Then Exit Sub
        mOperation = frmAsset_edit.OPERATIONTYPEMODIFY
        Dim frm As New frmAsset_edit : frm.ShowDialog()
        mOperation = ""
        LoadAssetList()
    End Sub

    Private Sub dgvDataList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        mOperation = frmAsset_edit.OPERATIONTYPEREADONLY
        Dim frm As New frmAsset_edit : frm.ShowDialog()
        mOperation = ""
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If dgvDataList.CurrentRow Is Nothing Then Exit Sub
        mOperation = frmAsset_edit.OPERATIONTYPEDELETE
        Dim frm As New frmAsset_delete : frm.ShowDialog()
        mOperation = ""
        LoadAssetList()
    End Sub

    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        Helpers.WorkspaceHelpers.ExportGridToExcel(dgvDataList, Me.Text, 1)
    End Sub

    Private Sub dgvDataList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        Helpers.WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub frmAsset_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Public Sub ChangeInterfaceLanguage()
        Try
            Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
            Helpers.WorkspaceHelpers.FormatGridColumns(Me, dgvDataList)
        Catch
        End Try
    End Sub

End Class
