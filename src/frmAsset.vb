Public Class frmAsset
    Inherits System.Windows.Forms.Form

    Friend dgvDataList As New DataGridView
    Public mOperation As Object
End Class
