' Holds the settings for publishing a site over FTP (host, user, password, port, server folder,
' site URL) and hands the transfer work to an external program started from the application
' folder. Each transfer is described by a "FtpData" DataTable that this class creates, saves as
' XML to a shared data file and reads back after the program exits. The program's arguments are
' built from the same settings and point it at that file. GetParam chains these steps: it uploads
' hostGetParam.php, downloads its output from the site URL and stores the decoded JSON in
' ListParam. The file-system style overrides from the base connection return only empty or
' negative values.
Imports System.Text
Imports zenleTro.Tools
Imports zenleTro.Tools.Enu

Namespace WebSite.Connection

#Region "FTPConnection"
    ''' <summary>
    ''' Serializable, so the fields marked NonSerialized below are not carried by serialization and
    ''' are rebuilt or set separately, for example in Clone and the Serial getter.
    ''' </summary>
    <Serializable()> Friend NotInheritable Class FTPConnection 'Notion de FTP ICI 
        Inherits BrilavikConnection
        Implements ICloneable

#Region "Member"

        Private _Hostname As String
        Private _Username As String
        ''' <summary>
        ''' The value "auto" (in any letter case) is kept as is by DefaultFolder; any other value is
        ''' given a leading slash.
        ''' </summary>
        Private _DefaultFolder As String = "auto"
        ''' <summary>
        ''' Integer 21 is converted to the string "21" here; the Port getter falls back to the same
        ''' value whenever this text does not parse.
        ''' </summary>
        Private _Port As String = 21
        Private _WebSiteUrl As String
        Private _UploadDirectory As String
        Private _LastUpdate As Date

        ''' <summary>
        ''' Set back to False on every exit path of GetParam except a response that is not valid
        ''' JSON.
        ''' </summary>
        <NonSerialized> Private _FTPError As Boolean

#Region "Connexion"
        ''' <summary>
        ''' Kept only in memory; the Serial getter generates a new GUID when this is empty, for
        ''' example after deserialization.
        ''' </summary>
        <NonSerialized> Private _Serial As String
        Private _EncryptSerial As String
        ''' <summary>
        ''' The plain password lives only in memory; EncryptPassword below is the serialized string
        ''' field.
        ''' </summary>
        <NonSerialized> Private _Password As String
        Private _EncryptPassword As String
        Private _AuthMethod As Integer
        Private _AlreadyConnect As Boolean
        Private _IsOnlineConn As Boolean
#End Region

#Region "Transfert"
        <NonSerialized> Private _OnlineConnSync As Boolean
        <NonSerialized> Private _TotalSizeToTransfert As Long = 0
#End Region

        <NonSerialized> Private _IsConnecting As Boolean
        <NonSerialized> Private _WithSynchroLocal As Boolean = True
        <NonSerialized> Private _ErrorConnect As Boolean


#End Region

#Region "Overrides Function"

        Friend Overrides Function GetListAssociateFile(ByVal datPath As String, Optional ByVal filtreExtension As String = "") As String()
            Return Nothing
        End Function

        Friend Overrides Function IsAssociatFile(ByVal path As String) As OESuccess
            Return OESuccess.No
        End Function

        Friend Overrides Function GetListFolder(ByVal folderPath As String) As String()
            Return Nothing
        End Function

        Friend Overrides Function GetListFile(ByVal folderPath As String, Optional ByVal searchPattern As String = "") As String()
            Return Nothing
        End Function

        Friend Overrides Function GetListElement(ByVal folderParentPath As String, Optional ByVal searchPattern As String = "", Optional ByVal isRecursive As Boolean = False, Optional ByVal withBrilavikFolder As Boolean = False) As SiteMap.FilesMap
            Return Nothing
        End Function


        Friend Overrides Function GetSiteMap() As SiteMap.FilesMap
            Return Nothing
        End Function

        Friend Overrides Function RefreshSiteMap() As SiteMap.FilesMap
            Return Nothing
        End Function
        Friend Overrides Function GetPropertiesInfos(ByVal elementPath As String, ByRef updateDate As Date, ByRef totalLenght As Long, ByRef lightLenght As Long, ByRef pageCount As Short, ByRef folderCount As Short) As List(Of String)
            Return Nothing
        End Function

#End Region

