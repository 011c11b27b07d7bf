Imports DevExpress.XtraNavBar
Imports DevExpress.XtraNavBar.ViewInfo
Imports System.ComponentModel
Imports ZenleTro.SydaLin
Imports System.Net
Imports ZenleTro.Tools.Path
Imports ZenleTro.WebElement.StylesManager
Imports ZenleTro.Tools.Picture
Imports DevExpress.Utils
Imports ZenleTro.WebElement.Elements
''' <summary>
''' This control lists the skins for the first selected element in three nav bar groups: site
''' models, shared models and the online library. The online group is loaded on a background worker,
''' page by page.
''' </summary>
Public Class CtlStylesSkins

#Region "MemoryModels"
    '////////////////////////////////////////////////////////
    '////////// CLASS MODEL DATA NAVBAR
    '////////////////////////////////////////////////////////
    Friend Class TagDataSkin
        Implements IDisposable
        ''' <summary>
        ''' SkinModel stays Nothing for online skins until OpenSkinModel loads it.
        ''' </summary>
        Friend Property DataSkin As DataSkin
        Friend Property SkinModel As StylesSkinModel
        Sub Dispose() Implements IDisposable.Dispose
            ' This disposes the held model and drops both references.
            If _SkinModel IsNot Nothing Then _SkinModel.Dispose()
            _DataSkin = Nothing
            _SkinModel = Nothing
        End Sub
        Public Sub New(DataSkin As DataSkin)
            _DataSkin = DataSkin
        End Sub
        Public Sub New(SkinModel As StylesSkinModel)
            ' The DataSkin built here carries the model's UniqueName as UniqueID, so
            ' UpdateSelection matches local and online items the same way.
            Dim _DataSkin As New DataSkin
            _DataSkin.Name = SkinModel.FullName
            _DataSkin.UniqueID = SkinModel.UniqueName
            _DataSkin.LocalPath = SkinModel.FilePath
            _DataSkin.Version = SkinModel.Version
            Me.DataSkin = _DataSkin
            Me.SkinModel = SkinModel
        End Sub
    End Class

    ''' <summary>
    ''' This is the payload of the "more results" item. NextPosition is the zero-based page to
    ''' request next, ResultCount is the total, and CurrentResultCount is how many refs are cached
    ''' so far.
    ''' </summary>
    Private Class NextNavBarItemData
        Public Sub New(NextPosition As Integer, ResultCount As Integer, CurrentResultCount As Integer)
            _NextPosition = NextPosition
            _ResultCount = ResultCount
            _CurrentResultCount = CurrentResultCount
        End Sub
        Friend ReadOnly Property NextPosition As Integer
        Friend ReadOnly Property ResultCount As Integer
        Friend ReadOnly Property CurrentResultCount As Integer
    End Class


#End Region

#Region "Declarations"
    Delegate Sub DelegateUpdateConnState(ConnState As EnuConnState) 'For invoke async call

    Enum EnuConnState As Short
        Closed = 0
        Open = 1
        Loading = 2
        ''' <summary>
        ''' Abord marks a failed or stopped connection. UpdateConnState then disables the filter and
        ''' switches to the site group.
        ''' </summary>
        Abord = 3
    End Enum

    Private _StylesModels As StylesModels = ZenleTro.Tools.Common.MemoryElements.StylesModels
    Private _OldUniqueName As String
    Private _CurrentConnState As EnuConnState
    Private _NavBarItemSuperToolTip As SuperToolTip
    Private _SelectedElement As ElementBase
    Private _WebNavBarItemIndex As Integer
    Private _Proxy As New ZenleTro.SydaLin.Skins
    Private WithEvents _CtlFilter As New CtlStylesSkinsFilter
    Private _PCCFilter As New DevExpress.XtraEditors.PopupContainerControl
#End Region
#Region "Events"
    '///////////////////////////////////////////////////////
    '// ON LOAD
    '// 1 - Description   : Chargement du control 
    '/////////////////////////////////////////////////////
    Private Sub CtlStylesSkins_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        _NavBarItemSuperToolTip = New SuperToolTip
        _NavBarItemSuperToolTip.MaxWidth = 150
        _NavBarItemSuperToolTip.Padding = New System.Windows.Forms.Padding(5)
        _NavBarItemSuperToolTip.AllowHtmlText = DevExpress.Utils.DefaultBoolean.[True]
        NavBarControl.ActiveGroup = NavBarGroupWeb

        ' The selected tag IDs live in Tag as Integer(). It starts empty, so the first request
        ' carries no selected tags.
        PCEFilter.Tag = New Integer() {}
        _PCCFilter.Controls.Add(_CtlFilter)
        _CtlFilter.Dock = DockStyle.Fill
        PCEFilter.Properties.PopupControl = _PCCFilter
        _PCCFilter.PopupContainerProperties.ShowPopupCloseButton = False
        _PCCFilter.Height = 220
        _PCCFilter.Width = Me.Width
        ' Adding the popup container to Controls ties its lifetime to this control.
        Me.Controls.Add(_PCCFilter)

        ' The filter stays disabled until web data has loaded.
        UpdateConnState(EnuConnState.Closed)
    End Sub
    '///////////////////////////////////////////////////////
    '// RESET
    '// 1 - Description   : Reinitiasite le control 
    '/////////////////////////////////////////////////////
    Friend Sub Reset()
        ' Clearing the remembered name makes the next LoadSkin reload even for the same element.
        _OldUniqueName = String.Empty
    End Sub
    '///////////////////////////////////////////////////////
    '// UPDATE SELECTION
    '// 1 - Description   : Met en surbriallance l'element actuellement 
    '//                     sélectionné sur le control 
    '/////////////////////////////////////////////////////
    Friend Sub UpdateSelection()
        ' This searches only the active group and matches by UniqueID. Items without a TagDataSkin
        ' (more, empty) are skipped, and the selection is cleared when nothing matches.
        Dim SkinModel As StylesSkinModel = StylesUtils.GetSelectedModel
        If SkinModel IsNot Nothing Then
            For Each NavBarItem As NavBarItemLink In NavBarControl.ActiveGroup.ItemLinks
                If Not TypeOf NavBarItem.Item.Tag Is TagDataSkin Then Continue For
                If CType(NavBarItem.Item.Tag, TagDataSkin).DataSkin.UniqueID.Equals(SkinModel.UniqueName) Then
                    NavBarControl.SelectedLink = NavBarItem
                    Exit Sub
                End If
            Next
        End If
        NavBarControl.SelectedLink = Nothing
    End Sub

    '***********************************************************
    '***********************************************************
    '//// NAVBAR METHODES
    '***********************************************************
    '***********************************************************
    '///////////////////////////////////////////////////////
    '// CLEAR NAV BAR ITEMS
    '// 1 - Description   : Réinitialise les Items du navbar
    '/////////////////////////////////////////////////////
    Friend Sub ClearNavBarItems(Group As NavBarGroup)
        'On libère les resources de la mémoire
        NavBarControl.BeginUpdate()
        ' Items are hidden rather than removed, and GetNavBarItemIndex reuses them by slot, so a
        ' group's item count never shrinks. Clearing Tag keeps hidden items out of UpdateSelection
        ' and the tooltip.
        For Each Link As NavBarItemLink In Group.ItemLinks
            Link.Item.SmallImage = Nothing
            Link.Item.Tag = Nothing
            Link.Item.Visible = False
        Next
        NavBarControl.EndUpdate()
        ' This runs after the images are detached from the items. It releases the thumbnails that
        ' ExtractSmallThumb opened under this group's name.
        CloseBitmap(Group.Name)
    End Sub
    '/////////////////////////////////////////////////////
    '// LOADSKIN
    '// 1 - Description   : Charge les Skins du navbarcontrol
    '/////////////////////////////////////////////////////
    Friend Sub LoadSkin(Force As Boolean, Optional GroupName As String = Nothing)
        'Si le control n'est pas visible ou que le form actuel nest pas un form page 
        If Not Me.Visible Or BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub
        'Si il y a pas d'element sélectionné
        If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 0 Then
            _SelectedElement = Nothing
            Exit Sub
        Else
            _SelectedElement = BaseForm.CurrentFrmPageEdit.Selected.Elements(0)
        End If

        ' The group is reloaded only when forced or when the selected element changed; otherwise
        ' only the highlight is refreshed.
        If Force OrElse Not _SelectedElement.UniqueName.Equals(_OldUniqueName) Then 'Si c'est aucun des deux alors on quitte
            _OldUniqueName = _SelectedElement.UniqueName

            'Si on arrive pas a abord le bworker de récupération de données
            If AbordBWorkerWebData() = False Then
                ' If the worker cannot be stopped, the web list is emptied and the state is set to
                ' Abord.
                ClearNavBarItems(NavBarGroupWeb)
                UpdateConnState(EnuConnState.Abord)
                Exit Sub
            End If

            If GroupName Is Nothing Then GroupName = NavBarControl.ActiveGroup.Name
            Select Case GroupName
                Case "NavBarGroupWeb"
                    ' The tag filter row applies only to the online group.
                    LayoutWebFilter.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                    UpdateGroupWeb()
                Case "NavBarGroupSite"
                    LayoutWebFilter.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                    UpdateGroupSite()
                Case "NavBarGroupApp"
                    LayoutWebFilter.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                    UpdateGroupApp()
            End Select
        Else 'Si c'est le meme skin alors on la sélectionne 
            UpdateSelection()
        End If
    End Sub
    '///////////////////////////////////////////////////////
    '// UPDATE GROUP SITE
    '// 1 - Description   : Charge le group du site
    '/////////////////////////////////////////////////////
    Private Sub UpdateGroupSite()
        Dim Index As Integer
        Dim ItemSkinModel As StylesSkinModel
        'On efface les skins existant
        ClearNavBarItems(NavBarGroupSite)
        'On test si il y a une versions default
        ItemSkinModel = _StylesModels.FindModel(_SelectedElement.UniqueName, "Default", StylesSkinModel.MType.Default)
        If ItemSkinModel IsNot Nothing Then
            CreateLocalNavBarItem(NavBarGroupSite, Index, ItemSkinModel)
            Index += 1
        End If
        'On charge les skins en mémoire
        For Each ItemSkinModel In _StylesModels.FilterByWEName(_SelectedElement.UniqueName, StylesSkinModel.MType.Site)
            ' Temporary models are never listed.
            If ItemSkinModel.IsTemporary Then Continue For
            If ItemSkinModel.UniqueName.Equals("Default") Then Continue For

            CreateLocalNavBarItem(NavBarGroupSite, Index, ItemSkinModel)
            Index += 1
        Next
        'On sélectionne le skin actuellement utilisé
        UpdateSelection()
    End Sub
    '///////////////////////////////////////////////////////
    '// UPDATE GROUP APP
    '// 1 - Description   : Charge le group des skins partagés
    '/////////////////////////////////////////////////////
    Private Sub UpdateGroupApp()
        Dim Index As Integer
        Dim ItemSkinModel As StylesSkinModel
        'On efface les skins existant
        ClearNavBarItems(NavBarGroupApp)
        'On charge les skins en mémoire
        For Each ItemSkinModel In _StylesModels.FilterByWEName(_SelectedElement.UniqueName, StylesSkinModel.MType.Application)
            If ItemSkinModel.IsTemporary Then Continue For
            If ItemSkinModel.UniqueName.Equals("Default") Then Continue For

            CreateLocalNavBarItem(NavBarGroupApp, Index, ItemSkinModel)
            Index += 1
        Next
        'On update la sélection
        UpdateSelection()
    End Sub
    '///////////////////////////////////////////////////////
    '// CREATE LOCAL NAV BAR ITEM
    '// 1 - Description   : Créer un item local du navbarcontrol
    '/////////////////////////////////////////////////////
    Private Sub CreateLocalNavBarItem(ByRef NavBarGroup As NavBarGroup, Index As Integer, SkinModel As StylesSkinModel)
        NavBarControl.BeginUpdate()
        Dim TagDataSkin As New TagDataSkin(SkinModel)
        Dim NavBarItem As NavBarItem = GetNavBarItemIndex(NavBarGroup, Index)
        ' The item name is what NavBarControl_LinkClicked dispatches on.
        NavBarItem.Name = "ItemSkin"
        NavBarItem.Tag = TagDataSkin
        NavBarItem.Caption = SkinModel.FullName
        NavBarItem.SmallImage = ExtractSmallThumb(TagDataSkin, NavBarGroup.Name)
        ' A single-space hint is non-empty but shows no text. The visible tooltip is the super tip
        ' built in ToolTipController_BeforeShow.
        NavBarItem.Hint = " "
        NavBarItem.Enabled = True
        NavBarItem.Visible = True
        NavBarControl.EndUpdate()
    End Sub
    '///////////////////////////////////////////////////////
    '// CREATE WEB NAV BAR ITEM
    '// 1 - Description   : Créer un item web du navbarcontrol
    '/////////////////////////////////////////////////////
    Private Sub CreateWebNavBarItem(ByRef NavBarGroup As NavBarGroup, Index As Integer, ByRef DataSkin As ZenleTro.SydaLin.DataSkin)
        NavBarControl.BeginUpdate()
        Dim TagDataSkin As New TagDataSkin(DataSkin)
        Dim NavBarItem As NavBarItem = GetNavBarItemIndex(NavBarGroup, Index)
        NavBarItem.Name = "ItemSkin"
        NavBarItem.Tag = TagDataSkin
        NavBarItem.Caption = DataSkin.Name
        NavBarItem.SmallImage = ExtractSmallThumb(TagDataSkin, NavBarGroup.Name)
        NavBarItem.Hint = " "
        NavBarItem.Enabled = True
        NavBarItem.Visible = True
        NavBarControl.EndUpdate()
    End Sub
    '///////////////////////////////////////////////////////
    '// EXTRACT SMALL THUMB
    '// 1 - Description   : Extrait la version 48x48 du model skin
    '/////////////////////////////////////////////////////
    Private Function ExtractSmallThumb(TagDataSkin As TagDataSkin, ByRef BitmapGroup As String) As Bitmap
        ' The lookup order is: the built-in image for a "default" ID (any case), then the loaded
        ' model's own image, then the disk cache, then a download followed by one more check, then
        ' the empty placeholder.
        Dim ProxyDataSkin As DataSkin = TagDataSkin.DataSkin
        If ProxyDataSkin.UniqueID.ToLower.Equals("default") Then Return My.Resources.Image.Common.DefaultSkin48
        If TagDataSkin.SkinModel IsNot Nothing AndAlso TagDataSkin.SkinModel.SmallImage IsNot Nothing Then Return TagDataSkin.SkinModel.SmallImage
        Dim PathSource As String
        Dim PathThumb As String = "\Config\SkinsCache\Thumb48x48\" & ProxyDataSkin.IDElement & "\" & ProxyDataSkin.IDSkin & ".png"
        PathSource = CombinePath(GetStructurePath(Tools.Enu.StructureType.Application, "", ""), PathThumb, "/"c)
        If OEIO.File.Exists(PathSource, True, True) Then
            ' The bitmap is opened under BitmapGroup, so ClearNavBarItems can release it with
            ' CloseBitmap(Group.Name).
            Return OpenBitmap2(PathSource, BitmapGroup).Bitmap
        Else
            DownloadThumb(ProxyDataSkin)
            If OEIO.File.Exists(PathSource, True, True) Then
                Return OpenBitmap2(PathSource, BitmapGroup).Bitmap
            Else
                Return My.Resources.Image.Common.Empty48
            End If
        End If
    End Function
    '///////////////////////////////////////////////////////
    '// EXTRACT LARGE THUMB
    '// 1 - Description   : Extrait la version 128x128 du model skin
    '/////////////////////////////////////////////////////
    Private Function ExtractLargeThumb(TagDataSkin As TagDataSkin, ByRef BitmapGroup As String) As Bitmap
        Dim ProxyDataSkin As DataSkin = TagDataSkin.DataSkin
        If ProxyDataSkin.UniqueID.ToLower.Equals("default") Then Return My.Resources.Image.Common.DefaultSkin128
        If TagDataSkin.SkinModel IsNot Nothing AndAlso TagDataSkin.SkinModel.LargeImage IsNot Nothing Then Return TagDataSkin.SkinModel.LargeImage
        Dim PathSource As String
        Dim PathThumb As String = "\Config\SkinsCache\Thumb128x128\" & ProxyDataSkin.IDElement & "\" & ProxyDataSkin.IDSkin & ".png"
        PathSource = CombinePath(GetStructurePath(Tools.Enu.StructureType.Application, "", ""), PathThumb, "/"c)
        If OEIO.File.Exists(PathSource, True, True) Then
            Return OpenBitmap2(PathSource, BitmapGroup).Bitmap
        Else
            ' When the thumbnail is not cached, this downloads it on the calling thread, which is
            ' the UI thread for tooltips.
            DownloadThumb(ProxyDataSkin)
            If OEIO.File.Exists(PathSource, True, True) Then
                Return OpenBitmap2(PathSource, BitmapGroup).Bitmap
            Else
                Return My.Resources.Image.Common.Empty128
            End If
        End If
    End Function
   
    '///////////////////////////////////////////////////////
    '// UPDATE NAV BAR EMPTY ITEM
    '// 1 - Description   : Créer un item vide dans le navbarcontrol
    '/////////////////////////////////////////////////////
    Private Sub CreateEmptyNavBarItem(ByRef NavBarGroup As NavBarGroup)
        NavBarControl.BeginUpdate()
        ' This always uses slot 0 and is only called after the group was cleared and came back
        ' empty.
        Dim NavBarItem As NavBarItem = GetNavBarItemIndex(NavBarGroup, 0)
        NavBarItem.Name = "ItemEmpty"

        ' The message reports a connection error when the state is Abord, and no results
        ' otherwise.
        If _CurrentConnState = EnuConnState.Abord Then
            NavBarItem.Caption = "Erreur de connexion, veuillez vérifier votre connexion Internet"
            NavBarItem.Hint = "Erreur de connexion, veuillez vérifier votre connexion Internet"
        Else
            NavBarItem.Caption = "Aucun model trouvé avec ces critères"
            NavBarItem.Hint = "Aucun model trouvé avec ces critères"
        End If
        NavBarItem.Hint = Nothing
        NavBarItem.Enabled = False
        NavBarItem.Visible = True
        NavBarControl.EndUpdate()
    End Sub
    Private Sub CreateNextNavBarItem(ByRef NavBarGroup As NavBarGroup, Index As Integer, ItemData As NextNavBarItemData)
        NavBarControl.BeginUpdate()
        Dim NavBarItem As NavBarItem = GetNavBarItemIndex(NavBarGroup, Index)
        NavBarItem.Name = "ItemNext"
        NavBarItem.Caption = String.Format("Afficher plus de résultats ({0}/{1})", ItemData.CurrentResultCount, ItemData.ResultCount)
        NavBarItem.Tag = ItemData.NextPosition
        NavBarItem.SmallImage = My.Resources.Image.Common.data_find
        NavBarItem.Hint = Nothing
        NavBarItem.Enabled = True
        NavBarItem.Visible = True
        NavBarControl.EndUpdate()
    End Sub
    '///////////////////////////////////////////////////////
    '// GET NAV BAR ITEM INDEX
    '// 1 - Description   : Récupère ou ajoute l'item à l'index specifié s'il n'existe pas
    '/////////////////////////////////////////////////////
    Private Function GetNavBarItemIndex(ByRef NavBarGroup As NavBarGroup, Index As Integer) As NavBarItem
        ' An existing item is reused when Index < Count; otherwise one is appended. Callers fill
        ' slots in order from 0, so the appended item lands at Index.
        If NavBarGroup.ItemLinks.Count - 1 >= Index Then
            Return NavBarGroup.ItemLinks(Index).Item
        Else
            Return NavBarGroup.AddItem.Item
        End If
    End Function
#End Region

#Region "Thread"

    '/////////////////////////////////////////////////////
    '// INVOKE UPDATE CONN STATE
    '// 1 - Description  : Lance un thread de la fonction 
    '//  UpdateConnStatus
    '/////////////////////////////////////////////////////
    Friend Sub InvokeUpdateConnState(ConnState As EnuConnState)
        ' BeginInvoke marshals the state change to the UI thread without blocking the worker.
        BeginInvoke(New DelegateUpdateConnState(AddressOf UpdateConnState), ConnState)
    End Sub
    '//////////////////////////////////////////////////
    ' BWorkerWebData_DoWork
    ' 1 - Description   : Récupère les données Web
    '                             Du menu déroulant
    '/////////////////////////////////////////////////
    Private Sub BWorkerWebData_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BWorkerWebData.DoWork

        'On invoke le status de l'état de connexion
        InvokeUpdateConnState(EnuConnState.Loading)

        'On charge les tags
        If LoadWebDataTags() = False Then Exit Sub

        ' This is checked after the tags step so a stop requested meanwhile skips the skin
        ' requests.
        If BWorkerWebData.CancellationPending Then Exit Sub

        'On charge les models 
        Dim DataSkins As List(Of ZenleTro.SydaLin.DataSkin) = LoadWebDataSkins(CType(PCEFilter.Tag, Integer()), CInt(e.Argument))
        ' A result is set only on success. Nothing leaves RunWorkerCompleted with nothing to show.
        If DataSkins IsNot Nothing And Not BWorkerWebData.CancellationPending Then
            'On passe l'état de connexion sur open 
            InvokeUpdateConnState(EnuConnState.Open)
            'on passe la liste des items au thread principal 
            e.Result = DataSkins
        End If
    End Sub
    '//////////////////////////////////////////////////
    ' BWorkerWebData_ProgressChanged
    ' 1 - Description   : Met à jour les items du navbar
    '                     au fur et à mesure
    '/////////////////////////////////////////////////
    Private Sub BWorkerWebData_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BWorkerWebData.ProgressChanged
        ' This runs on the UI thread. Percentage 0 carries a DataSkin and 1 carries the "more"
        ' item data; each report takes the next slot.
        If CType(sender, BackgroundWorker).CancellationPending Then Exit Sub
        Select Case e.ProgressPercentage
            Case 0
                CreateWebNavBarItem(NavBarGroupWeb, _WebNavBarItemIndex, CType(e.UserState, SydaLin.DataSkin))
            Case 1
                CreateNextNavBarItem(NavBarGroupWeb, _WebNavBarItemIndex, CType(e.UserState, NextNavBarItemData))
        End Select
        _WebNavBarItemIndex += 1
    End Sub
    '//////////////////////////////////////////////////
    ' BWorkerWebData_RunWorkerCompleted
    ' 1 - Description   : Lorsqu'il a terminé d'exxecuter 
    '                     Et qu'il est retourné des items
    '                     On check le contenu
    '/////////////////////////////////////////////////
    Private Sub BWorkerWebData_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWorkerWebData.RunWorkerCompleted
        If e.Cancelled Then Exit Sub
        If e.Result Is Nothing Then Exit Sub
        Dim DataSkins As List(Of ZenleTro.SydaLin.DataSkin) = CType(e.Result, List(Of ZenleTro.SydaLin.DataSkin))
        ' An empty list gets a single placeholder item. Otherwise the model in use is highlighted
        ' among the loaded items.
        If DataSkins.Count = 0 Then
            CreateEmptyNavBarItem(NavBarGroupWeb)
        Else
            UpdateSelection()
        End If
    End Sub

    '//////////////////////////////////////////////////
    ' LOAD WEB DATA SKINS
    ' 1 - Description   : Récupère les modèles dans la
    '                     base de données
    '/////////////////////////////////////////////////
    Private Function LoadWebDataSkins(SelectedTags() As Integer, Position As Integer) As List(Of ZenleTro.SydaLin.DataSkin)
        Try
            Dim CountIndex As Integer 'Index de la boucle de Tags

            If _SelectedElement Is Nothing Then Return Nothing

            Dim DataSkins As New List(Of DataSkin)  'Objet réponse
            Dim SkinsRefsList As List(Of SkinRef) = Nothing 'Objet de reference des skins dont la date de modification post à la base de données
            Dim SkinsRefsArray() As SkinRef = {}
            Dim ApplyPosition As Integer = 1
            Dim ResultCount As Integer = 0
            Dim PagesCount As Integer
            Dim PagesCount2 As Integer

            ' Reset before any ReportProgress of this run, so ProgressChanged starts filling the
            ' group from its first slot.
            _WebNavBarItemIndex = 0

            'On récupère le maximum de resultat par page+
            If Tools.Common.WebSkinsMaxResultCache = 0 Then
                Tools.Common.WebSkinsMaxResultCache = _Proxy.MaxResult()
            End If
            Dim MaxResult As Integer = Tools.Common.WebSkinsMaxResultCache

            'Si elle n'existe pas en cache
            If Not Tools.Common.WebSkinsRefsCountCache.TryGetValue(_SelectedElement.UniqueName, ResultCount) Then
                'On set la valeur de _CountMax
                ResultCount = _Proxy.GetSkinsMax(_SelectedElement.UniqueName, SelectedTags)
                'On créer l'élément dans la colection
                Tools.Common.WebSkinsRefsCountCache.Add(_SelectedElement.UniqueName, ResultCount)
            End If
            'On set le compte max dans le filtre 
            _CtlFilter.InfoCount = ResultCount
            PagesCount = Math.Ceiling((ResultCount / MaxResult)) - 1 '0 based

            'Si la page existe déjà en cache 
            'On récupère les refs en cache 
            If Tools.Common.WebSkinsRefsCache.TryGetValue(_SelectedElement.UniqueName, SkinsRefsList) Then
                ' PagesCount2 is the last zero-based page the cached refs already cover. For
                ' example, 40 cached refs with MaxResult 20 give Ceiling(2) - 1 = 1, so positions
                ' 0 and 1 come from the cache and position 2 is fetched and appended.
                PagesCount2 = (Math.Ceiling((SkinsRefsList.Count / MaxResult)) - 1)  '0Based
                'Si on veut donner la prochaine page
                If Position > PagesCount2 Then
                    'Et qu'on récupère les nouvelles données 
                    SkinsRefsArray = _Proxy.GetSkinsRef(_SelectedElement.UniqueName, SelectedTags, Position)
                    'On ajout les données récupérées à la fin
                    SkinsRefsList.AddRange(SkinsRefsArray)
                End If
                'On charge de la nouvelle donnée seulement pour la position demandée
            Else
                'Si la page n'est pas déjà en cache on remise le contenue a 0 et on récupère les données depuis la page 1
                Position = 0
                PagesCount2 = 0
                SkinsRefsArray = _Proxy.GetSkinsRef(_SelectedElement.UniqueName, SelectedTags, Position)
                SkinsRefsList = New List(Of SkinRef)
                SkinsRefsList.AddRange(SkinsRefsArray)
                'On crée la nouvelle champ 
                Tools.Common.WebSkinsRefsCache.Add(_SelectedElement.UniqueName, SkinsRefsList)
            End If
            '1.2 END
            ' 1.3 On vérifie qu'on puisse download
            If BWorkerWebData.CancellationPending Then Return Nothing

            '1.4 on vérifie pour une donnée de la liste
            'on charge la donnée si il le faut 
            'Sinon on update le navbar control
            For Each SkinRef As SkinRef In SkinsRefsList
                Dim FileDataSkin As New DataSkin
                'on récupère la donnée depuis le serveur si c'est nécésaire
                If Tools.Common.WebDataSkinsCache.TryGetValue(SkinRef.IDSkin, FileDataSkin) Then
                    ' A cached DataSkin is reused only while its version matches the ref.
                    ' Otherwise it is dropped and fetched again, along with its thumbnails.
                    If SkinRef.Version = FileDataSkin.Version Then
                        DataSkins.Add(FileDataSkin)
                        BWorkerWebData.ReportProgress(0, FileDataSkin)
                        Continue For
                    Else
                        Tools.Common.WebDataSkinsCache.Remove(SkinRef.IDSkin)
                    End If
                End If

                FileDataSkin = _Proxy.GetSkins(SkinRef.IDSkin)
                DataSkins.Add(FileDataSkin)
                Tools.Common.WebDataSkinsCache.Add(SkinRef.IDSkin, FileDataSkin)
                DownloadThumb(FileDataSkin)
                BWorkerWebData.ReportProgress(0, FileDataSkin)
                'Si le bworker est cancel 
                If BWorkerWebData.CancellationPending Then Return Nothing
                CountIndex += 1
            Next 'fin 1.4

            'Si il y a encore des résultat à venir
            If SkinsRefsList.Count < ResultCount Then
                BWorkerWebData.ReportProgress(1, New NextNavBarItemData(Position + 1, ResultCount, SkinsRefsList.Count))
            End If

            Return DataSkins
        Catch ex As WebException
            ' RequestCanceled is what _Proxy.Abort() produces during a deliberate stop, so it is
            ' not shown as a connection failure. Every error path returns Nothing, which makes
            ' RunWorkerCompleted do nothing.
            Select Case ex.Status
                Case WebExceptionStatus.RequestCanceled
                Case Else
                    InvokeUpdateConnState(EnuConnState.Abord)
            End Select
            Return Nothing
        Catch ex As Exception
            InvokeUpdateConnState(EnuConnState.Abord)
            Return Nothing
        End Try
    End Function
    '//////////////////////////////////////////////////
    ' DOWNLOAD THUMB128x128
    ' 1 - Description   : Couche utilitaire pour 
    '                     downloader le fichier thumb
    '/////////////////////////////////////////////////
    Private Sub DownloadThumb(Skin As DataSkin)
        Dim PathDestLarge As String = "\Config\SkinsCache\Thumb128x128\" & Skin.IDElement & "\"
        Dim PathDestSmall As String = "\Config\SkinsCache\Thumb48x48\" & Skin.IDElement & "\"
        Dim PathDestAbsLarge As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Application, "", ""), PathDestLarge, "\"c)
        Dim PathDestAbsSmall As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Application, "", ""), PathDestSmall, "\"c)
        Dim PathDestFileLarge As String = PathDestAbsLarge & "\" & Skin.IDSkin & ".png"
        Dim PathDestFileSmall As String = PathDestAbsSmall & "\" & Skin.IDSkin & ".png"

        ' Any failure here is swallowed. Callers check for the file afterwards and fall back to an
        ' empty image.
        Try
            'Si le file existe 
            If OEIO.File.Exists(PathDestFileLarge, True, True) = OESuccess.Yes Then
                OEIO.File.Delete(PathDestFileLarge, True, True)
            End If

            My.Computer.Network.DownloadFile(Skin.Thumb, PathDestFileLarge)
            If OEIO.File.Exists(PathDestFileLarge, True, True) = OESuccess.Yes Then
                Dim SkinThumbBitmap As OBitmap

                ' The small thumbnail is built from the downloaded large one, not downloaded
                ' separately.
                SkinThumbBitmap = Tools.Picture.OpenBitmap2(PathDestFileLarge, New Tools.Picture.PictureResizeConfig(New Size(50, 50), True, False), "DEFAULT", "ALL")
                If SkinThumbBitmap IsNot Nothing Then
                    If OEIO.Directory.Exists(PathDestAbsSmall, True, True) <> OESuccess.Yes Then OEIO.Directory.CreateDirectory(PathDestAbsSmall, True, True)
                    If OEIO.File.Exists(PathDestFileSmall, True, True) = OESuccess.Yes Then OEIO.File.Delete(PathDestFileSmall, True, True)

                    SkinThumbBitmap.SaveToFile(PathDestFileSmall)
                    CloseBitmap(SkinThumbBitmap)
                End If
                SkinThumbBitmap.Dispose()
            End If
        Catch ex As Exception
           
        End Try

    End Sub
    '//////////////////////////////////////////////////
    ' OPEN SKIN MODEL
    ' 1 - Description   : Ouvre un modèle, le télécharge 
    '                     au besoin
    '/////////////////////////////////////////////////
    Private Sub OpenSkinModel(TagDataSkin As TagDataSkin)
        ' A model that is already loaded is reused without touching the disk or the network.
        If TagDataSkin.SkinModel IsNot Nothing Then Exit Sub

        Dim SkinFileName As String

        Dim SkinFileDir As String = CombinePath(GetStructurePath(Tools.Enu.StructureType.Application, "", ""), "\Config\SkinsCache\Skins\", "\"c)

        SkinFileName = SkinFileDir & "\" & TagDataSkin.DataSkin.IDSkin & ".OESkin"

        Try
            ' LocalPath is set before loading so the click handler can pass it to
            ' UpdateMemoryStylesModels.
            TagDataSkin.DataSkin.LocalPath = SkinFileName

            'On commence par tester si le fichier skin existe 
            'Si il existe on vérifie que le model est le meme que le fichier serveur 
            If OEIO.File.Exists(SkinFileName, True, True) = OESuccess.Yes Then
                TagDataSkin.SkinModel = CType(Serialization.DeserializeFile(SkinFileName, Serialization.EnuFileType.StylesSkinModel), StylesSkinModel)
                If TagDataSkin.SkinModel IsNot Nothing Then
                    ' The cached file is kept only when it deserializes and its version equals the
                    ' server's. Otherwise it is deleted and downloaded again.
                    If TagDataSkin.SkinModel.Version = TagDataSkin.DataSkin.Version Then Exit Sub
                End If
            End If

            OEIO.File.Delete(SkinFileName, True, True)
            'Si il n'est pas trouvé ou que la version n'est pas la même on le dl a nouveau
            'On dl le zip
            If Tools.Download.Start(TagDataSkin.DataSkin.UrlFile, SkinFileName, False) = False Then Exit Sub

            If OEIO.File.Exists(SkinFileName, True, True) = OESuccess.Yes Then
                TagDataSkin.SkinModel = CType(Serialization.DeserializeFile(SkinFileName, Serialization.EnuFileType.StylesSkinModel), StylesSkinModel)
            End If
        Catch ex As Exception
            ' On any error the file is removed and the model cleared, so the click handler sees
            ' Nothing and stops.
            OEIO.File.Delete(SkinFileName, True, True)
            TagDataSkin.SkinModel = Nothing
        End Try
    End Sub
    '//////////////////////////////////////////////////
    ' LOAD WEB DATA TAGS
    ' 1 - Description   : Récupère les tags  
    '                     base de données
    '/////////////////////////////////////////////////
    Private Function LoadWebDataTags() As Boolean
        ' Tags are loaded once into a shared cache; a non-empty cache means they are not requested
        ' again.
        If Tools.Common.WebSkinsTagsCache.Count > 0 Then Return True
        Try
            Dim Proxy As ZenleTro.SydaLin.Skins = Tools.Common.ProxySydaLinSkins
            Dim DataTags() As ZenleTro.SydaLin.DataTag = Proxy.GetDataTags(1)
            For Each DataTag As SydaLin.DataTag In DataTags
                Tools.Common.WebSkinsTagsCache.Add(DataTag.ID, DataTag)
            Next
            Return True
        Catch ex As Exception
            ' A failure sets the Abord state, and DoWork stops before loading any skins.
            InvokeUpdateConnState(EnuConnState.Abord)
        End Try
        Return False
    End Function

#End Region

#Region "Filter"
    '///////////////////////////////////////////////////////
    '// UPDATE CONN STATE
    '// 1 - Description   : Fonction qui met a jours l'état de connexion
    '/////////////////////////////////////////////////////
    Private Sub UpdateConnState(ConnState As EnuConnState)
        ' Every state hides the progress bar first; only Loading shows it. The filter is enabled
        ' only in Open.
        _CurrentConnState = ConnState
        LayoutProgressBar.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Select Case ConnState
            Case EnuConnState.Closed
                PCEFilter.Enabled = False
                NavBarGroupWeb.Caption = My.Resources.Text.Control._252

            Case EnuConnState.Loading
                PCEFilter.Enabled = False
                NavBarGroupWeb.Caption = My.Resources.Text.Control._253
                LayoutProgressBar.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

            Case EnuConnState.Open
                PCEFilter.Enabled = True
                NavBarGroupWeb.Caption = My.Resources.Text.Control._254

            Case EnuConnState.Abord
                PCEFilter.Enabled = False
                NavBarGroupWeb.Caption = My.Resources.Text.Control._255
                ' Setting ActiveGroup raises ActiveGroupChanged, which reloads the site group
                ' through LoadSkin(True, ...).
                NavBarControl.ActiveGroup = NavBarGroupSite
        End Select
    End Sub
    '///////////////////////////////////////////////////////
    '// _CTL FILTER_USER CANCEL
    '// 1 - Description   : Ferme le filtre sans l'appliquer
    '/////////////////////////////////////////////////////
    Private Sub _CtlFilter_UserCancel() Handles _CtlFilter.UserCancel
        PCEFilter.ClosePopup()
    End Sub
    '///////////////////////////////////////////////////////
    '// _CTL FILTER_VALUE CHANGED
    '// 1 - Description   : Applique les tags choisis et recharge les models web
    '/////////////////////////////////////////////////////
    Private Sub _CtlFilter_ValueChanged(Tags() As Integer) Handles _CtlFilter.UserValide
        ' The chosen tags are stored on PCEFilter.Tag, where the next DoWork reads them.
        PCEFilter.ClosePopup()
        PCEFilter.Tag = Tags
        PCEFilter.Text = TagsIDToString(Tags)
        ' The ref and count caches are keyed only by element name, not by tags, so they must be
        ' cleared whenever the tags change. WebDataSkinsCache is kept because it is keyed by skin
        ' ID and checked against the version.
        Tools.Common.WebSkinsRefsCache.Clear()
        Tools.Common.WebSkinsRefsCountCache.Clear()
        UpdateGroupWeb()
    End Sub
    '///////////////////////////////////////////////////////
    '// ON POPUP
    '// 1 - Description   : Ouvre le filtre
    '/////////////////////////////////////////////////////
    Private Sub PCEFilter_Popup(sender As Object, e As System.EventArgs) Handles PCEFilter.Popup
        _CtlFilter.OpenPopup(sender)
    End Sub
    '///////////////////////////////////////////////////////
    '// UPDATE GROUP WEB
    '// 1 - Description       : Télécharge les données présentent 
    '//                         sur le serveur
    '/////////////////////////////////////////////////////
    Private Sub UpdateGroupWeb()
        ClearNavBarItems(NavBarGroupWeb)
        ' Position 0 starts a fresh listing. RunWorkerAsync throws if the worker is still busy.
        BWorkerWebData.RunWorkerAsync(0)
    End Sub
    '//////////////////////////////////////////////////////////////////////////////
    '// ABORD B WORKER WEB DATA 
    '// 1 - Description : Quitte le bworkerDownloadweb data
    '//////////////////////////////////////////////////////////////////////////////
    Friend Function AbordBWorkerWebData() As Boolean
        ' The pending proxy request is aborted before waiting, so a blocking web call ends with
        ' RequestCanceled instead of holding up the worker. LoadSkin treats False as the worker
        ' still running.
        _Proxy.Abort()
        Return Tools.Various.BWorkerCancelWait(BWorkerWebData)
    End Function


#End Region

#Region "Navbar event"
    '///////////////////////////////////////////////////////
    '// ON ACTIVE GROUP CHANGED
    '// 1 - Description   : Met à jour les données du menu déroulant
    '//                     Lorsq'on change d'onglet
    '/////////////////////////////////////////////////////
    Private Sub NavBarControl_ActiveGroupChanged(sender As Object, e As NavBarGroupEventArgs) Handles NavBarControl.ActiveGroupChanged
        ' Force is set so switching tabs always reloads the newly shown group.
        LoadSkin(True, e.Group.Name)
    End Sub
    '///////////////////////////////////////////////////////
    '// ON BEFORE SHOW
    '// 1 - Description   : Prépare le tooltips
    '/////////////////////////////////////////////////////
    Private Sub ToolTipController_BeforeShow(sender As Object, e As ToolTipControllerShowEventArgs) Handles ToolTipController.BeforeShow
        ' Only items that carry a TagDataSkin get a super tip; the "more" and empty items do not.
        If e.SelectedControl Is NavBarControl Then
            If TypeOf e.SelectedObject Is NavBarHintInfo Then
                Dim NavBarHintInfo As NavBarHintInfo = CType(e.SelectedObject, NavBarHintInfo)
                If NavBarHintInfo.ObjectType = NavBarHintObjectType.Item Then
                    Dim Link As NavBarItemLink = CType(NavBarHintInfo.HintObject, NavBarItemLink)
                    If TypeOf Link.Item.Tag Is TagDataSkin Then
                        e.SuperTip = CreateNavBarItemSuperToolTip(Link.Item.Tag)
                    End If
                End If
            End If
        End If
    End Sub
    '///////////////////////////////////////////////////////
    '// CREATE NAV BAR ITEM SUPER TOOL TIP
    '// 1 - Description   : Construit le tooltips d'un skin
    '/////////////////////////////////////////////////////
    Private Function CreateNavBarItemSuperToolTip(TagDataSkin As TagDataSkin) As SuperToolTip
        ' The single SuperToolTip built at load is reused, and Setup replaces its content each
        ' time.
        If TagDataSkin Is Nothing Then Return Nothing
        Dim SetupArgs As New SuperToolTipSetupArgs
        Dim FooterText As String
        Dim TagsText As String
        SetupArgs.Title.Text = TagDataSkin.DataSkin.Name
        ' The large thumbnail is opened under the "NavBarToolTip" group, apart from the nav bar
        ' groups' own bitmaps.
        SetupArgs.Contents.Image = My.Forms.FrmMain.CtlStyles.CtlStylesSkins.ExtractLargeThumb(TagDataSkin, "NavBarToolTip")
        SetupArgs.Contents.AllowHtmlText = True
        SetupArgs.Contents.OwnerAllowHtmlText = True
        FooterText = String.Empty
        If Not String.IsNullOrEmpty(TagDataSkin.DataSkin.Description) Then
            FooterText = TagDataSkin.DataSkin.Description
        End If
        If Not String.IsNullOrEmpty(TagDataSkin.DataSkin.Auteur) Then
            FooterText = FooterText & "<size=-1>" & vbCrLf & vbCrLf & "<u>Auteur</u> : " & TagDataSkin.DataSkin.Auteur & "</size>"
        End If
        TagsText = My.Forms.FrmMain.CtlStyles.CtlStylesSkins.TagsIDToString(TagDataSkin.DataSkin.TagsID)
        If Not String.IsNullOrEmpty(TagsText) Then
            FooterText = FooterText & "<size=-1>" & vbCrLf & "<u>Tags</u> : " & TagsText & "</size>"
        End If
        SetupArgs.Footer.Font = New Font("Arial", 9, FontStyle.Regular)
        SetupArgs.Footer.Text = FooterText
        _NavBarItemSuperToolTip.Setup(SetupArgs)
        _NavBarItemSuperToolTip.AllowHtmlText = DevExpress.Utils.DefaultBoolean.[True]
        Return _NavBarItemSuperToolTip
    End Function
    '//////////////////////////////////////////////////
    ' TAGS ID TO STRING
    ' 1- Description : Converti une liste de tags ID en 
    '                  Expression humaine
    '/////////////////////////////////////////////////
    Private Function TagsIDToString(TagsID() As Integer) As String
        ' Known tag names are joined with " + ", so two known IDs give "first + second". Unknown
        ' IDs are skipped, and Nothing or an empty array gives an empty string.
        Dim Index As Integer
        Dim Result As String = String.Empty
        If TagsID IsNot Nothing Then
            For Each TagID As Integer In TagsID
                If Not Tools.Common.WebSkinsTagsCache.ContainsKey(TagID) Then Continue For
                Result &= Tools.Common.WebSkinsTagsCache(TagID).Name
                Index += 1
                If Index < TagsID.Length Then
                    Result &= " + "
                End If
            Next
        End If
        Return Result
    End Function
    '///////////////////////////////////////////////////////
    '// ON GET ACTIVE OBJECT INFO
    '// 1 - Description   : Positionne le tooltips
    '/////////////////////////////////////////////////////
    Private Sub ToolTipController_GetActiveObjectInfo(sender As Object, e As ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController.GetActiveObjectInfo
        If e.Info Is Nothing Then Exit Sub
        If e.Info.Object Is Nothing Then Exit Sub
        If Not e.SelectedControl Is NavBarControl Then Exit Sub
        ' The tooltip is placed 180 px left of the nav bar's left screen edge, at the cursor's
        ' height.
        If CType(e.Info.Object, NavBarHintInfo).ObjectType = NavBarHintObjectType.Item Then
            Dim ToolTipPosition As Point
            Dim pt As Point = e.SelectedControl.PointToScreen(Point.Empty)
            ToolTipPosition = New Point(pt.X - 180, System.Windows.Forms.Cursor.Position.Y)
            e.Info.ToolTipPosition = ToolTipPosition
        End If
    End Sub
#End Region

#Region "SkinModelMemory"
    '///////////////////////////////////////////////////////
    '// CTLSTYLESSKINS_VISIBLE CHANGED
    '// 1 - Description   : Recharge les skins si c'est utile 
    '/////////////////////////////////////////////////////
    Private Sub CtlStylesSkins_VisibleChanged(sender As Object, e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Not forced, so showing the control again for the same element only refreshes the
        ' highlight.
        LoadSkin(False)
    End Sub
#End Region

#Region "AppliSkin"
    ''' <summary>
    ''' Apply le skin dans le cusomthememanager
    ''' </summary>
    ''' <param name="DataSkin">Le datas skin</param>
    ''' <remarks></remarks>
    Friend Event SelectedSkinChanged(ByRef DataSkin As DataSkin)
