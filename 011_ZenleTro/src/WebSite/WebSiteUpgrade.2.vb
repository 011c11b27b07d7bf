Imports ZenleTro.Modules
Imports ZenleTro.Modules.ModMsgBox
Imports ZenleTro.Tools
Imports ZenleTro.WebElement

Namespace WebSite
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Module de gestion de mise à jour des site Web
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Friend NotInheritable Class WebSiteUpgrade

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Permet de mettre à jour un site
        ''' </summary>
        ''' <param name="ProjectVersion">Version du projet</param>
        ''' -----------------------------------------------------------------------------
        Private Shared Function Upgrade(ByVal ProjectVersion As Version) As Boolean

            '###ADD cdes_host/Associate_index.php 30/01/2010
            If (ProjectVersion.Major < 1 OrElse ProjectVersion.Minor < 10) Then
                ' Minor is tested whatever Major is, so 1.9 and 2.3 both match while 1.10 does
                ' not. The file deletions do not depend on each other.
                OEIO.File.Delete(Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, "Associate_index.php", "/"c), False, False)
                OEIO.File.Delete(Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, "Associate_index.css", "/"c), False, False)
                OEIO.File.Delete(Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, "Associate_index.js", "/"c), False, False)
            End If
            '###ADD END


            '###ADD deletion file uploadAllFileList.cfg 25/11/2009
            If (ProjectVersion.Major = 1 AndAlso ProjectVersion.Minor = 8) Then
                ' This runs only for exactly 1.8. The file lives under the local root's config
                ' structure, not in the application config.
                OEIO.File.Delete(Path.GetStructurePath(Tools.Enu.StructureType.ConfigSiteUploadAllFileList, Tools.Common.GlobalConfiguration.LocalRootPath), False, False)
            End If
            '###ADD END

            '###ADD change password encoding application.cfg 20/07/2009
            If (ProjectVersion.Major = 1 AndAlso ProjectVersion.Minor <= 8) Then
                ' Opening and saving at once rewrites the application config file through the
                ' current connection class. No value is changed in between.
                Dim ApplicationConfigConn As New ZenleTro.AppConfig.ApplicationConfigConn(Path.GetStructurePath(Tools.Enu.StructureType.ApplicationConfigFile))
                ApplicationConfigConn.Open()
                ApplicationConfigConn.Save()
            End If
            '###ADD END

            '###ADD change visu images .png 17/12/2009
            If (ProjectVersion.Major = 1 AndAlso ProjectVersion.Minor <= 10) Then
                ' This covers 1.0 through 1.10. Only top-level .png thumbnails are deleted, and
                ' only when the folder is valid.
                Dim dirInfo As New OEIO.DirectoryInfo(Path.GetStructurePath(Tools.Enu.StructureType.Thumbnail, Tools.Common.GlobalConfiguration.LocalRootPath), True)
                If dirInfo.IsValide = OESuccess.Yes Then
                    For Each fileInfo As OEIO.FileInfo In dirInfo.GetFiles("*.png", IO.SearchOption.TopDirectoryOnly, True, True)
                        fileInfo.Delete()
                    Next
                End If
            End If
            '###ADD END

            Return True

        End Function


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Commence la mise à jour de la WebSite
        ''' </summary>
        ''' <param name="siteConfig">Config du site</param>
        ''' <param name="CreateProject">Permet de savoir si le projet est en cours de création</param>
        ''' <returns>Retourne vrai si la mise à jour est réussie</returns>
        ''' -----------------------------------------------------------------------------
        Private Shared Function Start(ByVal siteConfig As Config.SiteConfig, Optional ByVal CreateProject As Boolean = False) As Boolean

            ' Si on est en mode local
            If Tools.Common.GlobalConfiguration.WorkType = ZenleTro.WebSite.Config.WorkType.SoloWork Then

                ' This is reached only in SoloWork mode. In any other mode the function ends
                ' without a Return and yields False, so VersionUpgrade reports _0123.
                Frm.WaitSetProgressBarsVisibility(True)

                ' Met à jour l'arborescence du projet
                WebSite.InstallSiteSync(Tools.Common.GlobalConfiguration, CreateProject)
                ' The wait window is closed around the message box and opened again afterwards, so
                ' the page update continues with a visible wait window.
                If Not CreateProject AndAlso Not Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection Is Nothing AndAlso Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.Activated Then
                    ' Ferme le shawartek
                    Frm.WaitClose()
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0122, MsgBoxType.Info, "")
                    ' Rouvre le shawartek
                    Frm.WaitOpen(My.Resources.Text.Wait._0134, Frm.WaitIconType.Loading, True)
                End If

                ' Met à jour le projet
                If Upgrade(siteConfig.VersionApplication) = False Then Return False

                ' Met à jour toutes les pages
                UpdateAllPage()

                ' Met à jour la version actuel du progiciel pour la prochaine utilisation pour éviter la mise à jour
                siteConfig.VersionApplication = Tools.Various.GetOEVersion()

                ' Sauvegarde la config du site
                Dim siteConfigConn As New Config.SiteConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath, siteConfig)
                ' The new version is saved only after Upgrade and page regeneration. Any earlier
                ' failure leaves the old version on disk, so the upgrade runs again on the next
                ' open.
                If Not siteConfigConn.Save() Then Return False

                ' On ferme le shawartek
                Frm.WaitClose()

                Return True

            End If

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Met à jour toutes les pages du projet
        ''' </summary>
        ''' <returns>True Si mise à jour correctement</returns>
        ''' -----------------------------------------------------------------------------
        Friend Shared Function UpdateAllPage() As Boolean

            Dim fileList As List(Of String)
            Dim fileInfo As OEIO.FileInfo
            Dim LinksMapConnection As LinksManager.LinksMapConnection
            Dim serialCodeList As List(Of String)

            Frm.WaitSetText2(My.Resources.Text.Wait._0197)

            ' This length strips the root prefix from full names to give project-relative paths.
            ' Example: root "C:/Site" (7 characters) turns "C:/Site/a/b.dat" into "/a/b.dat"
            ' before FormatPath. It assumes every FullName starts with LocalRootPath.
            Dim localRootPathLenght As Integer = Tools.Common.GlobalConfiguration.LocalRootPath.Length

            ' On récupère les folders du linksMap actuel
            Dim folders As New Dictionary(Of String, LinksManager.Folder)

            ' The old folders are read before Linkmap.cfg is deleted, so existing folder serials
            ' can be carried over. With no link map the dictionary stays empty and every folder
            ' gets a new Folder.
            Dim linksMapConn As New LinksManager.LinksMapConnection
            If Not linksMapConn.LinksMap Is Nothing Then
                folders = linksMapConn.LinksMap.Folders
            End If

            ' On Supprime le linksMap.cfg
            OEIO.File.Delete(Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, "Common/Linkmap.cfg", "/"c), True, True)

            Dim folderListResult As Dictionary(Of String, LinksManager.Folder)

            Dim rootDir As New OEIO.DirectoryInfo(Tools.Common.GlobalConfiguration.LocalRootPath, True)

            ' Vérififie si le répertoire existe
            If Not rootDir.Exists Then

                Return False

            End If

            ' Construit la liste des pages
            fileList = New List(Of String)()

            ' Parcours les templates
            For Each fileInfo In rootDir.GetDirectories("Templates", IO.SearchOption.TopDirectoryOnly, True, True)(0).GetFiles("*.tdat", IO.SearchOption.TopDirectoryOnly, True, True)

                ' Ajoute le fichier
                fileList.Add(Tools.Path.FormatPath(fileInfo.FullName.Remove(0, localRootPathLenght)))

            Next

            ' Ajoute les pages
            For Each fileInfo In rootDir.GetFiles("*.dat", IO.SearchOption.AllDirectories, True, True)

                ' Ajoute le fichier
                fileList.Add(Tools.Path.FormatPath(fileInfo.FullName.Remove(0, localRootPathLenght)))

            Next

            ' MAJ de toutes les pages (gestion du coffre)
            serialCodeList = Tools.Common.GlobalConfiguration.WorkingSystem.PageUpdate(fileList)

            ' Si il s'est produit une erreur, alors on avertit la liste des pages concernées
            If serialCodeList.Count <> 0 Then

                ' serialCodeList holds the pages PageUpdate could not update. They are listed one
                ' per line with CRLF.
                Dim ListPages As String = ""
                For Each ErrPages As String In serialCodeList
                    ListPages += "- " & ErrPages & Chr(13) + Chr(10)

                Next
                ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0218, ListPages), MsgBoxType.Err)

                ' The wait window is opened again after the error box, and the rebuild goes on
                ' despite the failed pages.
                Frm.WaitOpen(My.Resources.Text.Wait._0134, Frm.WaitIconType.Loading, True)

            End If

            Frm.WaitSetText1(My.Resources.Text.Wait._0202)

            ' On récupère les folders par défaut
            folderListResult = New Dictionary(Of String, LinksManager.Folder)

            ' ex is declared outside the loop because Catch reuses it. An exception on one folder
            ' skips only that folder.
            Dim OEDirInfo As OEIO.DirectoryInfo
            Dim folderPath As String
            Dim folderSerial As String
            Dim ex As Exception

            ' Pour chaque fichiers
            For Each OEDirInfo In rootDir.GetDirectories("*", IO.SearchOption.AllDirectories, True, True)

                Try

                    ' On récupère le folder path
                    folderPath = Tools.Path.FormatPath(OEDirInfo.FullName.Remove(0, localRootPathLenght))

                    ' Certains répertoires sont à ignorer
                    folderSerial = Nothing

                    ' Si le répertoire existe
                    For Each folder As KeyValuePair(Of String, LinksManager.Folder) In folders

                        ' Keys are compared case-sensitively against the lower-cased path. An old
                        ' key stored with capitals never matches, and that folder gets a new
                        ' Folder without its old serial.
                        If folder.Key.Equals(folderPath.ToLower) Then

                            ' A folder found in the old map keeps its serial, even if IsOEFolder
                            ' would exclude it. Folders not found are added only when they are not
                            ' OE folders.
                            folderSerial = folder.Value.Serial
                            Exit For

                        End If

                    Next

                    ' Si le répertoire existe déjà
                    If Not folderSerial Is Nothing Then

                        ' On ajoute le folderPath
                        folderListResult.Add(folderPath.ToLower, New LinksManager.Folder(folderPath, folderSerial))

                    Else

                        ' Si ce n'est pas un répertoire OE, on l'ajoute
                        If Not Tools.Path.IsOEFolder(folderPath) Then

                            ' On ajoute le folderPath
                            folderListResult.Add(folderPath.ToLower, New LinksManager.Folder(folderPath))

                        End If

                    End If

                Catch ex

                End Try

            Next

            Frm.WaitSetText1(My.Resources.Text.Wait._0198)


            ' The link map is read again here, after PageUpdate, not taken from the one read at
            ' the start. If it is Nothing, folders, links and HTML are all skipped and the
            ' function still returns True.
            LinksMapConnection = New LinksManager.LinksMapConnection()

            ' Si le lincks map est valable
            If Not LinksMapConnection.LinksMap Is Nothing Then

                ' On indique la progression de la barre de progression
                Frm.WaitSetProgessBarFileValue(50)

                ' On met à jour les folders
                LinksMapConnection.LinksMap.Folders = folderListResult

                ' Il faut convertir les chemin de lien dans l'ancienne version, de manière à avoir l'extension
                For Each linksPage As LinksManager.LinksPage In LinksMapConnection.LinksMap.LinksPages.Values

                    For Each link As LinksManager.Link In linksPage.Links

                        ' Si la page est de type auto via extension
                        If link.GetLinkType = LinksManager.Link.EnuLinkType.AutoPage AndAlso Not link.GetBaseLink.EndsWith(".dat") Then

                            ' On remplace l'extension du lien (par exemple .php) par .dat
                            Dim lastPointIndex As Integer = link.GetBaseLink().LastIndexOf(".")
                            ' The dot must be after index 0. "page.php" becomes "page.dat", while
                            ' "page" or ".php" clears the base link to an empty string.
                            If lastPointIndex > 0 Then

                                Dim newBaseLink As String = link.GetBaseLink().Remove(lastPointIndex) & ".dat"
                                link.UpdateLink(LinksManager.Link.EnuLinkType.AutoPage, newBaseLink)

                            Else

                                link.UpdateLink(LinksManager.Link.EnuLinkType.AutoPage, String.Empty)

                            End If

                        End If

                    Next

                Next

                Frm.WaitSetText1(My.Resources.Text.Wait._0203)

                ' On met à jours toutes les pages
                Dim pageCount As Integer = LinksMapConnection.LinksMap.LinksPages.Count
                Dim pageIndex As Integer = 1
                For Each linksPage As LinksManager.LinksPage In LinksMapConnection.LinksMap.LinksPages.Values

                    ' The loop only runs when pageCount ≥ 1, so the division below cannot be by
                    ' zero.
                    Frm.WaitSetText2(My.Resources.Text.Wait._0199 & linksPage.DataPagePath & "  (" & pageIndex & "/" & pageCount & ")")
                    WebElement.Page.WriteHtmlFiles(linksPage.DataPagePath, linksPage, Tools.Common.GlobalConfiguration.LocalRootPath)

                    ' On avance sur la progression
                    Frm.WaitSetProgessBarFileValue(CInt(50 + ((pageIndex * 100) / 2) / pageCount))

                    ' The bar goes from 50 to 100. Example with pageCount 4: index 1 gives 50 +
                    ' 50/4 = 62.5, which CInt rounds to 62, and index 4 gives 100.
                    pageIndex += 1

                Next

                ' On sauvegarde la linksMap
                If Not LinksMapConnection.SaveLinksMap() Then
                    ' When the save fails, the function returns before the bar is set to 100.
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0211, MsgBoxType.Err, My.Resources.Text.MsgBox._0212)
                    Return False
                End If

            End If

            ' On indique la progression de la barre de progression
            Frm.WaitSetProgessBarFileValue(100)

            Return True

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Met à jour le site actuel
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Friend Shared Function VersionUpgrade(ByVal CreateProject As Boolean) As Boolean

            Dim siteConfig As Config.SiteConfig
            Dim actulVersion As Int32

            ' On récupère la config du site
            If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.MoveConfigFile(Tools.Enu.StructureType.ConfigSite, Tools.Common.GlobalConfiguration.LocalRootPath, Connection.BrilavikConnection.ActionDirection.FromWorkConnection) = False Then
                ' 01 5 0 32
                OError.ShowUserError("01 5 0 32", Tools.Common.GlobalConfiguration.LocalRootPath)
                Return False
            End If

            ' On ouvre la config du site
            Dim siteConfigConn As New Config.SiteConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
            ' MoveConfigFile above has already brought the site config into the local root. This
            ' open reads that copy.
            siteConfig = siteConfigConn.Open()
            If siteConfig Is Nothing Then ' Impossible de récupéré la siteConfig
                ' 0154 04
                OError.ShowUserError("01 5 4 04")
                ' Nothing has been changed yet, so returning here leaves the project as it was.
                Return False
            End If

            ' On compare les versions
            actulVersion = Tools.Various.GetOEVersion().CompareTo(siteConfig.VersionApplication)

            ' Si le projet est d'une version plus "récente" que le progiciel
            If actulVersion < 0 Then

                ' Impossible de mettre à jour le projet (mettez à jour ZenleTro puis le projet)

                ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0118, siteConfig.VersionApplication.ToString, Tools.Various.GetOEVersion().ToString), MsgBoxType.Err)

                Return False

            End If

            ' Si le projet est d'une version plus "vieille" que le progiciel
            If actulVersion > 0 Then

                ' Avertissement pour mise à jour du projet
                If Tools.Common.GlobalConfiguration.CurrentUser.Login = "ADMIN" Then

                    ' Si le projet n'est pas en cours de création
                    If CreateProject = False Then

                        ' Affiche une demande de mise à jour
                        If ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0119, siteConfig.VersionApplication.ToString, Tools.Various.GetOEVersion().ToString), MsgBoxType.Question_YesNo) = MsgBoxReturn.No Then Return False

                        ' On créé l'archive de sauvegarde
                        If ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0121, MsgBoxType.Question_YesNo) = MsgBoxReturn.Yes Then
                            ' A failed backup aborts before any upgrade step touches the project.
                            If BackupProject(Tools.Common.GlobalConfiguration.LocalRootPath) = False Then Return False
                        End If

                        ' Supresssion du répertoire Garbage ?
                        Dim garbageDir As New OEIO.DirectoryInfo(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Garbage, Tools.Common.GlobalConfiguration.LocalRootPath), True)
                        ' The trash question is asked only when Garbage has top-level files or
                        ' folders.
                        If garbageDir.GetDirectories("*", IO.SearchOption.TopDirectoryOnly, True, True).Length <> 0 OrElse garbageDir.GetFiles("*", IO.SearchOption.TopDirectoryOnly, True, True).Length <> 0 Then

                            If ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0216, MsgBoxType.Question_YesNo) = MsgBoxReturn.Yes Then

                                ' garbagePath is taken without LocalRootPath, unlike garbageDir
                                ' above, and is passed to the work connection.
                                Dim garbagePath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Garbage)
                                Dim garbageConfigPath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigGarbage)

                                ' Il faut supprimer et recréer le répertoire Garbage
                                If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Delete(garbagePath) <> OESuccess.Yes Then

                                    ' Impossible de supprimer '%1%' (%2%)
                                    OError.ShowUserError("01 4 0 13")

                                End If

                                ' Create is attempted even when Delete reported an error. Each
                                ' failure is only shown to the user.
                                If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Create(garbagePath) Is Nothing Then

                                    ' Impossible de créer le répertoire %1% (%2%)
                                    OError.ShowUserError("01 5 2 01")

                                End If

                                ' Création d'une config vide
                                Dim garbageConfigConn As New Config.Garbage.GarbageConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath, New Config.Garbage.Garbage)
                                ' An empty Garbage config is written whatever Delete and Create
                                ' returned.
                                garbageConfigConn.Save()

                            End If

                        End If

                    End If

                    ' When a project is being created, the prompts, backup, trash cleanup and this
                    ' wait window are all skipped.
                    If CreateProject = False Then

                        Frm.WaitOpen(My.Resources.Text.Wait._0134, Frm.WaitIconType.Loading, True)

                    End If

                    ' On met à jour la version
                    If Start(siteConfig, CreateProject) = False Then
                        ' This message also appears when Start returns False because the work type
                        ' is not SoloWork.
                        ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0123, MsgBoxType.Err)
                        Return False
                    End If

                    ' On ferme le shawartek
                    If CreateProject = False Then

                        Frm.WaitClose()

                    End If

                Else

                    ' Only the "ADMIN" login may upgrade an older project. Any other user gets
                    ' this error and the project is left untouched.
                    ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0120, siteConfig.VersionApplication.ToString, Tools.Various.GetOEVersion().ToString), MsgBoxType.Err)

                    Return False

                End If

            End If

            ' On sauvegarde les modifications
            Frm.WaitOpen(My.Resources.Text.Wait._0156 & " " & Tools.Common.GlobalConfiguration.SiteName, Frm.WaitIconType.Loading, True)

            ' This is also reached when both versions are equal. The wait window opened just above
            ' is not closed here.
            Return True

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Permet de sauvegarder le projet
        ''' </summary>
        ''' <param name="LocalRootPath">Dossier racine du projet</param>
        ''' <returns>True si réussis</returns>
        ''' -----------------------------------------------------------------------------
        Friend Shared Function BackupProject(ByVal LocalRootPath As String) As Boolean

            Frm.WaitOpen(My.Resources.Text.Wait._0135, Frm.WaitIconType.Loading, True)

            Dim bckupPath As String
            Dim bckProjectPath As String
            Dim i As Integer
            Dim bckProjectName As String
            ' The name is the resource prefix, the date as ddMMyyyy, then "_".
            Dim bckProjectPrefix As String = My.Resources.Text.Other._0018 & Now.ToString("ddMMyyyy") & "_"

            ' Détermine un nom de dossier inexistant
            ' --------------------------------------

            ' Récupère le dossier parent
            bckupPath = Tools.Path.GetParentDirectory(LocalRootPath)
            ' The backup is placed beside the project, in its parent directory.
            bckProjectName = bckProjectPrefix & Tools.Path.GetFileOrFolderName(LocalRootPath)
            bckProjectPath = Tools.Path.CombinePath(bckupPath, bckProjectName, "/"c)

            i = 0
            ' The loop finds an unused name, so an existing backup is never overwritten. The names
            ' go "<prefix><ddMMyyyy>_Site", then "<prefix><ddMMyyyy>_1_Site", "_2_", and so on.
            Do While OEIO.Directory.Exists(bckProjectPath) = OESuccess.Yes

                i += 1
                bckProjectName = bckProjectPrefix & i & "_" & Tools.Path.GetFileOrFolderName(LocalRootPath)
                bckProjectPath = Tools.Path.CombinePath(bckupPath, bckProjectName, "/"c)

            Loop

            ' Copie les fichiers
            If Connection.LocalConnection.CopyDirectory(New OEIO.DirectoryInfo(LocalRootPath, True), New OEIO.DirectoryInfo(bckProjectPath, True)) <> OESuccess.Yes Then

                ' The wait window is closed before the error box is shown.
                Frm.WaitClose()

                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0124, MsgBoxType.Err)

                Return False

            End If

            Frm.WaitClose()

            Return True

        End Function

    End Class

End Namespace