#Region "New"
        ''' <summary>
        ''' Starts inactive; Activated becomes True only once CheckActivated sees all four required
        ''' settings filled through their setters.
        ''' </summary>
        Public Sub New(ByVal connectionUsage As Config.ConnectionUsage)
            MyBase.New(connectionUsage)
            Activated = False
            TypeConnection = Config.BrilavikConnectionType.Ftp
            _FTPError = False
            _IsOnlineConn = True
        End Sub
#End Region

        ''' <summary>
        ''' Reads the shared application configuration on every access, so no copy is held in this
        ''' instance.
        ''' </summary>
        Private ReadOnly Property AdvencedFTPConfig As AdvencedFTPConfig
            Get
                Return ApplicationConfig.AdvencedFTPConfig
            End Get
        End Property

#Region "FTPconnection Parameters"

#Region "FTPconnection Access Parameters"

#Region "Hosting and website Info"
        ''' <summary>
        ''' Setting the host, user name, password or site URL reruns CheckActivated, so Activated
        ''' always reflects the last of these changes.
        ''' </summary>
        Friend Property HostName() As String 'patern de compte ici 

            Get
                Return _Hostname
            End Get
            Set(ByVal value As String)
                _Hostname = value
                CheckActivated()
            End Set
        End Property

        Friend Property UserName() As String
            Get
                Return _Username
            End Get
            Set(ByVal value As String)
                _Username = value
                CheckActivated()
            End Set
        End Property

        ''' <summary>
        ''' Besides this instance, the value is written into GlobalConfiguration and saved to disk
        ''' at once, but only when GlobalConfiguration exists. GetParam appends the script name
        ''' directly to this URL, so it needs a trailing slash.
        ''' </summary>
        Public Property WebSiteUrl() As String
            Get
                Return _WebSiteUrl
            End Get
            Set(ByVal value As String)
                _WebSiteUrl = value
                CheckActivated()
                If Not GlobalConfiguration Is Nothing Then
                    GlobalConfiguration.PririRioConfig.WebSiteUrl = value
                    GlobalConfiguration.PririRioConfig.Save()
                End If
            End Set
        End Property

        Friend Property DefaultFolder As String
            Get
                ' The leading slash is added on read and stored back, so "www" becomes "/www" from
                ' the first get onward.
                If Not _DefaultFolder.ToLower.Equals("auto") AndAlso Not _DefaultFolder.StartsWith("/") Then _DefaultFolder = "/" & _DefaultFolder
                Return _DefaultFolder
            End Get
            Set(ByVal value As String)
                ' Null or empty input is stored as "auto" rather than as an empty folder.
                If String.IsNullOrEmpty(value) Then value = "auto"
                _DefaultFolder = value
            End Set
        End Property

        ''' <summary>
        ''' Returned as text because CreateProcessParam concatenates it into the -ServerPort
        ''' argument.
        ''' </summary>
        Friend Property Port() As String
            Get
                Dim portNumber As String
                Try
                    ' Round-tripping through Integer.Parse normalises the text, so " 2121 " comes
                    ' back as "2121".
                    portNumber = CStr(Integer.Parse(_Port))
                Catch
                    ' Any unparsable value, including Nothing after Dispose (Integer.Parse throws
                    ' on null), falls back to "21".
                    portNumber = CStr(21)
                End Try
                Return portNumber
            End Get
            Set(ByVal value As String)
                _Port = value
            End Set
        End Property

#End Region

#Region "Connexion"

        Public Property AuthMethod() As Integer
            Get
                Return _AuthMethod
            End Get
            Set(ByVal value As Integer)
                _AuthMethod = value
            End Set
        End Property

        Friend Property OnlineConnSync As Boolean
            Get
                Return _OnlineConnSync
            End Get
            Set(ByVal value As Boolean)
                _OnlineConnSync = value
            End Set
        End Property


        ''' <summary>
        ''' Write-only; nothing in this class reads the stored value.
        ''' </summary>
        Friend WriteOnly Property WithSynchroLocal() As Boolean
            Set(ByVal value As Boolean)
                _WithSynchroLocal = value
            End Set
        End Property

        Friend Property AlreadyConnect() As Boolean
            Get
                Return _AlreadyConnect
            End Get
            Set(ByVal value As Boolean)
                _AlreadyConnect = value
            End Set
        End Property

        ''' <summary>
        ''' True when the site is published on the online host, False when the user's own FTP
        ''' host is used.
        ''' </summary>
        Friend Property IsOnlineConn() As Boolean
            Get
                Return _IsOnlineConn
            End Get
            Set(ByVal value As Boolean)
                _IsOnlineConn = value
            End Set
        End Property

        Friend ReadOnly Property IsConnecting() As Boolean
            Get
                Return _IsConnecting
            End Get
        End Property
