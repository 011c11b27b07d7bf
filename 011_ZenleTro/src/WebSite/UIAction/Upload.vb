' Puts the site online over FTP. OnlineUpload is the entry point. It refuses while sync files are
' pending or the online connection is in error. Otherwise it runs either a manual upload or an
' automatic one chosen by GlobalConfiguration.AutoUploadType. A manual upload prepares temporary
' folders, may re-mark files left over from a failed FTP report, and shows the FrmUpload dialog.
' It then does a complete or differential upload of the project, a file list, or the SiteSync
' configuration. CreateTemporaryUploadFolder sets the shared Upload_TempDirectoryPath and
' Upload_TempDirectoryBackupPath. OnlineUpload clears read-only attributes from
' Upload_TempDirectoryPath at the end, and Upload_CurrentType records which upload is under way.
Imports System.Xml, zenleTro.Tools.Enu, zenleTro.WebSite.WikiEngine, zenleTro.Tools.Common, zenleTro.Tools.File, zenleTro.WebElement.LinksManager, zenleTro.Tools, zenleTro.WebSite.Connection, zenleTro.WebSite, zenleTro.Forms

Namespace WebSite.UIAction

    Friend NotInheritable Class Upload

        ''' <summary>
        ''' fromCtlSiteMap and elementToUploadPath only reach the FrmUpload dialog; the automatic
        ''' branch ignores them. Nothing at all happens when FrmUpload.ExistOnlineConnection returns
        ''' False.
        ''' </summary>
        Friend Shared Sub OnlineUpload(ByVal fromCtlSiteMap As Boolean, Optional ByVal elementToUploadPath As String = Nothing)

            ' This check comes first, so no upload starts while sync files remain. CType throws if
            ' the online connection is not an FTPConnection.
            If CType(GlobalConfiguration.WorkingSystem.OnlineConnection, FTPConnection).SyncFilesExiste Then ' S'il y a des fichier .isz dans le dossier de synchro
                OEMsgBox(My.Resources.Text.MsgBox._0210, ModMsgBox.MsgBoxType.Info, "")
                Exit Sub
            End If

            'Vérifie si la connexion en ligne est possible
            If Forms.FrmUpload.ExistOnlineConnection() Then
                If GlobalConfiguration.ErrorOnlineConnection Then
                    OEMsgBox(My.Resources.Text.MsgBox._0234, ModMsgBox.MsgBoxType.Err, "")
                    Exit Sub
                End If

                ' TypeUpload.none means no automatic upload is pending, so the user drives the
                ' upload through the dialog. Any other value goes to AutoUpload.
                If GlobalConfiguration.AutoUploadType = TypeUpload.none Then
                    If Not CreateTemporaryUploadFolder() Then
                        Exit Sub
                    End If

                    ' The report analysis runs before the dialog is shown, so files it re-marks
                    ' are written before the user chooses what to send.
                    If CBool(GlobalConfiguration.WorkingSystem.WorkConnection.Exist(Path.GetStructurePath(StructureType.XmlUpload, "", ""))) Then    'Il s'agit de la mise en ligne manuelle (et non la mise en ligne cache)
                        'Lance l'analyse de mise en ligne à partir des FtpRaport pour verifier si certains fichiers n'ont pas été mis en ligne: 
                        Frm.Wait.RunAction(AddressOf PreviewUploadAnalyse, My.Resources.Text.Wait._0145, "", Wait.WaitIconType.Loading)
                    End If

                    If Forms.FrmUpload.ShowDialog(fromCtlSiteMap, elementToUploadPath) <> Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    End If

                    ' The dialog's choices are copied into locals before FrmUpload.Dispose, and
                    ' only these locals are used afterwards.
                    Dim typeFile As Forms.FrmUpload.UploadTypeFile = Forms.FrmUpload.TypeFile
                    Dim modeuUpload As Boolean = Forms.FrmUpload.ModeComplet
                    Dim listToUpload As List(Of String) = Forms.FrmUpload.ListToUpload

                    Forms.FrmUpload.Dispose()
                    ' In each case, ModeComplet chooses between the complete and the differential
                    ' upload. Project sends the whole site. ConfigFile sets Upload_CurrentType
                    ' first and sends only the SiteSync configuration. Any other type sends
                    ' listToUpload.
                    Select Case typeFile

                        Case Forms.FrmUpload.UploadTypeFile.Project
                            If modeuUpload Then
                                CompleteUpload()
                            Else
                                LightUpload()
                            End If

                        Case Forms.FrmUpload.UploadTypeFile.ConfigFile
                            If modeuUpload Then
                                Upload_CurrentType = TypeUpload.CompleteSiteSync

                                'Mise en ligne de la configuration SiteSync: 
                                CompleteUploadSiteSync()
                            Else
                                Upload_CurrentType = TypeUpload.LightsiteSync

                                'Mise en ligne de la configuration SiteSync: 
                                LightUploadSiteSync()
                            End If

                        Case Else
                            If modeuUpload Then
                                CompleteUpload(listToUpload)
                            Else
                                LightUpload(listToUpload)
                            End If

                    End Select
                Else

                    'Cas d'une mise en ligne automatique lors d'une deconnexion d'un projet avec Ftp:
                    Call AutoUpload(GlobalConfiguration.AutoUploadType)

                End If

                ' Reached after either branch unless an earlier Exit Sub fired. Clears read-only
                ' attributes under the temp site folder once a path has been set.
                If Not String.IsNullOrEmpty(Upload_TempDirectoryPath) Then
                    RemoveReadOnlyAttributesRecursive(Upload_TempDirectoryPath)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Any exception is passed to OEBug.Capture and ends the analysis, so the file list is not
        ''' saved when a row throws.
        ''' </summary>
        Private Shared Sub PreviewUploadAnalyse()

            Try
                ' OpenFtpDataTable is called with String.Empty. The rows below are read through
                ' their Success, Path, Command and Size columns.
                Dim raporDt As DataTable = CType(GlobalConfiguration.WorkingSystem.OnlineConnection, FTPConnection).OpenFtpDataTable(String.Empty)
                Dim uploadAnalyseAllFile = ConfigSite.UploadAllFileList.Open(GlobalConfiguration.LocalRootPath)

                ' Paths under Backup/ are never re-marked. Backslashes are turned into slashes
                ' before the prefix test, so both separators match.
                Dim compareString As String = "Backup/"
                For Each ftpRaportRow As DataRow In raporDt.Rows
                    Dim success As Boolean
                    ' A row counts only when Success parses as False and Path is not empty. A
                    ' Success that does not parse as a Boolean skips the row. Example: Success
                    ' "False" with Path "a/b.htm" is handled; Success "True" or "" is not.
                    If Boolean.TryParse(ftpRaportRow("Success").ToString, success) AndAlso Not success AndAlso Not String.IsNullOrEmpty(ftpRaportRow("Path").ToString) Then

                        Select Case ftpRaportRow("Command").ToString
                            ' Failed deletes are recorded in the list opened from LocalRootPath,
                            ' with the current time and the row's Size. Nothing is recorded when
                            ' Open returned Nothing.
                            Case "DeleteFile"
                                If uploadAnalyseAllFile IsNot Nothing Then
                                    uploadAnalyseAllFile.AddFile(ftpRaportRow("Path"), Date.Now, ftpRaportRow("Size"))
                                End If
                            Case "DeleteFolder"
                                If uploadAnalyseAllFile IsNot Nothing Then
                                    uploadAnalyseAllFile.AddFolder(ftpRaportRow("Path"))
                                End If
                            ' A failed Add is acted on only if the file still exists in the
                            ' working connection.
                            Case "Add"
                                If CBool(GlobalConfiguration.WorkingSystem.WorkConnection.Exist(ftpRaportRow("Path").ToString)) Then
                                    If File.IsAssociatFile(ftpRaportRow("Path").ToString, GlobalConfiguration.WorkingSystem.WorkConnection) Then
                                        'si fichier associé aux tables (metadonnée) de données, modifier la date du '.dat' ou du '.tdat' assocoie au fichier de facon a pouvoir le remettre en ligne:
                                        Dim dat As String
                                        ' The data file name is the path cut at its first ".",
                                        ' plus .tdat for paths starting with Templates and .dat
                                        ' otherwise. Example: Templates/Home.htm gives
                                        ' Templates/Home.tdat, and Pages/a.b.htm gives
                                        ' Pages/a.dat. A path with no "." makes IndexOf return -1,
                                        ' Remove throws, and the Catch ends the analysis.
                                        If ftpRaportRow("Path").ToString.StartsWith("Templates") Then
                                            dat = ftpRaportRow("Path").ToString.Remove(ftpRaportRow("Path").ToString.IndexOf(".")) + ".tdat"
                                        Else
                                            dat = ftpRaportRow("Path").ToString.Remove(ftpRaportRow("Path").ToString.IndexOf(".")) + ".dat"
                                        End If

                                        ' The file written is the one UpdateFilePath derives from
                                        ' dat. Its content becomes today's short date.
                                        GlobalConfiguration.WorkingSystem.WorkConnection.WriteFile(UpdateFilePath(dat), Now.ToShortDateString)
                                    ElseIf Not String.Equals(ftpRaportRow("Path").ToString, Path.GetStructurePath(StructureType.SiteMap, "", "")) AndAlso Not String.Equals(ftpRaportRow("Path").ToString, Path.GetStructurePath(StructureType.RobotSiteMap, "", "")) AndAlso Not ftpRaportRow("Path").ToString.Replace("\", "/").StartsWith(compareString) Then
                                        GlobalConfiguration.WorkingSystem.WorkConnection.WriteFile(UpdateFilePath(ftpRaportRow("Path").ToString), Now.ToShortDateString)
                                    End If
                                End If
                        End Select
                    End If
                Next
                ' Saved once after all rows, passing whatever Open returned.
                ConfigSite.UploadAllFileList.Save(uploadAnalyseAllFile, GlobalConfiguration.LocalRootPath)

            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")

            End Try

        End Sub

        ''' <summary>
        ''' Upload_CurrentType is set before the question, so it keeps autoUploadType after a Cancel
        ''' or a failed folder creation.
        ''' </summary>
        Private Shared Sub AutoUpload(ByVal autoUploadType As TypeUpload)

            Upload_CurrentType = autoUploadType

            ' Yes or Ok sets AppSaveOnline to True and No sets it to False. Cancel stops before
            ' any folder is created or file is uploaded.
            Select Case OEMsgBox(My.Resources.Text.Question._0048, ModMsgBox.MsgBoxType.Question_YesNoCancel, "")
                Case ModMsgBox.MsgBoxReturn.Ok, ModMsgBox.MsgBoxReturn.Yes
                    ApplicationConfig.AppSaveOnline = True
                Case ModMsgBox.MsgBoxReturn.No
                    ApplicationConfig.AppSaveOnline = False
                Case ModMsgBox.MsgBoxReturn.Cancel
                    Exit Sub
            End Select
            If CreateTemporaryUploadFolder() Then
                ' For a cache upload, each data page in LinksMap, plus every site path of links
                ' outside the excluded types, is collected once and stamped with today's date
                ' through UpdateFilePath.
                If autoUploadType = TypeUpload.Cache Then
                    'Envoie les pages du cache en ligne:
                    Dim linkPagePath As String
                    Dim listCashLinksPagePath As New List(Of String)
                    Dim localPath As String
                    Dim linksMapCon As New LinksMapConnection(False, GlobalConfiguration.LocalRootPath)

                    ' Without a LinksMap the method exits before CompleteUpload, leaving
                    ' AutoUploadType unchanged.
                    If linksMapCon.LinksMap Is Nothing Then
                        Exit Sub
                    End If

                    With linksMapCon.LinksMap
                        For Each currentLinksPage In .LinksPagesValues
                            ' Paths are rooted at LocalRootPath with "/", so Contains compares
                            ' full paths and a page linked from many places is listed once.
                            linkPagePath = Path.CombinePath(GlobalConfiguration.LocalRootPath, currentLinksPage.DataPagePath, "/")
                            If Not listCashLinksPagePath.Contains(linkPagePath) Then
                                listCashLinksPagePath.Add(linkPagePath)
                            End If
                            For Each linkItem As Link In currentLinksPage.Links
                                Select Case linkItem.GetLinkType(Nothing)
                                    ' These link types add nothing. Every other type adds all of
                                    ' its site paths.
                                    Case Link.EnuLinkType.AutoPage, Link.EnuLinkType.CustomPage, Link.EnuLinkType.Empty, Link.EnuLinkType.JavascriptPreformat, Link.EnuLinkType.PageTemplate, Link.EnuLinkType.FreeUrl, Link.EnuLinkType.Folder 'Do Not upload
                                    Case Else
                                        For Each cdp In linkItem.GetListSitePath
                                            linkPagePath = Path.CombinePath(GlobalConfiguration.LocalRootPath, cdp.Value, "/")
                                            If Not listCashLinksPagePath.Contains(linkPagePath) Then
                                                listCashLinksPagePath.Add(linkPagePath)
                                            End If
                                        Next
                                End Select
                            Next
                        Next
                        For Each cashPage As String In listCashLinksPagePath
                            localPath = File.UpdateFilePath(cashPage)
                            GlobalConfiguration.WorkingSystem.WorkConnection.WriteFile(localPath, Now.ToShortDateString)
                        Next
                    End With
                End If

                ' Mise en ligne du site en mode complete:
                CompleteUpload()

                'Mise en ligne du fichier de configuration du site: 
                If GlobalConfiguration.WorkingSystem.BeginBlockFileConfig(StructureType.ConfigSite, True, True) Then
                    ' Reset to none only when the config block was taken. It stays none even if
                    ' SaveSiteConfig1 fails.
                    GlobalConfiguration.AutoUploadType = TypeUpload.none
                    ' The save result becomes the first flag given to EndBlockFileConfig: False on
                    ' failure, True on success.
                    If Not GlobalConfiguration.SaveSiteConfig1(False, Nothing) Then
                        GlobalConfiguration.WorkingSystem.EndBlockFileConfig(StructureType.ConfigSite, False, True)
                    Else
                        GlobalConfiguration.WorkingSystem.EndBlockFileConfig(StructureType.ConfigSite, True, True)
                    End If
                    ' Fin de mise en ligne du site: 
                    Upload_CurrentType = TypeUpload.none
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns False, after telling the user, when the root temp folder cannot be made or when
        ''' the site or backup folder cannot be created. Leftover folders from an earlier run are
        ''' deleted first. If a deletion fails, the user is warned and SearchFolderName supplies
        ''' another folder name under tempPath.
        ''' </summary>
        Private Shared Function CreateTemporaryUploadFolder() As Boolean

            ' Example: with SiteName " Demo ", the site folder is zenleTroFtp/Demo under the temp
            ' path, with the sibling zenleTroFtp/Demo_Backup.
            Dim tempPath As String = OEIO.Path.GetTempPath(True, True) & "zenleTroFtp"

            If String.IsNullOrEmpty(tempPath) Then
                OEMsgBox(My.Resources.Text.MsgBox._0219, ModMsgBox.MsgBoxType.Critique, "")
                Return False
            ElseIf OEIO.Directory.Exists(tempPath, True, True) <> OESuccess.Yes AndAlso OEIO.Directory.CreateDirectory(tempPath, True, True) Is Nothing Then
                OEMsgBox(String.Format(My.Resources.Text.MsgBox._0220, tempPath), ModMsgBox.MsgBoxType.Err, My.Resources.Text.MsgBox._0221)
                Return False
            Else

                ' The backup path is always the site path with _Backup appended, until a failed
                ' delete below replaces it.
                Upload_TempDirectoryPath = Path.CombinePath(tempPath, GlobalConfiguration.SiteName.Trim, "/")
                Upload_TempDirectoryBackupPath = Upload_TempDirectoryPath & "_Backup"

                'Supprime le dossier SiteName si precedement cree: 
                If OEIO.Directory.Exists(Upload_TempDirectoryPath, True, True) = OESuccess.Yes AndAlso OEIO.Directory.Delete(Upload_TempDirectoryPath, True, False, True) <> OESuccess.Yes Then
                    OEMsgBox(My.Resources.Text.MsgBox._0222 & vbCrLf & Upload_TempDirectoryPath & vbCrLf & My.Resources.Text.MsgBox._0223, ModMsgBox.MsgBoxType.Err, "")
                    OEMsgBox(My.Resources.Text.MsgBox._0224, ModMsgBox.MsgBoxType.Info, "")
                    Upload_TempDirectoryPath = Path.CombinePath(tempPath, Path.SearchFolderName("", New LocalConnection(Config.ConnectionUsage.Work, tempPath), GlobalConfiguration.SiteName.Trim), "/")
                End If

                'Supprime le dossier de backup si precedement cree: 
                If OEIO.Directory.Exists(Upload_TempDirectoryBackupPath, True, True) = OESuccess.Yes AndAlso OEIO.Directory.Delete(Upload_TempDirectoryBackupPath, True, False, True) <> OESuccess.Yes Then
                    OEMsgBox(My.Resources.Text.MsgBox._0222 & vbCrLf & Upload_TempDirectoryBackupPath & vbCrLf & My.Resources.Text.MsgBox._0223, ModMsgBox.MsgBoxType.Err, "")
                    OEMsgBox(My.Resources.Text.MsgBox._0224, ModMsgBox.MsgBoxType.Info, "")
                    Upload_TempDirectoryBackupPath = Path.CombinePath(tempPath, Path.SearchFolderName("", New LocalConnection(Config.ConnectionUsage.Work, tempPath), GlobalConfiguration.SiteName.Trim & "_Backup"), "/")
                End If

                ' The site folder is created before the backup folder, so if the backup fails the
                ' site folder already exists when False is returned.
                If OEIO.Directory.CreateDirectory(Upload_TempDirectoryPath, False, True) Is Nothing Then
                    OEMsgBox(String.Format(My.Resources.Text.MsgBox._0225, Upload_TempDirectoryPath), ModMsgBox.MsgBoxType.Err, My.Resources.Text.MsgBox._0221)
                    Return False
                ElseIf OEIO.Directory.CreateDirectory(Upload_TempDirectoryBackupPath, False, True) Is Nothing Then
                    OEMsgBox(String.Format(My.Resources.Text.MsgBox._0225, Upload_TempDirectoryBackupPath), ModMsgBox.MsgBoxType.Err, My.Resources.Text.MsgBox._0221)
                    Return False
                Else
                    Return True
                End If

            End If

        End Function

        ''' <summary>
        ''' Creates no temporary folders itself; OnlineUpload and AutoUpload create them before
        ''' calling it. A Cancel from SaveBeforeUpload skips the upload.
        ''' </summary>
        Friend Shared Sub CompleteUpload()

            OELog.Write("Debut Mise en ligne complete (Site):", 3)

            If PageEdit.SaveBeforeUpload() <> FunctionReturn.Cancel Then
                GlobalConfiguration.WorkingSystem.CompleteUpload()
            End If

        End Sub

        ''' <summary>
        ''' Unlike the parameterless overload, this one creates the temporary folders itself. From
        ''' OnlineUpload they are therefore cleared and made a second time.
        ''' </summary>
        Friend Shared Sub CompleteUpload(ByVal listToUpload As List(Of String))

            If CreateTemporaryUploadFolder() Then
                OELog.Write("Debut Mise en ligne complete:", 3)

                If PageEdit.SaveBeforeUpload(listToUpload) <> FunctionReturn.Cancel Then
                    GlobalConfiguration.WorkingSystem.CompleteUpload(listToUpload)
                End If
            End If

        End Sub

        ''' <summary>
        ''' The list holds a single empty string. No pages are saved first and no temp folder is
        ''' created here.
        ''' </summary>
        Private Shared Sub CompleteUploadSiteSync()

            OELog.Write("Debut Mise en ligne Complet (SiteSync):", 3)
            Dim listToUpload = New List(Of String)
            listToUpload.Add("")
            GlobalConfiguration.WorkingSystem.CompleteUpload(listToUpload)

        End Sub

        ''' <summary>
        ''' Sends the same single-empty-string list to the differential LightUpload.
        ''' </summary>
        Private Shared Sub LightUploadSiteSync()

            OELog.Write("Debut Mise en ligne différentielle (SiteSync):", 3)

            Dim listToUpload = New List(Of String)
            listToUpload.Add("")
            GlobalConfiguration.WorkingSystem.LightUpload(listToUpload)

        End Sub

        ''' <summary>
        ''' Differential counterpart of the parameterless CompleteUpload. SaveBeforeUpload runs
        ''' first, and a Cancel skips the upload.
        ''' </summary>
        Private Shared Sub LightUpload()

            OELog.Write("Debut Mise en ligne différentielle (Site):", 3)

            If PageEdit.SaveBeforeUpload() <> FunctionReturn.Cancel Then
                GlobalConfiguration.WorkingSystem.LightUpload()
            End If

        End Sub

        ''' <summary>
        ''' Like the parameterless LightUpload, it creates no temp folder itself. SaveBeforeUpload
        ''' gets the same list that is then uploaded.
        ''' </summary>
        Private Shared Sub LightUpload(ByVal listToUpload As List(Of String))

            OELog.Write("Debut Mise en ligne différentielle : ", 3)

            If PageEdit.SaveBeforeUpload(listToUpload) <> FunctionReturn.Cancel Then   'Sauvegarde de toutes les pages avant mise en ligne différentielle of the site 
                GlobalConfiguration.WorkingSystem.LightUpload(listToUpload)
            End If

        End Sub

    End Class

End Namespace
