Namespace WebSite
    Friend NotInheritable Class SiteCleaning

#Region "Nettoyage globale du site"
        Friend Shared Sub Clean()
        End Sub
#End Region

        Friend Shared Sub CleanMap()
            ' Nothing happens unless the project is locked. Open editor windows need the user's
            ' consent and are then all closed; answering No stops here.
            If Tools.Common.GlobalConfiguration.WorkingSystem.LockProject = False Then Exit Sub
            If BaseForm.CurrentFrmMain.MdiChildren.Length <> 0 Then
                If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Question._0002, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.No Then Exit Sub
                UIAction.PageEdit.CloseAll()
            End If
        End Sub

#Region "Nettoyage de Map"
        ''' <summary>
        ''' Enlever les fichiers inexistant
        ''' </summary>
        ''' <param name="cleanFilesMap"></param>
        ''' <remarks></remarks>
        Private Shared Sub CleanFileMap(ByVal cleanFilesMap As SiteMap.FilesMap)
            ' Subfolders are handled before the files at this level.
            For Each FiMapFolder In cleanFilesMap.CollFolder
                CleanFileMap(FiMapFolder)
            Next
            For Each FiMapFile In cleanFilesMap.CollFile
                If SiteMap.FilesMap.GetFileType(FiMapFile.Extension) = Tools.Enu.FilesMapType.Temporary Then
                End If
            Next
        End Sub

        ''' <summary>
        ''' Each path is deleted through the current work connection. An empty list deletes nothing.
        ''' </summary>
        Friend Shared Sub CleanFileUpdate(ByVal fileUpdList As List(Of String))
            For Each fil In fileUpdList
                Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Delete(fil)
            Next
        End Sub
        ''' <summary>
        ''' Enlever les fichiers non utilisés d'un dossier par rapport a une référence
        ''' Gestion de l'arriere plan (Infini) !!
        ''' </summary>
        ''' <param name="cleaningFileMap"></param>
        ''' <param name="referenceFileMap"></param>
        ''' <param name="cleaningConnection"></param>
        ''' <remarks></remarks>
        Friend Shared Sub CleanFolderByReference(ByVal cleaningFileMap As SiteMap.FilesMap, ByVal referenceFileMap As SiteMap.FilesMap, ByVal cleaningConnection As Connection.BrilavikConnection)
            Dim referenceFolderMap As SiteMap.FilesMap
            ' A folder missing from the reference, matched by name only, is deleted whole. A
            ' matching folder is cleaned recursively against its counterpart.
            For Each cleanCurrFolderMap In cleaningFileMap.CollFolder
                'rechercher s'il existe le dossier cleanCurrMap
                referenceFolderMap = ReferenceExist(referenceFileMap, cleanCurrFolderMap, UIAction.Various.TypeSiteMap.Folder)
                If referenceFolderMap Is Nothing Then
                    'nettoyage du dossier 
                    cleaningConnection.Delete(cleanCurrFolderMap.FilePath)
                Else
                    'passer dans les sous-dossiers
                    CleanFolderByReference(cleanCurrFolderMap, referenceFolderMap, cleaningConnection)
                End If
            Next
            'nettoyage des fichiers temporaires et non utilisés
            Dim referenceCurrFileMap As SiteMap.FilesMap
            For Each cleanCurrFileMap In cleaningFileMap.CollFile
                'Nettoyage des fichiers temporaires
                If SiteMap.FilesMap.GetFileType(cleanCurrFileMap.Extension) = Tools.Enu.FilesMapType.Temporary Then
                    cleaningConnection.Delete(cleanCurrFileMap.FilePath)
                End If
                ' Associated files are skipped here. They are removed only together with their
                ' data file.
                If cleaningConnection.IsAssociatFile(cleanCurrFileMap.FilePath) <> OESuccess.Yes Then
                    '1. rechercher s'il existe le fichier cleanCurrFileMap
                    referenceCurrFileMap = ReferenceExist(referenceFileMap, cleanCurrFileMap, UIAction.Various.TypeSiteMap.File)
                    If referenceCurrFileMap Is Nothing Then
                        '2.1 si le fichier n'existe pas
                        '2.2 supprimer les fichiers associés
                        If SiteMap.FilesMap.GetFileType(cleanCurrFileMap.Extension) = Tools.Enu.FilesMapType.DataFile Then
                            Dim listAssociateFile() As String
                            listAssociateFile = cleaningConnection.GetListAssociateFile(cleanCurrFileMap.FilePath, "")
                            For Each file In listAssociateFile
                                Dim tmpFile As String
                                ' The associate path swaps name plus extension for the associate
                                ' name. For example, "site/data/list.xml" with associate
                                ' "list.idx" gives "site/data/list.idx".
                                tmpFile = cleanCurrFileMap.FilePath.Replace(cleanCurrFileMap.FileName & cleanCurrFileMap.Extension, file)
                                cleaningConnection.Delete(tmpFile)
                            Next
                        End If
                        cleaningConnection.Delete(cleanCurrFileMap.FilePath)
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Vérification de l'existance d'un élément de map dans la map de référence
        ''' </summary>
        ''' <param name="referenceFileMap"></param>
        ''' <param name="searchFileMap"></param>
        ''' <param name="typeElement"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ReferenceExist(ByVal referenceFileMap As SiteMap.FilesMap, ByVal searchFileMap As SiteMap.FilesMap, ByVal typeElement As UIAction.Various.TypeSiteMap) As SiteMap.FilesMap
            'si l'élément est un Folder
            If typeElement = UIAction.Various.TypeSiteMap.Folder Then
                ' Folders match on FileName alone, and the first match wins.
                For Each referenceCurrFolder In referenceFileMap.CollFolder
                    If referenceCurrFolder.FileName = searchFileMap.FileName Then
                        Return referenceCurrFolder
                    End If
                Next
                Return Nothing
            End If
            'sinon si l'élément est un fichier
            For Each referenceCurrFile In referenceFileMap.CollFile
                ' Files need both the same name and the same extension.
                If referenceCurrFile.FileName <> searchFileMap.FileName Then
                    Continue For
                End If

                If referenceCurrFile.Extension <> searchFileMap.Extension Then
                    Continue For
                End If
                Return referenceCurrFile
            Next
            Return Nothing
        End Function