#End Region

        Friend Property UploadDirectory As String
            Get
                ' When nothing was set, the getter lazily stores the Upload structure path as the
                ' default.
                If String.IsNullOrEmpty(_UploadDirectory) Then _UploadDirectory = Path.GetStructurePath(StructureType.Upload, "", "")
                Return _UploadDirectory
            End Get
            Set(ByVal value As String)
                If String.IsNullOrEmpty(_UploadDirectory) Then _UploadDirectory = Path.GetStructurePath(StructureType.Upload, "", "")
                _UploadDirectory = Path.SlashConverter(value, "/"c)
            End Set
        End Property

#End Region

#Region "Identification"

        Friend Property Serial() As String
            Get
                If String.IsNullOrEmpty(_Serial) Then
                    ' Lazily generated, so a Serial exists from the first read and stays stable
                    ' for the life of this instance.
                    _Serial = Various.CreateGUID
                End If
                Return _Serial
            End Get
            Set(ByVal value As String)
                _Serial = value
            End Set
        End Property
        Friend Property EncryptSerial() As String
            Get
                Return _EncryptSerial
            End Get
            Set(ByVal value As String)
                _EncryptSerial = value
            End Set
        End Property
        Friend Property Password As String
            Get
                Return _Password
            End Get
            Set(ByVal value As String)
                _Password = value
                CheckActivated()
            End Set
        End Property
        Friend Property EncryptPassword() As String
            Get
                Return _EncryptPassword
            End Get
            Set(ByVal value As String)
                _EncryptPassword = value
            End Set
        End Property
#End Region

#End Region


        Friend Property LastUpdate() As Date
            Get
                Return _LastUpdate
            End Get
            Set(ByVal value As Date)
                _LastUpdate = value
            End Set
        End Property
        Friend ReadOnly Property ErrorConnect() As Boolean
            Get
                Return _ErrorConnect
            End Get
        End Property
        Friend ReadOnly Property FTPError() As Boolean
            Get
                Return _FTPError
            End Get
        End Property

#Region "Clone"

        ''' <summary>
        ''' Serialization.Clone builds the copy. The three values below are backed by NonSerialized
        ''' fields, so they are assigned on the result explicitly.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim result As FTPConnection = Serialization.Clone(Of FTPConnection)(Me)
            ' Copies the value through the getter, which creates a GUID here first if the source
            ' had none.
            result.Serial = Serial
            ' Going through the Password setter reruns CheckActivated on the copy.
            result.Password = _Password
            result.OnlineConnSync = _OnlineConnSync
            Return result
        End Function

#End Region

#Region "Dispose"

        ''' <summary>
        ''' Clears the connection settings after the base cleanup; the Port getter then falls back
        ''' to "21" because _Port is Nothing.
        ''' </summary>
        Friend Overrides Sub Dispose()
            MyBase.Dispose()
            _Hostname = Nothing
            _Username = Nothing
            _Password = Nothing
            _DefaultFolder = Nothing
            _Port = Nothing
            _WebSiteUrl = Nothing
            _TotalSizeToTransfert = Nothing
            _OnlineConnSync = Nothing
            _IsOnlineConn = False
            _WebSiteUrl = Nothing
            _UploadDirectory = Nothing
            _Serial = Nothing
            _LastUpdate = Nothing
        End Sub

#End Region

#Region "Transfert"

#Region "Transfert Synchro"

#Region "Move Element"

        ''' <summary>
        ''' Like the other overrides here, MoveElement moves nothing and returns Nothing.
        ''' </summary>
        Friend Overrides Function MoveElement(ByVal relativePath As String, ByVal absolutePath As String, ByVal direction As BrilavikConnection.ActionDirection, ByVal withShowing As Boolean, ByVal withSynchro As Boolean, ByVal withCheck As Boolean, ByVal withRecusive As Boolean) As List(Of String)
            Return Nothing
        End Function

        Friend Overrides Function MoveElement(ByVal elementList As List(Of SiteMap.InfoFile), ByVal direction As BrilavikConnection.ActionDirection, ByVal withShowing As Boolean, ByVal withSynchro As Boolean, ByVal withCheck As Boolean, ByVal withRecusive As Boolean) As List(Of String)
            Return Nothing
        End Function
        ''' <summary>
        ''' Nothing converts to False for a Boolean result.
        ''' </summary>
        Friend Overrides Function MoveConfigFile(ByVal typeConfig As StructureType, ByVal localRoot As String, ByVal direction As BrilavikConnection.ActionDirection) As Boolean
            Return Nothing
        End Function
#End Region

#End Region

#Region "Synchro"

        Friend Overrides Function SynchroServerToLocal(ByRef listElementToGet As List(Of SiteMap.InfoFile), ByVal folderPath As String, ByVal locConnection As LocalConnection, ByVal withRecusive As Boolean) As List(Of String)
            Return Nothing
        End Function

#End Region

#End Region

#Region "Notion de DataBase"

#Region "Information"

        Friend Overrides Function FileNameExist(ByVal filePath As String, Optional ByVal exactName As Boolean = False) As OESuccess
            Return OESuccess.No
        End Function

        ''' <summary>
        ''' Nothing for a Date result is Date's default value, and for GetFileLenght below it is 0.
        ''' </summary>
        Friend Overrides Function GetFileDateTime(ByVal path As String) As Date
            Return Nothing
        End Function
        Friend Overrides Function GetFileLenght(ByVal path As String) As Long
            Return Nothing
        End Function
        Friend Overrides Function Duplicate(ByVal sourcePath As String, ByVal destinationPath As String) As OESuccess
            Return OESuccess.No
        End Function

