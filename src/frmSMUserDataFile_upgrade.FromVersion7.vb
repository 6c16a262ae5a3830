Imports System.Data.OleDb
Imports AppConfig
Imports Helpers

Partial Public Class frmSMUserDataFile_upgrade
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a new data file at DestPath from the template next to the executable, empties its
    ''' tables, adds one default company row, then copies table after table from the old data file
    ''' at SourcePath. Returns True only when every step finished. Any failure shows a message box
    ''' and returns False. Nothing is rolled back, so a False result can leave a partly filled file
    ''' at DestPath.
    ''' </summary>
    Private Function UpgradeVersion7File(ByVal SourcePath As String, ByVal DestPath As String) As Boolean
        ' The copy comes first because every later step opens and writes the file at DestPath. The
        ' template is found through Application.StartupPath, the folder of the running executable,
        ' so the current directory of the process plays no part in which template is used.
        Try
            ' CopyFile is called without the overwrite flag, so it throws when DestPath already
            ' exists; the caller must pass a path that does not yet exist. A missing template in
            ' the startup folder, a bad path or denied access all land in the same Catch and show
            ' the same message.
            My.Computer.FileSystem.CopyFile(Application.StartupPath & "\UserDataFile.mdb", DestPath)
        Catch

            ' The caption comes from DatabaseModule.Title, like the other three message boxes in
            ' this method. MessageBox.Show is modal, so the Return below runs only after the user
            ' has closed the box.
            MessageBox.Show("User Svensk not foand", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' Returning here happens before either connection is opened, so neither file is locked
            ' yet.
            Return False
        End Try

        ' Both connections are declared outside the Try so the later blocks can use them once the
        ' opens succeed.
        Dim sConSrc As OleDbConnection
        ' Neither connection variable gets a value where it is declared, so each one is Nothing
        ' until its New line runs. The first Catch below uses that to tell whether sConSrc was
        ' ever created.
        Dim sConDest As OleDbConnection
        ' Both opens share one Try, so a failure in either one reaches the same Catch and shows
        ' the same message. The Catch cannot tell which of the two files could not be opened.
        Try

            ' sConSrc opens the freshly copied file at DestPath, and every DELETE and every insert
            ' goes to it. The copy above must come before this open, or the file would not exist
            ' yet.
            Dim ConSrc As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DestPath & ";Persist Security Info=False"
            ' DestPath goes into the connection string as given. The connection therefore points
            ' at exactly the file the copy above just wrote, and any path the copy accepted is the
            ' path Jet is asked to open.
            sConSrc = New OleDbConnection(ConSrc)
            ' The Jet 4.0 OLE DB provider exists only as 32-bit, so this open succeeds only when
            ' the process runs as 32-bit.
            sConSrc.Open()
            ' sConDest opens the old data file at SourcePath. In this method it is used only for
            ' reading through Fill, so the old file's rows are not changed here.
            Dim ConDest As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & SourcePath & ";Persist Security Info=False"
            ' The second connection is created only after the first one has opened. If building or
            ' opening this one fails, sConSrc is already holding the new file open, and the Catch
            ' must release it.
            sConDest = New OleDbConnection(ConDest)
            ' From here both files stay open until the success path closes them or one of the
            ' later Catch blocks does. No later block reopens either connection, so each Fill and
            ' Update works on these two open connections.
            sConDest.Open()

        Catch

            ' One message covers a failure of either open, and the method returns before any table
            ' in the new file is touched.
            MessageBox.Show("Fail att comment", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' sConSrc is Nothing only when its constructor threw, and the check keeps Close from
            ' being called on a missing object. When the failure was in opening sConDest, this
            ' Close frees the new file that sConSrc already has open. sConDest is either Nothing
            ' or was never opened at this point, so nothing of it is held.
            If sConSrc IsNot Nothing Then sConSrc.Close()

            ' The template copy has already been written to DestPath and stays there unchanged. A
            ' second call with the same DestPath then fails at the copy step, since CopyFile will
            ' not overwrite, until that file is removed.
            Return False
        End Try

        ' remove all records from the tables
        Try
            ' Clearing runs before any insert, so the new file starts without the template's rows
            ' and copied rows cannot collide with them. Each statement commits on its own. If one
            ' throws, the tables cleared before it stay empty, the rest keep their rows, and the
            ' method returns False.
            WorkspaceHelpers.ShowWaiting("Removing ....")
            ' One command variable is reassigned for each of the thirty statements below. Each New
            ' binds the next command text to the same open sConSrc connection, so every statement
            ' runs against the new file and none against SourcePath.
            Dim cmd As OleDbCommand

            ' Each command text comes from StringTable and runs with ExecuteNonQuery on the new
            ' file. The returned row count is not checked, so a table that is already empty is not
            ' an error.
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(584634), sConSrc)
            ' The commands have no parameters, so each StringTable entry must be a complete
            ' statement on its own. ExecuteNonQuery returns only after Jet has finished that
            ' statement, and the next line does not start until then.
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(584678), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(584742), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(584794), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(584846), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(584912), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(584990), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(585054), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(585118), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(585168), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(585218), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(585294), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(585360), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(585406), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(585462), sConSrc)
            ' No statement here reads the outcome of an earlier one, since every returned count is
            ' discarded. The only order that matters for the code that follows is that all thirty
            ' finish before the copy phase starts.
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(585530), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(585606), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(585682), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(585732), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(585782), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(585828), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(585890), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(585944), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(586002), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(586048), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(586110), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(586192), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(586254), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(586308), sConSrc)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand(StringTable.cIIrRZpXY(586360), sConSrc)
            ' This is the thirtieth and last statement of the clearing phase. Once it returns,
            ' control leaves this Try normally and the company row and table copies below run on
            ' the cleared file.
            cmd.ExecuteNonQuery()
        Catch
            ' A failure in any single statement ends up here. By this point the template copy
            ' already exists at DestPath.
            MessageBox.Show("Remove Failed", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Both connections are open here, because this block is reached only after both opens
            ' succeeded. Each Close therefore releases a file that is really held, and neither one
            ' is Nothing.
            sConSrc.Close()
            sConDest.Close()

            ' Returning here skips the entire copy phase, so the new file holds no rows taken from
            ' SourcePath, whatever state the clearing left it in.
            Return False
        End Try


        ' One Try covers the company row and every table copy. The single Catch at the end handles
        ' a failure in any of them, and the success-path closes and the True result sit inside
        ' this Try as well, after the last block.
        Try

            ' The company record is written first, before any row from the old file.
            WorkspaceHelpers.ShowWaiting("Copy 001") 'tbCompanyMaster

            ' The builder is assigned to this variable but never read back. It does its work
            ' through the adapter passed to its constructor, which it hooks into, so that Update
            ' can get an INSERT for rows in the Added state.
            Dim savCmdBldr As OleDbCommandBuilder
            ' Every srcDataAdapter in this method is built on sConDest and every savDataAdapter on
            ' sConSrc. Reads therefore come from the old file and inserts go to the new one. Keep
            ' this pairing when adding a block.
            Dim srcDataAdapter, savDataAdapter As OleDbDataAdapter
            ' The same adapter, builder, table and row variables are reused by every block below.
            ' Each block assigns fresh objects before using them, except the second pass over the
            ' same target table.
            Dim savDataTable_scr, savDataTable As DataTable
            ' aRow walks the rows of the old table, and adlot holds the new row being filled. Both
            ' are plain references, so pointing adlot at a fresh row after Rows.Add leaves the row
            ' already added in the table untouched.
            Dim aRow, adlot As DataRow
            ' Filling the target table gives it its column layout, so NewRow has CompanyName,
            ' CompanyCode and CompanyBarcode. Any rows the table already holds come back
            ' Unchanged, and Update does not write them again.
            Dim sSql As String = "Select * from tbCompanyMaster"
            ' This is the only target query written out literally in the method. Every later block
            ' takes both its source and target queries from StringTable.
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            ' The command builder supplies the INSERT that Update needs for added rows. Without it
            ' Update throws, because the adapter has no InsertCommand. The same builder line is
            ' repeated for every target table below for that reason.
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            ' Each target gets a fresh DataTable because Fill adds columns from its query. A table
            ' reused across different targets would pile up columns from more than one table.
            savDataTable = New DataTable
            ' This Fill uses sConSrc, which is already open, so the connection stays open for the
            ' Update that follows a few lines later.
            savDataAdapter.Fill(savDataTable)

            ' NewRow builds a detached row with the target table's columns. It is not part of the
            ' table, and Update cannot see it, until Rows.Add runs.
            adlot = savDataTable.NewRow
            ' The company name and code below are fixed literals, so every file this method
            ' upgrades starts with the same company row, whatever company data the old file held.
            adlot("CompanyName") = "ผลิตภัณฑ์"
            adlot("CompanyCode") = "TH0001"
            ' The barcode is set to an empty string rather than left as DBNull. Every column not
            ' set here stays DBNull in the new row.
            adlot("CompanyBarcode") = ""

            ' Rows.Add moves the row from Detached to Added. Added is the state Update uses to
            ' pick rows that need an INSERT, so this single row is the only one written by the
            ' Update below.
            savDataTable.Rows.Add(adlot)
            ' Update sends one INSERT per added row and then accepts the changes, so the row
            ' counts as Unchanged afterwards.
            savDataAdapter.Update(savDataTable)

            ' From here each block follows one pattern. It reads every row of one table from the
            ' old file through sConDest. It fills the matching table of the new file through
            ' sConSrc to get its columns. It adds one new row per old row, then calls Update to
            ' insert them. Each block commits on its own; a throw anywhere skips all later blocks
            ' and jumps to the final Catch.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(586680))
            ' The query for the old table comes from StringTable and runs unchanged against
            ' SourcePath. The old file must therefore contain the table and any columns that query
            ' names, or the Fill below throws and the transfer stops here.
            sSql = StringTable.cIIrRZpXY(586726)
            ' Fill keeps an already open connection open, so sConDest stays usable for every later
            ' block without being reopened.
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            ' A new source table for each block keeps the rows and columns of one old table from
            ' mixing with those of the next. Filling the previous table again would append rows to
            ' it.
            savDataTable_scr = New DataTable
            ' All rows of the old table are loaded into memory at once before any of them is
            ' written.
            srcDataAdapter.Fill(savDataTable_scr)
            ' The target query is a separate StringTable entry from the source query. The old and
            ' new table names, like the column names, are looked up independently and need not be
            ' the same.
            sSql = StringTable.cIIrRZpXY(586772)
            ' The Fill on the target table serves to give NewRow the target's columns. Rows it
            ' loads are Unchanged and are not inserted a second time.
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            ' A new builder is tied to each new adapter. The builder from the previous block stays
            ' tied to the previous adapter and plays no part in this table's Update.
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            ' With no rows in the old table, the loop adds nothing and the following Update issues
            ' no command. Values are copied as they are, DBNull included. A value the target
            ' column cannot hold throws and stops the whole transfer.
            For Each aRow In savDataTable_scr.Rows
                ' NewRow is called on the target table, so the row carries the new file's columns
                ' and types, not those of the old row it is copied from.
                adlot = savDataTable.NewRow
                ' Columns are matched by name, not position, so column order in either file does
                ' not matter. A name missing on either side throws an ArgumentException, which
                ' also ends the transfer.
                adlot(StringTable.cIIrRZpXY(586818)) = aRow(StringTable.cIIrRZpXY(586844))
                ' Each assignment reads a source column by one StringTable name and writes into a
                ' target column named by a different StringTable entry. Renaming a column on one
                ' side means changing only that side's entry.
                adlot(StringTable.cIIrRZpXY(586870)) = aRow(StringTable.cIIrRZpXY(586896))
                adlot(StringTable.cIIrRZpXY(586922)) = aRow(StringTable.cIIrRZpXY(586950))
                ' Rows are only queued in the DataTable here. Nothing reaches the new file until
                ' Update runs after the loop.
                savDataTable.Rows.Add(adlot)
            Next
            ' All rows for this table are inserted in one Update call, one INSERT per row, in the
            ' order they were added.
            savDataAdapter.Update(savDataTable)

            ' This block copies six columns per row, using the same read, fill, loop and Update
            ' steps as the block above. For an old table of 50 rows, the Update at its end sends
            ' 50 INSERT statements.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(586978))
            sSql = StringTable.cIIrRZpXY(587032)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            ' If the old file lacks the table this query names, Fill throws here, before any row
            ' of this block reaches the new file. Rows from the earlier blocks stay committed.
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(587116)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                ' Target columns that the mapping does not name stay DBNull in the inserted rows.
                ' This holds for every block below.
                adlot(StringTable.cIIrRZpXY(587170)) = aRow(StringTable.cIIrRZpXY(587190))
                adlot(StringTable.cIIrRZpXY(587210)) = aRow(StringTable.cIIrRZpXY(587234))
                adlot(StringTable.cIIrRZpXY(587258)) = aRow(StringTable.cIIrRZpXY(587290))
                adlot(StringTable.cIIrRZpXY(587322)) = aRow(StringTable.cIIrRZpXY(587348))
                adlot(StringTable.cIIrRZpXY(587374)) = aRow(StringTable.cIIrRZpXY(587392))
                adlot(StringTable.cIIrRZpXY(587410)) = aRow(StringTable.cIIrRZpXY(587434))
                savDataTable.Rows.Add(adlot)
            Next
            ' If this Update throws partway, for example on a value the target column rejects, the
            ' rows sent before the failing one stay in the new file. The remaining rows of this
            ' table and every later block are skipped.
            savDataAdapter.Update(savDataTable)

            ' Two columns per row are copied in this block. Every other column of the target rows
            ' receives nothing from the old file.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(587458))
            sSql = StringTable.cIIrRZpXY(587520)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(587582)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                ' These two assignments are the whole mapping for this table. A column added to
                ' the target later stays DBNull here until a pair for it is written into this
                ' loop.
                adlot(StringTable.cIIrRZpXY(587644)) = aRow(StringTable.cIIrRZpXY(587670))
                adlot(StringTable.cIIrRZpXY(587696)) = aRow(StringTable.cIIrRZpXY(587722))
                savDataTable.Rows.Add(adlot)
            Next
            savDataAdapter.Update(savDataTable)

            ' This block copies three columns per row. Its adapter and target table are kept for
            ' the second pass that follows, so one target table here receives rows from two source
            ' queries.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(587748))
            sSql = StringTable.cIIrRZpXY(587830)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(587912)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            ' This Fill gives savDataTable the target's columns. The second pass below calls
            ' NewRow on the same table without filling again, so it depends on these columns too.
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(587994)) = aRow(StringTable.cIIrRZpXY(588020))
                adlot(StringTable.cIIrRZpXY(588046)) = aRow(StringTable.cIIrRZpXY(588076))
                adlot(StringTable.cIIrRZpXY(588106)) = aRow(StringTable.cIIrRZpXY(588136))
                ' Rows are only queued here. Nothing from this loop reaches the new file until the
                ' Update after it runs.
                savDataTable.Rows.Add(adlot)
            Next
            ' This Update commits the rows from the loop above and marks them Unchanged. The next
            ' pass relies on that.
            savDataAdapter.Update(savDataTable)
            ' This pass has no adapter, builder or target Fill of its own. It reuses
            ' savDataAdapter and savDataTable from the block above, so its rows go into that same
            ' target table.
            sSql = StringTable.cIIrRZpXY(588166)
            ' The second query runs against the old file like all the others. Only its source
            ' adapter and source table are new, while the target side is carried over from the
            ' block above.
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            ' For example, if this query returns 4 rows and the table above returned 10, the
            ' target ends up with 10 rows from the first pass and 8 from this one.
            srcDataAdapter.Fill(savDataTable_scr)
            ' Each old row produces two new rows. Both share the copied value, differ only in the
            ' fixed second value, and get True in the third column. For example, 4 old rows give 8
            ' inserted rows.
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(588228)) = aRow(StringTable.cIIrRZpXY(588254))
                ' The second value comes from a fixed StringTable entry, not from the old row, so
                ' it is the same for every first row this pass builds.
                adlot(StringTable.cIIrRZpXY(588280)) = StringTable.cIIrRZpXY(588310)
                ' The target column must accept a Boolean value, or the assignment throws.
                adlot(StringTable.cIIrRZpXY(588334)) = True
                savDataTable.Rows.Add(adlot)
                ' The second row for the same old row needs its own NewRow. Adding the first row
                ' object again would fail, because a DataRow can belong to a table only once.
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(588364)) = aRow(StringTable.cIIrRZpXY(588390))
                ' The fixed value here is a different StringTable entry from the first row's. That
                ' value is what sets the two rows built from each old row apart.
                adlot(StringTable.cIIrRZpXY(588416)) = StringTable.cIIrRZpXY(588446)
                adlot(StringTable.cIIrRZpXY(588474)) = True
                ' Both rows per old row are added before the loop moves on. The Update below
                ' inserts them in pairs, first row then second row, for each old row in turn.
                savDataTable.Rows.Add(adlot)
            Next
            ' Only the rows added in this pass are inserted, because the rows from the block above
            ' were already accepted by the previous Update.
            savDataAdapter.Update(savDataTable)

            ' This block copies four columns per row, reading every row of its old table into
            ' memory before any insert is sent.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(588504))
            sSql = StringTable.cIIrRZpXY(588566)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(588658)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(588720)) = aRow(StringTable.cIIrRZpXY(588756))
                adlot(StringTable.cIIrRZpXY(588792)) = aRow(StringTable.cIIrRZpXY(588824))
                adlot(StringTable.cIIrRZpXY(588856)) = aRow(StringTable.cIIrRZpXY(588892))
                adlot(StringTable.cIIrRZpXY(588928)) = aRow(StringTable.cIIrRZpXY(588964))
                savDataTable.Rows.Add(adlot)
            Next
            ' This Update inserts all rows queued for this target in one call. Only after it
            ' returns does the next block start reading its own table.
            savDataAdapter.Update(savDataTable)

            ' Three columns per row are copied here, each matched by name on both sides.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(589000))
            sSql = StringTable.cIIrRZpXY(589046)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(589130)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(589176)) = aRow(StringTable.cIIrRZpXY(589200))
                adlot(StringTable.cIIrRZpXY(589224)) = aRow(StringTable.cIIrRZpXY(589248))
                adlot(StringTable.cIIrRZpXY(589272)) = aRow(StringTable.cIIrRZpXY(589296))
                savDataTable.Rows.Add(adlot)
            Next
            ' With zero rows in the old table, this Update has nothing in the Added state and
            ' issues no command, and the target table stays empty.
            savDataAdapter.Update(savDataTable)

            ' This block copies three columns per row. Its source and target queries are separate
            ' StringTable entries, like in every copy block.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(589320))
            sSql = StringTable.cIIrRZpXY(589378)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(589436)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(589494)) = aRow(StringTable.cIIrRZpXY(589532))
                adlot(StringTable.cIIrRZpXY(589570)) = aRow(StringTable.cIIrRZpXY(589602))
                adlot(StringTable.cIIrRZpXY(589634)) = aRow(StringTable.cIIrRZpXY(589662))
                savDataTable.Rows.Add(adlot)
            Next
            ' A value the target column cannot store makes this Update throw. The jump to the
            ' final Catch then skips every block from here to the end.
            savDataAdapter.Update(savDataTable)

            ' This block copies nine columns per row. For an old table of 30 rows, the loop sets
            ' 270 values before the single Update below.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(589690))
            sSql = StringTable.cIIrRZpXY(589744)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(589798)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(589852)) = aRow(StringTable.cIIrRZpXY(589882))
                adlot(StringTable.cIIrRZpXY(589912)) = aRow(StringTable.cIIrRZpXY(589944))
                adlot(StringTable.cIIrRZpXY(589976)) = aRow(StringTable.cIIrRZpXY(590010))
                adlot(StringTable.cIIrRZpXY(590044)) = aRow(StringTable.cIIrRZpXY(590060))
                adlot(StringTable.cIIrRZpXY(590076)) = aRow(StringTable.cIIrRZpXY(590094))
                adlot(StringTable.cIIrRZpXY(590112)) = aRow(StringTable.cIIrRZpXY(590130))
                adlot(StringTable.cIIrRZpXY(590148)) = aRow(StringTable.cIIrRZpXY(590170))
                adlot(StringTable.cIIrRZpXY(590192)) = aRow(StringTable.cIIrRZpXY(590210))
                adlot(StringTable.cIIrRZpXY(590228)) = aRow(StringTable.cIIrRZpXY(590246))
                savDataTable.Rows.Add(adlot)
            Next
            ' Rows queued for this table go out one INSERT at a time through the builder's
            ' command, in the order the loop added them.
            savDataAdapter.Update(savDataTable)

            ' This block copies fifteen columns per row. For 200 old rows, that is 3,000 value
            ' assignments in memory before the single Update sends any of them.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(590264))
            sSql = StringTable.cIIrRZpXY(590326)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(590388)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(590450)) = aRow(StringTable.cIIrRZpXY(590482))
                adlot(StringTable.cIIrRZpXY(590514)) = aRow(StringTable.cIIrRZpXY(590538))
                adlot(StringTable.cIIrRZpXY(590562)) = aRow(StringTable.cIIrRZpXY(590582))
                adlot(StringTable.cIIrRZpXY(590602)) = aRow(StringTable.cIIrRZpXY(590620))
                adlot(StringTable.cIIrRZpXY(590638)) = aRow(StringTable.cIIrRZpXY(590660))
                adlot(StringTable.cIIrRZpXY(590682)) = aRow(StringTable.cIIrRZpXY(590706))
                adlot(StringTable.cIIrRZpXY(590730)) = aRow(StringTable.cIIrRZpXY(590746))
                adlot(StringTable.cIIrRZpXY(590762)) = aRow(StringTable.cIIrRZpXY(590794))
                adlot(StringTable.cIIrRZpXY(590826)) = aRow(StringTable.cIIrRZpXY(590846))
                adlot(StringTable.cIIrRZpXY(590866)) = aRow(StringTable.cIIrRZpXY(590882))
                adlot(StringTable.cIIrRZpXY(590898)) = aRow(StringTable.cIIrRZpXY(590922))
                adlot(StringTable.cIIrRZpXY(590946)) = aRow(StringTable.cIIrRZpXY(590966))
                adlot(StringTable.cIIrRZpXY(590986)) = aRow(StringTable.cIIrRZpXY(591020))
                adlot(StringTable.cIIrRZpXY(591054)) = aRow(StringTable.cIIrRZpXY(591084))
                adlot(StringTable.cIIrRZpXY(591114)) = aRow(StringTable.cIIrRZpXY(591148))
                savDataTable.Rows.Add(adlot)
            Next
            ' Each block's insert is separate from the others, so a failure in any later block
            ' does not undo the rows this Update has just written.
            savDataAdapter.Update(savDataTable)

            ' This block copies twenty-five columns per row. All rows of the old table sit in
            ' savDataTable_scr at once, so memory use grows with both row count and column count.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(591182))
            sSql = StringTable.cIIrRZpXY(591228)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(591274)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(591320)) = aRow(StringTable.cIIrRZpXY(591346))
                adlot(StringTable.cIIrRZpXY(591372)) = aRow(StringTable.cIIrRZpXY(591398))
                adlot(StringTable.cIIrRZpXY(591424)) = aRow(StringTable.cIIrRZpXY(591450))
                adlot(StringTable.cIIrRZpXY(591476)) = aRow(StringTable.cIIrRZpXY(591506))
                adlot(StringTable.cIIrRZpXY(591536)) = aRow(StringTable.cIIrRZpXY(591560))
                adlot(StringTable.cIIrRZpXY(591584)) = aRow(StringTable.cIIrRZpXY(591606))
                adlot(StringTable.cIIrRZpXY(591628)) = aRow(StringTable.cIIrRZpXY(591652))
                adlot(StringTable.cIIrRZpXY(591676)) = aRow(StringTable.cIIrRZpXY(591702))
                adlot(StringTable.cIIrRZpXY(591728)) = aRow(StringTable.cIIrRZpXY(591748))
                adlot(StringTable.cIIrRZpXY(591768)) = aRow(StringTable.cIIrRZpXY(591784))
                adlot(StringTable.cIIrRZpXY(591800)) = aRow(StringTable.cIIrRZpXY(591828))
                adlot(StringTable.cIIrRZpXY(591856)) = aRow(StringTable.cIIrRZpXY(591888))
                adlot(StringTable.cIIrRZpXY(591920)) = aRow(StringTable.cIIrRZpXY(591944))
                adlot(StringTable.cIIrRZpXY(591968)) = aRow(StringTable.cIIrRZpXY(591988))
                adlot(StringTable.cIIrRZpXY(592008)) = aRow(StringTable.cIIrRZpXY(592052))
                adlot(StringTable.cIIrRZpXY(592096)) = aRow(StringTable.cIIrRZpXY(592138))
                adlot(StringTable.cIIrRZpXY(592180)) = aRow(StringTable.cIIrRZpXY(592220))
                adlot(StringTable.cIIrRZpXY(592260)) = aRow(StringTable.cIIrRZpXY(592294))
                adlot(StringTable.cIIrRZpXY(592328)) = aRow(StringTable.cIIrRZpXY(592358))
                adlot(StringTable.cIIrRZpXY(592388)) = aRow(StringTable.cIIrRZpXY(592422))
                adlot(StringTable.cIIrRZpXY(592456)) = aRow(StringTable.cIIrRZpXY(592496))
                adlot(StringTable.cIIrRZpXY(592536)) = aRow(StringTable.cIIrRZpXY(592568))
                adlot(StringTable.cIIrRZpXY(592600)) = aRow(StringTable.cIIrRZpXY(592638))
                adlot(StringTable.cIIrRZpXY(592676)) = aRow(StringTable.cIIrRZpXY(592714))
                adlot(StringTable.cIIrRZpXY(592752)) = aRow(StringTable.cIIrRZpXY(592770))
                savDataTable.Rows.Add(adlot)
            Next
            ' After this Update, all of this table's rows are accepted, and savDataTable is
            ' replaced by a new table at the start of the next block.
            savDataAdapter.Update(savDataTable)

            ' Each block starts by passing its own StringTable entry to ShowWaiting, before any
            ' read. A failure inside the block therefore happens after that call.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(592788))
            sSql = StringTable.cIIrRZpXY(592838)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(592888)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            ' Twenty-seven column pairs are copied for this table. When the old or the new file
            ' gains or loses one of these columns, its pair here must change with it, since a
            ' missing name throws.
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(592938)) = aRow(StringTable.cIIrRZpXY(592968))
                adlot(StringTable.cIIrRZpXY(592998)) = aRow(StringTable.cIIrRZpXY(593024))
                adlot(StringTable.cIIrRZpXY(593050)) = aRow(StringTable.cIIrRZpXY(593078))
                adlot(StringTable.cIIrRZpXY(593106)) = aRow(StringTable.cIIrRZpXY(593136))
                adlot(StringTable.cIIrRZpXY(593166)) = aRow(StringTable.cIIrRZpXY(593192))
                adlot(StringTable.cIIrRZpXY(593218)) = aRow(StringTable.cIIrRZpXY(593248))
                adlot(StringTable.cIIrRZpXY(593278)) = aRow(StringTable.cIIrRZpXY(593298))
                adlot(StringTable.cIIrRZpXY(593318)) = aRow(StringTable.cIIrRZpXY(593336))
                adlot(StringTable.cIIrRZpXY(593354)) = aRow(StringTable.cIIrRZpXY(593388))
                adlot(StringTable.cIIrRZpXY(593422)) = aRow(StringTable.cIIrRZpXY(593456))
                adlot(StringTable.cIIrRZpXY(593490)) = aRow(StringTable.cIIrRZpXY(593524))
                adlot(StringTable.cIIrRZpXY(593558)) = aRow(StringTable.cIIrRZpXY(593584))
                adlot(StringTable.cIIrRZpXY(593610)) = aRow(StringTable.cIIrRZpXY(593636))
                adlot(StringTable.cIIrRZpXY(593662)) = aRow(StringTable.cIIrRZpXY(593698))
                adlot(StringTable.cIIrRZpXY(593734)) = aRow(StringTable.cIIrRZpXY(593756))
                adlot(StringTable.cIIrRZpXY(593778)) = aRow(StringTable.cIIrRZpXY(593808))
                adlot(StringTable.cIIrRZpXY(593838)) = aRow(StringTable.cIIrRZpXY(593860))
                adlot(StringTable.cIIrRZpXY(593882)) = aRow(StringTable.cIIrRZpXY(593906))
                adlot(StringTable.cIIrRZpXY(593930)) = aRow(StringTable.cIIrRZpXY(593952))
                adlot(StringTable.cIIrRZpXY(593974)) = aRow(StringTable.cIIrRZpXY(594010))
                adlot(StringTable.cIIrRZpXY(594046)) = aRow(StringTable.cIIrRZpXY(594082))
                adlot(StringTable.cIIrRZpXY(594118)) = aRow(StringTable.cIIrRZpXY(594146))
                adlot(StringTable.cIIrRZpXY(594174)) = aRow(StringTable.cIIrRZpXY(594216))
                adlot(StringTable.cIIrRZpXY(594258)) = aRow(StringTable.cIIrRZpXY(594296))
                adlot(StringTable.cIIrRZpXY(594334)) = aRow(StringTable.cIIrRZpXY(594352))
                adlot(StringTable.cIIrRZpXY(594370)) = aRow(StringTable.cIIrRZpXY(594390))
                adlot(StringTable.cIIrRZpXY(594410)) = aRow(StringTable.cIIrRZpXY(594446))
                savDataTable.Rows.Add(adlot)
            Next
            savDataAdapter.Update(savDataTable)

            ' This block copies twenty-nine columns per row. Every name on both sides must exist
            ' in its table, or the first row of the loop throws.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(594482))
            sSql = StringTable.cIIrRZpXY(594532)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(594582)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(594632)) = aRow(StringTable.cIIrRZpXY(594662))
                adlot(StringTable.cIIrRZpXY(594692)) = aRow(StringTable.cIIrRZpXY(594718))
                adlot(StringTable.cIIrRZpXY(594744)) = aRow(StringTable.cIIrRZpXY(594770))
                adlot(StringTable.cIIrRZpXY(594796)) = aRow(StringTable.cIIrRZpXY(594830))
                adlot(StringTable.cIIrRZpXY(594864)) = aRow(StringTable.cIIrRZpXY(594888))
                adlot(StringTable.cIIrRZpXY(594912)) = aRow(StringTable.cIIrRZpXY(594934))
                adlot(StringTable.cIIrRZpXY(594956)) = aRow(StringTable.cIIrRZpXY(594980))
                adlot(StringTable.cIIrRZpXY(595004)) = aRow(StringTable.cIIrRZpXY(595030))
                adlot(StringTable.cIIrRZpXY(595056)) = aRow(StringTable.cIIrRZpXY(595076))
                adlot(StringTable.cIIrRZpXY(595096)) = aRow(StringTable.cIIrRZpXY(595112))
                adlot(StringTable.cIIrRZpXY(595128)) = aRow(StringTable.cIIrRZpXY(595156))
                adlot(StringTable.cIIrRZpXY(595184)) = aRow(StringTable.cIIrRZpXY(595216))
                adlot(StringTable.cIIrRZpXY(595248)) = aRow(StringTable.cIIrRZpXY(595272))
                adlot(StringTable.cIIrRZpXY(595296)) = aRow(StringTable.cIIrRZpXY(595316))
                adlot(StringTable.cIIrRZpXY(595336)) = aRow(StringTable.cIIrRZpXY(595380))
                adlot(StringTable.cIIrRZpXY(595424)) = aRow(StringTable.cIIrRZpXY(595466))
                adlot(StringTable.cIIrRZpXY(595508)) = aRow(StringTable.cIIrRZpXY(595548))
                adlot(StringTable.cIIrRZpXY(595588)) = aRow(StringTable.cIIrRZpXY(595622))
                adlot(StringTable.cIIrRZpXY(595656)) = aRow(StringTable.cIIrRZpXY(595686))
                adlot(StringTable.cIIrRZpXY(595716)) = aRow(StringTable.cIIrRZpXY(595750))
                adlot(StringTable.cIIrRZpXY(595784)) = aRow(StringTable.cIIrRZpXY(595824))
                adlot(StringTable.cIIrRZpXY(595864)) = aRow(StringTable.cIIrRZpXY(595896))
                adlot(StringTable.cIIrRZpXY(595928)) = aRow(StringTable.cIIrRZpXY(595966))
                adlot(StringTable.cIIrRZpXY(596004)) = aRow(StringTable.cIIrRZpXY(596042))
                adlot(StringTable.cIIrRZpXY(596080)) = aRow(StringTable.cIIrRZpXY(596108))
                adlot(StringTable.cIIrRZpXY(596136)) = aRow(StringTable.cIIrRZpXY(596160))
                adlot(StringTable.cIIrRZpXY(596184)) = aRow(StringTable.cIIrRZpXY(596208))
                adlot(StringTable.cIIrRZpXY(596232)) = aRow(StringTable.cIIrRZpXY(596266))
                adlot(StringTable.cIIrRZpXY(596300)) = aRow(StringTable.cIIrRZpXY(596318))
                savDataTable.Rows.Add(adlot)
            Next
            ' The Update for this table sends one INSERT for each row of the old table, each
            ' holding the twenty-nine copied values.
            savDataAdapter.Update(savDataTable)

            ' Three columns per row are copied in this block, with the same read, fill, loop and
            ' Update steps as the others.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(596336))
            sSql = StringTable.cIIrRZpXY(596412)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(596488)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(596564)) = aRow(StringTable.cIIrRZpXY(596596))
                adlot(StringTable.cIIrRZpXY(596628)) = aRow(StringTable.cIIrRZpXY(596660))
                adlot(StringTable.cIIrRZpXY(596692)) = aRow(StringTable.cIIrRZpXY(596720))
                savDataTable.Rows.Add(adlot)
            Next
            savDataAdapter.Update(savDataTable)

            ' This block also copies three columns per row. Its target is filled from sConSrc only
            ' to get the column layout for NewRow.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(596748))
            sSql = StringTable.cIIrRZpXY(596824)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(596900)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(596976)) = aRow(StringTable.cIIrRZpXY(597008))
                adlot(StringTable.cIIrRZpXY(597040)) = aRow(StringTable.cIIrRZpXY(597072))
                adlot(StringTable.cIIrRZpXY(597104)) = aRow(StringTable.cIIrRZpXY(597132))
                savDataTable.Rows.Add(adlot)
            Next
            savDataAdapter.Update(savDataTable)

            ' Two columns per row are copied here, the smallest mapping apart from the fixed-value
            ' second pass.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(597160))
            sSql = StringTable.cIIrRZpXY(597216)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(597272)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(597328)) = aRow(StringTable.cIIrRZpXY(597360))
                adlot(StringTable.cIIrRZpXY(597392)) = aRow(StringTable.cIIrRZpXY(597420))
                savDataTable.Rows.Add(adlot)
            Next
            savDataAdapter.Update(savDataTable)

            ' This block copies nine columns per row. If the old table has no rows, the loop is
            ' skipped and the Update below sends nothing.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(597448))
            sSql = StringTable.cIIrRZpXY(597516)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(597584)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(597652)) = aRow(StringTable.cIIrRZpXY(597674))
                adlot(StringTable.cIIrRZpXY(597696)) = aRow(StringTable.cIIrRZpXY(597722))
                adlot(StringTable.cIIrRZpXY(597748)) = aRow(StringTable.cIIrRZpXY(597786))
                adlot(StringTable.cIIrRZpXY(597824)) = aRow(StringTable.cIIrRZpXY(597860))
                adlot(StringTable.cIIrRZpXY(597896)) = aRow(StringTable.cIIrRZpXY(597936))
                adlot(StringTable.cIIrRZpXY(597976)) = aRow(StringTable.cIIrRZpXY(598004))
                adlot(StringTable.cIIrRZpXY(598032)) = aRow(StringTable.cIIrRZpXY(598082))
                adlot(StringTable.cIIrRZpXY(598132)) = aRow(StringTable.cIIrRZpXY(598162))
                adlot(StringTable.cIIrRZpXY(598192)) = aRow(StringTable.cIIrRZpXY(598220))
                savDataTable.Rows.Add(adlot)
            Next
            savDataAdapter.Update(savDataTable)

            ' This block copies thirty-four columns per row. A type mismatch in any one of them
            ' stops the transfer on the first old row that carries such a value.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(598248))
            sSql = StringTable.cIIrRZpXY(598294)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(598340)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(598386)) = aRow(StringTable.cIIrRZpXY(598418))
                adlot(StringTable.cIIrRZpXY(598450)) = aRow(StringTable.cIIrRZpXY(598468))
                adlot(StringTable.cIIrRZpXY(598486)) = aRow(StringTable.cIIrRZpXY(598512))
                adlot(StringTable.cIIrRZpXY(598538)) = aRow(StringTable.cIIrRZpXY(598572))
                adlot(StringTable.cIIrRZpXY(598606)) = aRow(StringTable.cIIrRZpXY(598626))
                adlot(StringTable.cIIrRZpXY(598646)) = aRow(StringTable.cIIrRZpXY(598668))
                adlot(StringTable.cIIrRZpXY(598690)) = aRow(StringTable.cIIrRZpXY(598702))
                adlot(StringTable.cIIrRZpXY(598714)) = aRow(StringTable.cIIrRZpXY(598738))
                adlot(StringTable.cIIrRZpXY(598762)) = aRow(StringTable.cIIrRZpXY(598802))
                adlot(StringTable.cIIrRZpXY(598842)) = aRow(StringTable.cIIrRZpXY(598876))
                adlot(StringTable.cIIrRZpXY(598910)) = aRow(StringTable.cIIrRZpXY(598934))
                adlot(StringTable.cIIrRZpXY(598958)) = aRow(StringTable.cIIrRZpXY(598988))
                adlot(StringTable.cIIrRZpXY(599018)) = aRow(StringTable.cIIrRZpXY(599044))
                adlot(StringTable.cIIrRZpXY(599070)) = aRow(StringTable.cIIrRZpXY(599098))
                adlot(StringTable.cIIrRZpXY(599126)) = aRow(StringTable.cIIrRZpXY(599154))
                adlot(StringTable.cIIrRZpXY(599182)) = aRow(StringTable.cIIrRZpXY(599214))
                adlot(StringTable.cIIrRZpXY(599246)) = aRow(StringTable.cIIrRZpXY(599264))
                adlot(StringTable.cIIrRZpXY(599282)) = aRow(StringTable.cIIrRZpXY(599312))
                adlot(StringTable.cIIrRZpXY(599342)) = aRow(StringTable.cIIrRZpXY(599376))
                adlot(StringTable.cIIrRZpXY(599410)) = aRow(StringTable.cIIrRZpXY(599436))
                adlot(StringTable.cIIrRZpXY(599462)) = aRow(StringTable.cIIrRZpXY(599496))
                adlot(StringTable.cIIrRZpXY(599530)) = aRow(StringTable.cIIrRZpXY(599558))
                adlot(StringTable.cIIrRZpXY(599586)) = aRow(StringTable.cIIrRZpXY(599622))
                adlot(StringTable.cIIrRZpXY(599658)) = aRow(StringTable.cIIrRZpXY(599690))
                adlot(StringTable.cIIrRZpXY(599722)) = aRow(StringTable.cIIrRZpXY(599762))
                adlot(StringTable.cIIrRZpXY(599802)) = aRow(StringTable.cIIrRZpXY(599826))
                adlot(StringTable.cIIrRZpXY(599850)) = aRow(StringTable.cIIrRZpXY(599882))
                adlot(StringTable.cIIrRZpXY(599914)) = aRow(StringTable.cIIrRZpXY(599952))
                adlot(StringTable.cIIrRZpXY(599990)) = aRow(StringTable.cIIrRZpXY(600028))
                adlot(StringTable.cIIrRZpXY(600066)) = aRow(StringTable.cIIrRZpXY(600092))
                adlot(StringTable.cIIrRZpXY(600118)) = aRow(StringTable.cIIrRZpXY(600146))
                adlot(StringTable.cIIrRZpXY(600174)) = aRow(StringTable.cIIrRZpXY(600204))
                adlot(StringTable.cIIrRZpXY(600234)) = aRow(StringTable.cIIrRZpXY(600258))
                adlot(StringTable.cIIrRZpXY(600282)) = aRow(StringTable.cIIrRZpXY(600308))
                savDataTable.Rows.Add(adlot)
            Next
            ' This Update writes the thirty-four-column rows. Its success is what lets the widest
            ' block, the next one, begin.
            savDataAdapter.Update(savDataTable)

            ' This block copies thirty-six column pairs, the widest mapping in the transfer. A
            ' single mismatched name or type among them aborts every block that follows.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(600334))
            ' Like every source query here, this one is read from StringTable and runs on
            ' sConDest, the connection opened on SourcePath.
            sSql = StringTable.cIIrRZpXY(600400)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(600466)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(600532)) = aRow(StringTable.cIIrRZpXY(600558))
                adlot(StringTable.cIIrRZpXY(600584)) = aRow(StringTable.cIIrRZpXY(600614))
                adlot(StringTable.cIIrRZpXY(600644)) = aRow(StringTable.cIIrRZpXY(600678))
                adlot(StringTable.cIIrRZpXY(600712)) = aRow(StringTable.cIIrRZpXY(600746))
                adlot(StringTable.cIIrRZpXY(600780)) = aRow(StringTable.cIIrRZpXY(600814))
                adlot(StringTable.cIIrRZpXY(600848)) = aRow(StringTable.cIIrRZpXY(600870))
                adlot(StringTable.cIIrRZpXY(600892)) = aRow(StringTable.cIIrRZpXY(600914))
                adlot(StringTable.cIIrRZpXY(600936)) = aRow(StringTable.cIIrRZpXY(600966))
                adlot(StringTable.cIIrRZpXY(600996)) = aRow(StringTable.cIIrRZpXY(601032))
                adlot(StringTable.cIIrRZpXY(601068)) = aRow(StringTable.cIIrRZpXY(601102))
                adlot(StringTable.cIIrRZpXY(601136)) = aRow(StringTable.cIIrRZpXY(601170))
                adlot(StringTable.cIIrRZpXY(601204)) = aRow(StringTable.cIIrRZpXY(601238))
                adlot(StringTable.cIIrRZpXY(601272)) = aRow(StringTable.cIIrRZpXY(601306))
                adlot(StringTable.cIIrRZpXY(601340)) = aRow(StringTable.cIIrRZpXY(601374))
                adlot(StringTable.cIIrRZpXY(601408)) = aRow(StringTable.cIIrRZpXY(601442))
                adlot(StringTable.cIIrRZpXY(601476)) = aRow(StringTable.cIIrRZpXY(601510))
                adlot(StringTable.cIIrRZpXY(601544)) = aRow(StringTable.cIIrRZpXY(601578))
                adlot(StringTable.cIIrRZpXY(601612)) = aRow(StringTable.cIIrRZpXY(601646))
                adlot(StringTable.cIIrRZpXY(601680)) = aRow(StringTable.cIIrRZpXY(601714))
                adlot(StringTable.cIIrRZpXY(601748)) = aRow(StringTable.cIIrRZpXY(601782))
                adlot(StringTable.cIIrRZpXY(601816)) = aRow(StringTable.cIIrRZpXY(601850))
                adlot(StringTable.cIIrRZpXY(601884)) = aRow(StringTable.cIIrRZpXY(601918))
                adlot(StringTable.cIIrRZpXY(601952)) = aRow(StringTable.cIIrRZpXY(601986))
                adlot(StringTable.cIIrRZpXY(602020)) = aRow(StringTable.cIIrRZpXY(602054))
                adlot(StringTable.cIIrRZpXY(602088)) = aRow(StringTable.cIIrRZpXY(602122))
                adlot(StringTable.cIIrRZpXY(602156)) = aRow(StringTable.cIIrRZpXY(602190))
                adlot(StringTable.cIIrRZpXY(602224)) = aRow(StringTable.cIIrRZpXY(602258))
                adlot(StringTable.cIIrRZpXY(602292)) = aRow(StringTable.cIIrRZpXY(602326))
                adlot(StringTable.cIIrRZpXY(602360)) = aRow(StringTable.cIIrRZpXY(602394))
                adlot(StringTable.cIIrRZpXY(602428)) = aRow(StringTable.cIIrRZpXY(602462))
                adlot(StringTable.cIIrRZpXY(602496)) = aRow(StringTable.cIIrRZpXY(602530))
                adlot(StringTable.cIIrRZpXY(602564)) = aRow(StringTable.cIIrRZpXY(602598))
                adlot(StringTable.cIIrRZpXY(602632)) = aRow(StringTable.cIIrRZpXY(602666))
                adlot(StringTable.cIIrRZpXY(602700)) = aRow(StringTable.cIIrRZpXY(602734))
                adlot(StringTable.cIIrRZpXY(602768)) = aRow(StringTable.cIIrRZpXY(602802))
                adlot(StringTable.cIIrRZpXY(602836)) = aRow(StringTable.cIIrRZpXY(602866))
                savDataTable.Rows.Add(adlot)
            Next
            savDataAdapter.Update(savDataTable)

            ' This block copies twenty-eight columns per row. For 10 old rows, 280 values are
            ' copied into the new rows before the Update.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(602896))
            sSql = StringTable.cIIrRZpXY(602972)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(603048)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(603124)) = aRow(StringTable.cIIrRZpXY(603150))
                adlot(StringTable.cIIrRZpXY(603176)) = aRow(StringTable.cIIrRZpXY(603190))
                adlot(StringTable.cIIrRZpXY(603204)) = aRow(StringTable.cIIrRZpXY(603220))
                adlot(StringTable.cIIrRZpXY(603236)) = aRow(StringTable.cIIrRZpXY(603252))
                adlot(StringTable.cIIrRZpXY(603268)) = aRow(StringTable.cIIrRZpXY(603284))
                adlot(StringTable.cIIrRZpXY(603300)) = aRow(StringTable.cIIrRZpXY(603316))
                adlot(StringTable.cIIrRZpXY(603332)) = aRow(StringTable.cIIrRZpXY(603348))
                adlot(StringTable.cIIrRZpXY(603364)) = aRow(StringTable.cIIrRZpXY(603380))
                adlot(StringTable.cIIrRZpXY(603396)) = aRow(StringTable.cIIrRZpXY(603412))
                adlot(StringTable.cIIrRZpXY(603428)) = aRow(StringTable.cIIrRZpXY(603444))
                adlot(StringTable.cIIrRZpXY(603460)) = aRow(StringTable.cIIrRZpXY(603476))
                adlot(StringTable.cIIrRZpXY(603492)) = aRow(StringTable.cIIrRZpXY(603508))
                adlot(StringTable.cIIrRZpXY(603524)) = aRow(StringTable.cIIrRZpXY(603540))
                adlot(StringTable.cIIrRZpXY(603556)) = aRow(StringTable.cIIrRZpXY(603572))
                adlot(StringTable.cIIrRZpXY(603588)) = aRow(StringTable.cIIrRZpXY(603604))
                adlot(StringTable.cIIrRZpXY(603620)) = aRow(StringTable.cIIrRZpXY(603636))
                adlot(StringTable.cIIrRZpXY(603652)) = aRow(StringTable.cIIrRZpXY(603668))
                adlot(StringTable.cIIrRZpXY(603684)) = aRow(StringTable.cIIrRZpXY(603700))
                adlot(StringTable.cIIrRZpXY(603716)) = aRow(StringTable.cIIrRZpXY(603732))
                adlot(StringTable.cIIrRZpXY(603748)) = aRow(StringTable.cIIrRZpXY(603764))
                adlot(StringTable.cIIrRZpXY(603780)) = aRow(StringTable.cIIrRZpXY(603796))
                adlot(StringTable.cIIrRZpXY(603812)) = aRow(StringTable.cIIrRZpXY(603828))
                adlot(StringTable.cIIrRZpXY(603844)) = aRow(StringTable.cIIrRZpXY(603860))
                adlot(StringTable.cIIrRZpXY(603876)) = aRow(StringTable.cIIrRZpXY(603892))
                adlot(StringTable.cIIrRZpXY(603908)) = aRow(StringTable.cIIrRZpXY(603924))
                adlot(StringTable.cIIrRZpXY(603940)) = aRow(StringTable.cIIrRZpXY(603956))
                adlot(StringTable.cIIrRZpXY(603972)) = aRow(StringTable.cIIrRZpXY(603988))
                adlot(StringTable.cIIrRZpXY(604004)) = aRow(StringTable.cIIrRZpXY(604020))
                savDataTable.Rows.Add(adlot)
            Next
            ' This table's rows are committed here, independently of the blocks before and after
            ' it.
            savDataAdapter.Update(savDataTable)

            ' Three columns per row are copied here. Target columns outside these three receive no
            ' value from the old file.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(604036))
            sSql = StringTable.cIIrRZpXY(604086)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(604136)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(604186)) = aRow(StringTable.cIIrRZpXY(604214))
                adlot(StringTable.cIIrRZpXY(604242)) = aRow(StringTable.cIIrRZpXY(604266))
                adlot(StringTable.cIIrRZpXY(604290)) = aRow(StringTable.cIIrRZpXY(604308))
                savDataTable.Rows.Add(adlot)
            Next
            savDataAdapter.Update(savDataTable)

            ' This block copies four columns per row, with each source and target name read from
            ' its own StringTable entry.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(604326))
            sSql = StringTable.cIIrRZpXY(604376)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(604426)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(604476)) = aRow(StringTable.cIIrRZpXY(604526))
                adlot(StringTable.cIIrRZpXY(604576)) = aRow(StringTable.cIIrRZpXY(604644))
                adlot(StringTable.cIIrRZpXY(604712)) = aRow(StringTable.cIIrRZpXY(604752))
                adlot(StringTable.cIIrRZpXY(604792)) = aRow(StringTable.cIIrRZpXY(604832))
                savDataTable.Rows.Add(adlot)
            Next
            savDataAdapter.Update(savDataTable)

            ' Two columns per row are copied. The target still gets a full Fill first, only to
            ' supply the columns for NewRow.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(604872))
            sSql = StringTable.cIIrRZpXY(604936)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(605000)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(605064)) = aRow(StringTable.cIIrRZpXY(605086))
                adlot(StringTable.cIIrRZpXY(605108)) = aRow(StringTable.cIIrRZpXY(605126))
                savDataTable.Rows.Add(adlot)
            Next
            savDataAdapter.Update(savDataTable)

            ' This block copies five columns per row, then inserts them all through one Update
            ' call.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(605144))
            sSql = StringTable.cIIrRZpXY(605208)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(605272)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(605336)) = aRow(StringTable.cIIrRZpXY(605366))
                adlot(StringTable.cIIrRZpXY(605396)) = aRow(StringTable.cIIrRZpXY(605438))
                adlot(StringTable.cIIrRZpXY(605480)) = aRow(StringTable.cIIrRZpXY(605524))
                adlot(StringTable.cIIrRZpXY(605568)) = aRow(StringTable.cIIrRZpXY(605610))
                adlot(StringTable.cIIrRZpXY(605652)) = aRow(StringTable.cIIrRZpXY(605694))
                savDataTable.Rows.Add(adlot)
            Next
            savDataAdapter.Update(savDataTable)

            ' Two columns per row are copied in this block.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(605736))
            sSql = StringTable.cIIrRZpXY(605814)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(605892)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(605970)) = aRow(StringTable.cIIrRZpXY(605992))
                adlot(StringTable.cIIrRZpXY(606014)) = aRow(StringTable.cIIrRZpXY(606048))
                savDataTable.Rows.Add(adlot)
            Next
            savDataAdapter.Update(savDataTable)

            ' This block copies six columns per row. A missing source column raises an
            ' ArgumentException on the first row and ends the transfer.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(606082))
            sSql = StringTable.cIIrRZpXY(606148)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(606214)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(606280)) = aRow(StringTable.cIIrRZpXY(606322))
                adlot(StringTable.cIIrRZpXY(606364)) = aRow(StringTable.cIIrRZpXY(606396))
                adlot(StringTable.cIIrRZpXY(606428)) = aRow(StringTable.cIIrRZpXY(606498))
                adlot(StringTable.cIIrRZpXY(606568)) = aRow(StringTable.cIIrRZpXY(606620))
                adlot(StringTable.cIIrRZpXY(606672)) = aRow(StringTable.cIIrRZpXY(606698))
                adlot(StringTable.cIIrRZpXY(606724)) = aRow(StringTable.cIIrRZpXY(606750))
                savDataTable.Rows.Add(adlot)
            Next
            savDataAdapter.Update(savDataTable)

            ' This block copies fourteen columns per row. For 25 old rows, the loop sets 350
            ' values in memory before the Update.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(606776))
            sSql = StringTable.cIIrRZpXY(606828)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(606880)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(606932)) = aRow(StringTable.cIIrRZpXY(606960))
                adlot(StringTable.cIIrRZpXY(606988)) = aRow(StringTable.cIIrRZpXY(607006))
                adlot(StringTable.cIIrRZpXY(607024)) = aRow(StringTable.cIIrRZpXY(607054))
                adlot(StringTable.cIIrRZpXY(607084)) = aRow(StringTable.cIIrRZpXY(607106))
                adlot(StringTable.cIIrRZpXY(607128)) = aRow(StringTable.cIIrRZpXY(607176))
                adlot(StringTable.cIIrRZpXY(607224)) = aRow(StringTable.cIIrRZpXY(607246))
                adlot(StringTable.cIIrRZpXY(607268)) = aRow(StringTable.cIIrRZpXY(607286))
                adlot(StringTable.cIIrRZpXY(607304)) = aRow(StringTable.cIIrRZpXY(607320))
                adlot(StringTable.cIIrRZpXY(607336)) = aRow(StringTable.cIIrRZpXY(607370))
                adlot(StringTable.cIIrRZpXY(607404)) = aRow(StringTable.cIIrRZpXY(607446))
                adlot(StringTable.cIIrRZpXY(607488)) = aRow(StringTable.cIIrRZpXY(607514))
                adlot(StringTable.cIIrRZpXY(607540)) = aRow(StringTable.cIIrRZpXY(607570))
                adlot(StringTable.cIIrRZpXY(607600)) = aRow(StringTable.cIIrRZpXY(607628))
                adlot(StringTable.cIIrRZpXY(607656)) = aRow(StringTable.cIIrRZpXY(607706))
                savDataTable.Rows.Add(adlot)
            Next
            savDataAdapter.Update(savDataTable)

            ' This block copies twenty-three columns per row, following the same pattern as the
            ' others.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(607756))
            sSql = StringTable.cIIrRZpXY(607808)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(607860)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(607912)) = aRow(StringTable.cIIrRZpXY(607952))
                adlot(StringTable.cIIrRZpXY(607992)) = aRow(StringTable.cIIrRZpXY(608020))
                adlot(StringTable.cIIrRZpXY(608048)) = aRow(StringTable.cIIrRZpXY(608086))
                adlot(StringTable.cIIrRZpXY(608124)) = aRow(StringTable.cIIrRZpXY(608170))
                adlot(StringTable.cIIrRZpXY(608216)) = aRow(StringTable.cIIrRZpXY(608242))
                adlot(StringTable.cIIrRZpXY(608268)) = aRow(StringTable.cIIrRZpXY(608302))
                adlot(StringTable.cIIrRZpXY(608336)) = aRow(StringTable.cIIrRZpXY(608364))
                adlot(StringTable.cIIrRZpXY(608392)) = aRow(StringTable.cIIrRZpXY(608428))
                adlot(StringTable.cIIrRZpXY(608464)) = aRow(StringTable.cIIrRZpXY(608498))
                adlot(StringTable.cIIrRZpXY(608532)) = aRow(StringTable.cIIrRZpXY(608574))
                adlot(StringTable.cIIrRZpXY(608616)) = aRow(StringTable.cIIrRZpXY(608652))
                adlot(StringTable.cIIrRZpXY(608688)) = aRow(StringTable.cIIrRZpXY(608732))
                adlot(StringTable.cIIrRZpXY(608776)) = aRow(StringTable.cIIrRZpXY(608800))
                adlot(StringTable.cIIrRZpXY(608824)) = aRow(StringTable.cIIrRZpXY(608856))
                adlot(StringTable.cIIrRZpXY(608888)) = aRow(StringTable.cIIrRZpXY(608918))
                adlot(StringTable.cIIrRZpXY(608948)) = aRow(StringTable.cIIrRZpXY(608986))
                adlot(StringTable.cIIrRZpXY(609024)) = aRow(StringTable.cIIrRZpXY(609054))
                adlot(StringTable.cIIrRZpXY(609084)) = aRow(StringTable.cIIrRZpXY(609110))
                adlot(StringTable.cIIrRZpXY(609136)) = aRow(StringTable.cIIrRZpXY(609164))
                adlot(StringTable.cIIrRZpXY(609192)) = aRow(StringTable.cIIrRZpXY(609226))
                adlot(StringTable.cIIrRZpXY(609260)) = aRow(StringTable.cIIrRZpXY(609296))
                adlot(StringTable.cIIrRZpXY(609332)) = aRow(StringTable.cIIrRZpXY(609354))
                adlot(StringTable.cIIrRZpXY(609376)) = aRow(StringTable.cIIrRZpXY(609392))
                savDataTable.Rows.Add(adlot)
            Next
            savDataAdapter.Update(savDataTable)

            ' This is the last copy block, and it copies twenty columns per row. Its Update is the
            ' final write to the new file.
            WorkspaceHelpers.ShowWaiting(StringTable.cIIrRZpXY(609408))
            sSql = StringTable.cIIrRZpXY(609472)
            srcDataAdapter = New OleDbDataAdapter(sSql, sConDest)
            savDataTable_scr = New DataTable
            srcDataAdapter.Fill(savDataTable_scr)
            sSql = StringTable.cIIrRZpXY(609568)
            savDataAdapter = New OleDbDataAdapter(sSql, sConSrc)
            savCmdBldr = New OleDbCommandBuilder(savDataAdapter)
            savDataTable = New DataTable
            savDataAdapter.Fill(savDataTable)
            For Each aRow In savDataTable_scr.Rows
                adlot = savDataTable.NewRow
                adlot(StringTable.cIIrRZpXY(609632)) = aRow(StringTable.cIIrRZpXY(609660))
                adlot(StringTable.cIIrRZpXY(609688)) = aRow(StringTable.cIIrRZpXY(609710))
                adlot(StringTable.cIIrRZpXY(609732)) = aRow(StringTable.cIIrRZpXY(609760))
                adlot(StringTable.cIIrRZpXY(609788)) = aRow(StringTable.cIIrRZpXY(609818))
                adlot(StringTable.cIIrRZpXY(609848)) = aRow(StringTable.cIIrRZpXY(609882))
                adlot(StringTable.cIIrRZpXY(609916)) = aRow(StringTable.cIIrRZpXY(609944))
                adlot(StringTable.cIIrRZpXY(609972)) = aRow(StringTable.cIIrRZpXY(609992))
                adlot(StringTable.cIIrRZpXY(610012)) = aRow(StringTable.cIIrRZpXY(610040))
                adlot(StringTable.cIIrRZpXY(610068)) = aRow(StringTable.cIIrRZpXY(610090))
                adlot(StringTable.cIIrRZpXY(610112)) = aRow(StringTable.cIIrRZpXY(610142))
                adlot(StringTable.cIIrRZpXY(610172)) = aRow(StringTable.cIIrRZpXY(610200))
                adlot(StringTable.cIIrRZpXY(610228)) = aRow(StringTable.cIIrRZpXY(610262))
                adlot(StringTable.cIIrRZpXY(610296)) = aRow(StringTable.cIIrRZpXY(610326))
                adlot(StringTable.cIIrRZpXY(610356)) = aRow(StringTable.cIIrRZpXY(610388))
                adlot(StringTable.cIIrRZpXY(610420)) = aRow(StringTable.cIIrRZpXY(610452))
                adlot(StringTable.cIIrRZpXY(610484)) = aRow(StringTable.cIIrRZpXY(610510))
                adlot(StringTable.cIIrRZpXY(610536)) = aRow(StringTable.cIIrRZpXY(610556))
                adlot(StringTable.cIIrRZpXY(610576)) = aRow(StringTable.cIIrRZpXY(610594))
                adlot(StringTable.cIIrRZpXY(610612)) = aRow(StringTable.cIIrRZpXY(610630))
                adlot(StringTable.cIIrRZpXY(610648)) = aRow(StringTable.cIIrRZpXY(610664))
                savDataTable.Rows.Add(adlot)
            Next
            ' Only by passing this last Update does the code reach the closes and the True result
            ' below. Any earlier throw goes straight to the Catch.
            savDataAdapter.Update(savDataTable)

            ' Closing releases both files, including the lock file Jet keeps while a database is
            ' open. These calls are reached only when every block above completed.
            sConSrc.Close()
            ' Both files are released only after every block has committed, so the new file is not
            ' closed while rows are still queued in memory.
            sConDest.Close()

            ' Assigning to the function name sets the return value, which the caller reads once
            ' End Try is passed.
            UpgradeVersion7File = True

        Catch oErr As Exception
            ' Inside the Catch, Err.Description holds the message of the exception that was
            ' caught, so the user sees the text of the error that stopped the transfer.
            MessageBox.Show("Upgrade Process fail. Pl try again. " & vbCrLf & Err.Description, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Both connections were opened before this Try began, so neither is Nothing here, and
            ' Close releases each file. Close on a connection that is already closed does nothing.
            sConSrc.Close()
            ' Closing the old file here leaves it free for the caller, for example to try the
            ' upgrade again with a new DestPath.
            sConDest.Close()
            ' Rows inserted by blocks that finished before the failure remain in the new file.
            ' Only the old file's rows are left as they were.
            UpgradeVersion7File = False

        End Try


    End Function
End Class
