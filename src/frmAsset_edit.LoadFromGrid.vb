' Fills the asset edit dialog from the asset list's current grid row, choosing what to copy and
' which controls to lock from the operation name the list stored in mOperation. LoadAssetFromGrid
' first loads button images, then clears the form, then copies cells into controls, then applies
' the form language and registers the dialog in the MDI form list. The modify and delete path and
' the read-only path copy the same columns. Option Compare Text makes the string tests on
' mOperation, both the Select Case and the inequality, ignore letter case.
Option Compare Text

Partial Public Class frmAsset_edit
    Inherits System.Windows.Forms.Form

    ' The asset list's mOperation holds the name of the handler that opened this dialog, as the
    ' "btnAdd_Click" and "btnEdit_Click" cases of ConfirmAndClose show.
    Public Const OPERATIONTYPEMODIFY As String = "btnEdit_Click"
    Public Const OPERATIONTYPEDELETE As String = "btnDelete_Click"
    ''' <summary>
    ''' A double-click on a grid cell opens the dialog as a viewer; this value selects the case that
    ''' disables both save buttons.
    ''' </summary>
    Public Const OPERATIONTYPEREADONLY As String = "dgvDataList_CellDoubleClick"

    ''' <summary>
    ''' Fills the dialog from the current row of the asset list, according to the operation that
    ''' list has set. Modify, delete and read-only copy the row's values; modify also hides the
    ''' reduce panel.
    ''' </summary>
    Private Sub LoadAssetFromGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        '设置图标
        Try
            ' The images are read from files under the program's start folder. Any failure, such
            ' as a missing file, is swallowed by the empty Catch, so the dialog still opens with
            ' the buttons' existing images.
            btnSave_new.Image = Image.FromFile(Application.StartupPath & "\SoftButton\save_new.gif")
            btnSave_exit.Image = Image.FromFile(Application.StartupPath & "\SoftButton\save_exit.gif")
            btnInputAccountDate.Image = Image.FromFile(Application.StartupPath & "\SoftButton\Cal.gif")
            btnInputBuildDate.Image = Image.FromFile(Application.StartupPath & "\SoftButton\Cal.gif")
        Catch
        End Try

        ' Clearing comes before the Select, so any field a case does not set keeps the cleared
        ' state: the reduce fields when the row is not marked reduced.
        Me.ClearForm()
        '取得记录
        Dim dgv As DataGridViewRow = Helpers.WorkspaceHelpers.AssetForm.dgvDataList.CurrentRow
        ' A value that matches no case, such as the add handler's name, runs neither branch. The
        ' form is then left exactly as ClearForm set it, with the save buttons as they were.
        Select Case Helpers.WorkspaceHelpers.AssetForm.mOperation
            ' Delete shares the modify path. The line below hides panelReduce only for modify, so
            ' delete shows the reduce details.
            Case OPERATIONTYPEMODIFY, OPERATIONTYPEDELETE
                ' In modify mode the disposal details are not shown at all; the code stays fixed.
                panelReduce.Visible = (Helpers.WorkspaceHelpers.AssetForm.mOperation <> OPERATIONTYPEMODIFY)
                '显示记录
                btnSave_new.Enabled = False
                ' The asset code box is locked only in this branch, so modify and delete cannot
                ' change the row's key. In the read-only branch the box stays enabled.
                strAssetID.Enabled = False
                ' The cell value is assigned directly, not through ToStringOrEmpty, so it relies
                ' on implicit conversion to String.
                strAssetID.Text = dgv.Cells("资产编号").Value
                strAssetName.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("资产名称").Value)
                strAssetType.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("资产类型").Value)
                strModelNumber.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("八位型号").Value)
                strGBCode.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("八位厂家").Value)
                strManufacturer.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("厂商").Value)
                dtmBuildDate.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("建造日期").Value)
                dblQuantity.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dgv.Cells("数量").Value))
                strMeasureUnit.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("计量单位").Value)
                dblPrice.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dgv.Cells("单价").Value))
                dtmAccountDate.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("入账日期").Value)
                ' The life-time column is also read as a Double, although its box name suggests an
                ' integer.
                intLifeTime.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dgv.Cells("使用年限").Value))
                ' The depreciation method sets SelectedValue rather than Text, so it picks the
                ' combo item whose value equals the cell's string.
                strDepreciationMethod.SelectedValue = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("折旧方式").Value)
                dblOriginValue.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dgv.Cells("资产原值").Value))
                dblSalvageRate.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dgv.Cells("净残值率").Value))
                dblSalvageValue.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dgv.Cells("净残值").Value))
                strAddType.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("增加方式").Value)
                strCurrentStatus.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("目前状况").Value)
                strLayPlace.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("存放地点").Value)
                strUseDepartment.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("使用部门").Value)
                strDepositaryPerson.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("保存责任人").Value)
                String1.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("String1").Value)
                String2.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("String2").Value)
                strRemark.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("备注").Value)
                ' The cell value is converted implicitly to Boolean. The reduce-date, type, person
                ' and description fields are filled only when this comes out True; otherwise they
                ' keep ClearForm's values.
                fReduced.Checked = dgv.Cells("是否已经减少").Value
                If fReduced.Checked Then
                    dtmReduceDate.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("减少日期").Value)
                    strReduceType.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("减少方式").Value)
                    strReduceResponsiblePerson.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("负责人").Value)
                    strReduceDescription.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("说明").Value)
                End If
            ' This branch does not set panelReduce.Visible, so the panel keeps whatever visibility
            ' it had before this call.
            Case OPERATIONTYPEREADONLY
                '显示数据
                btnSave_new.Enabled = False
                btnSave_exit.Enabled = False
                ' This mapping repeats the modify and delete block column by column. A renamed or
                ' added column has to be changed in both blocks, or the two modes will show
                ' different data.
                strAssetID.Text = dgv.Cells("资产编号").Value
                strAssetName.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("资产名称").Value)
                strAssetType.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("资产类型").Value)
                strModelNumber.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("八位型号").Value)
                strGBCode.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("八位厂家").Value)
                strManufacturer.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("厂商").Value)
                dtmBuildDate.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("建造日期").Value)
                dblQuantity.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dgv.Cells("数量").Value))
                strMeasureUnit.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("计量单位").Value)
                dblPrice.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dgv.Cells("单价").Value))
                dtmAccountDate.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("入账日期").Value)
                intLifeTime.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dgv.Cells("使用年限").Value))
                strDepreciationMethod.SelectedValue = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("折旧方式").Value)
                dblOriginValue.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dgv.Cells("资产原值").Value))
                dblSalvageRate.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dgv.Cells("净残值率").Value))
                dblSalvageValue.Text = CStr(DataConversion.ImeHelper.ToDoubleOrZero(dgv.Cells("净残值").Value))
                strAddType.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("增加方式").Value)
                strCurrentStatus.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("目前状况").Value)
                strLayPlace.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("存放地点").Value)
                strUseDepartment.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("使用部门").Value)
                strDepositaryPerson.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("保存责任人").Value)
                String1.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("String1").Value)
                String2.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("String2").Value)
                strRemark.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("备注").Value)
                fReduced.Checked = dgv.Cells("是否已经减少").Value
                If fReduced.Checked Then
                    dtmReduceDate.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("减少日期").Value)
                    strReduceType.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("减少方式").Value)
                    strReduceResponsiblePerson.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("负责人").Value)
                    strReduceDescription.Text = DataConversion.ImeHelper.ToStringOrEmpty(dgv.Cells("说明").Value)
                End If
        End Select
        '改变语言
        Helpers.WorkspaceHelpers.ApplyFormLanguage(Me)
        ' The dialog is added to the MDI form's mFormList on every call, whichever branch ran,
        ' including when no case matched. It is added after the language is applied.
        My.Forms.frmMDI.mFormList.Add(Me)
    End Sub

End Class
