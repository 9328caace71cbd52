Namespace AppInfo
Module AppConfig
    Public AppTitle As String = "Warehouse Management"
    ''' <summary>The connection string of the user data file in use.</summary>
    Public ConnectionString As String = ""
    ''' <summary>The system database, which lists the user data files.</summary>
    Public SystemDatabasePath As String = IO.Path.Combine(Application.StartupPath, "Data", "System.mdb")

    ''' <summary>A user data file's connection string: PROVIDER_ACE, the file's path, PROVIDER_ACE_password_UNLOCK.</summary>
    Public Const PROVIDER_ACE As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source="
    Public Const PROVIDER_ACE_password_UNLOCK As String = ";Persist Security Info=False"
    ''' <summary>CheckFileMD5Hash of every user data file of this program (the template UserData.sql sets its application id).</summary>
    Public Const MD5_Password_Professional As String = "DFCCEAECFEB1C43F6E581657A46C6337"
    Public Const ProgramDescription As String = "Warehouse Management: stock vouchers, stock reports, receipts and payments."
    Public Const FILE_NAME_PICTURE_LOGO As String = "/Images/login.jpg"
    Public Const FILE_NAME_ICON_L As String = "/Images/login.ico"
    Public Const FILE_NAME_ICON_EXIT As String = "/Images/Exit.ico"
    Public Const FILE_NAME_ICON_GUIDE As String = "/Images/hand-arrow-icon.png"
    Public Const FOLDER_GUIDE As String = AppUtilities.WarehouseHelpers.NewUserGuidePageUrl
    ''' <summary>The command line that opens a data file in the spreadsheet program; the file's path follows it.</summary>
    Public Const SHELL_OpenFileByEXCEL As String = "excel.exe "
    ''' <summary>The Name of the navigation form, the MDI child that the login opens.</summary>
    Public Const VB_NAME_frmMDI As String = "frmSMNavigation"
    ''' <summary>The waiting text while the navigation form opens.</summary>
    Public Const RAD_CONTEXTMENU_CAPTIONTRAY As String = "Loading ..."
    ''' <summary>The heading of every sheet that a grid is exported to.</summary>
    Public ExportHeaderText As String = AppTitle
    ''' <summary>The user data file in use: shown by the settings, copied by the exit backup.</summary>
    Public DataFilePath As String = ""
    Public sdsFileName As String = ""
    ''' <summary>Set when the user leaves from the login, before any data file is open.</summary>
    Public ExitRequested As Boolean = False
    ''' <summary>Set by the exit dialog once the settings are saved: the main window may close.</summary>
    Public FlagCloseSqlCe As Boolean = False
    ''' <summary>The one row of SYSTEM_SETTING in the system database, and the adapter that writes it back.</summary>
    Public SystemTable As New DataTable
    Public SystemAdapter As OleDb.OleDbDataAdapter
    Public Company_Name As String = ""
    ''' <summary>The branch code that frmFRVoucher_preview prints on each voucher row (fld_Code); no branch is set up, so it is empty.</summary>
    Public BranchCode As String = ""
    ''' <summary>The navigation window's title (frmSMNavigation's load): the company name that frmSMSetting saves and puts there too.</summary>
    Public title As String = ""
    Public IsPopupMessage As Boolean = False
    Public Sub SetWindowTitle()
        title = Company_Name
    End Sub

    ''' <summary>
    ''' The MD5 (hexadecimal) of a data file's signature: the 16-byte format header and the 4-byte
    ''' application id at offset 68 (set by PRAGMA application_id in the template). "" when the file cannot be read.
    ''' </summary>
    Public Function CheckFileMD5Hash(ByVal path As String) As String
        Try
            Dim header(71) As Byte
            Using file As IO.FileStream = IO.File.OpenRead(path)
                If file.Read(header, 0, 72) < 72 Then Return ""
            End Using
            Dim signature(19) As Byte
            Array.Copy(header, 0, signature, 0, 16)
            Array.Copy(header, 68, signature, 16, 4)
            Using md5 As Global.System.Security.Cryptography.MD5 = Global.System.Security.Cryptography.MD5.Create()
                Return BitConverter.ToString(md5.ComputeHash(signature)).Replace("-", "")
            End Using
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, "AppConfig.CheckFileMD5Hash", MessageBoxIcon.Warning, False)
            Return ""
        End Try
    End Function
    ''' <summary>After a login: the data file that the connection string names becomes the file in use.</summary>
    Public Sub InitializeFileCopy()
        DataFilePath = New OleDb.OleDbConnection(ConnectionString).DataSource
        sdsFileName = DataFilePath
    End Sub
    ''' <summary>The extension of a file name, with its dot (".mdb").</summary>
    Public Function GetFileExtension(ByVal fileName As String) As String
        Return IO.Path.GetExtension(fileName)
    End Function

    ''' <summary>An open connection to the user data file in use.</summary>
    Public Function GetConnection() As OleDb.OleDbConnection
        Return OpenConnection(ConnectionString)
    End Function
    ''' <summary>An open connection to the system database.</summary>
    Public Function GetConnectionSQL() As OleDb.OleDbConnection
        Return OpenConnection(SystemDatabasePath)
    End Function
    ''' <summary>An open connection to a scratch database in the temporary folder, made empty when missing.</summary>
    Public Function GetTempConnection() As OleDb.OleDbConnection
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "WarehouseTemp.mdb")
        If Not IO.File.Exists(path) Then IO.File.WriteAllBytes(path, New Byte() {})
        Return OpenConnection(path)
    End Function
    Private Function OpenConnection(ByVal text As String) As OleDb.OleDbConnection
        Dim connection As New OleDb.OleDbConnection(text)
        connection.Open()
        Return connection
    End Function
End Module
End Namespace
