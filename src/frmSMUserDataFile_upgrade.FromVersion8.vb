Imports AppConfig
Imports Helpers

Partial Public Class frmSMUserDataFile_upgrade
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the new data file from a template next to the executable, then fills it from the file
    ''' at oldFilePath. The phases run in a fixed order: copy the template, open both connections,
    ''' apply the schema statements to the new file, then copy the tables. Every phase has its own
    ''' Catch that shows an error and returns False, so a False result can come from any phase. Work
    ''' already done in earlier phases, such as the copied file, schema changes and tables already
    ''' written, is not undone.
    ''' </summary>
    Private Function MigrateUserDataFile(ByVal oldFilePath As String, ByVal newFilePath As String) As Boolean
        ' Copy some old data from Old Data File into the new data file created.
        Try
            ' CopyFile is called without the overwrite argument, so it throws if newFilePath
            ' already exists, and the function returns False before opening anything. StartupPath
            ' has no trailing separator, so the appended entry must supply its own.
            My.Computer.FileSystem.CopyFile(Application.StartupPath & StringTable.GetString(556416), newFilePath)
        Catch ex As Exception
            ' Nothing has been opened yet, so returning here leaves only whatever CopyFile managed
            ' to create.
            MessageBox.Show(StringTable.GetString(556488), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returning here skips both connection phases, so no OleDb object exists yet. The
            ' message is a fixed entry and carries no detail from ex, so the user sees the same
            ' text whatever made the copy fail.
            Return False
        End Try
        ' newConn is opened first because the schema statements and all inserts go through it.
        ' oldConn is used only by the read-only adapters.
        Dim newConn, oldConn As OleDb.OleDbConnection
        ' This Try covers only building and opening the two connections. A failure in the schema
        ' or copy phases is caught by a later handler, and each handler shows its own message
        ' entry.
        Try
            ' strCn is reused. It first holds the new file's connection string and is then
            ' overwritten with the old file's, so after this block it no longer describes newConn.
            Dim strCn As String
            ' The file path is inserted as-is between a prefix and a suffix entry. Any character
            ' the connection string syntax treats as special becomes part of the string.
            strCn = StringTable.GetString(556530) & newFilePath & StringTable.GetString(556704)
            ' A badly formed connection string throws from the constructor, while a file that
            ' cannot be reached throws at Open. Both land in the same Catch below.
            newConn = New OleDb.OleDbConnection(strCn)
            ' newConn must be open before the schema phase, because ExecuteNonQuery requires an
            ' open connection. It stays open through every later phase until one of the explicit
            ' Close calls.
            newConn.Open()
            ' The old file's prefix and suffix are separate entries from the new file's, so each
            ' connection string can be set on its own.
            strCn = StringTable.GetString(556766) & oldFilePath & StringTable.GetString(556940)
            ' This follows the same pattern as newConn. If this constructor or the Open below
            ' throws, newConn is already open and the Catch closes it.
            oldConn = New OleDb.OleDbConnection(strCn)
            ' After this line both connections stay open for the rest of the method. A
            ' DataAdapter's Fill finds them open and leaves them open, so only the explicit Close
            ' calls end them.
            oldConn.Open()
        Catch ex As Exception
            ' A failure opening either file lands here with the same message. The caller cannot
            ' tell from the result which file could not be opened.
            MessageBox.Show(StringTable.GetString(557002), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The Nothing check covers a failure before newConn was assigned, such as an exception
            ' from its constructor. oldConn can only be assigned here if its own Open is what
            ' failed.
            If newConn IsNot Nothing Then newConn.Close()
            ' When False comes from here, the template copy already sits at newFilePath with none
            ' of the schema statements applied.
            Return False
        End Try
        ' This phase changes only the new file. oldConn is open but idle until the copy phase.
        Try
            ' Each ShowWaiting call replaces the waiting text, so the user sees which phase or
            ' table is running when a failure message appears.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(557024))
            ' One variable is reassigned for every statement. Each earlier OleDbCommand is
            ' replaced by the next, so only the last one is still referenced when the phase ends.
            Dim command As OleDb.OleDbCommand
            ' These statements run one at a time on newConn with no transaction. If one fails, the
            ' ones before it stay applied in the new file, and the Catch below returns False.
            command = New OleDb.OleDbCommand(StringTable.GetString(557084), newConn) : command.ExecuteNonQuery()
            ' Every statement text comes from its own entry and runs in the order written. A
            ' statement that depends on an object created by an earlier one must stay after it.
            command = New OleDb.OleDbCommand(StringTable.GetString(557128), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(557192), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(557244), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(557296), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(557362), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(557440), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(557504), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(557568), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(557618), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(557668), newConn) : command.ExecuteNonQuery()
            ' The row count returned by ExecuteNonQuery is discarded. A statement that affects no
            ' rows still counts as success, and only an exception stops this phase.
            command = New OleDb.OleDbCommand(StringTable.GetString(557744), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(557810), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(557856), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(557912), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(557980), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(558056), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(558132), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(558182), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(558232), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(558278), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(558340), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(558394), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(558452), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(558498), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(558560), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(558642), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(558704), newConn) : command.ExecuteNonQuery()
            command = New OleDb.OleDbCommand(StringTable.GetString(558758), newConn) : command.ExecuteNonQuery()
            ' This is the last of the 30 statements. Control leaves this Try only after it
            ' succeeds, so every copy block below sees the fully altered schema.
            command = New OleDb.OleDbCommand(StringTable.GetString(558810), newConn) : command.ExecuteNonQuery()
        Catch ex As Exception
            ' At this point the template copy exists at newFilePath and may hold some of the
            ' schema statements. False is returned without copying any data.
            MessageBox.Show(StringTable.GetString(558856), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Both connections are assigned and open here, because this handler is reached only
            ' after both Opens succeeded. Closing them means this method no longer holds either
            ' file open once it returns.
            newConn.Close() : oldConn.Close()
            ' This False differs from the connection-phase False only in the message shown. The
            ' return value alone cannot tell the caller which phase failed.
            Return False
        End Try
        ' Everything from the seed row through the last table sits in this one Try. The first
        ' exception in any table therefore skips every table after it and goes straight to the
        ' final handler.
        Try
            ' The tables are copied in the fixed order below. If one fails, every table before it
            ' is already written to the new file, and the ones after it stay as the template left
            ' them.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(558880))

            ' These variables are reused for every table. Each block reassigns all of them before
            ' use, so no state carries from one table to the next.
            Dim newCb As OleDb.OleDbCommandBuilder
            ' oldDa is only ever given oldConn and newDa only newConn. Swapping them would read
            ' from or write to the wrong file.
            Dim oldDa, newDa As OleDb.OleDbDataAdapter
            ' oldDt holds a whole source table. newDt holds the target's existing rows plus the
            ' new Added rows. Each block replaces both with new objects instead of clearing them.
            Dim oldDt, newDt As DataTable
            ' oldDr is the For Each variable over oldDt.Rows, and newDr is the row being built.
            ' The seed block uses only newDr.
            Dim oldDr, newDr As DataRow

            ' newsql feeds every adapter constructor, including the source, target and system
            ' queries. Its value matters only at the moment a constructor reads it.
            Dim newsql As String

            ' This is the only target query with no source query paired to it, because this block
            ' writes a fixed row instead of copying one.
            newsql = StringTable.GetString(558932)
            ' newCb is never read again, but it must still be created. Building an
            ' OleDbCommandBuilder attaches it to newDa, and it generates the INSERT that
            ' newDa.Update runs. Without it, Update has no InsertCommand and throws on the added
            ' row.
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa)
            ' Fill must run before NewRow. Fill gives newDt the target table's columns, so the
            ' named assignments below find them. It also loads any rows already in the target, but
            ' those stay Unchanged and Update does not resend them.
            newDt = New DataTable() : newDa.Fill(newDt) : newDr = newDt.NewRow
            ' This seed row is written before any table is copied from the old file and does not
            ' depend on its contents.
            newDr(StringTable.GetString(558984)) = StringTable.GetString(559018)
            ' Each seed column is set from a pair of entries, a column name and a value. If a name
            ' is not a column of newDt, the indexer throws ArgumentException and the final handler
            ' runs before any table is copied.
            newDr(StringTable.GetString(559030)) = StringTable.GetString(559070)
            ' This column is given an explicit value instead of being left at what NewRow
            ' supplies.
            newDr(StringTable.GetString(559080)) = ""
            ' Update sends only rows in the Added state. Here that is exactly one INSERT for the
            ' row built above, whatever the table already held.
            newDt.Rows.Add(newDr) : newDa.Update(newDt)

            ' Each copy block repeats the same steps in this order: set the waiting text, fill
            ' oldDt from oldConn, build newDa with its builder and fill newDt, add one row per
            ' source row, then call Update once. Calling NewRow before newDa.Fill would leave
            ' newDt without the columns the loop writes to.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(559130))
            ' newsql first holds the source SELECT. oldDr can be indexed only by the columns this
            ' query returns, so a name read below that the query leaves out throws even if the old
            ' table has that column.
            newsql = StringTable.GetString(559176)
            ' The old file is only read, so oldDa gets no command builder. Fill loads the whole
            ' source table into memory before any row is written.
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            ' The builder later derives the INSERT's table and column list from this target
            ' SELECT, and it can only do that for a SELECT on a single table.
            newsql = StringTable.GetString(559222)
            ' Each table gets a fresh adapter, builder and DataTable. A builder left from an
            ' earlier table would generate commands for the wrong table.
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            ' Each source row becomes a new Added row in newDt. With 0 existing target rows and 3
            ' source rows, newDt ends with 3 Added rows, and the Update after Next issues 3
            ' INSERTs. An empty source table gives no Added rows, and Update writes nothing.
            For Each oldDr In oldDt.Rows
                ' NewRow returns a detached row shaped like newDt, with every column at its
                ' default. It joins newDt only at Rows.Add. Any target column not named in the
                ' loop keeps the value NewRow gave it.
                newDr = newDt.NewRow
                ' Target and source column names are separate entries, so a column can be written
                ' under a different name than it is read from. If either name is missing from its
                ' table, the DataRow indexer throws ArgumentException, and the outer Catch ends
                ' the migration.
                newDr(StringTable.GetString(559268)) = oldDr(StringTable.GetString(559294))
                ' Lookup by name tries an exact match first and then a case-insensitive one. A
                ' name that differs only in letter case still resolves, unless two columns match
                ' when case is ignored.
                newDr(StringTable.GetString(559320)) = oldDr(StringTable.GetString(559346))
                newDr(StringTable.GetString(559372)) = oldDr(StringTable.GetString(559400))
                ' Rows.Add gives the row the Added state, which is what Update looks for when it
                ' decides to send an INSERT. A row that is built but never added would never be
                ' written.
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 6 columns per row. It starts only after the previous table's Update
            ' has returned, so that table is fully written before this source is read.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(559428))
            newsql = StringTable.GetString(559482)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(559566)
            ' Creating the builder sends nothing to the database. It generates the INSERT from
            ' newDa's SelectCommand when Update first needs one, so a SELECT the builder cannot
            ' use fails at Update, not here.
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(559620)) = oldDr(StringTable.GetString(559640))
                newDr(StringTable.GetString(559660)) = oldDr(StringTable.GetString(559684))
                newDr(StringTable.GetString(559708)) = oldDr(StringTable.GetString(559740))
                newDr(StringTable.GetString(559772)) = oldDr(StringTable.GetString(559798))
                newDr(StringTable.GetString(559824)) = oldDr(StringTable.GetString(559842))
                ' The order of these assignments does not affect the INSERT, whose column list
                ' comes from the builder. Only the names on each side have to exist.
                newDr(StringTable.GetString(559860)) = oldDr(StringTable.GetString(559884))
                ' Example: with 2 rows already in the target and 4 source rows, newDt ends with 6
                ' rows. Fill accepts its 2 rows as Unchanged, the loop adds 4, and Update sends 4
                ' INSERTs.
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 2 columns per row. Width does not change the flow: each block still
            ' makes one Update call, however many rows it adds.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(559908))
            ' The source and target SELECT texts are separate entries, so the old and new table
            ' may differ in name or column list. The assignments below must match both.
            newsql = StringTable.GetString(559970)
            ' Fill reads the whole result of the source query into oldDt, so memory use grows with
            ' the size of each old table. The previous oldDt becomes unreferenced only when this
            ' assignment replaces it.
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(560032)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(560094)) = oldDr(StringTable.GetString(560120))
                ' A value is copied with the type it was read as. If it cannot be stored in the
                ' target column's type, such as text into a numeric column, the assignment throws
                ' ArgumentException before the row is added.
                newDr(StringTable.GetString(560146)) = oldDr(StringTable.GetString(560172))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 3 columns per row. Its source and target queries are each read once,
            ' before the loop, so the loop itself works only on the in-memory tables.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(560198))
            newsql = StringTable.GetString(560280)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(560362)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            ' For Each walks oldDt.Rows in the order Fill returned them. The new rows are added
            ' and inserted in that same order, so the source query decides it.
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(560444)) = oldDr(StringTable.GetString(560470))
                newDr(StringTable.GetString(560496)) = oldDr(StringTable.GetString(560526))
                newDr(StringTable.GetString(560556)) = oldDr(StringTable.GetString(560586))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 4 columns per row. As in every block, ShowWaiting runs before either
            ' Fill, so the text is already up while this table is read and written.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(560616))
            newsql = StringTable.GetString(560678)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(560770)
            ' If newDa.Fill throws, for example because the target SELECT names a table the new
            ' file lacks, control jumps to the final handler with oldDt loaded and nothing written
            ' for this table.
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(560832)) = oldDr(StringTable.GetString(560868))
                newDr(StringTable.GetString(560904)) = oldDr(StringTable.GetString(560936))
                newDr(StringTable.GetString(560968)) = oldDr(StringTable.GetString(561004))
                newDr(StringTable.GetString(561040)) = oldDr(StringTable.GetString(561076))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 6 columns per row, the same width as an earlier block but with its
            ' own name entries. Changing one block's mapping therefore never affects another.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(561112))
            newsql = StringTable.GetString(561158)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(561242)
            ' Update sends the Added rows one INSERT at a time. ContinueUpdateOnError is left at
            ' False, so if one INSERT fails, the ones already sent stay in the new file and the
            ' rest of this table is not sent.
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(561288)) = oldDr(StringTable.GetString(561312))
                newDr(StringTable.GetString(561336)) = oldDr(StringTable.GetString(561360))
                newDr(StringTable.GetString(561384)) = oldDr(StringTable.GetString(561408))
                newDr(StringTable.GetString(561432)) = oldDr(StringTable.GetString(561458))
                newDr(StringTable.GetString(561484)) = oldDr(StringTable.GetString(561510))
                newDr(StringTable.GetString(561536)) = oldDr(StringTable.GetString(561562))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 3 columns per row. Like every block, it relies on newConn and
            ' oldConn still being open from the connection phase, and it neither opens nor closes
            ' a connection itself.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(561588))
            newsql = StringTable.GetString(561646)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(561704)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(561762)) = oldDr(StringTable.GetString(561800))
                newDr(StringTable.GetString(561838)) = oldDr(StringTable.GetString(561870))
                newDr(StringTable.GetString(561902)) = oldDr(StringTable.GetString(561930))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 9 columns per row. Example: for 100 source rows the loop makes 900
            ' reads from oldDr rows and 900 writes to newDr rows before its single Update.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(561958))
            newsql = StringTable.GetString(562012)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(562066)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(562120)) = oldDr(StringTable.GetString(562150))
                newDr(StringTable.GetString(562180)) = oldDr(StringTable.GetString(562212))
                newDr(StringTable.GetString(562244)) = oldDr(StringTable.GetString(562278))
                newDr(StringTable.GetString(562312)) = oldDr(StringTable.GetString(562328))
                newDr(StringTable.GetString(562344)) = oldDr(StringTable.GetString(562362))
                newDr(StringTable.GetString(562380)) = oldDr(StringTable.GetString(562398))
                newDr(StringTable.GetString(562416)) = oldDr(StringTable.GetString(562438))
                newDr(StringTable.GetString(562460)) = oldDr(StringTable.GetString(562478))
                newDr(StringTable.GetString(562496)) = oldDr(StringTable.GetString(562514))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 15 columns per row. Both name entries are fetched fresh on every
            ' iteration, so StringTable.GetString runs 30 times per source row here.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(562532))
            newsql = StringTable.GetString(562594)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(562656)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(562718)) = oldDr(StringTable.GetString(562750))
                newDr(StringTable.GetString(562782)) = oldDr(StringTable.GetString(562806))
                newDr(StringTable.GetString(562830)) = oldDr(StringTable.GetString(562850))
                newDr(StringTable.GetString(562870)) = oldDr(StringTable.GetString(562888))
                newDr(StringTable.GetString(562906)) = oldDr(StringTable.GetString(562928))
                newDr(StringTable.GetString(562950)) = oldDr(StringTable.GetString(562974))
                newDr(StringTable.GetString(562998)) = oldDr(StringTable.GetString(563014))
                newDr(StringTable.GetString(563030)) = oldDr(StringTable.GetString(563062))
                newDr(StringTable.GetString(563094)) = oldDr(StringTable.GetString(563114))
                newDr(StringTable.GetString(563134)) = oldDr(StringTable.GetString(563150))
                newDr(StringTable.GetString(563166)) = oldDr(StringTable.GetString(563190))
                newDr(StringTable.GetString(563214)) = oldDr(StringTable.GetString(563234))
                newDr(StringTable.GetString(563254)) = oldDr(StringTable.GetString(563288))
                newDr(StringTable.GetString(563322)) = oldDr(StringTable.GetString(563352))
                newDr(StringTable.GetString(563382)) = oldDr(StringTable.GetString(563416))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' The wider blocks mean more names that can be missing. The ArgumentException from the
            ' indexer shows up in the final message through Err.Description.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(563450))
            ' This is the source query for the 25-column block. Each of the 25 source names below
            ' must appear in its result.
            newsql = StringTable.GetString(563496)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(563542)
            ' This is the target side of the same block. All 25 target names must be columns of
            ' newDt after this Fill, since NewRow offers only those.
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(563588)) = oldDr(StringTable.GetString(563614))
                newDr(StringTable.GetString(563640)) = oldDr(StringTable.GetString(563666))
                newDr(StringTable.GetString(563692)) = oldDr(StringTable.GetString(563718))
                newDr(StringTable.GetString(563744)) = oldDr(StringTable.GetString(563774))
                newDr(StringTable.GetString(563804)) = oldDr(StringTable.GetString(563828))
                newDr(StringTable.GetString(563852)) = oldDr(StringTable.GetString(563874))
                newDr(StringTable.GetString(563896)) = oldDr(StringTable.GetString(563920))
                newDr(StringTable.GetString(563944)) = oldDr(StringTable.GetString(563970))
                newDr(StringTable.GetString(563996)) = oldDr(StringTable.GetString(564016))
                newDr(StringTable.GetString(564036)) = oldDr(StringTable.GetString(564052))
                newDr(StringTable.GetString(564068)) = oldDr(StringTable.GetString(564096))
                newDr(StringTable.GetString(564124)) = oldDr(StringTable.GetString(564156))
                newDr(StringTable.GetString(564188)) = oldDr(StringTable.GetString(564212))
                newDr(StringTable.GetString(564236)) = oldDr(StringTable.GetString(564256))
                newDr(StringTable.GetString(564276)) = oldDr(StringTable.GetString(564320))
                newDr(StringTable.GetString(564364)) = oldDr(StringTable.GetString(564406))
                newDr(StringTable.GetString(564448)) = oldDr(StringTable.GetString(564488))
                newDr(StringTable.GetString(564528)) = oldDr(StringTable.GetString(564562))
                newDr(StringTable.GetString(564596)) = oldDr(StringTable.GetString(564626))
                newDr(StringTable.GetString(564656)) = oldDr(StringTable.GetString(564690))
                newDr(StringTable.GetString(564724)) = oldDr(StringTable.GetString(564764))
                newDr(StringTable.GetString(564804)) = oldDr(StringTable.GetString(564836))
                newDr(StringTable.GetString(564868)) = oldDr(StringTable.GetString(564906))
                newDr(StringTable.GetString(564944)) = oldDr(StringTable.GetString(564982))
                ' This is the last of the 25 assignments. If two lines named the same target
                ' column, the later assignment would win, because each one overwrites the field.
                newDr(StringTable.GetString(565020)) = oldDr(StringTable.GetString(565038))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 27 columns per row. It starts only after the 25-column table's
            ' Update has completed, so that table stays written whatever happens here.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(565056))
            newsql = StringTable.GetString(565106)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(565156)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                ' A target column left out of this list is not copied, even if the old table has a
                ' matching column. It gets only the default from NewRow.
                newDr(StringTable.GetString(565206)) = oldDr(StringTable.GetString(565236))
                newDr(StringTable.GetString(565266)) = oldDr(StringTable.GetString(565292))
                newDr(StringTable.GetString(565318)) = oldDr(StringTable.GetString(565346))
                newDr(StringTable.GetString(565374)) = oldDr(StringTable.GetString(565404))
                newDr(StringTable.GetString(565434)) = oldDr(StringTable.GetString(565460))
                newDr(StringTable.GetString(565486)) = oldDr(StringTable.GetString(565516))
                newDr(StringTable.GetString(565546)) = oldDr(StringTable.GetString(565566))
                newDr(StringTable.GetString(565586)) = oldDr(StringTable.GetString(565604))
                newDr(StringTable.GetString(565622)) = oldDr(StringTable.GetString(565656))
                newDr(StringTable.GetString(565690)) = oldDr(StringTable.GetString(565724))
                newDr(StringTable.GetString(565758)) = oldDr(StringTable.GetString(565792))
                newDr(StringTable.GetString(565826)) = oldDr(StringTable.GetString(565852))
                newDr(StringTable.GetString(565878)) = oldDr(StringTable.GetString(565904))
                newDr(StringTable.GetString(565930)) = oldDr(StringTable.GetString(565966))
                newDr(StringTable.GetString(566002)) = oldDr(StringTable.GetString(566024))
                newDr(StringTable.GetString(566046)) = oldDr(StringTable.GetString(566076))
                newDr(StringTable.GetString(566106)) = oldDr(StringTable.GetString(566128))
                newDr(StringTable.GetString(566150)) = oldDr(StringTable.GetString(566174))
                newDr(StringTable.GetString(566198)) = oldDr(StringTable.GetString(566220))
                newDr(StringTable.GetString(566242)) = oldDr(StringTable.GetString(566278))
                newDr(StringTable.GetString(566314)) = oldDr(StringTable.GetString(566350))
                newDr(StringTable.GetString(566386)) = oldDr(StringTable.GetString(566414))
                newDr(StringTable.GetString(566442)) = oldDr(StringTable.GetString(566484))
                newDr(StringTable.GetString(566526)) = oldDr(StringTable.GetString(566564))
                newDr(StringTable.GetString(566602)) = oldDr(StringTable.GetString(566620))
                newDr(StringTable.GetString(566638)) = oldDr(StringTable.GetString(566658))
                newDr(StringTable.GetString(566678)) = oldDr(StringTable.GetString(566714))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' Like the other blocks, this one writes nothing until its loop has built every row.
            ' Rows built before a failing assignment are discarded with newDt.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(566750))
            ' This is the source query for the 29-column block. Its Fill runs on oldConn, which
            ' this method uses only for reads.
            newsql = StringTable.GetString(566800)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(566850)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(566900)) = oldDr(StringTable.GetString(566930))
                newDr(StringTable.GetString(566960)) = oldDr(StringTable.GetString(566986))
                newDr(StringTable.GetString(567012)) = oldDr(StringTable.GetString(567038))
                newDr(StringTable.GetString(567064)) = oldDr(StringTable.GetString(567098))
                newDr(StringTable.GetString(567132)) = oldDr(StringTable.GetString(567156))
                newDr(StringTable.GetString(567180)) = oldDr(StringTable.GetString(567202))
                newDr(StringTable.GetString(567224)) = oldDr(StringTable.GetString(567248))
                newDr(StringTable.GetString(567272)) = oldDr(StringTable.GetString(567298))
                newDr(StringTable.GetString(567324)) = oldDr(StringTable.GetString(567344))
                newDr(StringTable.GetString(567364)) = oldDr(StringTable.GetString(567380))
                newDr(StringTable.GetString(567396)) = oldDr(StringTable.GetString(567424))
                newDr(StringTable.GetString(567452)) = oldDr(StringTable.GetString(567484))
                newDr(StringTable.GetString(567516)) = oldDr(StringTable.GetString(567540))
                newDr(StringTable.GetString(567564)) = oldDr(StringTable.GetString(567584))
                newDr(StringTable.GetString(567604)) = oldDr(StringTable.GetString(567648))
                newDr(StringTable.GetString(567692)) = oldDr(StringTable.GetString(567734))
                newDr(StringTable.GetString(567776)) = oldDr(StringTable.GetString(567816))
                newDr(StringTable.GetString(567856)) = oldDr(StringTable.GetString(567890))
                newDr(StringTable.GetString(567924)) = oldDr(StringTable.GetString(567954))
                newDr(StringTable.GetString(567984)) = oldDr(StringTable.GetString(568018))
                newDr(StringTable.GetString(568052)) = oldDr(StringTable.GetString(568092))
                newDr(StringTable.GetString(568132)) = oldDr(StringTable.GetString(568164))
                newDr(StringTable.GetString(568196)) = oldDr(StringTable.GetString(568234))
                newDr(StringTable.GetString(568272)) = oldDr(StringTable.GetString(568310))
                newDr(StringTable.GetString(568348)) = oldDr(StringTable.GetString(568376))
                newDr(StringTable.GetString(568404)) = oldDr(StringTable.GetString(568428))
                newDr(StringTable.GetString(568452)) = oldDr(StringTable.GetString(568476))
                newDr(StringTable.GetString(568500)) = oldDr(StringTable.GetString(568534))
                newDr(StringTable.GetString(568568)) = oldDr(StringTable.GetString(568586))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 3 columns per row, after the wide blocks above. Width can vary
            ' freely between blocks because each block has its own pair of SELECT entries.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(568604))
            ' The source and target SELECT entries are read here and in the next line. Fill on
            ' oldDa runs before newDa is built, so a read failure on the old file stops the
            ' migration before anything is written for this table.
            newsql = StringTable.GetString(568680)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(568756)
            ' The target side opens only after the source is already in oldDt. A failure in this
            ' target SELECT leaves this table without new rows and stops every later table.
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(568832)) = oldDr(StringTable.GetString(568864))
                newDr(StringTable.GetString(568896)) = oldDr(StringTable.GetString(568928))
                newDr(StringTable.GetString(568960)) = oldDr(StringTable.GetString(568988))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 3 columns per row. It matches the previous block line for line and
            ' differs only in the entries it uses.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(569016))
            newsql = StringTable.GetString(569092)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(569168)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(569244)) = oldDr(StringTable.GetString(569276))
                newDr(StringTable.GetString(569308)) = oldDr(StringTable.GetString(569340))
                newDr(StringTable.GetString(569372)) = oldDr(StringTable.GetString(569400))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 2 columns per row. A source row whose values are both DBNull still
            ' becomes an Added row, so the target gains exactly one row per source row, whatever
            ' the rows hold.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(569428))
            newsql = StringTable.GetString(569484)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(569540)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(569596)) = oldDr(StringTable.GetString(569628))
                newDr(StringTable.GetString(569660)) = oldDr(StringTable.GetString(569688))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 9 columns per row. With an empty source table, the target adapter,
            ' builder and Fill still run, so a bad target SELECT fails here even though no row
            ' would be written.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(569716))
            newsql = StringTable.GetString(569784)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(569852)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(569920)) = oldDr(StringTable.GetString(569942))
                newDr(StringTable.GetString(569964)) = oldDr(StringTable.GetString(569990))
                newDr(StringTable.GetString(570016)) = oldDr(StringTable.GetString(570054))
                newDr(StringTable.GetString(570092)) = oldDr(StringTable.GetString(570128))
                newDr(StringTable.GetString(570164)) = oldDr(StringTable.GetString(570204))
                newDr(StringTable.GetString(570244)) = oldDr(StringTable.GetString(570272))
                newDr(StringTable.GetString(570300)) = oldDr(StringTable.GetString(570350))
                newDr(StringTable.GetString(570400)) = oldDr(StringTable.GetString(570430))
                newDr(StringTable.GetString(570460)) = oldDr(StringTable.GetString(570488))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block copies the widest row shape so far. Every named column must exist in both
            ' tables, because one missing name aborts this table and all tables after it.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(570516))
            ' This is the source query for the 34-column block. Fill names each oldDt column after
            ' the matching column in the query result, and those are the names the 34 reads below
            ' look up.
            newsql = StringTable.GetString(570562)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(570608)
            ' The INSERT that the builder creates from this SELECT can list more columns than the
            ' 34 assigned below. Any column it lists but the loop leaves alone is sent with the
            ' value NewRow gave it.
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(570654)) = oldDr(StringTable.GetString(570686))
                newDr(StringTable.GetString(570718)) = oldDr(StringTable.GetString(570736))
                newDr(StringTable.GetString(570754)) = oldDr(StringTable.GetString(570780))
                newDr(StringTable.GetString(570806)) = oldDr(StringTable.GetString(570840))
                newDr(StringTable.GetString(570874)) = oldDr(StringTable.GetString(570894))
                newDr(StringTable.GetString(570914)) = oldDr(StringTable.GetString(570936))
                newDr(StringTable.GetString(570958)) = oldDr(StringTable.GetString(570970))
                newDr(StringTable.GetString(570982)) = oldDr(StringTable.GetString(571006))
                newDr(StringTable.GetString(571030)) = oldDr(StringTable.GetString(571070))
                newDr(StringTable.GetString(571110)) = oldDr(StringTable.GetString(571144))
                newDr(StringTable.GetString(571178)) = oldDr(StringTable.GetString(571202))
                newDr(StringTable.GetString(571226)) = oldDr(StringTable.GetString(571256))
                newDr(StringTable.GetString(571286)) = oldDr(StringTable.GetString(571312))
                newDr(StringTable.GetString(571338)) = oldDr(StringTable.GetString(571366))
                newDr(StringTable.GetString(571394)) = oldDr(StringTable.GetString(571422))
                newDr(StringTable.GetString(571450)) = oldDr(StringTable.GetString(571482))
                newDr(StringTable.GetString(571514)) = oldDr(StringTable.GetString(571532))
                newDr(StringTable.GetString(571550)) = oldDr(StringTable.GetString(571580))
                newDr(StringTable.GetString(571610)) = oldDr(StringTable.GetString(571644))
                newDr(StringTable.GetString(571678)) = oldDr(StringTable.GetString(571704))
                newDr(StringTable.GetString(571730)) = oldDr(StringTable.GetString(571764))
                newDr(StringTable.GetString(571798)) = oldDr(StringTable.GetString(571826))
                newDr(StringTable.GetString(571854)) = oldDr(StringTable.GetString(571890))
                newDr(StringTable.GetString(571926)) = oldDr(StringTable.GetString(571958))
                newDr(StringTable.GetString(571990)) = oldDr(StringTable.GetString(572030))
                newDr(StringTable.GetString(572070)) = oldDr(StringTable.GetString(572094))
                newDr(StringTable.GetString(572118)) = oldDr(StringTable.GetString(572150))
                newDr(StringTable.GetString(572182)) = oldDr(StringTable.GetString(572220))
                newDr(StringTable.GetString(572258)) = oldDr(StringTable.GetString(572296))
                newDr(StringTable.GetString(572334)) = oldDr(StringTable.GetString(572360))
                newDr(StringTable.GetString(572386)) = oldDr(StringTable.GetString(572414))
                newDr(StringTable.GetString(572442)) = oldDr(StringTable.GetString(572472))
                newDr(StringTable.GetString(572502)) = oldDr(StringTable.GetString(572526))
                newDr(StringTable.GetString(572550)) = oldDr(StringTable.GetString(572576))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This is the only block that also reads from DatabaseModule.OpenSysConn() during the
            ' copy. Its waiting text, source read and target setup follow the usual pattern.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(572602))
            newsql = StringTable.GetString(572668)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(572734)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            ' Only the column filled from the system query in this loop differs from a plain copy.
            ' The columns around it still come straight from oldDr.
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                ' The first five columns are copied before the system lookup. If that lookup
                ' throws, this row is abandoned along with them because it was never added.
                newDr(StringTable.GetString(572800)) = oldDr(StringTable.GetString(572826))
                newDr(StringTable.GetString(572852)) = oldDr(StringTable.GetString(572882))
                newDr(StringTable.GetString(572912)) = oldDr(StringTable.GetString(572946))
                newDr(StringTable.GetString(572980)) = oldDr(StringTable.GetString(573014))
                newDr(StringTable.GetString(573048)) = oldDr(StringTable.GetString(573082))
                ' This query runs once for every source row, so a table of 50 rows makes 50 round
                ' trips on DatabaseModule.OpenSysConn(). Reassigning newsql here does not touch
                ' newDa, which already holds its own command text from before the loop.
                newsql = StringTable.GetString(573116)
                ' The adapter and table are new objects on each iteration. This column's value
                ' comes from the system database, not from oldDr, while the columns around it come
                ' from the source row.
                Dim sysDa As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(newsql, DatabaseModule.OpenSysConn())
                ' sysDt is declared inside the loop, so each iteration starts from an empty table.
                ' A row left from the previous source row can never supply this column.
                Dim sysDt As DataTable = New DataTable()
                ' The system query text is the same entry on every iteration and includes nothing
                ' from oldDr. For 50 source rows, the same query runs 50 times, and each result
                ' depends only on what the system database returns at that call.
                sysDa.Fill(sysDt)
                ' Rows(0) throws IndexOutOfRangeException if the system query returns no rows. The
                ' outer Catch then stops the whole copy, even though earlier tables are already
                ' written.
                newDr(StringTable.GetString(573284)) = sysDt.Rows(0)(StringTable.GetString(573302))
                ' The last three columns come from oldDr again. Their place after the lookup does
                ' not change the INSERT, only which error surfaces first when a name is missing.
                newDr(StringTable.GetString(573320)) = oldDr(StringTable.GetString(573350))
                newDr(StringTable.GetString(573380)) = oldDr(StringTable.GetString(573416))
                newDr(StringTable.GetString(573452)) = oldDr(StringTable.GetString(573482))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 28 columns per row, copied one for one with no computed values.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(573512))
            newsql = StringTable.GetString(573588)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(573664)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            ' Every field of each source row is copied by name. DBNull values pass through
            ' unchanged, so a target column that rejects nulls fails at Update, not at assignment.
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(573740)) = oldDr(StringTable.GetString(573766))
                newDr(StringTable.GetString(573792)) = oldDr(StringTable.GetString(573806))
                newDr(StringTable.GetString(573820)) = oldDr(StringTable.GetString(573836))
                newDr(StringTable.GetString(573852)) = oldDr(StringTable.GetString(573868))
                newDr(StringTable.GetString(573884)) = oldDr(StringTable.GetString(573900))
                newDr(StringTable.GetString(573916)) = oldDr(StringTable.GetString(573932))
                newDr(StringTable.GetString(573948)) = oldDr(StringTable.GetString(573964))
                newDr(StringTable.GetString(573980)) = oldDr(StringTable.GetString(573996))
                newDr(StringTable.GetString(574012)) = oldDr(StringTable.GetString(574028))
                newDr(StringTable.GetString(574044)) = oldDr(StringTable.GetString(574060))
                newDr(StringTable.GetString(574076)) = oldDr(StringTable.GetString(574092))
                newDr(StringTable.GetString(574108)) = oldDr(StringTable.GetString(574124))
                newDr(StringTable.GetString(574140)) = oldDr(StringTable.GetString(574156))
                newDr(StringTable.GetString(574172)) = oldDr(StringTable.GetString(574188))
                newDr(StringTable.GetString(574204)) = oldDr(StringTable.GetString(574220))
                newDr(StringTable.GetString(574236)) = oldDr(StringTable.GetString(574252))
                newDr(StringTable.GetString(574268)) = oldDr(StringTable.GetString(574284))
                newDr(StringTable.GetString(574300)) = oldDr(StringTable.GetString(574316))
                newDr(StringTable.GetString(574332)) = oldDr(StringTable.GetString(574348))
                newDr(StringTable.GetString(574364)) = oldDr(StringTable.GetString(574380))
                newDr(StringTable.GetString(574396)) = oldDr(StringTable.GetString(574412))
                newDr(StringTable.GetString(574428)) = oldDr(StringTable.GetString(574444))
                newDr(StringTable.GetString(574460)) = oldDr(StringTable.GetString(574476))
                newDr(StringTable.GetString(574492)) = oldDr(StringTable.GetString(574508))
                newDr(StringTable.GetString(574524)) = oldDr(StringTable.GetString(574540))
                newDr(StringTable.GetString(574556)) = oldDr(StringTable.GetString(574572))
                newDr(StringTable.GetString(574588)) = oldDr(StringTable.GetString(574604))
                newDr(StringTable.GetString(574620)) = oldDr(StringTable.GetString(574636))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 3 columns per row. It runs only if the system-lookup block above
            ' finished its Update, and it uses no data from that block.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(574652))
            newsql = StringTable.GetString(574702)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(574752)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(574802)) = oldDr(StringTable.GetString(574830))
                newDr(StringTable.GetString(574858)) = oldDr(StringTable.GetString(574882))
                newDr(StringTable.GetString(574906)) = oldDr(StringTable.GetString(574924))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 4 columns per row. No transaction is opened anywhere in the method,
            ' so each INSERT from this block's Update stands on its own as soon as it returns.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(574942))
            newsql = StringTable.GetString(574992)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(575042)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(575092)) = oldDr(StringTable.GetString(575142))
                newDr(StringTable.GetString(575192)) = oldDr(StringTable.GetString(575260))
                newDr(StringTable.GetString(575328)) = oldDr(StringTable.GetString(575368))
                newDr(StringTable.GetString(575408)) = oldDr(StringTable.GetString(575448))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 2 columns per row. Values travel through object-typed fields with no
            ' conversion in this code, so any conversion is done by the DataRow setter or by the
            ' provider at Update.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(575488))
            newsql = StringTable.GetString(575552)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(575616)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(575680)) = oldDr(StringTable.GetString(575702))
                newDr(StringTable.GetString(575724)) = oldDr(StringTable.GetString(575742))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 5 columns per row. Example: a source table of 10 rows means 50 field
            ' copies and one Update that sends 10 INSERTs.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(575760))
            newsql = StringTable.GetString(575824)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(575888)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(575952)) = oldDr(StringTable.GetString(575982))
                newDr(StringTable.GetString(576012)) = oldDr(StringTable.GetString(576054))
                newDr(StringTable.GetString(576096)) = oldDr(StringTable.GetString(576140))
                newDr(StringTable.GetString(576184)) = oldDr(StringTable.GetString(576226))
                newDr(StringTable.GetString(576268)) = oldDr(StringTable.GetString(576310))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 2 columns per row. If the target table already holds rows, Fill
            ' still loads all of them into newDt, even though the new rows fill only two named
            ' columns.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(576352))
            newsql = StringTable.GetString(576430)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(576508)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(576586)) = oldDr(StringTable.GetString(576608))
                newDr(StringTable.GetString(576630)) = oldDr(StringTable.GetString(576664))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 8 columns per row. A new row keeps no link to its source row, so
            ' after Update the only relationship between them is the copied values.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(576698))
            newsql = StringTable.GetString(576764)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(576830)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(576896)) = oldDr(StringTable.GetString(576938))
                newDr(StringTable.GetString(576980)) = oldDr(StringTable.GetString(577012))
                newDr(StringTable.GetString(577044)) = oldDr(StringTable.GetString(577114))
                newDr(StringTable.GetString(577184)) = oldDr(StringTable.GetString(577236))
                newDr(StringTable.GetString(577288)) = oldDr(StringTable.GetString(577314))
                newDr(StringTable.GetString(577340)) = oldDr(StringTable.GetString(577366))
                newDr(StringTable.GetString(577392)) = oldDr(StringTable.GetString(577420))
                newDr(StringTable.GetString(577448)) = oldDr(StringTable.GetString(577490))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 14 columns per row. After Update, newDt's rows are accepted and
            ' become Unchanged, but that has no later effect because the next block replaces
            ' newDt.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(577532))
            newsql = StringTable.GetString(577584)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(577636)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(577688)) = oldDr(StringTable.GetString(577716))
                newDr(StringTable.GetString(577744)) = oldDr(StringTable.GetString(577762))
                newDr(StringTable.GetString(577780)) = oldDr(StringTable.GetString(577810))
                newDr(StringTable.GetString(577840)) = oldDr(StringTable.GetString(577862))
                newDr(StringTable.GetString(577884)) = oldDr(StringTable.GetString(577932))
                newDr(StringTable.GetString(577980)) = oldDr(StringTable.GetString(578002))
                newDr(StringTable.GetString(578024)) = oldDr(StringTable.GetString(578042))
                newDr(StringTable.GetString(578060)) = oldDr(StringTable.GetString(578076))
                newDr(StringTable.GetString(578092)) = oldDr(StringTable.GetString(578126))
                newDr(StringTable.GetString(578160)) = oldDr(StringTable.GetString(578202))
                newDr(StringTable.GetString(578244)) = oldDr(StringTable.GetString(578270))
                newDr(StringTable.GetString(578296)) = oldDr(StringTable.GetString(578326))
                newDr(StringTable.GetString(578356)) = oldDr(StringTable.GetString(578384))
                newDr(StringTable.GetString(578412)) = oldDr(StringTable.GetString(578462))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' Any change to the target table's columns must be matched here. The template and
            ' schema statements decide which names exist in newDt after Fill.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(578512))
            ' This is the source query for the 23-column block. If the old file lacks this table,
            ' Fill throws here and the final message shows the provider's own text.
            newsql = StringTable.GetString(578564)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(578616)
            ' This is the target side of the same block. All 23 target names below must be columns
            ' of newDt after this Fill.
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(578668)) = oldDr(StringTable.GetString(578708))
                newDr(StringTable.GetString(578748)) = oldDr(StringTable.GetString(578776))
                newDr(StringTable.GetString(578804)) = oldDr(StringTable.GetString(578842))
                newDr(StringTable.GetString(578880)) = oldDr(StringTable.GetString(578926))
                newDr(StringTable.GetString(578972)) = oldDr(StringTable.GetString(578998))
                newDr(StringTable.GetString(579024)) = oldDr(StringTable.GetString(579058))
                newDr(StringTable.GetString(579092)) = oldDr(StringTable.GetString(579120))
                newDr(StringTable.GetString(579148)) = oldDr(StringTable.GetString(579184))
                newDr(StringTable.GetString(579220)) = oldDr(StringTable.GetString(579254))
                newDr(StringTable.GetString(579288)) = oldDr(StringTable.GetString(579330))
                newDr(StringTable.GetString(579372)) = oldDr(StringTable.GetString(579408))
                newDr(StringTable.GetString(579444)) = oldDr(StringTable.GetString(579488))
                newDr(StringTable.GetString(579532)) = oldDr(StringTable.GetString(579556))
                newDr(StringTable.GetString(579580)) = oldDr(StringTable.GetString(579612))
                newDr(StringTable.GetString(579644)) = oldDr(StringTable.GetString(579674))
                newDr(StringTable.GetString(579704)) = oldDr(StringTable.GetString(579742))
                newDr(StringTable.GetString(579780)) = oldDr(StringTable.GetString(579810))
                newDr(StringTable.GetString(579840)) = oldDr(StringTable.GetString(579866))
                newDr(StringTable.GetString(579892)) = oldDr(StringTable.GetString(579920))
                newDr(StringTable.GetString(579948)) = oldDr(StringTable.GetString(579982))
                newDr(StringTable.GetString(580016)) = oldDr(StringTable.GetString(580052))
                newDr(StringTable.GetString(580088)) = oldDr(StringTable.GetString(580110))
                newDr(StringTable.GetString(580132)) = oldDr(StringTable.GetString(580148))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This block maps 21 columns per row. Example: a source table of 5 rows means 105
            ' field copies before the single Update.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(580164))
            newsql = StringTable.GetString(580228)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(580324)
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(580388)) = oldDr(StringTable.GetString(580416))
                newDr(StringTable.GetString(580444)) = oldDr(StringTable.GetString(580466))
                newDr(StringTable.GetString(580488)) = oldDr(StringTable.GetString(580516))
                newDr(StringTable.GetString(580544)) = oldDr(StringTable.GetString(580574))
                newDr(StringTable.GetString(580604)) = oldDr(StringTable.GetString(580638))
                newDr(StringTable.GetString(580672)) = oldDr(StringTable.GetString(580700))
                newDr(StringTable.GetString(580728)) = oldDr(StringTable.GetString(580748))
                newDr(StringTable.GetString(580768)) = oldDr(StringTable.GetString(580796))
                newDr(StringTable.GetString(580824)) = oldDr(StringTable.GetString(580846))
                newDr(StringTable.GetString(580868)) = oldDr(StringTable.GetString(580898))
                newDr(StringTable.GetString(580928)) = oldDr(StringTable.GetString(580956))
                newDr(StringTable.GetString(580984)) = oldDr(StringTable.GetString(581018))
                newDr(StringTable.GetString(581052)) = oldDr(StringTable.GetString(581082))
                newDr(StringTable.GetString(581112)) = oldDr(StringTable.GetString(581144))
                newDr(StringTable.GetString(581176)) = oldDr(StringTable.GetString(581208))
                newDr(StringTable.GetString(581240)) = oldDr(StringTable.GetString(581266))
                newDr(StringTable.GetString(581292)) = oldDr(StringTable.GetString(581312))
                newDr(StringTable.GetString(581332)) = oldDr(StringTable.GetString(581350))
                newDr(StringTable.GetString(581368)) = oldDr(StringTable.GetString(581386))
                newDr(StringTable.GetString(581404)) = oldDr(StringTable.GetString(581420))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This is the last table copied. Once its Update succeeds, only the connection close
            ' and the True return remain.
            WorkspaceHelpers.ShowWaiting(StringTable.GetString(581436))
            ' This is the source query for the last block, which is also the widest at 40 columns
            ' per row.
            newsql = StringTable.GetString(581480)
            oldDa = New OleDb.OleDbDataAdapter(newsql, oldConn) : oldDt = New DataTable() : oldDa.Fill(oldDt)
            newsql = StringTable.GetString(581564)
            ' This is the target side of the last block. Its Update is the final write before the
            ' connections are closed.
            newDa = New OleDb.OleDbDataAdapter(newsql, newConn) : newCb = New OleDb.OleDbCommandBuilder(newDa) : newDt = New DataTable() : newDa.Fill(newDt)
            For Each oldDr In oldDt.Rows
                newDr = newDt.NewRow
                newDr(StringTable.GetString(581608)) = oldDr(StringTable.GetString(581632))
                newDr(StringTable.GetString(581656)) = oldDr(StringTable.GetString(581684))
                newDr(StringTable.GetString(581712)) = oldDr(StringTable.GetString(581740))
                newDr(StringTable.GetString(581768)) = oldDr(StringTable.GetString(581800))
                newDr(StringTable.GetString(581832)) = oldDr(StringTable.GetString(581854))
                newDr(StringTable.GetString(581876)) = oldDr(StringTable.GetString(581910))
                newDr(StringTable.GetString(581944)) = oldDr(StringTable.GetString(581972))
                newDr(StringTable.GetString(582000)) = oldDr(StringTable.GetString(582026))
                newDr(StringTable.GetString(582052)) = oldDr(StringTable.GetString(582072))
                newDr(StringTable.GetString(582092)) = oldDr(StringTable.GetString(582124))
                newDr(StringTable.GetString(582156)) = oldDr(StringTable.GetString(582188))
                newDr(StringTable.GetString(582220)) = oldDr(StringTable.GetString(582252))
                newDr(StringTable.GetString(582284)) = oldDr(StringTable.GetString(582318))
                newDr(StringTable.GetString(582352)) = oldDr(StringTable.GetString(582384))
                newDr(StringTable.GetString(582416)) = oldDr(StringTable.GetString(582442))
                newDr(StringTable.GetString(582468)) = oldDr(StringTable.GetString(582514))
                newDr(StringTable.GetString(582560)) = oldDr(StringTable.GetString(582584))
                newDr(StringTable.GetString(582608)) = oldDr(StringTable.GetString(582644))
                newDr(StringTable.GetString(582680)) = oldDr(StringTable.GetString(582716))
                newDr(StringTable.GetString(582752)) = oldDr(StringTable.GetString(582778))
                newDr(StringTable.GetString(582804)) = oldDr(StringTable.GetString(582846))
                newDr(StringTable.GetString(582888)) = oldDr(StringTable.GetString(582908))
                newDr(StringTable.GetString(582928)) = oldDr(StringTable.GetString(582958))
                newDr(StringTable.GetString(582988)) = oldDr(StringTable.GetString(583018))
                newDr(StringTable.GetString(583048)) = oldDr(StringTable.GetString(583104))
                newDr(StringTable.GetString(583160)) = oldDr(StringTable.GetString(583204))
                newDr(StringTable.GetString(583248)) = oldDr(StringTable.GetString(583272))
                newDr(StringTable.GetString(583296)) = oldDr(StringTable.GetString(583318))
                newDr(StringTable.GetString(583340)) = oldDr(StringTable.GetString(583358))
                newDr(StringTable.GetString(583376)) = oldDr(StringTable.GetString(583394))
                newDr(StringTable.GetString(583412)) = oldDr(StringTable.GetString(583430))
                newDr(StringTable.GetString(583448)) = oldDr(StringTable.GetString(583462))
                newDr(StringTable.GetString(583476)) = oldDr(StringTable.GetString(583492))
                newDr(StringTable.GetString(583508)) = oldDr(StringTable.GetString(583540))
                newDr(StringTable.GetString(583572)) = oldDr(StringTable.GetString(583616))
                newDr(StringTable.GetString(583660)) = oldDr(StringTable.GetString(583686))
                newDr(StringTable.GetString(583712)) = oldDr(StringTable.GetString(583758))
                newDr(StringTable.GetString(583804)) = oldDr(StringTable.GetString(583826))
                newDr(StringTable.GetString(583848)) = oldDr(StringTable.GetString(583870))
                ' This is the 40th assignment. With 40 name pairs, each source row in this block
                ' costs 80 GetString lookups.
                newDr(StringTable.GetString(583892)) = oldDr(StringTable.GetString(583914))
                newDt.Rows.Add(newDr)
            Next : newDa.Update(newDt)

            ' This point is reached only after every table's Update has succeeded. True therefore
            ' means the template copy, the schema statements and all table copies completed.
            newConn.Close() : oldConn.Close()
            Return True
        Catch ex As Exception
            ' Only this handler appends Err.Description. Inside a Catch, Err reflects the caught
            ' exception, so the user sees the provider's or DataRow's own message for whichever
            ' table or column failed.
            MessageBox.Show(StringTable.GetString(583936) & Err.Description, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Both connections are assigned and open here, because the copy phase starts only
            ' after both Opens succeeded. After closing them, this method no longer holds the
            ' partly filled file at newFilePath open.
            newConn.Close() : oldConn.Close()
            ' A False from here can follow any number of completed tables. The caller cannot tell
            ' from the result how far the copy got.
            Return False
        End Try
    End Function

End Class
