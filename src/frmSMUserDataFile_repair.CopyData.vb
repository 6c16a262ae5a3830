Imports System.Data.OleDb
Imports AppConfig
Imports Helpers

Partial Public Class frmSMUserDataFile_repair
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the upgraded data file. It copies the template to the path in
    ''' txtNewDataFile.Text, changes its layout, then copies each table's rows from the data
    ''' file at FileName. Any failing step shows a message and returns False. It returns True
    ''' only after every table is written and both connections are closed.
    ''' </summary>
    Private Function CopyDataToNewColumns(ByVal FileName As String, ByVal NewFileName As String) As Boolean

        'copy data TO NEW COLUMNS tables
        Dim MyFileName As String

        ' Only the file copy sits inside this first Try. Opening the connections, changing the
        ' layout and copying the rows each have their own Try with their own message, so the text
        ' the user sees tells which stage stopped.
        Try
            'copy tabel structure
            Dim outdatafile As String = Application.StartupPath & "\Data\SM_New_template.mdb"
            ' MyFileName is only read after this block succeeds, because the Catch returns
            ' before any later use.
            MyFileName = txtNewDataFile.Text

            ' CopyFile without an overwrite flag raises an error when the destination already
            ' exists. A file left at that path by an earlier run therefore stops the process
            ' here, so it must be removed before a retry.
            My.Computer.FileSystem.CopyFile(outdatafile, MyFileName)

        Catch ex As Exception
            ' A missing template, an existing destination file and an invalid path all end up
            ' here with the same message and no further detail.
            MessageBox.Show("Error while copying DATA file", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' No connection exists yet at this point, so returning needs no cleanup beyond the
            ' message.
            Return False
        End Try

        ' Declared outside the Try blocks so the later steps can use the connections opened
        ' here.
        Dim myConnection As OleDbConnection
        ' This connection is opened on FileName, the file being upgraded. Only the adapterOLD
        ' fills use it, so the old file is read but never changed.
        Dim myConnectionOLD As OleDbConnection

        ' Both connection strings are built by adding the file path as it is, with no quoting
        ' around the Data Source value.
        Try
            ' The Jet 4.0 provider reads .mdb files and is available only to 32-bit processes,
            ' so the application has to run as x86 to open either file.
            Dim ConnectionString As String = "PROVIDER=Microsoft.Jet.OLEDB.4.0; Data Source=" & MyFileName & ";"
            ' The connection is assigned before Open. If either Open then fails, the Catch can
            ' still reach this object and close it.
            myConnection = New OleDbConnection(ConnectionString)
            ' The new file is opened before the old one. Both connections stay open for the
            ' whole copy so each table reuses them.
            myConnection.Open()

            ' The same string variable is reused for the old file. Only the Data Source part
            ' differs from the new file's string.
            ConnectionString = "PROVIDER=Microsoft.Jet.OLEDB.4.0; Data Source=" & FileName & ";"
            myConnectionOLD = New OleDbConnection(ConnectionString)
            ' If this Open fails, the new connection is already open and the Catch below closes
            ' it. The old connection never opened, so it needs no Close.
            myConnectionOLD.Open()
        Catch ex As Exception
            ' Either connection failing lands here. Nothing after this point runs, so no
            ' layout change or copy has been made yet.
            MessageBox.Show("Error while creating or connecting to the new DATA file!!!!", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The Nothing check covers a failure while the new connection object itself is being
            ' created, before any assignment. Close on a connection that was created but never
            ' opened does nothing.
            If myConnection IsNot Nothing Then myConnection.Close()
            ' The empty copy of the template stays on disk after this return.
            Return False
        End Try

        ' One variable is reused for every layout statement. Each statement gets a new
        ' OleDbCommand bound only to the new connection, so none of them reach the old file.
        Dim myCommand As OleDbCommand

        ' Each statement is applied to the new file as soon as it runs, with no transaction
        ' around the group. If one fails, the earlier changes stay in the new file. That file
        ' cannot be reused, because the next run's copy step refuses to overwrite it.
        Try
            'alter table on new column format
            WorkspaceHelpers.ShowWaiting("Alter tables")
            ' Jet raises an error when an added column already exists or a dropped column is
            ' missing. The template must therefore still have the numbered 1 and 2 columns and
            ' FieldSize3, and must not yet have FieldFont3 or FieldWidth3. Otherwise the whole
            ' layout step fails and no data is copied.
            myCommand = New OleDbCommand("ALTER TABLE tbl_AccountsParameters add [FieldFont3] TEXT(255)", myConnection)
            ' The two adds run before any drop. If an add fails, the numbered columns are all
            ' still present in the new file when the Catch is reached.
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("ALTER TABLE tbl_AccountsParameters add [FieldWidth3] LONG", myConnection)
            myCommand.ExecuteNonQuery()
            ' The drops remove FieldLeft1, FieldLeft2 and the 1 and 2 versions of width and font.
            ' Of the columns named here, that leaves FieldFont3 and FieldWidth3 as the only font
            ' and width columns.
            myCommand = New OleDbCommand("ALTER TABLE tbl_AccountsParameters drop [FieldWidth2]", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("ALTER TABLE tbl_AccountsParameters drop [FieldWidth1]", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("ALTER TABLE tbl_AccountsParameters drop [FieldLeft2]", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("ALTER TABLE tbl_AccountsParameters drop [FieldLeft1]", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("ALTER TABLE tbl_AccountsParameters drop [FieldFont2]", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("ALTER TABLE tbl_AccountsParameters drop [FieldFont1]", myConnection)
            myCommand.ExecuteNonQuery()
            ' Unlike font and width, the third size column is dropped as well. No FieldSize column
            ' named here is left in the new table.
            myCommand = New OleDbCommand("ALTER TABLE tbl_AccountsParameters drop [FieldSize3]", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("ALTER TABLE tbl_AccountsParameters drop [FieldSize2]", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("ALTER TABLE tbl_AccountsParameters drop [FieldSize1]", myConnection)
            myCommand.ExecuteNonQuery()
            ' TEXT(2) limits rateType to at most two characters.
            myCommand = New OleDbCommand("ALTER TABLE tbl_general add [rateType] TEXT(2)", myConnection)
            myCommand.ExecuteNonQuery()
            ' MONEY creates Jet currency columns, which keep four decimal places without
            ' rounding error.
            myCommand = New OleDbCommand("ALTER TABLE tbl_employee_Worked_Days add [Break] MONEY", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("ALTER TABLE tbl_employee_Worked_Days add [Earnings] MONEY", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("ALTER TABLE tbl_employee_Worked_Days add [Tips] MONEY", myConnection)
            myCommand.ExecuteNonQuery()
            ' LONG creates a 32-bit integer column.
            myCommand = New OleDbCommand("ALTER TABLE tbl_employee_Worked_Days add [ExpenseID] LONG", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("", myConnection)
            myCommand.ExecuteNonQuery()
            myCommand = New OleDbCommand("", myConnection)
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
            ' Any failing layout statement lands here, and the rest of the statements after it
            ' are not run.
            MessageBox.Show("Error in updating old tables to new Format of Year 2001 !!!!", DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Both connections are open by this point, because the previous step returned on any
            ' failure to open them.
            myConnection.Close()
            myConnectionOLD.Close()
            ' The new file is left on disk with whatever layout statements had already run.
            Return False
        End Try

        ' Every table below uses the same steps. Fill the old table from the old file. Fill
        ' the same table from the new file to get its columns and any rows the template
        ' already holds. Add one new row per old row, copying the listed columns by name.
        ' Update then inserts only the added rows; template rows stay Unchanged and are not
        ' sent again.
        Try
            ' ShowWaiting shows the name of the table being worked on, so the user can see
            ' where a failure happened.
            WorkspaceHelpers.ShowWaiting("Update tbl_AccountsParameters")
            Dim builder As OleDbCommandBuilder
            ' adapterOLD only ever fills from the old file. adapter both fills from the new file
            ' and writes the added rows back to it.
            Dim adapterOLD, adapter As OleDbDataAdapter
            ' recCheckOLD holds the source rows and recCheck the target rows. Both are replaced by
            ' new DataTables for each table.
            Dim recCheckOLD, recCheck As DataTable
            ' drRowOLD is the loop variable over the old rows. drRow is each new target row before
            ' it is added.
            Dim drRowOLD, drRow As DataRow
            ' SELECT * makes the generated INSERT cover every column of the new table. Columns
            ' not assigned in the loop are sent as null rather than taking the table's own
            ' default.
            Dim cmd_string As String = "SELECT * FROM tbl_AccountsParameters"
            ' This first step needs only the new-file adapter, so no adapterOLD is created for it.
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            ' The command builder generates the INSERT that Update needs from the SELECT. It
            ' stays attached to the adapter, so a new builder is made for every new adapter.
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            ' Filling the new table first is what gives NewRow the target columns. A column
            ' name used below that is missing from either table raises an error and ends the
            ' whole copy at that table.
            adapter.Fill(recCheck)

            ' tbl_AccountsParameters is not copied from the old file. The new file gets one
            ' fresh row with only these three columns set. Its other columns are left null in
            ' the row and are sent that way by the insert.
            drRow = recCheck.NewRow
            ' Exactly one row is inserted here, whatever rows the old file holds for this table.
            drRow("SelectedFilter") = "0"
            drRow("LastFolder") = ""
            drRow("LetterAllIncomeFolder") = ""
            ' Adding the row to recCheck marks it Added. That state is what makes the following
            ' Update send it as an INSERT.
            recCheck.Rows.Add(drRow)
            ' Inserts are sent row by row with no transaction. A failing row, for example one
            ' that collides with a key the template already holds, stops the copy. Rows and
            ' tables written before it remain in the new file.
            adapter.Update(recCheck)

            ' From tbl_returnInfo on, each table follows the full pattern: read the old rows, read
            ' the new table, copy the rows, update.
            WorkspaceHelpers.ShowWaiting("Update tbl_returnInfo")
            ' The same query text serves both files because the table names are the same in old
            ' and new.
            cmd_string = "SELECT * FROM tbl_returnInfo"
            ' The adapters and tables are reassigned for each table. Only the connections
            ' carry over from one table to the next.
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            ' Fill loads every row of the old table into memory at once. The whole table is held
            ' until the loop below has copied it.
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_returnInfo"
            ' A new adapter replaces the previous table's one. The builder on the next line is
            ' made from this adapter's SELECT, so its INSERT targets this table.
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            ' An empty old table makes the loop do nothing, and the following Update sends no
            ' rows.
            For Each drRowOLD In recCheckOLD.Rows
                ' NewRow gives a row that has the new table's columns but is not yet part of the
                ' table. Nothing is sent for it until Rows.Add.
                drRow = recCheck.NewRow
                ' Values are copied as they are read, including nulls. A value that does not
                ' fit the new column's type raises an error and stops the copy.
                drRow("ReportID") = drRowOLD("ReportID")
                drRow("ReportInfo") = drRowOLD("ReportInfo")
                drRow("ReportValue") = drRowOLD("ReportValue")

                ' Rows.Add runs once per loop pass, so each old row becomes exactly one new row.
                ' Duplicates in the old table are copied as duplicates.
                recCheck.Rows.Add(drRow)
            Next

            ' One Update per table sends all added rows at once. The next table is only read
            ' after this one has been fully written.
            adapter.Update(recCheck)

            ' For tbl_grossMarginMaterials, MaterialID, MaterialName and Gross_Margin are copied
            ' by name from each old row.
            WorkspaceHelpers.ShowWaiting("Update tbl_grossMarginMaterials")
            cmd_string = "SELECT * FROM tbl_grossMarginMaterials"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_grossMarginMaterials"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                ' The ID is copied from the old row rather than created by the new file, so the
                ' row keeps its old identifier.
                drRow("MaterialID") = drRowOLD("MaterialID")
                drRow("MaterialName") = drRowOLD("MaterialName")
                drRow("Gross_Margin") = drRowOLD("Gross_Margin")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")

                recCheck.Rows.Add(drRow)
            Next

            ' This Update runs only after every old row of the table has been added to recCheck.
            adapter.Update(recCheck)

            ' tbl_COS carries over just Cos_ID and soldValue.
            WorkspaceHelpers.ShowWaiting("Update tbl_COS")
            cmd_string = "SELECT * FROM tbl_COS"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_COS"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                ' Each assignment reads and writes one column by name. The order of the
                ' assignments inside the loop has no effect.
                drRow("Cos_ID") = drRowOLD("Cos_ID")
                drRow("soldValue") = drRowOLD("soldValue")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' tbl_general carries over its GeneralID, Param and Value columns.
            WorkspaceHelpers.ShowWaiting("Update tbl_general")
            cmd_string = "SELECT * FROM tbl_general"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_general"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("GeneralID") = drRowOLD("GeneralID")
                drRow("Param") = drRowOLD("Param")
                drRow("Value") = drRowOLD("Value")

                recCheck.Rows.Add(drRow)
            Next

            ' tbl_general gained the rateType column in the layout step. It is not copied
            ' here, so it stays null in every copied row.
            adapter.Update(recCheck)

            ' tbl_assets copies four columns per row: Assets_ID, Name, SerialNumber and Comments.
            WorkspaceHelpers.ShowWaiting("Update tbl_assets")
            cmd_string = "SELECT * FROM tbl_assets"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_assets"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("Assets_ID") = drRowOLD("Assets_ID")
                drRow("Name") = drRowOLD("Name")
                drRow("SerialNumber") = drRowOLD("SerialNumber")
                drRow("Comments") = drRowOLD("Comments")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' tbl_driver copies Driver_ID and the sold and bought counts for trips and runners,
            ' plus Procentage.
            WorkspaceHelpers.ShowWaiting("Update tbl_driver")
            cmd_string = "SELECT * FROM tbl_driver"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_driver"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("Driver_ID") = drRowOLD("Driver_ID")
                drRow("soldTrips") = drRowOLD("soldTrips")
                drRow("boughtTrips") = drRowOLD("boughtTrips")
                drRow("soldRunners") = drRowOLD("soldRunners")
                drRow("boughtRunners") = drRowOLD("boughtRunners")
                ' DataRow lookup by name falls back to a case-insensitive match when there is no
                ' exact one. Case differences therefore pass, but the spelling Procentage must be
                ' the same in both files.
                drRow("Procentage") = drRowOLD("Procentage")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' tbl_travel_expenses copies Exp_ID and the two trip counts.
            WorkspaceHelpers.ShowWaiting("Update tbl_travel_expenses")
            cmd_string = "SELECT * FROM tbl_travel_expenses"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_travel_expenses"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("Exp_ID") = drRowOLD("Exp_ID")
                drRow("soldTrips") = drRowOLD("soldTrips")
                drRow("boughtTrips") = drRowOLD("boughtTrips")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' tbl_subcontractors is written before tbl_subcontractors_locations, whose rows carry
            ' a Subcontr_ID value.
            WorkspaceHelpers.ShowWaiting("Update tbl_subcontractors")
            cmd_string = "SELECT * FROM tbl_subcontractors"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_subcontractors"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                ' The subcontractor ID is copied as it is, so the Subcontr_ID values copied into
                ' tbl_subcontractors_locations below hold the same numbers as in the old file.
                drRow("Subcontr_ID") = drRowOLD("Subcontr_ID")
                drRow("soldTrips") = drRowOLD("soldTrips")
                drRow("boughtTrips") = drRowOLD("boughtTrips")
                ' ProcentState and ProcentDistributions sit between the trips, runners and rentals
                ' pairs. Each is copied by name, so its position in the list has no effect.
                drRow("ProcentState") = drRowOLD("ProcentState")
                drRow("soldRunners") = drRowOLD("soldRunners")
                drRow("boughtRunners") = drRowOLD("boughtRunners")
                drRow("ProcentDistributions") = drRowOLD("ProcentDistributions")
                drRow("soldRentals") = drRowOLD("soldRentals")
                drRow("boughtRentals") = drRowOLD("boughtRentals")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' tbl_subcontractors_locations copies its own locationID and the Subcontr_ID it
            ' belongs to, then sold, bought and budget values per category.
            WorkspaceHelpers.ShowWaiting("Update tbl_subcontractors_locations")
            cmd_string = "SELECT * FROM tbl_subcontractors_locations"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_subcontractors_locations"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            ' Rows are copied in the order the old file returns them, and no check is made
            ' that each Subcontr_ID exists in tbl_subcontractors.
            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("locationID") = drRowOLD("locationID")
                drRow("Subcontr_ID") = drRowOLD("Subcontr_ID")
                drRow("soldTrips") = drRowOLD("soldTrips")
                drRow("boughtTrips") = drRowOLD("boughtTrips")
                drRow("soldRunners") = drRowOLD("soldRunners")
                drRow("boughtRunners") = drRowOLD("boughtRunners")
                drRow("soldRentals") = drRowOLD("soldRentals")
                drRow("boughtRentals") = drRowOLD("boughtRentals")
                drRow("soldExpenses") = drRowOLD("soldExpenses")
                drRow("boughtExpenses") = drRowOLD("boughtExpenses")
                ' The four budget columns come after the sold and bought pairs, one for each of
                ' trips, runners, rentals and expenses.
                drRow("budgetTrips") = drRowOLD("budgetTrips")
                drRow("budgetRunners") = drRowOLD("budgetRunners")
                drRow("budgetRentals") = drRowOLD("budgetRentals")
                drRow("budgetExpenses") = drRowOLD("budgetExpenses")
                ' Column names containing spaces and symbols are used exactly as they are
                ' spelled in both files. Any difference in spelling or spacing raises an error
                ' here.
                drRow("Direct Salary BUDGET Part % Initial") = drRowOLD("Direct Salary BUDGET Part % Initial")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' tbl_patterns copies PatternID and Pattern Name, two budget margins, then a garage
            ' group and a warehouse group of columns.
            WorkspaceHelpers.ShowWaiting("Update tbl_patterns")
            cmd_string = "SELECT * FROM tbl_patterns"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_patterns"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("PatternID") = drRowOLD("PatternID")
                ' These names must match the columns in both files character for character,
                ' including spaces and hyphens.
                drRow("Pattern Name") = drRowOLD("Pattern Name")
                drRow("GARAGE BUDGET Gross Margin") = drRowOLD("GARAGE BUDGET Gross Margin")
                drRow("WAREHOUSE BUDGET Gross Margin") = drRowOLD("WAREHOUSE BUDGET Gross Margin")
                drRow("Garage - Revenue") = drRowOLD("Garage - Revenue")
                drRow("Garage - Direct Salary") = drRowOLD("Garage - Direct Salary")
                drRow("Garage - Fringe Benefits and Overhead") = drRowOLD("Garage - Fringe Benefits and Overhead")
                drRow("Garage - ADM Expense") = drRowOLD("Garage - ADM Expense")
                drRow("Garage - Business Promotion Expenses") = drRowOLD("Garage - Business Promotion Expenses")
                drRow("Garage - Real Estate Expenses") = drRowOLD("Garage - Real Estate Expenses")
                drRow("Garage - Communication") = drRowOLD("Garage - Communication")
                drRow("Garage - Transportation") = drRowOLD("Garage - Transportation")
                drRow("Garage - Utilities and Special Charges") = drRowOLD("Garage - Utilities and Special Charges")
                drRow("Garage - Assets Management") = drRowOLD("Garage - Assets Management")
                ' garage_GeneralInfCreatedDate is the one underscore-style name among the garage
                ' columns. It has no warehouse counterpart.
                drRow("garage_GeneralInfCreatedDate") = drRowOLD("garage_GeneralInfCreatedDate")
                ' The ten Warehouse columns repeat the ten Garage column names one for one, from
                ' Revenue to Assets Management.
                drRow("Warehouse - Revenue") = drRowOLD("Warehouse - Revenue")
                drRow("Warehouse - Direct Salary") = drRowOLD("Warehouse - Direct Salary")
                drRow("Warehouse - Fringe Benefits and Overhead") = drRowOLD("Warehouse - Fringe Benefits and Overhead")
                drRow("Warehouse - ADM Expense") = drRowOLD("Warehouse - ADM Expense")
                drRow("Warehouse - Business Promotion Expenses") = drRowOLD("Warehouse - Business Promotion Expenses")
                drRow("Warehouse - Real Estate Expenses") = drRowOLD("Warehouse - Real Estate Expenses")
                drRow("Warehouse - Communication") = drRowOLD("Warehouse - Communication")
                drRow("Warehouse - Transportation") = drRowOLD("Warehouse - Transportation")
                drRow("Warehouse - Utilities and Special Charges") = drRowOLD("Warehouse - Utilities and Special Charges")
                drRow("Warehouse - Assets Management") = drRowOLD("Warehouse - Assets Management")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' tbl_AccountsChart copies seven named account columns, from GlAccountID to FS_Code.
            WorkspaceHelpers.ShowWaiting("Update tbl_AccountsChart")
            cmd_string = "SELECT * FROM tbl_AccountsChart"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_AccountsChart"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("GlAccountID") = drRowOLD("GlAccountID")
                drRow("AccountCode") = drRowOLD("AccountCode")
                drRow("Description") = drRowOLD("Description")
                drRow("AccountType") = drRowOLD("AccountType")
                drRow("AccountGroup") = drRowOLD("AccountGroup")
                drRow("AccountSubGroup") = drRowOLD("AccountSubGroup")
                drRow("FS_Code") = drRowOLD("FS_Code")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' tbl_SMGeneralRequirements holds one row per stored settings record. Each copied row
            ' keeps its GenRequirementID and PeriodCode.
            WorkspaceHelpers.ShowWaiting("Update tbl_SMGeneralRequirements")
            cmd_string = "SELECT * FROM tbl_SMGeneralRequirements"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_SMGeneralRequirements"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("GenRequirementID") = drRowOLD("GenRequirementID")
                drRow("PeriodCode") = drRowOLD("PeriodCode")
                drRow("CreatedDate") = drRowOLD("CreatedDate")
                ' Days Of Work In Month sits beside separate garage and warehouse day counts, and
                ' all three are copied.
                drRow("Days Of Work In Month") = drRowOLD("Days Of Work In Month")
                drRow("Garage_DaysOfWork") = drRowOLD("Garage_DaysOfWork")
                drRow("Warehouse_DaysOfWork") = drRowOLD("Warehouse_DaysOfWork")
                ' Names with spaces, percent signs or parentheses are plain keys of the DataRow
                ' indexer. They need no brackets here, and SELECT * keeps them out of the query
                ' text.
                drRow("City Tax - Sofia %") = drRowOLD("City Tax - Sofia %")
                drRow("Currency Euro - EXTRA Rate") = drRowOLD("Currency Euro - EXTRA Rate")
                drRow("Currency USD - EXTRA Rate") = drRowOLD("Currency USD - EXTRA Rate")
                drRow("Currency GBP - EXTRA Rate") = drRowOLD("Currency GBP - EXTRA Rate")
                ' These two long GENERAL names differ only in their last words, first tab and
                ' second tab. Each must match its own column exactly.
                drRow("GENERAL - Date For Modules correct data (first tab)") = drRowOLD("GENERAL - Date For Modules correct data (first tab)")
                drRow("GENERAL - Budget Trips and Runners - Date For FASUPDATE") = drRowOLD("GENERAL - Budget Trips and Runners - Date For FASUPDATE")
                drRow("Price of One Liter Gas (of Diesel)") = drRowOLD("Price of One Liter Gas (of Diesel)")
                drRow("GENERAL - Date For Modules correct data (second tab)") = drRowOLD("GENERAL - Date For Modules correct data (second tab)")
                drRow("GeneralInformationData End") = drRowOLD("GeneralInformationData End")
                drRow("GeneralInformationData Warehouse Start") = drRowOLD("GeneralInformationData Warehouse Start")
                drRow("GeneralInformationData End warehouse") = drRowOLD("GeneralInformationData End warehouse")
                ' Agent Percent and Agent Percent 2 are separate columns, each copied by its own
                ' name.
                drRow("Agent Percent") = drRowOLD("Agent Percent")
                drRow("Agent Percent 2") = drRowOLD("Agent Percent 2")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' tbl_MarginMaterialCalculations copies MargMaterialID with its Name and Value.
            WorkspaceHelpers.ShowWaiting("Update tbl_MarginMaterialCalculations")
            cmd_string = "SELECT * FROM tbl_MarginMaterialCalculations"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_MarginMaterialCalculations"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("MargMaterialID") = drRowOLD("MargMaterialID")
                drRow("Name") = drRowOLD("Name")
                drRow("Value") = drRowOLD("Value")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' tbl_GeneralInformationData copies DataID, GeneralID and Year.
            WorkspaceHelpers.ShowWaiting("Update tbl_GeneralInformationData")
            cmd_string = "SELECT * FROM tbl_GeneralInformationData"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_GeneralInformationData"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("DataID") = drRowOLD("DataID")
                drRow("GeneralID") = drRowOLD("GeneralID")
                ' Year is copied as the stored value. No date is read or worked out here.
                drRow("Year") = drRowOLD("Year")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' For trips facts, only FactID and PeriodCode are carried over.
            WorkspaceHelpers.ShowWaiting("Update tbl_TripsSupportFacts")
            cmd_string = "SELECT * FROM tbl_TripsSupportFacts"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_TripsSupportFacts"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("FactID") = drRowOLD("FactID")
                drRow("PeriodCode") = drRowOLD("PeriodCode")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' tbl_RentalsSupportFacts copies four invoicing amounts, the fact and period keys, and
            ' three driver columns.
            WorkspaceHelpers.ShowWaiting("Update tbl_RentalsSupportFacts")
            cmd_string = "SELECT * FROM tbl_RentalsSupportFacts"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_RentalsSupportFacts"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                ' The listed columns do not include every column of the table. Anything not
                ' named here is left null in the copied rows.
                drRow("FacturiranSold") = drRowOLD("FacturiranSold")
                drRow("Priel_fakturiSold") = drRowOLD("Priel_fakturiSold")
                drRow("FacturiranBought") = drRowOLD("FacturiranBought")
                drRow("Priel_fakturiBought") = drRowOLD("Priel_fakturiBought")
                ' FactID and PeriodCode come after the amounts in this list. Each column is
                ' matched by name, so the order is free.
                drRow("FactID") = drRowOLD("FactID")
                drRow("PeriodCode") = drRowOLD("PeriodCode")
                drRow("DriverID") = drRowOLD("DriverID")
                drRow("DriverNumber") = drRowOLD("DriverNumber")
                drRow("DriverName") = drRowOLD("DriverName")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' tbl_Rates copies a rate ID, type and value columns per currency, budget values and
            ' PeriodCode.
            WorkspaceHelpers.ShowWaiting("Update tbl_Rates")
            cmd_string = "SELECT * FROM tbl_Rates"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_Rates"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                ' Item is the same lookup as the default indexer used in the other tables. It
                ' reads the old value by column name.
                drRow("rateID") = drRowOLD.Item("rateID")
                drRow("Type_Euro") = drRowOLD.Item("Type_Euro")
                drRow("Value_Euro") = drRowOLD.Item("Value_Euro")
                drRow("Type_Dolar") = drRowOLD.Item("Type_Dolar")
                drRow("Value_Dolar") = drRowOLD.Item("Value_Dolar")
                ' Type_GPB is written with GPB, while Value_GBP and Budget_Value_GBP use GBP. Each
                ' name must exist as written in both files.
                drRow("Type_GPB") = drRowOLD.Item("Type_GPB")
                drRow("Budget_Value_Euro") = drRowOLD.Item("Budget_Value_Euro")
                drRow("Budget_Value_Dolar") = drRowOLD.Item("Budget_Value_Dolar")
                drRow("Value_GBP") = drRowOLD.Item("Value_GBP")
                drRow("Budget_Value_GBP") = drRowOLD.Item("Budget_Value_GBP")
                drRow("PeriodCode") = drRowOLD.Item("PeriodCode")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")
                drRow("") = drRowOLD.Item("")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' tbl_Taxes copies taxID, Year and Month, then value1 to value7 one by one.
            WorkspaceHelpers.ShowWaiting("Update tbl_Taxes")
            cmd_string = "SELECT * FROM tbl_Taxes"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_Taxes"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("taxID") = drRowOLD("taxID")
                drRow("Year") = drRowOLD("Year")
                drRow("Month") = drRowOLD("Month")
                drRow("value1") = drRowOLD("value1")
                drRow("value2") = drRowOLD("value2")
                drRow("value3") = drRowOLD("value3")
                drRow("value4") = drRowOLD("value4")
                drRow("value5") = drRowOLD("value5")
                drRow("value6") = drRowOLD("value6")
                drRow("value7") = drRowOLD("value7")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' tbl_TaxesValues copies its own ID and PeriodCode first.
            WorkspaceHelpers.ShowWaiting("Update tbl_TaxesValues")
            cmd_string = "SELECT * FROM tbl_TaxesValues"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_TaxesValues"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("taxValuesID") = drRowOLD("taxValuesID")
                drRow("PeriodCode") = drRowOLD("PeriodCode")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' tbl_GeneralOrgAdministerEmployees copies its own ID plus the CompanyID and
            ' EmployeeID pair for each row.
            WorkspaceHelpers.ShowWaiting("Update tbl_GeneralOrgAdministerEmployees")
            cmd_string = "SELECT * FROM tbl_GeneralOrgAdministerEmployees"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_GeneralOrgAdministerEmployees"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                ' GOADMEmp_ID is copied together with the two reference columns, so each link row
                ' keeps its old identifier.
                drRow("GOADMEmp_ID") = drRowOLD("GOADMEmp_ID")
                drRow("CompanyID") = drRowOLD("CompanyID")
                drRow("EmployeeID") = drRowOLD("EmployeeID")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            WorkspaceHelpers.ShowWaiting("Update tbl_PaymentsCashFlowData")
            ' tbl_PaymentsCashFlowData is read and written with the same SELECT * pattern as the
            ' tables before it.
            cmd_string = "SELECT * FROM tbl_PaymentsCashFlowData"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_PaymentsCashFlowData"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                ' No key column is copied for this table, only the four listed parts. Any
                ' other columns are left null in the new rows.
                drRow("Min20_BGN_Part") = drRowOLD("Min20_BGN_Part")
                drRow("Min20_Euro_Part") = drRowOLD("Min20_Euro_Part")
                drRow("Min20_Euro_Fix_Part") = drRowOLD("Min20_Euro_Fix_Part")
                drRow("Min20_Dolar_Part") = drRowOLD("Min20_Dolar_Part")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' The progress text uses spaces, but the query below names the table with
            ' underscores. Only the text shown to the user differs.
            WorkspaceHelpers.ShowWaiting("Update tbl_Vacation and Rest Days")
            ' The table name uses underscores in both the old and the new query.
            cmd_string = "SELECT * FROM tbl_Vacation_and_Rest_Days"
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = "SELECT * FROM tbl_Vacation_and_Rest_Days"
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                ' HolidayDayID and Date are the only columns carried over for each vacation or
                ' rest day.
                drRow("HolidayDayID") = drRowOLD("HolidayDayID")
                drRow("Date") = drRowOLD("Date")

                recCheck.Rows.Add(drRow)
            Next

            ' Each Update sends only this table's added rows. Tables already written stay written
            ' even if a later table fails.
            adapter.Update(recCheck)

            WorkspaceHelpers.ShowWaiting("")
            cmd_string = ""
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = ""
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            WorkspaceHelpers.ShowWaiting("")
            cmd_string = ""
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = ""
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            WorkspaceHelpers.ShowWaiting("")
            cmd_string = ""
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = ""
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            WorkspaceHelpers.ShowWaiting("")
            cmd_string = ""
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = ""
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            WorkspaceHelpers.ShowWaiting("")
            cmd_string = ""
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = ""
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            WorkspaceHelpers.ShowWaiting("")
            cmd_string = ""
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = ""
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            WorkspaceHelpers.ShowWaiting("")
            cmd_string = ""
            adapterOLD = New OleDbDataAdapter(cmd_string, myConnectionOLD)
            recCheckOLD = New DataTable
            adapterOLD.Fill(recCheckOLD)

            cmd_string = ""
            adapter = New OleDbDataAdapter(cmd_string, myConnection)
            builder = New OleDbCommandBuilder(adapter)
            recCheck = New DataTable
            adapter.Fill(recCheck)

            For Each drRowOLD In recCheckOLD.Rows
                drRow = recCheck.NewRow
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")
                drRow("") = drRowOLD("")

                recCheck.Rows.Add(drRow)
            Next

            adapter.Update(recCheck)

            ' On success, closing happens here, after the last table has been written.
            myConnection.Close()
            ' Both connections are closed before the result is returned, so neither file is still
            ' held open by this method when the caller gets True.
            myConnectionOLD.Close()

            ' True only means every Fill and Update above finished without an exception. The
            ' number of rows copied is not checked.
            Return True

        Catch ex As Exception
            ' In a Catch block, Err holds the caught exception, so Err.Description shows its
            ' message. It is appended directly after the text with no separator.
            MessageBox.Show("Error in updating old tables to new Format of Year 2001 - Part Two !!!!" & Err.Description, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The connections are closed on this path too. The new file stays on disk with the
            ' tables written before the failure.
            myConnection.Close()
            myConnectionOLD.Close()
            ' A False from this point can follow a partly filled new file. That file blocks the
            ' next run's copy step until it is removed.
            Return False
        End Try

    End Function

End Class
