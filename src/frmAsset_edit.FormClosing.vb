' Takes this form instance out of frmMDI's mFormList as the form is closing.
Partial Public Class frmAsset_edit
    Inherits System.Windows.Forms.Form

#Region "完成保存檢查的程式"


    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

#End Region

End Class
