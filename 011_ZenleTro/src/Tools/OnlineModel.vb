Imports zenleTro.WebServiceModels
Imports System.Security.Cryptography
Imports System.IO
Imports System.Threading
Imports zenleTro.DB

Namespace Tools
  ''' <summary>
  ''' Interface to manage models on the server
  ''' </summary>
  Public Class OnlineModel

    ''' <summary>
    ''' Shared model for the startup flow, set by StartupModelInit and cleared by ResetStartupModel.
    ''' </summary>
    Public Shared StartupModel As OnlineModel = Nothing
    Private _ID As String = ""
    Private _Name As String = ""
    Private _Version As String = ""
    Private _URL As String = ""
    Private _DownloadURL As String = ""
    Private _ImageURL As String = ""
    Private _Description As String = ""
    Private _AsyncInProgress As Boolean = False
    Public Property ID As String
      Get
        Return _ID
      End Get
      Set(value As String)
        ' A new ID clears the name and failure state so that GetInfoOnce fetches again. The URLs
        ' and description are kept.
        If _ID <> value Then
          _Name = ""
          _LastFailed = False
          _LastErrorText = ""
        End If
        _ID = value
      End Set
    End Property
    Public ReadOnly Property Name
      Get
        Return _Name
      End Get
    End Property
    Public ReadOnly Property Version
      Get
        Return _Version
      End Get
    End Property
    Public ReadOnly Property URLView
      Get
        Return _URL
      End Get
    End Property
    Public ReadOnly Property URLDownload
      Get
        Return _DownloadURL
      End Get
    End Property
    Public ReadOnly Property ImageURL
      Get
        Return _ImageURL
      End Get
    End Property
    Public ReadOnly Property Description
      Get
        Return _Description
      End Get
    End Property
    Protected AThread As Thread = Nothing
    Private _MaxRequestDelay As Integer = 5000
    Public Property MaxRequestDelay
      Get
        Return _MaxRequestDelay
      End Get
      Set(value)
        ' Values below 10 ms are raised to 10. This is applied as the web service timeout when a
        ' load starts.
        If value < 10 Then value = 10
        _MaxRequestDelay = value
      End Set
    End Property
    Private _LastFailed As Boolean = False
    Private _LastErrorText As String = ""
    Protected WebServ As New zenleTro.WebServiceModels.Models
    Protected LastModelDetails As zenleTro.WebServiceModels.ModelDetails = Nothing


    ''' <summary>
    ''' Get startup model ID, if it is specified
    ''' </summary>
    ''' <param name="onlyId">do not load other info (just ID)</param>
    Public Shared Function GetStartupModelID(Optional ByVal onlyId As Boolean = True) As String
      'Transfer startup model info from infofile of startupmodel in RAM
      Dim info As String = ""
      ' The file sits in the system temp folder. If it is missing, "" is returned.
      Dim fNameInfo As String = "oe_model_openonfirstrun.txt"
      fNameInfo = OEIO.Path.GetTempPath() & fNameInfo
      Dim fInfoStartModel As New OEIO.FileInfo(fNameInfo)
      If Not (fInfoStartModel.Exists() = OESuccess.Yes) Then Return ""
      Using sr As New StreamReader(fNameInfo)
        If Not onlyId Then
          info = sr.ReadToEnd()
        Else
          ' With onlyId, only the first line is read.
          info = sr.ReadLine()
        End If
        sr.Close()
      End Using
      ' The file is deleted after reading, so a startup ID is used only once.
      fInfoStartModel.Delete()
      Return info
    End Function
    ''' <summary>
    ''' try to see if last uploaded model can be set as startup model (so we don't have to wait when it has already set clocal global var etc..)
    ''' </summary>
    Protected Shared Function TryLoadLastUploadedModelAsync() As OnlineModel
      Return Nothing
    End Function
    ''' <summary>
    ''' returns a web service model instance
    ''' </summary>
    ''' <param name="knownID">if specified the id of the idle known model instance</param>
    ''' <param name="tryLoadLastUploadedModel">if idle known model not specified: should startup just wait, or if there was no info about startup-model, go with last uploaded model</param>
    Public Shared Function StartupModelInit(Optional ByVal knownID As String = "", Optional ByVal tryLoadLastUploadedModel As Boolean = True) As OnlineModel
      Dim startupModelId As String = knownID
      If (String.IsNullOrEmpty(startupModelId)) Then
        startupModelId = GetStartupModelID()
      End If
      ' -> ALWAYS LOAD
      If String.IsNullOrEmpty(startupModelId) AndAlso Not tryLoadLastUploadedModel Then Return Nothing
      StartupModel = New OnlineModel(startupModelId)
      ' Starts the fetch without waiting. InitStartupModelNow does the waiting.
      StartupModel.GetInfoOnceAsync()
      Return StartupModel
    End Function

    ''' <summary>
    ''' start to load model async info, and then after some time wait its completion
    ''' </summary>
    Public Shared Function InitStartupModelNow() As OnlineModel
      'RAM transfer or get model info
      If StartupModel Is Nothing Then
        StartupModelInit()
      End If
      If StartupModel Is Nothing Then Return Nothing 'No startup model specified
      StartupModel.WaitEndAsync() 'wait end
      Return StartupModel
    End Function

    ''' <summary>
    ''' reset startupmodel value so the same startup model can be re-initialized
    ''' </summary>
    Public Shared Sub ResetStartupModel()
      If StartupModel IsNot Nothing Then StartupModel = Nothing
    End Sub


    ''' <summary>
    ''' @model id (or empty string, if startup model has to be selected. startup model is the last model committed, or is set by query string)
    ''' </summary>
    Public Sub New(Optional ByVal modelID As String = "")
      _ID = modelID
    End Sub

    ''' <summary>
    ''' Returns a boxed Boolean: True for null or empty.
    ''' </summary>
    Protected Shared Function S0(ByVal st As String) As Object
      Return String.IsNullOrEmpty(st)
    End Function


    ''' <summary>
    ''' Starts to load information about this model (optional callback is executed on complete).
    ''' call back these 3 properties: csName,csVersion,csPath (of callBackDelegate)
    ''' </summary>
    Protected Function LoadInfoAsync(Optional ByVal callBackDelegate As CallBack = Nothing) As Boolean

      Return StartAsync() 'queue this model load info

    End Function


    ''' <summary>
    ''' Gets information about a this model instance and caches it (without executing callback)
    ''' </summary>
    ''' <param name="maxDelay">maximum delay to wait (if not completed, try AsyncInProgress() )</param>
    ''' <param name="maxDelayIfFailedBefore">max delay if loading info has been completed, but partial info are loaded (will not find id, because of wrong password; which will not call again DB, but invoke info partially filled, but with name=nothing</param>
    Public Function GetInfoOnce(Optional ByVal maxDelay As Integer = 5000, Optional ByVal maxDelayIfFailedBefore As Integer = 1000) As Boolean
      ' After a failed load, the shorter delay is used.
      If _LastFailed Then
        maxDelay = maxDelayIfFailedBefore
      End If

      ' A non-empty name means the info is already loaded, so no request is made.
      If Not (String.IsNullOrEmpty(_Name)) Then Return True

      If Not GetInfoOnceAsync() Then Return False
      WaitEndAsync(maxDelay, maxDelayIfFailedBefore)

      ' False when the load is still running at timeout or has failed.
      Return Not String.IsNullOrEmpty(Name)
    End Function


    ''' <summary>
    ''' Get model info, cache it (in async mode)
    ''' </summary>
    Public Function GetInfoOnceAsync() As Boolean
      ' Starts a thread only when none is running and no name is loaded yet. Otherwise it reports
      ' True.
      If Not AsyncInProgress() AndAlso (String.IsNullOrEmpty(Name)) Then
        'Unless async is in progress (else LastFailed) start loading of server and return false (not load yet). else return true
        If Not LoadInfoAsync() Then
          Return False
        End If

      End If

      Return True
    End Function

    Public Function AsyncInProgress() As Boolean
      ' The flag covers the gap between Start and the thread becoming alive.
      Return _AsyncInProgress OrElse (AThread IsNot Nothing AndAlso AThread.IsAlive)
    End Function

    Protected Function StartAsync() As Boolean
      Try
        AThread = New Thread(New ParameterizedThreadStart(AddressOf ThreadRun))
        ' The worker runs in a single-threaded apartment.
        AThread.SetApartmentState(ApartmentState.STA)
        ' Set before Start so that AsyncInProgress is True at once.
        _AsyncInProgress = True
        AThread.Start(Nothing)
      Catch ex As Exception
        _AsyncInProgress = False
        Return False
      End Try
      Return True
    End Function

    Private Sub ThreadRun(param As Object)
      Try
        LastModelDetails = Nothing

        WebServ.Timeout = _MaxRequestDelay

        ' The language code is 1 for French and 2 for every other culture.
        Dim _language As Integer = 2
        If Common.ApplicationConfig.Culture.ToUpper() = "FR" Then _language = 1

        If String.IsNullOrEmpty(ID) Then
          Dim lastModel = WebServ.getLastIDModel
          ' Assigning through the ID property also clears the name and failure state.
          If lastModel > 0 Then ID = lastModel.ToString
        End If
        If Not String.IsNullOrEmpty(ID) Then
          ' A non-numeric ID makes Integer.Parse throw, which the catch below records as a
          ' failure.
          LastModelDetails = WebServ.getModelDetails2(Integer.Parse(ID), _language)
        End If
        ' A reply without IDModel counts as a failure.
        If LastModelDetails Is Nothing OrElse String.IsNullOrEmpty(LastModelDetails.IDModel) Then
          LastModelDetails = Nothing
          _LastFailed = True
          _LastErrorText = "Failed to download model info"
          Exit Try
        End If

        _LastFailed = False
        _LastErrorText = ""

        _Name = LastModelDetails.Title
        _URL = LastModelDetails.URL
        _DownloadURL = LastModelDetails.Path
        _ImageURL = LastModelDetails.DetailImagePath
        If _ImageURL IsNot Nothing AndAlso _DownloadURL IsNot Nothing AndAlso _ImageURL.StartsWith("~/") Then
          'convert image path to online instead of relative one
          Dim slashPos = _ImageURL.IndexOf("/", 2)
          Dim modelVersionS = _ImageURL.Substring(2, slashPos - 2)
          If Not S0(modelVersionS) Then
            slashPos = _DownloadURL.IndexOf("/" & modelVersionS & "/")
            If slashPos > 0 Then
              _ImageURL = _DownloadURL.Substring(0, slashPos + 1) & _ImageURL.Substring(2)
            End If
          End If
        End If

        _Version = "" 'Not yet accessible!
        _Description = LastModelDetails.Description

      Catch ex As ThreadAbortException
        ' An abort leaves the failure state untouched. Finally still clears the flag.
        Exit Sub
      Catch ex As Exception
        LastModelDetails = Nothing
        _LastFailed = True
        _LastErrorText = "Failed to establish connection, or other error, details: " & ex.ToString
      Finally
        _AsyncInProgress = False
      End Try
    End Sub

    Public Function WaitEndAsync(Optional ByVal maxDelay As Integer = 10000, Optional ByVal maxDelayIfFailedBefore As Integer = 1000) As Boolean
      If _LastFailed Then
        maxDelay = maxDelayIfFailedBefore
      End If

      Dim timeLeft As Integer = maxDelay
      ' The polling interval is maxDelay/10, clamped to 10..50 ms: 10000 gives 50, and 50 gives
      ' 10.
      Dim waitInterval As Integer = maxDelay \ 10
      If waitInterval > 50 Then waitInterval = 50 Else If waitInterval < 10 Then waitInterval = 10

      While timeLeft > 0
        ' timeLeft drops before each check, so the total wait stays within about maxDelay.
        timeLeft -= waitInterval
        If Not AsyncInProgress() Then Exit While
        Threading.Thread.Sleep(waitInterval)
      End While

      ' On timeout the thread keeps running. Only the result is False.
      If AsyncInProgress() Then Return False
      Return True

    End Function

    Public Function LastError() As String
      Return _LastErrorText
    End Function

    ''' <summary>
    ''' Starts to load information about this model (optional callback is executed on complete).
    ''' 
    ''' call back these 3 properties: csName,csVersion,csPath (of callBackDelegate)
    ''' </summary>
    Public Delegate Sub CallBack(ByVal model As OnlineModel)

    Private _TempModelPath As String = "" 'supposed to contain model path, after downloading
    Private _DownloadedZipFullName As String = "" 'supposed to contain model path, after downloading

    Private _UnzippedPath As String = "" 'Place where the unzip has been made

    ''' <summary>
    ''' Download zip file and unzip
    ''' </summary>
    Public Function DownloadAndUnzip() As String
      _TempModelPath = ""
      ' Fails when info was never loaded, that is, when the name or the download URL is empty.
      If Not DownloadZip() Then Return "" 'automatic error if returns false


      ' Unzipping runs under the wait form. On success, _TempModelPath holds the detected site
      ' root.
      If Not Frm.Wait.RunFunction(Of Boolean)(AddressOf UnzipModel, My.Resources.Text.Wait._0077) Then Return ""

      Return _TempModelPath

    End Function

    ''' <summary>
    ''' Download zip file, inside and returns whether it is good.
    ''' You can call LastError() in case the user is not online.
    ''' </summary>
    Protected Function DownloadZip() As Boolean

      If S0(_Name) OrElse S0(_DownloadURL) Then Return False

      If Not _Download(_DownloadURL) Then
        Return False
      End If

      If S0(_TempModelPath) Then Return False

      Return True
    End Function


    ''' <summary>
    ''' Download zip
    ''' </summary>
    ''' <param name="filePath">File path</param>
    Private Function _Download(ByVal filePath As String) As Boolean
      _TempModelPath = ""
      _DownloadedZipFullName = ""
      If S0(filePath) Then OError.ShowUserError("01 5 0 09") : Return False 'Bad argument filepath is empty or null !
      If String.Equals(filePath, "Default") Then
        _TempModelPath = Path.GetStructurePath(Enu.StructureType.WebSiteModelDefault)
        Return False
      End If

      ' Each download gets a new temp folder. The file keeps its server-side name.
      _TempModelPath = Path.CombinePath(Path.CreateTempFolder("none"), Path.GetFileOrFolderName(filePath))
      If Download.Start(filePath, _TempModelPath, True) Then
        _DownloadedZipFullName = _TempModelPath
        Return True
      Else
        _TempModelPath = String.Empty
        Return False
      End If
    End Function


    ''' <summary>
    ''' Unzip
    ''' </summary>
    Private Function UnzipModel() As Boolean
      _UnzippedPath = ""
      If String.IsNullOrEmpty(_TempModelPath) Then Return False
      Frm.Wait.SetText2(My.Resources.Text.Wait._0182)
      ' Backslashes are used from here on for the unzip and folder paths.
      _TempModelPath = Tools.Path.SlashConverter(_TempModelPath, "\"c)
      Dim parentFolder = Tools.Path.GetParentDirectory(_TempModelPath)
      ' Unzips next to the zip into a folder named after it without its extension:
      ' C:\t\x\model.zip goes to C:\t\x\model.
      Dim destFolder As String = Tools.Path.CombinePath(parentFolder, Tools.Path.GetFileOrFolderName(_TempModelPath, withExtenction:=False), "\"c)
      If Not OEIO.Directory.Exists(destFolder) Then OEIO.Directory.CreateDirectory(destFolder)
      _UnzippedPath = destFolder
      Frm.Wait.SetText2(My.Resources.Text.Wait._0183)

      If Tools.File.UnZip(_TempModelPath, destFolder) Then
        _TempModelPath = destFolder
      Else
        OError.ShowUserError("01 5 0 08")
        _TempModelPath = String.Empty
        Return False
      End If

      'Detecting whether the zip as a single root folder (it becomes the new  TempModelFolder else, it means that
      ' the website is contained into a another package (backup standard) so the webstruct matches with deeper folder
      Dim fileModelFound As Boolean = False
      Dim structuredDirFullName As String = _TempModelPath
      While Not fileModelFound
        Dim dirInfo As New OEIO.DirectoryInfo(structuredDirFullName)
        If Not dirInfo.Exists() Then
          _TempModelPath = String.Empty
          Return False
        End If

        For Each fInfo As OEIO.FileInfo In dirInfo.GetFiles()
          ' A ".ope" file marks the site root. The comparison is case-sensitive, and the file is
          ' deleted once found.
          If String.Equals(fInfo.Extension(), ".ope") Then
            _TempModelPath = dirInfo.FullName()
            fInfo.Delete()
            fileModelFound = True
            Exit While
          End If
        Next
        ' With no subfolders the search stops, and _TempModelPath stays the unzip folder.
        If dirInfo.GetDirectories().Length = 0 Then
          Exit While
        End If

        Dim dirStructureFound As Boolean = False
        For Each cDir As OEIO.DirectoryInfo In dirInfo.GetDirectories()
          ' A "WEFiles" or "Common" subfolder marks its parent as the root. Otherwise the search
          ' moves into the last listed subfolder.
          If String.Equals(cDir.Name(), "WEFiles") OrElse String.Equals(cDir.Name(), "Common") Then
            fileModelFound = True
            _TempModelPath = cDir.Parent().FullName()
            Exit While
          End If

          structuredDirFullName = cDir.FullName()
          dirStructureFound = True
        Next
        If Not dirStructureFound Then
          If String.Equals(dirInfo.FullName(), _TempModelPath) Then
            _DeleteTemp()
            OError.ShowUserError("01 5 0 08")
            Return False
          End If
        End If
      End While

      Return Not S0(_TempModelPath)
    End Function


    ''' <summary>
    ''' Delete the zip and the folder
    ''' </summary>
    Private Sub _DeleteTemp()
      'Delete the zip
      If Not S0(_DownloadedZipFullName) Then
        Dim fInfoZip As New OEIO.FileInfo(_DownloadedZipFullName)
        If fInfoZip.Exists() = OESuccess.Yes Then fInfoZip.Delete()
      End If

      'Delete the unzip folder
      If Not S0(_UnzippedPath) AndAlso System.IO.Directory.Exists(_UnzippedPath) Then
        ' Deletes recursively, including everything unzipped.
        System.IO.Directory.Delete(_UnzippedPath, True)
      End If
    End Sub

  End Class
End Namespace
