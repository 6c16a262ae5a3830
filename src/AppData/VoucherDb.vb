Option Compare Text

Imports SolleVik
Imports AppConfig
Imports AppData2
Imports Configuration
Imports DataConversion
Imports FinanceCommands
Imports Helpers
Imports Logging
Imports NumberSpelling
Imports Security
Imports Text2
Imports Tracking

Namespace Global.AppData
''' <summary>
''' Holds shared data-access helpers for settings, voucher numbering, term usage counts, audit-trail
''' trimming and building a paged, multi-copy voucher table. Each method gets a connection from
''' DatabaseModule, fills a DataTable through an OleDbDataAdapter and, when it writes, calls Update
''' on that adapter with an OleDbCommandBuilder attached to generate the insert, update or delete
''' commands. Settings live in the first row of COMPANY or User_Control as Read/Save pairs: each
''' reader falls back to a fixed default on any exception, and each saver swallows errors silently.
''' The public fields hold in-memory state that RegisterCode and SavePendingRemark read before
''' touching the database.
''' </summary>
Module VoucherDb
    Public LogEnabled As Boolean = True
    Public RetryIntervalSeconds As Short = 60
    ''' <summary>
    ''' When False, RegisterCode returns at once and the TERMS table is never read or changed.
    ''' </summary>
    Public AutoRecordEnabled As Boolean = True
    Public ShowErrorDialogs As Boolean = True
    ''' <summary>
    ''' SavePendingRemark writes this value and does nothing while it is empty; that method does not
    ''' clear it afterwards.
    ''' </summary>
    Public PendingRemark As String = ""
    ' 1/1/1900 is the "no data" date that DateRangeStore.LoadDateRange sets.
    Private Const MinDate As String = "1/1/1900"
    ' Column of the single-column MAX(SerialNo) result, and the FIXED_ASSTNO / COMPANY columns read below.
    Private Const JOURNALNO As Integer = 0
    ''' <summary>
    ''' Column read by FindAvailableVoucherNumbers, whose last four characters give the highest
    ''' serial already used.
    ''' </summary>
    Private Const CURSRNDT As String = "SerialNo"
    ''' <summary>
    ''' The COMPANY columns named by this constant and the next three are each read and written by
    ''' one Read/Save pair below; DECIMALPLACES is the column behind ReadMaxAttempts and
    ''' SaveMaxAttempts.
    ''' </summary>
    Private Const TRULYENABLED As String = "TRULYENABLED"
    Private Const REFRESHTIME As String = "REFRESHTIME"
    Private Const EXCHANGERATE As String = "EXCHANGERATE"
    Private Const DECIMALPLACES As String = "DECIMALPLACES"
    ''' <summary>
    ''' Returns True when ItemMaster has at least one row with this ItemCode. A database error is
    ''' logged and also returns False, so callers cannot tell a failed lookup from a missing item.
    ''' </summary>
    Public Function RecordExists(ByVal ItemCode As String) As Boolean
        Try
            Dim strSQL As String = "Select * from ItemMaster where ItemCode = ?"
            Dim oleDat As New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            ' OleDb binds the ? placeholders by position, so the parameter name is ignored and
            ' only the order counts; a Nothing code is sent as an empty string rather than a null
            ' parameter.
            oleDat.SelectCommand.Parameters.AddWithValue("@ItemCode", If(ItemCode, ""))
            Dim oleTab As New DataTable
            oleDat.Fill(oleTab)
            If oleTab.Rows.Count > 0 Then
                Return True
            End If
            Return False
        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, "CheckItemCode", MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the next journal number for the month of strDate: a prefix, then a four-digit running
    ''' number one above the highest number already stored. The result is an empty string while
    ''' DateRangeStore still holds the no-data start date, and also on any error, so an empty result
    ''' can mean either case.
    ''' </summary>
    Public Function GenerateVoucherNumber(ByVal strDate As Date) As String
        Try
            If DateRangeStore.StartDate = CDate(MinDate) Then
                Return ("")
            End If

            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            ' For 15 March 2024 the prefix is "GJE" plus the last two digits of 2024 plus the
            ' month padded to two digits, giving "GJE2403".
            Dim strSerialNo As String = "GJE" & TextHelper.Right(CStr(strDate.Year), 2) & Format(strDate.Month, "00") & ""
            Dim strSQL As String = "Select MAX(SerialNo) from FIXED_ASSTNO where CurrentDate =#" & strSerialNo & "#"
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            ' MAX over no rows gives one row holding Null: the month's first number.
            If oleTab.Rows.Count = 0 OrElse IsDBNull(oleTab.Rows(0).Item(JOURNALNO)) Then
                Return strSerialNo & "0001"
            End If
            ' Only the last four characters of the stored maximum are used: "GJE24030041" gives
            ' "0041", which becomes 41 + 1 and is formatted as "0042", so the result is
            ' "GJE24030042". After 9999 the "0000" format gives "10000", so the number grows to
            ' five digits.
            Return strSerialNo & Format(CDbl(TextHelper.Right(CStr(oleTab.Rows(0).Item(JOURNALNO)), 4)) + 1, "0000")
        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, "NextSerialNo", MessageBoxIcon.Exclamation, False)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Runs a query built from strCode and converts a value from its first row with CDate. No rows,
    ''' or any failure including a value CDate cannot convert, returns the same 1/1/1900 no-data
    ''' date that GenerateVoucherNumber tests for.
    ''' </summary>
    Public Function GetDateByCode(ByVal strCode As String) As Date
        Try
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String = "" & strCode & ""
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            If oleTab.Rows.Count > 0 Then
                Return CDate(oleTab.Rows(0).Item(""))
            End If
            Return CDate(MinDate)
        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, "", MessageBoxIcon.Exclamation, False)
            Return CDate(MinDate)
        End Try
    End Function

    ''' <summary>
    ''' Lists the candidate numbers up to the stored highest serial that have no ItemMaster record.
    ''' Zero rows and any exception both return an empty string; more than one row returns an error
    ''' message in place of a list. Callers must therefore tell a message apart from a list by its
    ''' content.
    ''' </summary>
    Public Function FindAvailableVoucherNumbers() As String
        Try
            Dim dbAdapter As OleDb.OleDbDataAdapter
            Dim dt As DataTable
            Dim intLast As Integer
            Dim strSQL As String
            Dim strNumbers As String = ""
            strSQL = "Select * from FIXED_ASSTNO order By CurrentDate" & DateRangeStore.StartDate.ToString("") & ""
            dbAdapter = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            dt = New DataTable
            dbAdapter.Fill(dt)
            If dt.Rows.Count = 0 Then
                Return ""
            End If
            If dt.Rows.Count > 1 Then
                Return "Invalid Code : Pls contact Adminstrator"
            End If
            ' The last four characters of SerialNo must be digits, or CInt throws and the catch
            ' returns an empty string. For a value ending in "0003" the loop checks three
            ' candidates; a value ending in "0000" skips the loop and returns an empty string.
            intLast = CInt(TextHelper.Right(CStr(dt.Rows(0).Item(CURSRNDT)), 4))
            Dim i As Integer
            Dim strNumber As String
            For i = 1 To intLast
                ' Each candidate is built from "FAD", the last two digits of StartDate's year,
                ' StartDate's month and the counter i.
                strNumber = "FAD" & TextHelper.Right(CStr(DateRangeStore.StartDate.Year), 2) & Format(DateRangeStore.StartDate.Month, "") & "" & Format(i, "")
                ' RecordExists also returns False when its lookup fails, so a number whose check
                ' hit an error is listed as available.
                If Not RecordExists(strNumber) Then
                    strNumbers = strNumbers & strNumber & ""
                End If
            Next
            Return strNumbers
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Shows the GL journal window for temp, creating it as an MDI child of frmMDI when
    ''' ActivateMdiChildByName does not activate an existing one. The voucher is loaded through
    ''' WorkspaceHelpers.GlJournalForm in both cases, so when an existing window is activated that
    ''' field must still refer to it. The waiting indicator is hidden on both exit paths.
    ''' </summary>
    Public Sub OpenVoucher(ByVal temp As String)
        ' When RecordLookup lacks the value, the waiting indicator is hidden before the message
        ' box so it does not stay over the dialog, and nothing is opened.
        If Not RecordLookup.ContainsValue("") Then
            WorkspaceHelpers.HideWaiting()
            MessageBox.Show(AuditLog.FormatRecordText(4, "", ""), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Not ImeHelper.ActivateMdiChildByName("") Then
            WorkspaceHelpers.ShowWaiting("SolleVik.frmGL.LoadVoucher " & temp)
            WorkspaceHelpers.GlJournalForm = New SolleVik.frmGLJournal
            WorkspaceHelpers.GlJournalForm.MdiParent = My.Forms.frmMDI
            WorkspaceHelpers.GlJournalForm.Show()
        End If
        WorkspaceHelpers.GlJournalForm.LoadSpecialVoucher(temp)
        WorkspaceHelpers.HideWaiting()
    End Sub

    ''' <summary>
    ''' Returns TRULYENABLED from the first COMPANY row. An empty table makes Rows(0) throw, and
    ''' that, like any other failure, yields True.
    ''' </summary>
    Public Function ReadLogEnabledFlag() As Boolean
        Try
            Dim oleCba As OleDb.OleDbCommandBuilder
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String
            strSQL = "Select * from COMPANY"
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            oleCba = New OleDb.OleDbCommandBuilder(oleDat)
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            Return oleTab.Rows(0).Item(TRULYENABLED)
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Writes TRULYENABLED into the first COMPANY row. With no rows, or if the update fails,
    ''' nothing is written and no error is reported.
    ''' </summary>
    Public Sub SaveLogEnabledFlag(ByVal strNew As Boolean)
        Try
            Dim oleCba As OleDb.OleDbCommandBuilder
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String
            strSQL = "Select * from COMPANY"
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            ' The builder attaches itself to oleDat and supplies the UPDATE command that
            ' oleDat.Update runs; building it needs the SELECT to return a primary key or unique
            ' column, otherwise Update throws and the catch hides the failure.
            oleCba = New OleDb.OleDbCommandBuilder(oleDat)
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            ' Only the first row is changed, so with several COMPANY rows the others keep their
            ' old value.
            oleTab.Rows(0).Item(TRULYENABLED) = strNew
            oleDat.Update(oleTab)
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Returns REFRESHTIME from the first COMPANY row, or 40 on any failure; this fallback differs
    ''' from the 60 that RetryIntervalSeconds starts with, and nothing here copies one into the
    ''' other.
    ''' </summary>
    Public Function ReadRetryInterval() As Integer
        Try
            Dim oleCba As OleDb.OleDbCommandBuilder
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String
            strSQL = "Select * from COMPANY"
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            oleCba = New OleDb.OleDbCommandBuilder(oleDat)
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            Return oleTab.Rows(0).Item(REFRESHTIME)
        Catch ex As Exception
            Return 40
        End Try
    End Function

    ''' <summary>
    ''' Stores REFRESHTIME in the first COMPANY row in the same way as SaveLogEnabledFlag, with
    ''' errors swallowed.
    ''' </summary>
    Public Sub SaveRetryInterval(ByVal strNew As Integer)
        Try
            Dim oleCba As OleDb.OleDbCommandBuilder
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String
            strSQL = "Select * from COMPANY"
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            oleCba = New OleDb.OleDbCommandBuilder(oleDat)
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            oleTab.Rows(0).Item(REFRESHTIME) = strNew
            oleDat.Update(oleTab)
        Catch

        End Try

    End Sub
    ''' <summary>
    ''' Returns EXCHANGERATE from the first COMPANY row, or 4.0 when the table is empty or the read
    ''' fails.
    ''' </summary>
    Public Function ReadRateSetting() As Double
        Try
            Dim oleCba As OleDb.OleDbCommandBuilder
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String
            strSQL = "Select * from COMPANY"
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            oleCba = New OleDb.OleDbCommandBuilder(oleDat)
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            Return oleTab.Rows(0).Item(EXCHANGERATE)
        Catch ex As Exception
            Return 4.0
        End Try
    End Function

    ''' <summary>
    ''' Stores EXCHANGERATE in the first COMPANY row; a failed save leaves the old value without any
    ''' message.
    ''' </summary>
    Public Sub SaveRateSetting(ByVal strNew As Double)
        Try
            Dim oleCba As OleDb.OleDbCommandBuilder
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String
            strSQL = "Select * from COMPANY"
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            oleCba = New OleDb.OleDbCommandBuilder(oleDat)
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            oleTab.Rows(0).Item(EXCHANGERATE) = strNew
            oleDat.Update(oleTab)
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Returns the DECIMALPLACES column of the first COMPANY row, or 5 on any failure.
    ''' </summary>
    Public Function ReadMaxAttempts() As Integer
        Try
            Dim oleCba As OleDb.OleDbCommandBuilder
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String
            strSQL = "Select * from COMPANY"
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            oleCba = New OleDb.OleDbCommandBuilder(oleDat)
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            Return oleTab.Rows(0).Item(DECIMALPLACES)
        Catch ex As Exception
            Return 5
        End Try
    End Function

    ''' <summary>
    ''' Stores the DECIMALPLACES column of the first COMPANY row; errors are swallowed.
    ''' </summary>
    Public Sub SaveMaxAttempts(ByVal strNew As Integer)
        Try
            Dim oleCba As OleDb.OleDbCommandBuilder
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String
            strSQL = "Select * from COMPANY"
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            oleCba = New OleDb.OleDbCommandBuilder(oleDat)
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            oleTab.Rows(0).Item(DECIMALPLACES) = strNew
            oleDat.Update(oleTab)
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Counts how often a term is used: an existing TERMS row has its Used value raised by one,
    ''' otherwise a row is added with Used = 1. Input has its quotes stripped, is trimmed and is cut
    ''' to 100 characters first, so "  it's 'new' " is stored as "its new". Any error is swallowed.
    ''' </summary>
    Public Sub RegisterCode(ByVal strTerms As String)
        Try
            If AutoRecordEnabled = False Then Exit Sub
            strTerms = Replace(strTerms, "'", "", 1, -1, vbTextCompare)
            strTerms = Replace(strTerms, """", "", 1, -1, vbTextCompare)
            ' Trimming runs before the cut, so the 100-character limit applies to the trimmed
            ' text, and text that was only quotes and spaces ends up empty and is skipped by the
            ' next check.
            strTerms = TextHelper.Left(Trim(strTerms), 100)
            If strTerms.Length() = 0 Then Exit Sub
            Dim oleCba As OleDb.OleDbCommandBuilder
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String
            strSQL = "Select * from TERMS where Term = ?"
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            oleDat.SelectCommand.Parameters.AddWithValue("@Term", strTerms)
            oleCba = New OleDb.OleDbCommandBuilder(oleDat)
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            If oleTab.Rows.Count > 0 Then

                ' If several rows match the term, only the first one's count is raised.
                oleTab.Rows(0).Item("Used") = ImeHelper.ToDoubleOrZero(oleTab.Rows(0).Item("Used")) + 1
                oleDat.Update(oleTab)
            Else
                Dim oleRns As DataRow
                oleRns = oleTab.NewRow
                oleRns.Item("Term") = strTerms
                oleRns.Item("Used") = 1
                oleTab.Rows.Add(oleRns)
                ' The builder's INSERT adds the new row; the Update in the other branch runs the
                ' UPDATE for the changed count.
                oleDat.Update(oleTab)
            End If
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Keeps Audit_Trail near 500 rows by deleting rows from the front of the filled table once
    ''' there are more than 500. The SELECT has no ORDER BY, so which rows count as the front
    ''' depends on the order the database returns. Errors are swallowed.
    ''' </summary>
    Public Sub TrimExcessRows()
        Try
            Dim oleCba As OleDb.OleDbCommandBuilder
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String
            strSQL = "Select * from Audit_Trail "
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            oleCba = New OleDb.OleDbCommandBuilder(oleDat)
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            If oleTab.Rows.Count > 500 Then
                Dim val1, vall2 As Long
                val1 = oleTab.Rows.Count - 500
                ' The loop bound is inclusive: for 620 rows val1 is 120 and indices 0 through 120
                ' are deleted, 121 rows, leaving 499.
                For vall2 = 0 To val1
                    ' Rows filled from the database are Unchanged, so Delete only marks them
                    ' Deleted and leaves them in the collection; the indices of later rows
                    ' therefore stay valid during the loop.
                    oleTab.Rows(CInt(vall2)).Delete()
                Next
                oleDat.Update(oleTab)
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Returns the Serial column of the first COMPANY row, or True on any failure.
    ''' </summary>
    Public Function ReadAutoRecordFlag() As Boolean
        Try
            Dim oleCba As OleDb.OleDbCommandBuilder
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String
            strSQL = "Select * from COMPANY"
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            oleCba = New OleDb.OleDbCommandBuilder(oleDat)
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            Return (oleTab.Rows(0).Item("Serial"))
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Stores the Serial column of the first COMPANY row; errors are swallowed.
    ''' </summary>
    Public Sub SaveAutoRecordFlag(ByVal strNew As Boolean)
        Try
            Dim oleCba As OleDb.OleDbCommandBuilder
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String
            strSQL = "Select * from COMPANY"
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            oleCba = New OleDb.OleDbCommandBuilder(oleDat)
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            oleTab.Rows(0).Item("Serial") = strNew
            oleDat.Update(oleTab)
        Catch

        End Try

    End Sub
    ''' <summary>
    ''' Reads the Allow column of the first User_Control row, or True when the table is empty or the
    ''' read fails.
    ''' </summary>
    Public Function ReadErrorDialogFlag() As Boolean
        Try
            Dim oleCba As OleDb.OleDbCommandBuilder
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String
            strSQL = "Select * from User_Control"
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            oleCba = New OleDb.OleDbCommandBuilder(oleDat)
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            Return (oleTab.Rows(0).Item("Allow"))
        Catch ex As Exception
            Return (True)
        End Try

    End Function

    ''' <summary>
    ''' Stores Allow in the first User_Control row; a failed save is silent.
    ''' </summary>
    Public Sub SaveErrorDialogFlag(ByVal blnStatus As Boolean)
        Try
            Dim oleCba As OleDb.OleDbCommandBuilder
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String
            strSQL = "Select * from User_Control"
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            oleCba = New OleDb.OleDbCommandBuilder(oleDat)
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            oleTab.Rows(0).Item("Allow") = blnStatus
            oleDat.Update(oleTab)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when FA_Group_Code has a row for this group code and a column of its first
    ''' row, read as text, is not empty. A missing row gives False, and an error is logged and also
    ''' gives False.
    ''' </summary>
    Public Function HasNonEmptyValue(ByVal strGroupCode As String) As Boolean
        Try
            Dim strSQL As String = "Select * from FA_Group_Code where GroupCode = ?"
            Dim oleDat As New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            oleDat.SelectCommand.Parameters.AddWithValue("@GroupCode", If(strGroupCode, ""))
            Dim oleTab As New DataTable
            oleDat.Fill(oleTab)
            If oleTab.Rows.Count > 0 Then
                If ImeHelper.ToStringOrEmpty(oleTab.Rows(0).Item("")).Length > 0 Then
                    Return True
                End If
                Return False
            End If

            Return False
        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, "CheckFaGroupCode", MessageBoxIcon.Exclamation, False)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Runs a query built from strCode and returns a value from its first row converted to Boolean.
    ''' No rows, or any failure including a value that cannot be converted, returns False; failures
    ''' are also logged.
    ''' </summary>
    Public Function ReadBooleanByCode(ByVal strCode As String) As Boolean
        Try
            Dim strSQL As String = "" & strCode & ""
            Dim oleDat As New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            Dim oleTab As New DataTable
            oleDat.Fill(oleTab)
            If oleTab.Rows.Count > 0 Then
                Return oleTab.Rows(0).Item("")
            End If

            Return False
        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, "", MessageBoxIcon.Exclamation, False)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Reads a text value from the first row of a query on the connection from OpenSysConn rather
    ''' than OpenUseConn. No rows and any error both return an empty string, and errors are not
    ''' logged.
    ''' </summary>
    Public Function ReadTextSetting() As String
        Try
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String
            strSQL = ""
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenSysConn())
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            If oleTab.Rows.Count > 0 Then
                Return ImeHelper.ToStringOrEmpty(oleTab.Rows(0).Item(""))
            End If
            Return ""
        Catch
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Writes PendingRemark into the Term column of the first row on the OpenSysConn connection. It
    ''' does nothing when PendingRemark is empty or the table has no rows, and errors are swallowed.
    ''' </summary>
    Public Sub SavePendingRemark()
        Try
            If PendingRemark.Length < 1 Then Exit Sub
            Dim oleCba As OleDb.OleDbCommandBuilder
            Dim oleDat As OleDb.OleDbDataAdapter
            Dim oleTab As DataTable
            Dim strSQL As String
            strSQL = ""
            oleDat = New OleDb.OleDbDataAdapter(strSQL, DatabaseModule.OpenSysConn())
            oleCba = New OleDb.OleDbCommandBuilder(oleDat)
            oleTab = New DataTable
            oleDat.Fill(oleTab)
            If oleTab.Rows.Count > 0 Then
                oleTab.Rows(0).Item("Term") = PendingRemark
                oleDat.Update(oleTab)
            End If
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Builds the voucher table for every code in strOldName. For each code it fills the code's
    ''' source rows, splits them into pages of Grid1 lines padded to full pages, and adds Grid2
    ''' numbered copies, with totals and the spelled amount on the last page of each copy. The
    ''' merged rows are written back through oleDat and the table is returned; on any error it logs,
    ''' hides the waiting indicator and returns Nothing.
    ''' </summary>
    Public Function BuildSplitVoucherTable(ByVal strOldName As String, ByVal Grid1 As Integer, ByVal Grid2 As Integer) As DataTable
        Dim cnGeneral, cnData As OleDb.OleDbConnection
        Dim dtVouchers As DataTable
        Dim strCode, strSQL As String
        Dim strName As String = strOldName
        cnGeneral = DatabaseModule.OpenUseConn()
        cnData = DatabaseModule.OpenUseConn()
        Dim oleCba As OleDb.OleDbCommandBuilder
        Dim oleDat As OleDb.OleDbDataAdapter
        Dim lngPos As Long
        Dim intCount As Integer
        Dim oleDetail As OleDb.OleDbDataAdapter
        Dim dblTotal3, dblTotal4, dblTotal1, dblTotal2 As Double
        Dim drNew As DataRow
        Dim dtPart, dtSource As DataTable
        Dim intPage, intLine, intPages, i As Integer
        Dim intCopy As Short
        Dim drPart, drRow As DataRow
        Try
            WorkspaceHelpers.ShowWaiting("SolleVik.frmCreditJournals.LoadJournal")
            SqlExecutor.SqlAction("", DatabaseModule.OpenUseConn())
            strSQL = ""
            oleDat = New OleDb.OleDbDataAdapter(strSQL, cnGeneral)
            oleCba = New OleDb.OleDbCommandBuilder(oleDat)
            dtVouchers = New DataTable
            oleDat.Fill(dtVouchers)
            ' Fill gives dtVouchers its schema; Clear then removes the filled rows from memory
            ' without marking them Deleted, so the Update at the end inserts only the new rows and
            ' deletes nothing.
            dtVouchers.Clear()
            Do While strName.Length >= 1
                intCount = 0
                ' lngPos is the 1-based position of the separator; the text before it is the
                ' current code, and the end of the loop keeps only the text after it. When no
                ' separator is left the loop ends, so a final code must be followed by a separator
                ' to be processed.
                lngPos = InStr(strName, "", CompareMethod.Text)
                If lngPos <= 0 Then Exit Do
                strCode = TextHelper.Left(strName, CInt(lngPos - 1))
                If strCode.Length > 0 Then
                    dtSource = New DataTable
                    dtPart = New DataTable
                    intPages = 1
                    intPage = 1
                    intLine = 0
                    dblTotal1 = 0
                    dblTotal2 = 0
                    dblTotal3 = 0
                    dblTotal4 = 0
                    strSQL = "" & strCode & ""
                    oleDetail = New OleDb.OleDbDataAdapter(strSQL, cnData)
                    oleDetail.Fill(dtSource)
                    ' The page count is the ceiling of rows / Grid1: 7 rows with Grid1 = 5 give 7
                    ' \ 5 + 1 = 2 pages, and 10 rows give exactly 2. A Grid1 of zero makes Mod
                    ' throw, and the catch returns Nothing.
                    If dtSource.Rows.Count Mod Grid1 = 0 Then
                        intPages = CInt(dtSource.Rows.Count / Grid1)
                    Else
                        intPages = dtSource.Rows.Count \ Grid1 + 1
                    End If
                    ' Clone copies only the columns of dtVouchers, so dtPart starts empty for each
                    ' code.
                    dtPart = dtVouchers.Clone()
                    ' The loop always produces intPages * Grid1 rows so the last page is full:
                    ' with 7 source rows and Grid1 = 5, i runs 1 to 10, rows 8 to 10 are padding,
                    ' and (i - 1) \ 5 + 1 puts i = 6 on page 2. A code with no source rows gives 0
                    ' pages and adds nothing.
                    For i = 1 To intPages * Grid1
                        intLine = intLine + 1
                        intPage = (i - 1) \ Grid1 + 1
                        If i <= dtSource.Rows.Count Then
                            drNew = dtPart.NewRow
                            drNew("") = DatabaseService.GetLoadedValue()
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            ' intCount is overwritten for each real row, so the value later
                            ' written to the last page comes from the last source row.
                            intCount = CInt(ImeHelper.ToDoubleOrZero(dtSource.Rows(i - 1).Item("")))
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            If DatabaseHelper.HasValue(CStr(drNew(""))) Then
                                drNew("") = dtSource.Rows(i - 1).Item("")
                                drNew("") = dtSource.Rows(i - 1).Item("")
                                drNew("") = dtSource.Rows(i - 1).Item("")
                            End If
                            If DatabaseHelper.IsFlagSet(CStr(drNew(""))) Then
                                drNew("") = DatabaseHelper.GetTextValue(CStr(drNew("")))
                                drNew("") = dtSource.Rows(i - 1).Item("")
                                drNew("") = dtSource.Rows(i - 1).Item("")
                            End If
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            drNew("") = dtSource.Rows(i - 1).Item("")
                            drNew("") = intLine
                            drNew("") = intPage & "" & intPages
                            ' The four totals add up real rows only; padding rows do not change
                            ' them.
                            dblTotal1 += ImeHelper.ToDoubleOrZero(drNew(""))
                            dblTotal2 += ImeHelper.ToDoubleOrZero(drNew(""))
                            dblTotal3 += ImeHelper.ToDoubleOrZero(drNew(""))
                            dblTotal4 += ImeHelper.ToDoubleOrZero(drNew(""))
                            dtPart.Rows.Add(drNew)
                        Else
                            ' Padding rows repeat a few columns of the last source row so that
                            ' blank lines still carry that row's values, its line number and page
                            ' label.
                            drNew = dtPart.NewRow
                            drNew("") = DatabaseService.GetLoadedValue()
                            drNew("") = dtSource.Rows(dtSource.Rows.Count - 1).Item("")
                            drNew("") = dtSource.Rows(dtSource.Rows.Count - 1).Item("")
                            drNew("") = dtSource.Rows(dtSource.Rows.Count - 1).Item("")
                            drNew("") = dtSource.Rows(dtSource.Rows.Count - 1).Item("")
                            drNew("") = dtSource.Rows(dtSource.Rows.Count - 1).Item("")
                            drNew("") = dtSource.Rows(dtSource.Rows.Count - 1).Item("")
                            drNew("") = dtSource.Rows(dtSource.Rows.Count - 1).Item("")
                            drNew("") = dtSource.Rows(dtSource.Rows.Count - 1).Item("")
                            drNew("") = intLine
                            drNew("") = intPage & "" & intPages
                            dtPart.Rows.Add(drNew)
                        End If
                    Next
                    ' Each pass stamps the copy number onto the same dtPart rows and then merges
                    ' them; Merge copies the current values into dtVouchers, so each copy keeps
                    ' its own stamp even after later passes overwrite dtPart. A Grid2 of zero or
                    ' less adds no copies of this code.
                    For intCopy = 1 To CShort(Grid2)
                        For Each drPart In dtPart.Rows
                            drPart("") = intCopy
                            drPart("") = drPart("") & "" & drPart("") & "" & intCopy
                            ' Only rows whose page label matches the label of the last page
                            ' receive the totals, the count and the spelled amount.
                            If drPart("") = intPages & "" & intPages Then
                                drPart("") = dblTotal1
                                drPart("") = dblTotal2
                                drPart("") = dblTotal3
                                drPart("") = dblTotal4
                                drPart("") = intCount
                                drPart("") = NumberSpeller.SpellDecimalString(CStr(drPart("")))
                            End If
                        Next
                        dtVouchers.Merge(dtPart)
                    Next
                End If
                strName = TextHelper.Right(strName, CInt(strName.Length - lngPos))
            Loop
            ' A final pass over all merged rows appends a lookup name and turns zero values into
            ' DBNull in two columns, only for rows where the checked column is non-empty.
            For Each drRow In dtVouchers.Rows
                If ImeHelper.ToStringOrEmpty(drRow("")).Length > 0 Then
                    drRow("") = drRow("") & "" & DatabaseHelper.GetLookupName(CStr(drRow("")))
                    drRow("") = ImeHelper.ZeroToDbNull(drRow(""))
                    drRow("") = ImeHelper.ZeroToDbNull(drRow(""))
                End If
            Next
            ' The command builder created from oleDat supplies the INSERT for the added rows; if
            ' this throws, nothing is returned and the catch logs the error.
            oleDat.Update(dtVouchers)
            WorkspaceHelpers.HideWaiting()
            Return dtVouchers
        Catch ex As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, "", MessageBoxIcon.Exclamation, False)
            WorkspaceHelpers.HideWaiting()
            Return Nothing
        End Try

    End Function

End Module

End Namespace
