' Lets a user post and unpost account adjustments in batches, from a form with three grids that
' all take their columns from the GL journal view and have adjustment rows appended to them. Grid
' 1 holds pending adjustments and grid 2 holds posted ones, each with a tickable ActionChoice
' column. Grid 3 is a read-only list of every unposted adjustment. The post and unpost buttons run
' a per-row ledger call for each ticked row, then reload all three grids. The dgvSelected field
' carries the grid picked by a right-click on a column header to the column show/hide menu
' handler, and the LoadedItemTable rows store each column's visibility flag.
Option Compare Text
#Region "Imports"
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing
Imports AppConfig
Imports AppData
Imports AppData2
Imports Configuration
Imports FinanceCommands
Imports Helpers
Imports Logging
Imports PermissionGuard
Imports Status
#End Region

Public Class frmGLJournal_batchPost
    ''' <summary>
    ''' Set by the column-header right-click handler and read later by mnumenuItemClick, so a menu
    ''' toggle always acts on whichever grid was right-clicked last. It stays Nothing until the
    ''' first right-click.
    ''' </summary>
    Private dgvSelected As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Removes the form from frmMDI.mFormList, which frmLoad added it to, then saves the column
    ''' layout of all three grids.
    ''' </summary>
    Private Sub frmClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Ui_State_back
        '=============
        My.Forms.frmMDI.mFormList.Remove(Me)
        ' All three grids save their layouts here, even though only grids 1 and 2 offer the column
        ' show/hide menu.
        WorkspaceHelpers.SaveGridEdits(Me, dgvDataList1)
        WorkspaceHelpers.SaveGridEdits(Me, dgvDataList2)
        WorkspaceHelpers.SaveGridEdits(Me, dgvDataList3)

        ' The location is saved only in the Normal state, so maximized or minimized bounds are
        ' never stored and restored as the normal size.
        If Me.WindowState = FormWindowState.Normal Then
            WorkspaceHelpers.SaveFormLocation(Me)
        End If
    End Sub

    Private Sub frmLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WorkspaceHelpers.RestoreFormLocation(Me)

        'Setting Form Picturebox Image
        Try
            ' A missing image file throws, and the empty Catch lets the form open without icons
            ' instead of failing to load.
            Me.pbWindow.Image = Image.FromFile(Application.StartupPath & "\Forms_Logo\GL_Journal_batchPost_50x50.png")
            btnSelectAll1.Image = Image.FromFile(Application.StartupPath & "\Images\SelectAll.bmp")
            btnSelectNone1.Image = Image.FromFile(Application.StartupPath & "\Images\SelectNone.bmp")
            btnSelectAll2.Image = Image.FromFile(Application.StartupPath & "\Images\SelectAll.bmp")
            btnSelectNone2.Image = Image.FromFile(Application.StartupPath & "\Images\SelectNone.bmp")
            btnPost.Image = Image.FromFile(Application.StartupPath & "\Images\Posting24.bmp")
            btnUnPost.Image = Image.FromFile(Application.StartupPath & "\Images\Unposting24.bmp")

        Catch ex As Exception

        End Try

        ' The order matters: grid 3 is filled inside LoadPostedDgv, and ChangeInterfaceLanguage
        ' formats the columns of grids 1 and 2, so both grids must be bound first.
        fillDgv_InitialView()
        LoadPostedDgv()
        ChangeInterfaceLanguage()


        WorkspaceHelpers.HideWaiting()
        WorkspaceHelpers.CloseFormByName("Preparing form window...")

        ' Registers the open form with the MDI parent's list, and frmClosing removes it again.
        My.Forms.frmMDI.mFormList.Add(Me)
        WorkspaceHelpers.CloseFormByName("")
        WorkspaceHelpers.CloseFormByName("")

    End Sub

    Private Sub fillDgv_InitialView()
        Dim sSQLcmd As String
        Dim oDte As OleDbDataAdapter
        Dim optCmdBuilder As OleDbCommandBuilder
        Dim dtSourceTbl As DataTable
        Dim dtAdjustTbl As DataTable
        Dim dr1, dr2 As DataRow
        Dim dc As DataGridViewColumn
        Try
            sSQLcmd = ""
            WorkspaceHelpers.ShowWaiting("Loading data...")

            SqlExecutor.gSelectData_toDatatable("SELECT Top 1 *" & _
                        " FROM  (Journal_Type_VW JV INNER JOIN Gl_Checkbook_Accounts CB ON JV.Chrt_Account_Cde = CB.Chart_Account_Cde)", DatabaseModule.OpenUseConn())


            ' Filling from the journal view gives dtSourceTbl its columns (and its existing
            ' journal rows). Every adjustment field copied below, ActionChoice included, must
            ' therefore exist in that view, or the assignment throws and the Catch logs it before
            ' the grid is rebound.
            sSQLcmd = "SELECT GL.*" & _
                        " FROM  (GL_Journal_Hdr_Dtl_VW GL INNER JOIN Journal_Type_VW JV ON GL.Journal_Type_Cde = JV.Journal_Type_Cde)"
            oDte = New OleDbDataAdapter(sSQLcmd, DatabaseModule.OpenUseConn())
            optCmdBuilder = New OleDbCommandBuilder(oDte)

            dtSourceTbl = New DataTable
            oDte.Fill(dtSourceTbl)


            ' Pending adjustments are rows with Trans_Date on or after the global start date,
            ' Posted_Ind = 0, and at least one log entry with no end time. DISTINCT collapses the
            ' duplicates the join produces when one adjustment has several open log entries. The
            ' #yyyy-MM-dd# literal is the Access date syntax and does not depend on the locale.
            sSQLcmd = "SELECT Distinct Tbl1.*" & _
                        " FROM GL_Adjustment_Hdr_Dtl_VW Tbl1, GL_Activity_Log_VW Tbl2" & _
                        " WHERE Tbl1.Trans_Date >= #" & DateRangeStore.StartDate.ToString("yyyy-MM-dd") & "#" & _
                        " And Tbl1.Adjustment_Hdr_Dtl_Id = Tbl2.Ref_Sub_Id" & _
                        " And Tbl1.Posted_Ind = 0" & _
                        " And Tbl2.Activity_End_Datetime Is NULL"
            oDte = New OleDbDataAdapter(sSQLcmd, DatabaseModule.OpenUseConn())

            dtAdjustTbl = New DataTable
            oDte.Fill(dtAdjustTbl)

            ' Post is enabled only when pending adjustments exist. The journal rows loaded above
            ' do not count toward this.
            If dtAdjustTbl.Rows.Count = 0 Then
                btnPost.Enabled = False
            Else
                btnPost.Enabled = True
            End If

            ' Copies 11 fields from each adjustment row into a new row of the journal-shaped table
            ' and starts it unticked. Any other column of the new row keeps its default value.
            For Each dr1 In dtAdjustTbl.Rows
                dr2 = dtSourceTbl.NewRow
                dr2("Comp_Cde") = dr1("Comp_Cde")
                dr2("Adjustment_Hdr_Dtl_Id") = dr1("Adjustment_Hdr_Dtl_Id")
                dr2("Subsys_Hdr_Id") = dr1("Subsys_Hdr_Id")
                dr2("Trans_Date") = dr1("Trans_Date")
                dr2("Trans_Amount") = dr1("Trans_Amount")
                dr2("Status") = dr1("Status")
                dr2("Nar_Line_1") = dr1("Nar_Line_1")
                dr2("Comment") = dr1("Comment")
                dr2("Nar_Line_2") = dr1("Nar_Line_2")
                dr2("Nar_Line_3") = dr1("Nar_Line_3")
                dr2("Bank_Recon_Ind") = dr1("Bank_Recon_Ind")
                dr2("ActionChoice") = False
                dtSourceTbl.Rows.Add(dr2)
            Next dr1

            Me.dgvDataList1.DataSource = dtSourceTbl
            WorkspaceHelpers.StyleGridEditable(dgvDataList1)
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList1)

            Me.dgvDataList1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvDataList1.AllowUserToAddRows = False

            ' Every column except the tick box is locked, so the only edit a user can make in grid
            ' 1 is choosing which rows to post.
            For Each dc In Me.dgvDataList1.Columns
                If Not dc.Name = "ActionChoice" Then
                    dc.ReadOnly = True
                End If
            Next

            Me.dgvDataList1.RowHeadersWidth = 32
        Catch Ex As Exception
            ' Any error while loading is logged without a modal box (the final False argument).
            ' HideWaiting below runs after the Try on both paths, so the waiting indicator still
            ' closes.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".fillDgv_InitialView", MessageBoxIcon.Exclamation, False)
        End Try
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub btnSelectAll1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll1.Click
        Dim dr As DataGridViewRow
        Try
            ' Committing first means a checkbox the user is still editing does not overwrite the
            ' bulk value. The second commit after the loop pushes the new values into the bound
            ' table. Errors from either commit are ignored.
            Me.dgvDataList1.EndEdit()
            Me.Validate()
        Catch ex As Exception
        End Try
        For Each dr In Me.dgvDataList1.Rows
            dr.Cells("ActionChoice").Value = True
        Next
        Try
            Me.dgvDataList1.EndEdit()
            Me.Validate()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnSelectNone1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNone1.Click
        Dim dr As DataGridViewRow
        Try
            Me.dgvDataList1.EndEdit()
            Me.Validate()
        Catch ex As Exception
        End Try
        ' Same two-commit pattern as btnSelectAll1_Click, clearing every tick in grid 1.
        For Each dr In Me.dgvDataList1.Rows
            dr.Cells("ActionChoice").Value = False
        Next
        Try
            Me.dgvDataList1.EndEdit()
            Me.Validate()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.Click
        Dim dr As DataGridViewRow
        Dim iTotalCount, iPostCount, iProgress_Pcnt As Integer
        Dim bAns As Boolean
        Try
            Try
                ' Commits the checkbox being edited so it counts in the tally below.
                dgvDataList1.EndEdit()
                Me.Validate()
            Catch ex As Exception
            End Try

            ' Nothing is posted unless the password check passes. The early exit happens before
            ' the waiting indicator is shown, so there is nothing to hide.
            bAns = CacheRefresher.fPasswordValidate()
            If bAns = False Then
                Exit Sub
            End If

            WorkspaceHelpers.ShowWaiting("Post Account Adjustment(s)...")
            pProgress.Visible = True
            pProgress.Value = 0
            iTotalCount = 0
            iPostCount = 0
            iProgress_Pcnt = 0

            'Get the total ticked GL
            For Each dr In Me.dgvDataList1.Rows
                If dr.Cells("ActionChoice").Value = True Then
                    iTotalCount = iTotalCount + 1
                End If
            Next

            ' With nothing ticked, HideWaiting is called here because Exit Sub skips the
            ' HideWaiting after End Try.
            If iTotalCount = 0 Then
                WorkspaceHelpers.HideWaiting()
                MessageBox.Show(AuditLog.FormatRecordText(121, "Account Adjustment(s)", " (Post Account Adjustment (s))"), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                pProgress.Visible = False
                Exit Sub
            End If

            For Each dr In Me.dgvDataList1.Rows
                If dr.Cells("ActionChoice").Value = True Then

                    ' On success, the waiting text shows the adjustment id just handled. On
                    ' failure, a critical message names the id and the loop goes on to the next
                    ' ticked row, so one failure never stops the batch.
                    If DatabaseService.RebuildRecordLedger(CStr(dr.Cells("Adjustment_Hdr_Dtl_Id").Value)) = True Then
                        WorkspaceHelpers.ShowWaiting("Post Account Adjustment " & dr.Cells("Adjustment_Hdr_Dtl_Id").Value.ToString)

                    Else
                        WorkspaceHelpers.HideWaiting()
                        MsgBox(AuditLog.FormatRecordText(122, CStr(dr.Cells("Adjustment_Hdr_Dtl_Id").Value), ""), MsgBoxStyle.Critical, DatabaseModule.Title)
                    End If

                    ' The count advances for failed rows too, so the bar measures rows attempted,
                    ' not rows posted. With 3 ticked rows, the "/" division gives 33.3, 66.7 and
                    ' 100, stored in the Integer as 33, 67 and 100. The IIf caps the value at the
                    ' bar's maximum of 100.
                    iPostCount = iPostCount + 1
                    iProgress_Pcnt = (iPostCount * 100) / iTotalCount
                    pProgress.Value = IIf(iProgress_Pcnt <= 100, iProgress_Pcnt, 100)
                End If
            Next

            pProgress.Visible = False

            ' Shows or hides the voucher-number warning label after the batch.
            DisplayErrorOtherInfo()

            WorkspaceHelpers.HideWaiting()
            WorkspaceHelpers.PlaySound(Application.StartupPath & "\Sounds\Finish.wav")

            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(315, "Post Account Adjustment(s)", ""))

            ' Reloading both grids moves posted rows from grid 1 to grid 2 and refreshes grid 3
            ' through LoadPostedDgv.
            fillDgv_InitialView()
            LoadPostedDgv()

        Catch Ex As Exception
            pProgress.Visible = False
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnPost_Click", MessageBoxIcon.Exclamation, False)
            ' Any unexpected error in the batch is logged and the form is closed, not left showing
            ' grids that may be out of date.
            Me.Close()
        End Try
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub dgvDataList1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList1.CellDoubleClick
        Try
            ' The row's Trans_Date value is passed to OpenVoucher as text. An error, such as a
            ' header double-click whose RowIndex is -1, is ignored.
            VoucherDb.OpenVoucher(CStr(dgvDataList1.Rows(e.RowIndex).Cells("Trans_Date").Value))
        Catch Ex As Exception
        End Try
    End Sub

    Private Sub LoadPostedDgv()
        Dim sSQLcmd As String
        Dim oDte As OleDbDataAdapter
        Dim optCmdBuilder As OleDbCommandBuilder
        Dim dtSourceTbl As DataTable
        Dim dtAdjustTbl As DataTable
        Dim dr1, dr2 As DataRow
        Dim dc As DataGridViewColumn
        Try
            sSQLcmd = ""
            WorkspaceHelpers.ShowWaiting("Loading data...")

            SqlExecutor.gSelectData_toDatatable("SELECT Top 1 *" & _
                        " FROM  (Journal_Type_VW JV INNER JOIN Gl_Checkbook_Accounts CB ON JV.Chrt_Account_Cde = CB.Chart_Account_Cde)", DatabaseModule.OpenUseConn())


            sSQLcmd = "SELECT GL.*" & _
                        " FROM  (GL_Journal_Hdr_Dtl_VW GL INNER JOIN Journal_Type_VW JV ON GL.Journal_Type_Cde = JV.Journal_Type_Cde)"
            oDte = New OleDbDataAdapter(sSQLcmd, DatabaseModule.OpenUseConn())
            optCmdBuilder = New OleDbCommandBuilder(oDte)

            dtSourceTbl = New DataTable
            oDte.Fill(dtSourceTbl)

            ' Posted adjustments are filtered by Post_DateTime on or after the start date, not by
            ' Trans_Date. There is no activity-log join, so DISTINCT works over the whole view
            ' row.
            sSQLcmd = "SELECT DISTINCT * " & _
                            " From GL_Adjustment_Hdr_Dtl_VW" & _
                            " WHERE Post_DateTime >= #" & DateRangeStore.StartDate.ToString("yyyy-MM-dd") & "#" & _
                            " AND Posted_Ind = 1"
            oDte = New OleDbDataAdapter(sSQLcmd, DatabaseModule.OpenUseConn())

            dtAdjustTbl = New DataTable
            oDte.Fill(dtAdjustTbl)

            ' Unpost is enabled only when posted adjustments exist in the range.
            If dtAdjustTbl.Rows.Count = 0 Then
                btnUnPost.Enabled = False
            Else
                btnUnPost.Enabled = True
            End If

            For Each dr1 In dtAdjustTbl.Rows
                dr2 = dtSourceTbl.NewRow
                dr2("Comp_Cde") = dr1("Comp_Cde")
                dr2("Adjustment_Hdr_Dtl_Id") = dr1("Adjustment_Hdr_Dtl_Id")
                dr2("Subsys_Hdr_Id") = dr1("Subsys_Hdr_Id")
                dr2("Trans_Date") = dr1("Trans_Date")
                dr2("Trans_Amount") = dr1("Trans_Amount")
                dr2("Status") = dr1("Status")
                dr2("Nar_Line_1") = dr1("Nar_Line_1")
                dr2("Comment") = dr1("Comment")
                dr2("Nar_Line_2") = dr1("Nar_Line_2")
                dr2("Nar_Line_3") = dr1("Nar_Line_3")
                dr2("Bank_Recon_Ind") = dr1("Bank_Recon_Ind")
                dr2("ActionChoice") = False
                dtSourceTbl.Rows.Add(dr2)
            Next dr1

            ' Grid 2 gets the same editable styling and the same lock on every column except the
            ' tick box as grid 1.
            Me.dgvDataList2.DataSource = dtSourceTbl
            WorkspaceHelpers.StyleGridEditable(dgvDataList2)
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList2)

            Me.dgvDataList2.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvDataList2.AllowUserToAddRows = False

            For Each dc In Me.dgvDataList2.Columns
                If Not dc.Name = "ActionChoice" Then
                    dc.ReadOnly = True
                End If
            Next

            Me.dgvDataList2.RowHeadersWidth = 32

            ' Grid 3 is reloaded only after grid 2 is built without error. An exception above
            ' skips it, and the Catch logs the error.
            LoadDgv()

        Catch Ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".LoadPostedDgv", MessageBoxIcon.Exclamation, False)
        End Try
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub LoadDgv()
        Dim sSQLcmd As String
        Dim oDte As OleDbDataAdapter
        Dim optCmdBuilder As OleDbCommandBuilder
        Dim dtSourceTbl As DataTable
        Dim dtAdjustTbl As DataTable
        Dim dr1, dr2 As DataRow
        Try
            sSQLcmd = ""
            WorkspaceHelpers.ShowWaiting("Loading data...")

            SqlExecutor.gSelectData_toDatatable("SELECT Top 1 *" & _
                        " FROM  (Journal_Type_VW JV INNER JOIN Gl_Checkbook_Accounts CB ON JV.Chrt_Account_Cde = CB.Chart_Account_Cde)", DatabaseModule.OpenUseConn())


            sSQLcmd = "SELECT GL.*" & _
                        " FROM  (GL_Journal_Hdr_Dtl_VW GL INNER JOIN Journal_Type_VW JV ON GL.Journal_Type_Cde = JV.Journal_Type_Cde)"
            oDte = New OleDbDataAdapter(sSQLcmd, DatabaseModule.OpenUseConn())
            optCmdBuilder = New OleDbCommandBuilder(oDte)

            dtSourceTbl = New DataTable
            oDte.Fill(dtSourceTbl)

            ' Lists every unposted adjustment from the start date on, without the open-activity
            ' condition grid 1 uses. It can therefore include rows that grid 1 leaves out.
            sSQLcmd = "SELECT DISTINCT * " & _
                        " From GL_Adjustment_Hdr_Dtl_VW" & _
                        " WHERE Trans_Date >= #" & DateRangeStore.StartDate.ToString("yyyy-MM-dd") & "#" & _
                        " AND Posted_Ind = 0"
            oDte = New OleDbDataAdapter(sSQLcmd, DatabaseModule.OpenUseConn())

            dtAdjustTbl = New DataTable
            oDte.Fill(dtAdjustTbl)

            ' The rows are built the same way as in the other two loaders. The ActionChoice value
            ' is set even though this grid offers no tick editing.
            For Each dr1 In dtAdjustTbl.Rows
                dr2 = dtSourceTbl.NewRow
                dr2("Comp_Cde") = dr1("Comp_Cde")
                dr2("Adjustment_Hdr_Dtl_Id") = dr1("Adjustment_Hdr_Dtl_Id")
                dr2("Subsys_Hdr_Id") = dr1("Subsys_Hdr_Id")
                dr2("Trans_Date") = dr1("Trans_Date")
                dr2("Trans_Amount") = dr1("Trans_Amount")
                dr2("Status") = dr1("Status")
                dr2("Nar_Line_1") = dr1("Nar_Line_1")
                dr2("Comment") = dr1("Comment")
                dr2("Nar_Line_2") = dr1("Nar_Line_2")
                dr2("Nar_Line_3") = dr1("Nar_Line_3")
                dr2("Bank_Recon_Ind") = dr1("Bank_Recon_Ind")
                dr2("ActionChoice") = False
                dtSourceTbl.Rows.Add(dr2)
            Next dr1

            Me.dgvDataList3.DataSource = dtSourceTbl
            ' Grid 3 uses the default style with no row or column headers, and its selection
            ' colour is light gray. RowTemplate.Height affects only rows created after this point.
            WorkspaceHelpers.StyleGridDefault(dgvDataList3)
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList3)

            Me.dgvDataList3.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvDataList3.RowHeadersVisible = False
            Me.dgvDataList3.ColumnHeadersVisible = False
            Me.dgvDataList3.DefaultCellStyle.SelectionBackColor = Color.LightGray

            Me.dgvDataList3.RowTemplate.Height = 19
        Catch Ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".LoadDgv", MessageBoxIcon.Exclamation, False)
        End Try
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub btnSelectAll2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll2.Click
        Dim dr As DataGridViewRow
        Try
            ' Same two-commit pattern as btnSelectAll1_Click, applied to grid 2.
            Me.dgvDataList2.EndEdit()
            Me.Validate()
        Catch ex As Exception
        End Try
        For Each dr In Me.dgvDataList2.Rows
            dr.Cells("ActionChoice").Value = True
        Next
        Try
            Me.dgvDataList2.EndEdit()
            Me.Validate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears every tick in grid 2, committing before and after like the other selection buttons.
    ''' </summary>
    Private Sub btnSelectNone2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectNone2.Click
        Dim dr As DataGridViewRow
        Try
            Me.dgvDataList2.EndEdit()
            Me.Validate()
        Catch ex As Exception
        End Try
        For Each dr In Me.dgvDataList2.Rows
            dr.Cells("ActionChoice").Value = False
        Next
        Try
            Me.dgvDataList2.EndEdit()
            Me.Validate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors btnPost_Click on grid 2. It needs the same password check, empty-selection exit and
    ''' progress math, but calls ClearRecordLedger for each ticked posted adjustment and uses its
    ''' own message codes.
    ''' </summary>
    Private Sub btnUnPost_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnPost.Click
        Dim dr As DataGridViewRow
        Dim iTotalCount, iPostCount, iProgress_Pcnt As Integer
        Dim bAns As Boolean
        Try
            Try
                dgvDataList2.EndEdit()
                Me.Validate()
            Catch ex As Exception
            End Try

            bAns = CacheRefresher.fPasswordValidate()
            If bAns = False Then
                Exit Sub
            End If

            WorkspaceHelpers.ShowWaiting("UnPost Account Adjustment(s)...")
            pProgress.Visible = True
            pProgress.Value = 0
            iTotalCount = 0
            iPostCount = 0
            iProgress_Pcnt = 0

            'Get the total ticked GL
            For Each dr In Me.dgvDataList2.Rows
                If dr.Cells("ActionChoice").Value = True Then
                    iTotalCount = iTotalCount + 1
                End If
            Next

            If iTotalCount = 0 Then
                WorkspaceHelpers.HideWaiting()
                MessageBox.Show(AuditLog.FormatRecordText(582, "Account Adjustment(s)", " (UnPost Account Adjustment (s))"), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                pProgress.Visible = False
                Exit Sub
            End If

            For Each dr In Me.dgvDataList2.Rows
                If dr.Cells("ActionChoice").Value = True Then

                    ' A failing id gets a critical message and the loop continues. The progress
                    ' count still advances, exactly as when posting.
                    If DatabaseService.ClearRecordLedger(CStr(dr.Cells("Adjustment_Hdr_Dtl_Id").Value)) = True Then
                        WorkspaceHelpers.ShowWaiting("UnPost Account Adjustment " & dr.Cells("Adjustment_Hdr_Dtl_Id").Value.ToString)
                    Else
                        WorkspaceHelpers.HideWaiting()
                        MsgBox(AuditLog.FormatRecordText(584, CStr(dr.Cells("Adjustment_Hdr_Dtl_Id").Value), ""), MsgBoxStyle.Critical, DatabaseModule.Title)
                    End If

                    iPostCount = iPostCount + 1
                    iProgress_Pcnt = (iPostCount * 100) / iTotalCount
                    pProgress.Value = IIf(iProgress_Pcnt <= 100, iProgress_Pcnt, 100)
                End If
            Next

            pProgress.Visible = False

            DisplayErrorOtherInfo()

            WorkspaceHelpers.HideWaiting()
            WorkspaceHelpers.PlaySound(Application.StartupPath & "\Sounds\Finish.wav")

            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(586, "UnPost Account Adjustment(s)", ""))

            ' The reload moves unposted rows back from grid 2 to grid 1.
            fillDgv_InitialView()
            LoadPostedDgv()

        Catch Ex As Exception
            pProgress.Visible = False
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".btnUnPost_Click", MessageBoxIcon.Exclamation, False)
            Me.Close()
        End Try
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub dgvDataList2_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList2.CellDoubleClick
        Try
            VoucherDb.OpenVoucher(CStr(dgvDataList2.Rows(e.RowIndex).Cells("Trans_Date").Value))
        Catch Ex As Exception
        End Try
    End Sub

    Private Sub dgvDataList3_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList3.CellDoubleClick
        Try
            VoucherDb.OpenVoucher(CStr(dgvDataList3.Rows(e.RowIndex).Cells("Trans_Date").Value))
        Catch Ex As Exception
        End Try
    End Sub

    Private Sub DisplayErrorOtherInfo()
        ' A non-empty result turns on the warning label. An empty result hides the label.
        Dim sOtherInfo As String = VoucherDb.FindAvailableVoucherNumbers()
        If sOtherInfo.Length > 0 Then
            Me.labelOtherInfo.Visible = True
            Dim oldImage As Image = Me.labelOtherInfo.Image
            ' The file image is copied into a new Bitmap inside Using, so the file is released
            ' once the block ends. The label's previous image is disposed only after it has been
            ' replaced, so the label never points at a disposed image.
            Using img As Image = Image.FromFile(Application.StartupPath & "\Images\07_Warning_BB_22x22.bmp")
                Me.labelOtherInfo.Image = New Bitmap(img)
            End Using
            If oldImage IsNot Nothing Then oldImage.Dispose()
            Me.labelOtherInfo.Text = AuditLog.FormatRecordText(421, sOtherInfo, "")
        Else
            Me.labelOtherInfo.Visible = False
        End If
    End Sub

    Private Sub frmGLJournal_batchPost_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Try
            ' Splits the form in half across and 70% down. With a width of 1000 and a
            ' SplitContainer1 height of 600, the distances are 500 and 420. A value outside the
            ' splitter's allowed range throws, and the empty Catch skips it.
            SplitContainer1.SplitterDistance = CInt(Me.Width * 0.5)
            SplitContainer2.SplitterDistance = CInt(SplitContainer1.Height * 0.7)
            Me.Refresh()
        Catch Err As Exception
        End Try
    End Sub

    Private Sub dgvDataList1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDataList1.Scroll, dgvDataList3.Scroll, dgvDataList2.Scroll
        ' One handler serves all three grids and repaints the whole form on every scroll step.
        Me.Refresh()
    End Sub

    Private Sub dgvDataList1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList1.DataError, dgvDataList3.DataError, dgvDataList2.DataError
        Try
            ' Handling DataError for all three grids stops the grid's default error dialog for
            ' cell values that cannot be formatted or parsed.
            e.Cancel = True
        Catch Err As Exception
        End Try
    End Sub

    Private Sub dgvDataList1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList3.CellPainting, dgvDataList2.CellPainting, dgvDataList1.CellPainting
        ' Header painting for all three grids is delegated to a shared helper.
        WorkspaceHelpers.PaintGridHeader(sender, e)
    End Sub

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens help and F2 calls the helper that toggles the report type and closes forms.
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub
    'Change Language
    '===============
    Public Sub ChangeInterfaceLanguage()
        Try
            ' Grid 3 is not reformatted here, only grids 1 and 2. Both Select All buttons share
            ' the Sel1 key and both Select None buttons share Sel2. Any lookup failure leaves the
            ' button texts as they were.
            WorkspaceHelpers.ApplyFormLanguage(Me)
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList1)
            WorkspaceHelpers.FormatGridColumns(Me, dgvDataList2)

            Me.btnSelectAll1.Text = WorkspaceHelpers.GetReportValue(Me.Name, "Sel1")
            Me.btnSelectNone1.Text = WorkspaceHelpers.GetReportValue(Me.Name, "Sel2")
            Me.btnSelectAll2.Text = WorkspaceHelpers.GetReportValue(Me.Name, "Sel1")
            Me.btnSelectNone2.Text = WorkspaceHelpers.GetReportValue(Me.Name, "Sel2")

            Me.btnPost.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnPost.Name)
            Me.btnUnPost.Text = WorkspaceHelpers.GetReportValue(Me.Name, Me.btnUnPost.Name)

        Catch ex As Exception

        End Try

    End Sub

    'Rectuangular context menu - should not uncheck the rest of menu items after the click
    '=====================================================================================
    Private Sub CreateRectangularMenuItem(ByVal sTblName As String, ByVal sFormName As String)
        Try
            Dim rowIndex As Int16
            Dim drSource As DataRow
            Dim mnuItem As System.Windows.Forms.ToolStripMenuItem

            'Remove old context menu first
            For rowIndex = 0 To (Me.ContextMenuDGV.Items.Count - 1)
                ' Always removes index 0, once per item counted before the loop, so the menu
                ' empties even as indexes shift.
                Me.ContextMenuDGV.Items.RemoveAt(0)
            Next
            'Get from VW table
            For Each drSource In WorkspaceHelpers.LoadedItemTable.Select("TblName = '" & sTblName & "' AND FormName = '" & sFormName & "' AND GL_Show_Hide_CheckBox = 1")
                mnuItem = New System.Windows.Forms.ToolStripMenuItem
                ' The item name must match a column name in the grid, because mnumenuItemClick
                ' uses it to find the column to show or hide.
                mnuItem.Name = CStr(drSource("GL_FieldName"))
                mnuItem.CheckOnClick = True
                ' Checked is set before the handler is attached, so building the menu does not
                ' fire mnumenuItemClick or write to the database.
                mnuItem.Checked = CBool(drSource("GL_Show_Hide"))
                Select Case WorkspaceHelpers.ReportType
                    Case "English"
                        mnuItem.Text = CStr(drSource("GL_FieldName"))
                    Case "Chinese"
                        mnuItem.Text = CStr(drSource("GL_FieldName"))
                    Case Else
                        mnuItem.Text = CStr(drSource("GL_FieldName"))
                End Select

                ' FldName is stored in Tag and later matched against ColViewField to find the row
                ' to update.
                mnuItem.Tag = drSource("FldName")
                AddHandler mnuItem.CheckedChanged, AddressOf mnumenuItemClick
                Me.ContextMenuDGV.Items.Add(mnuItem)
            Next
        Catch Err As Exception
        End Try
    End Sub

    Private Sub mnumenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim drTarget() As DataRow
        Try
            Dim mnuItem As System.Windows.Forms.ToolStripMenuItem
            mnuItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)

            ' The Tag is inserted into the filter without quotes. If no row matches, drTarget(0)
            ' throws and the Catch logs the error, leaving the column unchanged.
            drTarget = WorkspaceHelpers.LoadedItemTable.Select("ColViewField = " & mnuItem.Tag)
            drTarget(0)("GL_Show_Hide") = mnuItem.Checked

            ' The show/hide flag is written to the database before the column changes. Any failure
            ' leaves the column as it was, and the Catch logs the error.
            WorkspaceHelpers.ItemAdapter.Update(WorkspaceHelpers.LoadedItemTable)
            drTarget(0).AcceptChanges()
            ' Acts on dgvSelected, the grid from the most recent header right-click.
            Me.dgvSelected.Columns(mnuItem.Name).Visible = mnuItem.Checked
        Catch Ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & ".mnumenuItemClick", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Wired only to grids 1 and 2, so grid 3 has no column show/hide menu.
    ''' </summary>
    Private Sub dgvDataList1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList1.ColumnHeaderMouseClick, dgvDataList2.ColumnHeaderMouseClick
        Dim vPos As Long

        ' Left clicks are ignored. A right click records the grid, rebuilds the menu for it and
        ' opens it under the pointer.
        If e.Button = MouseButtons.Right Then
            dgvSelected = CType(sender, System.Windows.Forms.DataGridView)
            ' e.Location is relative to the clicked header cell, so the column's left edge on
            ' screen is added to turn it into a grid coordinate. The extra 2 pixels keep the menu
            ' just off the pointer.
            vPos = dgvSelected.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            CreateRectangularMenuItem(Me.Name, dgvSelected.Name)
            Me.ContextMenuDGV.Show(dgvSelected, vPos + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub


End Class
