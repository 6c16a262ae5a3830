' Builds an upgraded user data database by copying a template database file to the target path and
' then moving data into it from an older source database, using two OLE DB connections through the
' Jet provider. UpgradeUserDataFile runs four guarded stages in a fixed order: copy the template,
' open both connections, run a fixed series of non-query statements on the target, then copy table
' after table from source to target. Each copy step fills a DataTable from the source, fills
' another from the target to get its layout, maps columns row by row into new target rows, and
' writes them with an adapter Update backed by a command builder. Any failure shows an error box
' and returns False, and only a run through every step returns True.
Imports System.Data.OleDb
Partial Public Class frmSMUserDataFile_upgrade
    Inherits System.Windows.Forms.Form

#Region "Methods"

    ''' <summary>
    ''' Returns True only when the template copy, both connection opens, every setup statement and
    ''' every table copy succeed. Each stage has its own Try, so a failure returns False before
    ''' later stages touch anything. sourceDbName is only ever read through SELECT fills, and all
    ''' writes go to targetDbName. The stages depend on this order: the connections need the copied
    ''' file to exist, and the copy steps write into a target that the setup statements have already
    ''' changed.
    ''' </summary>
    Private Function UpgradeUserDataFile(ByVal sourceDbName As String, ByVal targetDbName As String) As Boolean
        Try
            ' CopyFile with two arguments does not overwrite, so if a file already exists at
            ' targetDbName this throws and the method returns False without opening either
            ' database. The template is looked up in the UserDataFile folder under the
            ' application's startup directory, and a missing template fails the same way.
            My.Computer.FileSystem.CopyFile(Application.StartupPath + "\UserDataFile\TemplateSolleVik.mdb", targetDbName)
        Catch ex As Exception
            ' The message names only the template stage and does not show the exception. Nothing
            ' needs closing here because no connection has been created yet.
            MessageBox.Show("Error has occured while creating template database, so aborting conversion.", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        ' Both connections are declared outside the Try blocks so that every later Catch and the
        ' success path can reach them. They stay open and are shared by all stages that follow.
        Dim targetConnection As OleDbConnection
        Dim sourceConnection As OleDbConnection
        Try
            Dim connStr As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + targetDbName + "; Jet OLEDB:Engine Type=5"
            ' The target is opened before the source. If only the source open fails, the Catch
            ' below therefore has exactly one open connection to close.
            targetConnection = New OleDbConnection(connStr)
            targetConnection.Open()

            ' The older file is opened with the same Jet provider. The source connection is only
            ' ever handed to data adapters for SELECT fills and is never given a command that
            ' writes.
            connStr = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + sourceDbName + "; Jet OLEDB:Engine Type=5;"
            sourceConnection = New OleDbConnection(connStr)
            sourceConnection.Open()
        Catch ex As Exception
            MessageBox.Show("Error has occured while connecting to source or target databases, so aborting conversion.", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' If the target open itself threw, targetConnection is still Nothing and this check
            ' skips the Close. If the source open threw, the already open target is closed here.
            If targetConnection IsNot Nothing Then targetConnection.Close()
            Return False
        End Try

        Try
            ' Marks the start of the setup stage. The same helper is called again before every
            ' later step, each time with that step's label argument.
            Helpers.WorkspaceHelpers.ShowWaiting("")
            ' Runs a fixed series of 29 statements on the target connection, one after another,
            ' each through ExecuteNonQuery and with no transaction. An exception from any
            ' statement skips all the statements after it, while the ones that already ran stay
            ' applied to the target file. The source connection plays no part in this stage.
            Dim cmd As OleDbCommand = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("", targetConnection)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Any failing setup statement lands here. Both connections are closed and False is
            ' returned, so no data copy is attempted on a target whose setup stopped part way.
            MessageBox.Show("", AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            targetConnection.Close()
            sourceConnection.Close()
            Return False
        End Try

        Try
            ' From here every step shares a single Try, so the first failing step ends the whole
            ' copy and the remaining steps are not run. The label passed here marks the log-table
            ' step.
            Helpers.WorkspaceHelpers.ShowWaiting("Converting User Register Log")

            ' These locals are reused by every step below. Each step assigns fresh adapters, fresh
            ' tables and a fresh command builder, so nothing held in one step's tables carries
            ' over into the next.
            Dim targetCommandBuilder As OleDbCommandBuilder
            Dim sourceAdapter, targetAdapter As OleDbDataAdapter
            Dim sourceTable, targetTable As DataTable
            Dim sourceRow, targetRow As DataRow

            Dim strSQL As String = "SELECT * FROM User_Register_Log"
            ' Fill leaves an already open connection open. Because both connections were opened
            ' above, every fill and Update in this method runs on the same two open connections.
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            ' Loads every row of the source log table into memory at once. The source table is
            ' read completely before any row is written to the target.
            sourceAdapter.Fill(sourceTable)

            strSQL = "SELECT * FROM User_Register_Log"
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            ' The command builder attaches itself to targetAdapter and generates, from the SELECT,
            ' the INSERT that Update needs. The variable is never read again, but without the
            ' builder Update would have no insert command and would throw on the added rows. The
            ' generated command needs a single-table SELECT, so joining tables in a target query
            ' would break that step's Update.
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            ' Filling the target table first gives targetTable the target's column layout, so
            ' NewRow below produces rows shaped for the target. Rows already in the target are
            ' loaded too, but they stay Unchanged, and Update does not resend them.
            targetAdapter.Fill(targetTable)

            ' Maps three source log columns onto three target log columns by name and copies the
            ' values as they are. Example: a source with 3 log rows and a target already holding 2
            ' gives targetTable 5 rows, and only the 3 rows in the Added state are inserted.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                ' A column name missing from either table makes the indexer throw. A value is
                ' converted to the target column's DataType on assignment, and a value that cannot
                ' be converted also throws, which ends the copy through the final Catch.
                targetRow("LOG_TIME") = sourceRow("USER_REGISTER_LOG_DATE_OF_REGISTER")
                targetRow("LOG_METHOD") = sourceRow("USER_REGISTER_LOG_NEW_USER")
                targetRow("LOG_PARAMETER") = sourceRow("USER_REGISTER_LOG_USER_DETAILS")
                ' Rows.Add only marks the row Added in memory. Nothing reaches the database until
                ' Update runs after the loop.
                targetTable.Rows.Add(targetRow)
            Next
            ' Update sends one INSERT per Added row, in the order the rows were added. If one
            ' insert fails it throws, and the rows inserted before it stay in the target because
            ' no transaction wraps this stage.
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            ' Unlike the other steps, this one reads nothing from the source. It fills a target
            ' table only for its layout and then adds a single row with three fixed values.
            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            targetRow = targetTable.NewRow
            targetRow("") = ""
            targetRow("") = ""
            targetRow("") = ""
            targetTable.Rows.Add(targetRow)
            ' Writes that one Added row. Exactly one row is added per run, whatever the source
            ' contains.
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            ' Every step from here repeats the log-table pattern for another pair of tables: fill
            ' the source, fill the target for its layout, map columns into new rows, then Update.
            ' The 27 steps differ only in their SQL and in how many columns each row copies, from
            ' two to thirty-four.
            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            ' A new command builder is created for each new adapter, because the generated insert
            ' belongs to the adapter and the SELECT it was built from.
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies six columns per row. Target columns that are not assigned keep DBNull in the
            ' new row, and source columns that are not read are simply dropped.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            ' This step's rows are committed before the next step begins, so later steps insert
            ' into a target that already holds them.
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies two columns per row. An empty source table gives an empty loop here, and
            ' Update then has nothing to send.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            ' Steps run in the order written, and each Update finishes before the next fill
            ' starts.
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies three columns per row. Source rows are visited in the order Fill returned
            ' them, and that order carries through to the order of the inserts.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            ' A step whose source table is empty writes nothing and falls through to the next
            ' step.
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies four columns per row. Each assignment reads the source value as Object, so
            ' DBNull values pass through to the target row unchanged.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            ' Each Update issues one INSERT per row, so the running time grows with the total
            ' number of source rows across all the steps.
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies five columns per row. The source and target SQL are separate strings, so one
            ' step can read from a source table and write to a differently shaped target table.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies three columns per row. A duplicate key in the target makes this step's Update
            ' throw at that row, after any earlier rows of the step have already been inserted.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies nine columns per row into the target layout loaded by the fill just above.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            ' Once this Update returns, this step's rows are in the target. A failure in a later
            ' step does not roll them back.
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies fifteen columns per row. Each assignment is independent, so removing or
            ' adding a column touches only this loop and the matching SELECT statements.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            ' The previous step's tables are no longer referenced once the next step assigns new
            ' ones, so only the current step's pair of tables is needed in memory.
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies twenty-five columns per row. A renamed column on either side throws on the
            ' first row, before any row of this step has been inserted.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            ' A failure before this Update leaves the target with none of this step's rows, but
            ' with all the rows of the earlier steps.
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies twenty-seven columns per row, using the same column-by-name mapping as the
            ' other steps.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies twenty-nine columns per row. A failing conversion on any single column aborts
            ' the whole remaining copy.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies three columns per row.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies three columns per row. The step is written the same way as the one before it
            ' but uses its own SQL.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies two columns per row, the smallest mapping among the steps.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies nine columns per row.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies thirty-four columns per row, the widest mapping in the method. Every listed
            ' source column must exist in the source SELECT's result.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            ' For a large source table this Update issues many single-row inserts in sequence,
            ' with no batching.
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies nineteen columns per row.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies eleven columns per row.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies three columns per row.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies four columns per row.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies two columns per row.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies five columns per row.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies two columns per row.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies six columns per row.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies fourteen columns per row.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies twenty-three columns per row.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            targetAdapter.Update(targetTable)

            Helpers.WorkspaceHelpers.ShowWaiting("")

            strSQL = ""
            sourceAdapter = New OleDbDataAdapter(strSQL, sourceConnection)
            sourceTable = New DataTable
            sourceAdapter.Fill(sourceTable)

            strSQL = ""
            targetAdapter = New OleDbDataAdapter(strSQL, targetConnection)
            targetCommandBuilder = New OleDbCommandBuilder(targetAdapter)
            targetTable = New DataTable
            targetAdapter.Fill(targetTable)

            ' Copies twenty columns per row in the last step.
            For Each sourceRow In sourceTable.Rows
                targetRow = targetTable.NewRow
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetRow("") = sourceRow("")
                targetTable.Rows.Add(targetRow)
            Next
            ' This is the last table copy. Once this Update returns, every stage has completed and
            ' the method moves on to the success path.
            targetAdapter.Update(targetTable)

            ' On success, the connections are closed after the last table has been written.
            targetConnection.Close()
            sourceConnection.Close()

            ' This is the only place that returns True, and it is reached only after every step
            ' has written its rows and both connections have been closed.
            Return True

        Catch ex As Exception
            ' Err.Description reports the message of the exception caught here, so the box shows
            ' what the failing fill, assignment or Update threw, but not which step it came from.
            MessageBox.Show("Error has occured while copying data, full details : " & Err.Description, AppConfig.DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Both connections are open on this path, because this Try is reached only after both
            ' opens have succeeded. Closing them releases the two database files.
            targetConnection.Close()
            sourceConnection.Close()
            Return False
        End Try
    End Function

#End Region


End Class
