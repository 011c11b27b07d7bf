' Manages the lifecycle of a website project: importing a backup over FTP, creating a project from
' a model, opening and closing it, copying the application's SiteSync files into the site,
' rebuilding HTML for every linked page, and checking the target drive. The public Create, Open
' and Close pack their arguments into a Wait.ActionArg and pass the matching private overload to
' Tools.Frm.Wait.RunFunction. Create copies a model folder, writes the new configs, then calls
' Open. Open calls Close first when a project is already loaded, then builds
' Tools.Common.GlobalConfiguration, runs InstallSiteSync and reopens the pages saved at the last
' Close. Close stores UI state in Tools.Common.ApplicationConfig and sets GlobalConfiguration back
' to Nothing.
Imports System.IO
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.AppConfig
Imports zenleTro.Modules
Imports zenleTro.WebSite.Config
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.Forms
Imports zenleTro.WebApp
Imports zenleTro.WebSite.SiteMap
Imports zenleTro.WebSite.Users

Namespace WebSite

    Partial Friend NotInheritable Class WebSite

#Region " Import All Dossier "

        ''' <summary>
        ''' Builds an FTP data table with four Get rows, saves it as a file under the XmlUpload
        ''' structure path, syncs with that file, then reads the file back to check each row. A
        ''' failure on Backup or WEFiles aborts the import; a failure on Data or Files only shows a
        ''' message. Returns the first .ope file at the root of baseFolder, or String.Empty on any
        ''' abort.
        ''' </summary>
        Friend Shared Function BackupImportAll(baseFolder As String, ftpConn As Connection.FTPConnection) As String
            Dim table = ftpConn.CreateFtpDataTable()

            Dim basePath = baseFolder & "\Data"
            Dim row = "Data"
            ' The labels passed here ("Data", "Backup", "WEFiles", "Files") are the values the
            ' result loop below compares with the Path column, so a renamed label needs its Case
            ' renamed too.
            ftpConn.AddFtpDataTableRow(table, basePath, row, "Get", 0)
            ' The Backup row targets baseFolder itself, with a trailing backslash, rather than a
            ' subfolder.
            basePath = baseFolder & "\"
            row = "Backup"
            ftpConn.AddFtpDataTableRow(table, basePath, row, "Get", 0)
            basePath = baseFolder & "\WEFiles"
            row = "WEFiles"
            ftpConn.AddFtpDataTableRow(table, basePath, row, "Get", 0)
            basePath = baseFolder & "\Files"
            row = "Files"
            ftpConn.AddFtpDataTableRow(table, basePath, row, "Get", 0)

            ' The table file lives inside baseFolder; its directory is created when missing so
            ' that SaveFtpDataTable has somewhere to write.
            Dim fi As New OEIO.FileInfo(Tools.Path.CombinePath(baseFolder, Tools.Path.GetStructurePath(Tools.Enu.StructureType.XmlUpload, "", ""), "/"c), True, True)
            If fi.Directory(True, True).Exists(True, True) <> OESuccess.Yes Then fi.Directory(True, True).Create(True, True)
            ftpConn.SaveFtpDataTable(table, fi.FullName(True, True))

            'Sync all folder
            If Not ftpConn.SyncFilesWait(String.Empty, "", False, True, fi.FullName(True, True)) Then ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0329, ModMsgBox.MsgBoxType.Critique, "") : Return String.Empty

            ' Results are read from the same file path that was handed to SyncFilesWait, after the
            ' sync has returned.
            Dim data = ftpConn.OpenFtpDataTable(fi.FullName(True, True))

            ' Rows are skipped when Success does not parse as a Boolean or when Path is empty. A
            ' Backup or WEFiles failure returns String.Empty at once. A Data or Files failure
            ' shows its message and the loop goes on, so the import continues without that folder.
            For Each result As DataRow In data.Rows
                Dim success As Boolean
                If Boolean.TryParse(result("Success").ToString, success) Then
                    If Not success AndAlso (Not String.IsNullOrEmpty(result("Path").ToString)) Then
                        Select Case result("Path").ToString
                            Case "Backup"
                                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0330, ModMsgBox.MsgBoxType.Critique, "") : Return String.Empty
                            Case "WEFiles"
                                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0331, ModMsgBox.MsgBoxType.Critique, "") : Return String.Empty
                            Case "Data"
                                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0332, ModMsgBox.MsgBoxType.Critique, "")
                            Case "Files"
                                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0333, ModMsgBox.MsgBoxType.Critique, "")
                        End Select
                    End If
                End If
            Next

            ' Each missing config file adds one line that starts with vbCrLf, so the formatted
            ' message lists the files one per line.
            Dim missingFiles As String = ""
            ' The connection is rooted at baseFolder, so the empty path and the structure paths
            ' below resolve inside the imported site.
            Dim localConn As New Connection.LocalConnection(Config.ConnectionUsage.Work, baseFolder)

            'Verify if folder in root is ope project
            Dim ope = localConn.GetListFile("", "*.ope")
            ' With no .ope file at the root the folder is not accepted as a project. With several,
            ' only the first is returned.
            If ope.Length = 0 Then
                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0334, ModMsgBox.MsgBoxType.Critique, "") : Return String.Empty
            Else
                ' The appended labels are user-facing text inserted into message _0335 through the
                ' {1} placeholder.
                If Not localConn.Exist(Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigUser, "", "")) Then missingFiles &= vbCrLf & "le fichier Common/user.cfg"
                If Not localConn.Exist(Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigSite, "", "")) Then missingFiles &= vbCrLf & "le fichier Common/config.cfg"

                If Not String.IsNullOrEmpty(missingFiles) Then
                    ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0335, vbCrLf, missingFiles), ModMsgBox.MsgBoxType.Critique, "")
                    Return String.Empty
                Else
                    'Remove htaccess from site root
                    Dim htaccess As New OEIO.FileInfo(Tools.Path.CombinePath(baseFolder, ".htaccess", "/"c), False, True)
                    ' The root .htaccess is deleted only when its path is valid and the file
                    ' exists. The result of the delete is not checked.
                    If htaccess.IsValide() = OESuccess.Yes AndAlso htaccess.Exists(True, True) = OESuccess.Yes Then htaccess.Delete(False, True)

                    ' Every failure path above returns String.Empty, so callers can treat an empty
                    ' result as a failed import.
                    Return ope.First
                End If
            End If
        End Function

#End Region

#Region " Close "

        ''' <summary>
        ''' Passes the private overload to Tools.Frm.Wait.RunFunction and returns its result. With
        ''' appClose True, the page view tagged "welcome" is closed as well.
        ''' </summary>
        Friend Shared Function Close(Optional appClose As Boolean = False) As Boolean
            Return Tools.Frm.Wait.RunFunction(Of Boolean)(AddressOf Close, New Wait.ActionArg(Of Boolean)(appClose), My.Resources.Text.Wait._0161, "", Wait.WaitIconType.Loading)
        End Function

        ''' <summary>
        ''' UI state is saved in this order: expanded nodes, open pages, library subfolders, then
        ''' the application config file. All PageEdit forms are closed after that, and only then are
        ''' forms, resources and configs torn down. If PageEdit.CloseAll returns False, the method
        ''' returns False with the state already saved and the project still loaded.
        ''' </summary>
        Private Shared Function Close(actionArg As Wait.ActionArg(Of Boolean)) As Boolean
            Dim appClose As Boolean = actionArg.Argument1

            ' With no project loaded, the method returns True at once, so a second Close does
            ' nothing. Open also skips Close in that case.
            If Tools.Common.GlobalConfiguration Is Nothing Then Return True

            ' The ID is captured now because GlobalConfiguration is disposed and set to Nothing
            ' before the temp folders are deleted at the end.
            Dim projectID As String = Tools.Common.GlobalConfiguration.IDProject

            PririRio.ProcessTools.SendProjectClose()

            'Close projects conn
            Tools.Common.SystemConfigConn.Close()

            'Save opened pages state
            Dim allPageToSave As New List(Of String)
            ' Expanded nodes and the open-page list are keyed by LocalRootPath. Open reads the
            ' page list back with the same key.
            Tools.Common.ApplicationConfig.AddExpandNodeList(Tools.Common.GlobalConfiguration.LocalRootPath, BaseForm.CurrentFrmMain.CtldXSiteMap.listOfExpandNode)

            ' The focused page edit is inserted at index 0, and Open focuses allOpenPageEdit(0).
            ' For example, with A, B and C open and B focused, the saved list is B, A, C.
            Dim curranetPage As String = If(BaseForm.CurrentFrmPageEdit Is Nothing, Nothing, BaseForm.CurrentFrmPageEdit.DataPagePath)
            For Each frm As FrmPageEdit In Tools.Frm.GetAllOpenPageEdit
                If String.Equals(curranetPage, frm.DataPagePath) Then
                    allPageToSave.Insert(0, frm.DataPagePath)
                Else
                    allPageToSave.Add(frm.DataPagePath)
                End If
            Next frm
            Tools.Common.ApplicationConfig.AddOpenEditList(Tools.Common.GlobalConfiguration.LocalRootPath, allPageToSave)

            'Save library state
            If BaseForm.CurrentFrmLibrary.IsOpen Then
                ' Starts from the subfolders saved earlier and overwrites only the entries of
                ' lists that are open, so a closed list keeps its previous value.
                Dim folderSubFoldersIndex As Dictionary(Of Controls.CtlListLibrary.EnuFolderName, String) = Tools.Common.ApplicationConfig.ResumedlibraryFolder(Tools.Common.GlobalConfiguration.LocalRootPath)

                If BaseForm.CurrentFrmLibrary.CtlDXListFilesImage.IsOpen Then folderSubFoldersIndex(Controls.CtlListLibrary.EnuFolderName.Image) = BaseForm.CurrentFrmLibrary.CtlDXListFilesImage.SubFolders
                If BaseForm.CurrentFrmLibrary.CtlDXListFilesAudio.IsOpen Then folderSubFoldersIndex(Controls.CtlListLibrary.EnuFolderName.Audio) = BaseForm.CurrentFrmLibrary.CtlDXListFilesAudio.SubFolders
                If BaseForm.CurrentFrmLibrary.CtlDXListFilesFlash.IsOpen Then folderSubFoldersIndex(Controls.CtlListLibrary.EnuFolderName.Flash) = BaseForm.CurrentFrmLibrary.CtlDXListFilesFlash.SubFolders
                If BaseForm.CurrentFrmLibrary.CtlDXListFilesOther.IsOpen Then folderSubFoldersIndex(Controls.CtlListLibrary.EnuFolderName.Other) = BaseForm.CurrentFrmLibrary.CtlDXListFilesOther.SubFolders
                If BaseForm.CurrentFrmLibrary.CtlDXListFilesVideo.IsOpen Then folderSubFoldersIndex(Controls.CtlListLibrary.EnuFolderName.Video) = BaseForm.CurrentFrmLibrary.CtlDXListFilesVideo.SubFolders

                Tools.Common.ApplicationConfig.AddResumedLibraryFolder(Tools.Common.GlobalConfiguration.LocalRootPath, folderSubFoldersIndex)
            End If

            'Save Application Config
            Dim siteConfigConn = New ApplicationConfigConn(Tools.Path.GetStructurePath(Tools.Enu.StructureType.ApplicationConfigFile, "", ""), Tools.Common.ApplicationConfig)
            ' Saved before the PageEdit forms are closed, so this state is on disk even if
            ' CloseAll aborts below.
            siteConfigConn.Save()

            ' Close all PageEdit
            If Not UIAction.PageEdit.CloseAll() Then Return False

            ' The main form's project is closed only after every PageEdit form has closed.
            BaseForm.CurrentFrmMain.CloseProject()

            'Delete System & User Image reference
            Cleaning.CleanRessources(Tools.Path.GetStructurePath(Tools.Enu.StructureType.WEFiles_Image_Skin, "", ""), Tools.Common.GlobalConfiguration.WorkingSystem.GetLocalConnection(), True)

            BaseForm.CurrentFrmLibrary.Close() 'Force close frm for perf.

            Try
                ' Errors from disposing FrmAdmin are swallowed so the close sequence continues.
                My.Forms.FrmAdmin.Dispose()
            Catch ex As Exception
            End Try

            'Delete all tracking file in Website
            Dim actionLibrary As New UIAction.Library
            ' Files and folders queued for deletion become delete actions on a single
            ' UIAction.Library. They run as one batch through ExecuteListAction on the working
            ' system.
            For Each resourceFile In Tools.Common.AsyncDeleteRessourceAuto
                actionLibrary.Delete(resourceFile)
            Next
            For Each folder In Tools.Common.AsyncDeleteRessourceFolderAuto
                actionLibrary.Delete(folder)
            Next
            Tools.Common.GlobalConfiguration.WorkingSystem.ExecuteListAction(actionLibrary.ListAction)
            Tools.Common.AsyncDeleteRessourceAuto.Clear()

            BaseForm.CurrentFrmMain.CtldXSiteMap.Clear()

            'Close log file
            OELog.Close()

            'Close all page View
            For Each frm As Form In BaseForm.CurrentFrmMain.MdiChildren

                ' Close only page view forms
                If frm.GetType Is GetType(FrmPageView) Then
                    ' Every page view is closed and disposed except the one tagged "welcome". That
                    ' view survives a project close and is closed only when appClose is True.
                    Dim pageViewForm As FrmPageView = frm
                    If appClose OrElse Not pageViewForm.Tag.Equals("welcome") Then
                        pageViewForm.Close()
                        pageViewForm.Dispose()
                    End If
                End If
            Next frm

            'Clear project
            DB.DBElem.WEDynamic.OnCloseProject()
            ' Unloads the generic elements that Open loaded with LoadElementsGeneric, before the
            ' Welcome page is shown.
            LoaderElementsLibrary.UnloadElementsGeneric()

            ' Shows the Welcome app page, which is the state the application returns to when no
            ' project is loaded.
            FrmWebApp.Open(CtlWebApp.AppPage.Welcome)

            'Clear config
            Tools.Common.GlobalConfiguration.Dispose()
            ' Setting the shared reference to Nothing is what the early return at the top of Close
            ' and the "previous project" check in Open test for.
            Tools.Common.GlobalConfiguration = Nothing

            Tools.Common.ExpertSiteConfig.Dispose()
            ' The expert site config is released the same way, so the next project loads its own.
            Tools.Common.ExpertSiteConfig = Nothing

            'Clear memory
            Tools.Picture.CloseAllBitmap()
            ' Bitmaps, serialization cache and the shared language buffer are cleared so the next
            ' project starts with empty caches.
            Tools.SerializationCache.Clear()
            WebElement.DataType.LocalizableString.ResetSharedLangBuffer()

            'Clear confirmation popup
            Tools.Common.SaveAllPage = Modules.ModMsgBoxRich.MsgBoxRichCheckResult.None

            'Delete project temp folder
            Tools.Path.DeleteProjectTempFolders(projectID)

            'Track Usage for google analytics
            Tools.Various.GanalyticsTracking(Tools.Various.EnuGTrackMode.Action, "Close Project")
            ' Reaching this line means every step ran; the only earlier False comes from
            ' PageEdit.CloseAll.
            Return True
        End Function

#End Region

#Region " Create Project "

        ''' <summary>
        ''' Packs the five parameters into one ActionArg and runs the private overload through
        ''' Tools.Frm.Wait.RunFunction.
        ''' </summary>
        Friend Shared Function Create(ByVal rootDestPath As String, ByVal name As String, ByVal defLang As Language, ByVal otherLang As List(Of Language), ByVal model As WebServiceModels.ModelDetails) As Boolean
            Return Tools.Frm.Wait.RunFunction(Of Boolean)(AddressOf Create, _
                                                New Wait.ActionArg(Of String, String, Language, List(Of Language), WebServiceModels.ModelDetails)(rootDestPath, name, defLang, otherLang, model), _
                                                My.Resources.Text.Wait._0077, "", Wait.WaitIconType.Loading)
        End Function

        ''' <summary>
        ''' Gets the model source folder, copies it to rootDestPath\name, builds a new GlobalConfig
        ''' on that copy, and saves the system, site, user, garbage and lock configs. It then opens
        ''' the project with createProject True. Each failed save shows a coded user error and
        ''' returns False; the copied folder stays in place.
        ''' </summary>
        Private Shared Function Create(actionArg As Wait.ActionArg(Of String, String, Language, List(Of Language), WebServiceModels.ModelDetails)) As Boolean
            Dim rootDestPath As String = actionArg.Argument1
            Dim name As String = actionArg.Argument2
            Dim defLang As Language = actionArg.Argument3
            Dim otherLang As List(Of Language) = actionArg.Argument4

            Dim sourceFolder As OEIO.DirectoryInfo = CreateModelSourcePath(actionArg.Argument5)

            ' Nothing comes from a failed download, a failed unzip, or a zip that does not hold
            ' exactly one .ope file.
            If sourceFolder Is Nothing Then Return False

            Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0084, True)
            ' The project folder is named after the site, inside rootDestPath.
            Dim destFolder As New OEIO.DirectoryInfo(OEIO.Path.Combine(rootDestPath, name, True, True), True, True)
            If Connection.LocalConnection.CopyDirectory(sourceFolder, destFolder, True, False) <> OESuccess.Yes Then OError.ShowUserError("01 5 0 01", "", "", "") : Return False

            Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0079, True)

            Dim localConn As New Connection.LocalConnection(Config.ConnectionUsage.Work, destFolder.FullName(True, True))
            ' The config is built for SoloWork on the new folder. Its work connection is set to a
            ' local connection on that folder, so the saves below write into the copy.
            Dim newConfig As New GlobalConfig(True, WorkType.SoloWork, destFolder.FullName(True, True))
            newConfig.WorkingSystem.SetWorkConnection(localConn)

            'Add Password
            newConfig.TripleDES = New TripleDES
            newConfig.SiteName = name

            ' Open checks for this default page after loading and creates it with
            ' PageEdit.CreateNew when it is absent.
            newConfig.DefaultFileName = "index.dat"

            ' Because Create opens with createProject True, Open later updates the pages to this
            ' default language.
            newConfig.ListLanguage.SetNewProjectLanguages(defLang, otherLang)

            If Not newConfig.SaveSystemConfig(False, Nothing) Then OError.ShowUserError("01 5 4 17", "", "", "") : Return False
            If Not newConfig.SaveSiteConfig1(True, New Config.SiteConfig.SiteConfigExpert(String.Empty, True, New Config.Type.ConfigSendMail, True)) Then OError.ShowUserError("01 5 4 16", "", "", "") : Return False

            ' The user config starts with one user, "ADMIN", tied to the new IDProject. Its
            ' failure reuses the site-config error code.
            Dim userConn = New Config.UserConfigConn(newConfig.LocalRootPath, New UserConfig(New User("ADMIN", "", "", "", "", Nothing), newConfig.IDProject))
            If Not userConn.Save() Then OError.ShowUserError("01 5 4 16", "", "", "") : Return False

            Dim garbageConn = New Config.Garbage.GarbageConfigConn(newConfig.LocalRootPath, New Config.Garbage.Garbage)
            garbageConn.Save()

            Dim lockConn = New Config.Lock.LockConfigConn(newConfig.LocalRootPath, New Config.Lock.LockConfig)
            If Not lockConn.Save() Then OError.ShowUserError("01 5 4 15", "", "", "") : Return False

            Tools.Common.ApplicationConfig.CleanRootAppConfig(Tools.Path.SlashConverter(newConfig.LocalRootPath, "\"c))

            ' Opens the new project with createProject True. That skips the drive check, forces
            ' InstallSiteSync to copy every file, and updates the default language. A failed open
            ' makes Create return False.
            If Not Open(newConfig.LocalSystemConfigPath, True) Then Return False

            Return True
        End Function

        ''' <summary>
        ''' With a model, downloads its zip, named IDModel.zip, into a new temp folder and unzips
        ''' it. With Nothing, returns the application's default website model folder without any
        ''' download.
        ''' </summary>
        Private Shared Function CreateModelSourcePath(model As WebServiceModels.ModelDetails) As OEIO.DirectoryInfo
            If model IsNot Nothing Then
                'Create temp path
                Dim tempFolder As String = Tools.Path.CreateTempFolder("none")
                Dim modelZip As String = Tools.Path.CombinePath(tempFolder, model.IDModel & ".zip", "/"c)
                ' A failed download returns Nothing and shows no message here.
                If Not Tools.Download.Start(model.Path, modelZip, True) Then Return Nothing

                Return UnzipModel(modelZip)
            Else
                Return New OEIO.DirectoryInfo(Tools.Path.GetStructurePath(Tools.Enu.StructureType.WebSiteModelDefault, "", ""), True, True)
            End If
        End Function

        ''' <summary>
        ''' Extracts into a folder next to the zip, named from the zip file name, and returns the
        ''' folder that holds the single .ope file. That .ope file is deleted after it is found.
        ''' Zero or several .ope files leave the result as Nothing.
        ''' </summary>
        Private Shared Function UnzipModel(zipPath As String) As OEIO.DirectoryInfo
            Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0182, True) 'Unzip files.

            Dim projectFolder As OEIO.DirectoryInfo = Nothing
            Dim destModelFolder As New OEIO.DirectoryInfo(Tools.Path.CombinePath(Tools.Path.GetParentDirectory(zipPath), Tools.Path.GetFileOrFolderName(zipPath, False), "\"c), True, True)
            ' Any folder left by an earlier extraction is deleted so its files do not mix with the
            ' new ones.
            If destModelFolder.Exists(True, True) Then destModelFolder.Delete(True, True, True)

            destModelFolder.Create(True, True)

            Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0183, True) 'UnZip files...
            If Not Tools.File.UnZip(zipPath, destModelFolder.FullName(True, True)) Then OError.ShowUserError("01 5 0 08", "", "", "") : Return Nothing

            'Dossier du projet dans le zip
            Dim opeFiles = destModelFolder.GetFiles("*.ope", SearchOption.AllDirectories, True, True)
            ' Only exactly one .ope is accepted, because the project folder is taken from that
            ' file's directory.
            If opeFiles.Length = 1 Then
                projectFolder = opeFiles(0).Directory(True, True)
                opeFiles(0).Delete(True, True)
            End If

            'MIG_V1 => MIG_V2 : Rename ancien base layer (newVersion old format)
            Dim migCalqueFiles As String() = {"BaseCalque", "BaseLayer"}
            For Each fileName As String In migCalqueFiles
                ' {0} in this format string takes the template name.
                Dim pathExist As String = destModelFolder.FullName(True, True) & "\Templates\{0}.tdat"
                If OEIO.File.Exists(String.Format(pathExist, fileName), True, True) Then
                    OEIO.File.Move(String.Format(pathExist, fileName), String.Format(pathExist, "Base"), True, True)
                End If
            Next

            Return projectFolder
        End Function

#End Region

#Region " Open Project "

        ''' <summary>
        ''' Shows the open-project dialog modally and opens the chosen path with createProject
        ''' False. An empty or Nothing selection does nothing. The tracking call runs after any open
        ''' attempt, whether it succeeded or not.
        ''' </summary>
        Friend Shared Sub Open()
            BaseForm.CurrentFrmOpenProject.ShowDialog()
            Dim selectedPath As String = BaseForm.CurrentFrmOpenProject.ActifPath

            If Not selectedPath Is Nothing AndAlso Not String.IsNullOrEmpty(selectedPath) Then
                Open(selectedPath, False)
                Tools.Various.GanalyticsTracking(Tools.Various.EnuGTrackMode.Action, "Open Project")
            End If
        End Sub

        ''' <summary>
        ''' path names a file whose parent directory is the project root; Create passes
        ''' LocalSystemConfigPath. The write-rights test on that parent runs before the wait form is
        ''' shown.
        ''' </summary>
        Friend Shared Function Open(path As String, Optional createProject As Boolean = False) As Boolean
            If path Is Nothing OrElse String.IsNullOrEmpty(path) Then Return False

            If Not Tools.File.TestDirectoryRight(Tools.Path.GetParentDirectory(path)) Then ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0142, ModMsgBox.MsgBoxType.Critique, "") : Return False

            Return Tools.Frm.Wait.RunFunction(Of Boolean)(AddressOf Open, _
                                                New Wait.ActionArg(Of String, Boolean)(path, createProject), _
                                                My.Resources.Text.Wait._0035, "", Wait.WaitIconType.Loading)
        End Function

        ''' <summary>
        ''' Sequence: close the previous project, load the system config, initialize
        ''' GlobalConfiguration, create temp folders, load elements and skins, ensure the log and
        ''' garbage folders, upgrade the version, install SiteSync, build the site-map tree, ensure
        ''' the default page, record the recent project, set up PririRio, reopen the saved pages.
        ''' Early failures dispose the config and set it to Nothing.
        ''' </summary>
        Private Shared Function Open(actionArg As Wait.ActionArg(Of String, Boolean)) As Boolean
            Try
                Dim projectPath As String = actionArg.Argument1
                Dim createProject As Boolean = actionArg.Argument2

                ' Only existing projects are checked against their drive; a project being created
                ' skips the check.
                If Not createProject Then If Not DriveCompatibility(projectPath) Then Return False


                'Close previous project
                If Tools.Common.GlobalConfiguration IsNot Nothing Then
                    ' Answering No, or a Close that fails, keeps the current project loaded and
                    ' returns False.
                    If ModMsgBox.OEMsgBox(My.Resources.Text.Question._0001, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No Then Return False
                    If Not Close(False) Then Return False

                End If

                'Load New system config
                Dim sysConfig As SystemConfig = Tools.Common.SystemConfigConn.Open(projectPath)
                If sysConfig Is Nothing Then Return False

                'Create expert config, and load
                Tools.Common.GlobalConfiguration = New GlobalConfig(False, sysConfig.WorkType, Tools.Path.GetParentDirectory(projectPath))
                ' On a failed Initialize the shared config is disposed and set to Nothing, so
                ' nothing else sees a half-loaded project.
                If Not Tools.Common.GlobalConfiguration.Initialize(projectPath, sysConfig, False) Then
                    Tools.Common.GlobalConfiguration.Dispose()
                    Tools.Common.GlobalConfiguration = Nothing
                    Return False
                End If

                ' The temp folders are keyed by IDProject; Close deletes them with the ID it
                ' captured before disposing.
                Tools.Path.CreateProjectTempFolders(Tools.Common.GlobalConfiguration.IDProject)

                Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0212, True) 'Loading commande actions... 0 / 0
                LoaderElementsLibrary.LoadElementsGeneric(Tools.Common.GlobalConfiguration.LocalRootPath)

                Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0192, True) 'Loading elements...

                'Load all shcema model without product shcema
                Tools.Common.MemoryElements.CurrentStylesModels.Models.Clear()

                ' The styles model list is rebuilt in a fixed order: application skins, then
                ' default generic skins, then the site's partial skins. It was cleared just
                ' before, so no models from a previous project remain.
                Dim skinPartialModels = LoaderElementsLibrary.LoadSkin(StylesSkinModel.MType.Site)
                Tools.Common.MemoryElements.CurrentStylesModels.Models.AddRange(Tools.Common.MemoryElements.SkinsApplication)
                Tools.Common.MemoryElements.CurrentStylesModels.Models.AddRange(Tools.Common.MemoryElements.SkinsDefaultGeneric)
                Tools.Common.MemoryElements.CurrentStylesModels.Models.AddRange(skinPartialModels)

                'Log Project
                Dim logFolder As New OEIO.DirectoryInfo(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, Tools.Path.GetStructurePath(Tools.Enu.StructureType.LogProject, "", ""), "/"c), True, True)
                ' The Log and Garbage folders under the project root are created when they are
                ' missing.
                If logFolder.Exists(True, True) = OESuccess.No Then logFolder.Create(True, True)

                'Garbage folder
                Dim garbageFolder As New OEIO.DirectoryInfo(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, Tools.Path.GetStructurePath(Tools.Enu.StructureType.Garbage, "", ""), "/"c), True, True)
                If garbageFolder.Exists(True, True) = OESuccess.No Then garbageFolder.Create(True, True)

                ' Called with False here and again with True once the site map has been read.
                Tools.Common.GlobalConfiguration.UpdateSiteFonts(False)

                'SiteTools Version Update (IMG > WEI et des associations Font)
                If Not Upgrade.VersionUpgrade(createProject) Then
                    ' A failed version upgrade disposes the config, sets it to Nothing and aborts
                    ' the open.
                    Tools.Common.GlobalConfiguration.Dispose()
                    Tools.Common.GlobalConfiguration = Nothing
                    Return False
                End If

                Tools.Frm.Wait.SetText1(My.Resources.Text.Wait._0156 & " " & Tools.Common.GlobalConfiguration.SiteName, Wait.WaitIconType.Loading, True) 'Projet
                Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0157, True) 'Syncronize folder ...
                ' For a new project every SiteSync file is copied. forceDeleteOldFiles is False,
                ' so only older versions in WEFiles/EG are pruned and the old WEFiles folders are
                ' not removed.
                InstallSiteSync(Tools.Common.GlobalConfiguration, createProject, False)

                'Language default update
                If createProject Then
                    ' Runs only for a new project and updates the pages to the TrueCode of the
                    ' default language.
                    WebElement.Page.UpdateLanguage.UpdateProjectDefaultLang(Tools.Common.GlobalConfiguration.ListLanguage.GetDefaultLanguage.TrueCode, True)
                End If

                Dim siteFilesMap As FilesMap = Tools.Common.GlobalConfiguration.WorkingSystem.GetSiteMaps()
                ' Without a site map the open fails with error "00 0 0 02", and the config is
                ' disposed and cleared.
                If siteFilesMap Is Nothing Then OError.ShowUserError("00 0 0 02", "", "", "") : Tools.Common.GlobalConfiguration.Dispose() : Tools.Common.GlobalConfiguration = Nothing : Return False

                Dim allOpenPageEdit As New List(Of String)
                Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0193, True) 'Chargement des pages ouvertes ...
                ' The list saved by Close under the same LocalRootPath; its first entry was the
                ' focused page.
                allOpenPageEdit = Tools.Common.ApplicationConfig.ListPageEditOpen(Tools.Common.GlobalConfiguration.LocalRootPath)

                Tools.Common.GlobalConfiguration.UpdateSiteFonts(True)

                ' The tree is built from the site map before StartProject is called on the main
                ' form.
                BaseForm.CurrentFrmMain.CtldXSiteMap.CreateTreeView(siteFilesMap)

                Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0194, True)
                BaseForm.CurrentFrmMain.StartProject()

                Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0159, True) 'Finalisation ...
                'Si la page par defaut n'existe pas, la creer
                If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(Tools.Common.GlobalConfiguration.DefaultFileName) = OESuccess.No Then
                    ' If the default page file is absent, it is created. A failure is captured by
                    ' OEBug and the open goes on.
                    Try

                        UIAction.PageEdit.CreateNew("", Tools.Common.GlobalConfiguration.DefaultFileName, "", "", Nothing, Nothing)
                    Catch ex As Exception
                        OEBug.Capture(ex, True, True, "")
                    End Try
                End If

                ' The path is stored with backslashes, together with the site name, today's short
                ' date string and the work type.
                projectPath = Tools.Path.SlashConverter(projectPath, "\"c)
                Dim recentEntry As New RecentProject(Tools.Common.GlobalConfiguration.SiteName, projectPath, Now.ToShortDateString, "", Tools.Common.GlobalConfiguration.WorkType)
                recentEntry.VignettePath = Tools.Common.GlobalConfiguration.WorkingSystem.GetProjectThumbnail()

                ' Inserted at index 0, so the most recently opened project comes first, and the
                ' list is saved at once.
                Tools.Common.OpenRecentProjet.Add(recentEntry, 0)
                Tools.Common.OpenRecentProjet.Save()

                'Check valid chars
                BaseForm.CurrentFrmMain.CtldXSiteMap.NotifyAboutInvalidChars()

                'Init GuideLine
                Tools.Common.GlobalConfiguration.PririRioDB = New PririRio.DBResults(Tools.Common.GlobalConfiguration.LocalRootPath)
                ' The PririRio DB is opened and created or updated before its config is loaded and
                ' synchronized. UpdatePageScores below runs after both.
                Tools.Common.GlobalConfiguration.PririRioDB.OpenConn(False, True)
                Tools.Common.GlobalConfiguration.PririRioDB.CreateOrUpdate()


                ' Reload PririRio Config
                Tools.Common.GlobalConfiguration.PririRioConfig = PririRio.Config.Load(Tools.Common.GlobalConfiguration.LocalRootPath)

                'Synchronize configuration file options with scores
                Tools.Common.GlobalConfiguration.PririRioConfig.SynchronizeConfig(Tools.Common.GlobalConfiguration)

                ' Paired with SendProjectClose, which Close calls first.
                PririRio.ProcessTools.SendProjectOpen()

                BaseForm.CurrentFrmMain.CtldXSiteMap.UpdatePageScores(True, True)

                LoaderElementsLibrary.updateGEAndTempLinksOnAllPages(Nothing)

                ''Creation ou ouverture de la pageEdit default
                Try
                    ' Only saved pages that still exist are reopened. The default page gets a
                    ' different Rights flag set from other pages. Afterwards the form for
                    ' allOpenPageEdit(0) gets focus, unless a new version is available or no form
                    ' is found; then the Welcome page gets focus.
                    If allOpenPageEdit.Count <> 0 Then

                        Dim nbPageEditOpen As Integer
                        For Each openedPage As String In allOpenPageEdit
                            If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(openedPage) Then
                                Dim pageRight As Rights

                                If String.Equals(openedPage, Tools.Common.GlobalConfiguration.DefaultFileName) Then
                                    pageRight = New Rights(openedPage, True, False, True, False, True)
                                Else
                                    pageRight = New Rights(openedPage, True, True, True, True, True)
                                End If

                                ' nbPageEditOpen counts only pages actually opened. If the first
                                ' saved page was deleted, the next existing page is the one opened
                                ' with False.
                                If nbPageEditOpen = 0 Then
                                    UIAction.PageEdit.Open(openedPage, pageRight, False, Nothing)
                                Else
                                    UIAction.PageEdit.Open(openedPage, pageRight, True, Nothing)
                                End If
                                nbPageEditOpen += 1
                            End If
                        Next openedPage

                        ' Looks up allOpenPageEdit(0) even when that page no longer exists. In
                        ' that case no form is found and focus goes to the Welcome page.
                        Dim frmPageeditDefault = Tools.Frm.FindFrmPageEdit(allOpenPageEdit(0))

                        If frmPageeditDefault IsNot Nothing And Not Tools.Common.NewVersionAvailable Then
                            frmPageeditDefault.Focus()
                        Else
                            FrmWebApp.SetFocus(CtlWebApp.AppPage.Welcome)
                        End If

                    Else 'Open default page
                        ' No saved list: the default page is opened with the same flag set used
                        ' for it above.
                        Dim pageRight As New Rights(Tools.Common.GlobalConfiguration.DefaultFileName, True, False, True, False, True)
                        Dim defaultPageEdit As FrmPageEdit = UIAction.PageEdit.Open(Tools.Common.GlobalConfiguration.DefaultFileName, pageRight, False, Nothing)

                        If defaultPageEdit IsNot Nothing And Not Tools.Common.NewVersionAvailable Then
                            defaultPageEdit.Focus()
                        Else
                            FrmWebApp.SetFocus(CtlWebApp.AppPage.Welcome)
                        End If
                    End If
                Catch ex As Exception
                    ' Exceptions while reopening pages are captured, and the open is still
                    ' reported as successful.
                    OEBug.Capture(ex, True, True, "")
                End Try


                ' When no page edit ended up open, the site dock panel is made visible.
                If Tools.Frm.GetAllOpenPageEdit.Count = 0 Then BaseForm.CurrentFrmMain.DockPanelSite.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible

                'Update currentPack
                Controls.CtlElementPack.RefreshPackTree()

                WebApp.WebServices.Elems.FindUpdate()

                Return True
            Catch ex As Exception
                ' Any other exception is shown and the site-map tree is cleared.
                ' GlobalConfiguration is set to Nothing without Dispose, and the method returns
                ' False.
                OEBug.Show(ex, "OpenProject", "")
                BaseForm.CurrentFrmMain.CtldXSiteMap.Clear()
                Tools.Common.GlobalConfiguration = Nothing
                Return False
            End Try
        End Function

#End Region

#Region " Install Site Sync "

        ''' <summary>
        ''' Creation and copy files necessary for create site
        ''' </summary>
        ''' <param name="projectConfig">Site Configuration</param>
        ''' <param name="forceUpdate">Update all files..</param>
        ''' <remarks></remarks>
        Friend Shared Sub InstallSiteSync(projectConfig As GlobalConfig, forceUpdate As Boolean, forceDeleteOldFiles As Boolean)
            ' The source is the SiteSync folder in the application structure path. Its file tree
            ' is mirrored into the project's work connection.
            Dim sourceFolder As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Application, "", ""), "SiteSync", "\"c)

            Dim sourceConn As New Connection.LocalConnection(Config.ConnectionUsage.Work, sourceFolder)
            Dim siteConn As Connection.LocalConnection = projectConfig.WorkingSystem.WorkConnection

            'List/Create FilesMap for SiteSyncFolder and SiteFolder
            Dim sourceSiteSyncList As SiteMap.FilesMap = sourceConn.GetListElement("", "", True, True)
            ' If the source folder cannot be listed, an error is shown and nothing is installed.
            If sourceSiteSyncList Is Nothing Then OError.ShowUserError("00 0 1 00", "", "", "") : Return

            'Delete Old palette if force update
            Dim paletteExists As OESuccess = OEIO.File.Exists(Tools.Path.GetStructurePath(Tools.Enu.StructureType.PaletteFile, projectConfig.LocalRootPath, ""), True, True)
            ' On a forced update, a palette file already in the project is taken out of the source
            ' list, so the forced copy below does not replace it.
            If forceUpdate AndAlso paletteExists = OESuccess.Yes Then
                Dim palette = sourceSiteSyncList.ElementAt(Tools.Path.GetStructurePath(Tools.Enu.StructureType.PaletteFile, "", ""))
                If palette IsNot Nothing Then sourceSiteSyncList.DelElementInList(palette, False)
            End If

            'Update Project to coerence with sitetoolvx+1
            If forceDeleteOldFiles Then
                ' The DB folders are moved into Data first, because WEFiles/Server, which holds
                ' them, is deleted right after along with Other, Css, Client and EG.
                MoveOldDBFoldersToData(siteConn)

                siteConn.Delete("WEFiles/Other")
                siteConn.Delete("WEFiles/Css")
                siteConn.Delete("WEFiles/Client")
                siteConn.Delete("WEFiles/Server")
                siteConn.Delete("WEFiles/EG")
            Else
                ' Without forceDeleteOldFiles, only older file versions under WEFiles/EG are
                ' removed.
                DeleteGElementOlderVersions(siteConn)
            End If

            ' The copy runs after any deletion, so fresh files land in the cleaned folders.
            InstallSiteSyncList(siteConn, sourceSiteSyncList, forceUpdate)
        End Sub

        ''' <summary>
        ''' Works recursively: each subfolder is created in the site and processed before the files
        ''' of the current level. A file is copied when the target is missing, when forceUpdate is
        ''' set, or when the last-write times differ in either direction.
        ''' </summary>
        Private Shared Sub InstallSiteSyncList(siteConn As Connection.LocalConnection, fileMap As SiteMap.FilesMap, forceUpdate As Boolean)
            For Each folderMap In fileMap.CollFolder
                siteConn.Create(folderMap.FilePath)
                InstallSiteSyncList(siteConn, folderMap, forceUpdate)
            Next

            'Copy and update files
            For Each fMap As SiteMap.FilesMap In fileMap.CollFile
                ' Files with the .null extension are never copied; the comparison is
                ' case-sensitive.
                If fMap.Extension.Equals(".null") Then Continue For

                Dim targetPath As String = Tools.Path.CombinePath(siteConn.ConnectionPath, fMap.FilePath, "\"c)

                Dim targetFile As New OEIO.FileInfo(targetPath, True, True)
                Dim sourceFile As New OEIO.FileInfo(fMap.FullFilePath, True, True)

                'Force copy if file not exist, or newest file creation date
                If targetFile.Exists(True, True) <> OESuccess.Yes OrElse forceUpdate OrElse sourceFile.LastWriteTime(True, True) <> targetFile.LastWriteTime(True, True) Then

                    Dim fileName As String = targetFile.Name(True, True)

                    'First default palette creation state (if source is in custom folder then, skip this file.[websiteModel support])
                    If fileName.Equals(Tools.Path.GetFileOrFolderName(Tools.Path.GetStructurePath(Tools.Enu.StructureType.PaletteFile, "", ""), True)) AndAlso targetFile.Exists(True, True) = OESuccess.Yes Then Continue For

                    'Delete targetFile for be sure to copy a file
                    If OEIO.File.Exists(targetPath, True, True) = OESuccess.Yes Then
                        ' A failed delete shows error "01 2 0 34" with the relative path, but the
                        ' copy is still attempted.
                        If OEIO.File.Delete(targetPath, False, True) <> OESuccess.Yes Then OError.ShowUserError("01 2 0 34", fMap.FilePath, "", "")
                    End If

                    ' The update file is recorded for the relative path only when CopyTo returns a
                    ' FileInfo.
                    If sourceFile.CopyTo(targetPath, True, True) IsNot Nothing Then Tools.File.CreateUpdateFile(fMap.FilePath)

                End If
            Next fMap

        End Sub
        ''' <summary>
        ''' Goes exactly two levels below WEFiles/EG, into each top folder's subfolders, and keeps
        ''' only the newest version of each file there. Errors are captured and do not stop the
        ''' caller.
        ''' </summary>
        Private Shared Sub DeleteGElementOlderVersions(siteConn As Connection.LocalConnection)
            Try
                Dim egPath = Tools.Path.CombinePath(siteConn.ConnectionPath, "WEFiles/EG", "/"c)

                Dim di As New OEIO.DirectoryInfo(egPath, True, True)

                If Not di.Exists(True, True) Then Exit Sub

                For Each folder In di.GetDirectories("*", SearchOption.TopDirectoryOnly, True, True)
                    For Each sfolder In folder.GetDirectories("*", SearchOption.TopDirectoryOnly, True, True)
                        LeaveOnlyLatestVersions(sfolder)
                    Next
                Next folder

            Catch ex As Exception
                OEBug.Capture(ex, False, True, "")
            End Try

        End Sub

        ''' <summary>
        ''' Groups files by name with the "-v" part removed up to the next dot, then keeps the file
        ''' with the latest write time in each group. For example, menu-v3.js and menu-v12.js both
        ''' give the key menu.js, and the older of the two is deleted.
        ''' </summary>
        Private Shared Sub LeaveOnlyLatestVersions(di As OEIO.DirectoryInfo)
            Try
                If di.Exists(True, True) <> OESuccess.Yes Then Exit Sub

                Dim filesVersions As New Dictionary(Of String, List(Of OEIO.FileInfo))()

                For Each f In di.GetFiles("*", SearchOption.TopDirectoryOnly, True, True)
                    Dim fName As String = f.Name(False, False)

                    If String.IsNullOrEmpty(fName) Then Continue For

                    Dim idx As Integer = fName.LastIndexOf("-v")
                    ' Names without "-v", or that start with it, are never grouped and so never
                    ' deleted.
                    If idx > 0 Then
                        Dim idx2 As Integer = fName.IndexOf(".", idx)
                        Dim fCore = fName.Substring(0, idx)
                        If idx2 > 0 Then fCore &= fName.Substring(idx2)

                        If Not filesVersions.ContainsKey(fCore) Then filesVersions(fCore) = New List(Of OEIO.FileInfo)()
                        filesVersions(fCore).Add(f)
                    End If
                Next

                For Each l In filesVersions.Values
                    Dim latest As OEIO.FileInfo = Nothing

                    For Each fi In l
                        ' The newest file is chosen by LastWriteTime, not by version number. On
                        ' equal times the file listed first is kept.
                        If latest Is Nothing OrElse fi.LastWriteTime(True, True) > latest.LastWriteTime(True, True) Then
                            latest = fi
                        End If
                    Next

                    If latest IsNot Nothing Then
                        For Each fi In l
                            If Not fi.Equals(latest) Then fi.Delete(False, False)
                        Next
                    End If
                Next

            Catch ex As Exception
                OEBug.Capture(ex, False, True, "")
            End Try
        End Sub
        ''' <summary>
        ''' Folders under WEFiles/Server/DB whose names start with "Local_previs_DB" or "SQLite" are
        ''' moved to Data under the same name. When that target already exists, the source folder is
        ''' not moved.
        ''' </summary>
        Private Shared Sub MoveOldDBFoldersToData(siteConn As Connection.LocalConnection)
            Try
                Dim rootPath As String = siteConn.ConnectionPath

                If String.IsNullOrEmpty(rootPath) Then Exit Sub

                Dim serverDBPath As String = Tools.Path.CombinePath(rootPath, "WEFiles/Server/DB", "/"c)

                If Not OEIO.Directory.Exists(serverDBPath, True, True) Then Exit Sub

                Dim projectDBFolders = siteConn.GetListFolder("WEFiles/Server/DB")
                If projectDBFolders Is Nothing Then Exit Sub

                For Each dbFolder In projectDBFolders
                    If dbFolder.StartsWith("Local_previs_DB") OrElse dbFolder.StartsWith("SQLite") Then
                        Dim src As String = Tools.Path.CombinePath(rootPath, "WEFiles/Server/DB/" & dbFolder, "/"c)
                        Dim targ As String = Tools.Path.CombinePath(rootPath, "Data/" & dbFolder, "/"c)

                        If OEIO.Directory.Exists(targ, True, True) <> OESuccess.Yes Then OEIO.Directory.Move(src, targ, False, True)
                    End If
                Next
            Catch ex As Exception
                OEBug.Capture(ex, False, True, "Keep ancient DB error")
            End Try
        End Sub
