' Creates a company's initial accounting data from an existing data file named on the form. The
' path in txtExistDataFile is checked in a fixed order: it must be filled in, exist, pass
' DatabaseExists, differ from the system database and have no name from GetDatabaseName. A
' home-currency row is then written, and a series of steps copies tables from the chosen file,
' opened through the Jet OLE DB provider, into the company database at DatabaseModule.connstr. Two
' values are passed between steps as shared state: the currency code kept in
' NumberSpeller.LastStatus, and four segment lengths stored on DatabaseHelper before the last step
' calls DatabaseHelper's account formatting. The run then reformats account rows already in the
' company database, runs startup checks and closes the form.
Option Compare Text

Imports System.Data.OleDb
Imports AppConfig
Imports AppData2
Imports FileTextHelpers
Imports Helpers
Imports Logging
Imports NumberSpelling
Imports Tracking

Partial Public Class frmGLInitiateCompanyAccount
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True only after every step has run and the form has closed. It returns False on any
    ''' failed validation, on a failure in the company-record step, when that step finds no source
    ''' row, or on a failure while reformatting accounts. Failures in the other copy steps are only
    ''' logged.
    ''' </summary>
    Private Function SaveInitialAccountData() As Boolean

        Dim oBuilder As OleDbCommandBuilder
        Dim oAdapter, oCompanyAdapter As OleDbDataAdapter
        Dim dtData, dtCompany As DataTable
        Dim sBackupfile As String
        Dim sDBNameTobeProcess As String = ""

        '*******************************************************************
        'Validate all inputs
        '*******************************************************************
        If ValidateDefaultCurrency() = True Then
            '*******************************************************************
            ' Check whether the user has enter a pathname into the Datafile
            ' textbox.
            '*******************************************************************
        Else
            ' Exit Function leaves the result at the Boolean default, False, so a failed currency
            ' check reports failure to the caller just as the explicit Return False checks below
            ' do.
            Exit Function
        End If

        ' Each check below stops at the first failure and puts focus back on the path box, so the
        ' later and costlier checks only run on a path that passed the earlier ones.
        If Me.txtExistDataFile.TextLength = 0 Then
            MsgBox(AuditLog.FormatRecordText(365, "", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
            Me.txtExistDataFile.Focus()
            Return False
        End If

        '*******************************************************************
        ' Check for an invalid path name
        '*******************************************************************
        If FileHelper.FileExists(Me.txtExistDataFile.Text) = False Then
            MsgBox(AuditLog.FormatRecordText(9, "", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
            Me.txtExistDataFile.Focus()
            Return False
        End If

        '*******************************************************************
        '  Check if the database exist with the same name
        '*******************************************************************
        If DatabaseModule.DatabaseExists(Me.txtExistDataFile.Text) = False Then
            MsgBox(AuditLog.FormatRecordText(366, "", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
            Me.txtExistDataFile.Focus()
            Return False
        End If

        '*******************************************************************
        ' Check that user is not replacing the system database with a company
        ' database.
        '*******************************************************************
        If Me.txtExistDataFile.Text = DatabaseModule.SystemDatabaseFile Then
            ' Reached when the path equals SystemDatabaseFile. Because Option Compare Text is in
            ' force, letter case is ignored, so a path that differs only in case is still refused.
            MsgBox(AuditLog.FormatRecordText(367, "", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
            Me.txtExistDataFile.Focus()
            Return False
        End If

        '*******************************************************************
        'Check the validity of the back up file
        '*******************************************************************
        sDBNameTobeProcess = DatabaseModule.GetDatabaseName(Me.txtExistDataFile.Text)

        ' A non-empty result rejects the file. The name found is passed into the text of message
        ' 539, so the user sees it.
        If sDBNameTobeProcess <> "" Then
            MsgBox(AuditLog.FormatRecordText(539, sDBNameTobeProcess, ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
            Me.txtExistDataFile.Focus()
            Return False
        End If

        ' From here on the waiting indicator is shown. Every early return below calls HideWaiting
        ' first, and the success path hides it before closing.
        WorkspaceHelpers.ShowWaiting("")
        Call LoadLocalizedText()

        sBackupfile = ""
        Dim sSQL As String = ""

        '*****************************************************************
        ' Write to the Company Currency table.
        '*****************************************************************
        Try
            WorkspaceHelpers.ShowWaiting("")
            ' The entered currency code is kept in NumberSpeller.LastStatus so that a later copy
            ' step can write it into each row it copies, in place of the source value.
            NumberSpeller.LastStatus = txtDefaultCurrencyCode.Text
            sSQL = "Select * From CASH_CURRENCY"
            ' The whole table is read only so the command builder can derive an INSERT from its
            ' schema. Filled rows stay Unchanged, so Update sends just the one row added below.
            oAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.connstr)
            oBuilder = New OleDbCommandBuilder(oAdapter)
            dtData = New DataTable
            oAdapter.Fill(dtData)
            Dim newrowCash_Currency As DataRow = dtData.NewRow
            newrowCash_Currency.Item("CU_CurrencyCode") = txtDefaultCurrencyCode.Text
            newrowCash_Currency.Item("CU_Name") = txtDefaultCurrencyName.Text
            ' The active and home-currency flags and the rate columns are all set to 1. The sell
            ' rate is given as the string "1.00000000", which is converted to the column's type
            ' when assigned.
            newrowCash_Currency.Item("CU_Active") = 1
            newrowCash_Currency.Item("CU_HomeCurrency") = 1
            newrowCash_Currency.Item("CU_ActualBuyForEx") = 1
            newrowCash_Currency.Item("CU_ActualSellForEx") = "1.00000000"
            newrowCash_Currency.Item("CU_ActualDollarVariation") = 1
            dtData.Rows.Add(newrowCash_Currency)
            oAdapter.Update(dtData)
        Catch excp As Exception
            ' Most steps log their error and carry on, so a failed step does not stop the later
            ' ones or the final restart.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "pProcessFile", MessageBoxIcon.Hand, False)
        End Try

        '*****************************************************************
        'Begin the conversion process
        '*****************************************************************

        '*****************************************************************
        'get the back up data file
        '*****************************************************************
        sBackupfile = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Me.txtExistDataFile.Text & ";"

        ' Each copy step builds its own pair of adapters: one reading the chosen file through
        ' sBackupfile, one writing to DatabaseModule.connstr. Fill and Update open and close the
        ' connection themselves, so no connection is held between steps.
        Try
            WorkspaceHelpers.ShowWaiting("")
            sSQL = ""
            oAdapter = New OleDbDataAdapter(sSQL, sBackupfile)
            oBuilder = New OleDbCommandBuilder(oAdapter)
            dtData = New DataTable
            oAdapter.Fill(dtData)
            oCompanyAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.connstr)
            oBuilder = New OleDbCommandBuilder(oCompanyAdapter)
            dtCompany = New DataTable
            oCompanyAdapter.Fill(dtCompany)

            ' An empty source table is fatal here. Unlike most other steps, this one hides the
            ' indicator and returns False instead of logging and carrying on.
            If dtData.Rows.Count > 0 Then
                Dim drCompany As DataRow
                ' Only the first row of each table is used. If the company database has no row
                ' yet, one is added; otherwise its first row is overwritten. Running the process
                ' again therefore updates the record instead of adding a second one.
                If dtCompany.Rows.Count = 0 Then
                    drCompany = dtCompany.NewRow
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    dtCompany.Rows.Add(drCompany)
                Else
                    drCompany = dtCompany.Rows(0)
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                End If
                ' CByte throws on DBNull or on a value above 255, and the Catch then skips the
                ' Update below, so the company row is not saved and the process stops with False.
                DatabaseHelper.FirstSegmentLength = CByte(drCompany.Item(""))
                ' The lengths are read back from drCompany after it has been filled, so they hold
                ' the copied values whether the row was new or existing. They are stored on
                ' DatabaseHelper before the final step calls its formatting methods.
                DatabaseHelper.SecondSegmentLength = CByte(drCompany.Item(""))
                DatabaseHelper.ThirdSegmentLength = CByte(drCompany.Item(""))
                DatabaseHelper.FourthSegmentLength = CByte(drCompany.Item(""))
                oCompanyAdapter.Update(dtCompany)
            Else
                WorkspaceHelpers.HideWaiting()
                MsgBox(AuditLog.FormatRecordText(369, "", ""), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, DatabaseModule.Title)
                Return False
            End If
        Catch excp As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Hand, False)
            WorkspaceHelpers.HideWaiting()
            Return False
        End Try

        Try
            WorkspaceHelpers.ShowWaiting("Receiving Backup File - Table [CASH_CHEQUEBOOK]")
            sSQL = "Select * From CASH_CHEQUEBOOK"
            oAdapter = New OleDbDataAdapter(sSQL, sBackupfile)
            oBuilder = New OleDbCommandBuilder(oAdapter)
            dtData = New DataTable
            oAdapter.Fill(dtData)
            oCompanyAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.connstr)
            oBuilder = New OleDbCommandBuilder(oCompanyAdapter)
            dtCompany = New DataTable
            oCompanyAdapter.Fill(dtCompany)

            ' Each source row becomes a new Added row. Rows already in the company table are read
            ' but never compared, so a key that already exists makes Update throw, and that
            ' failure is only logged.
            For Each CHEQUEBOOK As DataRow In dtData.Rows
                Dim newCompany_CASH_CHEQUEBOOK As DataRow = dtCompany.NewRow
                newCompany_CASH_CHEQUEBOOK.Item("CQ_BankAcctCode") = CHEQUEBOOK.Item("CQ_BankAcctCode")
                newCompany_CASH_CHEQUEBOOK.Item("CQ_ChequeNo") = CHEQUEBOOK.Item("CQ_ChequeNo")
                dtCompany.Rows.Add(newCompany_CASH_CHEQUEBOOK)
            Next

            ' Update inserts only the rows added in the loop, because the rows read by Fill remain
            ' Unchanged.
            oCompanyAdapter.Update(dtCompany)

        Catch excp As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "Post Events Form Cash_Chequebook", MessageBoxIcon.Hand, False)
        End Try

        Try
            WorkspaceHelpers.ShowWaiting("")
            sSQL = ""
            oAdapter = New OleDbDataAdapter(sSQL, sBackupfile)
            oBuilder = New OleDbCommandBuilder(oAdapter)
            dtData = New DataTable
            oAdapter.Fill(dtData)
            oCompanyAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.connstr)
            oBuilder = New OleDbCommandBuilder(oCompanyAdapter)
            dtCompany = New DataTable
            oCompanyAdapter.Fill(dtCompany)

            ' This step follows the cheque-book pattern: one new company row per source row,
            ' copied field by field and saved in a single Update after the loop.
            For Each drBackup As DataRow In dtData.Rows
                Dim drNew As DataRow = dtCompany.NewRow
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                dtCompany.Rows.Add(drNew)
            Next

            ' Update has no surrounding transaction. If it throws part way, rows sent before the
            ' failing one stay saved, and the step is only logged.
            oCompanyAdapter.Update(dtCompany)

        Catch excp As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Hand, False)
        End Try

        Try
            WorkspaceHelpers.ShowWaiting("")
            sSQL = ""
            oAdapter = New OleDbDataAdapter(sSQL, sBackupfile)
            oBuilder = New OleDbCommandBuilder(oAdapter)
            dtData = New DataTable
            oAdapter.Fill(dtData)
            oCompanyAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.connstr)
            oBuilder = New OleDbCommandBuilder(oCompanyAdapter)
            dtCompany = New DataTable
            oCompanyAdapter.Fill(dtCompany)

            For Each drBackup As DataRow In dtData.Rows
                Dim drNew As DataRow = dtCompany.NewRow
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                ' These two columns are not copied. The first takes the currency code stored in
                ' NumberSpeller.LastStatus at the start, and the next is set to False, so every
                ' copied row gets the same values whatever the source held.
                drNew.Item("") = NumberSpeller.LastStatus
                drNew.Item("") = False
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                dtCompany.Rows.Add(drNew)
            Next

            oCompanyAdapter.Update(dtCompany)

        Catch excp As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Hand, False)
        End Try

        Try
            WorkspaceHelpers.ShowWaiting("")
            sSQL = ""
            oAdapter = New OleDbDataAdapter(sSQL, sBackupfile)
            oBuilder = New OleDbCommandBuilder(oAdapter)
            dtData = New DataTable
            oAdapter.Fill(dtData)
            sSQL = ""
            oCompanyAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.connstr)
            oBuilder = New OleDbCommandBuilder(oCompanyAdapter)
            dtCompany = New DataTable
            oCompanyAdapter.Fill(dtCompany)

            For Each drBackup As DataRow In dtData.Rows
                Dim drNew As DataRow = dtCompany.NewRow
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                ' Now stamps every copied row with the local time at which this step runs,
                ' replacing whatever the source held.
                drNew.Item("") = Now
                dtCompany.Rows.Add(drNew)
            Next

            oCompanyAdapter.Update(dtCompany)

        Catch excp As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Hand, False)
        End Try

        ' Unlike the steps around it, this step does not call ShowWaiting, so the previous step's
        ' text stays on screen while it runs.
        Try
            sSQL = ""
            oAdapter = New OleDbDataAdapter(sSQL, sBackupfile)
            oBuilder = New OleDbCommandBuilder(oAdapter)
            dtData = New DataTable
            oAdapter.Fill(dtData)
            sSQL = ""
            oCompanyAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.connstr)
            oBuilder = New OleDbCommandBuilder(oCompanyAdapter)
            dtCompany = New DataTable
            oCompanyAdapter.Fill(dtCompany)

            ' Every field of each source row is copied unchanged into one new company row. As in
            ' the other copy steps, existing company rows are not matched or replaced.
            For Each drBackup As DataRow In dtData.Rows
                Dim drNew As DataRow = dtCompany.NewRow
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                drNew.Item("") = drBackup.Item("")
                dtCompany.Rows.Add(drNew)
            Next

            oCompanyAdapter.Update(dtCompany)

        Catch excp As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Hand, False)
        End Try

        Try
            WorkspaceHelpers.ShowWaiting("")
            sSQL = ""
            oAdapter = New OleDbDataAdapter(sSQL, sBackupfile)
            oBuilder = New OleDbCommandBuilder(oAdapter)
            dtData = New DataTable
            oAdapter.Fill(dtData)
            oCompanyAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.connstr)
            oBuilder = New OleDbCommandBuilder(oCompanyAdapter)
            dtCompany = New DataTable
            oCompanyAdapter.Fill(dtCompany)

            ' Unlike the company-record step above, an empty source table is not an error here.
            ' Nothing is written, and the process goes on to the next step.
            If dtData.Rows.Count > 0 Then
                Dim drCompany As DataRow
                ' As before, the single row is created when the company table is empty and
                ' otherwise overwritten in place.
                If dtCompany.Rows.Count = 0 Then
                    drCompany = dtCompany.NewRow
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    dtCompany.Rows.Add(drCompany)
                Else
                    drCompany = dtCompany.Rows(0)
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                    drCompany.Item("") = dtData.Rows(0).Item("")
                End If
                oCompanyAdapter.Update(dtCompany)
            End If
        Catch excp As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Hand, False)
        End Try

        Try
            WorkspaceHelpers.ShowWaiting("")
            Dim intCount As Integer = 0
            sSQL = ""
            ' This step reads and writes only the company database. It edits rows already there,
            ' so Update issues UPDATE commands rather than inserts. Any failure here is fatal and
            ' returns False.
            oAdapter = New OleDbDataAdapter(sSQL, DatabaseModule.connstr)
            oBuilder = New OleDbCommandBuilder(oAdapter)
            dtData = New DataTable
            oAdapter.Fill(dtData)

            For Each drAccount As DataRow In dtData.Rows
                ' CStr throws on DBNull. That sends control to the Catch before Update runs, so
                ' none of the reformatted rows is saved.
                drAccount.Item("") = DatabaseHelper.FormatAccountCode(CStr(drAccount.Item("")))
                drAccount.Item("") = DatabaseHelper.BuildSegmentDescription(CStr(drAccount.Item("")))
                intCount += 1
                ' intCount / 50 is floating-point division and intCount \ 50 is integer division,
                ' so the two are equal only on multiples of 50. For example, 100 gives 2 and 2,
                ' while 101 gives 2.02 and 2. The progress text therefore refreshes every 50th
                ' account.
                If intCount / 50 = intCount \ 50 Then
                    WorkspaceHelpers.ShowWaiting("" & drAccount.Item(""))
                End If
            Next

            oAdapter.Update(dtData)
        Catch excp As Exception
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Hand, False)
            WorkspaceHelpers.HideWaiting()
            Return False
        End Try

        '**************************************************************************
        ' Process is completed
        '**************************************************************************
        WorkspaceHelpers.ShowWaiting("Process is completed successfully.")

        ' Startup checks run only on the success path, after all copy steps, while the completion
        ' message is still on the indicator.
        DatabaseService.RunStartupChecks()

        WorkspaceHelpers.HideWaiting()
        ' The form is closed before returning, so a caller that gets True finds the form already
        ' closed.
        Me.Close()
        Return True

    End Function

End Class
