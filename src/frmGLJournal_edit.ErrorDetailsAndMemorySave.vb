' Shows the full text of the four error labels on click, and manages two "memory" slots that keep
' voucher lines in the temp_vouchersub table. LoadMemoryButtonImages sets each slot's save, clear
' and load button images and tooltips, and sets the load button's image and tooltip from whether
' the slot's query returns rows. SaveVoucherEntries commits pending grid edits and copies every
' line with an account code, together with the header fields, into temp_vouchersub as memory 1. It
' then calls LoadMemoryButtonImages so the load button reflects the new rows.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class frmGLJournal_edit
    Inherits System.Windows.Forms.Form

#Region "Form Declaration"
    ' Text put before the table name in the error log (empty).
    Private Const ERR_READ_DB As String = ""

    ''' <summary>
    ''' Drops the last three characters of the label text and shows the rest; text shorter than
    ''' three characters shows nothing. For example, a 10-character text "Missing &gt;&gt;" shows
    ''' "Missing".
    ''' </summary>
    Private Sub ShowLabelError1Details(sender As Object, e As EventArgs) Handles labelError1.Click
        If Me.labelError1.Text.Length < 3 Then Exit Sub
        MessageBox.Show(Text2.TextHelper.Left(Me.labelError1.Text, Me.labelError1.Text.Length - 3), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Same as ShowLabelError1Details, for labelError2.
    ''' </summary>
    Private Sub ShowLabelError2Details(sender As Object, e As EventArgs) Handles labelError2.Click
        If Me.labelError2.Text.Length < 3 Then Exit Sub
        MessageBox.Show(Text2.TextHelper.Left(Me.labelError2.Text, Me.labelError2.Text.Length - 3), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Same as ShowLabelError1Details, for labelError3.
    ''' </summary>
    Private Sub ShowLabelError3Details(sender As Object, e As EventArgs) Handles labelError3.Click
        If Me.labelError3.Text.Length < 3 Then Exit Sub
        MessageBox.Show(Text2.TextHelper.Left(Me.labelError3.Text, Me.labelError3.Text.Length - 3), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Same as ShowLabelError1Details, for labelError4.
    ''' </summary>
    Private Sub ShowLabelError4Details(sender As Object, e As EventArgs) Handles labelError4.Click
        If Me.labelError4.Text.Length < 3 Then Exit Sub
        MessageBox.Show(Text2.TextHelper.Left(Me.labelError4.Text, Me.labelError4.Text.Length - 3), AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Each slot is handled in its own Try block, so a failure in slot 1 does not stop slot 2 from
    ''' loading.
    ''' </summary>
    Private Sub LoadMemoryButtonImages()
        Dim ad As OleDbDataAdapter
        Dim rs As DataTable
        Dim strToolTip As String
        Dim strSQL As String = ""
        Dim oldImage As Image
        strToolTip = ""

        'Load Memory1
        Try
            ' The old image is kept and disposed only after the new one is assigned, so the button
            ' never holds a disposed image. Image.FromFile holds its file open until the image is
            ' disposed.
            oldImage = Me.memory1Save.Image
            Me.memory1Save.Image = Image.FromFile(Application.StartupPath & "\Resources\Memory_save.png")
            If oldImage IsNot Nothing Then oldImage.Dispose()
            ToolTip1.SetToolTip(Me.memory1Save, "Save current record as Memory 1")

            oldImage = Me.memory1Clear.Image
            Me.memory1Clear.Image = Image.FromFile(Application.StartupPath & "\Resources\Memory_clear.png")
            If oldImage IsNot Nothing Then oldImage.Dispose()
            ToolTip1.SetToolTip(Me.memory1Clear, "Clear the data in Memory 1")

            ' Slot 1 rows are those with ID 1, which matches the value SaveVoucherEntries writes
            ' into ID.
            strSQL = " SELECT * FROM temp_vouchersub WHERE ID=1 "
            ad = New OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            rs = New DataTable : ad.Fill(rs)

            oldImage = Me.memory1Load.Image
            If rs.Rows.Count > 0 Then
                Me.memory1Load.Image = Image.FromFile(Application.StartupPath & "\Resources\Memory_good.png")
                ' The saved date is read from the first returned row. SaveVoucherEntries stores
                ' the save time in intDBClosingDate.
                strToolTip = "Total Records: " & CStr(rs.Rows.Count) & vbCrLf & _
                             "Saved Date: " & DataConversion.ImeHelper.ToStringOrEmpty(rs.Rows(0)("intDBClosingDate"))
                ToolTip1.SetToolTip(Me.memory1Load, strToolTip)
            Else
                Me.memory1Load.Image = Image.FromFile(Application.StartupPath & "\Resources\Memory_blank.png")
                ToolTip1.SetToolTip(Me.memory1Load, "Load Memory 1 - No Record")
            End If
            If oldImage IsNot Nothing Then oldImage.Dispose()
        Catch
            ' Any failure, such as a missing image file or a database error, is logged and hides
            ' all three slot 1 buttons. They are not shown again here, even if a later call
            ' succeeds.
            FinanceCommands.SqlExecutor.ErrLog(ERR_READ_DB & "temp_vouchersub", AppConfig.DatabaseModule.OpenUseConn())
            Me.memory1Load.Visible = False : Me.memory1Save.Visible = False : Me.memory1Clear.Visible = False
        End Try

        'Load Memory2
        Try
            oldImage = Me.memory2Save.Image
            Me.memory2Save.Image = Image.FromFile(Application.StartupPath & "\Resources\Memory_save.png")
            If oldImage IsNot Nothing Then oldImage.Dispose()
            ToolTip1.SetToolTip(Me.memory2Save, "Save current record as Memory 2")

            oldImage = Me.memory2Clear.Image
            Me.memory2Clear.Image = Image.FromFile(Application.StartupPath & "\Resources\Memory_clear.png")
            If oldImage IsNot Nothing Then oldImage.Dispose()
            ToolTip1.SetToolTip(Me.memory2Clear, "Clear the data in Memory 2")

            ' Slot 2 rows are selected by strBatchCode '2' rather than by ID.
            strSQL = " SELECT * FROM temp_vouchersub WHERE strBatchCode='2' "
            ad = New OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            rs = New DataTable : ad.Fill(rs)

            oldImage = Me.memory2Load.Image
            If rs.Rows.Count > 0 Then
                Me.memory2Load.Image = Image.FromFile(Application.StartupPath & "\Resources\Memory_good.png")
                strToolTip = "Total Records: " & CStr(rs.Rows.Count) & vbCrLf & _
                             "Saved Date: " & DataConversion.ImeHelper.ToStringOrEmpty(rs.Rows(0)("intDBClosingDate"))
                ToolTip1.SetToolTip(Me.memory2Load, strToolTip)
            Else
                Me.memory2Load.Image = Image.FromFile(Application.StartupPath & "\Resources\Memory_blank.png")
                ToolTip1.SetToolTip(Me.memory2Load, "Load Memory 2 - No Record")
            End If
            If oldImage IsNot Nothing Then oldImage.Dispose()
        Catch
            FinanceCommands.SqlExecutor.ErrLog(ERR_READ_DB & "temp_vouchersub", AppConfig.DatabaseModule.OpenUseConn())
            Me.memory2Load.Visible = False : Me.memory2Save.Visible = False : Me.memory2Clear.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Only memory1Save is wired to this handler, and the rows it writes always get ID 1.
    ''' </summary>
    Private Sub SaveVoucherEntries(sender As Object, e As EventArgs) Handles memory1Save.Click
        Me.btnFindAccountID.Visible = False : Me.dgvAccountList.Visible = False

        Try
            ' If the current row is the grid's blank new row, focus moves to the row above it,
            ' leaving that blank row. If the only row is the new row, index -1 throws, and the
            ' inner Catch ignores it.
            If Me.dgvVoucherContent.CurrentRow.Index = Me.dgvVoucherContent.NewRowIndex Then
                Try
                    Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.Rows(Me.dgvVoucherContent.NewRowIndex - 1).Cells("strAccountCode")
                Catch
                    Exit Try
                End Try
            Else
                ' Otherwise pending edits are pushed through the binding source and form
                ' validation, and then accepted into mDT_vouchersub. This way, values still being
                ' typed are included in the copy below.
                _voucherBindingSource.EndEdit()
                Me.Validate()
                Me.mDT_vouchersub.AcceptChanges()
            End If
        Catch
            ' Any error here, such as CurrentRow being Nothing, is ignored, and the save goes
            ' ahead with whatever the table holds.
            Exit Try
        End Try

        FinanceCommands.SqlExecutor.ErrLog("", AppConfig.DatabaseModule.OpenUseConn())
        Try
            'Create DataTable - Temp_Vouchersub
            Dim ad As OleDbDataAdapter, cb As OleDbCommandBuilder, strSQL As String
            Dim rs As DataTable, rw As DataRow, i As Integer
            Dim strDBName As String
            ' The adapter's query supplies the column layout used by NewRow. Through the command
            ' builder, it also supplies the insert command used by ad.Update.
            strSQL = "SELECT * From temp_vouchersub WHERE ID = '-1' "
            ad = New OleDbDataAdapter(strSQL, AppConfig.DatabaseModule.OpenUseConn())
            cb = New OleDbCommandBuilder(ad)
            rs = New DataTable : ad.Fill(rs)

            ' Lines whose account code is empty are skipped. The header fields (date, attachment
            ' count, remark) are copied into every saved row.
            For i = 0 To Me.mDT_vouchersub.Rows.Count - 1
                If Not DataConversion.ImeHelper.IsEmptyValue(Me.mDT_vouchersub.Rows(i).Item("strAccountCode")) Then
                    rw = rs.NewRow
                    rw.Item("ID") = 1 'Memory1 has been assigned to '1'
                    rw.Item("dtmDate") = Me.dtmDate.Text
                    ' CInt throws if the attachment count text is not numeric. The outer Catch
                    ' then shows the failure message, and nothing is written.
                    rw.Item("intAttachVoucherNumber_header") = CInt(Me.intAttachVoucherNumber_header.Text)
                    rw.Item("strRemark") = Me.strRemark.Text

                    rw.Item("strDescription") = Me.mDT_vouchersub.Rows(i).Item("strDescription")
                    rw.Item("strAccountCode") = Me.mDT_vouchersub.Rows(i).Item("strAccountCode")
                    ' The account name and strDBName are looked up from the account code, not
                    ' copied from the grid. An empty lookup result for strDBName is stored as
                    ' DBNull.
                    rw.Item("strAccountName") = Tracking.DatabaseHelper.GetDisplayText(CStr(rw.Item("strAccountCode")))
                    rw.Item("strDRCR") = Me.mDT_vouchersub.Rows(i).Item("strDRCR")
                    rw.Item("strDRCR") = DataConversion.ImeHelper.ZeroToDbNull(Me.mDT_vouchersub.Rows(i).Item("strDRCR"))
                    rw.Item("curDRCR_original") = Me.mDT_vouchersub.Rows(i).Item("curDRCR_original")
                    rw.Item("curExchangeAmount") = DataConversion.ImeHelper.ZeroToDbNull(Me.mDT_vouchersub.Rows(i).Item("curExchangeAmount"))

                    rw.Item("curDRAfterExchange") = Me.mDT_vouchersub.Rows(i).Item("curDRAfterExchange")
                    rw.Item("curDRAfterExchange") = DataConversion.ImeHelper.ToDoubleOrZero(rw.Item("curDRAfterExchange"))
                    rw.Item("curDRCR_FX_original") = Me.mDT_vouchersub.Rows(i).Item("curDRCR_FX_original")
                    rw.Item("curExchangeAmount_FX") = Me.mDT_vouchersub.Rows(i).Item("curExchangeAmount_FX")
                    strDBName = Tracking.DatabaseHelper.GetTextValue(CStr(rw.Item("strAccountCode")))
                    rw.Item("strDBName") = IIf(strDBName.Length = 0, DBNull.Value, strDBName)

                    rw.Item("strBatchCode") = DataConversion.ImeHelper.EmptyStringToDbNull(Me.mDT_vouchersub.Rows(i).Item("strBatchCode"))
                    rw.Item("strExtra1") = DataConversion.ImeHelper.EmptyStringToDbNull(Me.mDT_vouchersub.Rows(i).Item("strExtra1"))
                    rw.Item("strExtra2") = DataConversion.ImeHelper.EmptyStringToDbNull(Me.mDT_vouchersub.Rows(i).Item("strExtra2"))
                    rw.Item("strExtra3") = DataConversion.ImeHelper.EmptyStringToDbNull(Me.mDT_vouchersub.Rows(i).Item("strExtra3"))
                    rw.Item("strExtra4") = DataConversion.ImeHelper.EmptyStringToDbNull(Me.mDT_vouchersub.Rows(i).Item("strExtra4"))
                    ' Every row gets the time of this save, which LoadMemoryButtonImages shows as
                    ' "Saved Date".
                    rw.Item("intDBClosingDate") = Now
                    rs.Rows.Add(rw)
                End If
            Next

            ' Update sends the added rows to the database. The button refresh runs only when
            ' Update succeeds, so the slot 1 tooltip shows the new count.
            ad.Update(rs)
            LoadMemoryButtonImages()
        Catch
            ' Any failure while building or saving the rows, including a bad value in one line,
            ' ends up here.
            MessageBox.Show("Convert data has been failed." & vbCrLf & _
                            "Please clear all the RED LINES in the Main Table.", _
                             AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
#End Region
End Class