#End Region

#Region "Link Clicked"
    '//////////////////////////////////////////////////////////////////////////////
    ' NAVBAR CONTROL_LINK CLICKED
    ' 1 - Description : Chargement des citées dans le cloud 
    '//////////////////////////////////////////////////////////////////////////////
    Private Sub NavBarControl_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles NavBarControl.LinkClicked
        ' Site and shared items already hold their model and raise the event directly. Online
        ' items must first be opened or downloaded and then registered in memory.
        Select Case e.Link.ItemName
            Case "ItemSkin"
                Dim TagDataSkin As TagDataSkin = e.Link.Item.Tag
                Select Case e.Link.Group.Name
                    Case "NavBarGroupSite", "NavBarGroupApp"
                    Case "NavBarGroupWeb"
                        'On ouvre le modèlez
                        OpenSkinModel(TagDataSkin)
                        'Si ça marche pas on quitte
                        If TagDataSkin.SkinModel Is Nothing Then Exit Sub
                        'on dit dans le modele que c'est du web
                        'on met a jour l'élément selectionné 
                        StylesUtils.UpdateMemoryStylesModels(TagDataSkin.DataSkin.LocalPath, TagDataSkin.SkinModel, True)
                End Select
                RaiseEvent SelectedSkinChanged(TagDataSkin.DataSkin)
            Case "ItemNext"
                ' The "more" item is hidden before the worker starts. Its slot is then taken by
                ' the next reported skin or by a new "more" item.
                e.Link.Item.Visible = False
                ' Tag holds the NextPosition set in CreateNextNavBarItem, and DoWork reads it back
                ' with CInt(e.Argument).
                BWorkerWebData.RunWorkerAsync(e.Link.Item.Tag)
            Case "ItemEmpty"
        End Select
    End Sub
#End Region

End Class
