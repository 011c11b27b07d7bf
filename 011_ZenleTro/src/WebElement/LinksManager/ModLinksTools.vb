Imports ZenleTro.WebElement.LinksManager
Imports ZenleTro.Tools
Imports ZenleTro.Modules
Imports ZenleTro.WebSite
Imports ZenleTro.WebSite.UIAction

Namespace WebElement.LinksManager
    Friend Module ModLinksTools

#Region "Extract"
        ''' <summary>
        ''' The page is looked up before the template sync and resource import. A failed template
        ''' sync shows an error but does not stop the import or the return.
        ''' </summary>
        Friend Function ExtractLinksPage(ByVal LinksMap As LinksMap, ByVal DataPagePath As String, ByVal WithRessourceImport As Boolean) As LinksPage
            Dim LinksPage As LinksPage = LinksMap.FindLinksPage(DataPagePath)

            'Synchro des template
            If Not Common.GlobalConfiguration.WorkingSystem.SyncroTemplate(LinksMap) Then
                OError.ShowUserError("01 2 0 30", "", "", "")
            End If

            If WithRessourceImport Then
                Common.GlobalConfiguration.WorkingSystem.RessourceImport(DataPagePath, LinksMap)
            End If

            Return LinksPage
        End Function
        Friend Function ExtractLinksPage(ByVal DataPagePath As String, ByVal WithRessourceImport As Boolean) As LinksPage
            ' The map is opened without the lock, so no block is left for SaveLinksMap to release.
            ' Returns Nothing when the map cannot be opened.
            Dim LinksMapConnection As New LinksMapConnection(False)
            If LinksMapConnection.LinksMap Is Nothing Then
                Return Nothing
            End If
            Return ExtractLinksPage(LinksMapConnection.LinksMap, DataPagePath, WithRessourceImport)
        End Function
#End Region

#Region "Delete Page"
        Friend Function GetLinksPageFilesDelete(ByVal LinksPage As LinksPage) As List(Of LinkAction)
            ' Comparing against an empty page with the same path means nothing is re-added, and
            ' every auto link of the old page is considered for deletion.
            Return SyncroLinksPageFiles(LinksPage, New LinksPage(LinksPage.DataPagePath, ""))
        End Function
#End Region

#Region "SyncroLinksPageFiles"

        ''' <summary>
        ''' Returns the Library's actions for auto resources to copy in. Deletions are not returned;
        ''' they are queued in Common.AsyncDeleteRessourceAuto and
        ''' Common.AsyncDeleteREssourceFolderAuto.
        ''' </summary>
        Friend Function SyncroLinksPageFiles(ByVal OldLinksPage As LinksPage, ByVal NewLinksPage As LinksPage) As List(Of LinkAction)
            'Syncronise les fichiers liés par rapport à un LinksMap qui n'est pas mis à jour
            Try
                Dim Library As New Library
                Dim aux As String = Nothing

                For Each lnk As Link In NewLinksPage.Links
                    For Each srcpath As KeyValuePair(Of String, String) In lnk.GetListSourcesPath
                        ' An auto source is copied only when its site file is missing under the
                        ' local root and the source file exists.
                        If lnk.IsAuto(srcpath.Key) Then
                            If OEIO.File.Exists(Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, lnk.GetSitePath(srcpath.Key), "/"c), True, True) = OESuccess.No Then
                                If OEIO.File.Exists(srcpath.Value, True, True) = OESuccess.Yes Then
                                    Library.AutoAdd(srcpath.Value, lnk.GetSitePath(srcpath.Key))
                                End If
                            End If
                        End If
                    Next
                Next

                'Pour la page original:
                '  - Si le lien originale existe toujours, pas de modification si auto
                '  - Si le lien originale n'existe plus alors:
                '      - Si aucune page n'utilise ce path dans la linksmap déjà modifié alors on le detruit
                '      - Si une page utilise toujours ce path alors on vérifie si le path de la source est diiférent, alors on le détruit
                ' Si elle n'existe plus.


                'On cherche ce qui a été supprimer
                Dim ConnectionLinksMap As New LinksMapConnection(False)
                ' The map opened just above has no lock and is used only to search other pages for
                ' the same link.
                For Each lnk As Link In OldLinksPage.Links
                    For Each srcpath As KeyValuePair(Of String, String) In lnk.GetListSitePath()
                        Dim Linktype As Link.EnuLinkType = lnk.GetLinkType(srcpath.Key)
                        If lnk.IsAuto(srcpath.Key) Then

                            If String.IsNullOrEmpty(srcpath.Value) Then Continue For

                            'On verifie si le lien n'a pas été supprimé sur la page où nous sommes 
                            If NewLinksPage.FindLink(srcpath.Value, Nothing) IsNot Nothing Then
                                ' A link still present on the new page is in use again, so it is
                                ' taken back out of the deletion queues. Page-type links are never
                                ' queued.
                                Select Case Linktype
                                    Case Link.EnuLinkType.AutoPage, Link.EnuLinkType.PageTemplate, Link.EnuLinkType.CustomPage
                                    Case Link.EnuLinkType.Folder
                                        'Supprimer des ress auto
                                        If Common.AsyncDeleteREssourceFolderAuto.Contains(srcpath.Value) Then
                                            Common.AsyncDeleteREssourceFolderAuto.Remove(srcpath.Value)
                                        End If
                                    Case Else
                                        'Supprimer des ress auto
                                        If Common.AsyncDeleteRessourceAuto.Contains(srcpath.Value) Then Common.AsyncDeleteRessourceAuto.Remove(srcpath.Value)
                                End Select
                                Continue For
                            End If

                            'On verifie si le lien n'est pas utiliser dans un autre links "Archive ou template"
                            If ConnectionLinksMap.LinksMap.FindLink(srcpath.Value, Nothing, NewLinksPage.DataPagePath) IsNot Nothing Then
                                ' The resource is kept when any other page in the stored map still
                                ' links the same path.
                                Continue For
                            End If

                            'Ajout des ress à supprimer
                            Select Case Linktype
                                Case Link.EnuLinkType.AutoPage, Link.EnuLinkType.PageTemplate, Link.EnuLinkType.CustomPage

                                ' Folders and single resources go to separate queues, and the
                                ' Contains check keeps each path in a queue only once.
                                Case Link.EnuLinkType.Folder
                                    If Common.AsyncDeleteREssourceFolderAuto.Contains(srcpath.Value) = False Then
                                        Common.AsyncDeleteREssourceFolderAuto.Add(srcpath.Value)
                                    End If

                                Case Else
                                    If Common.AsyncDeleteRessourceAuto.Contains(srcpath.Value) = False Then Common.AsyncDeleteRessourceAuto.Add(srcpath.Value)

                            End Select

                        End If
                    Next
                Next
                Return Library.ListAction

            Catch ex As Exception
                ' Any exception shows a message and yields no actions, while queue changes already
                ' made stay in place.
                OEMsgBox(My.Resources.Text.MsgBox._0176 & " " & ex.Message, MsgBoxType.Err, "")
                Return New List(Of LinkAction)
            End Try

        End Function

#End Region

    End Module
End Namespace
