' PageConn owns one opened page: its path relative to the local root, the rights it was opened
' with, the deserialized Page and a cloned snapshot of its LinksPage. OpenDataPage must run first.
' It reads the links, deserializes the page file or starts an empty Page, aligns the links' serial
' with the page, keeps the snapshot and initializes the page. SaveDataPage later serializes the
' page and diffs the snapshot against the current links to build the returned link actions. It
' then replaces the snapshot and refreshes the site map tree and the element search cache.
Imports zenleTro.WebElement.Elements

Namespace WebElement

    Friend NotInheritable Class PageConn
        Implements System.IDisposable

        ''' <summary>
        ''' Disposes the page and the snapshot, then clears the fields, so a second call finds
        ''' Nothing and disposes nothing.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _Page IsNot Nothing Then _Page.Dispose()
            If _OldLinkPage IsNot Nothing Then _OldLinkPage.Dispose()
            _DataPagePath = Nothing
            _Page = Nothing
            _OldLinkPage = Nothing
        End Sub

        Private _DataPagePath As String
        Private _Page As Page
        Private _Rights As WebSite.Users.Rights
        ''' <summary>
        ''' Copy of the LinksPage as last opened or saved; SaveDataPage compares the current links
        ''' against it.
        ''' </summary>
        Private _OldLinkPage As LinksManager.LinksPage


#Region "Propriétés"

        ''' <summary>
        ''' Chemin relatif de la page data
        ''' </summary>
        Friend Property DataPagePath() As String
            Get
                Return _DataPagePath
            End Get
            Set(ByVal value As String)
                _DataPagePath = value
            End Set
        End Property

        Public ReadOnly Property OldLinkPage() As LinksManager.LinksPage
            Get
                Return _OldLinkPage
            End Get
        End Property

        Friend Property Page() As Page
            Get
                Return _Page
            End Get
            Set(ByVal value As Page)
                _Page = value
            End Set
        End Property

        Friend ReadOnly Property Rights() As WebSite.Users.Rights
            Get
                Return _Rights
            End Get
        End Property

#End Region