#End Region

#Region "Nettoyage des ressources"
        ''' <summary>
        ''' Rechercher les ressources des fichiers  d'un dossier
        ''' </summary>
        ''' <param name="path">Dossier du projet</param>
        ''' <param name="connection">Connection vers le site local ou W7 (à passer en byref vu que la fermeture de la connexion se fait en dehors)</param>
        ''' <remarks></remarks>
        Friend Shared Function CleanRessources(ByVal path As String, ByRef connection As Connection.BrilavikConnection, ByVal deletePrimaryFolder As Boolean) As Integer
            'initialisation
            Dim nbDelete As Integer = 0
            ' Returns -1 when the link map or the folder listing is unavailable. Otherwise it
            ' returns the number of unused files deleted; folders are not counted.
            Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0003, True)
            ' One link map serves the whole recursive walk.
            Dim linkCo As New WebElement.LinksManager.LinksMapConnection(False) 'conexion unique
            Dim linkMap As WebElement.LinksManager.LinksMap = linkCo.LinksMap
            If linkMap Is Nothing Then Return -1
            'rechercher des fichiers à supprimer
            Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0002, True)
            Dim fileMap As SiteMap.FilesMap = connection.GetListElement(path, "", True, True)
            If fileMap Is Nothing Then
                OError.ShowUserError("01 5 5 01", "", "", "")
                Return -1
            End If

            'nettoyage des fichiers à utiliser
            If deletePrimaryFolder = False Then
                ' Without deletePrimaryFolder only subfolders are cleaned. Files directly under
                ' path stay, and the top-level subfolders themselves are never deleted.
                For counter As Integer = 0 To fileMap.CollFolder.Count - 1
                    CleanRessources(fileMap.CollFolder(counter), linkMap, connection, nbDelete)
                Next
            Else
                ' With deletePrimaryFolder, files directly under path are cleaned too. The path
                ' folder itself is never deleted here.
                CleanRessources(fileMap, linkMap, connection, nbDelete)
            End If
            'retourner le nombre de suppressions
            Return nbDelete
        End Function
        ''' <summary>
        ''' Nettoyage des ressources (Gestion de l'arriere plan (Infini) !!)
        ''' </summary>
        ''' <param name="referenceLibraryMap"></param>
        ''' <param name="connection"></param>
        ''' <remarks></remarks>
        Private Shared Function CleanRessources(ByVal referenceLibraryMap As SiteMap.FilesMap, ByVal linkMap As WebElement.LinksManager.LinksMap, ByRef connection As Connection.BrilavikConnection, ByRef nbDelete As Integer) As Boolean
            'vérification de l'existence des liens
            Dim effectiveDelete As Boolean = True
            ' A subfolder is deleted after its own cleaning when the recursive call returns True,
            ' unless IsOEFixeFolder reports it.
            For Each subReferenceLibraryMap In referenceLibraryMap.CollFolder
                Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0001, subReferenceLibraryMap.FilePath), True)
                'passer au niveau inferieur
                effectiveDelete = CleanRessources(subReferenceLibraryMap, linkMap, connection, nbDelete)
                'suppression du dossier s'il fait partie  des dossiers système de zenleTro
                If Tools.Path.IsOEFixeFolder(subReferenceLibraryMap.FilePath) Then
                ElseIf effectiveDelete Then
                    'Suppression du dossier si vide
                    connection.Delete(subReferenceLibraryMap.FilePath)
                End If
            Next
            For Each subReferenceFileMap In referenceLibraryMap.CollFile
                ' .upd files are not judged on their own. Each one is deleted with its main file
                ' through UpdateFilePath.
                If subReferenceFileMap.Extension.Equals(".upd") Then Continue For
                ' A file still found in the link map is kept and makes this call return False, so
                ' the caller keeps this folder.
                If linkMap.FindLink(subReferenceFileMap.FilePath, Nothing, "") IsNot Nothing Then
                    effectiveDelete = False
                Else
                    'Le fichier n'est pas utilisé
                    connection.Delete(subReferenceFileMap.FilePath)
                    connection.Delete(Tools.File.UpdateFilePath(subReferenceFileMap.FilePath))
                    ' Counts one per unused file. The paired update file is not counted.
                    nbDelete += 1
                End If
            Next
            Return effectiveDelete
        End Function
#End Region
    End Class
End Namespace
