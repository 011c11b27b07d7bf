' Deletes files and folders through a connection in three ways: by comparing a tree with a
' reference tree, by deleting an explicit list of paths, or by removing resources that no link
' points to. Trees are FilesMap nodes whose CollFolder and CollFile children are walked
' recursively, subfolders before files. The public CleanRessources builds the link map and the
' element tree, then hands them to a private recursive overload. That overload counts deletions
' through a ByRef counter and reports whether a subtree was fully emptied, so the caller knows
' whether to delete the folder.
Imports System.IO
Imports ZenleTro.WebElement.LinksManager
Imports ZenleTro.WebSite.Connection
Imports ZenleTro.WebSite.SiteMap
Imports ZenleTro.WebSite.UIAction
Imports ZenleTro.WebSite.UIAction.Various
Imports ZenleTro.Tools.Common
Imports ZenleTro.Tools.Enu
Imports ZenleTro.Tools.Frm
Imports ZenleTro.Modules
Imports ZenleTro.WebElement

Namespace WebSite
Friend NotInheritable Class SiteCleaning
    Friend Shared Sub Clean()

    End Sub

    Friend Shared Sub CleanMap()
        ' Cleaning goes ahead only when the project is locked; otherwise it returns silently.
        If GlobalConfiguration.WorkingSystem.LockProject = False Then Exit Sub

        ' Ferme toutes les fiches en cours si besoin
        If FrmMain.MdiChildren.Length <> 0 Then
            ' Open edit windows are closed only after the user confirms; answering No leaves them
            ' open and returns.
            If ModMsgBox.OEMsgBox(My.Resources.Text.Question._0002, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No Then Exit Sub
            PageEdit.CloseAll()
        End If
    End Sub

    Private Shared Sub CleanFileMap(ByVal CleanFilesMap As SiteMap.FilesMap)
        For Each FolderMap As SiteMap.FilesMap In CleanFilesMap.CollFolder
            CleanFileMap(FolderMap)
        Next

        For Each FileMap As SiteMap.FilesMap In CleanFilesMap.CollFile
            If SiteMap.FilesMap.GetFileType(FileMap.Extension) = FilesMapType.Temporary Then
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each path is passed to the working connection's Delete in list order; an empty list deletes
    ''' nothing.
    ''' </summary>
    Friend Shared Sub CleanFileUpdate(ByVal FileUpdList As List(Of String))
        For Each File As String In FileUpdList
            GlobalConfiguration.WorkingSystem.WorkConnection.Delete(File)
        Next
    End Sub

    ''' <summary>
    ''' Deletes from CleaningFileMap whatever has no counterpart in ReferenceFileMap. A folder
    ''' without a same-named reference folder is deleted whole. A matched folder is recursed with
    ''' its match as the new reference.
    ''' </summary>
    Friend Shared Sub CleanFolderByReference(ByVal CleaningFileMap As FilesMap, ByVal ReferenceFileMap As FilesMap, _
                                             ByVal CleaningConnection As BrilavikConnection)

        For Each FileMap As FilesMap In CleaningFileMap.CollFolder
            Dim ReferenceMap As FilesMap = ReferenceExist(ReferenceFileMap, FileMap, TypeSiteMap.Folder)

            If ReferenceMap Is Nothing Then
                CleaningConnection.Delete(FileMap.FilePath)
            Else
                CleanFolderByReference(FileMap, ReferenceMap, CleaningConnection)
            End If
        Next

        For Each FileMap As FilesMap In CleaningFileMap.CollFile
            ' Temporary files are deleted even when the reference holds them; the checks below
            ' still run on the same path.
            If SiteMap.FilesMap.GetFileType(FileMap.Extension) = FilesMapType.Temporary Then
                CleaningConnection.Delete(FileMap.FilePath)
            End If

            ' Files the connection reports as associated are skipped here and are removed only
            ' together with their data file below.
            If CleaningConnection.IsAssociatFile(FileMap.FilePath) <> OESuccess.Yes Then
                Dim ReferenceMap As FilesMap = ReferenceExist(ReferenceFileMap, FileMap, TypeSiteMap.File)
                If ReferenceMap Is Nothing Then
                    If SiteMap.FilesMap.GetFileType(FileMap.Extension) = FilesMapType.DataFile Then
                        Dim AssociatFile() As String = CleaningConnection.GetListAssociateFile(FileMap.FilePath, "")
                        For Each AssocFile As String In AssociatFile
                            ' Example: path "d/x.e" with FileName "x", Extension ".e" and
                            ' associated "x.f" gives "d/x.f". Replace acts on every occurrence of
                            ' name plus extension in the path.
                            Dim AssocPath As String = FileMap.FilePath.Replace(FileMap.FileName & FileMap.Extension, AssocFile)
                            CleaningConnection.Delete(AssocPath)
                        Next
                    End If
                    CleaningConnection.Delete(FileMap.FilePath)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Folders match on FileName alone, while files need both FileName and Extension equal. The
    ''' first match is returned, or Nothing if there is none.
    ''' </summary>
    Private Shared Function ReferenceExist(ByVal ReferenceFileMap As FilesMap, ByVal SearchFileMap As FilesMap, _
                                           ByVal TypeElement As TypeSiteMap) As FilesMap
        If TypeElement = TypeSiteMap.Folder Then
            For Each DestFoldMap As FilesMap In ReferenceFileMap.CollFolder
                If DestFoldMap.FileName = SearchFileMap.FileName Then
                    Return DestFoldMap
                End If
            Next
            Return Nothing
        Else
            For Each FileMap As FilesMap In ReferenceFileMap.CollFile
                If FileMap.FileName <> SearchFileMap.FileName Then
                    Continue For
                End If
                If FileMap.Extension <> SearchFileMap.Extension Then
                    Continue For
                End If
                Return FileMap
            Next
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the number of files deleted, or -1 if the link map or element tree cannot be read.
    ''' With False, the top-level folders under Path are kept, and files directly under Path are not
    ''' touched. With True, those folders may be deleted and root files are considered; Path itself
    ''' is never deleted.
    ''' </summary>
    Friend Shared Function CleanRessources(ByVal Path As String, _
                                           ByRef Connection As BrilavikConnection, _
                                           ByVal DeletePrimaryFolder As Boolean) As Integer

        Dim NbDelete As Integer = 0
        WaitSetText2(My.Resources.Text.Wait._0003)

        Dim LinksMapConnection As New LinksMapConnection(False)
        Dim LinkMap As LinksMap = LinksMapConnection.LinksMap
        If LinkMap Is Nothing Then Return -1

        WaitSetText2(My.Resources.Text.Wait._0002)
        Dim RefLibraryMap As FilesMap = Connection.GetListElement(Path, "", True, True)
        If RefLibraryMap Is Nothing Then
            OError.ShowUserError("01 5 5 01", "", "", "")
            Return -1
        End If

        If DeletePrimaryFolder = False Then
            For FolderId As Integer = 0 To RefLibraryMap.CollFolder.Count - 1
                CleanRessources(RefLibraryMap.CollFolder(FolderId), LinkMap, Connection, NbDelete)
            Next
        Else
            CleanRessources(RefLibraryMap, LinkMap, Connection, NbDelete)
        End If

        Return NbDelete
    End Function

    ''' <summary>
    ''' Returns True only if no linked file remains anywhere in the subtree. A folder is deleted
    ''' after its contents, and only when its subtree came back clean.
    ''' </summary>
    Private Shared Function CleanRessources(ByVal ReferenceLibraryMap As FilesMap, ByVal LinkMap As LinksMap, _
                                            ByRef Connection As BrilavikConnection, _
                                            ByRef NbDelete As Integer) As Boolean

        Dim AllCleaned As Boolean = True

        For Each FolderMap As FilesMap In ReferenceLibraryMap.CollFolder
            WaitSetText2(String.Format(My.Resources.Text.Wait._0001, FolderMap.FilePath))
            Dim FolderCleaned As Boolean = CleanRessources(FolderMap, LinkMap, Connection, NbDelete)
            If FolderCleaned = False Then AllCleaned = False

            ' Fixed folders are kept even when emptied, yet they do not stop the parent from
            ' counting as cleaned.
            If ZenleTro.Tools.Path.IsOEFixeFolder(FolderMap.FilePath) = True Then Continue For

            If FolderCleaned = True Then Connection.Delete(FolderMap.FilePath)
        Next

        For Each FileMap As FilesMap In ReferenceLibraryMap.CollFile
            ' .upd files are never deleted on their own here, and they do not block folder
            ' deletion.
            If FileMap.Extension.Equals(".upd") = True Then Continue For

            ' A file referenced by any link is kept and marks the subtree unclean, so every
            ' enclosing folder survives.
            If LinkMap.FindLink(FileMap.FilePath, Nothing, "") Is Nothing = False Then
                AllCleaned = False
            Else
                Connection.Delete(FileMap.FilePath)
                ' The matching update file is deleted too, but the pair counts as one deletion.
                Connection.Delete(Tools.File.UpdateFilePath(FileMap.FilePath))
                NbDelete += 1
            End If
        Next

        Return AllCleaned
    End Function
End Class

End Namespace