#Region "Page"

        ''' <summary>
        ''' Returns True at the first repeated link ID, so IDs a, b, a stop at the third link.
        ''' Nothing, or all-distinct IDs, give False.
        ''' </summary>
        Private Function TestLinksPage_IsDuplicateIDs(linksPage As LinksManager.LinksPage) As Boolean
            If linksPage Is Nothing Then Return False
            ' Vérifie l'unicité des IDs des links
            Dim idLinks As New Dictionary(Of String, LinksManager.Link)
            For Each link As LinksManager.Link In linksPage.Links
                Dim id As String = link.ID
                If idLinks.ContainsKey(id) Then
                    Return True
                End If
                idLinks.Add(id, link)
            Next
            Return False
        End Function

        ''' <summary>
        ''' Ouvre une page data
        ''' </summary>
        Friend Function OpenDataPage(dataPagePath As String, rights As WebSite.Users.Rights, withRessourceImport As Boolean, Optional templatePath As String = Nothing) As Boolean
            ' Any exception is reported through OEBug.Capture and the function returns False;
            ' fields assigned before the failure keep their new values.
            Try
                _DataPagePath = dataPagePath
                _Rights = rights

                ' Désérialise le linksPage 
                Dim linksPage As LinksManager.LinksPage = LinksManager.ModLinksTools.ExtractLinksPage(dataPagePath, withRessourceImport)
                ' Désérialise la page
                Dim fullDataPagePath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, dataPagePath, "/"c)
                ' A missing page file yields an empty Page; only a file that fails to deserialize
                ' returns False here.
                If DeserializePage(fullDataPagePath, linksPage) = False Then Return False
                ' Runs after deserialization, because _Page exists only from that point, and
                ' before Initialize.
                If String.IsNullOrEmpty(templatePath) = False Then
                    _Page.PageTemplateLink.UpdateLink(LinksManager.Link.EnuLinkType.PageTemplate, templatePath, Nothing)
                End If

                ' Ouvre le Link associés
                linksPage = OpenLinksPage(dataPagePath, withRessourceImport, linksPage)
                If linksPage Is Nothing Then Return False
                ' Garde une copie pour la sauvegarde
                _OldLinkPage = Serialization.Clone(Of LinksManager.LinksPage)(linksPage)

                ' Initialise la page
                _Page.Initialize(dataPagePath, linksPage, Nothing)

                ' Temporaire - Transfert des styles d'un objet
                If Page.TransfertXBodyStylesLinks = False Then
                    Page.XBody.StylesSkin.GetZone("Body").StylesLinks = Page.XBody.StylesSkin.BaseDiv.StylesLinks
                    Page.XBody.StylesSkin.GetZone("Body").StylesLinks.IsUpdated = True
                    Page.XBody.StylesSkin.BaseDiv.StylesLinks = Nothing
                    Page.TransfertXBodyStylesLinks = True
                End If

                Return True
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Reopens from the stored path and rights, without resource import or a template path;
        ''' returns Nothing when reopening fails.
        ''' </summary>
        Friend Function ReLoad() As Page
            Dim p As Page = _Page
            If OpenDataPage(DataPagePath, Rights, False) Then
                Return p
            Else
                Return Nothing
            End If
        End Function

        Private Function DeserializePage(fullDataPagePath As String, Optional linksPage As LinksManager.LinksPage = Nothing) As Boolean
            ' A missing file is not an error: an empty Page is created and True is returned. Only
            ' an existing file that deserializes to Nothing gives False.
            If System.IO.File.Exists(fullDataPagePath) Then
                _Page = Serialization.DeserializeFile(fullDataPagePath, Serialization.EnuFileType.Page, linksPage)
                If _Page Is Nothing Then Return False
            Else
                _Page = New Page
            End If
            Return True
        End Function

        Private Function OpenLinksPage(dataPagePath As String, withRessourceImport As Boolean, Optional linksPage As LinksManager.LinksPage = Nothing) As LinksManager.LinksPage
            ' Si le Chargement du linksPage à échoué on le reconstitue à partir  des éléments de la page
            If linksPage Is Nothing Then linksPage = LinksManager.ModLinksTools.ExtractLinksPage(dataPagePath, withRessourceImport)
            ' With no links found, a fresh LinksPage is built for the path and the page serial. An
            ' existing one whose serial differs is given the page's serial, so the two stay
            ' paired.
            If linksPage Is Nothing Then
                linksPage = New LinksManager.LinksPage(dataPagePath, _Page.Serial)
            Else
                If Not String.Equals(linksPage.Serial, _Page.Serial) Then linksPage.SetNewSerial(_Page.Serial)
            End If
            Return linksPage
        End Function

        Friend Function SaveDataPage(writeHtml As Boolean) As List(Of LinksManager.LinkAction)
            Try

                Dim fullDataPagePath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, DataPagePath, "/"c)

                Dim connLocal As New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, Tools.Common.GlobalConfiguration.LocalRootPath)
                ' Checked before the page is serialized; Exist returning 0 counts as absent and
                ' later decides between adding and updating the site map node.
                Dim fileIsNew As Boolean = (connLocal.Exist(DataPagePath) = 0)

                ' Applique les nouveaux noms d'ancres
                _Page.AnchorsApplyUpdateName()

                ' Mode d'affichage
                Dim tMode As Page.EnuTypeRenderMode = _Page.RenderMode

                ' Collects the delete and add actions for the links, plus one add for the page
                ' file itself, and is the function's result.
                Dim listLinkDelete As List(Of LinksManager.LinkAction)
                ' Render mode is Export only while the init and save events run, and it is
                ' restored in Finally. Exceptions from those events are swallowed, so saving
                ' continues.
                Try
                    ' Change le mode d'affichage
                    _Page.RenderMode = Page.EnuTypeRenderMode.Export
                    ' Comparaison entre les anciens et nouveaux links
                    _Page.RaiseOnInitExternalFiles()
                    ' Notification avant sauvegarde
                    _Page.RaiseOnPageSave()
                Catch
                Finally
                    ' Rétabli le mode d'affichage
                    _Page.RenderMode = tMode
                End Try

                ' ------------------------------------------------------------ Mise à jour du LinksPage

                _Page.LinksPage.LastUpdate = Now
                ' Récupération des links 
                _Page.UpdateLinksPageFromElements()

                ' Compare les LinksPage source et courant pour en extraire les links à supprimer/ajouter
                listLinkDelete = LinksManager.ModLinksTools.SyncroLinksPageFiles(_OldLinkPage, _Page.LinksPage)

                ' ------------------------------------------------------------ Sauvegarde le fichier page compressé
                If Serialization.SerializeFile(_Page, fullDataPagePath) = False Then Return Nothing

                ' Sauvegarde si nécessaire les styles temporaire (importés via le mode import)
                For Each element As ElementBase In _Page.GetElementsCache(False)
                    ' Elements whose style model is still marked temporary have it imported from
                    ' its file path at save time.
                    Dim stylesModel As StylesManager.StylesSkinModel = element.StylesSkin.StylesSkinModel
                    If stylesModel.IsTemporary = True Then
                        StylesManager.StylesUtils.ImportModel(stylesModel.FilePath, False)
                    End If
                Next

                ' Mise à jour du link et la liste de suppression/ajout
                _OldLinkPage = Serialization.Clone(Of LinksManager.LinksPage)(_Page.LinksPage)
                ' Rajoute l'action sur le LinkPage
                listLinkDelete.Add(New LinksManager.LinkAction(DataPagePath, LinksManager.LinkAction.EnuTypeAction.Add,
                                LinksManager.LinkAction.EnuTypeLink.FileData))

                ' New files get a node under the template node or under the node of their parent
                ' directory. If that parent node is missing, a user error is shown and no node is
                ' added. Existing files instead have their node's date and size refreshed.
                If fileIsNew Then
                    ' Ajout du node dans le site map
                    Dim parentNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
                    If Tools.File.IsTemplate(DataPagePath) Then
                        parentNode = BaseForm.CurrentFrmMain.CtldXSiteMap.TemplateNode
                    Else
                        parentNode = BaseForm.CurrentFrmMain.CtldXSiteMap.GetNodeByPath(Tools.Path.GetParentDirectory(DataPagePath))
                    End If
                    If parentNode Is Nothing Then
                        OError.ShowUserError("01 1 0 03", "", "", "")
                    Else
                        BaseForm.CurrentFrmMain.CtldXSiteMap.AddNode(Tools.Path.GetFileOrFolderName(DataPagePath, False), DataPagePath, parentNode, _Page.Serial)
                    End If
                Else
                    ' Met à jour la ligne correspondante au fichier dans le tableau  du site map
                    ' Met à jour la date de modification du fichier dans le tableau sitemap 
                    Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0021, True)
                    Dim param As New Dictionary(Of String, String)
                    ' Read after serialization, so date and size describe the file just saved.
                    Dim fi As New System.IO.FileInfo(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, DataPagePath, "/"c))
                    param.Add("UpdateDate", CStr(fi.LastWriteTime))
                    param.Add("Size", CStr(fi.Length))
                    BaseForm.CurrentFrmMain.CtldXSiteMap.UpdateNode(DataPagePath, param)
                End If
                ' Mise à jour du cache de FrmFindElement
                If BaseForm.FrmFindElementIsCreate Then
                    ' Rebuilt from the page's whole template tree, nested elements included.
                    Dim ListElementOfPage As New List(Of ElementBase)
                    ' Traite récursivement
                    RecursivFrmFindElementCache(ListElementOfPage, _Page.XBody.Templates)

                    BaseForm.CurrentFrmFindElement.Update_ListElementByPage(_Page.Serial, ListElementOfPage)

                End If

                ' Correction des liens du fichier
                Dim filePath As String = Tools.File.UpdateFilePath(DataPagePath)
                ' Writes today's short date text to the path returned by Tools.File.UpdateFilePath
                ' for this page.
                connLocal.WriteFile(filePath, Now.ToShortDateString)

                ' Ecriture du fichier Html (pour ftp direct)
                If writeHtml Then _Page.WriteHtmlFiles(Nothing, True)
                ' A failed serialization or any exception returns Nothing instead of the action
                ' list, so callers can tell a failed save apart.
                Return listLinkDelete
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Depth-first walk: each element's properties are registered with the search form and its
        ''' nested templates are walked before the element itself is added. Children therefore come
        ''' before their parent in the list.
        ''' </summary>
        Private Sub RecursivFrmFindElementCache(ByRef ListElementOfPage As List(Of ElementBase), currentTemplate As Common.Templates)
            ' Liste les éléments classiques
            For Each element In currentTemplate.Elements
                BaseForm.CurrentFrmFindElement.Update_ListPropertiesByElement(element.ID, element.ReflectFindAllDDynamique)
                RecursivFrmFindElementCache(ListElementOfPage, element.Templates)
                ListElementOfPage.Add(element)
            Next
        End Sub

#End Region

    End Class

End Namespace
