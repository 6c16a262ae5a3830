Imports SolleVik.HelpProcedures
Imports SolleVik.LanlenixClasses.Common
Imports SolleVik.LanlenixClasses.Initialization
Imports SolleVik.LICENSE
Imports SolleVik.Resources
Imports Helpers
Imports AppConfig

Partial Public Class frmSMUserDataFile_upgrade
    Inherits System.Windows.Forms.Form

    ' The user data file template beside the program (UpgradeUserDataFile copies the same one).
    ' The messages are empty.
    Private Const SP_DB_UDF_Template_Path As String = "\UserDataFile\TemplateSolleVik.mdb"
    ''' <summary>
    ''' Text for the message box shown when the template cannot be copied to DBPath_New. It is the
    ''' only failure that ends the upgrade before either connection exists.
    ''' </summary>
    Private Const msg14 As String = ""
    ''' <summary>
    ''' Text for the message box shown when either OLE DB connection fails to open. By then the
    ''' template copy is already on disk at DBPath_New.
    ''' </summary>
    Private Const msg15 As String = ""
    ''' <summary>
    ''' Text for the message box shown when any CREATE TABLE statement in the second phase throws.
    ''' </summary>
    Private Const msg16 As String = ""
    ''' <summary>
    ''' msg17 is never shown in a message box. It is written as data into the Symbol and Name
    ''' columns of the single row seeded into Backup_Criteria before the old Criteria rows are
    ''' copied.
    ''' </summary>
    Private Const msg17 As String = ""


    ''' <summary>
    ''' Copies the old data file into a fresh copy of the template in three phases. The phases are
    ''' copying the template, creating the Backup_ tables, and moving the rows across. Returns True
    ''' only when every phase finishes. Any exception shows one message box and returns False.
    ''' Whatever was already written to DBPath_New stays in that file.
    ''' </summary>
    Private Function UpgradeDb(ByVal DBPath_Old As String, ByVal DBPath_New As String) As Boolean

        'Temp
        Try
            ' CopyFile with two arguments does not overwrite. If DBPath_New already exists, it
            ' throws and the upgrade stops here with msg14. StartupPath has no trailing separator,
            ' so SP_DB_UDF_Template_Path has to begin with its own.
            My.Computer.FileSystem.CopyFile(Application.StartupPath & SP_DB_UDF_Template_Path, DBPath_New)
        Catch
            ' This covers a failure to copy the template, including the case where the destination
            ' already exists.
            MessageBox.Show(msg14, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Nothing has been opened yet, so there is nothing to clean up before returning. The
            ' caller gets the same False from every failing phase, so only the message box tells
            ' which phase stopped.
            Return False
        End Try

        'DB Connection
        Dim Cnn_New As OleDb.OleDbConnection
        ' Both connections are declared outside the Try blocks so the later phases can use them.
        ' Those phases run only when both Open calls succeeded, because the Catch returns first.
        Dim Cnn_Old As OleDb.OleDbConnection

        ' The new file is opened before the old one. Both stay open until the last section,
        ' because an adapter leaves an already-open connection open after Fill and Update.
        Try

            ' Jet 4.0 is a 32-bit-only OLE DB provider that opens .mdb files. The process must run
            ' as x86 for Open to succeed. The path is placed into the connection string as
            ' written.
            Dim ConnectionStr_New As String = "provider=microsoft.jet.oledb.4.0; Data Source=" & DBPath_New & ";"
            ' Cnn_New is assigned before Open is called. If Open throws, the Catch therefore finds
            ' a non-Nothing connection and calls Close on it. Close on a connection that never
            ' opened does not throw.
            Cnn_New = New OleDb.OleDbConnection(ConnectionStr_New)
            ' This opens the copy of the template that was just made. If this or the old file's
            ' Open fails, the copy stays at DBPath_New, so calling again with the same path stops
            ' at CopyFile.
            Cnn_New.Open()

            ' The old file is only ever read. Every adapter built on Cnn_Old is used for Fill
            ' alone, with no command builder and no Update, so nothing in DBPath_Old is changed by
            ' the upgrade.
            Dim ConnectionStr_Old As String = "provider=microsoft.jet.oledb.4.0; Data Source=" & DBPath_Old & ";"
            ' If this constructor or the Open below throws, Cnn_New is already open. The Catch
            ' closes Cnn_New, and Cnn_Old needs no closing because its Open is the step that
            ' failed.
            Cnn_Old = New OleDb.OleDbConnection(ConnectionStr_Old)
            ' After this line both files are open for the rest of the method. The later Catch
            ' blocks close both without checking, which relies on this phase having succeeded.
            Cnn_Old.Open()

        Catch
            ' This covers a failure to open either file, including a missing provider or a bad
            ' path.
            If Cnn_New IsNot Nothing Then Cnn_New.Close()
            ' Cnn_New is closed before the message box appears, so the new file is not held open
            ' while the user reads the error.
            MessageBox.Show(msg15, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A False here means the new file holds only the unchanged template. No Backup_ table
            ' has been created yet.
            Return False
        End Try

        ' Make copies of tables.
        Try

            ' The waiting text is updated before each section and names the old table being read.
            ' When an error box appears, the last text shown identifies the section that was
            ' running.
            WorkspaceHelpers.ShowWaiting("Start making copies of tables")

            ' One command variable holds each DDL statement in turn. Every statement runs on
            ' Cnn_New, so the old file's schema is never touched. Each ExecuteNonQuery finishes
            ' its table before the next statement is built.
            Dim cmd64 As OleDb.OleDbCommand

            ' Each CREATE TABLE throws if a table with that name already exists. The template
            ' therefore must not contain any Backup_ table, or phase two fails with msg16. In Jet
            ' DDL, autoincrement is the counter type, logical is Yes/No, and text(n) allows at
            ' most 255 characters.
            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Coins ([ID] autoincrement primary key, [History_Number] integer, [Coin_ID] integer, [Symbol] text(50), [Name] text(255), [Price] text(50), [Change_Sum] text(50), [Value] text(50), [Restriction] logical, [Currency] text(50), [Date_Stamp] datetime, [Coin] text(255), [Source_URL] text(255), [Delta] text(50), [Change_Percent] text(50), [Market_Cap] text(50));", Cnn_New)
            ' The Coins section later fills all 15 non-ID columns of this table. ID is generated,
            ' and in Jet DDL integer is a 32-bit Long, so History_Number and Coin_ID must fit that
            ' range.
            cmd64.ExecuteNonQuery()

            ' The ColumnDescriptions section copies all four named columns. Only ID is generated
            ' here.
            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_ColumnDescriptions ([ID] autoincrement primary key,[Column_Name] text(255)  ,[Column_Type] text(255),[Column_Description] text(255), [Column_Description_short] text(255));", Cnn_New)
            cmd64.ExecuteNonQuery()

            ' Country_ID is the generated key. The MSCountries section fills the four text columns
            ' and never sets Country_ID, so countries are renumbered from 1 in the order the old
            ' table is read.
            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Countries ([Country_ID] autoincrement primary key,[Country_Name] text(255) ,[Native_Name] text(255) ,[Country_Code] text(255) ,[Region] text(255));", Cnn_New)
            cmd64.ExecuteNonQuery()

            ' The MSCurrency section fills this table with renamed columns, so the names here
            ' differ from those read from the old MSCurrency table.
            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Currencies ([Currency_ID] autoincrement primary key, [Symbol] text(255) ,[Currency_Name] text(255) ,[Currency_Name_Symbol] text(255), [Quote_Date] datetime);", Cnn_New)
            cmd64.ExecuteNonQuery()

            ' All 23 columns, including ID, are assigned by the MSDerivatives_values section.
            ' Title_ID is text(255) here and in Backup_Filter, but integer in Backup_ISIN, so the
            ' same name holds different types across the Backup_ tables.
            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Derivatives_values ([ID] autoincrement primary key,[Name] text(255) ,[Name_text] memo, [Value_d] text(255) ,[Parent_ID] integer ,[Source_URL] text(255), [Delta] text(255), [Value_close_d] text(255), [Value_change_d] text(255), [Date_d] datetime, [Period_ID] integer, [Exchange] text(255), [Symbol] text(255), [ISIN] text(255), [Currency] text(255), [Title_ID] text(255), [Type_d] text(255), [Mode] text(255), [Period] integer, [IDd] integer, [Tag_ID] integer, [LastChangeDate] datetime, [CreateDate] datetime);", Cnn_New)
            cmd64.ExecuteNonQuery()

            ' The MSDerivatives_values_Titles section fills Name, Value_d, Parent_ID, Exchange and
            ' Symbol. Only ID is generated.
            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Derivatives_values_Titles ([ID] autoincrement primary key,[Name] text(255),[Value_d] text(255),[Parent_ID] integer, [Exchange] text(255) ,[Symbol] text(255)); ", Cnn_New)
            cmd64.ExecuteNonQuery()

            ' The MSExchanges section copies all five text columns. Exchange_ID is generated, so
            ' exchanges are numbered from 1 in read order.
            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Exchanges ([Exchange_ID] autoincrement primary key,[Exchange_Code] text(255) ,[Exchange_Group] text(255) ,[Display_Name] text(255) ,[Place] text(255) ,[Link_Exchange] text(255));", Cnn_New)
            cmd64.ExecuteNonQuery()

            ' The MSIncome_statement section assigns every column listed here, ID included.
            ' Name_text is memo, so long descriptions are not cut at 255 characters.
            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Income_statement ([ID] autoincrement primary key,[Name] text(255),[Name_text] memo, [Value_d] text(255), [Date_d] datetime, [Period_ID] integer, [Parent_ID] integer ,[Source_URL] text(255), [Delta] text(255), [LastChangeDate] datetime, [CreateDate] datetime); ", Cnn_New)
            cmd64.ExecuteNonQuery()

            ' In Jet DDL, date and datetime both create a Date/Time column, so the _Titles tables
            ' and the value tables hold the same type.
            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Income_statement_Titles ([ID] autoincrement primary key,[Name] text(255) ,[Value_d] text(255) ,[Date_d] date ,[Period_ID] integer ,[Parent_ID] integer);", Cnn_New)
            ' The MSIncome_statement_Titles section fills only Name and Value_d. Date_d, Period_ID
            ' and Parent_ID stay null on every copied row.
            cmd64.ExecuteNonQuery()

            ' Backup_inflation has no primary key. The builder can still generate the INSERT used
            ' below, because it needs a key only for UPDATE and DELETE, which are never produced
            ' here. Duplicate rows are accepted.
            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_inflation ([Year] integer ,[Month] text(255) ,[Value_d] text(255));", Cnn_New)
            ' The MSinflation section fills all three columns. Year is a 32-bit integer while
            ' Month is text, so an old Month value is kept as text rather than converted to a
            ' number.
            cmd64.ExecuteNonQuery()

            ' Like Backup_inflation, Backup_ISIN has no key, and rows are only ever inserted.
            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_ISIN ([Title_ID] integer ,[Symbol] text(255), [ISIN] text(255));", Cnn_New)
            ' The MSISIN section fills all three columns. Title_ID is an integer here, so an old
            ' value that cannot be converted to Int32 throws when it is assigned to the new row.
            cmd64.ExecuteNonQuery()

            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Miscellaneous ([Name] text(255), [Name_text] memo, [Value_d] text(255) ,[Parent_ID] integer ,[Source_URL] text(255), [Delta] text(255));", Cnn_New)
            cmd64.ExecuteNonQuery()

            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Miscellaneous_Titles ([ID] autoincrement primary key,[Name] text(255) ,[Value_d] text(255) ,[Date_d] date ,[Period_ID] integer ,[Parent_ID] integer);", Cnn_New)
            ' The MSmiscellaneous_Titles section fills only Name and Value_d. Date_d, Period_ID
            ' and Parent_ID stay null.
            cmd64.ExecuteNonQuery()

            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Periods ([Period_ID] autoincrement primary key,[Month] text(255) ,[Year] integer ,[Quarter] integer);", Cnn_New)
            ' The MSPeriods section fills Month, Year and Quarter, and Period_ID is generated. The
            ' section's own comment explains the renumbering this causes.
            cmd64.ExecuteNonQuery()

            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Rates_Titles ([ID] autoincrement primary key,[Name] text(255), [Value_d] text(255), [Parent_ID] integer);", Cnn_New)
            ' The MSRates_Titles section fills only Name and Value_d. Parent_ID stays null on
            ' every copied row.
            cmd64.ExecuteNonQuery()

            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Rates_values ([ID] autoincrement primary key, [Name] text(255), [Name_text] memo, [Value_d] text(255), [Value_close_d] text(255), [Value_change_d] text(255), [Date_d] date, [Source_URL] text(255), [Delta] text(255), [IDd] integer, [Parent_ID] integer);", Cnn_New)
            ' The MSRates_values section copies every column here except ID and Name_text.
            ' Name_text stays null.
            cmd64.ExecuteNonQuery()

            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Balance_Sheet ([ID] autoincrement primary key, [Name] text(255), [Name_text] memo, [Value_d] text(255), [Date_d] datetime, [Period_ID] integer, [Parent_ID] integer, [Source_URL] text(255), [Delta] text(255), [Value_close_d] text(255), [Value_change_d] text(255), [IDd] integer, [LastChangeDate] datetime, [CreateDate] datetime);", Cnn_New)
            ' The Balance_Sheet section assigns all 14 columns, including ID, from the old
            ' Balance_Sheet row.
            cmd64.ExecuteNonQuery()

            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Balance_Sheet_Titles ([ID] autoincrement primary key, [Name] text(255), [Value_d] text(255), [Date_d] date, [Period_ID] integer, [Parent_ID] integer);", Cnn_New)
            ' The Balance_Sheet_Titles section fills only Name and Value_d. Date_d, Period_ID and
            ' Parent_ID stay null, just as in the other _Titles tables filled with two columns.
            cmd64.ExecuteNonQuery()

            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Holder ([ID] autoincrement primary key, [Name] text(255), [Name_weight] text(255), [Value_d] text(255), [Parent_ID] integer, [Source_URL] text(255), [Delta] text(255));", Cnn_New)
            ' The Holder section fills all six columns after ID. Name_weight is text, so any
            ' weighting is carried over as the old value's text form.
            cmd64.ExecuteNonQuery()

            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Holder_Titles ([ID] autoincrement primary key, [Tag_number] integer, [Tag_name] text(255), [Name] text(255), [Value_d] text(255), [Date_d] date, [Parent_ID] integer);", Cnn_New)
            ' The Holder_Titles section copies all six non-key columns. Tag_number is a 32-bit
            ' integer, and Date_d is a Date/Time column.
            cmd64.ExecuteNonQuery()

            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Filter ([ID] autoincrement primary key, [Column_Key] text(100), [Value_d] text(100), [Title_ID] text(100), [Type_d] text(100), [Period] integer, [Mode] text(100), [Name] text(255), [Symbol] text(255), [Exchange] text(255), [Currency] text(255), [Period_ID] integer, [Parent_ID] integer, [Tag_ID] integer, [Tag_name] text(255), [Sent] text(255), [Date_d] datetime, [Source_URL] text(255), [LastChangeDate] datetime, [CreateDate] datetime);", Cnn_New)
            ' The Filters section assigns all 20 columns, including ID. Column_Key, Value_d,
            ' Title_ID, Type_d and Mode are text(100), so old values longer than 100 characters
            ' cannot be stored.
            cmd64.ExecuteNonQuery()

            ' Backup_Universe is the widest text table. Sum_Weight is declared here, but the
            ' Universe section below does not fill it, so it stays null.
            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Universe ([ID] autoincrement primary key, [Name] text(255), [Price] text(255), [Change_Sum] text(255), [Value] text(255), [Delta] text(255), [Symbol] text(255), [Currency] text(255), [Date_Stamp] datetime, [Coin] text(255), [Change_Percent] text(255), [Source_URL] text(255), [Restriction] logical, [Coin_ID] integer, [Coin_Page_ID] integer, [Symbol_id] integer, [Market_Cap] text(255), [Market_Cap_Delta] text(255), [Volume_24h_Delta] text(255), [Volume_24h] text(255), [Price_Volume] text(255), [Circulating_Supply] text(255), [Circulating_Supply_Delta] text(255), [Coin_days_destroyed] text(255), [Coin_days_destroyed_Delta] text(255), [Cold_Storage] text(255), [Cold_Storage_Delta] text(255), [On_Exchanges] text(255), [On_Exchanges_Delta] text(255), [Sum_Edited] integer, [Sum_Weight] integer);", Cnn_New)
            ' The Universe section fills 29 of these 31 columns, leaving out ID and Sum_Weight.
            ' Restriction is logical, so each old value must convert to Boolean when it is
            ' assigned.
            cmd64.ExecuteNonQuery()

            ' Backup_Criteria and Backup_Criteria_Settings have the same columns and no key. The
            ' copy sections for both fill only Symbol, Name and Sent, so the two date columns stay
            ' null.
            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Criteria ([Symbol] text(255), [Name] text(255), [Sent] text(255), [CreationDate] datetime, [LastChangeDate] datetime);", Cnn_New)
            ' Backup_Criteria has no key, so the seeded row and the copied rows can repeat the
            ' same Symbol and Name without any insert being rejected.
            cmd64.ExecuteNonQuery()

            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Criteria_Settings ([Symbol] text(255), [Name] text(255), [Sent] text(255), [CreationDate] datetime, [LastChangeDate] datetime);", Cnn_New)
            ' This table is not seeded. After the copy it holds exactly one row per row of the old
            ' Criteria_Settings table.
            cmd64.ExecuteNonQuery()

            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Message_Folders ([FoldersID] autoincrement primary key, [SubjectFolder] text(255), [Symbol] text(255), [Name] text(255), [Type] text(255), [Value] text(255), [Sent] text(255), [CreationDate] datetime, [LastChangeDate] datetime);", Cnn_New)
            ' The Message_Folders section copies all nine columns, including the key FoldersID.
            cmd64.ExecuteNonQuery()

            ' Backup_Compare has 126 columns, within Jet's limit of 255 per table. The metric
            ' columns are memo, not text(255), so long values are not cut at 255 characters.
            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Compare ([ID] autoincrement primary key, [Symbol] text(255), [Name] text(255), [Price] memo, [Price_delta] memo, [Volume_day] memo, [Volume_day_delta] memo, [Market_cap] memo, [Market_cap_delta] memo, [Circulating_Supply] memo, [Circulating_Supply_delta] memo, [Coin_days_destroyed] memo, [Coin_days_destroyed_delta] memo,	[Cold_Storage] memo, [Cold_Storage_delta] memo, [On_Exchanges] memo, [On_Exchanges_delta] memo, [50d] memo, [50d_delta] memo, [200d] memo, [200d_delta] memo, [Momentum] memo, [Momentum_delta] memo, [Momentum_Historical] memo, [Momentum_Ring_0] memo, [Momentum_Ring_m1] memo, [Momentum_Ring_m2] memo, [Momentum_Ring_m3] memo, [Momentum_Ring_m4] memo, [Momentum_Ring_m5] memo, [Momentum_Ring_m6] memo, [Momentum_Ring_m7] memo, [Momentum_Ring_m8] memo, [Momentum_Ring_m9] memo, [Momentum_Ring_m10] memo, [Momentum_Ring_m11] memo, [Momentum_Ring_m12] memo, [Momentum_Ring_m13] memo, [Momentum_Ring_m14] memo, [Momentum_Ring_m15] memo, [Momentum_Ring_m16] memo, [Momentum_Ring_m17] memo, [Momentum_Ring_m18] memo, [Momentum_Ring_m19] memo, [Momentum_Ring_m20] memo, [Momentum_Ring_m21] memo, [Momentum_Ring_m22] memo, [Momentum_Ring_m23] memo, [Momentum_Ring_m24] memo, [Momentum_Ring_m25] memo, [Momentum_Ring_m26] memo, [Momentum_Ring_m27] memo, [Momentum_Ring_m28] memo, [Momentum_Ring_m29] memo, [Momentum_Ring_m30] memo, [Momentum_Ring_m31] memo,	[Momentum_Ring_m32] memo, [Momentum_Ring_m33] memo, [Momentum_Ring_m34] memo, [Momentum_Ring_m35] memo, [Momentum_Ring_m36] memo, [Momentum_Ring_m37] memo, [Momentum_Ring_m38] memo, [Momentum_Ring_m39] memo, [Momentum_Ring_m40] memo, [Momentum_Ring_m41] memo, [Momentum_Ring_m42] memo, [Momentum_Ring_m43] memo, [Momentum_Ring_m44] memo, [Momentum_Ring_m45] memo, [Momentum_Ring_m46] memo, [Momentum_Ring_m47] memo, [Momentum_Ring_m48] memo, [Momentum_Ring_m49] memo, [Momentum_Ring_m50] memo, [Momentum_Ring_m51] memo, [Momentum_Ring_m52] memo, [Momentum_Ring_m53] memo, [Momentum_Ring_m54] memo, [Momentum_Ring_m55] memo, [Momentum_Ring_m56] memo, [Momentum_Ring_m57] memo, [Momentum_Ring_m58] memo, [Momentum_Ring_m59] memo, [Averages_based_Big_Mac] memo, [Average_based_US_1] memo, [Average_based_US_2] memo, [Average_based_US_3] memo, [Average_based_CN_1] memo, [Average_based_CN_2] memo, [Average_based_CN_3] memo, [Average_based_UK] memo, [Average_based_EU] memo, [Average_based_JP] memo, [Average_based_RU] memo, [Average_based_Weighted] memo, [Sum_Momentum_Ring_summ_y_1] memo, [Sum_Momentum_Ring_summ_y_2] memo, [Sum_Momentum_Ring_summ_y_3] memo, [Sum_Momentum_Ring_summ_y_4] memo, [Sum_Momentum_Ring_summ_y_5] memo, [Sum_Momentum_Ring_summ_y_6] memo,	[Sum_Momentum_Ring_summ_y_7] memo, [Sum_Momentum_Ring_summ_y_8] memo, [Sum_Momentum_Ring_summ_y_9] memo, [Sum_Momentum_Ring_summ_y_10] memo, [Sum_Momentum_Ring_summ_y_11] memo, [PCA_Momentum_RingPCA_y_1] memo, [PCA_Momentum_Ring_summ_y_10] memo, [PCA_Momentum_Ring_summ_y_11] memo, [PCA_Momentum_Ring_summ_y_12] memo, [PCA_Momentum_Ring_summ_y_2] memo,	[PCA_Momentum_Ring_summ_y_3] memo, [PCA_Momentum_Ring_summ_y_4] memo, [PCA_Momentum_Ring_summ_y_5] memo,	[PCA_Momentum_Ring_summ_y_6] memo, [PCA_Momentum_Ring_summ_y_7] memo, [PCA_Momentum_Ring_summ_y_8] memo, [PCA_Momentum_Ring_summ_y_9] memo, [Average_Log_PCA_Momentum_Ring] memo, [Average_Pure_PCA_Momentum_Ring] memo, [Average_Peaks_Momentum_Ring] memo, [Average_Slope_Momentum_Ring] memo, [Average_Strait_Momentum_Ring] memo, [LastChangeDate] datetime, [CreateDate] datetime);", Cnn_New)
            ' The Compare section assigns ID and the columns from Symbol through Momentum_Ring_m9.
            ' LastChangeDate and CreateDate are among the columns left null.
            cmd64.ExecuteNonQuery()
            ' Backup_Compare_Rates has 131 columns. It uses memo even for Name and Symbol, and it
            ' adds Base, Coins, Tag_ID, EDIT and Parent_ID, which Backup_Compare does not have.
            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Compare_Rates ([ID] autoincrement primary key, [Name]  memo, [Price]  memo, [Price_delta]  memo, [Volume_day]  memo, [Volume_day_delta]  memo, [Market_cap]  memo, [Market_cap_delta]  memo, [Circulating_Supply]  memo, [Circulating_Supply_delta]  memo, [Coin_days_destroyed]  memo, [Coin_days_destroyed_delta]  memo, [Cold_Storage]  memo, [Cold_Storage_delta]  memo, [On_Exchanges]  memo, [On_Exchanges_delta]  memo, [50d]  memo, [50d_delta]  memo, [200d]  memo, [200d_delta]  memo, [Momentum]  memo, [Momentum_delta]  memo, [Momentum_Historical]  memo, [Momentum_Ring_0]  memo, [Momentum_Ring_m1]  memo, [Momentum_Ring_m2]  memo, [Momentum_Ring_m3]  memo, [Momentum_Ring_m4]  memo, [Momentum_Ring_m5]  memo, [Momentum_Ring_m6]  memo, [Momentum_Ring_m7]  memo, [Momentum_Ring_m8]  memo, [Momentum_Ring_m9]  memo, [Momentum_Ring_m10]  memo, [Momentum_Ring_m11]  memo, [Momentum_Ring_m12]  memo, [Momentum_Ring_m13]  memo, [Momentum_Ring_m14]  memo, [Momentum_Ring_m15]  memo, [Momentum_Ring_m16]  memo, [Momentum_Ring_m17]  memo, [Momentum_Ring_m18]  memo, [Momentum_Ring_m19]  memo, [Momentum_Ring_m20]  memo, [Momentum_Ring_m21]  memo, [Momentum_Ring_m22]  memo, [Momentum_Ring_m23]  memo, [Momentum_Ring_m24]  memo, [Momentum_Ring_m25]  memo, [Momentum_Ring_m26]  memo, [Momentum_Ring_m27]  memo, [Momentum_Ring_m28]  memo, [Momentum_Ring_m29]  memo, [Momentum_Ring_m30]  memo, [Momentum_Ring_m31]  memo, [Momentum_Ring_m32]  memo, [Momentum_Ring_m33]  memo, [Momentum_Ring_m34]  memo, [Momentum_Ring_m35]  memo, [Momentum_Ring_m36]  memo, [Momentum_Ring_m37]  memo, [Momentum_Ring_m38]  memo, [Momentum_Ring_m39]  memo, [Momentum_Ring_m40]  memo, [Momentum_Ring_m41]  memo, [Momentum_Ring_m42]  memo, [Momentum_Ring_m43]  memo, [Momentum_Ring_m44]  memo, [Momentum_Ring_m45]  memo, [Momentum_Ring_m46]  memo, [Momentum_Ring_m47]  memo, [Momentum_Ring_m48]  memo, [Momentum_Ring_m49]  memo, [Momentum_Ring_m50]  memo, [Momentum_Ring_m51]  memo, [Momentum_Ring_m52]  memo, [Momentum_Ring_m53]  memo, [Momentum_Ring_m54]  memo, [Momentum_Ring_m55]  memo, [Momentum_Ring_m56]  memo, [Momentum_Ring_m57]  memo, [Momentum_Ring_m58]  memo, [Momentum_Ring_m59]  memo, [Averages_based_Big_Mac]  memo, [Average_based_US_1]  memo, [Average_based_US_2]  memo, [Average_based_US_3]  memo, [Average_based_CN_1]  memo, [Average_based_CN_2]  memo, [Average_based_CN_3]  memo, [Average_based_UK]  memo, [Average_based_EU]  memo, [Average_based_JP]  memo, [Average_based_RU]  memo, [Average_based_Weighted]  memo, [Sum_Momentum_Ring_summ_y_1]  memo, [Sum_Momentum_Ring_summ_y_10]  memo, [Sum_Momentum_Ring_summ_y_11]  memo, [Sum_Momentum_Ring_summ_y_12]  memo, [Sum_Momentum_Ring_summ_y_2]  memo, [Sum_Momentum_Ring_summ_y_3]  memo, [Sum_Momentum_Ring_summ_y_4]  memo, [Sum_Momentum_Ring_summ_y_5]  memo, [Sum_Momentum_Ring_summ_y_6]  memo, [Sum_Momentum_Ring_summ_y_7]  memo, [Sum_Momentum_Ring_summ_y_8]  memo, [Sum_Momentum_Ring_summ_y_9]  memo, [PCA_Momentum_RingPCA_y_1]  memo, [PCA_Momentum_Ring_summ_y_10]  memo, [PCA_Momentum_Ring_summ_y_11]  memo, [PCA_Momentum_Ring_summ_y_12]  memo, [PCA_Momentum_Ring_summ_y_2]  memo, [PCA_Momentum_Ring_summ_y_3]  memo, [PCA_Momentum_Ring_summ_y_4]  memo, [PCA_Momentum_Ring_summ_y_5]  memo, [PCA_Momentum_Ring_summ_y_6]  memo, [PCA_Momentum_Ring_summ_y_7]  memo, [PCA_Momentum_Ring_summ_y_8]  memo, [PCA_Momentum_Ring_summ_y_9]  memo, [Average_Log_PCA_Momentum_Ring]  memo, [Average_Pure_PCA_Momentum_Ring]  memo, [Average_Peaks_Momentum_Ring]  memo, [Average_Slope_Momentum_Ring]  memo, [Average_Strait_Momentum_Ring]  memo, [Symbol]  memo, [Base]  memo, [Coins]  memo, [Tag_ID] integer, [EDIT] integer, [Parent_Tag_ID] integer, [LastChangeDate] datetime);", Cnn_New)
            ' The Compare_Rates section fills ID, Name, the metric columns up to Momentum_Ring_m11
            ' and LastChangeDate. Symbol, Base, Coins, Tag_ID, EDIT and Parent_Tag_ID stay null on
            ' every copied row.
            cmd64.ExecuteNonQuery()

            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Universe_Individual ([ID] autoincrement primary key, [Symbol] text(255), [Name] text(255), [Coin] text(255), [Universe_able] text(255), [Currency] text(255), [Exchange_Traded] text(255), [Rank] integer, [array_number] integer,  [Autolog_Tag] text(255), [Autolog_Name] text(255), [Autolog_Date] datetime, [LastChangeDate] datetime, [CreateDate] datetime, [Price] text(255), [Change_Sum] text(255), [Value] text(255), [Delta] text(255), [Date_Stamp] datetime, [Change_Percent] text(255), [Source_URL] text(255), [Restriction] logical, [Coin_ID] integer, [Coin_Page_ID] integer, [Symbol_id] integer, [Market_Cap] text(255));", Cnn_New)
            ' The Universe_Individual section fills all 25 columns after ID. This table has no
            ' Market_Cap_Delta or Volume_24h, unlike Backup_Universe_Rates below.
            cmd64.ExecuteNonQuery()
            ' The Universe_Rates section fills the same columns as Universe_Individual plus
            ' Market_Cap_Delta and Volume_24h, which makes 27 columns besides ID.
            cmd64 = New OleDb.OleDbCommand("CREATE TABLE Backup_Universe_Rates ([ID] autoincrement primary key, [Name] text(255), [Coin] text(255), [Universe_able] text(255), [Currency] text(255), [Exchange_Traded] text(255), [Rank] integer, [array_number] integer, [Autolog_Tag] text(255), [Autolog_Name] text(255), [Autolog_Date] datetime, [LastChangeDate] datetime, [CreateDate] datetime, [Price] text(255), [Change_Sum] text(255), [Value] text(255), [Delta] text(255), [Symbol] text(255), [Date_Stamp] datetime, [Change_Percent] text(255), [Source_URL] text(255), [Restriction] logical, [Coin_ID] integer, [Coin_Page_ID] integer, [Symbol_id] integer, [Market_Cap] text(255), [Market_Cap_Delta] text(255), [Volume_24h] text(255));", Cnn_New)
            ' This is the last DDL statement. If it succeeds, every Backup_ table exists and is
            ' empty, and the copy phase below can assume each Backup_ name it selects is present.
            cmd64.ExecuteNonQuery()

        Catch
            ' Any failed CREATE TABLE ends phase two. Tables created before it stay in the new
            ' file.
            Cnn_New.Close()
            ' Both connections are open here because the open phase returned before this point on
            ' any failure. Closing both before the message box releases both files.
            Cnn_Old.Close()
            ' The phase-two error box does not say which table failed. The last text passed to
            ' ShowWaiting before this phase does not change per statement either.
            MessageBox.Show(msg16, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returning here leaves the new file with the template plus whichever Backup_ tables
            ' were created before the failing statement, and none of them holds rows.
            Return False
        End Try

        'Copy data from old tables to temp tables.
        Try
            ' This is the only waiting text shown while Backup_Criteria is seeded. The per-table
            ' texts start with the MSCurrency section.
            WorkspaceHelpers.ShowWaiting("Start Copy data from old tables to temp tables")

            ' These variables are reused by every section below. Each section creates a new
            ' adapter, builder and DataTable. That way Update sees only that section's added rows
            ' and never resends rows from an earlier table.
            Dim DataAdapter As OleDb.OleDbDataAdapter
            ' The builder is declared as its own variable and reassigned in each section.
            ' Reassigning it does not detach the previous builder from the previous adapter, but
            ' that adapter is never used again.
            Dim CommandBuilder As OleDb.OleDbCommandBuilder
            ' AccessTable always holds the target Backup_ table of the current section.
            ' AccessTable_Old, declared further down, holds the source table.
            Dim AccessTable As DataTable
            ' IT walks the rows of AccessTable_Old in each For Each. It is only read, so the old
            ' DataTable never gets changed rows.
            Dim IT As DataRow
            ' IT_new is a fresh row from AccessTable.NewRow each time. It belongs to that table's
            ' schema and cannot be added to a table from another section.
            Dim IT_new As DataRow
            Dim SqlStatement As String
            ' Before any old rows are copied, one row is seeded into Backup_Criteria with msg17 as
            ' both Symbol and Name. Sent is an empty string rather than null. It is added ahead of
            ' the rows copied from the old Criteria table further down.
            SqlStatement = "SELECT * FROM Backup_Criteria"
            ' The builder derives its INSERT from this adapter's SELECT, so the select must name
            ' exactly one table. SELECT * lets the generated INSERT cover every column of
            ' Backup_Criteria.
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            ' The builder is never read again, but it must be created. It attaches itself to the
            ' adapter and supplies the INSERT command that Update uses. Without it, Update cannot
            ' write the added rows.
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            ' A new DataTable is needed because Fill would otherwise merge into the previous
            ' section's schema and rows.
            AccessTable = New DataTable
            ' Fill on a Backup_ table that was just created returns no rows. It still loads the
            ' column names and types, which NewRow needs in order to build a row with the target's
            ' columns.
            DataAdapter.Fill(AccessTable)
            ' NewRow returns a detached row with every column set to DBNull. Columns not assigned
            ' below, here CreationDate and LastChangeDate, are inserted as null.
            IT_new = AccessTable.NewRow
            ' Symbol and Name are text(255), so msg17 must fit in 255 characters for the insert to
            ' succeed.
            IT_new("Symbol") = msg17
            ' The same msg17 value goes into both Symbol and Name, so the seeded row is told apart
            ' only by its content and not by any key.
            IT_new("Name") = msg17
            ' Sent is set explicitly to an empty string here, while rows copied later take
            ' whatever Sent the old table holds, null included.
            IT_new("Sent") = ""
            ' Rows.Add marks the row as Added, which is the state Update looks for when it builds
            ' the INSERT.
            AccessTable.Rows.Add(IT_new)

            ' Update sends only rows whose state is Added. Rows loaded by Fill are Unchanged and
            ' are not sent again. Each Update is committed on its own with no surrounding
            ' transaction. If a later section throws, the tables already updated keep their rows.
            DataAdapter.Update(AccessTable)

            ' MSCurrency
            WorkspaceHelpers.ShowWaiting("Start MSCurrency")
            ' Each section follows the same pattern. It reads the whole old table, opens the empty
            ' Backup_ table for its schema, maps columns row by row, and then calls Update once.
            SqlStatement = "SELECT * FROM MSCurrency"
            Dim DataAdapter_Old As OleDb.OleDbDataAdapter
            Dim AccessTable_Old As DataTable
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            ' Fill reads the whole old table into memory before any new row is built, so memory
            ' use grows with the largest old table. The shape of the DataTable comes from the old
            ' table's columns.
            DataAdapter_Old.Fill(AccessTable_Old)

            ' SELECT * on the target is needed both for its schema and for the builder. A column
            ' that a section assigns has to appear in this result.
            SqlStatement = "SELECT * FROM Backup_Currencies"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            ' After this Fill, AccessTable has Backup_Currencies' columns typed from Jet:
            ' autoincrement and integer as Int32, text and memo as String, datetime as DateTime,
            ' logical as Boolean.
            DataAdapter.Fill(AccessTable)

            ' Every name written to IT_new must be a column of the matching Backup_ CREATE TABLE
            ' above. Every name read from IT must exist in the old table. An unknown name throws
            ' ArgumentException, and every remaining section is skipped.
            For Each IT In AccessTable_Old.Rows
                ' Each old row produces exactly one new row, so for example five MSCurrency rows
                ' become five Backup_Currencies rows with Currency_ID 1 to 5 on an empty table.
                IT_new = AccessTable.NewRow
                ' A DBNull in the old column is copied as DBNull and ends up as null in the new
                ' table. No old value is trimmed or checked here.
                IT_new("Symbol") = IT("Symbol")
                ' The old Name column maps to Currency_Name, and Symbol2 maps to
                ' Currency_Name_Symbol. Currency_ID is generated by the new table, and Quote_Date
                ' stays null.
                IT_new("Currency_Name") = IT("Name")
                ' Symbol2 is the one source column whose name differs from every Backup_Currencies
                ' column. It is read only here, so the old MSCurrency table must have it or this
                ' section throws.
                IT_new("Currency_Name_Symbol") = IT("Symbol2")
                AccessTable.Rows.Add(IT_new)
            Next

            ' Update issues one INSERT per Added row over the already open Cnn_New. Each
            ' successful insert marks its row Unchanged, so calling Update again on this table
            ' would send nothing.
            DataAdapter.Update(AccessTable)

            ' Holder
            WorkspaceHelpers.ShowWaiting("Start Holder")
            ' From here each section rebinds DataAdapter_Old and AccessTable_Old. The previous
            ' section's old rows can then be collected, so only one source table is held at a
            ' time.
            SqlStatement = "SELECT * FROM Holder"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)
            SqlStatement = "SELECT * FROM Backup_Holder"
            ' Every Backup_ adapter uses Cnn_New and every source adapter uses Cnn_Old. Swapping
            ' them would read from or write to the wrong file.
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' All six non-key columns of Backup_Holder are assigned from same-named old columns,
            ' so the old Holder table must contain each of them.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Name") = IT("Name")
                IT_new("Name_weight") = IT("Name_weight")
                IT_new("Value_d") = IT("Value_d")
                ' Parent_ID is copied as a plain value. The new table's own ID restarts at 1, so a
                ' Parent_ID points at the intended row only where the referenced IDs line up after
                ' the copy.
                IT_new("Parent_ID") = IT("Parent_ID")
                IT_new("Source_URL") = IT("Source_URL")
                IT_new("Delta") = IT("Delta")
                AccessTable.Rows.Add(IT_new)
            Next

            ' If this Update throws partway, the rows inserted before the failing one stay in
            ' Backup_Holder. With no transaction around Update, nothing rolls them back.
            DataAdapter.Update(AccessTable)

            ' MSRates_Titles
            WorkspaceHelpers.ShowWaiting("Start MSRates_Titles")
            SqlStatement = "SELECT * FROM MSRates_Titles"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)

            SqlStatement = "SELECT * FROM Backup_Rates_Titles"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' Only Name and Value_d are taken from MSRates_Titles. Any Parent_ID in the old table
            ' is dropped.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Name") = IT("Name")
                IT_new("Value_d") = IT("Value_d")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' MSinflation
            WorkspaceHelpers.ShowWaiting("Start MSinflation")
            SqlStatement = "SELECT * FROM MSinflation"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)

            SqlStatement = "SELECT * FROM Backup_inflation"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' Year goes into an Int32 column, so a text Year in the old table must parse as an
            ' integer, for example "2019" becomes 2019, or the assignment throws.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Year") = IT("Year")
                IT_new("Month") = IT("Month")
                IT_new("Value_d") = IT("Value_d")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' MSCountries
            WorkspaceHelpers.ShowWaiting("Start MSCountries")
            SqlStatement = "SELECT * FROM MSCountries"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)

            SqlStatement = "SELECT * FROM Backup_Countries"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' Country_ID is not assigned, so countries receive new keys 1, 2, 3 in the order the
            ' old SELECT returns them. Other tables' country references are not rewritten.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Country_Name") = IT("Country_Name")
                IT_new("Native_Name") = IT("Native_Name")
                IT_new("Country_Code") = IT("Country_Code")
                IT_new("Region") = IT("Region")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' MSExchanges
            WorkspaceHelpers.ShowWaiting("Start MSExchanges")
            SqlStatement = "SELECT * FROM MSExchanges"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)

            SqlStatement = "SELECT * FROM Backup_Exchanges"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' The five Exchange columns are copied by the same name. Exchange_ID is left for the
            ' new table to generate.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Exchange_Code") = IT("Exchange_Code")
                IT_new("Exchange_Group") = IT("Exchange_Group")
                IT_new("Display_Name") = IT("Display_Name")
                IT_new("Place") = IT("Place")
                IT_new("Link_Exchange") = IT("Link_Exchange")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' MSPeriods
            WorkspaceHelpers.ShowWaiting("Start MSPeriods")
            SqlStatement = "SELECT * FROM MSPeriods"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)

            SqlStatement = "SELECT * FROM Backup_Periods"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' Period_ID is not copied, so Backup_Periods numbers its rows 1, 2, 3… in the order
            ' this SELECT returns them. Other sections copy Period_ID values verbatim. Those
            ' values still line up only if the old IDs were gap-free from 1 in that order. For
            ' example, old IDs 1, 2, 5 become 1, 2, 3, and references to 5 no longer match.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Month") = IT("Month")
                IT_new("Year") = IT("Year")
                IT_new("Quarter") = IT("Quarter")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' MSRates_values
            WorkspaceHelpers.ShowWaiting("Start MSRates_values")
            SqlStatement = "SELECT * FROM MSRates_values"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)

            SqlStatement = "SELECT * FROM Backup_Rates_values"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' MSRates_values rows carry IDd and Parent_ID across unchanged. Their own ID is
            ' regenerated, and Name_text is not read from the old row.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Name") = IT("Name")
                IT_new("Value_d") = IT("Value_d")
                IT_new("Value_close_d") = IT("Value_close_d")
                IT_new("Value_change_d") = IT("Value_change_d")
                ' Date_d is a Date/Time column in the new table, so the old value must convert to
                ' DateTime. Null passes through as DBNull.
                IT_new("Date_d") = IT("Date_d")
                IT_new("Source_URL") = IT("Source_URL")
                IT_new("Delta") = IT("Delta")
                IT_new("IDd") = IT("IDd")
                IT_new("Parent_ID") = IT("Parent_ID")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' Coins
            WorkspaceHelpers.ShowWaiting("Start Coins")
            SqlStatement = "SELECT * FROM Coins"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)
            SqlStatement = "SELECT * FROM Backup_Coins"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' Backup_Coins declares Price, Value and the other amounts as text(50). The copied
            ' values land in those 50-character columns.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("History_Number") = IT("History_Number")
                IT_new("Coin_ID") = IT("Coin_ID")
                IT_new("Symbol") = IT("Symbol")
                IT_new("Name") = IT("Name")
                IT_new("Price") = IT("Price")
                IT_new("Change_Sum") = IT("Change_Sum")
                IT_new("Value") = IT("Value")
                ' Restriction is logical in Backup_Coins, so the old value must convert to
                ' Boolean. Null is kept as null.
                IT_new("Restriction") = IT("Restriction")
                IT_new("Currency") = IT("Currency")
                IT_new("Date_Stamp") = IT("Date_Stamp")
                IT_new("Coin") = IT("Coin")
                IT_new("Source_URL") = IT("Source_URL")
                IT_new("Delta") = IT("Delta")
                IT_new("Change_Percent") = IT("Change_Percent")
                IT_new("Market_Cap") = IT("Market_Cap")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' Universe_Individual
            WorkspaceHelpers.ShowWaiting("Start Universe_Individual")
            SqlStatement = "SELECT * FROM Universe_Individual"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)
            SqlStatement = "SELECT * FROM Backup_Universe_Individual"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' Every Backup_Universe_Individual column except ID is filled from a same-named old
            ' column. Adding a column to the CREATE TABLE alone does not copy it, because a line
            ' is needed here too.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Name") = IT("Name")
                IT_new("Symbol") = IT("Symbol")
                IT_new("Coin") = IT("Coin")
                IT_new("Universe_able") = IT("Universe_able")
                IT_new("Currency") = IT("Currency")
                IT_new("Exchange_Traded") = IT("Exchange_Traded")
                IT_new("Rank") = IT("Rank")
                IT_new("array_number") = IT("array_number")
                IT_new("Autolog_Tag") = IT("Autolog_Tag")
                IT_new("Autolog_Name") = IT("Autolog_Name")
                IT_new("Autolog_Date") = IT("Autolog_Date")
                IT_new("Price") = IT("Price")
                IT_new("Change_Sum") = IT("Change_Sum")
                IT_new("Value") = IT("Value")
                IT_new("Delta") = IT("Delta")
                IT_new("Date_Stamp") = IT("Date_Stamp")
                IT_new("Change_Percent") = IT("Change_Percent")
                IT_new("Source_URL") = IT("Source_URL")
                IT_new("Restriction") = IT("Restriction")
                IT_new("Coin_ID") = IT("Coin_ID")
                IT_new("Coin_Page_ID") = IT("Coin_Page_ID")
                IT_new("Symbol_id") = IT("Symbol_id")
                IT_new("Market_Cap") = IT("Market_Cap")
                IT_new("LastChangeDate") = IT("LastChangeDate")
                IT_new("CreateDate") = IT("CreateDate")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' Universe_Rates
            WorkspaceHelpers.ShowWaiting("Start Universe_Rates")
            SqlStatement = "SELECT * FROM Universe_Rates"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)

            SqlStatement = "SELECT * FROM Backup_Universe_Rates"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' The Universe_Rates mapping repeats Universe_Individual's and adds Market_Cap_Delta
            ' and Volume_24h. A new column needs an assignment in each section that should carry
            ' it.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Name") = IT("Name")
                IT_new("Coin") = IT("Coin")
                IT_new("Universe_able") = IT("Universe_able")
                IT_new("Currency") = IT("Currency")
                IT_new("Exchange_Traded") = IT("Exchange_Traded")
                IT_new("Rank") = IT("Rank")
                IT_new("array_number") = IT("array_number")
                IT_new("Autolog_Tag") = IT("Autolog_Tag")
                IT_new("Autolog_Name") = IT("Autolog_Name")
                IT_new("Autolog_Date") = IT("Autolog_Date")
                IT_new("Price") = IT("Price")
                IT_new("Change_Sum") = IT("Change_Sum")
                IT_new("Value") = IT("Value")
                IT_new("Delta") = IT("Delta")
                IT_new("Symbol") = IT("Symbol")
                IT_new("Date_Stamp") = IT("Date_Stamp")
                IT_new("Change_Percent") = IT("Change_Percent")
                IT_new("Source_URL") = IT("Source_URL")
                IT_new("Restriction") = IT("Restriction")
                IT_new("Coin_ID") = IT("Coin_ID")
                IT_new("Coin_Page_ID") = IT("Coin_Page_ID")
                IT_new("Symbol_id") = IT("Symbol_id")
                IT_new("Market_Cap") = IT("Market_Cap")
                IT_new("Market_Cap_Delta") = IT("Market_Cap_Delta")
                IT_new("Volume_24h") = IT("Volume_24h")
                IT_new("LastChangeDate") = IT("LastChangeDate")
                IT_new("CreateDate") = IT("CreateDate")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' Universe
            WorkspaceHelpers.ShowWaiting("Start Universe")
            SqlStatement = "SELECT * FROM Universe"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)
            SqlStatement = "SELECT * FROM Backup_Universe"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' The old Universe table must supply every name read here, Sum_Edited included, or
            ' this section throws and the later sections do not run.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                ' The lower-case names here still resolve. DataTable column lookup falls back to a
                ' case-insensitive match when there is no exact one, so "name" finds "Name".
                IT_new("name") = IT("name")
                IT_new("price") = IT("price")
                IT_new("change_sum") = IT("change_sum")
                IT_new("value") = IT("value")
                IT_new("Delta") = IT("Delta")
                IT_new("symbol") = IT("symbol")
                IT_new("Currency") = IT("Currency")
                IT_new("date_stamp") = IT("date_stamp")
                IT_new("coin") = IT("coin")
                IT_new("change_percent") = IT("change_percent")
                IT_new("Source_URL") = IT("Source_URL")
                IT_new("restriction") = IT("restriction")
                IT_new("Coin_ID") = IT("Coin_ID")
                IT_new("Coin_Page_ID") = IT("Coin_Page_ID")
                IT_new("Symbol_id") = IT("Symbol_id")
                IT_new("Market_Cap") = IT("Market_Cap")
                IT_new("Market_Cap_Delta") = IT("Market_Cap_Delta")
                IT_new("Volume_24h_Delta") = IT("Volume_24h_Delta")
                IT_new("Volume_24h") = IT("Volume_24h")
                IT_new("Price_Volume") = IT("Price_Volume")
                IT_new("Circulating_Supply") = IT("Circulating_Supply")
                IT_new("Circulating_Supply_Delta") = IT("Circulating_Supply_Delta")
                IT_new("Coin_days_destroyed") = IT("Coin_days_destroyed")
                IT_new("Coin_days_destroyed_Delta") = IT("Coin_days_destroyed_Delta")
                IT_new("Cold_Storage") = IT("Cold_Storage")
                IT_new("Cold_Storage_Delta") = IT("Cold_Storage_Delta")
                IT_new("On_Exchanges") = IT("On_Exchanges")
                IT_new("On_Exchanges_Delta") = IT("On_Exchanges_Delta")
                ' Sum_Edited is copied, but Sum_Weight is not, so it stays null in
                ' Backup_Universe.
                IT_new("Sum_Edited") = IT("Sum_Edited")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' MSISIN
            WorkspaceHelpers.ShowWaiting("Start MSISIN")
            SqlStatement = "SELECT * FROM MSISIN"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)

            SqlStatement = "SELECT * FROM Backup_ISIN"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' The three ISIN columns are copied as they are. Backup_ISIN has no key, so repeated
            ' Title_ID and Symbol pairs from the old table are all inserted.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Title_ID") = IT("Title_ID")
                IT_new("Symbol") = IT("Symbol")
                IT_new("ISIN") = IT("ISIN")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' Criteria
            WorkspaceHelpers.ShowWaiting("Start Criteria")
            SqlStatement = "SELECT * FROM Criteria"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)
            SqlStatement = "SELECT * FROM  Backup_Criteria"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            ' This Fill loads the seeded msg17 row back as Unchanged. It sits in AccessTable with
            ' the new rows, but Update inserts only the rows added below.
            DataAdapter.Fill(AccessTable)

            ' Only Symbol, Name and Sent are read from the old Criteria rows. For example, three
            ' old rows give four rows in Backup_Criteria, counting the seeded row.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Symbol") = IT("Symbol")
                IT_new("Name") = IT("Name")
                IT_new("Sent") = IT("Sent")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' MSmiscellaneous_Titles
            WorkspaceHelpers.ShowWaiting("Start MSmiscellaneous_Titles")
            SqlStatement = "SELECT * FROM MSMiscellaneous_Titles"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)

            SqlStatement = "SELECT * FROM Backup_Miscellaneous_Titles"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' MSMiscellaneous_Titles contributes only Name and Value_d. The SELECT above uses
            ' MSMiscellaneous_Titles while the waiting text says MSmiscellaneous_Titles, and Jet
            ' table names are matched without regard to case.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Name") = IT("Name")
                IT_new("Value_d") = IT("Value_d")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            'Message_Folders
            WorkspaceHelpers.ShowWaiting("Start Message_Folders")
            SqlStatement = "SELECT * FROM Message_Folders"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)
            SqlStatement = "SELECT * FROM Backup_Message_Folders"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                ' Message_Folders is the only section that assigns the key column FoldersID from
                ' the old row.
                IT_new("FoldersID") = IT("FoldersID")
                IT_new("SubjectFolder") = IT("SubjectFolder")
                IT_new("Symbol") = IT("Symbol")
                IT_new("Name") = IT("Name")
                IT_new("Type") = IT("Type")
                IT_new("Value") = IT("Value")
                IT_new("Sent") = IT("Sent")
                IT_new("CreationDate") = IT("CreationDate")
                IT_new("LastChangeDate") = IT("LastChangeDate")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            'Compare
            WorkspaceHelpers.ShowWaiting("Start Compare")
            SqlStatement = "SELECT * FROM Compare"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)
            SqlStatement = "SELECT * FROM Backup_Compare"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' Only the columns up to Momentum_Ring_m9 are carried over. The remaining
            ' Backup_Compare columns stay null on every copied row.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                ' The old ID is assigned to the new row's ID column. Whether the database keeps
                ' that value or generates its own depends on the INSERT the builder produces.
                IT_new("ID") = IT("ID")
                IT_new("Symbol") = IT("Symbol")
                IT_new("Name") = IT("Name")
                IT_new("Price") = IT("Price")
                IT_new("Price_delta") = IT("Price_delta")
                IT_new("Volume_day") = IT("Volume_day")
                IT_new("Volume_day_delta") = IT("Volume_day_delta")
                IT_new("Market_cap") = IT("Market_cap")
                IT_new("Market_cap_delta") = IT("Market_cap_delta")
                IT_new("Circulating_Supply") = IT("Circulating_Supply")
                IT_new("Circulating_Supply_delta") = IT("Circulating_Supply_delta")
                IT_new("Coin_days_destroyed") = IT("Coin_days_destroyed")
                IT_new("Coin_days_destroyed_delta") = IT("Coin_days_destroyed_delta")
                IT_new("Cold_Storage") = IT("Cold_Storage")
                IT_new("Cold_Storage_delta") = IT("Cold_Storage_delta")
                IT_new("On_Exchanges") = IT("On_Exchanges")
                IT_new("On_Exchanges_delta") = IT("On_Exchanges_delta")
                IT_new("50d") = IT("50d")
                IT_new("50d_delta") = IT("50d_delta")
                IT_new("200d") = IT("200d")
                IT_new("200d_delta") = IT("200d_delta")
                IT_new("Momentum") = IT("Momentum")
                IT_new("Momentum_delta") = IT("Momentum_delta")
                IT_new("Momentum_Historical") = IT("Momentum_Historical")
                IT_new("Momentum_Ring_0") = IT("Momentum_Ring_0")
                IT_new("Momentum_Ring_m1") = IT("Momentum_Ring_m1")
                IT_new("Momentum_Ring_m2") = IT("Momentum_Ring_m2")
                IT_new("Momentum_Ring_m3") = IT("Momentum_Ring_m3")
                IT_new("Momentum_Ring_m4") = IT("Momentum_Ring_m4")
                IT_new("Momentum_Ring_m5") = IT("Momentum_Ring_m5")
                IT_new("Momentum_Ring_m6") = IT("Momentum_Ring_m6")
                IT_new("Momentum_Ring_m7") = IT("Momentum_Ring_m7")
                IT_new("Momentum_Ring_m8") = IT("Momentum_Ring_m8")
                IT_new("Momentum_Ring_m9") = IT("Momentum_Ring_m9")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            'Compare_Rates
            WorkspaceHelpers.ShowWaiting("Start Compare_Rates")
            SqlStatement = "SELECT * FROM Compare_Rates"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)
            SqlStatement = "SELECT * FROM Backup_Compare_Rates"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                ' The old ID is assigned to the autoincrement ID of Backup_Compare_Rates, just as
                ' in the Compare section above.
                IT_new("ID") = IT("ID")
                IT_new("Name") = IT("Name")
                IT_new("Price") = IT("Price")
                IT_new("Price_delta") = IT("Price_delta")
                IT_new("Volume_day") = IT("Volume_day")
                IT_new("Volume_day_delta") = IT("Volume_day_delta")
                IT_new("Market_cap") = IT("Market_cap")
                IT_new("Market_cap_delta") = IT("Market_cap_delta")
                IT_new("Circulating_Supply") = IT("Circulating_Supply")
                IT_new("Circulating_Supply_delta") = IT("Circulating_Supply_delta")
                IT_new("Coin_days_destroyed") = IT("Coin_days_destroyed")
                IT_new("Coin_days_destroyed_delta") = IT("Coin_days_destroyed_delta")
                IT_new("Cold_Storage") = IT("Cold_Storage")
                IT_new("Cold_Storage_delta") = IT("Cold_Storage_delta")
                IT_new("On_Exchanges") = IT("On_Exchanges")
                IT_new("On_Exchanges_delta") = IT("On_Exchanges_delta")
                IT_new("50d") = IT("50d")
                IT_new("50d_delta") = IT("50d_delta")
                ' From 200d onward, these columns are filled with the fixed number 50 instead of
                ' the old row's values. Momentum_Ring_m12 and the later columns are not set and
                ' stay null.
                IT_new("200d") = 50
                IT_new("200d_delta") = 50
                IT_new("Momentum") = 50
                IT_new("Momentum_delta") = 50
                IT_new("Momentum_Historical") = 50
                IT_new("Momentum_Ring_0") = 50
                IT_new("Momentum_Ring_m1") = 50
                IT_new("Momentum_Ring_m2") = 50
                IT_new("Momentum_Ring_m3") = 50
                IT_new("Momentum_Ring_m4") = 50
                IT_new("Momentum_Ring_m5") = 50
                IT_new("Momentum_Ring_m6") = 50
                IT_new("Momentum_Ring_m7") = 50
                IT_new("Momentum_Ring_m8") = 50
                IT_new("Momentum_Ring_m9") = 50
                IT_new("Momentum_Ring_m10") = 50
                IT_new("Momentum_Ring_m11") = 50
                ' LastChangeDate is taken from the old row. CreateDate does not exist in
                ' Backup_Compare_Rates and is not set.
                IT_new("LastChangeDate") = IT("LastChangeDate")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' MSIncome_statement
            WorkspaceHelpers.ShowWaiting("Start MSIncome_statement")
            SqlStatement = "SELECT * FROM MSIncome_statement"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)

            SqlStatement = "SELECT * FROM Backup_Income_statement"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' Backup_Income_statement has its own autoincrement ID, and the old ID is assigned to
            ' it here along with the other columns.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("ID") = IT("ID")
                IT_new("Name") = IT("Name")
                IT_new("Name_text") = IT("Name_text")
                IT_new("Value_d") = IT("Value_d")
                IT_new("Date_d") = IT("Date_d")
                IT_new("Period_ID") = IT("Period_ID")
                IT_new("Parent_ID") = IT("Parent_ID")
                IT_new("Source_URL") = IT("Source_URL")
                IT_new("Delta") = IT("Delta")
                IT_new("LastChangeDate") = IT("LastChangeDate")
                IT_new("CreateDate") = IT("CreateDate")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' Criteria_Settings
            WorkspaceHelpers.ShowWaiting("Start Criteria_Settings")
            SqlStatement = "SELECT * FROM Criteria_Settings"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)
            SqlStatement = "SELECT * FROM  Backup_Criteria_Settings"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' Criteria_Settings is copied exactly like Criteria, apart from the seeded row, so
            ' after this Update its row count equals the old table's.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Symbol") = IT("Symbol")
                IT_new("Name") = IT("Name")
                IT_new("Sent") = IT("Sent")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' ColumnDescriptions
            WorkspaceHelpers.ShowWaiting("Start ColumnDescriptions")
            SqlStatement = "SELECT * FROM ColumnDescriptions"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)
            SqlStatement = "SELECT * FROM Backup_ColumnDescriptions"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' The four ColumnDescriptions columns are copied by name, and ID is regenerated.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Column_Name") = IT("Column_Name")
                IT_new("Column_Type") = IT("Column_Type")
                IT_new("Column_Description") = IT("Column_Description")
                IT_new("Column_Description_short") = IT("Column_Description_short")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' MSIncome_statement_Titles
            WorkspaceHelpers.ShowWaiting("Start MSIncome_statement_Titles")
            SqlStatement = "SELECT * FROM MSIncome_statement_Titles"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)

            SqlStatement = "SELECT * FROM Backup_Income_statement_Titles"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' MSIncome_statement_Titles gives only Name and Value_d. Its old Date_d, Period_ID and
            ' Parent_ID, if present, are not read.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Name") = IT("Name")
                IT_new("Value_d") = IT("Value_d")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' MSDerivatives_values_Titles
            WorkspaceHelpers.ShowWaiting("Start MSDerivatives_values_Titles")
            SqlStatement = "SELECT * FROM MSDerivatives_values_Titles"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)

            SqlStatement = "SELECT * FROM Backup_Derivatives_values_Titles"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' Five columns are copied from MSDerivatives_values_Titles, and Parent_ID is kept as
            ' the old number.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Name") = IT("Name")
                IT_new("Value_d") = IT("Value_d")
                IT_new("Parent_ID") = IT("Parent_ID")
                IT_new("Exchange") = IT("Exchange")
                IT_new("Symbol") = IT("Symbol")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' Balance_Sheet_Titles
            WorkspaceHelpers.ShowWaiting("Start Balance_Sheet_Titles")
            SqlStatement = "SELECT * FROM Balance_Sheet_Titles"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)
            SqlStatement = "SELECT * FROM Backup_Balance_Sheet_Titles"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' Balance_Sheet_Titles is copied like the other two-column _Titles sections. Only Name
            ' and Value_d reach the new table.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Name") = IT("Name")
                IT_new("Value_d") = IT("Value_d")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' Holder_Titles
            WorkspaceHelpers.ShowWaiting("Start Holder_Titles")
            SqlStatement = "SELECT * FROM Holder_Titles"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)
            SqlStatement = "SELECT * FROM Backup_Holder_Titles"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' All six Holder_Titles columns are read from the old row. Tag_number must convert to
            ' Int32 and Date_d to DateTime, or the assignment throws.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("Tag_number") = IT("Tag_number")
                IT_new("Tag_name") = IT("Tag_name")
                IT_new("Name") = IT("Name")
                IT_new("Value_d") = IT("Value_d")
                IT_new("Date_d") = IT("Date_d")
                IT_new("Parent_ID") = IT("Parent_ID")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' Balance_Sheet
            WorkspaceHelpers.ShowWaiting("Start Balance_Sheet")
            SqlStatement = "SELECT * FROM Balance_Sheet"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)
            SqlStatement = "SELECT * FROM Backup_Balance_Sheet"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' Balance_Sheet copies all 14 columns, including ID, Period_ID and Parent_ID, as they
            ' stand in the old row.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("ID") = IT("ID")
                IT_new("Name") = IT("Name")
                IT_new("Name_text") = IT("Name_text")
                IT_new("Value_d") = IT("Value_d")
                IT_new("Date_d") = IT("Date_d")
                IT_new("Period_ID") = IT("Period_ID")
                IT_new("Parent_ID") = IT("Parent_ID")
                IT_new("Source_URL") = IT("Source_URL")
                IT_new("Delta") = IT("Delta")
                IT_new("Value_close_d") = IT("Value_close_d")
                IT_new("Value_change_d") = IT("Value_change_d")
                IT_new("IDd") = IT("IDd")
                IT_new("LastChangeDate") = IT("LastChangeDate")
                IT_new("CreateDate") = IT("CreateDate")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' MSDerivatives_values
            WorkspaceHelpers.ShowWaiting("Start MSDerivatives_values")
            SqlStatement = "SELECT * FROM MSDerivatives_values"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)

            SqlStatement = "SELECT * FROM Backup_Derivatives_values"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' This loop assigns all 23 Backup_Derivatives_values columns. Title_ID is a String
            ' column here, so numeric old values are stored as their text form.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                IT_new("ID") = IT("ID")
                IT_new("Name") = IT("Name")
                IT_new("Name_text") = IT("Name_text")
                IT_new("Value_d") = IT("Value_d")
                IT_new("Value_close_d") = IT("Value_close_d")
                IT_new("Value_change_d") = IT("Value_change_d")
                IT_new("Date_d") = IT("Date_d")
                IT_new("Period_ID") = IT("Period_ID")
                IT_new("Parent_ID") = IT("Parent_ID")
                IT_new("Exchange") = IT("Exchange")
                IT_new("Symbol") = IT("Symbol")
                IT_new("ISIN") = IT("ISIN")
                IT_new("Currency") = IT("Currency")
                IT_new("Title_ID") = IT("Title_ID")
                IT_new("Type_d") = IT("Type_d")
                IT_new("Mode") = IT("Mode")
                IT_new("Period") = IT("Period")
                IT_new("Source_URL") = IT("Source_URL")
                IT_new("Delta") = IT("Delta")
                IT_new("IDd") = IT("IDd")
                IT_new("Tag_ID") = IT("Tag_ID")
                IT_new("LastChangeDate") = IT("LastChangeDate")
                IT_new("CreateDate") = IT("CreateDate")
                AccessTable.Rows.Add(IT_new)
            Next

            DataAdapter.Update(AccessTable)

            ' Filters
            WorkspaceHelpers.ShowWaiting("Start Filters")
            SqlStatement = "SELECT * FROM Filters"
            DataAdapter_Old = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_Old)
            AccessTable_Old = New DataTable
            DataAdapter_Old.Fill(AccessTable_Old)
            SqlStatement = "SELECT * FROM Backup_Filter"
            DataAdapter = New OleDb.OleDbDataAdapter(SqlStatement, Cnn_New)
            CommandBuilder = New OleDb.OleDbCommandBuilder(DataAdapter)
            AccessTable = New DataTable
            DataAdapter.Fill(AccessTable)

            ' Backup_Filter is created with ID, Column_Key, Value_d, Title_ID, Type_d, Period and
            ' Mode, plus the further columns copied below. Column_Key, Value_d, Title_ID, Type_d
            ' and Mode are limited to 100 characters.
            For Each IT In AccessTable_Old.Rows
                IT_new = AccessTable.NewRow
                ' "Column_key" still finds the Column_Key column through the case-insensitive
                ' lookup.
                IT_new("Column_key") = IT("Column_key")
                IT_new("Value_d") = IT("Value_d")
                IT_new("Title_ID") = IT("Title_ID")
                IT_new("Type_d") = IT("Type_d")
                IT_new("Period") = IT("Period")
                IT_new("Mode") = IT("Mode")
                ' ID is assigned after the first six columns. The order of assignments within a
                ' row has no effect, because the INSERT is built only when Update runs.
                IT_new("ID") = IT("ID")
                IT_new("Name") = IT("Name")
                IT_new("Symbol") = IT("Symbol")
                IT_new("Exchange") = IT("Exchange")
                IT_new("Currency") = IT("Currency")
                IT_new("Period_ID") = IT("Period_ID")
                IT_new("Parent_ID") = IT("Parent_ID")
                IT_new("Tag_ID") = IT("Tag_ID")
                IT_new("Tag_name") = IT("Tag_name")
                IT_new("Sent") = IT("Sent")
                IT_new("Date_d") = IT("Date_d")
                IT_new("Source_URL") = IT("Source_URL")
                IT_new("LastChangeDate") = IT("LastChangeDate")
                IT_new("CreateDate") = IT("CreateDate")
                AccessTable.Rows.Add(IT_new)
            Next

            ' This is the last Update. Once it returns, every section's rows are in DBPath_New,
            ' and only the two Close calls remain before True.
            DataAdapter.Update(AccessTable)
            ' Closing only after the last Update keeps one open connection per file across all the
            ' Fill and Update calls. This avoids reopening the file for every section.
            Cnn_New.Close()
            ' Closing Cnn_Old releases the old file, which the copy phase left unmodified.
            Cnn_Old.Close()
            ' True is returned only after every section's Update has succeeded and both
            ' connections are closed.
            Return True
        Catch
            ' Err.Description holds the message of the exception caught here. It is appended
            ' straight after the "Unknown_error2" text with no separator.
            MessageBox.Show("Unknown_error2" & Err.Description, DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Both connections are still open here whichever section threw, because nothing in
            ' this phase closes them before the final Update. They are closed only after the user
            ' dismisses the box.
            Cnn_New.Close()
            Cnn_Old.Close()
            ' The new file keeps every row already committed by earlier sections. A retry with the
            ' same DBPath_New stops at CopyFile because that file now exists.
            Return False

        End Try

    End Function

End Class