#End Region

#Region "Management"

#Region "Delete"
        Friend Overrides Function Create(ByVal elementPath As String) As SiteMap.InfoFile
            Return Nothing
        End Function

        Friend Overrides Function Delete(ByVal elementPath As String) As OESuccess
            Return OESuccess.No
        End Function

        Friend Overrides Function Rename(ByVal oldElementPath As String, ByVal newElementPath As String) As SiteMap.InfoFile
            Return Nothing
        End Function
#End Region

        Friend Overrides Function Exist(ByVal elementPath As String) As OESuccess
            Return OESuccess.No
        End Function
        Friend Overrides Function ReadFile(ByVal filePath As String) As List(Of String)
            Return Nothing
        End Function
        Friend Overrides Function WriteFile(ByVal filePath As String, ByVal content As String) As OESuccess
            Return OESuccess.No
        End Function

#End Region

#Region "Lock Config"

        Friend Overrides Function LockConfig(ByVal typeConfig As StructureType) As OESuccess
            Return OESuccess.No
        End Function
        Friend Overrides Function UnLockConfig(ByVal typeConfig As StructureType) As OESuccess
            Return OESuccess.No
        End Function

        Friend Overrides Function IsLockConfig(ByVal typeConfig As StructureType) As Config.Lock.LockContent
            Return Nothing
        End Function

#End Region

#Region "Test"
        ''' <summary>
        ''' Returns Nothing, which converts to False, so a test of this connection type always
        ''' reports failure.
        ''' </summary>
        Friend Overrides Function Test() As Boolean
            Return Nothing
        End Function
#End Region

#End Region

#Region "End Transfert"

