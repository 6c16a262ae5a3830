Option Compare Text
Imports SolleVik
Imports System.Threading.Thread
Imports FinanceCommands
Imports System
Imports System.Char
Imports System.Data
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports vb = Microsoft.VisualBasic

Namespace Global.AppConfig
''' <summary>
''' Option Compare Text at the top of this file makes every string &lt;&gt; and = comparison here
''' case-insensitive.
''' </summary>
Module DatabaseModule

    '主程序模块，进行公共变量、函数等全局定义设定

    Public Const SCY_SOLLEVIK_VERSION As String = "9.0" '版本号
    Public Const SCY_SOFT_NAME As String = "SolleVik"    '软件开发名称
    Public Const SCY_SOFT_CNNAME As String = "易芝财务"     '软件中文名称
    Public Const DATA_FILENAME As String = "\Data\Sample.efd"  '数据文件名称
    Public Const VOUCHER_TEMPLET_NAME As String = "\Resource\FinanceDataTemplet9.eft"
    Public Const ZERO_PRECISION As Double = 0.0001
    Public Title As String     '数据库系统名称
    Public bSystemFlag As Boolean


    Public sDbSysFileName As String    '基础数据源的路径
    Public connstr As String            '数据库连接语句
    Public connsysstr As String         '基础系统的数据库连接语句
    Public conn As System.Data.OleDb.OleDbConnection          '默认数据库连接，打开软件时即打开，不关闭
    Public sysconn As System.Data.OleDb.OleDbConnection       '基础系统数据库连接，打开基础系统时即打开，不关闭
    Public SysDaObject As OleDbDataAdapter  '缓存数据集
    Public SysDatable As DataTable          '缓存数据对象
    Public xmSysExit As Boolean             'True: closing the main window ends the program without asking (frmSMExit sets it when the user exits)
    Public RestartRequired As Boolean       'set when the program must be started again (frmGLCloseCurrentPeriod_undo)
    Public DBName As String                 'full path of the data file in use
    Public Function ReadMsgBoxCaption(Optional ByVal sFileName As String = "") As Boolean
        Try
            Dim mstr As String
            ' Without a file name (the start) the program's own data file is used. StartupPath has no
            ' trailing backslash and DATA_FILENAME starts with one, so "C:\App" gives
            ' "...C:\App\Data\Sample.efd". The login passes the data file the user chose.
            If sFileName.Length = 0 Then sFileName = Application.StartupPath + DATA_FILENAME
            mstr = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" + sFileName
            connstr = mstr
            Return True
        Catch
            Return False
        End Try
    End Function
    Public Function InitConn() As Boolean  '更新默认数据库连接，避免所有地方都打开数据库
        Try
            ' connstr must be set first; if it is Nothing, Length throws and the catch shows the
            ' open-failure message.
            If connstr.Length > 0 Then
                conn = New OleDbConnection(connstr)
                conn.Open()
                Return True
            Else
                MessageBox.Show("数据库路径不能为空！", Title, MessageBoxButtons.OK)
                Return False
            End If
        Catch
            MessageBox.Show("数据库打开失败！", Title, MessageBoxButtons.OK)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Callers always get an object back, never Nothing; check State before use.
    ''' </summary>
    Public Function OpenUseConn() As OleDbConnection  '打开默认数据库
        Try
            If conn Is Nothing Then
                If connstr.Length > 0 Then
                    conn = New OleDbConnection(connstr)
                    conn.Open()
                    Return conn
                Else
                    ' An empty path gives a new unopened connection rather than an error.
                    Return New OleDbConnection
                End If
            Else
                ' Open, Connecting and Executing states fall through and the current connection is
                ' returned unchanged.
                Select Case conn.State
                    Case System.Data.ConnectionState.Closed
                        conn.Open()
                    ' A broken connection must be closed before Open will succeed.
                    Case System.Data.ConnectionState.Broken
                        conn.Close()
                        conn.Open()
                End Select
                Return conn
            End If
        Catch
            Return New OleDbConnection
        End Try
    End Function
    Public Function SetSysPath(ByVal spath As String) As Boolean  '设置基础系统数据库路径
        Try
            Dim tmpstr As String
            sDbSysFileName = spath
            ' spath is a folder without a trailing backslash, e.g. "D:\Base" gives
            ' "D:\Base\Data\CashFlow.mdb".
            tmpstr = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" + spath + "\Data\CashFlow.mdb"
            connsysstr = tmpstr
            Return True
        Catch
            Return False
        End Try
    End Function
    Public Function InitSysConn() As Boolean  '更新基础系统的数据库连接
        Try
            If connsysstr.Length > 0 Then   '基础系统的路径是否存在
                sysconn = New OleDbConnection(connsysstr)
                sysconn.Open()
                Return True
            Else
                MessageBox.Show("数据库路径不能为空！", Title, MessageBoxButtons.OK)
                Return False
            End If
        Catch
            MessageBox.Show("数据库打开失败！", Title, MessageBoxButtons.OK)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same recovery rules as OpenUseConn, applied to sysconn.
    ''' </summary>
    Public Function OpenSysConn() As OleDbConnection  '打开基础系统数据库
        Try
            If sysconn Is Nothing Then  '基础系统的数据库连接是否存在
                If connsysstr.Length > 0 Then  '连接的字符串是否存在
                    sysconn = New OleDbConnection(connsysstr)
                    sysconn.Open() '打开基础系统的数据库连接
                    Return sysconn
                Else
                    Return New OleDbConnection
                End If
            Else  '如果已经打开
                Select Case sysconn.State
                    Case System.Data.ConnectionState.Closed
                        sysconn.Open()
                    Case System.Data.ConnectionState.Broken
                        sysconn.Close()
                        sysconn.Open()
                End Select
                Return sysconn
            End If
        Catch
            Return New OleDbConnection
        End Try
    End Function

    ''' <summary>
    ''' Returns True only if the file exists, opens, has a settings row, and that row says no
    ''' foreign currency and uses a base currency.
    ''' </summary>
    Public Function CopyDataFromTable(ByVal SourceTablesName As String) As Boolean
        Dim connectstr As String
        ' This local conn shadows the module-level conn, so the shared connection is not touched.
        Dim conn As System.Data.OleDb.OleDbConnection
        Dim tmpAdapter As OleDbDataAdapter
        Dim tmpDatatable As New DataTable  '数据表对象
        Dim tmpstr As String

        '判断源数据是否存在
        If Not FileTextHelpers.FileHelper.FileExists(SourceTablesName) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(5, SourceTablesName, "现金流量数据库不存在！"), Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        Try
            ' The Jet 4.0 provider exists only for 32-bit processes.
            connectstr = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & SourceTablesName  '重新定义连接语句
            conn = New OleDbConnection(connectstr)
            conn.Open()
        Catch
            MsgBox(Logging.AuditLog.FormatRecordText(6, "", "！"), MsgBoxStyle.Critical, Title)
            Return False
        End Try

        Try
            tmpstr = "select * from [设置基本参数表]"
            tmpAdapter = New OleDbDataAdapter(tmpstr, conn)
            tmpAdapter.Fill(tmpDatatable)
        Catch
            MsgBox(Logging.AuditLog.FormatRecordText(6, "", "！"), MsgBoxStyle.Critical, Title)
            Return False
        Finally
            conn.Dispose()
        End Try

        ' Rows(0) below would throw on an empty table.
        If tmpDatatable.Rows.Count = 0 Then
            MsgBox(Logging.AuditLog.FormatRecordText(6, "", "！"), MsgBoxStyle.Critical, Title)
            Return False
        End If

        ' Only the first row is read; both flags must match exactly.
        If DataConversion.ImeHelper.ToStringOrEmpty(tmpDatatable.Rows(0)("是否使用外币系统")) <> "否" Then
            MsgBox(Logging.AuditLog.FormatRecordText(6, "", "！"), MsgBoxStyle.Critical, Title)
            Return False
        End If

        If DataConversion.ImeHelper.ToStringOrEmpty(tmpDatatable.Rows(0)("是否使用本位币系统")) <> "是" Then
            MsgBox(Logging.AuditLog.FormatRecordText(7, "", "不是单本位币！"), MsgBoxStyle.Critical, Title)
            Return False
        End If

        Return True

    End Function
    Public Function FindSourceGraph(ByVal SourceTablesName As String) As String

        Dim connectstr As String
        Dim conn As System.Data.OleDb.OleDbConnection
        Dim tmpAdapter As OleDbDataAdapter
        Dim tmpDatatable As New DataTable  '数据表对象
        Dim tmpstr As String

        '判断源数据是否存在
        If Not FileTextHelpers.FileHelper.FileExists(SourceTablesName) Then
            MessageBox.Show(Logging.AuditLog.FormatRecordText(5, SourceTablesName, "现金流量数据库不存在！"), Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return ""
        End If

        Try
            connectstr = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & SourceTablesName  '重新定义连接语句
            conn = New OleDbConnection(connectstr)
            conn.Open()
        Catch
            MsgBox(Logging.AuditLog.FormatRecordText(6, "", "！"), MsgBoxStyle.Critical, Title)
            Return ""
        End Try

        Try
            tmpstr = "select * from [设置基本参数表]"
            tmpAdapter = New OleDbDataAdapter(tmpstr, conn)
            tmpAdapter.Fill(tmpDatatable)
        Catch
            MsgBox(Logging.AuditLog.FormatRecordText(6, "", "！"), MsgBoxStyle.Critical, Title)
            Return ""
        Finally
            conn.Dispose()
        End Try

        If tmpDatatable.Rows.Count = 0 Then
            MsgBox(Logging.AuditLog.FormatRecordText(6, "", "！"), MsgBoxStyle.Critical, Title)
            Return ""
        End If

        ' Empty string means failure, but a blank chart name in the source returns the same value.
        If DataConversion.ImeHelper.ToStringOrEmpty(tmpDatatable.Rows(0)("币别名称")) <> "[本位币]" Then
            MsgBox(Logging.AuditLog.FormatRecordText(6, "", "！"), MsgBoxStyle.Critical, Title)
            Return ""
        End If

        ' Assigning the function name sets the return value.
        FindSourceGraph = DataConversion.ImeHelper.ToStringOrEmpty(tmpDatatable.Rows(0)("现金流量图表名称"))

    End Function
    '更新软件需要的数据库参数
    Public Sub InitSofeMasterDatabase()
        Try
            ' If OpenSysConn returns an unopened connection, Fill fails and SysDatable stays an
            ' empty table; any error is ignored.
            SysDaObject = New OleDbDataAdapter("select * from [系统设置表]", OpenSysConn)
            ' The builder registers itself with the adapter, so SysDaObject.Update can write
            ' changes back, provided the table has a primary key.
            Dim cBS As OleDbCommandBuilder = New OleDbCommandBuilder(SysDaObject)
            SysDatable = New DataTable
            SysDaObject.Fill(SysDatable)
        Catch
        End Try
        Return
    End Sub

    ''' <summary>
    ''' At start (frmMDI_Load): the base system's path and its settings table ([系统设置表], read
    ''' into SysDatable by InitSofeMasterDatabase). The base system is optional, so a missing file
    ''' leaves SysDatable empty and still gives True.
    ''' </summary>
    Public Function GetCommonToolInformation() As Boolean
        If Not SetSysPath(Application.StartupPath) Then Return False
        InitSofeMasterDatabase()
        Return True
    End Function

    ''' <summary>
    ''' At start (frmMDI_Load): opens the data file (DATA_FILENAME beside the program) whose
    ''' SYSTEMSETTING, USERLOGIN and settings tables frmMDI reads next. False when it cannot be
    ''' opened (InitConn has then told the user).
    ''' </summary>
    Public Function GetSystemSetting() As Boolean
        If Not ReadMsgBoxCaption() Then Return False
        DBName = Application.StartupPath + DATA_FILENAME
        Return InitConn()
    End Function

    ''' <summary>
    ''' The data version kept in a data file (SYSTEMSETTING.DATAVERSION; a file made from this
    ''' version's template holds SCY_SOLLEVIK_VERSION, an older one an older version, e.g. "5").
    ''' Any other file gives the text that frmSMUserDataFile_upgrade checks for.
    ''' </summary>
    Public Function GetDataVersion(ByVal sFileName As String) As String
        Dim fileConn As New OleDbConnection("PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & sFileName)
        Try
            fileConn.Open()
            Dim tmpAdapter As New OleDbDataAdapter("select DATAVERSION from SYSTEMSETTING", fileConn)
            Dim tmpDatatable As New DataTable
            tmpAdapter.Fill(tmpDatatable)
            Return DataConversion.ImeHelper.ToStringOrEmpty(tmpDatatable.Rows(0)("DATAVERSION"))
        Catch
            Return "Fișierul nu este al software-ului SolleVik"
        Finally
            fileConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' True when the file opens as a database.
    ''' </summary>
    Public Function DatabaseExists(ByVal sFileName As String) As Boolean
        Dim fileConn As New OleDbConnection("PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & sFileName)
        Try
            fileConn.Open()
            Return True
        Catch
            Return False
        Finally
            fileConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' The DatabaseName recorded in a file's UserInfo table, which a system database holds and a
    ''' company data file does not. "" when the file has none or cannot be read.
    ''' </summary>
    Public Function GetDatabaseName(ByVal sFileName As String) As String
        Dim fileConn As New OleDbConnection("PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & sFileName)
        Try
            fileConn.Open()
            Dim tmpAdapter As New OleDbDataAdapter("select DatabaseName from UserInfo", fileConn)
            Dim tmpDatatable As New DataTable
            tmpAdapter.Fill(tmpDatatable)
            If tmpDatatable.Rows.Count = 0 Then Return ""
            Return DataConversion.ImeHelper.ToStringOrEmpty(tmpDatatable.Rows(0)("DatabaseName"))
        Catch
            Return ""
        Finally
            fileConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' The extension of a file name, with its dot (".mdb"); "" when it has none.
    ''' </summary>
    Public Function GetExtension(ByVal sFileName As String) As String
        Return System.IO.Path.GetExtension(sFileName)
    End Function

    ''' <summary>
    ''' The base system's database file, as SetSysPath names it.
    ''' </summary>
    Public Function SystemDatabaseFile() As String
        Return sDbSysFileName + "\Data\CashFlow.mdb"
    End Function

    ''' <summary>
    ''' Closes the job windows still open (those in frmMDI.mFormList), so that the account set now
    ''' opened starts without the windows of the one used before. The list is copied first because
    ''' each window takes itself out of it as it closes. The window given as keep (the function
    ''' panel's own close-all item) stays open.
    ''' </summary>
    Public Sub CloseAllBars(Optional ByVal keep As Form = Nothing)
        For Each openForm As Form In My.Forms.frmMDI.mFormList.ToArray()
            If openForm IsNot keep Then openForm.Close()
        Next
    End Sub
End Module
End Namespace
