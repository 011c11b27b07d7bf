' Removes obsolete files and folders from site storage through a BrilavikConnection.
' CleanFolderByReference walks a folder tree alongside a reference tree, matching children by
' name, and by extension for files. It deletes whatever has no counterpart, and a data file's
' associated files go with it. CleanRessources walks a library folder recursively and deletes
' every file the link map does not reference. It then deletes folders with nothing referenced left
' in them and returns how many files it deleted. CleanMap closes every open page editor once the
' user confirms.
Imports zenleTro.WebSite.SiteMap
Imports zenleTro.WebSite.Connection
Imports zenleTro.WebSite.UIAction
Imports zenleTro.Tools.Common
Imports zenleTro.Tools.Frm
Imports zenleTro.Modules

Namespace WebSite
    Friend NotInheritable Class Cleaning

        Friend Shared Sub Clean()

        End Sub

        Friend Shared Sub CleanMap()
            ' Three checks must pass before any editor is closed: the project lock succeeds, the
            ' main form has at least one MDI child, and the user answers Yes. Failing any of them
            ' exits without changes.
            If GlobalConfiguration.WorkingSystem.LockProject() = False Then
                Exit Sub
            End If
            ' CurrentFrmMain is cast to Form so MdiChildren can be read; with no child windows
            ' there is nothing to close, so the prompt is skipped.
            Dim frmMain As Form = CType(BaseForm.CurrentFrmMain, Form)
            If frmMain.MdiChildren.Length = 0 Then Exit Sub
            If ModMsgBox.OEMsgBox(My.Resources.Text.Question._0002, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No Then Exit Sub
            PageEdit.CloseAll()
        End Sub

        ''' <summary>
        ''' Recurses depth-first into every subfolder before visiting the files of the current
        ''' folder, and classifies each file by extension through FilesMap.GetFileType.
        ''' </summary>
        Private Shared Sub CleanFileMap(ByVal cleanFilesMap As FilesMap)
            For Each f In cleanFilesMap.CollFolder
                CleanFileMap(f)
            Next
            For Each f In cleanFilesMap.CollFile
                Dim fileType As Tools.Enu.FilesMapType = FilesMap.GetFileType(f.Extension)
                Select Case fileType
                    Case Tools.Enu.FilesMapType.Image
                End Select
            Next

        End Sub

        ''' <summary>
        ''' Deletes each listed path through the working system's work connection, in list order; an
        ''' empty list deletes nothing.
        ''' </summary>
        Friend Shared Sub CleanFileUpdate(ByVal fileUpdList As List(Of String))
            For Each filePath As String In fileUpdList
                GlobalConfiguration.WorkingSystem.WorkConnection.Delete(filePath)
            Next
        End Sub

        ''' <summary>
        ''' Compares cleaningFileMap with referenceFileMap level by level. A child folder with no
        ''' same-named reference folder is deleted whole; a matched pair is compared recursively, so
        ''' deletion can reach any depth while matched folders are kept.
        ''' </summary>
        Friend Shared Sub CleanFolderByReference(ByVal cleaningFileMap As FilesMap, ByVal referenceFileMap As FilesMap, ByVal cleaningConnection As BrilavikConnection)
            'Supression des folder fils obsolete
            For Each cleaningFolder As FilesMap In cleaningFileMap.CollFolder
                Dim referenceFolder As FilesMap = ReferenceExist(referenceFileMap, cleaningFolder, Various.TypeSiteMap.Folder)
                If referenceFolder Is Nothing Then
                    cleaningConnection.Delete(cleaningFolder.FilePath)
                Else
                    CleanFolderByReference(cleaningFolder, referenceFolder, cleaningConnection)
                End If
            Next

            'Supression des file fils obsolete
            For Each cleaningFile As FilesMap In cleaningFileMap.CollFile
                ' Files of the Temporary type are deleted whatever the reference tree holds.
                If FilesMap.GetFileType(cleaningFile.Extension) = Tools.Enu.FilesMapType.Temporary Then _
                    cleaningConnection.Delete(cleaningFile.FilePath)

                ' Files the connection reports as associated files are skipped here; they are
                ' removed only when their owning data file is found obsolete below.
                Dim typeAssociateFile As OESuccess = cleaningConnection.IsAssociatFile(cleaningFile.FilePath)
                If typeAssociateFile = OESuccess.Yes Then
                    Continue For
                End If
                If ReferenceExist(referenceFileMap, cleaningFile, Various.TypeSiteMap.File) Is Nothing Then
                    ' An obsolete data file takes its associated files with it, looked up before
                    ' the data file itself is deleted.
                    If FilesMap.GetFileType(cleaningFile.Extension) = Tools.Enu.FilesMapType.DataFile Then
                        Dim listAssociateFile As String() = cleaningConnection.GetListAssociateFile(cleaningFile.FilePath, "")
                        For Each aName As String In listAssociateFile
                            ' Builds each associated path by replacing the data file's name plus
                            ' extension with the associated name. For example, FilePath
                            ' "root\items.ext" with FileName "items", Extension ".ext" and aName
                            ' "items.aux" gives "root\items.aux".
                            Dim associateFilePath As String = cleaningFile.FilePath.Replace(cleaningFile.FileName & cleaningFile.Extension, aName)
                            cleaningConnection.Delete(associateFilePath)
                        Next
                    End If
                    cleaningConnection.Delete(cleaningFile.FilePath)
                End If

            Next

        End Sub

        ''' <summary>
        ''' Returns the first child of referenceFileMap that matches searchFileMap, or Nothing if
        ''' none does. Folders match on FileName alone; files must match on both FileName and
        ''' Extension.
        ''' </summary>
        Private Shared Function ReferenceExist(ByVal referenceFileMap As FilesMap, ByVal searchFileMap As FilesMap, ByVal typeElement As Various.TypeSiteMap) As FilesMap
            If typeElement = Various.TypeSiteMap.Folder Then
                For Each referenceFolder As FilesMap In referenceFileMap.CollFolder
                    If referenceFolder.FileName <> searchFileMap.FileName Then Continue For
                    Return referenceFolder
                Next
            Else
                For Each referenceFile As FilesMap In referenceFileMap.CollFile
                    If referenceFile.FileName <> searchFileMap.FileName OrElse referenceFile.Extension <> searchFileMap.Extension Then Continue For
                    Return referenceFile
                Next
            End If
            Return Nothing
        End Function

        '-------------------------------------------------------------------------
        'Scan de la bibliothèque et supprime les ressources obsoletes
        '-------------------------------------------------------------------------
        Friend Shared Function CleanRessources(ByVal path As String, ByRef connection As BrilavikConnection, ByVal deletePrimaryFolder As Boolean) As Integer
            ' Returns -1 when the link map or the library listing cannot be loaded, otherwise the
            ' number of files deleted. With deletePrimaryFolder False, only the contents of each
            ' top-level subfolder are cleaned, so those folders and files directly under path are
            ' kept. With True, the whole listing is cleaned, so top-level folders and files can be
            ' deleted too.
            Dim nbDelete As Integer = 0
            Wait.SetText2(My.Resources.Text.Wait._0003, True)
            Dim linkMapConnection As New WebElement.LinksManager.LinksMapConnection(False)
            Dim linkMap As WebElement.LinksManager.LinksMap = linkMapConnection.LinksMap
            If linkMap Is Nothing Then Return -1

            Wait.SetText2(My.Resources.Text.Wait._0002, True)
            ' The two True arguments request a recursive listing that includes the Brilavik
            ' folders, so the whole tree is available in memory before any deletion.
            Dim referenceLibraryMap As FilesMap = connection.GetListElement(path, "", True, True)
            If referenceLibraryMap Is Nothing Then
                OError.ShowUserError("01 5 5 01", "", "", "")
                Return -1
            End If
            If deletePrimaryFolder = False Then
                For f As Integer = 0 To referenceLibraryMap.CollFolder.Count - 1
                    CleanRessources(referenceLibraryMap.CollFolder.Item(f), linkMap, connection, nbDelete)
                Next
            Else
                CleanRessources(referenceLibraryMap, linkMap, connection, nbDelete)
            End If
            Return nbDelete
        End Function

        ''' <summary>
        ''' Works post-order: each subfolder is cleaned first and returns True only if nothing under
        ''' it is still referenced. Such a folder is then deleted unless Tools.Path.IsOEFixeFolder
        ''' marks it as fixed. The result is True when no referenced file remains at any depth, and
        ''' an empty folder returns True. A single linked file makes its folder and every ancestor
        ''' return False.
        ''' </summary>
        Private Shared Function CleanRessources(ByVal referenceLibraryMap As FilesMap, ByVal linkMap As WebElement.LinksManager.LinksMap, ByRef connection As BrilavikConnection, ByRef nbDelete As Integer) As Boolean
            Dim contentLibrary As Boolean = True
            For Each fileMap As FilesMap In referenceLibraryMap.CollFolder
                Wait.SetText2(String.Format(My.Resources.Text.Wait._0001, fileMap.FilePath), True)
                Dim folderUnused As Boolean = CleanRessources(fileMap, linkMap, connection, nbDelete)
                If Not folderUnused Then contentLibrary = False
                If Tools.Path.IsOEFixeFolder(fileMap.FilePath) Then Continue For
                If folderUnused Then
                    connection.Delete(fileMap.FilePath)
                End If
            Next
            For Each fileMap As FilesMap In referenceLibraryMap.CollFile
                ' ".upd" files are never checked against links; they are removed only together
                ' with the file whose Tools.File.UpdateFilePath points to them.
                If fileMap.Extension.Equals(".upd") Then Continue For
                ' A file counts as used when the link map finds a link for its path. Otherwise the
                ' file and its update file are deleted, and nbDelete, passed ByRef through every
                ' recursion level, goes up by one.
                If linkMap.FindLink(fileMap.FilePath, Nothing, "") IsNot Nothing Then
                    contentLibrary = False
                Else
                    connection.Delete(fileMap.FilePath)
                    connection.Delete(Tools.File.UpdateFilePath(fileMap.FilePath))
                    nbDelete += 1
                End If
            Next
            Return contentLibrary
        End Function

    End Class
End Namespace