#Region "Class Utiles for Connection account"

        ''' <summary>
        ''' True when a process named SyncFTP is running; otherwise the function ends without a
        ''' Return and yields the Boolean default, False.
        ''' </summary>
        Friend Function SyncFilesExiste() As Boolean
            If Process.GetProcessesByName("SyncFTP").Length > 0 Then Return True
        End Function
        ''' <summary>
        ''' Synchronous variant: it blocks until the external program exits, so the caller can read
        ''' the updated data file right afterwards, as SendHostGetParam does.
        ''' </summary>
        Friend Function SyncFilesWait(ByVal sendFolder As String, ByVal filter As String, ByVal deleteFiles As Boolean, ByVal getFile As Boolean,
                                      ByVal dataFilesPath As String) As Boolean
            Try
                Dim p As New Process
                p.StartInfo.FileName = Path.GetStructurePath(StructureType.Application, "", "SyncFTP.exe")
                p.StartInfo.Arguments = CreateProcessParam(sendFolder, filter, deleteFiles, String.Empty, dataFilesPath, getFile)
                p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                p.Start()
                ' Waiting here is what lets SendHostGetParam reopen the data table and find the
                ' Success flag the program wrote.
                p.WaitForExit()
                p.Close()
                ' True only means the program ran to exit; the per-file outcome is in the data
                ' table. After an exception is captured the function yields False by default.
                Return True
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
        End Function
        ''' <summary>
        ''' Fire-and-forget variant: it returns as soon as the process starts, and the caller gets
        ''' no signal when the transfer finishes.
        ''' </summary>
        Friend Function SyncFiles(ByVal sendFolder As String, ByVal filter As String, ByVal deleteFiles As Boolean,
                                 ByVal dataFilesPath As String) As Boolean
            Try
                Dim openUrl As String = String.Empty
                ' When the preview option is on, the site URL is passed so the program can open
                ' it; otherwise -OpenUrl is left out.
                If ApplicationConfig.AppPrevisuAfterUpload Then openUrl = WebSiteUrl
                Dim p As New Process
                p.StartInfo.FileName = Path.GetStructurePath(StructureType.Application, "", "SyncFTP.exe")
                p.StartInfo.Arguments = CreateProcessParam(sendFolder, filter, deleteFiles, openUrl, dataFilesPath, False)
                p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                p.Start()
                ' Reaching this line only confirms that the process started.
                Return True
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
        End Function
        ''' <summary>
        ''' Builds one command line of -Name="value" pairs separated by spaces. -ServerPort and
        ''' -DeleteFiles are the only values written without quotes.
        ''' </summary>
        Private Function CreateProcessParam(ByVal sendFolder As String, ByVal filter As String, ByVal deleteFiles As Boolean, ByVal openUrl As String,
                                            ByVal dataFilesPath As String, ByVal getFile As Boolean) As String
            Dim result As New StringBuilder
            result.Append("-Culture=""" + ApplicationConfig.Culture + """ ")
            result.Append("-Hostname=""" + HostName + """ ")
            result.Append("-Username=""" + UserName + """ ")
            result.Append("-Password=""" + Password + """ ")
            result.Append("-SendFolder=""" + sendFolder + """ ")

            ' The option is added only when a backup path is set, with a trailing "/" appended;
            ' GetParam clears this path so the option is dropped for its upload.
            If Not String.IsNullOrEmpty(Upload_TempDirectoryBackupPath) Then
                result.Append("-BackupFolderPath=""" + Upload_TempDirectoryBackupPath + "/" + """ ")
            End If
            result.Append("-Filter=""" + filter + """ ")
            ' An empty dataFilesPath falls back to the XmlUpload file under LocalRootPath, the
            ' same default used by OpenFtpDataTable and SaveFtpDataTable, so the program and this
            ' class share one file.
            If Not String.IsNullOrEmpty(dataFilesPath) Then
                result.Append("-DataFilesPath=""" + dataFilesPath + """ ")
            Else
                result.Append("-DataFilesPath=""" + Path.GetStructurePath(StructureType.XmlUpload, GlobalConfiguration.LocalRootPath, "") + """ ")
            End If
            result.Append("-ServerFolder=""" + DefaultFolder + """ ")
            result.Append("-ServerPort=" + Port + " ")
            If Not String.IsNullOrEmpty(openUrl) Then
                result.Append("-OpenUrl=""" + openUrl + """ ")
            End If
            ' Boolean to Int32 gives 1 for True and 0 for False, so deleteFiles = True produces
            ' "-DeleteFiles=1 ".
            result.Append("-DeleteFiles=" + Convert.ToInt32(deleteFiles).ToString + " ")
            result.Append("-Skin=""" + DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName + """ ")
            ' -SendFile is "1" unless getFile is True, in which case it is "0"; SyncFiles always
            ' passes False here.
            Dim s As String = "1"
            If getFile Then s = "0"
            result.Append("-SendFile=""" + s + """ ")
            result.Append("-AutoStart" + "=""" + "1" + """ ")
            result.Append("-AuthMethod" + "=""" + CStr(AuthMethod) + """ ")
            Return result.ToString
        End Function
        ''' <summary>
        ''' Returns Nothing when any read fails, after capturing the exception.
        ''' </summary>
        Friend Function OpenFtpDataTable(ByVal xmlDataFilePath As String) As DataTable
            Try
                Dim newDataTable As New DataTable("FtpData")
                ' An empty path means the shared XmlUpload data file under LocalRootPath.
                If String.IsNullOrEmpty(xmlDataFilePath) Then xmlDataFilePath = Path.GetStructurePath(StructureType.XmlUpload, GlobalConfiguration.LocalRootPath, "")
                Dim pathSchema As String = Path.GetStructurePath(StructureType.ApplicationLocalConfig, "", "XmlFtpShema.xsd")
                ' When a separate schema file is present, it is applied once. The data file is
                ' then rewritten with the schema embedded and the schema file is deleted, so later
                ' calls take the Else branch and read the inline schema.
                If OEIO.File.Exists(pathSchema, True, True) Then
                    newDataTable.ReadXmlSchema(pathSchema)
                    newDataTable.ReadXml(xmlDataFilePath)
                    newDataTable.WriteXml(xmlDataFilePath, XmlWriteMode.WriteSchema)
                    OEIO.File.Delete(pathSchema, True, True)
                    Return newDataTable
                Else
                    ' Relies on the schema stored inside the file, which SaveFtpDataTable always
                    ' writes.
                    newDataTable.ReadXml(xmlDataFilePath)
                    Return newDataTable
                End If
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                Return Nothing
            End Try
        End Function
        Friend Function SaveFtpDataTable(ByVal ftpDataTable As DataTable, ByVal xmlDataFilePath As String) As Boolean
            Try
                If String.IsNullOrEmpty(xmlDataFilePath) Then xmlDataFilePath = Path.GetStructurePath(StructureType.XmlUpload, GlobalConfiguration.LocalRootPath, "")
                ' WriteSchema embeds the column types and primary key, which OpenFtpDataTable
                ' needs when no separate schema file exists.
                ftpDataTable.WriteXml(xmlDataFilePath, XmlWriteMode.WriteSchema)
                Return True
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
            ' Reached only after an exception was captured in the Try block.
            Return False
        End Function

        ''' <summary>
        ''' Builds an empty table with one row per file to transfer, keyed on LocalPath. Progress,
        ''' Retry and Success start at their initial values and are written back by the external
        ''' program.
        ''' </summary>
        Friend Function CreateFtpDataTable() As DataTable
            Dim result As New DataTable("FtpData")
            Dim primaryKeyColumn As New DataColumn("LocalPath", Type.GetType("System.String", False, True))
            result.Columns.Add(primaryKeyColumn)
            ' The primary key lets AddFtpDataTableRow detect duplicates with Rows.Contains and
            ' lets SendHostGetParam look up a row with Rows.Find.
            result.PrimaryKey = New DataColumn() {primaryKeyColumn}
            result.Columns.Add(New DataColumn("Index", Type.GetType("System.Int32", False, True)))
            result.Columns.Add(New DataColumn("Path", Type.GetType("System.String", False, True)))
            result.Columns.Add(New DataColumn("Size", Type.GetType("System.Int32", False, True)))
            result.Columns.Add(New DataColumn("Command", Type.GetType("System.String", False, True)))
            result.Columns.Add(New DataColumn("Progress", Type.GetType("System.Int32", False, True)))
            result.Columns.Add(New DataColumn("Retry", Type.GetType("System.Int32", False, True)))
            result.Columns.Add(New DataColumn("Success", Type.GetType("System.Boolean", False, True)))
            Return result
        End Function
        ''' <summary>
        ''' Adds one pending row; a duplicate local path is silently skipped, and any exception is
        ''' captured with the local path as context.
        ''' </summary>
        Friend Sub AddFtpDataTableRow(ByVal ftpDataTable As DataTable, ByVal localPath As String,
                                      ByVal path As String, ByVal command As String, Optional ByVal size As Integer = 0)
            Try
                Dim row As DataRow = ftpDataTable.NewRow
                ' An empty local path gets a fresh GUID as its key, so such rows never collide
                ' with each other.
                If String.IsNullOrEmpty(localPath) Then
                    row("LocalPath") = Guid.NewGuid.ToString
                Else
                    row("LocalPath") = localPath.Trim
                End If
                ' Index is one-based by position, so a table already holding 2 rows gives the new
                ' row Index 3.
                row("Index") = ftpDataTable.Rows.Count + 1
                row("Path") = path
                row("Size") = size
                row("Command") = command
                row("Progress") = 0
                row("Retry") = 0
                row("Success") = False
                ' Checked after the row is filled but before it is added, so a LocalPath already
                ' in the table leaves the table unchanged.
                If ftpDataTable.Rows.Contains(row("LocalPath")) Then Exit Sub
                ftpDataTable.Rows.Add(row)
            Catch ex As Exception
                OEBug.Capture(ex, True, True, localPath)
            End Try
        End Sub

#End Region

#Region "Download new Version"

#End Region

        ''' <summary>
        ''' Activated is True only when host name, user name, password and site URL are all
        ''' non-empty; clearing any one of them deactivates the connection.
        ''' </summary>
        Private Sub CheckActivated()
            If String.IsNullOrEmpty(_Hostname) OrElse String.IsNullOrEmpty(_Username) OrElse String.IsNullOrEmpty(_Password) OrElse String.IsNullOrEmpty(_WebSiteUrl) Then
                Activated = False
            Else
                Activated = True
            End If
        End Sub

        ''' <summary>
        ''' Prefixes the serial with "On_" for Online usage and with "Wo_" for any other usage, so
        ''' the same serial yields two distinct keys.
        ''' </summary>
        Friend Function GetSerialWithPrefix() As String
            If ConnectionUsage = Config.ConnectionUsage.Online Then
                Return "On_" & Serial
            Else
                Return "Wo_" & Serial
            End If
        End Function

        Public Overrides Function ToString() As String
            Return My.Resources.Text.MsgBox._0131 & " " & HostName
        End Function

        Friend Function GetParam() As Boolean
            ' The backup path is saved and cleared so that the script upload below runs without
            ' the -BackupFolderPath option; the Finally block restores it on every exit.
            Dim TempDirectoryBackupPath As String = Upload_TempDirectoryBackupPath
            Upload_TempDirectoryBackupPath = Nothing
            Try
                Dim fileHostGetParam As String = "hostGetParam.php"

                ' Step 1: upload the script from the application's Config folder and check that
                ' the external program marked it as successful.
                If Not SendHostGetParam(fileHostGetParam) Then
                    ' On any failure ManageErrorPhp ensures a "PhpVersion" entry exists, so
                    ' GetPhpVersion then returns an empty string instead of a stale value.
                    ManageErrorPhp()
                    _FTPError = False
                    Return False
                End If

                ' Step 2: the script is fetched from the site by plain concatenation, so a site
                ' URL of "site/" gives "site/hostGetParam.php".
                Dim url As String = WebSiteUrl & fileHostGetParam
                Dim hostGetParamResult As String = String.Empty
                ' The same dictionary is handed to both the download and CreateListParam;
                ' CreateListParam copies any entries into ListParam with a "[header]" prefix.
                Dim param As Dictionary(Of String, String) = New Dictionary(Of String, String)
                If Not GetHostGetParamResult(url, hostGetParamResult, param) Then
                    ManageErrorPhp()
                    _FTPError = False
                    Return False
                End If

                ' Step 3: the downloaded text must be a JSON object; otherwise the raw response is
                ' shown in the user error.
                If Not CreateListParam(hostGetParamResult, param) Then
                    OError.ShowUserError("01 4 0 22", hostGetParamResult, "", "")
                    ManageErrorPhp()
                    Return False
                End If

                _FTPError = False
                ' Called only after ListParam has been filled from the script output.
                PririRio.API.Hosting.ServerAnalyzer.GetAndShareServerParamsJSON(Me.WebSiteUrl, True)
                Return True
            Finally
                ' Runs after every Return above, including the failure paths.
                Upload_TempDirectoryBackupPath = TempDirectoryBackupPath
            End Try
        End Function

        ''' <summary>
        ''' Creates ListParam when missing and adds an empty "PhpVersion" entry without overwriting
        ''' an existing one.
        ''' </summary>
        Private Sub ManageErrorPhp()
            If ListParam Is Nothing Then ListParam = New Dictionary(Of String, String)
            If Not ListParam.ContainsKey("PhpVersion") Then
                ListParam.Add("PhpVersion", String.Empty)
            End If
        End Sub

        ''' <summary>
        ''' Returns an empty string when ListParam is missing or has no "PhpVersion" key.
        ''' </summary>
        Friend Function GetPhpVersion() As String
            If ListParam IsNot Nothing AndAlso ListParam.ContainsKey("PhpVersion") Then
                Return ListParam("PhpVersion")
            End If

            Return String.Empty
        End Function

        ''' <summary>
        ''' Downloads the URL into hostGetParamResult and maps the HTTP status to True only for 200
        ''' OK.
        ''' </summary>
        Private Function GetHostGetParamResult(ByVal url As String, ByRef hostGetParamResult As String, Optional ByVal headers As Dictionary(Of String, String) = Nothing) As Boolean
            Dim i As Integer
            Dim hostGetParamResultHttpStatus As Net.HttpStatusCode = WebElem.DownloadFile(url, hostGetParamResult, headers, Nothing)

            ' Forbidden responses are retried while i is 0 to 3: four more tries with a 2000 ms
            ' pause before each, so at most five downloads and about 8 seconds of waiting.
            While hostGetParamResultHttpStatus = Net.HttpStatusCode.Forbidden And i <= 3
                Various.Sleep(2000)
                hostGetParamResultHttpStatus = WebElem.DownloadFile(url, hostGetParamResult, headers, Nothing)
                i += 1
            End While

            ' Only NotFound shows a message naming the URL; every other non-OK status returns
            ' False silently.
            Select Case hostGetParamResultHttpStatus
                Case Net.HttpStatusCode.OK
                    Return True
                Case Net.HttpStatusCode.NotFound
                    Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0112, url), Modules.ModMsgBox.MsgBoxType.Err, "")
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        Private Function VerifConnect() As Boolean
        End Function


        ''' <summary>
        ''' Uploads one file through a one-row data table and the blocking external program, then
        ''' reports the Success flag that the program wrote back for that row.
        ''' </summary>
        Private Function SendHostGetParam(ByVal fileName As String) As Boolean
            ' The file is taken from the Config subfolder of the application folder, and that
            ' folder is passed as -SendFolder with the file name as -Filter.
            Dim pathConfigFolder As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(StructureType.Application, "", ""), "Config", "\"c)
            Dim ftpDataTable As DataTable = CreateFtpDataTable()
            AddFtpDataTableRow(ftpDataTable, Tools.Path.CombinePath(pathConfigFolder, fileName, "\"c), fileName, "Add", 0)
            ' The empty path makes the table go to the default XmlUpload file, the same file that
            ' SyncFilesWait receives through its empty dataFilesPath.
            SaveFtpDataTable(ftpDataTable, String.Empty)
            ' With getFile = False the program gets -SendFile="1", and deleteFiles = False gives
            ' -DeleteFiles=0.
            SyncFilesWait(pathConfigFolder, fileName, False, False, String.Empty)

            ' The table is re-read from disk because the external program updated the file, not
            ' the in-memory table.
            ftpDataTable = OpenFtpDataTable(String.Empty)
            Dim row As DataRow = ftpDataTable.Rows.Find(Tools.Path.CombinePath(pathConfigFolder, fileName, "\"c))
            ' Returns True only when the row was found by its LocalPath key and its Success column
            ' is True.
            If Not row Is Nothing AndAlso row.Item("Success") Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Trims the response in place, so the caller's variable, later shown in a user error,
        ''' holds the trimmed text.
        ''' </summary>
        Private Function CreateListParam(ByRef resultHostGetParam As String, Optional ByVal headers As Dictionary(Of String, String) = Nothing) As Boolean
            resultHostGetParam = resultHostGetParam.Trim

            ' A quick shape check: the text must start with "{" and end with "}" before any
            ' decoding is attempted.
            If Not resultHostGetParam.StartsWith("{") Or Not resultHostGetParam.EndsWith("}") Then
                Return False
            End If

            ' Every "[]" substring is removed from the text before it is decoded into a
            ' string-to-string dictionary.
            resultHostGetParam = resultHostGetParam.Replace("[]", "")
            Dim hostGetParamResultDic As New Dictionary(Of String, String)
            hostGetParamResultDic = WebElement.Utils.JsonDeSerializer(resultHostGetParam, GetType(Dictionary(Of String, String)))

            If hostGetParamResultDic Is Nothing Then
                Return False
            End If

            ' Each extra entry is stored under "[header]" plus its key, so key "X" becomes
            ' "[header]X" and cannot clash with a JSON key.
            If Not headers Is Nothing Then
                For Each myvar In headers
                    hostGetParamResultDic("[header]" & myvar.Key) = myvar.Value
                Next
            End If

            ' ListParam receives a copy made by Serialization.Clone, so later changes to the local
            ' dictionary do not reach it.
            ListParam = Serialization.Clone(Of Dictionary(Of String, String))(hostGetParamResultDic)
            Return True
        End Function

        ''' <summary>
        ''' Nothing assigned to a Date constant is Date's default value, Date.MinValue.
        ''' </summary>
        Private Const _NullDate As Date = Nothing

#End Region

    End Class

#End Region


End Namespace
