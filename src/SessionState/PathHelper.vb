Imports SolleVik
Imports System.IO

Namespace Global.SessionState
''' <summary>
''' Folders offered by the file dialogs, the session's language, and the registration state.
''' The Boolean the dialogs pass is True for save dialogs: the folder is then created when it
''' is missing, so the file can be written there.
''' </summary>
Public NotInheritable Class PathHelper

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Licence check: this copy is not registered, so frmSMRegisterPay shows the machine code.
    ''' </summary>
    Public Shared ReadOnly RegisterState As String = "UnRegister"

    ''' <summary>
    ''' "Yes" lets frmSMNavigation check the registration a few seconds after it opens.
    ''' </summary>
    Public Shared ReadOnly AutoCheckRegisterStatus As String = "Yes"

    Private Shared Function Folder(ByVal path As String, ByVal create As Boolean) As String
        If create AndAlso Not Directory.Exists(path) Then Directory.CreateDirectory(path)
        Return path
    End Function

    ''' <summary>
    ''' The output folder that frmMDI creates at start; report form files go there.
    ''' </summary>
    Public Shared Function GetWorkFolder(ByVal create As Boolean) As String
        Return Folder(Path.Combine(Application.StartupPath, "ouTPutDATa"), create)
    End Function

    ''' <summary>
    ''' Voucher form backups (*.frv) are saved to and opened from the output folder.
    ''' </summary>
    Public Shared Function GetLastUsedPath(ByVal create As Boolean) As String
        Return Folder(Path.Combine(Application.StartupPath, "ouTPutDATa"), create)
    End Function

    ''' <summary>
    ''' The data folder beside the program, which holds the data files (DATA_FILENAME).
    ''' </summary>
    Public Shared Function GetDatabasePathAppSettings(ByVal create As Boolean) As String
        Return Folder(Path.Combine(Application.StartupPath, "Data"), create)
    End Function

    ''' <summary>
    ''' Old and upgraded data files (ef_*.mdb) are looked for in the data folder.
    ''' </summary>
    Public Shared Function GetLastFolder(ByVal create As Boolean) As String
        Return Folder(Path.Combine(Application.StartupPath, "Data"), create)
    End Function

    ''' <summary>
    ''' The program's folder in the user's application data, where a new data file is offered.
    ''' </summary>
    Public Shared Function GetMyAppDataPath(ByVal create As Boolean) As String
        Return Folder(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), AppConfig.DatabaseModule.SCY_SOFT_NAME), create)
    End Function

    ''' <summary>
    ''' Sets the interface language from the system's: "zt" for traditional Chinese, "zh" for
    ''' other Chinese, otherwise "en".
    ''' </summary>
    Public Shared Sub GetSystemLanguageFill()
        Dim name As String = System.Globalization.CultureInfo.CurrentUICulture.Name.ToLowerInvariant()
        If name = "zh-tw" OrElse name = "zh-hk" OrElse name = "zh-mo" OrElse name = "zh-cht" OrElse name.StartsWith("zh-hant") Then
            Helpers.WorkspaceHelpers.ReportType = "zt"
        ElseIf name.StartsWith("zh") Then
            Helpers.WorkspaceHelpers.ReportType = "zh"
        Else
            Helpers.WorkspaceHelpers.ReportType = "en"
        End If
    End Sub

End Class
End Namespace
