' Collects the choices of a new-site wizard and turns them into a project on disk. The wizard
' fills in the project name, local folder, language, work type and startup model through the Xt…
' methods, then calls XtDoCreate. XtDoCreate validates the page and builds a GlobalConfig in
' _Action. It then tries the online startup model; if that does not finish, it falls back to the
' built-in default model. Either path saves the system config inside a wait window, then goes
' through ImportModel to EndCreate, which copies the model, saves site and user config, exports
' team-work projects and opens the site. On any failing step, CancelCreateProject empties the
' local root folder.
Imports zenleTro.Tools
Imports zenleTro.WebSite

Namespace WebSite
Friend Class NewProjectCreateActions
#Region "Variable privée"

    ''' <summary>
    ''' Built by _Action and used by every later creation step (StartCreatingProject, EndCreate,
    ''' ExportTeamWorkProject, CancelCreateProject), so those steps need _Action to have run first.
    ''' </summary>
    Private _TempGlobalConf As Config.GlobalConfig
    Private _SelectedModel As ModelItem
    Private _TeamConfig As Enu.TeamWorkConfiguration
    Private _PassWordProtected As Boolean
    Private _ConfigureOnlineConnection As Boolean
    Private _TempModelPath As String
    ''' <summary>
    ''' Re-entry guard for the two creation launchers. Once LoadStartupModel or
    ''' _LaunchCreationWithDefaultModel sets it, the other one returns without creating anything
    ''' until XtDoCreate or _Init resets it.
    ''' </summary>
    Private _tempCreate As Boolean
    Private _OnlineModel As OnlineModel
    ''' <summary>
    ''' When True, LoadStartupModel returns False and _PrepareStartupModel skips fetching model
    ''' info, so creation goes through the default model.
    ''' </summary>
    Private _OfflineMode As Boolean
    ''' <summary>
    ''' Set when the user declines team work or when opening the created site fails. XtDoCreate
    ''' returns the negation of this flag.
    ''' </summary>
    Private _UserTerminated As Boolean
    Private _NewModelName As String

    Private _AssistantLocal As PCAssistLocal
    Private _LangList As List(Of TLangData)
    ''' <summary>
    ''' Index into _LangList. _Action reads _LangList(_LangSelected) without a range check, so it
    ''' must point at an existing entry before creation starts.
    ''' </summary>
    Private _LangSelected As Integer
    Private _TeamWork As Boolean

    ''' <summary>
    ''' The setter does nothing when the value is unchanged. It stores names even when they fail
    ''' ValidName, but refreshes the assistant's default path only for valid names.
    ''' </summary>
    Public Property ProjName() As String
        Get
            Return _ProjName
        End Get
        Set(v As String)
            If _ProjName Is Nothing OrElse _ProjName <> v Then
                Dim tempOldName As String = _ProjName
                _ProjName = v
                If ValidName(v) Then
                    ' Must follow the assignment above, since _CreateDefaultPath("") falls back to
                    ' ProjName. The old and new names are passed to DefaultPath of the
                    ' PCAssistLocal instance.
                    AssistantLocal.DefaultPath(tempOldName, _ProjName) = _CreateDefaultPath("")
                End If
            End If
        End Set
    End Property
    Private _ProjName As String

    ''' <summary>
    ''' Created lazily, so reading this property never returns Nothing unless Nothing was assigned
    ''' through the setter.
    ''' </summary>
    Public Property AssistantLocal() As PCAssistLocal
        Get
            If _AssistantLocal Is Nothing Then
                _AssistantLocal = New PCAssistLocal
            End If
            Return _AssistantLocal
        End Get
        Set(v As PCAssistLocal)
            _AssistantLocal = v
        End Set
    End Property
#End Region

    'choix bureautique/site
    'nom et configuration projet
    'choix bureatique : photoshop/indesign/...  ou webdev 

    ''' <summary>
    ''' init create varaible
    ''' </summary>
    Private Sub _Init()
        ' Connection to the default web-site folder, used to find a free folder name for the
        ' proposed project.
        Dim tempLocalConn As New Connection.LocalConnection(Config.ConnectionUsage.Work, Path.GetStructurePath(Enu.StructureType.DefaultWebSiteFolder, "", ""))

        ' Assigning through the property also updates the assistant's default path when the name
        ' is valid; the next line sets it again with Nothing for the old and new names.
        ProjName = Path.SearchFolderName("", tempLocalConn, My.Resources.Text.Control._0001)

        AssistantLocal.DefaultPath(Nothing, Nothing) = _CreateDefaultPath("")

        'init langList
        If _LangList Is Nothing Then
            _LangList = New List(Of TLangData)()
        Else
            _LangList.Clear()
        End If
        _LoadListLanguage()

        _tempCreate = False
    End Sub

    ''' <summary>
    ''' Fills _LangList from the Language table of Config\Flag.xml and picks the entry matching the
    ''' system culture. The full culture name is tried first, then its two-letter code, then "EN".
    ''' </summary>
    Private Sub _LoadListLanguage()
        Dim tempIsFound As Boolean
        Dim tempDSLang As DataSet
        Dim tempIndex As Integer = 0

        tempDSLang = New DataSet()
        tempDSLang.ReadXml(Path.CombinePath(Path.GetStructurePath(Enu.StructureType.Application, "", ""), "Config\Flag.xml", "\"c))

        Dim tempName As String
        Dim tempDTLang As DataTable = tempDSLang.Tables("Language")
        Dim tempDefaultIndex As Integer = 0

        'create link between name and language
        tempName = Common.ApplicationConfig.SysCulture.ToString().ToUpper()
        ' Looks for an exact match of the upper-cased full culture name (such as "FR-FR") in the
        ' Code column; Equals is case-sensitive here.
        For Each row As Object In tempDTLang.Rows
            If tempName.Equals(row.item("Code")) Then
                tempIsFound = True
                Exit For
            End If
        Next

        ' With no full-name match, the two-letter ISO code is used instead, for example "FR-CA"
        ' becomes "FR".
        If tempIsFound = False Then
            tempName = Common.ApplicationConfig.SysCulture.TwoLetterISOLanguageName.ToUpper()
        End If

        If String.IsNullOrEmpty(tempName) Then
            tempName = "EN"
        End If
        tempName = tempName.ToUpper()

        _LangSelected = -1

        ' Each row adds one TLangData, so list indexes match row order. Both the default row and
        ' the selected row are the last rows that qualify.
        For Each row As Object In tempDTLang.Rows
            Dim tempLangName As String = row.item("Name")
            ' The display name is localized only when tempName is exactly "FR", which happens only
            ' when the full culture name had no match in the first loop.
            If tempName = "FR" AndAlso tempLangName.StartsWith("French") Then
                tempLangName = tempLangName.Replace("French", "Français")
            End If

            _LangList.Add(New TLangData(tempLangName, row.item("Code"), My.Resources.Image.Flag.ResourceManager.GetObject(row.Item("Flag")), My.Resources.Image.Flag32.ResourceManager.GetObject(row.Item("Flag"))))

            ' Any row with a non-null "default" value becomes the fallback; with no such row the
            ' fallback stays at index 0.
            If IsDBNull(row.item("default")) = False Then
                tempDefaultIndex = tempIndex
            End If
            If IsDBNull(row.item("code")) = False Then
                If row.item("code").ToUpper() = tempName Then
                    _LangSelected = tempIndex
                End If
            End If
            tempIndex += 1
        Next

        ' No row code matched the chosen code, so the row marked default is used.
        If _LangSelected < 0 Then
            _LangSelected = tempDefaultIndex
        End If
    End Sub

    ''' <summary>
    ''' Builds "&lt;default web-site folder&gt;/&lt;name&gt;". An empty argument falls back to
    ''' ProjName, and an empty ProjName gives String.Empty.
    ''' </summary>
    Private Function _CreateDefaultPath(Optional ByVal folderName As String = "") As String
        If String.IsNullOrEmpty(folderName) Then
            folderName = ProjName
        End If

        If String.IsNullOrEmpty(folderName) Then
            Return String.Empty
        Else
            Return Path.CombinePath(Path.GetStructurePath(Enu.StructureType.DefaultWebSiteFolder, "", ""), folderName, "/"c)
        End If
    End Function

    ''' <summary>
    ''' change class to fit with last select option
    ''' </summary>
    ''' <param name="isTeamWork"></param>
    ''' <remarks></remarks>
    Public Sub ChangeWorkType(ByVal isTeamWork As Boolean)
        ' Both branches choose the Independent team configuration; team work also turns on
        ' password protection and online-connection setup, which later make _Action return
        ' OkPartialCreation.
        If isTeamWork Then
            _TeamConfig = Enu.TeamWorkConfiguration.Independent
            _PassWordProtected = True
            _ConfigureOnlineConnection = True
        Else
            _TeamConfig = Enu.TeamWorkConfiguration.Independent
            _PassWordProtected = False
            _ConfigureOnlineConnection = False
        End If

        _TeamWork = isTeamWork

        ' Releases a config built by an earlier _Action call. The field keeps its reference, and
        ' _Action replaces it on the next run.
        If _TempGlobalConf IsNot Nothing Then
            _TempGlobalConf.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Outcome of _Action. Only OkComplete means the online model finished the creation; XtDoCreate
    ''' treats OkPartialCreation as the cue to create with the default model.
    ''' </summary>
    Private Enum EnuCreateActionResult
        OkPartialCreation
        OkComplete
        Cancelled
    End Enum

    ''' <summary>
    ''' Builds _TempGlobalConf for solo or team work from the assistant's local connection, sets the
    ''' default file, site name and language, then decides whether the online startup model may
    ''' finish creation. Returns Cancelled when no connection is available or the user refuses team
    ''' work.
    ''' </summary>
    Private Function _Action() As EnuCreateActionResult
        Dim tempLocalConn As Connection.LocalConnection = AssistantLocal.GetConnection()
        If tempLocalConn Is Nothing Then
            Return EnuCreateActionResult.Cancelled
        End If


        If _TeamWork = False Then
            'create base config
            _TempGlobalConf = New Config.GlobalConfig(True, Config.WorkType.SoloWork, tempLocalConn.ConnectionPath)
            _TempGlobalConf.WorkingSystem.SetWorkConnection(tempLocalConn)
            _TempGlobalConf.TripleDES = New TripleDES
        Else
            ' Answering No reverts the class to solo settings and marks the run as
            ' user-terminated, so XtDoCreate stops.
            Dim tempAnswer As Integer = Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0086, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "")
            If tempAnswer = DialogResult.No Then
                ChangeWorkType(False)
                _UserTerminated = True
                Return EnuCreateActionResult.Cancelled
            End If

            _TempGlobalConf = New Config.GlobalConfig(True, Config.WorkType.TeamWork, tempLocalConn.ConnectionPath)
            _TempGlobalConf.TripleDES = New TripleDES
        End If

        'set default value
        _TempGlobalConf.DefaultFileName = "index.dat"
        _TempGlobalConf.SiteName = ProjName.Trim

        'define language
        Dim tempsimpleLang As TLangData = _LangList(_LangSelected)
        ' The flag objects come from resource managers and are cast to Image; the line above needs
        ' _LangSelected to be a valid index into _LangList.
        Dim tempflag As Drawing.Image = CType(tempsimpleLang.Flag, Drawing.Image)
        Dim tempflag32 As Drawing.Image = CType(tempsimpleLang.Flag32, Drawing.Image)
        _TempGlobalConf.ListLanguage.SetDefaultlanguageNewProject(New Config.Language(tempsimpleLang.Name, "DEFAULT", tempsimpleLang.Code.ToUpper(), tempflag, tempflag32, True, True))

        ' Team work or password protection always yields a partial result, so those projects are
        ' created from the default model.
        If _TempGlobalConf.WorkType = Config.WorkType.TeamWork Or _PassWordProtected = True Then
            'confirm project creation is not complete
            Return EnuCreateActionResult.OkPartialCreation
        End If

        ' Solo work that still needs an online connection is also left to the default-model path.
        If _TempGlobalConf.WorkType = Config.WorkType.SoloWork And _ConfigureOnlineConnection = True Then
            'confirm project creation is not complete
            Return EnuCreateActionResult.OkPartialCreation
        End If

        ' LoadStartupModel returns True only when a model path was produced. A False result after
        ' it has set _tempCreate means the default fallback in XtDoCreate will also return
        ' immediately.
        If LoadStartupModel() Then
            'import model
            Return EnuCreateActionResult.OkComplete
        Else
            'confirm project creation is not complete
            Return EnuCreateActionResult.OkPartialCreation
        End If
    End Function

    ''' <summary>
    ''' Rejects null, empty, and any name for which Path.InvalideChar returns characters, called
    ''' here with "#" as its third argument.
    ''' </summary>
    Public Function ValidName(ByVal nameToValidate As String) As Boolean
        If String.IsNullOrEmpty(nameToValidate) Then
            Return False
        End If

        'test char validity
        Dim tempInvalidChar() As String = Path.InvalideChar(nameToValidate, True, "#")
        ' A Nothing result from InvalideChar counts as valid.
        If tempInvalidChar IsNot Nothing AndAlso tempInvalidChar.Length > 0 Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' verification project is complete for connection side
    ''' </summary>
    ''' <remarks></remarks>
    Private Function _ValidPage(Optional ByVal PageName As String = "PageStart") As Boolean
        ' Only "PageStart" is checked; other page names pass. Errors are collected into one
        ' message that starts with a common header and is shown once as a critical box.
        Dim tempErrExist As Boolean
        Dim tempMsg As String = My.Resources.Text.MsgBox._0010 & vbNewLine
        Select Case PageName
            Case "PageStart"
                Dim tempName As String = ProjName.Trim()
                If String.IsNullOrEmpty(tempName) Then
                    tempErrExist = True
                    tempMsg &= vbNewLine & My.Resources.Text.MsgBox._0011
                Else
                    Dim tempInvalidChar() As String = Path.InvalideChar(tempName, True, "")
                    If tempInvalidChar IsNot Nothing AndAlso tempInvalidChar.Length > 0 Then
                        tempMsg &= vbNewLine & My.Resources.Text.MsgBox._0197
                        For Each d As String In tempInvalidChar
                            Dim c As Char = CChar(d)
                            tempMsg &= " " & c
                        Next
                        tempErrExist = True
                    Else
                        Dim tempPath As Connection.LocalConnection = AssistantLocal.GetConnection
                        If tempPath Is Nothing Then
                            tempErrExist = True
                            tempMsg &= vbNewLine & My.Resources.Text.MsgBox._0154
                        ElseIf Not OEIO.Directory.Exists(tempPath.ConnectionPath, True, True) Then
                            tempErrExist = True
                            ' Directory and rights failures replace the whole message rather than
                            ' appending to the header.
                            tempMsg = My.Resources.Text.MsgBox._0155
                        Else
                            If Tools.File.TestDirectoryRight(tempPath.ConnectionPath) = False Then
                                tempErrExist = True
                                tempMsg = My.Resources.Text.MsgBox._0156
                            End If

                        End If
                    End If

                End If
        End Select

        ' Shows the message and returns False on the first page with any error.
        If tempErrExist Then
            Modules.ModMsgBox.OEMsgBox(tempMsg, Modules.ModMsgBox.MsgBoxType.Critique, "")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' SearchValidFolder
    ''' </summary>
    ''' <param name="defaultFolder"></param>
    ''' <param name="ftpConnection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function _SearchValidFolderName(defaultFolder As String, ftpConnection As Connection.FTPConnection) As String
        ' Only one trailing slash is removed. Example: "/www/" gives "/www/zenleTro", then
        ' "/www/zenleTro(1)", "/www/zenleTro(2)" and so on.
        If defaultFolder.EndsWith("/") Then
            defaultFolder = defaultFolder.Remove(defaultFolder.Length - 1)
        End If

        ' Example: "/www/" gives "/www/zenleTro". The folder is accepted when it does not exist on
        ' the FTP server or lists no files and no folders.
        Dim tempDefaultPath As String = defaultFolder & "/zenleTro"

        If Not ftpConnection.Exist(tempDefaultPath) Then
            Return tempDefaultPath
        End If

        Dim tempdefaultExist As SiteMap.FilesMap = ftpConnection.GetListElement(tempDefaultPath, "", False, True)
        If tempdefaultExist.CollFile.Count = 0 And tempdefaultExist.CollFolder.Count = 0 Then
            Return tempDefaultPath
        End If

        ' Tries "zenleTro(1)", "zenleTro(2)" and so on, returning the first numbered folder that
        ' is missing or empty under the same rules.
        Dim tempI As Short = 1
        Do While tempI <> 0
            tempDefaultPath = defaultFolder & "/zenleTro(" & tempI.ToString & ")"

            If Not ftpConnection.Exist(tempDefaultPath) Then
                Return tempDefaultPath
            End If

            tempdefaultExist = ftpConnection.GetListElement(tempDefaultPath, "", False, True)

            If tempdefaultExist.CollFile.Count = 0 And tempdefaultExist.CollFolder.Count = 0 Then
                Return tempDefaultPath
            End If

            tempI += CShort(1)
        Loop

        'add global id
        Return defaultFolder & "/" & Tools.Various.CreateGUID()
    End Function

    ''' <summary>
    ''' Returns OnlineModel.StartupModel unchanged for the default ID of -1 or an ID equal to the
    ''' current one. Otherwise, when online, it points the startup model at the new ID and loads its
    ''' info, returning Nothing if that fails.
    ''' </summary>
    Private Function _PrepareStartupModel(Optional modelID As Integer = -1) As OnlineModel
        Dim tempModel As OnlineModel = OnlineModel.StartupModel

        If modelID >= 0 Then
            ' IDs are compared as strings, for example 12 against "12".
            If tempModel Is Nothing OrElse modelID.ToString <> tempModel.ID Then
                If _OfflineMode = False Then
                    If tempModel Is Nothing Then
                        tempModel = OnlineModel.StartupModelInit(modelID.ToString, True)
                    Else
                        tempModel.ID = modelID.ToString
                    End If

                    ' Arguments 5000 and 1000 are passed as given to the model's info request; a
                    ' False result discards the model.
                    If tempModel.GetInfoOnce(5000, 1000) = False Then
                        Return Nothing
                    End If
                End If
            End If
        End If

        Return tempModel
    End Function

    ''' <summary>
    ''' Creates the project from the current online startup model. Returns False when offline, when
    ''' no model or download URL is available, when creation is already under way, or when saving
    ''' the system config fails.
    ''' </summary>
    Private Function LoadStartupModel() As Boolean
        If _OfflineMode Then
            Return False
        End If

        Dim tempModel As OnlineModel = _PrepareStartupModel()

        If tempModel Is Nothing OrElse String.IsNullOrEmpty(tempModel.URLDownload) Then
            Return False
        End If

        ' Exit Function returns the default False, so a second launch reports failure without side
        ' effects.
        If _tempCreate Then
            Exit Function
        End If
        _tempCreate = True

        _OnlineModel = tempModel

        ' StartCreatingProject runs inside the wait window; the model is imported only if the
        ' system config was saved.
        If Frm.Wait.RunFunction(AddressOf StartCreatingProject, My.Resources.Text.Wait._0077, "", Wait.WaitIconType.Loading) = False Then
            Return False
        End If

        ImportModel(tempModel.URLDownload)

        Tools.Various.GanalyticsTracking(Tools.Various.EnuGTrackMode.Action, "New Projet : " & tempModel.Name)

        ' ImportModel leaves _TempModelPath empty on a failed download or unzip, so a non-empty
        ' path is the success signal here.
        If Not String.IsNullOrEmpty(_TempModelPath) Then
            Return True
        End If

        Return False
    End Function




    ''' <summary>
    ''' ID "0" and FileSrc "Default" make ImportModel use the built-in default model folder instead
    ''' of downloading.
    ''' </summary>
    Private Function GetDefaultModel() As ModelItem
        Dim tempModel As New ModelItem(CStr(0))
        tempModel.FileSrc = "Default"
        tempModel.Title = My.Resources.Text.Control._0183
        Return tempModel
    End Function

    ''' <summary>
    ''' default method for creating project
    ''' </summary>
    ''' <remarks></remarks>
    Private Function _LaunchCreationWithDefaultModel() As Boolean
        ' Stops when another launcher already ran in this XtDoCreate call; XtDoCreate ignores this
        ' return value.
        If _tempCreate Then
            Return False
        End If

        _tempCreate = True

        'wait windows
        BaseForm.CurrentFrmMain.Activate()
        ' Saves the system config first; on failure the local root has already been emptied by
        ' StartCreatingProject.
        If Frm.Wait.RunFunction(AddressOf StartCreatingProject, My.Resources.Text.Wait._0077, "", Wait.WaitIconType.Loading) = False Then
            Return False
        End If

        _SelectedModel = GetDefaultModel()

        ImportModel(_SelectedModel.FileSrc)

        Return True
    End Function

    ''' <summary>
    ''' Runs as the wait-window callback and saves the system config to disk. Any failure empties
    ''' the local root and shows error "01 5 4 17".
    ''' </summary>
    Private Function StartCreatingProject() As Boolean
        Frm.Wait.SetText2(My.Resources.Text.Wait._0079, True)
        If _TempGlobalConf.SaveSystemConfig(False, New Config.SiteConfig.SiteConfigExpert(String.Empty, True, New Config.Type.ConfigSendMail, True)) = False Then
            CancelCreateProject()

            OError.ShowUserError("01 5 4 17", "", "", "")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Finishes creation from _TempModelPath. It copies the model into the local root, saves site
    ''' and user config, exports team-work projects, cleans the app config and opens the site. Each
    ''' failure before opening cancels the project; a failed open sets _UserTerminated instead.
    ''' Callers discard the Boolean result.
    ''' </summary>
    Private Function EndCreate() As Boolean
        If String.IsNullOrEmpty(_TempModelPath) Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0157, Modules.ModMsgBox.MsgBoxType.Err, My.Resources.Text.MsgBox._0158)
            Return False
        End If

        Dim TempWebSD As String = Path.GetParentDirectory(_TempModelPath)

        Frm.Wait.SetText2(My.Resources.Text.Wait._0084, True)


        ' Anything other than OESuccess.Yes from the folder import counts as failure.
        If Connection.LocalConnection.ImportFolder(_TempModelPath, _TempGlobalConf.LocalRootPath) <> OESuccess.Yes Then
            CancelCreateProject()

            OError.ShowUserError("01 5 0 01", "", "", "")
            Return False
        End If

        Frm.Wait.SetText2(My.Resources.Text.Wait._0080, True)

        Frm.Wait.SetText2(My.Resources.Text.Wait._0081, True)
        ' New sites are set to upload the complete site automatically.
        _TempGlobalConf.AutoUploadType = zenleTro.Tools.Enu.TypeUpload.CompleteSite
        If _TempGlobalConf.SaveSiteConfig1(True, New Config.SiteConfig.SiteConfigExpert(String.Empty, True, New Config.Type.ConfigSendMail, True)) = False Then
            CancelCreateProject()
            OError.ShowUserError("01 5 4 16", "", "", "")
            Return False
        End If

        Frm.Wait.SetText2(My.Resources.Text.Wait._0082, True)

        Dim tempUser As Users.User

        If _PassWordProtected = True Or _TempGlobalConf.WorkType = Config.WorkType.TeamWork Then
            tempUser = New Users.User("ADMIN", "", "", "", "", Nothing)
        Else
            tempUser = New Users.User("ADMIN", "", "", "", "", Nothing)
        End If

        ' Saves a user config for the ADMIN user under the project ID into the local root.
        Dim tempUserConnection As New Config.UserConfigConn(_TempGlobalConf.LocalRootPath, New Config.UserConfig(tempUser, _TempGlobalConf.IDProject))
        If tempUserConnection.Save = False Then
            CancelCreateProject()

            OError.ShowUserError("01 5 4 16", "", "", "")
            Return False
        End If


        'do team work only
        'config instance on server
        If _TempGlobalConf.WorkType = Config.WorkType.TeamWork Then
            'config connection param
            WebSite.InstallSiteSync(_TempGlobalConf, True, True)

            'coonection to server and export
            Frm.Wait.SetText2(My.Resources.Text.Wait._0085, True)

            ' Runs after InstallSiteSync so the team connection is configured before files are
            ' moved to the server.
            If ExportTeamWorkProject() = False Then
                CancelCreateProject()
                Return False
            End If
        End If

        ' The root path is converted to backslashes before cleaning the application config.
        Common.ApplicationConfig.CleanRootAppConfig(Path.SlashConverter(_TempGlobalConf.LocalRootPath, "\"c))

        ' This failure is the only one in EndCreate that makes XtDoCreate return False.
        If WebSite.Open(_TempGlobalConf.LocalSystemConfigPath, True) = False Then
            _UserTerminated = True
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Chooses the model source by the value of filePath. Empty reports an error, "Default" uses
    ''' the built-in folder, a set _OnlineModel is downloaded and unzipped by the model itself, and
    ''' anything else is downloaded to a temporary folder and installed.
    ''' </summary>
    Private Sub ImportModel(ByVal filePath As String)

        ' EndCreate sees the empty path and shows its own message as well.
        If String.Equals(filePath, String.Empty) Then
            _TempModelPath = String.Empty
            OError.ShowUserError("01 5 0 09", "", "", "")
            EndCreate()
            Return
        End If

        If String.Equals(filePath, "Default") Then
            _TempModelPath = Path.GetStructurePath(Enu.StructureType.WebSiteModelDefault, "", "")
            EndCreate()
            Return
        End If

        ' Whenever _OnlineModel is set, it wins over filePath; XtSetDefaultModel clears it so the
        ' "Default" path stays reachable.
        If _OnlineModel IsNot Nothing Then
            _TempModelPath = _OnlineModel.DownloadAndUnzip()
            If String.IsNullOrEmpty(_TempModelPath) = False Then
                EndCreate()
            Else
                CancelCreateProject()
            End If
            Return
        End If

        ' The download target keeps the source file's name inside a new temporary folder.
        _TempModelPath = Path.CombinePath(Path.CreateTemporyFolder(), Path.GetFileOrFolderName(filePath, True), "/"c)

        If Download.Start(filePath, _TempModelPath, True) = True Then
            InstallModel()
        Else
            _TempModelPath = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Unzips the downloaded file next to itself, then walks into the extracted tree to find the
    ''' model root and hands it to EndCreate.
    ''' </summary>
    Private Sub InstallModel()
        If String.IsNullOrEmpty(_TempModelPath) Then
            Return
        End If

        Frm.Wait.SetText2(My.Resources.Text.Wait._0182, True)

        ' Backslashes are needed because later paths are combined with "\".
        _TempModelPath = Path.SlashConverter(_TempModelPath, "\"c)

        ' The unzip target is built from the file's parent folder and GetFileOrFolderName called
        ' with False.
        Dim tempFoldName As String = Path.CombinePath(Path.GetParentDirectory(_TempModelPath), Path.GetFileOrFolderName(_TempModelPath, False), "\"c)

        If Not OEIO.Directory.Exists(tempFoldName, True, True) Then
            OEIO.Directory.CreateDirectory(tempFoldName, True, True)
        End If

        Frm.Wait.SetText2(My.Resources.Text.Wait._0183, True)

        ' On failure the path becomes empty, which the first loop pass turns into an EndCreate
        ' error.
        If File.UnZip(_TempModelPath, tempFoldName) = True Then
            _TempModelPath = tempFoldName
        Else
            OError.ShowUserError("01 5 0 08", "", "", "")
            _TempModelPath = String.Empty
        End If

        Dim tempSearchParentDone As Boolean = False

        Dim tempcontentUnzipPath As String = _TempModelPath
        Dim tempParentFolderChecked As String = "",
            tempChildCheck As OEIO.DirectoryInfo

        ' Each pass checks one folder. A .ope marker at top level makes it the root; a child named
        ' WEFiles or Common makes the current folder the root; otherwise it descends into the
        ' first child. Example: unzip folder U holding only "site\WEFiles" gives root U\site.
        While tempSearchParentDone = False

            Dim tempContentUnzip As New OEIO.DirectoryInfo(tempcontentUnzipPath, True, True)

            ' Also catches the empty path left by a failed unzip.
            If Not tempContentUnzip.Exists(True, True) Then
                _TempModelPath = String.Empty
                EndCreate()
                Return
            End If

            'check if file .ope is found
            Dim tempFileOpe As OEIO.FileInfo
            ' The .ope marker is deleted so it is not copied into the project.
            For Each tempFileOpe In tempContentUnzip.GetFiles("*", IO.SearchOption.TopDirectoryOnly, True, True)
                If String.Equals(tempFileOpe.Extension(True, True), ".ope") = True Then
                    _TempModelPath = tempContentUnzip.FullName(True, True)
                    tempFileOpe.Delete(True, True)

                    GoTo SortSortieDeFonction

                End If
            Next

            ' A folder with no subfolders ends the search, and EndCreate gets the path currently
            ' in _TempModelPath.
            If tempContentUnzip.GetDirectories("*", IO.SearchOption.TopDirectoryOnly, True, True).Length = 0 Then
                'pas de document WE
                Exit While
            End If

            ' Only the first child is inspected before descending; later children at the same
            ' level are not visited.
            For Each tempChildCheck In tempContentUnzip.GetDirectories("*", IO.SearchOption.TopDirectoryOnly, True, True)
                If String.Equals(tempChildCheck.Name(True, True), "WEFiles") OrElse String.Equals(tempChildCheck.Name(True, True), "Common") Then
                    'find entering point
                    _TempModelPath = tempChildCheck.Parent(True, True).FullName(True, True)
                    GoTo SortSortieDeFonction
                End If

                tempcontentUnzipPath = tempChildCheck.FullName(True, True)
                Continue While
            Next

            'is file unique in folder
            If String.Equals(tempContentUnzip.FullName(True, True), _TempModelPath) Then
                CancelCreateProject()

                OError.ShowUserError("", "", "", "")
                Return
            End If

        End While

' Every successful branch of the search ends in one EndCreate call.
SortSortieDeFonction:
        EndCreate()
    End Sub

    Private Function UpdateSerialPage(ByVal tempSiteConfig As Config.SiteConfig) As Boolean
        Dim tempResult As Boolean = True


        Return tempResult
    End Function

    ''' <summary>
    ''' Uploads the new local team-work project to the distant connection. Top-level folders are
    ''' sent as folder entries with size 0, and files are sent except .ope and .null. Returns False
    ''' when the move reports any error or no result.
    ''' </summary>
    Private Function ExportTeamWorkProject() As Boolean

        Dim tempFilelist As New List(Of SiteMap.InfoFile)

        Dim tempConn As Connection.LocalConnection = CType(_TempGlobalConf.WorkingSystem, WorkingSystem.TeamWork).LocalConnection

        ' Only top-level names are listed; MoveElement receives the folders as entries rather than
        ' their contents.
        Dim tempListFold As String() = tempConn.GetListFolder(tempConn.ConnectionPath)
        For Each nameF As String In tempListFold
            tempFilelist.Add(New SiteMap.InfoFile(nameF, Path.CombinePath(tempConn.ConnectionPath, nameF, "/"c), 0L, True))
        Next

        Dim tempListfile As String() = tempConn.GetListFile(tempConn.ConnectionPath, "")
        For Each namef As String In tempListfile
            ' Marker files with these extensions are kept local.
            If Path.GetFileExtention(namef) = ".ope" Or Path.GetFileExtention(namef) = ".null" Then
                Continue For
            End If

            tempFilelist.Add(New SiteMap.InfoFile(namef, Path.CombinePath(tempConn.ConnectionPath, namef, "/"c)))
        Next

        ' A non-empty list returned by MoveElement holds the failures.
        Dim tempTrtError As List(Of String) = _TempGlobalConf.WorkingSystem.WorkConnection.MoveElement(tempFilelist, Connection.BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, True)

        ' Nothing is treated as a failure as well.
        If tempTrtError Is Nothing OrElse tempTrtError.Count > 0 Then
            OError.ShowUserError("02 1 1 05", "", "", "")
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' Undoes a creation by deleting the local root folder and recreating it empty. It needs
    ''' _TempGlobalConf to be set.
    ''' </summary>
    Private Sub CancelCreateProject()
        Dim tempConn As New Connection.LocalConnection(Config.ConnectionUsage.Work, _TempGlobalConf.LocalRootPath)

        tempConn.Delete("")
        tempConn.Create("")
    End Sub

#Region "defined interface"

    ''' <summary>
    ''' initialize new datas for create project workflow
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub XTInit()
        _Init()
    End Sub

    ''' <summary>
    ''' set working in offline mode
    ''' </summary>
    ''' <param name="b"></param>
    ''' <remarks>you won't can't use all function needing online connection</remarks>
    Public Sub XTSetOffline(Optional ByVal b As Boolean = True)
        _OfflineMode = b
    End Sub

    ''' <summary>
    ''' get path function of name
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function XtGetProjName() As String
        Return ProjName
    End Function

    ''' <summary>
    ''' change path function of name
    ''' </summary>
    ''' <param name="name"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function XtChangeProjName(ByVal name As String) As String
        ' The name is stored even when invalid, in which case "" is returned and the path is left
        ' to the setter's rules.
        ProjName = name

        If ValidName(name) = False Then
            Return ""
        End If

        'on utilise le programme qui calcule chemin local à partir du nom
        AssistantLocal.DefaultPath(Nothing, Nothing) = _CreateDefaultPath(name)

        Return name
    End Function

    ''' <summary>
    ''' get project path
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function XtGetProjPath() As String
        Return AssistantLocal.Path
    End Function

    ''' <summary>
    ''' browse project path
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function XtBrowseProjPath() As String
        ' Opens the assistant's folder browser with the project name and returns whatever path it
        ' holds afterward, changed or not.
        AssistantLocal.BrowseFolder(XtGetProjName)
        Return AssistantLocal.Path
    End Function

    ''' <summary>
    ''' change path
    ''' </summary>
    ''' <param name="path"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function XtChangeProjPath(ByVal path As String) As Boolean
        AssistantLocal.ChangeTxtPath(path)
        Return True
    End Function

    ''' <summary>
    ''' get all lang available
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function XtGetLangList() As List(Of String)
        Dim tempLangList As New List(Of String)

        ' Names are returned in list order, so positions match the indexes used by XtGetLangInd
        ' and XtChangeLangInd.
        For Each lang As TLangData In _LangList
            tempLangList.Add(lang.Name)
        Next

        Return tempLangList
    End Function

    ''' <summary>
    ''' get actual index of selected langauge
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function XtGetLangInd() As Integer
        Return _LangSelected
    End Function

    ''' <summary>
    ''' Selects the first language whose display name contains lang, ignoring case; for example
    ''' "fran" selects an entry named "Français". With no match it selects index 0, and it always
    ''' returns True.
    ''' </summary>
    Public Function XtChangeLang(ByVal lang As String) As Boolean
        Dim tempIsFound = 0

        For Each langitem As TLangData In _LangList
            If langitem.Name.ToLower.Contains(lang.ToLower) Then
                _LangSelected = tempIsFound
                Return True
            End If

            tempIsFound += 1
        Next

        ' Falls back to the first list entry rather than keeping the previous choice.
        _LangSelected = 0
        Return True
    End Function

    ''' <summary>
    ''' No range check here; _Action later indexes _LangList with this value.
    ''' </summary>
    Public Sub XtChangeLangInd(ByVal lang As Integer)
        _LangSelected = lang
    End Sub

    ''' <summary>
    ''' set model for project choosen by user in page list 
    ''' </summary>
    ''' <param name="actionArg">model id</param>
    ''' <remarks>can change startup model</remarks>
    Public Sub XtSetModel(ByVal actionArg As Wait.ActionArg(Of Integer))
        ' A negative ID selects the default model. Otherwise the startup model is switched to that
        ' ID, and "Default" is recorded as the model name when it cannot be prepared.
        Dim tempIDModel As Integer = actionArg.Argument1

        If tempIDModel < 0 Then
            XtSetDefaultModel()
            Return
        End If

        Dim tempModel As OnlineModel = Nothing

        If tempIDModel >= 0 Then
            tempModel = _PrepareStartupModel(tempIDModel)
        End If

        If tempModel Is Nothing Then
            _NewModelName = "Default"
        End If
    End Sub

    ''' <summary>
    ''' Clearing _OnlineModel keeps ImportModel from downloading an online model during default
    ''' creation.
    ''' </summary>
    Public Sub XtSetDefaultModel()
        OnlineModel.ResetStartupModel()
        _OnlineModel = Nothing

        _NewModelName = "Default"
    End Sub

    ''' <summary>
    ''' execute here all needed function for complete the project create process
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function XtDoCreate() As Boolean

        ' Both flags are reset so each call starts a fresh run; _tempCreate lets exactly one
        ' launcher create the project.
        _UserTerminated = False
        _tempCreate = False

        If _ValidPage("PageStart") = False Then
            Return False
        End If

        Dim tempResult As EnuCreateActionResult = _Action()

        If tempResult = EnuCreateActionResult.Cancelled Then
            Return False
        End If

        If _UserTerminated Then
            Return False
        End If

        ' Cancelled and user-terminated runs have already returned, so any other non-complete
        ' result is created from the default model.
        If tempResult <> EnuCreateActionResult.OkComplete Then

            Tools.Various.GanalyticsTracking(Tools.Various.EnuGTrackMode.Action, "New Projet : Default")

            _LaunchCreationWithDefaultModel()
        End If

        ' Failures inside the creation steps are reported by message boxes; only _UserTerminated
        ' reaches this result.
        Return Not _UserTerminated
    End Function

    ''' <summary>
    ''' Only the local assistant is disposed here; _TempGlobalConf is released by ChangeWorkType.
    ''' </summary>
    Public Sub Dispose()
        If _AssistantLocal IsNot Nothing Then
            _AssistantLocal.Dispose()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' One language entry in the wizard's list. Flag and Flag32 hold the small and 32-pixel flag
    ''' images from resources, and _Action casts them to Image.
    ''' </summary>
    Private Class TLangData
        Public Name As String
        Public Code As String
        Public Flag As Object
        Public Flag32 As Object

        Public Sub New()

        End Sub

        Public Sub New(ByVal lname As String, ByVal lcode As String, lflag As Object, lflag32 As Object)
            Name = lname
            Code = lcode
            Flag = lflag
            Flag32 = lflag32
        End Sub
    End Class

End Class
End Namespace
