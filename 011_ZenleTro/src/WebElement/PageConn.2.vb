Namespace WebElement

    ''' <summary>
    ''' Connexion avec la page de données
    ''' Sauvegarde Accés serialization des common/page/element
    ''' </summary>
    ''' <remarks></remarks>
    Friend NotInheritable Class PageConn : Implements IDisposable

        ''' <summary>
        ''' Holds one open data page, who may edit it, and a copy of its links page as it was when
        ''' last opened or saved. Saving compares that copy with the current links page.
        ''' </summary>
        Private _DataPagePath As String
        Private _Page As Page
        Private _Rights As WebSite.Users.Rights

        Private _OldLinkPage As LinksManager.LinksPage

        ''' <summary>
        ''' Disposes the page and the links snapshot, then clears the fields. Rights keeps its
        ''' value.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _Page IsNot Nothing Then
                _Page.Dispose()
            End If
            If _OldLinkPage IsNot Nothing Then
                _OldLinkPage.Dispose()
            End If
            _DataPagePath = Nothing
            _Page = Nothing
            _OldLinkPage = Nothing

        End Sub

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

        ''' <summary>
        ''' Ouverture de la page de données (DataPagePath)
        ''' </summary>
        ''' <param name="DataPagePath"></param>
        ''' <param name="Rights"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function OpenDataPage(ByVal DataPagePath As String, ByVal Rights As WebSite.Users.Rights, ByVal WithRessourceImport As Boolean) As Boolean

            Try

                ' Path and rights are stored before anything is read, so a failed open still
                ' leaves both set on this instance.
                _DataPagePath = DataPagePath     'chemin de donnée de la page
                _Rights = Rights                 'Droits de l'utilisateurs sur la page ouverte

                ' The data path is joined under the local root with "/" as the separator.
                Dim Fullpath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, DataPagePath, "/"c)

                'Désérialisation du Page pure
                If Not DeserializePage(Fullpath) Then Return False

                'Transfert des liens de styles du XBody vers la zone Body
                If Not Page.TransfertXBodyStylesLinks Then
                    ' One-time move of the style links from the XBody base div to the "Body" zone.
                    ' The flag set below makes every later open skip this block. IsUpdated marks
                    ' the moved links as changed.
                    Page.XBody.StylesSkin.FindStylesZone("Body").StylesLinks = Clone(Of StylesManager.StylesLinks)(Page.XBody.StylesSkin.BaseDiv.StylesLinks)
                    Page.XBody.StylesSkin.FindStylesZone("Body").StylesLinks.IsUpdated = True
                    Page.XBody.StylesSkin.BaseDiv.StylesLinks = Nothing
                    Page.TransfertXBodyStylesLinks = True
                End If

                'Déserialisation du LinkPage
                Dim LP As LinksManager.LinksPage = OpenLinksPage(DataPagePath, WithRessourceImport)
                If LP Is Nothing Then Return False
                ' This snapshot is taken before Initialize. SaveDataPage diffs against it to find
                ' which linked files changed.
                _OldLinkPage = Clone(Of LinksManager.LinksPage)(LP)

                'Initialisation de la page html
                Page.Initialize(DataPagePath, LP, Nothing)

                Return True

            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Desérialization de la page pure DataPagePath
        ''' Si elle n'existe pas, une page est créée
        ''' </summary>
        ''' <param name="FullDataPagePath"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function DeserializePage(ByVal FullDataPagePath) As Boolean
            'La page existe sur le disque
            If IO.File.Exists(FullDataPagePath) Then
                'On serialise la page pure
                _Page = DeserializeFile(FullDataPagePath, Serialization.EnuFileType.Page)
                'La lecture à échoué
                If _Page Is Nothing Then Return False
            Else
                'La page n'existe pas. On la crée
                _Page = New Page
            End If
            ' A missing file is not an error: a blank Page is used and True is returned. Only a
            ' file that exists but cannot be read returns False.
            Return True
        End Function

        ''' <summary>
        ''' Ouvre ou créer le page de links associé au chemin de données
        ''' </summary>
        ''' <param name="DataPagePath"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function OpenLinksPage(ByVal DataPagePath As String, ByVal WithRessourceImport As Boolean) As LinksManager.LinksPage

            ' When nothing can be extracted, a new links page is built from the path and the page
            ' serial, so this never returns Nothing.
            Dim LP As LinksManager.LinksPage = LinksManager.ExtractLinksPage(DataPagePath, WithRessourceImport)
            If LP Is Nothing Then
                LP = New LinksManager.LinksPage(DataPagePath, _Page.Serial)
            End If
            Return LP

        End Function

        ''' <summary>
        ''' Sauvegarde la page de données et retourne des links actions pour aussi sauvegarder les changements extérieurs à cette page
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function SaveDataPage(ByVal WriteHtml As Boolean) As List(Of LinksManager.LinkAction)
            Try
                Dim FullDataPagePath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, DataPagePath, "/"c)

                Dim Conn As New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, Tools.Common.GlobalConfiguration.LocalRootPath)
                ' This is checked before the data file is written, because afterwards the file
                ' always exists. Exist returning 0 is taken to mean the page is not on disk yet.
                Dim New_Add As Boolean = (Conn.Exist(DataPagePath) = 0)

                ' The save event runs first, so handlers can change elements before their links
                ' are gathered into the links page below.
                _Page.RaiseOnPageSave()

                'Mise à jours de la date de sauvegarde
                _Page.LinksPage.LastUpdate = Now()

                'lEMENTS VERS LE LINKSPAGE A REMPLIR
                _Page.UpdateLinksPageFromElements()

                ''Gestion de la syncronisation des Links Files
                Dim ListLA As List(Of LinksManager.LinkAction) = LinksManager.SyncroLinksPageFiles(_OldLinkPage, _Page.LinksPage)

                ' If serialization fails, Nothing is returned before the snapshot is replaced. The
                ' next save then still diffs against the last state that was written.
                If SerializeFile(_Page, FullDataPagePath) = False Then Return Nothing

                'Effacement des fichiers StylesModel temporaires des éléments de la page
                Dim SK As StylesManager.StylesSkinModel
                ' Temporary style models are imported only after the page file is written.
                For Each Element As Elements.ElementBase In _Page.AllElementsCache(False)
                    SK = Element.StylesSkin.StylesSkinModel
                    If SK.IsTemporary Then StylesManager.StylesUtils.ImportModel(SK.FilePath, False)
                Next

                'Sauvegarde du nouveau linkpage par le tampon
                _OldLinkPage = Clone(Of LinksManager.LinksPage)(_Page.LinksPage)
                ' The page's own data file is always reported as an Add action, for new and
                ' existing pages alike.
                ListLA.Add(New LinksManager.LinkAction(DataPagePath, LinksManager.LinkAction.EnuTypeAction.Add, LinksManager.LinkAction.EnuTypeLink.FileData))

                ' A new page gets a sitemap node under the template node or under its parent
                ' folder. If no parent node is found, the user sees an error, but the save still
                ' returns the action list.
                If New_Add Then
                    'Page ajoutée ou enregistrée
                    Dim ParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
                    If Tools.File.IsTemplate(DataPagePath) Then
                        ParentNode = FrmMain.CtldXSiteMap.TemplateNode
                    Else
                        ParentNode = FrmMain.CtldXSiteMap.GetNodeByPath(Tools.Path.GetParentDirectory(DataPagePath))
                    End If

                    If ParentNode Is Nothing Then
                        'final
                        OError.ShowUserError("01 1 0 03", "", "", "")
                    Else
                        'Add
                        FrmMain.CtldXSiteMap.AddNode(Tools.Path.GetFileOrFolderName(DataPagePath, False), DataPagePath, ParentNode, _Page.Serial)
                    End If
                Else
                    'Page enregistrée
                    'Update Editor Sitemap
                    Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0021)
                    ' An existing page's node is refreshed from the file just written, so the date
                    ' and size reflect this save.
                    Dim Dic As New Dictionary(Of String, String)
                    Dim Info As New IO.FileInfo(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, DataPagePath, "/"c))
                    Dic.Add("UpdateDate", Info.LastWriteTime)
                    Dic.Add("Size", Info.Length)
                    FrmMain.CtldXSiteMap.UpdateNode(DataPagePath, Dic)

                End If

                'Save actions info File
                Dim InfoFilePath As String = Tools.File.UpdateFilePath(DataPagePath)
                ' The info file holds only the short date in the current culture.
                Conn.WriteFile(InfoFilePath, Now.ToShortDateString)

                ' HTML is written last. If it throws, Nothing is returned even though the data
                ' file and the snapshot are already updated.
                If WriteHtml Then _Page.WriteHtmlFiles(True)
                Return ListLA
            Catch ex As Exception
                ' Any exception is reported and turned into Nothing. Callers must treat Nothing as
                ' a failed save.
                OEBug.Capture(ex, True, True, "")
                Return Nothing
            End Try

        End Function

    End Class


End Namespace
