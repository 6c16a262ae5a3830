' Loads startup settings and lookup tables, then provides routines that post, reverse and check
' accounting data in an OleDb database reached through AppConfig.DatabaseModule.OpenUseConn.
' RunStartupChecks fills the module state, loadedValue and IsExpired, which GetLoadedValue and
' other code read afterwards. RebuildRecordLedger and ClearRecordLedger mirror each other: the
' first adds the open lines of a C_ table into the D_ detail table and the second subtracts them,
' each inside one transaction. ValidateRecordLayout checks account code lengths against the
' tabconsecutivos settings. RecalculateAccounts builds opening-balance rows in
' calculosaldosiniciales and reports whether they balance, and PostAccumulatedBalances copies
' ACUMULACION_RESUMEN into contabilidades. The routines that have Try blocks report failure by
' returning False, usually after logging through Logging.AuditLog, instead of throwing.
Option Compare Text

Imports SolleVik
Namespace Global.AppData2
Module DatabaseService

    ''' <summary>
    ''' Public so other modules can read it. Within this module only LoadExpiryFlag writes it.
    ''' </summary>
    Public IsExpired As Boolean
    ''' <summary>
    ''' A module-level Dim is private. The field stays Nothing until LoadStateParameter runs, and
    ''' GetLoadedValue needs it to be set.
    ''' </summary>
    Dim loadedValue As String

    ''' <summary>
    ''' Runs the loaders in a fixed sequence with no error handling. An exception from any loader
    ''' propagates to the caller, and the loaders after it do not run.
    ''' </summary>
    Public Sub InitializeDatabase()
        Configuration.DateRangeStore.LoadDateRange()
        ' Stores what QueryString returns at this moment in LastStatus, so later readers of
        ' LastStatus see the value captured during initialisation.
        NumberSpelling.NumberSpeller.LastStatus = NumberSpelling.NumberSpeller.QueryString()


        Tracking.DatabaseHelper.LoadCodeTable()
        Tracking.DatabaseHelper.RefreshLookupTable()
        CodeTableLoader.CodeTableLoader.LoadCodes()
        CodeTableLoaderAlt.CodeTableLoaderAlt.LoadCodes()
        App.Pages.PageData.FillPageTable()
        App.Departments.DepartmentData.FillDepartmentTable()
        App.Setup.SetupData.FillSetupTable()
        App.Setup.SetupData.FillLookupTable()

    End Sub

    ''' <summary>
    ''' Fills module state in a fixed order: the state parameter, the expiry flag, the date range,
    ''' then the segment lengths. It must run before GetLoadedValue, whose length check needs
    ''' loadedValue to be set. Unlike InitializeDatabase, its first two steps catch their own errors
    ''' and fall back to defaults.
    ''' </summary>
    Public Sub RunStartupChecks()
        Call LoadStateParameter()
        Call LoadExpiryFlag()
        Configuration.DateRangeStore.LoadDateRange()
        Tracking.DatabaseHelper.LoadSegmentLengths()
    End Sub
    ''' <summary>
    ''' Reads paramest from the first row of parametros_estado into loadedValue. With no rows, or on
    ''' any database error, loadedValue becomes "Standard". A row with an empty value leaves it
    ''' empty, and GetLoadedValue then falls back to the application title.
    ''' </summary>
    Private Sub LoadStateParameter()
        Try
            Dim cn As String = "select paramest from parametros_estado"
            Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cn, AppConfig.DatabaseModule.OpenUseConn())
            Dim ta As DataTable = New DataTable
            da.Fill(ta)
            If ta.Rows.Count > 0 Then
                ' Only the first row is read, and any further rows in parametros_estado are
                ' ignored.
                loadedValue = DataConversion.ImeHelper.ToStringOrEmpty(ta.Rows(0)("paramest"))
                If loadedValue.Length = 0 Then loadedValue = ""
            Else
                loadedValue = "Standard"
            End If


        Catch ex As Exception
            loadedValue = "Standard"
        End Try
    End Sub

    ''' <summary>
    ''' Returns the stored parameter when it has text, otherwise AppConfig.DatabaseModule.Title. For
    ''' example, paramest "Standard" returns "Standard", and an empty paramest returns the title.
    ''' RunStartupChecks must have run first, because reading Length on a Nothing string throws
    ''' NullReferenceException.
    ''' </summary>
    Public Function GetLoadedValue() As String
        If loadedValue.Length > 0 Then
            Return loadedValue
        Else
            Return AppConfig.DatabaseModule.Title
        End If
    End Function
    ''' <summary>
    ''' Sets IsExpired from parametros_auditoria. The date test runs only when the table has exactly
    ''' one row. Zero rows, several rows, or any error such as a missing column give False.
    ''' </summary>
    Private Sub LoadExpiryFlag()

        Try
            Dim cn As String = "select * from parametros_auditoria"
            Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cn, AppConfig.DatabaseModule.OpenUseConn())
            Dim ta As DataTable = New DataTable
            da.Fill(ta)
            If ta.Rows.Count = 1 Then
                ' A quemadordesdefecha later than the fixed cutoff date parsed by CDate marks the
                ' flag as expired.
                If ta.Rows(0)("quemadordesdefecha") > CDate("01/01/2015") Then
                    IsExpired = True
                End If
            Else
                IsExpired = False
            End If
        Catch ex As Exception
            IsExpired = False
        End Try

    End Sub

    ''' <summary>
    ''' Sets tabconsecutivos.contador for the given codigo to Security.RecordLookup.FilterValue.
    ''' When VoucherDb.HasNonEmptyValue(code) is already True, it returns True without writing. When
    ''' the code has no row, Rows(0) throws, so it logs and returns False; a failed update does the
    ''' same.
    ''' </summary>
    Public Function ActivateRecord(ByVal code As String) As Boolean

        Try
            If AppData.VoucherDb.HasNonEmptyValue(code) Then Return True

            Dim Command1 As String = "select contador from tabconsecutivos where codigo=?"
            Dim Adapter1 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(Command1, AppConfig.DatabaseModule.OpenUseConn())
            ' OleDb binds ? placeholders by position, so the parameter name is only a label and
            ' the single value fills the single ?.
            Adapter1.SelectCommand.Parameters.AddWithValue("codigo", code)
            ' The command builder attaches itself to Adapter1 and supplies the UPDATE command that
            ' Adapter1.Update runs. Without it, Update has no command to send for the modified row
            ' and throws.
            Dim b1 As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(Adapter1)
            Dim Table1 As DataTable = New DataTable
            Adapter1.Fill(Table1)
            ' Only the first matching row is changed. If several rows share the codigo, the others
            ' keep their values.
            Table1.Rows(0)("contador") = Security.RecordLookup.FilterValue
            Adapter1.Update(Table1)
            Return True
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, "Modificacion Consecutivos", MessageBoxIcon.Exclamation, False)
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Mirror of ActivateRecord. When HasNonEmptyValue(code) is True, it clears ultima_vez_renovado
    ''' to DBNull for that codigo. When it is False there is nothing to clear, and it returns True.
    ''' A missing row or an update error is logged under the same audit label and returns False.
    ''' </summary>
    Public Function DeactivateRecord(ByVal code As String) As Boolean

        Try
            If Not AppData.VoucherDb.HasNonEmptyValue(code) Then Return True

            Dim Command1 As String = "select ultima_vez_renovado from tabconsecutivos where codigo=?"
            Dim Adapter1 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(Command1, AppConfig.DatabaseModule.OpenUseConn())
            Adapter1.SelectCommand.Parameters.AddWithValue("codigo", code)
            Dim b1 As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(Adapter1)
            Dim Table1 As DataTable = New DataTable
            Adapter1.Fill(Table1)
            Table1.Rows(0)("ultima_vez_renovado") = DBNull.Value
            Adapter1.Update(Table1)
            Return True
        Catch ex As Exception
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, "Modificacion Consecutivos", MessageBoxIcon.Exclamation, False)
            Return False
        End Try


    End Function


    ''' <summary>
    ''' Asks the provider, through the open connection, for its identifier quote characters and
    ''' wraps the name in them. This lets a code containing spaces or reserved words still form a
    ''' usable table name in the concatenated SQL. The builder is disposed when the Using block
    ''' ends.
    ''' </summary>
    Private Function QuoteTableName(ByVal name As String, ByVal connection As OleDb.OleDbConnection) As String
        Using builder As New OleDb.OleDbCommandBuilder()
            Return builder.QuoteIdentifier(name, connection)
        End Using
    End Function


    ''' <summary>
    ''' Adds the open lines of table C_&lt;code&gt; into the detail table for the current start
    ''' date, all in one transaction; open lines have compro = 0 and a Tipo other than TB. It
    ''' returns True at once when ReadBooleanByCode(code) is already True, and True after commit. It
    ''' returns False if the connection or transaction cannot start, or after rolling back on any
    ''' later error. ClearRecordLedger applies the same lines with opposite signs.
    ''' </summary>
    Public Function RebuildRecordLedger(ByVal code As String) As Boolean

        Dim fecha_evento As Date
        If AppData.VoucherDb.ReadBooleanByCode(code) Then Return True

        ' A single timestamp is taken before any writes, so the header's c_fecha1 records when
        ' this run began.
        fecha_evento = Now

        Dim CnConContable As OleDb.OleDbConnection
        Dim TrConContable As OleDb.OleDbTransaction

        Dim Da As OleDb.OleDbDataAdapter
        Dim Tb As DataTable

        Dim DaDeta As OleDb.OleDbDataAdapter
        Dim TbDeta As DataTable

        Dim cn As String


        Try
            CnConContable = AppConfig.DatabaseModule.OpenUseConn()
            ' The transaction is tied to this connection. Each adapter below receives it through
            ' ConfigureAdapterCommands, so all writes commit or roll back together.
            TrConContable = CnConContable.BeginTransaction

        Catch ex As Exception
            Return False
        End Try


        Try
            ' The first open line in factura order serves as the header: it gets stamped, and its
            ' tipo_de_cambio later decides whether the Saldo columns are touched. With no open
            ' lines, Rows(0) throws and the whole run rolls back.
            cn = "select * from " & QuoteTableName("C_" & code, CnConContable) & " where compro = 0 and Tipo <> 'TB' order by factura"
            Da = New OleDb.OleDbDataAdapter(cn, CnConContable)
            DataConversion.ImeHelper.ConfigureAdapterCommands(Da, cn, CnConContable, TrConContable)
            Tb = New DataTable
            Da.Fill(Tb)

            Tb.Rows(0)("ano") = Security.RecordLookup.FilterValue
            Tb.Rows(0)("c_fecha1") = fecha_evento
            ' Stamps ano with FilterValue and c_fecha1 with the run time, and sets
            ' InhibeComprobar. These are written before any detail work starts.
            Tb.Rows(0)("InhibeComprobar") = True

            Da.Update(Tb)

            Dim TablaOriginal As New DataTable

            ' Snapshot of the header as just updated. Only its first row's tipo_de_cambio is read
            ' below, so later changes to Tb cannot alter that decision.
            TablaOriginal = Tb.Copy

            ' The same query runs again on a fresh adapter and table, so the loop sees the rows as
            ' stored after the header update, within the same transaction.
            cn = "select * from " & QuoteTableName("C_" & code, CnConContable) & " where compro = 0 and Tipo <> 'TB' order by factura"

            Da = New OleDb.OleDbDataAdapter(cn, CnConContable)
            DataConversion.ImeHelper.ConfigureAdapterCommands(Da, cn, CnConContable, TrConContable)
            Tb = New DataTable
            Da.Fill(Tb)

            For Each DR As DataRow In Tb.Rows
                ' One detail query runs per source line, matched by FACTURA. The table name is D_
                ' followed by StartDate converted to text.
                cn = "select * from D_" & Configuration.DateRangeStore.StartDate & " WHERE FACTURA = ?"
                DaDeta = New OleDb.OleDbDataAdapter(cn, CnConContable)
                DataConversion.ImeHelper.ConfigureAdapterCommands(DaDeta, cn, CnConContable, TrConContable)
                DaDeta.SelectCommand.Parameters.AddWithValue("FACTURA", DataConversion.ImeHelper.ToStringOrEmpty(DR("FACTURA")))
                TbDeta = New DataTable
                DaDeta.Fill(TbDeta)
                ' No detail row exists yet for this FACTURA, so a new one is built from the source
                ' line with no opening balance. For example, Debito_ext 100 and Credito_ext 40
                ' give Saldo_ext 60.
                If TbDeta.Rows.Count = 0 Then
                    Dim DrDeta As DataRow
                    DrDeta = TbDeta.NewRow
                    DrDeta("ano") = Configuration.DateRangeStore.StartDate
                    DrDeta("codigo") = DR("codigo")
                    DrDeta("Fecha_registro") = Now
                    DrDeta("Debito") = DataConversion.ImeHelper.ToDoubleOrZero(DR("Debito"))
                    DrDeta("Credito") = DataConversion.ImeHelper.ToDoubleOrZero(DR("Credito"))
                    DrDeta("debito_niif") = DataConversion.ImeHelper.ToDoubleOrZero(DR("debito_niif"))
                    DrDeta("credito_niif") = DataConversion.ImeHelper.ToDoubleOrZero(DR("credito_niif"))
                    DrDeta("Debito_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DR("Debito_ext"))
                    DrDeta("Credito_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DR("Credito_ext"))
                    DrDeta("debito_niif_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DR("debito_niif_ext"))
                    DrDeta("credito_niif_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DR("credito_niif_ext"))
                    DrDeta("Saldo_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("Debito_ext")) - DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("Credito_ext"))
                    DrDeta("saldo_niif_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("debito_niif_ext")) - DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("credito_niif_ext"))

                    ' Saldo and saldo_niif are set only when the header's tipo_de_cambio is False;
                    ' otherwise they are left unset on the new row. In this branch saldo_niif
                    ' copies Saldo rather than being computed from the NIIF amounts.
                    If TablaOriginal.Rows(0)("tipo_de_cambio") = False Then
                        DrDeta("Saldo") = DataConversion.ImeHelper.ToDoubleOrZero(DR("Debito")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("Credito"))
                        DrDeta("saldo_niif") = DrDeta("Saldo")
                    End If
                    ' A line with a non-zero Retencion fills the retention columns. Any other line
                    ' fills the iva columns instead. A line never touches both.
                    If DataConversion.ImeHelper.ToDoubleOrZero(DR("Retencion")) <> 0 Then
                        DrDeta("Retencion") = DataConversion.ImeHelper.ToDoubleOrZero(DR("Retencion"))
                        DrDeta("retencion_niif") = DataConversion.ImeHelper.ToDoubleOrZero(DR("retencion_niif"))
                        DrDeta("retencion_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DR("retencion_ext"))
                    Else
                        DrDeta("iva") = DataConversion.ImeHelper.ToDoubleOrZero(DR("iva"))
                        DrDeta("iva_niif") = DataConversion.ImeHelper.ToDoubleOrZero(DR("iva_niif"))
                        ' iva_ext is stored with the opposite sign of the source: an iva_ext of 19
                        ' on the line becomes -19 here.
                        DrDeta("iva_ext") = -1 * DataConversion.ImeHelper.ToDoubleOrZero(DR("iva_ext"))
                    End If

                    TbDeta.Rows.Add(DrDeta)

                Else
                    Dim DrDeta As DataRow
                    DrDeta = TbDeta.Rows(0)

                    ' Each amount is added to what the row already holds. For example, a stored
                    ' debito of 50 plus a line Debito of 100 gives 150.
                    DrDeta("debito") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("debito")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("Debito"))
                    DrDeta("credito") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("credito")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("Credito"))
                    DrDeta("debito_niif") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("debito_niif")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("debito_niif"))
                    DrDeta("credito_niif") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("credito_niif")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("credito_niif"))

                    DrDeta("debito_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("debito_ext")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("Debito_ext"))
                    DrDeta("credito_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("credito_ext")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("Credito_ext"))
                    DrDeta("debito_niif_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("debito_niif_ext")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("debito_niif_ext"))
                    DrDeta("credito_niif_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("credito_niif_ext")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("credito_niif_ext"))

                    ' Foreign balances are recomputed from the opening balance plus the new
                    ' totals, not adjusted step by step. For example, saldo_inicial_ext 10,
                    ' debito_ext 150 and credito_ext 60 give Saldo_ext 100.
                    DrDeta("Saldo_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("saldo_inicial_ext")) + DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("Debito_ext")) - DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("Credito_ext"))
                    DrDeta("saldo_niif_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("saldo_inicial_niif_ext")) + DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("debito_niif_ext")) - DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("credito_niif_ext"))

                    If TablaOriginal.Rows(0)("tipo_de_cambio") = False Then
                        ' Saldo moves by the line's debit minus credit on top of its stored value,
                        ' and saldo_niif moves by the NIIF amounts. For example, Saldo 20 with
                        ' Debito 100 and Credito 30 gives 90.
                        DrDeta("Saldo") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("Saldo")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("Debito")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("Credito"))
                        DrDeta("saldo_niif") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("saldo_niif")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("debito_niif")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("credito_niif"))
                    End If

                    If DataConversion.ImeHelper.ToDoubleOrZero(DR("Retencion")) <> 0 Then
                        DrDeta("Retencion") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("Retencion")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("Retencion"))
                        DrDeta("retencion_niif") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("retencion_niif")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("retencion_niif"))
                        DrDeta("retencion_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("retencion_ext")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("retencion_ext"))
                    Else
                        DrDeta("iva") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("iva")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("iva"))
                        DrDeta("iva_niif") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("iva_niif")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("iva_niif"))
                        ' Subtracting keeps iva_ext accumulating with the opposite sign, matching
                        ' the new-row case.
                        DrDeta("iva_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("iva_ext")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("iva_ext"))
                    End If

                End If

                ' Each detail table is saved before the next line. A later line with the same
                ' FACTURA therefore reads the row already updated in this transaction.
                DaDeta.Update(TbDeta)
            Next

            ' Commits only after every line has been applied. An error at any point skips the
            ' commit and rolls back in the handler.
            TrConContable.Commit()

            Return True

        Catch ex As Exception

            ' Rollback and logging are wrapped so that an error from either is swallowed and the
            ' function still returns False.
            Try
                TrConContable.Rollback()

                Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, "Renovacion Consecutivos", MessageBoxIcon.Exclamation, False)
            Catch
            End Try

            Return False
        End Try


    End Function


    ''' <summary>
    ''' Reverse of RebuildRecordLedger. It runs only when ReadBooleanByCode(code) is True, and
    ''' otherwise returns True with no change. It clears the header stamps and subtracts every open
    ''' line from the detail table. With the same start date and lines, the debit, credit, IVA and
    ''' retention totals return to their earlier values. Detail rows that RebuildRecordLedger
    ''' created remain in place, holding zeros.
    ''' </summary>
    Public Function ClearRecordLedger(ByVal code As String) As Boolean

        Dim fecha_evento As Date
        If Not AppData.VoucherDb.ReadBooleanByCode(code) Then Return True

        fecha_evento = Now

        Dim CnConContable As OleDb.OleDbConnection
        Dim TrConContable As OleDb.OleDbTransaction

        Dim Da As OleDb.OleDbDataAdapter
        Dim Tb As DataTable

        Dim DaDeta As OleDb.OleDbDataAdapter
        Dim TbDeta As DataTable

        Dim cn As String


        Try
            CnConContable = AppConfig.DatabaseModule.OpenUseConn()
            TrConContable = CnConContable.BeginTransaction

        Catch ex As Exception
            Return False
        End Try

        Try
            cn = "select * from " & QuoteTableName("C_" & code, CnConContable) & " where compro = 0 and Tipo <> 'TB' order by factura"
            Da = New OleDb.OleDbDataAdapter(cn, CnConContable)
            DataConversion.ImeHelper.ConfigureAdapterCommands(Da, cn, CnConContable, TrConContable)
            Tb = New DataTable
            Da.Fill(Tb)

            ' Clears ano and c_fecha1 and resets InhibeComprobar, undoing the stamps that
            ' RebuildRecordLedger set.
            Tb.Rows(0)("ano") = DBNull.Value
            Tb.Rows(0)("c_fecha1") = DBNull.Value
            Tb.Rows(0)("InhibeComprobar") = False

            Da.Update(Tb)

            Dim TablaOriginal As New DataTable

            TablaOriginal = Tb.Copy

            cn = "select * from " & QuoteTableName("C_" & code, CnConContable) & " where compro = 0 and Tipo <> 'TB' order by factura"

            Da = New OleDb.OleDbDataAdapter(cn, CnConContable)
            DataConversion.ImeHelper.ConfigureAdapterCommands(Da, cn, CnConContable, TrConContable)
            Tb = New DataTable
            Da.Fill(Tb)

            For Each DR As DataRow In Tb.Rows
                cn = "select * from D_" & Configuration.DateRangeStore.StartDate & " WHERE FACTURA = ?"
                DaDeta = New OleDb.OleDbDataAdapter(cn, CnConContable)
                DataConversion.ImeHelper.ConfigureAdapterCommands(DaDeta, cn, CnConContable, TrConContable)
                DaDeta.SelectCommand.Parameters.AddWithValue("FACTURA", DataConversion.ImeHelper.ToStringOrEmpty(DR("FACTURA")))
                TbDeta = New DataTable
                DaDeta.Fill(TbDeta)
                ' With no detail row yet, the new row holds the negated amounts. For example,
                ' Debito 100 and Credito 30 give Debito -100 and Credito -30, and Saldo -70 when
                ' tipo_de_cambio is False.
                If TbDeta.Rows.Count = 0 Then
                    Dim DrDeta As DataRow
                    DrDeta = TbDeta.NewRow
                    DrDeta("ano") = Configuration.DateRangeStore.StartDate
                    DrDeta("codigo") = DR("codigo")
                    DrDeta("Fecha_registro") = Now
                    DrDeta("Debito") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(DR("Debito"))
                    DrDeta("Credito") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(DR("Credito"))
                    DrDeta("debito_niif") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(DR("debito_niif"))
                    DrDeta("credito_niif") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(DR("credito_niif"))
                    DrDeta("Debito_ext") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(DR("Debito_ext"))
                    DrDeta("Credito_ext") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(DR("Credito_ext"))
                    DrDeta("debito_niif_ext") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(DR("debito_niif_ext"))
                    DrDeta("credito_niif_ext") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(DR("credito_niif_ext"))
                    DrDeta("Saldo_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("Debito_ext")) - DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("Credito_ext"))
                    DrDeta("saldo_niif_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("debito_niif_ext")) - DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("credito_niif_ext"))

                    If TablaOriginal.Rows(0)("tipo_de_cambio") = False Then

                        ' Credit minus debit equals the negated balance of debit minus credit.
                        DrDeta("Saldo") = DataConversion.ImeHelper.ToDoubleOrZero(DR("Credito")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("Debito"))
                        DrDeta("saldo_niif") = DrDeta("Saldo")
                    End If

                    If DataConversion.ImeHelper.ToDoubleOrZero(DR("Retencion")) <> 0 Then
                        DrDeta("Retencion") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(DR("Retencion"))
                        DrDeta("retencion_niif") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(DR("retencion_niif"))
                        DrDeta("retencion_ext") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(DR("retencion_ext"))
                    Else
                        DrDeta("iva") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(DR("iva"))
                        DrDeta("iva_niif") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(DR("iva_niif"))
                        ' iva_ext keeps the source sign here, the reverse of the negation in
                        ' RebuildRecordLedger.
                        DrDeta("iva_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DR("iva_ext"))

                    End If


                    TbDeta.Rows.Add(DrDeta)

                Else
                    Dim DrDeta As DataRow
                    DrDeta = TbDeta.Rows(0)

                    ' Each amount is reduced by the line's value. For example, a stored debito of
                    ' 150 minus a line Debito of 100 gives 50.
                    DrDeta("debito") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("debito")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("Debito"))
                    DrDeta("credito") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("credito")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("Credito"))
                    DrDeta("debito_niif") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("debito_niif")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("debito_niif"))
                    DrDeta("credito_niif") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("credito_niif")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("credito_niif"))

                    DrDeta("debito_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("debito_ext")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("Debito_ext"))
                    DrDeta("credito_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("credito_ext")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("Credito_ext"))
                    DrDeta("debito_niif_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("debito_niif_ext")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("debito_niif_ext"))
                    DrDeta("credito_niif_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("credito_niif_ext")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("credito_niif_ext"))

                    ' Foreign balances are again rebuilt from the opening balance and the reduced
                    ' totals.
                    DrDeta("Saldo_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("saldo_inicial_ext")) + DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("Debito_ext")) - DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("Credito_ext"))
                    DrDeta("saldo_niif_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("saldo_inicial_niif_ext")) + DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("debito_niif_ext")) - DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("credito_niif_ext"))

                    If TablaOriginal.Rows(0)("tipo_de_cambio") = False Then

                        ' Reverses the Saldo movement by taking away the debit and adding back the
                        ' credit. For example, Saldo 90 with Debito 100 and Credito 30 gives 20.
                        DrDeta("Saldo") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("Saldo")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("Debito")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("Credito"))
                        DrDeta("saldo_niif") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("saldo_niif")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("debito_niif")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("credito_niif"))
                    End If

                    If DataConversion.ImeHelper.ToDoubleOrZero(DR("Retencion")) <> 0 Then
                        DrDeta("Retencion") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("Retencion")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("Retencion"))
                        DrDeta("retencion_niif") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("retencion_niif")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("retencion_niif"))
                        DrDeta("retencion_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("retencion_ext")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("retencion_ext"))
                    Else
                        DrDeta("iva") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("iva")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("iva"))
                        DrDeta("iva_niif") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("iva_niif")) - DataConversion.ImeHelper.ToDoubleOrZero(DR("iva_niif"))
                        ' Adding back the source iva_ext undoes the subtraction made when the line
                        ' was applied.
                        DrDeta("iva_ext") = DataConversion.ImeHelper.ToDoubleOrZero(DrDeta("iva_ext")) + DataConversion.ImeHelper.ToDoubleOrZero(DR("iva_ext"))
                    End If

                End If

                ' Saved per line inside the transaction, as in RebuildRecordLedger.
                DaDeta.Update(TbDeta)
            Next

            TrConContable.Commit()

            Return True

        Catch ex As Exception

            Try
                TrConContable.Rollback()

                ' Uses the same audit label as RebuildRecordLedger, so log entries from both
                ' routines look alike.
                Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, "Renovacion Consecutivos", MessageBoxIcon.Exclamation, False)

            Catch
            End Try

            Return False
        End Try


    End Function


    ''' <summary>
    ''' Checks each lisdetallado row's codigo against the segment lengths stored on the first
    ''' tabconsecutivos row with contador &gt; 0. At the first bad row it hides the waiting
    ''' indicator, shows a message built by FormatRecordText and returns False; it returns True only
    ''' when every row passes. An empty lisdetallado also returns False. A missing settings row or
    ''' any other error is logged and returns False.
    ''' </summary>
    Public Function ValidateRecordLayout() As Boolean

        Dim m As Long

        Try
            Dim codigo As String

            Dim longitudcontrolnumero As Integer
            Dim longitudcontrolprefijo As Integer
            Dim longitudcontrolesp1 As Integer
            Dim longitudcontrolesp2 As Integer

            Dim Command1 As String

            Command1 = "select * from tabconsecutivos where contador>0"
            Dim Adapter1 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(Command1, AppConfig.DatabaseModule.OpenUseConn())
            Dim Table1 As DataTable = New DataTable
            Adapter1.Fill(Table1)
            ' Each Double is converted to Integer implicitly, which rounds a fractional length to
            ' a whole number.
            longitudcontrolnumero = DataConversion.ImeHelper.ToDoubleOrZero(Table1.Rows(0)("longitudcontrolnumero"))
            longitudcontrolprefijo = DataConversion.ImeHelper.ToDoubleOrZero(Table1.Rows(0)("longitudcontrolprefijo"))
            longitudcontrolesp1 = DataConversion.ImeHelper.ToDoubleOrZero(Table1.Rows(0)("longitudcontrolesp1"))
            longitudcontrolesp2 = DataConversion.ImeHelper.ToDoubleOrZero(Table1.Rows(0)("longitudcontrolesp2"))

            Command1 = "select * from lisdetallado"
            Adapter1 = New OleDb.OleDbDataAdapter(Command1, AppConfig.DatabaseModule.OpenUseConn())
            Table1 = New DataTable
            Adapter1.Fill(Table1)

            ' An empty lisdetallado counts as a failure, not as nothing to check.
            If Table1.Rows.Count = 0 Then
                MsgBox(Logging.AuditLog.FormatRecordText(52, "", ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                Return False
            End If

            For Each row As DataRow In Table1.Rows

                m = m + 1


                ' Floating division equals integer division only for multiples of 50. The waiting
                ' text therefore updates on rows 50, 100, 150 and so on, not on every row.
                If m / 50 = m \ 50 Then
                    Helpers.WorkspaceHelpers.ShowWaiting("Checking consecutivos. Table Lisdetallado. Registro " & row("RecId"))
                End If


                ' The code length must equal one of four cumulative sums. For example, numero 2,
                ' prefijo 2, esp1 2 and esp2 3 allow lengths 2, 4, 6 or 9, so a code of length 5
                ' fails here.
                If Len(row("codigo")) <> longitudcontrolnumero And Len(row("codigo")) <> longitudcontrolnumero + longitudcontrolprefijo And Len(row("codigo")) <> longitudcontrolnumero + longitudcontrolprefijo + longitudcontrolesp1 And Len(row("codigo")) <> longitudcontrolnumero + longitudcontrolprefijo + longitudcontrolesp1 + longitudcontrolesp2 Then

                    ' Builds the expected layout text from the four lengths, such as 2(2)2(3,
                    ' which is passed as the message's second argument.
                    codigo = longitudcontrolnumero & "(" & longitudcontrolprefijo & ")" & longitudcontrolesp1 & "(" & longitudcontrolesp2

                    ' The waiting indicator is hidden before every message box so the dialog is
                    ' not covered.
                    Helpers.WorkspaceHelpers.HideWaiting()
                    MsgBox(Logging.AuditLog.FormatRecordText(89, CStr(row("codigo")), codigo), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                    Return False

                Else

                    ' formaparte narrows the allowed length to a single sum: 1 needs numero only,
                    ' and 4 needs all four segments. Other formaparte values skip this check. For
                    ' example, formaparte 2 with the lengths above requires exactly 4 characters,
                    ' even though 6 passed the first test.
                    Select Case row("formaparte")
                        Case 1
                            If longitudcontrolnumero <> Len(row("codigo")) Then
                                Helpers.WorkspaceHelpers.HideWaiting()
                                MsgBox(Logging.AuditLog.FormatRecordText(117, CStr(row("codigo")), ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)
                                Return False
                            End If
                        Case 2
                            If longitudcontrolprefijo + longitudcontrolnumero <> Len(row("codigo")) Then
                                Helpers.WorkspaceHelpers.HideWaiting()
                                MsgBox(Logging.AuditLog.FormatRecordText(117, CStr(row("codigo")), ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)

                                Return False
                            End If
                        Case 3
                            If longitudcontrolesp1 + longitudcontrolprefijo + longitudcontrolnumero <> Len(row("codigo")) Then
                                Helpers.WorkspaceHelpers.HideWaiting()
                                MsgBox(Logging.AuditLog.FormatRecordText(117, CStr(row("codigo")), ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)

                                Return False
                            End If
                        Case 4
                            If longitudcontrolesp2 + longitudcontrolesp1 + longitudcontrolprefijo + longitudcontrolnumero <> Len(row("codigo")) Then
                                Helpers.WorkspaceHelpers.HideWaiting()
                                MsgBox(Logging.AuditLog.FormatRecordText(117, CStr(row("codigo")), ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)

                                Return False
                            End If
                    End Select

                End If

                ' cuenta must equal the code that GetCodeAtLevel derives from codigo. When both
                ' values are strings, Option Compare Text makes this comparison ignore case.
                If row("cuenta") <> Tracking.DatabaseHelper.GetCodeAtLevel(CStr(row("codigo"))) Then
                    Helpers.WorkspaceHelpers.HideWaiting()
                    MsgBox(Logging.AuditLog.FormatRecordText(90, CStr(row("codigo")), ""), MsgBoxStyle.Exclamation, AppConfig.DatabaseModule.Title)

                    Return False
                End If

            Next

            Helpers.WorkspaceHelpers.HideWaiting()
            Return True

        Catch

            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, "Verificando consistencia de Cuentas", MessageBoxIcon.Exclamation, False)

            Return False

        End Try


    End Function


    ''' <summary>
    ''' Rebuilds the opening-balance rows in calculosaldosiniciales from grouped sums of D_ and
    ''' appends a totals row. It returns whether debits and credits agree within
    ''' AppConfig.DatabaseModule.ZERO_PRECISION for the local, NIIF and NIIF foreign totals. It then
    ''' nulls near-zero amounts and compares the summed saldo_INIciales of the two codes named on
    ''' the first tabconsecutivos row with contador &gt; 0, showing a message when they differ; that
    ''' comparison does not change the result. Any unhandled error is logged and returns False.
    ''' </summary>
    Public Function RecalculateAccounts() As Boolean

        Dim balanced As Boolean

        Try
            Dim Command1 As String
            Dim Table1 As DataTable
            Dim Adapter1 As OleDb.OleDbDataAdapter
            Dim RFCCUENTA As Long
            Dim b2 As OleDb.OleDbCommandBuilder
            Dim rfcCuentaControl As Long
            Dim contador As String
            Dim saldoDebito As Double
            Dim saldoCredito As Double

            Dim codigoDebito As String = Logging.AuditLog.FormatRecordText(184, "select rfccuenta, antdebito from lisdetallado where orden=0 and grupo_cuenta", "")
            Dim codigoCredito As String = Logging.AuditLog.FormatRecordText(185, "select rfccuenta, antcredito from lisdetallado where orden=0 and grupo_cuenta", "")


            Helpers.WorkspaceHelpers.ShowWaiting("Calculando saldos iniciales")
            FinanceCommands.SqlExecutor.SqlAction(0, AppConfig.DatabaseModule.OpenUseConn())
            Helpers.WorkspaceHelpers.ShowWaiting("Calculando saldos iniciales.. Guardando (calculo)")

            ' Groups are read by account, code and tipo_de_cambio in RFCCUENTA order and capped at
            ' 30000 groups. Only FACTURA values containing "A" are summed.
            Command1 = "SELECT Top 30000 SUM(debito) as AUXDEBITO, SUM(credito) AS AUXCREDITO, SUM(debito_niif) AS AUSDEBITO_NIIF, SUM(credito_niif) AS AUSCREDITO_NIIF, SUM(debito_ext) AS AUXDEBITO_EXT, SUM(credito_ext) AS AUXCREDITO_EXT, SUM(debito_niif_ext) AS AUSDEBITO_NIIF_EXT, SUM(credito_niif_ext) AS AUSCREDITO_NIIF_EXT, rfccuenta, rfccodigo, tipo_de_cambio from D_ WHERE FACTURA LIKE '%A%' GROUP BY RFCCUENTA, rfccodigo, tipo_de_cambio ORDER BY RFCCUENTA"
            Dim Adaptern As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(Command1, AppConfig.DatabaseModule.OpenUseConn())
            Dim Tablen As New DataTable
            ' Tablen holds one row per account, code and tipo_de_cambio group.
            Adaptern.Fill(Tablen)

            Command1 = "select * from calculosaldosiniciales"
            Adapter1 = New OleDb.OleDbDataAdapter(Command1, AppConfig.DatabaseModule.OpenUseConn())
            ' b1 supplies the INSERT command that Adapter1.Update needs for the rows added below.
            Dim b1 As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(Adapter1)
            Table1 = New DataTable
            Adapter1.Fill(Table1)

            ' RFCCUENTA numbers the rows added in this run. It starts at 0, rises by one per kept
            ' group, and the totals row takes the next number.
            RFCCUENTA = 0

            For Each DR As DataRow In Tablen.Rows

                ' A group is skipped when its local and NIIF sums are all zero, even if its
                ' foreign sums are not. Skipped groups use no RFCCUENTA number.
                If DataConversion.ImeHelper.ToDoubleOrZero(DR("AUXDEBITO")) = 0 AndAlso DataConversion.ImeHelper.ToDoubleOrZero(DR("AUXCREDITO")) = 0 AndAlso DataConversion.ImeHelper.ToDoubleOrZero(DR("AUSDEBITO_NIIF")) = 0 AndAlso DataConversion.ImeHelper.ToDoubleOrZero(DR("AUSCREDITO_NIIF")) = 0 Then Continue For

                Dim DRsaldos As DataRow = Table1.NewRow

                DRsaldos("codigo") = DR("rfccodigo")
                ' cuenta holds the lookup name for the code, truncated to 250 characters.
                DRsaldos("cuenta") = Text2.TextHelper.Left(Tracking.DatabaseHelper.GetLookupName(CStr(DR("rfccodigo"))), 250)
                ' AUXDEBITO alone decides whether the debit columns are filled, and tipo_de_cambio
                ' then picks which one. For example, AUXDEBITO 100 with tipo_de_cambio True stores
                ' debito 100 and a null debito_niif. With tipo_de_cambio False it stores a null
                ' debito and puts AUSDEBITO_NIIF in debito_niif.
                If DataConversion.ImeHelper.ToDoubleOrZero(DR("AUXDEBITO")) = 0 Then
                    DRsaldos("debito") = DBNull.Value
                    DRsaldos("debito_niif") = DBNull.Value
                Else
                    If DR("tipo_de_cambio") = True Then
                        DRsaldos("debito") = DR("AUXDEBITO")
                        DRsaldos("debito_niif") = DBNull.Value
                    Else
                        DRsaldos("debito") = DBNull.Value
                        DRsaldos("debito_niif") = DR("AUSDEBITO_NIIF")
                    End If
                End If

                ' Foreign sums are stored as they come, zero included, without the null rule used
                ' for the other columns.
                DRsaldos("debito_ext") = DR("AUXDEBITO_EXT")
                DRsaldos("credito_ext") = DR("AUXCREDITO_EXT")

                ' Credits follow the same rule as debits, keyed on AUXCREDITO.
                If DataConversion.ImeHelper.ToDoubleOrZero(DR("AUXCREDITO")) = 0 Then
                    DRsaldos("credito") = DBNull.Value
                    DRsaldos("credito_niif") = DBNull.Value
                Else
                    If DR("tipo_de_cambio") = True Then
                        DRsaldos("credito") = DR("AUXCREDITO")
                        DRsaldos("credito_niif") = DBNull.Value
                    Else
                        DRsaldos("credito") = DBNull.Value
                        DRsaldos("credito_niif") = DR("AUSCREDITO_NIIF")
                    End If
                End If

                DRsaldos("rfccuenta") = RFCCUENTA

                Table1.Rows.Add(DRsaldos)

                RFCCUENTA = RFCCUENTA + 1
            Next

            ' After Update the inserted rows are unchanged, so the next Update on Table1 sends
            ' only the totals row.
            Adapter1.Update(Table1)
            Table1.AcceptChanges()

            Dim auxdebito As Double = 0
            Dim auscredito As Double = 0
            Dim auxdebito_niif As Double = 0
            Dim auscredito_niif As Double = 0
            Dim auxdebito_niif_ext As Double = 0
            Dim auscredito_niif_ext As Double = 0


            ' The totals cover every row in Table1: those already in calculosaldosiniciales when
            ' it was loaded and those added above.
            For Each totalRow As DataRow In Table1.Rows
                auxdebito = auxdebito + DataConversion.ImeHelper.ToDoubleOrZero(totalRow("debito"))
                auscredito = auscredito + DataConversion.ImeHelper.ToDoubleOrZero(totalRow("credito"))

                auxdebito_niif = auxdebito_niif + DataConversion.ImeHelper.ToDoubleOrZero(totalRow("debito_niif"))
                auscredito_niif = auscredito_niif + DataConversion.ImeHelper.ToDoubleOrZero(totalRow("credito_niif"))

                auxdebito_niif_ext = auxdebito_niif_ext + DataConversion.ImeHelper.ToDoubleOrZero(totalRow("debito_niif_ext"))
                auscredito_niif_ext = auscredito_niif_ext + DataConversion.ImeHelper.ToDoubleOrZero(totalRow("credito_niif_ext"))
            Next

            ' The totals row has its own handler. If adding or saving it fails, the error is
            ' logged and the balance check and clean-up still run.
            Try
                Dim DRsaldos As DataRow = Table1.NewRow

                ' The totals row's codigo is the text that FormatRecordText returns for message
                ' 246.
                DRsaldos("codigo") = Logging.AuditLog.FormatRecordText(246, "", "")

                DRsaldos("debito") = auxdebito
                DRsaldos("credito") = auscredito
                DRsaldos("debito_niif") = auxdebito_niif
                DRsaldos("credito_niif") = auscredito_niif

                DRsaldos("debito_niif_ext") = auxdebito_niif_ext
                DRsaldos("credito_niif_ext") = auscredito_niif_ext

                DRsaldos("rfccuenta") = RFCCUENTA
                Table1.Rows.Add(DRsaldos)

                Adapter1.Update(Table1)
                Table1.AcceptChanges()
            Catch
                Helpers.WorkspaceHelpers.HideWaiting()
                Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, "Error contabilidades", MessageBoxIcon.Exclamation, False)
            End Try

            ' Balanced needs all three pairs to agree within ZERO_PRECISION. For example, debit
            ' 500.004 and credit 500 differ by 0.004, which passes only when ZERO_PRECISION is
            ' larger than that.
            If Math.Abs(auxdebito - auscredito) < AppConfig.DatabaseModule.ZERO_PRECISION And Math.Abs(auxdebito_niif - auscredito_niif) < AppConfig.DatabaseModule.ZERO_PRECISION And Math.Abs(auxdebito_niif_ext - auscredito_niif_ext) < AppConfig.DatabaseModule.ZERO_PRECISION Then
                balanced = True
            Else
                balanced = False
            End If

            Helpers.WorkspaceHelpers.ShowWaiting("Calculando saldos iniciales.. actualización valores despreciables")
            ' The table is read again through a new adapter and builder b2, so the clean-up covers
            ' the rows as stored, including the totals row.
            Command1 = "select * from calculosaldosiniciales"
            Adapter1 = New OleDb.OleDbDataAdapter(Command1, AppConfig.DatabaseModule.OpenUseConn())
            b2 = New OleDb.OleDbCommandBuilder(Adapter1)
            Dim Table3 As DataTable = New DataTable
            Adapter1.Fill(Table3)
            For Each smallRow As DataRow In Table3.Rows
                ' Any amount whose absolute value is below ZERO_PRECISION, positive or negative,
                ' is stored as null. debito_ext and credito_ext are not cleaned here.
                If (Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(smallRow("debito"))) < AppConfig.DatabaseModule.ZERO_PRECISION) Then smallRow("debito") = DBNull.Value
                If (Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(smallRow("credito"))) < AppConfig.DatabaseModule.ZERO_PRECISION) Then smallRow("credito") = DBNull.Value
                If (Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(smallRow("debito_niif"))) < AppConfig.DatabaseModule.ZERO_PRECISION) Then smallRow("debito_niif") = DBNull.Value
                If (Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(smallRow("credito_niif"))) < AppConfig.DatabaseModule.ZERO_PRECISION) Then smallRow("credito_niif") = DBNull.Value
                If (Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(smallRow("debito_niif_ext"))) < AppConfig.DatabaseModule.ZERO_PRECISION) Then smallRow("debito_niif_ext") = DBNull.Value
                If (Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(smallRow("credito_niif_ext"))) < AppConfig.DatabaseModule.ZERO_PRECISION) Then smallRow("credito_niif_ext") = DBNull.Value

            Next

            Adapter1.Update(Table3)
            Table3.AcceptChanges()

            Command1 = "select * from tabconsecutivos where contador>0"
            Adapter1 = New OleDb.OleDbDataAdapter(Command1, AppConfig.DatabaseModule.OpenUseConn())
            Dim Table4 As DataTable = New DataTable
            Adapter1.Fill(Table4)
            ' With no tabconsecutivos row having contador > 0, the cross-check is skipped and the
            ' balance result is returned.
            If Table4.Rows.Count = 0 Then
                Return balanced
            End If
            ' The rfccuenta and contador of that first row name the two codigo values whose
            ' saldo_INIciales sums are compared.
            rfcCuentaControl = CLng(Table4.Rows(0)("rfccuenta"))
            contador = CStr(Table4.Rows(0)("contador"))

            Helpers.WorkspaceHelpers.ShowWaiting("Calculando saldos iniciales.. calculo saldos pasados")
            ' SUM without GROUP BY yields a single row even when nothing matches, with a null
            ' SALDO in that case.
            Command1 = "select sum(saldo_INIciales) AS SALDO from calculosaldosiniciales where codigo='" & CStr(rfcCuentaControl) & "'"
            Adapter1 = New OleDb.OleDbDataAdapter(Command1, AppConfig.DatabaseModule.OpenUseConn())
            Table1 = New DataTable
            Adapter1.Fill(Table1)
            If Table1.Rows.Count > 0 Then
                saldoDebito = DataConversion.ImeHelper.ToDoubleOrZero(Table1.Rows(0)("SALDO"))
            Else
                saldoDebito = 0
            End If

            ' This query passes the code as a parameter instead of building it into the SQL text.
            Command1 = "select sum(saldo_INIciales) AS SALDO from calculosaldosiniciales where codigo=?"
            Adapter1 = New OleDb.OleDbDataAdapter(Command1, AppConfig.DatabaseModule.OpenUseConn())
            Adapter1.SelectCommand.Parameters.AddWithValue("codigo", contador)
            Table1 = New DataTable
            Adapter1.Fill(Table1)
            If Table1.Rows.Count > 0 Then
                saldoCredito = DataConversion.ImeHelper.ToDoubleOrZero(Table1.Rows(0)("SALDO"))
            Else
                saldoCredito = 0
            End If

            ' A gap above 0.005 shows an information message only, and the function still returns
            ' balanced. For example, 1000.01 against 1000.00 differs by 0.01 and shows the
            ' message, while 1000.004 against 1000.00 does not.
            If Math.Abs(saldoDebito - saldoCredito) > 0.005 Then
                MsgBox(Logging.AuditLog.FormatRecordText(538, "Existe una diferencia en los saldos iniciales de la contabilidad vs los registros del resumen (lisdetallado)", "Proceso cancelado"), MsgBoxStyle.Information, AppConfig.DatabaseModule.Title)
            End If

            Helpers.WorkspaceHelpers.HideWaiting()

            Return balanced

        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, "Calculando saldos iniciales", MessageBoxIcon.Exclamation, False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Copies the non-zero rows of ACUMULACION_RESUMEN into contabilidades inside one transaction,
    ''' then stamps parametros_niif. When StartDate is not in January, a first pass adds rows dated
    ''' January 1 of that year carrying the foreign movements. A second pass adds rows dated
    ''' StartDate carrying the accumulated amounts, with foreign movements zeroed. Any error rolls
    ''' everything back, logs, hides the waiting indicator and returns False.
    ''' </summary>
    Public Function PostAccumulatedBalances() As Boolean

        Dim cn As OleDb.OleDbConnection
        Dim Da As OleDb.OleDbDataAdapter
        Dim Db As OleDb.OleDbDataAdapter
        Dim Tb As DataTable
        Dim Tbd As DataTable
        Dim cmd As String
        Dim bdTran As OleDb.OleDbTransaction

        Try
            cn = AppConfig.DatabaseModule.OpenUseConn()

            ' One transaction covers both passes and the parametros_niif stamp, so rolling back
            ' undoes every write made here.
            bdTran = cn.BeginTransaction
        Catch
            Return False
        End Try

        Try

            cmd = "select * from contabilidades"
            Da = New OleDb.OleDbDataAdapter(cmd, cn)
            DataConversion.ImeHelper.ConfigureAdapterCommands(Da, cmd, cn, bdTran)
            Tb = New DataTable
            Da.Fill(Tb)

            cmd = "select * from ACUMULACION_RESUMEN"
            Db = New OleDb.OleDbDataAdapter(cmd, cn)
            DataConversion.ImeHelper.ConfigureAdapterCommands(Db, cmd, cn, bdTran)
            Tbd = New DataTable
            Db.Fill(Tbd)


            ' In January the opening-row pass is skipped, so only the StartDate rows are written.
            ' For example, a March StartDate gives two rows per source row: one on January 1 and
            ' one on the StartDate.
            If Month(Configuration.DateRangeStore.StartDate) <> 1 Then
                For Each sourceRow As DataRow In Tbd.Rows
                    ' A row is copied only when debito, debito_niif, credito, credito_niif and
                    ' debito_ext are not all zero. The other foreign columns do not count toward
                    ' this test.
                    If Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito"))) + Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito_niif"))) + Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito"))) + Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito_niif"))) + Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito_ext"))) <> 0 Then
                        Dim newRow As DataRow = Tb.NewRow
                        ' Builds January 1 of StartDate's year from text in year-month-day form.
                        newRow("fecha") = CDate(CStr(Year(Configuration.DateRangeStore.StartDate)) & "-01-01")
                        newRow("codigo") = sourceRow("codigo")
                        ' IsLookupEnabled decides the sign: enabled codes keep the source amounts,
                        ' and others receive them negated. For example, a debito of 100 becomes
                        ' either 100 or -100.
                        If Tracking.DatabaseHelper.IsLookupEnabled(CStr(newRow("codigo"))) Then
                            ' ZeroIfTiny is applied to the movement columns but not to saldo or
                            ' saldo_niif.
                            newRow("debito") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito")))
                            newRow("credito") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito")))
                            newRow("debito_niif") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito_niif")))
                            newRow("credito_niif") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito_niif")))
                            newRow("saldo") = DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("saldo"))
                            newRow("saldo_niif") = DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("saldo_niif"))
                        Else
                            newRow("debito") = DataConversion.ImeHelper.ZeroIfTiny(0 - DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito")))
                            newRow("credito") = DataConversion.ImeHelper.ZeroIfTiny(0 - DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito")))
                            newRow("debito_niif") = DataConversion.ImeHelper.ZeroIfTiny(0 - DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito_niif")))
                            newRow("credito_niif") = DataConversion.ImeHelper.ZeroIfTiny(0 - DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito_niif")))
                            newRow("saldo") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("saldo"))
                            newRow("saldo_niif") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("saldo_niif"))
                        End If
                        newRow("debito_ext") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito_ext")))
                        newRow("debito_niif_ext") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito_niif_ext")))
                        newRow("credito_ext") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito_ext")))
                        newRow("credito_niif_ext") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito_niif_ext")))
                        ' The opening row carries the foreign amounts both as movements and as
                        ' accumulated values.
                        newRow("debito_ext_acum") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito_ext")))
                        newRow("debito_niif_ext_acum") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito_niif_ext")))
                        newRow("credito_ext_acum") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito_ext")))
                        newRow("credito_niif_ext_acum") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito_niif_ext")))
                        newRow("ano_cerrado") = 0
                        newRow("acumulado") = 0
                        newRow("debito_base") = sourceRow("debito_base")
                        newRow("credito_base") = sourceRow("credito_base")
                        ' The NIIF base columns copy debito_base and credito_base, the same values
                        ' as the local base columns.
                        newRow("debito_base_niif") = sourceRow("debito_base")
                        newRow("credito_base_niif") = sourceRow("credito_base")
                        newRow("fecha_entrada") = Now()
                        Tb.Rows.Add(newRow)
                    End If
                Next
                ' Saved before the second pass, inside the same transaction.
                Da.Update(Tb)
            End If


            ' The second pass uses a fresh adapter and table, which also read back the rows saved
            ' above.
            cmd = "select * from contabilidades"
            Da = New OleDb.OleDbDataAdapter(cmd, cn)
            DataConversion.ImeHelper.ConfigureAdapterCommands(Da, cmd, cn, bdTran)
            Tb = New DataTable
            Da.Fill(Tb)

            cmd = "select * from ACUMULACION_RESUMEN"
            Db = New OleDb.OleDbDataAdapter(cmd, cn)
            DataConversion.ImeHelper.ConfigureAdapterCommands(Db, cmd, cn, bdTran)
            Tbd = New DataTable
            Db.Fill(Tbd)

            For Each sourceRow As DataRow In Tbd.Rows
                If Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito"))) + Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito_niif"))) + Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito"))) + Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito_niif"))) + Math.Abs(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito_ext"))) <> 0 Then
                    Dim newRow As DataRow
                    newRow = Tb.NewRow
                    newRow("fecha") = Configuration.DateRangeStore.StartDate
                    newRow("codigo") = sourceRow("codigo")
                    If Tracking.DatabaseHelper.IsLookupEnabled(CStr(newRow("codigo"))) Then
                        newRow("debito") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito")))
                        newRow("credito") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito")))
                        newRow("debito_niif") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito_niif")))
                        newRow("credito_niif") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito_niif")))
                        newRow("saldo") = DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("saldo"))
                        newRow("saldo_niif") = DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("saldo_niif"))
                    Else
                        newRow("debito") = DataConversion.ImeHelper.ZeroIfTiny(0 - DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito")))
                        newRow("credito") = DataConversion.ImeHelper.ZeroIfTiny(0 - DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito")))
                        newRow("debito_niif") = DataConversion.ImeHelper.ZeroIfTiny(0 - DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito_niif")))
                        newRow("credito_niif") = DataConversion.ImeHelper.ZeroIfTiny(0 - DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito_niif")))
                        newRow("saldo") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("saldo"))
                        newRow("saldo_niif") = 0 - DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("saldo_niif"))
                    End If
                    ' On StartDate rows the foreign movements are zero, and the foreign amounts
                    ' appear only in the _acum columns.
                    newRow("debito_ext") = 0
                    newRow("debito_niif_ext") = 0
                    newRow("credito_ext") = 0
                    newRow("credito_niif_ext") = 0
                    newRow("debito_ext_acum") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito_ext")))
                    newRow("debito_niif_ext_acum") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("debito_niif_ext")))
                    newRow("credito_ext_acum") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito_ext")))
                    newRow("credito_niif_ext_acum") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("credito_niif_ext")))
                    newRow("ano_cerrado") = 0
                    ' acumulado is converted by tasa_cambio, with the sign rule reversed from the
                    ' debit columns: here enabled codes are negated. For example, acumulado 10
                    ' with tasa_cambio 4 gives -40 for an enabled code and 40 otherwise.
                    If Tracking.DatabaseHelper.IsLookupEnabled(CStr(newRow("codigo"))) Then
                        newRow("acumulado") = DataConversion.ImeHelper.ZeroIfTiny(0 - DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("acumulado")) * DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("tasa_cambio")))
                    Else
                        newRow("acumulado") = DataConversion.ImeHelper.ZeroIfTiny(DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("acumulado")) * DataConversion.ImeHelper.ToDoubleOrZero(sourceRow("tasa_cambio")))
                    End If
                    ' Local base amounts are zeroed, while the NIIF base columns keep the source
                    ' values.
                    newRow("debito_base") = 0
                    newRow("credito_base") = 0
                    newRow("debito_base_niif") = sourceRow("debito_base")
                    newRow("credito_base_niif") = sourceRow("credito_base")
                    newRow("fecha_entrada") = Now()
                    Tb.Rows.Add(newRow)
                End If
            Next

            Da.Update(Tb)


            cmd = "select * from parametros_niif"
            Da = New OleDb.OleDbDataAdapter(cmd, cn)
            DataConversion.ImeHelper.ConfigureAdapterCommands(Da, cmd, cn, bdTran)
            Tb = New DataTable
            Da.Fill(Tb)
            ' Only the first parametros_niif row is stamped with today's date. An empty table
            ' makes Rows(0) throw, which rolls back both passes.
            Tb.Rows(0)("ULTIMA_VEZ_CALCULADOS_CONTABILIDAD") = Today
            Da.Update(Tb)

            bdTran.Commit()

            Helpers.WorkspaceHelpers.HideWaiting()
            Return True

        Catch

            Try
                bdTran.Rollback()
                Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, "Calculando contabilidades", MessageBoxIcon.Exclamation, False)

            Catch
            End Try
            Helpers.WorkspaceHelpers.HideWaiting()
            Return False

        End Try


    End Function

    ''' <summary>
    ''' Returns True when any tab_consecutivos_reversos row has desde on or before StartDate and
    ''' hasta on or after it, so both ends of the range count. Errors are logged with
    ''' MessageBoxIcon.Error and return False, the same result as no match.
    ''' </summary>
    Public Function RecordExistsForToday() As Boolean

        Try
            Dim cmd As String = "select codigo from tab_consecutivos_reversos where desde <= ? and hasta >= ?"
            Dim DA As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmd, AppConfig.DatabaseModule.OpenUseConn())
            ' OleDb fills ? placeholders in the order the parameters are added, so desde must be
            ' added before hasta. Both take StartDate.
            DA.SelectCommand.Parameters.AddWithValue("desde", Configuration.DateRangeStore.StartDate)
            DA.SelectCommand.Parameters.AddWithValue("hasta", Configuration.DateRangeStore.StartDate)
            Dim TB As DataTable = New DataTable
            DA.Fill(TB)

            If TB.Rows.Count > 0 Then Return True

            Return False
        Catch
            Logging.AuditLog.WriteAuditEntry(Err.Number, Err.Description, "Validando página para consecutivos reversos. Ingrese consecutivos de página para año en curso", MessageBoxIcon.Error, False)
            Return False
        End Try
    End Function

End Module
End Namespace