#End Region

#Region " RebuildHTML "

        ''' <summary>
        ''' Writes the HTML files of each LinksPage whose data page exists in the project root, and
        ''' shows "cur/total" in the wait text. When progressBarStart is 0 or more, the bar moves
        ''' across 50 points. For example, with start 50, total 4 and cur 2: 50 + 2*100/2/4 = 75.
        ''' </summary>
        Friend Shared Sub RebuildAllHtml(ByVal linksMapConn As LinksMapConnection, Optional progressBarStart As Integer = -1)
            Dim siteConn As New Connection.LocalConnection(Config.ConnectionUsage.Work, Tools.Common.GlobalConfiguration.LocalRootPath)

            Dim total As Integer = linksMapConn.LinksMap.LinksPagesValues.Count
            ' cur starts at 1, so the last page puts the bar at exactly progressBarStart + 50.
            Dim cur As Integer = 1
            For Each lPage As LinksPage In linksMapConn.LinksMap.LinksPagesValues
                Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0199 & lPage.DataPagePath & "  (" & cur & "/" & total & ")", True) 'Synchronisation de XXX
                Dim datapagePath = lPage.DataPagePath
                If siteConn.Exist(datapagePath) Then
                    WebElement.Page.WriteHtmlFiles(datapagePath, lPage, Tools.Common.GlobalConfiguration.LocalRootPath, True, Nothing)
                End If

                If progressBarStart > -1 Then
                    Tools.Frm.Wait.SetProgessBarFileValue(CInt(progressBarStart + cur * 100 / 2 / total), True)
                End If

                cur += 1
            Next lPage
        End Sub

#End Region

        ''' <summary>
        ''' Finds the drive whose name prefixes the path, ignoring case; a path that matches no
        ''' drive passes. CD-ROM drives are refused, and so is free space under 50 MB. A removable
        ''' drive under 65 GB asks the user, and any answer other than Yes returns False.
        ''' </summary>
        Friend Shared Function DriveCompatibility(path As String) As Boolean
            Dim workDriver As DriveInfo = Nothing

            Dim allDrive As DriveInfo() = DriveInfo.GetDrives()
            For Each itmDrive As DriveInfo In allDrive
                If path.StartsWith(itmDrive.Name, StringComparison.OrdinalIgnoreCase) Then workDriver = itmDrive : Exit For
            Next

            If workDriver IsNot Nothing Then

                If workDriver.DriveType = DriveType.CDRom Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0338, ModMsgBox.MsgBoxType.Err, "") : Return False
                End If

                Dim freeSpaceMo As Long = 0
                Dim totalSpaceGo As Long = 0

                'GET free space in mo
                If workDriver.TotalFreeSpace > 1048576 Then freeSpaceMo = CLng(workDriver.TotalFreeSpace / 1048576)

                'GET total size in go
                If workDriver.TotalSize() > 1073741824 Then totalSpaceGo = CLng(workDriver.TotalSize() / 1073741824)

                If freeSpaceMo < 50 Then ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0339, "50Mo"), ModMsgBox.MsgBoxType.Err, "") : Return False

                If workDriver.DriveType = DriveType.Removable Then
                    If totalSpaceGo < 65 AndAlso ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0340, vbCrLf), ModMsgBox.MsgBoxType.Question_YesNo, "") <> ModMsgBox.MsgBoxReturn.Yes Then Return False
                End If
            End If

            Return True
        End Function

    End Class

End Namespace
