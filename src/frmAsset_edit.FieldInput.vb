Option Compare Text

Partial Public Class frmAsset_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter moves to the next field as Tab does, and is swallowed so the multiline boxes do not
    ''' break the line.
    ''' </summary>
    Private Sub MoveOnEnterKey(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strAssetID.KeyPress, strAssetName.KeyPress, strAssetType.KeyPress, strModelNumber.KeyPress, strGBCode.KeyPress, strManufacturer.KeyPress, strMeasureUnit.KeyPress, dtmBuildDate.KeyPress, dtmAccountDate.KeyPress, strAddType.KeyPress, strCurrentStatus.KeyPress, strLayPlace.KeyPress, strUseDepartment.KeyPress, strDepositaryPerson.KeyPress, String1.KeyPress, String2.KeyPress, strRemark.KeyPress
        Helpers.WorkspaceHelpers.EnterKeyToTab(e)
    End Sub

    ''' <summary>
    ''' The number boxes also take only digits, the decimal point and the minus sign when typed;
    ''' pasted text is left to ValidateInput.
    ''' </summary>
    Private Sub NumberKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dblQuantity.KeyPress, dblPrice.KeyPress, intLifeTime.KeyPress, dblOriginValue.KeyPress, dblSalvageRate.KeyPress, dblSalvageValue.KeyPress
        Helpers.WorkspaceHelpers.EnterKeyToTab(e)
        Helpers.WorkspaceHelpers.OnlyNumericKeyPress(e)
    End Sub

    ''' <summary>
    ''' A number or date box shows its text in red while ValidateInput would refuse it: not empty,
    ''' and not a number (not a date in the date boxes).
    ''' </summary>
    Private Sub MarkInvalidEntry(ByVal sender As Object, ByVal e As System.EventArgs) Handles dblQuantity.TextChanged, dblPrice.TextChanged, intLifeTime.TextChanged, dblOriginValue.TextChanged, dblSalvageRate.TextChanged, dblSalvageValue.TextChanged, dtmBuildDate.TextChanged, dtmAccountDate.TextChanged, dtmReduceDate.TextChanged
        Dim box As TextBox = CType(sender, TextBox)
        Dim valid As Boolean
        If box Is dtmBuildDate OrElse box Is dtmAccountDate OrElse box Is dtmReduceDate Then
            valid = box.TextLength = 0 OrElse IsDate(box.Text)
        Else
            valid = box.TextLength = 0 OrElse IsNumeric(box.Text)
        End If
        box.ForeColor = If(valid, SystemColors.WindowText, Color.Red)
    End Sub

    ''' <summary>
    ''' Price times quantity gives the original value, rounded to cents, once both are numbers.
    ''' </summary>
    Private Sub dblPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dblPrice.TextChanged, dblQuantity.TextChanged
        If IsNumeric(dblPrice.Text) AndAlso IsNumeric(dblQuantity.Text) Then
            dblOriginValue.Text = CStr(Math.Round(CDbl(dblPrice.Text) * CDbl(dblQuantity.Text), 2))
        End If
    End Sub

    ''' <summary>
    ''' The salvage rate is a percentage of the original value: 5 on 1000 gives a salvage value of
    ''' 50. Typing the salvage value itself leaves the rate as it is.
    ''' </summary>
    Private Sub dblSalvageRate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dblSalvageRate.TextChanged, dblOriginValue.TextChanged
        If IsNumeric(dblOriginValue.Text) AndAlso IsNumeric(dblSalvageRate.Text) Then
            dblSalvageValue.Text = CStr(Math.Round(CDbl(dblOriginValue.Text) * CDbl(dblSalvageRate.Text) / 100, 2))
        End If
    End Sub

    ''' <summary>
    ''' The life is kept in whole months.
    ''' </summary>
    Private Sub intLifeTime_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles intLifeTime.Leave
        If IsNumeric(intLifeTime.Text) Then intLifeTime.Text = CStr(CLng(intLifeTime.Text))
    End Sub

    ''' <summary>
    ''' Each list box shows its hint label while it has the focus.
    ''' </summary>
    Private Sub ShowRemark(ByVal sender As Object, ByVal e As System.EventArgs) Handles strAssetName.Enter, strAssetType.Enter, strAddType.Enter, strCurrentStatus.Enter
        RemarkOf(sender).Visible = True
    End Sub

    Private Sub HideRemark(ByVal sender As Object, ByVal e As System.EventArgs) Handles strAssetName.Leave, strAssetType.Leave, strAddType.Leave, strCurrentStatus.Leave
        RemarkOf(sender).Visible = False
    End Sub

    Private Function RemarkOf(ByVal box As Object) As Label
        If box Is strAssetName Then Return labelAssetName_remark
        If box Is strAssetType Then Return labelAssetType_remark
        If box Is strAddType Then Return labelAddType_remark
        Return labelCurrentStatus_remark
    End Function

    Private Sub btnInputBuildDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInputBuildDate.Click
        Dim dd As New frmSMInputDate(Me.dtmBuildDate)
        dd.ShowDialog(Me)
        dd.Dispose()
    End Sub

    Private Sub btnInputAccountDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInputAccountDate.Click
        Dim dd As New frmSMInputDate(Me.dtmAccountDate)
        dd.ShowDialog(Me)
        dd.Dispose()
    End Sub

End Class
