Imports System.IO
Imports AppConfig

' Tests share the program's static state (connections, the main window), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gives a test the data files the build makes, fresh: each is made again from the schema script
''' with the sqlite3 command, as the build does, after the program's connections are closed.
''' </summary>
Friend Module TestSession

    Private ReadOnly DataFiles As String() = {"Data/Sample.efd", "Data/CashFlow.mdb", "Data/ef_data.mdb", "Data/SM_New_template.mdb", "UserDataFile.mdb", "UserDataFile/TemplateSolleVik.mdb", "Resource/FinanceDataTemplet9.eft"}

    Public ReadOnly Property ProgramFolder As String
        Get
            Return Application.StartupPath
        End Get
    End Property

    Public Sub FreshData()
        If DatabaseModule.conn IsNot Nothing Then DatabaseModule.conn.Close()
        If DatabaseModule.sysconn IsNot Nothing Then DatabaseModule.sysconn.Close()
        DatabaseModule.conn = Nothing
        DatabaseModule.sysconn = Nothing
        Dim schema As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(TestSession).Assembly.Location), "../../../../src/Data/schema.sql"))
        For Each name As String In DataFiles
            Dim file As String = Path.Combine(ProgramFolder, name)
            Directory.CreateDirectory(Path.GetDirectoryName(file))
            If IO.File.Exists(file) Then IO.File.Delete(file)
            Dim p As Process = Process.Start(New ProcessStartInfo("sqlite3", "-bail """ & file & """ "".read '" & schema & "'""") With {.UseShellExecute = False})
            p.WaitForExit()
            Assert.Equal(0, p.ExitCode)
        Next
    End Sub

    ''' <summary>Opens the data file and the system file as the program's start does.</summary>
    Public Sub OpenData()
        FreshData()
        Assert.True(DatabaseModule.GetCommonToolInformation())
        Assert.True(DatabaseModule.GetSystemSetting())
    End Sub
End Module
