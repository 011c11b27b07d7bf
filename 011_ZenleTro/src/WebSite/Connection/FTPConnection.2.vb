Imports System.Net
Imports System.Threading
Imports System.Text
Imports ZenleTro.Tools
Imports System.Windows.Forms
Imports ZenleTro.WebSite.SiteMap
Imports ZenleTro.WebSite.Config
Imports ZenleTro.Update
Imports System.Runtime.InteropServices
Imports ZenleTro.WebConnection.DistantFiles
Imports ZenleTro.WebConnection.FtpBrowser

Namespace WebSite.Connection

''' <summary>
''' FTP publishing connection. Plain serial and password are NonSerialized; only the Encrypt* fields
''' and the other settings travel with serialization. Uploads are run by the external SyncFTP tool,
''' driven by a job table saved as XML.
''' </summary>
<Serializable()> _
Friend NotInheritable Class FTPConnection
    Inherits BrilavikConnection
    Implements ICloneable

    Private Const _NullDate As Date = #12:00:00 AM#

#Region " Private "
    Private _Hostname As String
    Private _Username As String
    Private _DefaultFolder As String = "/"
    ''' <summary>
    ''' Assigning 21 to a String field stores "21"; the Port getter parses it back.
    ''' </summary>
    Private _Port As String = 21
    Private _WebSiteUrl As String
    Private _UploadDirectory As String
    Private _LastUpdate As Date
    ''' <summary>
    ''' Not serialized; read it through Serial, which creates a GUID when this is empty.
    ''' </summary>
    <NonSerialized()> Private _Serial As String
    Private _EncryptSerial As String
    <NonSerialized()> Private _Password As String
    Private _EncryptPassword As String
    Private _IsOnlineConn As Boolean
    Private _AlreadyConnect As Boolean
    <NonSerialized()> Private _OnlineConnSync As Boolean
    <NonSerialized()> Private _TotalSizeToTransfert As Long = 0
    <NonSerialized()> Private _IsConnecting As Boolean
    <NonSerialized()> Private _WithSynchroLocal As Boolean = True
    <NonSerialized()> Private _ErrorConnect As Boolean

#End Region

    ''' <summary>
    ''' A new FTP connection starts inactive until host, user, password and URL are all set, and
    ''' counts as an online connection.
    ''' </summary>
    Public Sub New(ByVal ConnectionUsage As ConnectionUsage)
        MyBase.New(ConnectionUsage)
        Activated = False
        TypeConnection = BrilavikConnectionType.Ftp
        _IsOnlineConn = True
    End Sub

    Private ReadOnly Property AdvencedFTPConfig() As AdvencedFTPConfig
        Get
            Return ApplicationConfig.AdvencedFTPConfig
        End Get
    End Property


    ' <summary>
    ' Nom d'hôte du FTP
    ' </summary>
    Friend Property HostName() As String
        Get
            Return _Hostname
        End Get
        Set(ByVal Value As String)
            _Hostname = Value
            CheckActivated()
        End Set
    End Property

    ' <summary>
    ' Login du FTP
    ' </summary>
    Friend Property UserName() As String
        Get
            Return _Username
        End Get
        Set(ByVal Value As String)
            _Username = Value
            CheckActivated()
        End Set
    End Property

    Friend Property WebSiteUrl() As String
        Get
            Dim strRet As String = String.Empty
            ' Online connections append the server folder. Example: base "site" with DefaultFolder
            ' "/web" gives "site/web/"; offline gives "site/".
            If IsOnlineConn Then
                strRet = _WebSiteUrl & DefaultFolder
            Else
                strRet = _WebSiteUrl
            End If

            ' The result ends with "/" unless empty, so callers can append a file name directly,
            ' as GetParam does.
            If Not String.IsNullOrEmpty(strRet) AndAlso Not strRet.EndsWith("/") Then strRet = strRet & "/"
            Return strRet

        End Get
        Set(ByVal Value As String)
            _WebSiteUrl = Value
            CheckActivated()
        End Set
    End Property

    ' <summary>
    ' Dossier par défaut du serveur
    ' </summary>
    Friend Property DefaultFolder() As String
        Get
            ' The leading slash is added on read and stored back: "web" becomes "/web".
            If Not _DefaultFolder.StartsWith("/") Then _DefaultFolder = "/" & _DefaultFolder
            Return _DefaultFolder
        End Get
        Set(ByVal Value As String)
            ' Empty or Nothing means the server root.
            If String.IsNullOrEmpty(Value) Then Value = "/"
            _DefaultFolder = Value
        End Set
    End Property

    ' <summary>
    ' Numéro du port
    ' </summary>
    Friend Property Port() As String
        Get
            Dim intPort As String
            ' Any unparsable value, Nothing included, falls back to 21. " 8021 " reads as "8021";
            ' "abc" reads as "21".
            Try
                intPort = Integer.Parse(_Port)
            Catch
                intPort = 21
            End Try
            Return intPort
        End Get
        Set(ByVal Value As String)
            _Port = Value
        End Set
    End Property

    Friend Property OnlineConnSync() As Boolean
        Get
            Return _OnlineConnSync
        End Get
        Set(ByVal value As Boolean)
            _OnlineConnSync = value
        End Set
    End Property

    Friend WriteOnly Property WithSynchroLocal() As Boolean
        Set(ByVal value As Boolean)
            _WithSynchroLocal = value
        End Set
    End Property

    Friend Property IsOnlineConn() As Boolean
        Get
            Return _IsOnlineConn
        End Get
        Set(ByVal Value As Boolean)
            _IsOnlineConn = Value
        End Set
    End Property

    Friend Property AlreadyConnect() As Boolean
        Get
            Return _AlreadyConnect
        End Get
        Set(ByVal Value As Boolean)
            _AlreadyConnect = Value
        End Set
    End Property

    Friend ReadOnly Property IsConnecting() As Boolean
        Get
            Return _IsConnecting
        End Get
    End Property

    Friend Property UploadDirectory() As String
        Get
            ' Defaults lazily to the Upload structure path.
            If String.IsNullOrEmpty(_UploadDirectory) Then _UploadDirectory = Path.GetStructurePath(StructureType.Upload, "", "")
            Return _UploadDirectory
        End Get
        Set(ByVal Value As String)
            If String.IsNullOrEmpty(_UploadDirectory) Then _UploadDirectory = Path.GetStructurePath(StructureType.Upload, "", "")
            ' Stored with forward slashes whatever separator was passed.
            _UploadDirectory = Path.SlashConverter(Value, "/"c)
        End Set
    End Property

    Friend Property Serial() As String
        Get
            ' The first read on an empty serial creates and keeps a new GUID. The field is not
            ' serialized, so a deserialized instance gets a new one unless Serial is set.
            If String.IsNullOrEmpty(_Serial) Then _Serial = Various.CreateGUID()
            Return _Serial
        End Get
        Set(ByVal Value As String)
            _Serial = Value
        End Set
    End Property

    Friend Property EncryptSerial() As String
        Get
            Return _EncryptSerial
        End Get
        Set(ByVal Value As String)
            _EncryptSerial = Value
        End Set
    End Property

    ' <summary>
    ' Mot de passe du FTP
    ' </summary>
    Friend Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal Value As String)
            _Password = Value
            CheckActivated()
        End Set
    End Property

    Friend Property EncryptPassword() As String
        Get
            Return _EncryptPassword
        End Get
        Set(ByVal Value As String)
            _EncryptPassword = Value
        End Set
    End Property

    Friend Property LastUpdate() As Date
        Get
            Return _LastUpdate
        End Get
        Set(ByVal Value As Date)
            _LastUpdate = Value
        End Set
    End Property

    Friend ReadOnly Property ErrorConnect() As Boolean
        Get
            Return _ErrorConnect
        End Get
    End Property

    Friend Overloads Function Clone() As Object
        ' Serial, Password and OnlineConnSync are NonSerialized, so they are set on the copy
        ' explicitly. Reading Serial here creates it first if empty, so source and copy share the
        ' same value.
        Dim objFTPCon As FTPConnection = CType(Serialization.Clone(Me), FTPConnection)
        objFTPCon.Serial = Serial
        objFTPCon.Password = Password
        objFTPCon.OnlineConnSync = OnlineConnSync
        Return objFTPCon
    End Function

    ''' <summary>
    ''' ICloneable entry point; delegates to the typed Clone.
    ''' </summary>
    Private Overloads Function Clone1() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function

    ' <summary>
    ' Libère les éléments managés par cet objet.
    ' </summary>
    Friend Overrides Sub Dispose()
        ' Clears settings and credentials; Port reads back as "21" afterwards.
        MyBase.Dispose()
        _Hostname = Nothing
        _Username = Nothing
        _Password = Nothing
        _DefaultFolder = Nothing
        _Port = Nothing
        _WebSiteUrl = Nothing
        _TotalSizeToTransfert = 0
        _IsOnlineConn = False
        _OnlineConnSync = False
        _WebSiteUrl = Nothing
        _UploadDirectory = Nothing
        _Serial = Nothing
        _LastUpdate = Nothing
    End Sub

    ''' <summary>
    ''' These file operations do no work for an FTP connection and return Nothing or OESuccess.No.
    ''' Transfers go through SyncFiles and SyncFilesWait.
    ''' </summary>
    Friend Overrides Function MoveElement(ByVal RelativePath As String, _
                                          ByVal AbsolutePath As String, _
                                          ByVal Direction As ActionDirection, _
                                          ByVal WithShowing As Boolean, _
                                          ByVal WithSynchro As Boolean, _
                                          ByVal WithCheck As Boolean, _
                                          ByVal WithRecusive As Boolean) As List(Of String)
        Return Nothing
    End Function

    Friend Overrides Function MoveElement(ByVal ElementList As List(Of InfoFile), _
                                          ByVal Direction As ActionDirection, _
                                          ByVal WithShowing As Boolean, _
                                          ByVal WithSynchro As Boolean, _
                                          ByVal WithCheck As Boolean, _
                                          ByVal WithRecusive As Boolean) As List(Of String)
        Return Nothing
    End Function

    Friend Overrides Function MoveConfigFile(ByVal TypeConfig As StructureType, _
                                             ByVal LocalRoot As String, _
                                             ByVal Direction As ActionDirection) As Boolean
        ' Return Nothing from a Boolean function yields False.
        Return Nothing
    End Function

    Friend Overrides Function SynchroServerToLocal(ByRef listElementToGet As List(Of InfoFile), _
                                                   ByVal FolderPath As String, _
                                                   ByVal LocConnection As LocalConnection, _
                                                   ByVal WithRecusive As Boolean) As List(Of String)
        Return Nothing
    End Function

    Friend Overrides Function FileNameExist(ByVal FilePath As String, Optional ByVal ExactName As Boolean = False) As OESuccess
        Return OESuccess.No
    End Function

    Friend Overrides Function GetFileDateTime(ByVal path As String) As Date
        ' Nothing as a Date is 1/1/0001 midnight, the same value as _NullDate.
        Return Nothing
    End Function

    Friend Overrides Function GetFileLenght(ByVal path As String) As Long
        Return Nothing
    End Function

    Friend Overrides Function Duplicate(ByVal sourcePath As String, _
                                        ByVal DestinationPath As String) As OESuccess
        Return OESuccess.No
    End Function

    Friend Overrides Function Create(ByVal ElementPath As String) As InfoFile
        Return Nothing
    End Function

    Friend Overrides Function Delete(ByVal elementPath As String) As OESuccess
        Return OESuccess.No
    End Function

    Friend Overrides Function Rename(ByVal OldElementPath As String, _
                                     ByVal NewElementPath As String) As InfoFile
        Return Nothing
    End Function

    Friend Overrides Function Exist(ByVal ElementPath As String) As OESuccess
        Return OESuccess.No
    End Function

    Friend Overrides Function ReadFile(ByVal FilePath As String) As List(Of String)
        Return Nothing
    End Function

    Friend Overrides Function WriteFile(ByVal FilePath As String, ByVal Content As String) As OESuccess
        Return OESuccess.No
    End Function

    Friend Overrides Function LockConfig(ByVal TypeConfig As StructureType) As OESuccess
        Return OESuccess.No
    End Function

    Friend Overrides Function UnLockConfig(ByVal TypeConfig As StructureType) As OESuccess
        Return OESuccess.No
    End Function

    Friend Overrides Function IsLockConfig(ByVal TypeConfig As StructureType) As Lock.LockContent
        Return Nothing
    End Function

    Friend Overrides Function Test() As Boolean
        Return Nothing
    End Function

    ''' <summary>
    ''' True when any process named SyncFTP is running, including instances not started here.
    ''' Otherwise the function ends without a Return and yields False.
    ''' </summary>
    Friend Function SyncFilesExiste() As Boolean
        Dim p() As Process = Process.GetProcessesByName("SyncFTP")
        If p.Length > 0 Then Return True
    End Function

    ''' <summary>
    ''' Blocks until SyncFTP exits. True only means the tool ran; its exit code is not read, so
    ''' per-file results must be taken from the job table, as SendHostGetParam does.
    ''' </summary>
    Friend Function SyncFilesWait(ByVal SendFolder As String, _
                                    ByVal Filter As String, _
                                    ByVal DeleteFiles As Boolean) As Boolean
        Try
            Dim objProc As New Process()
            objProc.StartInfo.FileName = Path.GetStructurePath(StructureType.Application, "", "SyncFTP.exe")
            objProc.StartInfo.Arguments = CreateProcessParam(SendFolder, Filter, DeleteFiles, String.Empty)
            objProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            objProc.Start()
            objProc.WaitForExit()
            objProc.Close()
            Return True
        Catch ex As Exception
            ' Logged; the function then yields False.
            OEBug.Capture(ex, True, True, "")
        End Try
    End Function

    ''' <summary>
    ''' Starts SyncFTP and returns at once without waiting. The site URL is passed for opening only
    ''' when AppPrevisuAfterUpload is set.
    ''' </summary>
    Friend Function SyncFiles(ByVal SendFolder As String, _
                              ByVal Filter As String, _
                              ByVal DeleteFiles As Boolean) As Boolean
        Dim OpenUrl As String = String.Empty
        Try
            If ApplicationConfig.AppPrevisuAfterUpload Then
                OpenUrl = WebSiteUrl
            End If
            Dim objProc As New Process()
            objProc.StartInfo.FileName = Path.GetStructurePath(StructureType.Application, "", "SyncFTP.exe")
            objProc.StartInfo.Arguments = CreateProcessParam(SendFolder, Filter, DeleteFiles, OpenUrl)
            objProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            objProc.Start()
            Return True
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try
    End Function

    ''' <summary>
    ''' Builds the SyncFTP command line. Text values are wrapped in double quotes; port and delete
    ''' flag are not. Example tail: -ServerPort=21 -DeleteFiles=1 -Skin="..." -AutoStart=1.
    ''' </summary>
    Private Function CreateProcessParam(ByVal SendFolder As String, _
                                        ByVal Filter As String, _
                                        ByVal DeleteFiles As Boolean, _
                                        ByVal OpenUrl As String) As String
        Dim strb As New StringBuilder
        strb.Append("-Hostname=""" & HostName & """ ")
        strb.Append("-Username=""" & UserName & """ ")
        strb.Append("-Password=""" & Password & """ ")
        strb.Append("-SendFolder=""" & SendFolder & """ ")
        strb.Append("-Filter=""" & Filter & """ ")
        ' The same XmlUpload file that OpenFtpDataTable and SaveFtpDataTable use, so the job table
        ' is exchanged with the tool through it.
        strb.Append("-DataFilesPath=""" & Path.GetStructurePath(StructureType.XmlUpload, GlobalConfiguration.LocalRootPath, "") & """ ")
        strb.Append("-ServerFolder=""" & DefaultFolder & """ ")
        strb.Append("-ServerPort=" & Port & " ")
        If Not String.IsNullOrEmpty(OpenUrl) Then strb.Append("-OpenUrl=""" & OpenUrl & """ ")
        ' The Boolean is passed as 0 or 1.
        strb.Append("-DeleteFiles=" & Convert.ToInt32(DeleteFiles) & " ")
        ' Passes the active DevExpress skin name to the tool.
        strb.Append("-Skin=""" & DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName & """ ")
        strb.Append("-AutoStart=1")
        Return strb.ToString()
    End Function

    ''' <summary>
    ''' Loads the job table; returns Nothing on any error.
    ''' </summary>
    Friend Function OpenFtpDataTable() As DataTable
        Try
            Dim dt As New DataTable("FtpData")
            Dim strSyncFilesDataPath As String = Path.GetStructurePath(StructureType.XmlUpload, GlobalConfiguration.LocalRootPath, "")
            Dim strConfigSchemaPath As String = Path.GetStructurePath(StructureType.ApplicationLocalConfig, "", "XmlFtpShema.xsd")
            ' When the separate schema file exists, the schema is read first so ReadXml loads
            ' typed columns. The data file is then rewritten with the schema embedded and the
            ' schema file deleted, so later calls take the plain ReadXml path below.
            If OEIO.File.Exists(strConfigSchemaPath, True, True) Then
                dt.ReadXmlSchema(strConfigSchemaPath)
                dt.ReadXml(strSyncFilesDataPath)
                dt.WriteXml(strSyncFilesDataPath, XmlWriteMode.WriteSchema)
                OEIO.File.Delete(strConfigSchemaPath, True, True)
                Return dt
            End If
            dt.ReadXml(strSyncFilesDataPath)
            Return dt
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
            Return Nothing
        End Try
    End Function

    Friend Function SaveFtpDataTable(ByVal FtpDataTable As DataTable) As Boolean
        Try
            Dim strSyncFilesDataPath As String = Path.GetStructurePath(StructureType.XmlUpload, GlobalConfiguration.LocalRootPath, "")
            ' Embeds the schema, which the plain ReadXml in OpenFtpDataTable relies on for column
            ' types. Overwrites the whole file; returns False on error.
            FtpDataTable.WriteXml(strSyncFilesDataPath, XmlWriteMode.WriteSchema)
            Return True
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try
    End Function

    ''' <summary>
    ''' New job table. LocalPath is the primary key, so a local path appears at most once.
    ''' AddFtpDataTableRow and SendHostGetParam address the columns by name, "Progess" included.
    ''' </summary>
    Friend Function CreateFtpDataTable() As DataTable
        Dim dt As New DataTable("FtpData")
        Dim dcName As New DataColumn("LocalPath", System.Type.GetType("System.String", False, True))
        dt.Columns.Add(dcName)
        dt.PrimaryKey = New DataColumn() {dcName}
        dt.Columns.Add(New DataColumn("Index", System.Type.GetType("System.Int32", False, True)))
        dt.Columns.Add(New DataColumn("Path", System.Type.GetType("System.String", False, True)))
        dt.Columns.Add(New DataColumn("Size", System.Type.GetType("System.Int32", False, True)))
        dt.Columns.Add(New DataColumn("Command", System.Type.GetType("System.String", False, True)))
        dt.Columns.Add(New DataColumn("Progess", System.Type.GetType("System.Int32", False, True)))
        dt.Columns.Add(New DataColumn("Retry", System.Type.GetType("System.Int32", False, True)))
        dt.Columns.Add(New DataColumn("Success", System.Type.GetType("System.Boolean", False, True)))
        Return dt
    End Function

    Friend Sub AddFtpDataTableRow(ByVal FtpDataTable As DataTable, _
                                  ByVal LocalPath As String, _
                                  ByVal Path As String, _
                                  ByVal Command As String, _
                                  Optional ByVal Size As Integer = 0)
        Try
            Dim R As DataRow = FtpDataTable.NewRow
            ' An empty local path gets a new GUID so the key is never null and does not clash.
            If String.IsNullOrEmpty(LocalPath) Then
                R("LocalPath") = System.Guid.NewGuid.ToString
            Else
                R("LocalPath") = LocalPath.Trim
            End If
            ' 1-based position: the first row gets Index 1.
            R("Index") = FtpDataTable.Rows.Count + 1
            R("Path") = Path
            R("Size") = Size
            R("Command") = Command
            R("Progess") = 0
            R("Retry") = 0
            R("Success") = False
            If FtpDataTable.Rows.Contains(R) Then Exit Sub
            FtpDataTable.Rows.Add(R)
        Catch ex As Exception
            ' Rows.Add throws on a duplicate LocalPath key. That and any other failure is logged
            ' with the local path, and no row is added.
            OEBug.Capture(ex, True, True, LocalPath)
        End Try
    End Sub

    ''' <summary>
    ''' Activated is true only when host name, user name, password and site URL are all non-empty;
    ''' port and folder are not checked. Only the setters of those four call this, so setting
    ''' EncryptPassword alone does not change Activated.
    ''' </summary>
    Private Sub CheckActivated()
        If Not String.IsNullOrEmpty(_Hostname) AndAlso _
           Not String.IsNullOrEmpty(_Username) AndAlso _
           Not String.IsNullOrEmpty(_Password) AndAlso _
           Not String.IsNullOrEmpty(_WebSiteUrl) Then
            Activated = True
        Else
            Activated = False
        End If
    End Sub

    Friend Function GetSerialWithPrefix() As String
        ' "On_" for Online usage, "Wo_" for any other usage, followed by the serial.
        If ConnectionUsage = WebSite.Config.ConnectionUsage.Online Then
            Return "On_" & Serial
        Else
            Return "Wo_" & Serial
        End If
    End Function

    Public Overrides Function ToString() As String
        Return My.Resources.Text.MsgBox._0131 & " " & HostName
    End Function

    ''' <summary>
    ''' Reads host parameters in three steps. It uploads hostGetParam.php and waits for the upload
    ''' to finish, requests the script over HTTP under WebSiteUrl, then parses the JSON answer into
    ''' ListParam. The upload must finish before the request, hence the waiting sync. On any failure
    ''' PhpVersion is made present, so GetPhpVersion returns an empty string.
    ''' </summary>
    Friend Function GetParam() As Boolean
        Frm.WaitOpen(My.Resources.Text.Wait._0133, Frm.WaitIconType.Loading, True)

        Dim NamePhp As String = "hostGetParam.php"
        If Not SendHostGetParam(NamePhp) Then
            ManageErrorPhp()
            Return False
        End If

        Frm.WaitSetProgressBarsVisibility(False)
        Frm.WaitSetFileName("")
        Frm.WaitSetText2("")

        ' WebSiteUrl ends with "/". For online connections it includes DefaultFolder, the same
        ' folder passed to the upload as ServerFolder.
        Dim strUrl As String = WebSiteUrl & NamePhp
        Dim HostGetParamResult As String = String.Empty
        If Not GetHostGetParamResult(strUrl, HostGetParamResult) Then
            ManageErrorPhp()
            Return False
        End If

        If Not CreateListParam(HostGetParamResult) Then
            ' Shows the answer after "[]" removal, since CreateListParam changes it by reference.
            OError.ShowUserError("01 4 0 22", HostGetParamResult, "", "")
            ManageErrorPhp()
            Return False
        End If
        Return True
    End Function

    Private Sub ManageErrorPhp()
        ' Adds an empty PhpVersion only when absent, so a value from an earlier successful run is
        ' kept.
        If Not ListParam.ContainsKey("PhpVersion") Then ListParam.Add("PhpVersion", String.Empty)
    End Sub

    Friend Function GetPhpVersion() As String
        If ListParam.ContainsKey("PhpVersion") Then
            Return ListParam("PhpVersion")
        Else
            Return String.Empty
        End If
    End Function

    Private Function GetHostGetParamResult(ByVal url As String, ByRef HostGetParamResult As String) As Boolean
        Dim Result As Net.HttpStatusCode = WebElem.DownloadFile(url, HostGetParamResult)
        Dim i As Integer
        ' Retries only on 403, every 2 seconds. i starts at 0 and the loop runs while i <= 3, so
        ' there are at most 4 retries, 5 requests and about 8 seconds of waiting.
        While Result = Net.HttpStatusCode.Forbidden And i <= 3
            Various.Sleep(2000)
            Result = WebElem.DownloadFile(url, HostGetParamResult)
            i += 1
        End While

        ' The wait dialog is closed before any message box appears.
        Frm.WaitClose()
        ' 404 shows a message naming the URL. Any status other than 200 or 404 fails without a
        ' message.
        Select Case Result
            Case System.Net.HttpStatusCode.NotFound
                Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0112, url), Modules.ModMsgBox.MsgBoxType.Err, "")
                Return False
            Case System.Net.HttpStatusCode.OK
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Uploads one file from the application Config folder through a one-row "Add" job. It then
    ''' reloads the table the tool updated and checks that row's Success flag. Saving replaces any
    ''' job table already in the XmlUpload file.
    ''' </summary>
    Private Function SendHostGetParam(ByVal FileName As String) As Boolean
        Dim strVirtualPathConfig As String = Path.CombinePath(Path.GetStructurePath(StructureType.Application, "", ""), "Config", "\"c)
        Dim dtFTP As DataTable = CreateFtpDataTable()
        AddFtpDataTableRow(dtFTP, Path.CombinePath(strVirtualPathConfig, FileName, "\"c), FileName, "Add", 0)
        SaveFtpDataTable(dtFTP)
        SyncFilesWait(strVirtualPathConfig, FileName, False)
        dtFTP = OpenFtpDataTable()
        ' Looked up by the same combined path used as LocalPath when the row was added; the two
        ' must match.
        Dim FtpResult As DataRow = dtFTP.Rows.Find(Path.CombinePath(strVirtualPathConfig, FileName, "\"c))
        ' A missing row or a False Success yields False, as there is no explicit Return.
        If Not FtpResult Is Nothing AndAlso _
           FtpResult("Success") Then
            Return True
        End If
    End Function

    Private Function CreateListParam(ByRef ResultHostGetParam As String) As Boolean
        ' Changes the caller's string too (ByRef).
        ResultHostGetParam = ResultHostGetParam.Replace("[]", "")
        ' Output starting with "<br" or "<?" is taken as not being a JSON answer.
        If ResultHostGetParam.StartsWith("<br") Then Return False
        If ResultHostGetParam.StartsWith("<?") Then Return False
        Dim obj As New Dictionary(Of String, String)
        obj = WebElement.Utils.JsonDeSerializer(ResultHostGetParam, GetType(Dictionary(Of String, String)))
        ' Anything that does not deserialize to a string dictionary fails.
        If obj Is Nothing Then Return False
        ' ListParam gets a copy, replacing all earlier entries.
        ListParam = CType(Serialization.Clone(obj), Dictionary(Of String, String))
        Return True
    End Function

    Friend Overrides Function GetListAssociateFile(ByVal DatPath As String, _
                                                   Optional ByVal FiltreExtension As String = "") As String()
        Return Nothing
    End Function

    Friend Overrides Function IsAssociatFile(ByVal Path As String) As OESuccess
        Return OESuccess.No
    End Function

    Friend Overrides Function GetListFolder(ByVal FolderPath As String) As String()
        Return Nothing
    End Function

    Friend Overrides Function GetListFile(ByVal FolderPath As String, Optional ByVal searchPattern As String = "") As String()
        Return Nothing
    End Function

    Friend Overrides Function GetListElement(ByVal FolderParentPath As String, Optional ByVal SearchPattern As String = "", Optional ByVal IsRecursive As Boolean = False, Optional ByVal WithBrilavikFolder As Boolean = False) As FilesMap
        Return Nothing
    End Function

    Friend Overrides Function GetSiteMap() As FilesMap
        Return Nothing
    End Function

    Friend Overrides Function RefreshSiteMap() As FilesMap
        Return Nothing
    End Function

    Friend Overrides Function GetPropertiesInfos(ByVal ElementPath As String, _
                                                  ByRef UpdateDate As Date, _
                                                  ByRef TotalLenght As Long, _
                                                  ByRef LightLenght As Long, _
                                                  ByRef PageCount As Short, _
                                                  ByRef FolderCount As Short) As List(Of String)
        Return Nothing
    End Function

End Class


End Namespace
