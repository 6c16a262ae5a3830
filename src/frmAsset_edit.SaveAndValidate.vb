' Handles the asset card dialog's input, checking and saving. ClearForm blanks the fields and
' rebinds each pick list from its lookup table, ValidateInput checks the entries in a fixed order,
' and FillCardRow copies the fields into a tblAssetList row. The new-card button trims and checks
' the code, validates, inserts through SaveEditResult and, on success, clears the form for the
' next card. The save-and-exit button reads the asset list form's mOperation to choose between
' inserting a new card and overwriting the selected one through EditResult, and it closes the
' dialog only when the write succeeds. Option Compare Text makes the string comparisons on
' mOperation case-insensitive.
Option Compare Text
Imports System.Data.OleDb

Partial Public Class frmAsset_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets every field, with quantity 1, life 12 and today's date in yyyy-MM-dd form as the
    ''' account date, then rebinds each pick list from a fresh query so that lookup entries added
    ''' since the last reset appear. Nothing here catches errors, so a failing query throws out of
    ''' this method.
    ''' </summary>
    Private Sub ClearForm()
        '设置初始值
        strAssetID.Text = ""
        strAssetName.Text = ""
        strAssetType.Text = ""
        strModelNumber.Text = ""
        strGBCode.Text = ""
        strManufacturer.Text = ""
        dtmBuildDate.Text = ""
        dblQuantity.Text = "1"
        strMeasureUnit.Text = ""
        dblPrice.Text = ""
        ' IsDate accepts text in the yyyy-MM-dd format, so this default passes the account date
        ' check in ValidateInput unchanged.
        dtmAccountDate.Text = Today.ToString("yyyy-MM-dd")
        intLifeTime.Text = "12"
        dblOriginValue.Text = ""
        dblSalvageValue.Text = ""
        dblSalvageRate.Text = ""
        strAddType.Text = ""
        strCurrentStatus.Text = ""
        strLayPlace.Text = ""
        strUseDepartment.Text = ""
        strDepositaryPerson.Text = ""
        String1.Text = ""
        String2.Text = ""
        strRemark.Text = ""
        fReduced.Checked = False
        dtmReduceDate.Text = ""
        strReduceType.Text = ""
        strReduceResponsiblePerson.Text = ""
        strReduceDescription.Text = ""
        '设置资产名称数据源
        Dim strSelectTemp As String = "SELECT AssetTypeName AS name FROM AssetTypeTable ORDER BY AssetTypeName ASC"
        ' Each lookup aliases its column as name, so every lookup-bound combo box below uses the
        ' same member name for both value and display.
        Dim MyOleDbAdapter As OleDbDataAdapter = New OleDbDataAdapter(strSelectTemp, AppConfig.DatabaseModule.OpenUseConn())
        Dim MyDataTable As DataTable = New DataTable
        MyOleDbAdapter.Fill(MyDataTable)
        strAssetName.DataSource = MyDataTable
        strAssetName.ValueMember = "name"
        strAssetName.DisplayMember = "name"
        ' Setting DataSource selects the first list row, so Text is blanked again after binding;
        ' the blanking earlier in this method happens before the bind and does not last.
        strAssetName.Text = ""
        '设置资产类别数据源
        strSelectTemp = "SELECT AssetCssfctnName AS name FROM AssetCssfctnTable ORDER BY AssetCssfctnName ASC"
        MyOleDbAdapter = New OleDbDataAdapter(strSelectTemp, AppConfig.DatabaseModule.OpenUseConn())
        MyDataTable = New DataTable
        MyOleDbAdapter.Fill(MyDataTable)
        strAssetType.DataSource = MyDataTable
        strAssetType.ValueMember = "name"
        strAssetType.DisplayMember = "name"
        strAssetType.Text = ""
        '设置计量单位选项
        strSelectTemp = "SELECT MeasureUnit AS name FROM MeasureUnitTable ORDER BY MeasureUnit ASC"
        MyOleDbAdapter = New OleDbDataAdapter(strSelectTemp, AppConfig.DatabaseModule.OpenUseConn())
        MyDataTable = New DataTable
        MyOleDbAdapter.Fill(MyDataTable)
        strMeasureUnit.DataSource = MyDataTable
        strMeasureUnit.ValueMember = "name"
        strMeasureUnit.DisplayMember = "name"
        strMeasureUnit.Text = ""
        '设置折旧方法选项
        MyDataTable = New DataTable
        Dim MyDataColumn As DataColumn = New DataColumn
        MyDataColumn.ColumnName = "Content"
        MyDataColumn.DataType = System.Type.GetType("System.String")
        MyDataColumn.MaxLength = 50
        MyDataTable.Columns.Add(MyDataColumn)
        MyDataColumn = New DataColumn
        MyDataColumn.ColumnName = "Value"
        MyDataColumn.DataType = System.Type.GetType("System.String")
        MyDataColumn.MaxLength = 250
        MyDataTable.Columns.Add(MyDataColumn)
        Dim MyDataRow As DataRow = MyDataTable.NewRow
        MyDataRow("Content") = "使用年数总和法"
        MyDataRow("Value") = _assetIdText
        MyDataTable.Rows.Add(MyDataRow)
        MyDataRow = MyDataTable.NewRow
        MyDataRow("Content") = "工作量法"
        MyDataRow("Value") = _assetNameText
        MyDataTable.Rows.Add(MyDataRow)
        MyDataRow = MyDataTable.NewRow
        MyDataRow("Content") = "加速折旧法"
        MyDataRow("Value") = _assetTypeText
        MyDataTable.Rows.Add(MyDataRow)
        MyDataRow = MyDataTable.NewRow
        MyDataRow("Content") = "余额递减法"
        MyDataRow("Value") = _assetRemarkText
        MyDataTable.Rows.Add(MyDataRow)
        strDepreciationMethod.DataSource = MyDataTable
        strDepreciationMethod.ValueMember = "Value"
        strDepreciationMethod.DisplayMember = "Content"
        ' The default method is chosen by matching its Value, not by the text shown in the list.
        strDepreciationMethod.SelectedValue = StringTable.StringTable.GetString(248186)
        '设置入账方式下拉菜单数据源
        strSelectTemp = "SELECT AdjustmentWayOfAcntngName AS name FROM AdjustmentWayOfAcntngTable ORDER BY AdjustmentWayOfAcntngName ASC"
        MyOleDbAdapter = New OleDbDataAdapter(strSelectTemp, AppConfig.DatabaseModule.OpenUseConn())
        MyDataTable = New DataTable
        MyOleDbAdapter.Fill(MyDataTable)
        strAddType.DataSource = MyDataTable
        strAddType.ValueMember = "name"
        strAddType.DisplayMember = "name"
        strAddType.Text = ""
        '设置资产现状下拉菜单数据源
        strSelectTemp = "SELECT AssetCurrentStatusName AS name FROM AssetCurrentStatusTable ORDER BY AssetCurrentStatusName ASC"
        MyOleDbAdapter = New OleDbDataAdapter(strSelectTemp, AppConfig.DatabaseModule.OpenUseConn())
        MyDataTable = New DataTable
        MyOleDbAdapter.Fill(MyDataTable)
        strCurrentStatus.DataSource = MyDataTable
        strCurrentStatus.ValueMember = "name"
        strCurrentStatus.DisplayMember = "name"
        strCurrentStatus.Text = ""
        '设置存放地点下拉菜单数据源
        strSelectTemp = "SELECT LayPlaceName AS name FROM LayPlaceTable ORDER BY LayPlaceName ASC"
        MyOleDbAdapter = New OleDbDataAdapter(strSelectTemp, AppConfig.DatabaseModule.OpenUseConn())
        MyDataTable = New DataTable
        MyOleDbAdapter.Fill(MyDataTable)
        strLayPlace.DataSource = MyDataTable
        strLayPlace.ValueMember = "name"
        strLayPlace.DisplayMember = "name"
        strLayPlace.Text = ""
        '设置使用部门下拉菜单数据源
        strSelectTemp = "SELECT DepartmentName AS name FROM DepartmentTable ORDER BY DepartmentName ASC"
        MyOleDbAdapter = New OleDbDataAdapter(strSelectTemp, AppConfig.DatabaseModule.OpenUseConn())
        MyDataTable = New DataTable
        MyOleDbAdapter.Fill(MyDataTable)
        strUseDepartment.DataSource = MyDataTable
        strUseDepartment.ValueMember = "name"
        strUseDepartment.DisplayMember = "name"
        strUseDepartment.Text = ""
        '设置保管人下拉菜单数据源
        strSelectTemp = "SELECT StaffName AS name FROM StaffTable ORDER BY StaffName ASC"
        MyOleDbAdapter = New OleDbDataAdapter(strSelectTemp, AppConfig.DatabaseModule.OpenUseConn())
        MyDataTable = New DataTable
        MyOleDbAdapter.Fill(MyDataTable)
        strDepositaryPerson.DataSource = MyDataTable
        strDepositaryPerson.ValueMember = "name"
        strDepositaryPerson.DisplayMember = "name"
        strDepositaryPerson.Text = ""
    End Sub

    'Event Handlers
    Private Sub SaveAndReset( _
      ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles btnSave_new.Click
        ' The code is trimmed in the box itself, so the duplicate check and the stored code both
        ' see the trimmed text; for example, ' A01 ' becomes 'A01'.
        strAssetID.Text = Trim(strAssetID.Text)
        If strAssetID.TextLength() = 0 Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(627L, StringTable.StringTable.GetString(249366), StringTable.StringTable.GetString(249376)), AppConfig.DatabaseModule.Title, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning)
            strAssetID.Focus()
            Return
        End If
        Dim strSelectTemp As String = "SELECT AssetCardID from AssetCardTable"
        ' ValidateInput repeats this same code check unless mOperation is OPERATIONTYPEMODIFY, so
        ' on this path the code is checked before and again inside validation.
        If Text2.TextHelper.StringExists(strAssetID.Text, strSelectTemp) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(628L, StringTable.StringTable.GetString(249402), StringTable.StringTable.GetString(249412)) & vbCrLf _
              & strSelectTemp, AppConfig.DatabaseModule.Title, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning)
            strAssetID.Focus()
            Return
        End If
        '检查各项输入是否符合格式要求
        If Not ValidateInput() Then Exit Sub
        ' ClearForm runs only after a successful insert, so a failed save keeps the entries for
        ' correction and the dialog stays open for the next card either way.
        If SaveEditResult() = True Then
            ClearForm()
        End If
    End Sub

    Private Sub ConfirmAndClose( _
      ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles btnSave_exit.Click
        ' Only the two cases below act; any other mOperation value makes this button do nothing.
        Dim mTemp As String = Helpers.WorkspaceHelpers.AssetForm.mOperation
        Select Case mTemp
            Case "btnAdd_Click"
                ' Unlike the new-card button, this path does no duplicate lookup of its own and
                ' leaves that check to ValidateInput.
                strAssetID.Text = Trim(strAssetID.Text)
                If strAssetID.TextLength() = 0 Then
                    MessageBox.Show(Logging.AuditLog.FormatRecordText(627L, StringTable.StringTable.GetString(249440), StringTable.StringTable.GetString(249450)), AppConfig.DatabaseModule.Title, _
                      MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    strAssetID.Focus()
                    Return
                End If
                '检查各项输入是否符合格式要求
                If Not ValidateInput() Then Exit Sub
                If SaveEditResult() = True Then
                    ' The dialog closes only after the insert succeeds, so a failed write leaves
                    ' it open with its entries.
                    Me.Close()
                End If
            ' The edit path keeps the card's code fixed, so it is neither trimmed nor checked here.
            Case "btnEdit_Click"
                '检查各项输入是否符合格式要求
                If Not ValidateInput() Then Exit Sub
                If EditResult() = True Then
                    Me.Close()
                End If
        End Select
    End Sub

    ' Adds the card as a new tblAssetList row under the code in strAssetID (AssetCardTable, which
    ' the duplicate check reads, is that table's codes). The columns carry the names the asset list
    ' shows (LoadAssetFromGrid reads them back). A failure is logged and gives False.
    Private Function SaveEditResult() As Boolean
        Try
            ' Filtering on the new code normally fetches no rows. The fill gives the table the
            ' columns of tblAssetList and gives the builder a select from which to derive its
            ' INSERT. OleDb binds ? by position, so the parameter name is only a label.
            Dim adapter As New OleDbDataAdapter("SELECT * FROM tblAssetList WHERE 资产编号 = ?", AppConfig.DatabaseModule.OpenUseConn())
            adapter.SelectCommand.Parameters.AddWithValue("@AssetID", strAssetID.Text)
            Dim builder As New OleDbCommandBuilder(adapter)
            Dim table As New DataTable
            adapter.Fill(table)
            Dim row As DataRow = table.NewRow()
            FillCardRow(row)
            ' Only a new card gets this flag, and FillCardRow never writes it, so an edit leaves
            ' the stored flag as it was.
            row("permission reduced") = False
            table.Rows.Add(row)
            ' Update sends the single Added row as one INSERT. Any database error goes to the
            ' Catch, which returns False so the caller keeps the dialog open.
            adapter.Update(table)
            Return True
        Catch ex As Exception
            ' Inside Catch the Err object holds the exception's number and description, which the
            ' audit entry records together with the form and method name.
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & " SaveEditResult", MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function

    ' Writes the dialog back over the card selected in the asset list, under its fixed code.
    ' Gives False when that card is no longer there or the save fails.
    Private Function EditResult() As Boolean
        Try
            Dim adapter As New OleDbDataAdapter("SELECT * FROM tblAssetList WHERE 资产编号 = ?", AppConfig.DatabaseModule.OpenUseConn())
            ' The code is read from the current row of the asset list grid, not from strAssetID.
            ' If the grid has no current row, the resulting exception is caught below and the
            ' method returns False.
            adapter.SelectCommand.Parameters.AddWithValue("@AssetID", DataConversion.ImeHelper.ToStringOrEmpty(Helpers.WorkspaceHelpers.AssetForm.dgvDataList.CurrentRow.Cells("资产编号").Value))
            Dim builder As New OleDbCommandBuilder(adapter)
            Dim table As New DataTable
            adapter.Fill(table)
            ' Zero rows means the card is gone, and more than one would make the overwrite
            ' ambiguous, so both cases return False without writing anything.
            If table.Rows.Count <> 1 Then Return False
            FillCardRow(table.Rows(0))
            ' The row is only Modified, not Added, so the builder's derived UPDATE is the command
            ' used.
            adapter.Update(table)
            Return True
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & " EditResult", MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function

    ' Puts the dialog's fields into a tblAssetList row, for a new card and an edited one alike.
    ' Blank dates and numbers are stored as DBNull.
    Private Sub FillCardRow(ByVal row As DataRow)
        ' The code column is written from strAssetID on both paths, so on an edit that box has to
        ' hold the selected card's code or the stored code changes.
        row("资产编号") = strAssetID.Text
        row("资产名称") = strAssetName.Text
        row("资产类型") = strAssetType.Text
        row("八位型号") = strModelNumber.Text
        row("八位厂家") = strGBCode.Text
        row("厂商") = strManufacturer.Text
        ' Text that IsDate rejects, such as '' or 'abc', is stored as DBNull instead of causing an
        ' error. IIf evaluates both arms, which is harmless here because both are plain values.
        row("建造日期") = IIf(IsDate(dtmBuildDate.Text), dtmBuildDate.Text, DBNull.Value)
        row("数量") = DataConversion.ImeHelper.EmptyStringToDbNull(dblQuantity.Text)
        row("计量单位") = strMeasureUnit.Text
        row("单价") = DataConversion.ImeHelper.EmptyStringToDbNull(dblPrice.Text)
        row("入账日期") = IIf(IsDate(dtmAccountDate.Text), dtmAccountDate.Text, DBNull.Value)
        row("使用年限") = DataConversion.ImeHelper.EmptyStringToDbNull(intLifeTime.Text)
        ' The saved method is the selected row's Value, not the Content text the list shows.
        row("折旧方式") = DataConversion.ImeHelper.ToStringOrEmpty(strDepreciationMethod.SelectedValue)
        row("资产原值") = DataConversion.ImeHelper.EmptyStringToDbNull(dblOriginValue.Text)
        ' The rate box feeds 净残值率 and the value box feeds 净残值. They are stored independently, and
        ' neither is computed from the other here.
        row("净残值率") = DataConversion.ImeHelper.EmptyStringToDbNull(dblSalvageRate.Text)
        row("净残值") = DataConversion.ImeHelper.EmptyStringToDbNull(dblSalvageValue.Text)
        ' Lookup fields are saved as their typed text, with a blank saved as an empty string
        ' rather than DBNull, and they are not checked against their lookup tables.
        row("增加方式") = strAddType.Text
        row("目前状况") = strCurrentStatus.Text
        row("存放地点") = strLayPlace.Text
        row("使用部门") = strUseDepartment.Text
        row("保存责任人") = strDepositaryPerson.Text
        row("String1") = String1.Text
        row("String2") = String2.Text
        ' The reduction fields (fReduced and its date, type, person and description) are not
        ' written here, so neither path stores them.
        row("备注") = strRemark.Text
    End Sub

    '检查各项输入是否符合格式要求
    Private Function ValidateInput() As Boolean
        ' A code already present in AssetCardTable is refused, except the edited card's own fixed
        ' code. The query text is appended to the warning.
        Dim strSelectTemp As String = "SELECT AssetCardID from AssetCardTable"
        ' The add path of ConfirmAndClose relies on this check, while SaveAndReset has already
        ' made the same check before calling. Checks run in order, and the first failure warns,
        ' focuses its box and stops.
        If Helpers.WorkspaceHelpers.AssetForm.mOperation <> OPERATIONTYPEMODIFY AndAlso Text2.TextHelper.StringExists(strAssetID.Text, strSelectTemp) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(628L, StringTable.StringTable.GetString(249488), StringTable.StringTable.GetString(249498)) & vbCrLf _
            & strSelectTemp, AppConfig.DatabaseModule.Title, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning)
            strAssetID.Focus()
            Return False
        End If
        '检查是否已选择资产名称
        If strAssetName.Text.Length = 0 Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(629L, StringTable.StringTable.GetString(249516), StringTable.StringTable.GetString(249526)), AppConfig.DatabaseModule.Title, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning)
            strAssetName.Focus()
            Return False
        End If
        '检查是否已选择资产类别
        If strAssetType.Text.Length = 0 Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(630L, StringTable.StringTable.GetString(249536), StringTable.StringTable.GetString(249546)), AppConfig.DatabaseModule.Title, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning)
            strAssetType.Focus()
            Return False
        End If
        '检查制造日期文本框中的内容是否为DATE类型
        If dtmBuildDate.TextLength > 0 _
        AndAlso Not IsDate(dtmBuildDate.Text) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(34L, StringTable.StringTable.GetString(249556), StringTable.StringTable.GetString(249566)), AppConfig.DatabaseModule.Title, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dtmBuildDate.Focus()
            Return False
        End If
        '检查入账时间文本框中的内容是否为DATE类型
        If dtmAccountDate.TextLength > 0 _
        AndAlso Not IsDate(dtmAccountDate.Text) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(34L, StringTable.StringTable.GetString(249576), StringTable.StringTable.GetString(249586)), AppConfig.DatabaseModule.Title, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dtmAccountDate.Focus()
            Return False
        End If
        '检查数量文本框中的内容是否为NUMBER类型
        If dblQuantity.TextLength > 0 _
        AndAlso Not IsNumeric(dblQuantity.Text) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(631L, StringTable.StringTable.GetString(249596), StringTable.StringTable.GetString(249606)), AppConfig.DatabaseModule.Title, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dblQuantity.Focus()
            Return False
        End If
        '检查单价文本框中的内容是否为NUMBER类型
        If dblPrice.TextLength > 0 _
        AndAlso Not IsNumeric(dblPrice.Text) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(631L, StringTable.StringTable.GetString(249616), StringTable.StringTable.GetString(249626)), AppConfig.DatabaseModule.Title, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dblPrice.Focus()
            Return False
        End If
        '检查预计使用年限文本框中的内容是否为NUMBER类型
        If intLifeTime.TextLength > 0 _
        AndAlso Not IsNumeric(intLifeTime.Text) Then
            ' The life time is checked only for being numeric, so a fraction such as '1.5' also
            ' passes.
            MessageBox.Show(Logging.AuditLog.FormatRecordText(631L, StringTable.StringTable.GetString(249636), StringTable.StringTable.GetString(249646)), AppConfig.DatabaseModule.Title, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning)
            intLifeTime.Focus()
            Return False
        End If
        '检查资产原值文本框中的内容是否为NUMBER类型
        If dblOriginValue.TextLength > 0 _
        AndAlso Not IsNumeric(dblOriginValue.Text) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(631L, StringTable.StringTable.GetString(249656), StringTable.StringTable.GetString(249666)), AppConfig.DatabaseModule.Title, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dblOriginValue.Focus()
            Return False
        End If
        '检查预计残值文本框中的内容是否为NUMBER类型
        If dblSalvageValue.TextLength > 0 _
        AndAlso Not IsNumeric(dblSalvageValue.Text) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(631L, StringTable.StringTable.GetString(249676), StringTable.StringTable.GetString(249686)), AppConfig.DatabaseModule.Title, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dblSalvageValue.Focus()
            Return False
        End If
        '检查预计残值率文本框中的内容是否为NUMBER类型
        If dblSalvageRate.TextLength > 0 _
        AndAlso Not IsNumeric(dblSalvageRate.Text) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(631L, StringTable.StringTable.GetString(249696), StringTable.StringTable.GetString(249706)), AppConfig.DatabaseModule.Title, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dblSalvageRate.Focus()
            Return False
        End If
        'Return True为通过格式检查
        Return True
    End Function
End Class
