' Shows the skins available for the selected page element in a navigation bar with three groups:
' site and application skins come from the in-memory styles models, and web skins are fetched page
' by page by a background worker from a web service. A change of selection in the page editor
' calls StartSelect, which expands the matching groups and calls LoadSkin, and LoadSkin refills
' each expanded group. The web group is filled by BWorkerWebData, whose completion handler builds
' the items and then downloads their thumbnails. Caches in Common keep tag lists, reference lists,
' counts and skin data between loads, and _CurrentConnState, set on the UI thread, drives the
' filter editor and the web group caption. Clicking an item applies its skin and raises
' SelectedSkinChanged, and a right-click menu offers apply, edit and delete.
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraNavBar.ViewInfo

Imports zenleTro.Modules
Imports zenleTro.Tools
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebServiceSkins
Namespace Controls

Public Class CtlStylesSkins

#Region "DECLARATION VARIABLES"

#Region "CLASS TAGDATASKIN"
    ''' <summary>
    ''' Payload stored in each skin item's Tag. DataSkin is always set. SkinModel is set only for
    ''' local skins, or for a web skin once OpenSkinModel has loaded its model file.
    ''' </summary>
    Friend Class TagDataSkin
        Implements IDisposable

        ''' <summary>
        ''' Disposes the held model when one is loaded, then clears both references so the instance
        ''' no longer holds anything.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If SkinModel IsNot Nothing Then
                SkinModel.Dispose()
            End If

            DataSkin = Nothing
            SkinModel = Nothing
        End Sub

        Friend Property DataSkin As DataSkin
        Friend Property SkinModel As StylesSkinModel


        ''' <summary>
        ''' Used for web skins: only descriptive data is known until the model file is fetched, so
        ''' SkinModel stays Nothing.
        ''' </summary>
        Public Sub New(dataSkin As DataSkin)
            Me.DataSkin = dataSkin
        End Sub

        ''' <summary>
        ''' Used for local skins: it builds a DataSkin from the model's name, unique name, file path
        ''' and version, so item, thumbnail and tooltip code can read either kind of skin through
        ''' DataSkin.
        ''' </summary>
        Public Sub New(skinModel As StylesSkinModel)
            Dim dataSkin As New DataSkin
            dataSkin.Name = skinModel.FullName
            dataSkin.UniqueID = skinModel.UniqueName
            dataSkin.LocalPath = skinModel.FilePath
            dataSkin.Version = skinModel.Version

            Me.DataSkin = dataSkin
            Me.SkinModel = skinModel
        End Sub
    End Class
#End Region

    ''' <summary>
    ''' Read-only result passed from the worker thread to RunWorkerCompleted through e.Result. It
    ''' holds the skins to display, the page position actually used, the element's total count, the
    ''' number of references gathered so far and the page size.
    ''' </summary>
    Private Class LoadWebDataSkinsResult
        Private _DataListSkin As List(Of DataSkin)
        Private _Position As Integer
        Private _ResultCount As Integer
        Private _CurrentResultCount As Integer
        Private _MaxResult As Integer

        Public Sub New(dataListSkin As List(Of DataSkin), position As Integer,
                       resultCount As Integer, currentResultCount As Integer, maxResult As Integer)

            Me._DataListSkin = dataListSkin
            Me._Position = position
            Me._ResultCount = resultCount
            Me._CurrentResultCount = currentResultCount
            Me._MaxResult = maxResult
        End Sub

        Friend ReadOnly Property DataListSkin As List(Of DataSkin)
            Get
                Return _DataListSkin
            End Get
        End Property

        Friend ReadOnly Property Position As Integer
            Get
                Return _Position
            End Get
        End Property

        Friend ReadOnly Property ResultCount As Integer
            Get
                Return _ResultCount
            End Get
        End Property

        Friend ReadOnly Property CurrentResultCount As Integer
            Get
                Return _CurrentResultCount
            End Get
        End Property

        Friend ReadOnly Property MaxResult As Integer
            Get
                Return _MaxResult
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Permet d'utiliser le Delegate avec le Invoke pour la mise à jour du state
    ''' </summary>
    ''' <remarks></remarks>
    Public Delegate Sub DelegateUpdateConnState(connState As EnuConnState)

#Region "FORM VARIABLES GLOBALES"
    ''' <summary>
    ''' Raised after a skin item click with that item's DataSkin; for a web item, only after its
    ''' model has been loaded and registered.
    ''' </summary>
    Friend Event SelectedSkinChanged(ByRef dataSkin As DataSkin)
    ''' <summary>
    ''' Read once when the control is created; later calls use this reference, not a fresh read of
    ''' MemoryElements.
    ''' </summary>
    Private _StylesModels As StylesModels = MemoryElements.CurrentStylesModels

    'Tags
    Public Enum EnuConnState As Short
        ''' <summary>
        ''' Closed before any load, Loading while the worker runs, Open once a page has arrived,
        ''' Abord after a web or tag failure or after the worker could not be stopped.
        ''' </summary>
        Closed = 0
        Open = 1
        Loading = 2
        Abord = 3
    End Enum
    ''' <summary>
    ''' Last state set by UpdateConnState. StartSelect reads it to keep the web group collapsed
    ''' after a failure, and CreateEmptyNavBarItem reads it to pick the empty-list message.
    ''' </summary>
    Private _CurrentConnState As EnuConnState

    ''' <summary>
    ''' One tooltip instance is reused for every skin item; CreateNavBarItemSuperToolTip sets up its
    ''' content again each time before it is shown.
    ''' </summary>
    Private _NavBarItemSuperToolTip As SuperToolTip


    ''' <summary>
    ''' Proxy du Web Service Skins
    ''' </summary>
    ''' <remarks></remarks>
    Private _Proxy As New WebServiceSkins.Skins

    'Groupe
    Private _CancelGroupExpandedEvent As Boolean


    ''' <summary>
    ''' Unique Name de l'élément courant
    ''' </summary>
    ''' <remarks></remarks>
    Private _CurrentElementUniqueName As String
    ''' <summary>
    ''' Link under the right-click menu. CustomDrawLink paints it as hot while the menu is open, and
    ''' the menu handlers act on it until CloseUp clears it.
    ''' </summary>
    Private _CurrentSelectedContext As NavBarItemLink
    ''' <summary>
    ''' Tag filter hosted in _PCCFilter, the popup of PCEFilter; its UserValide event sends the
    ''' chosen tag IDs back to this control.
    ''' </summary>
    Private WithEvents _CtlFilter As New CtlStylesSkinsFilter
    Private _PCCFilter As New PopupContainerControl

#End Region

#End Region

#Region "FORM ENVENMENTIEL / OUTILS"
    ''' <summary>
    ''' Forgetting the element name makes the next StartSelect treat the current element as new and
    ''' reload every group.
    ''' </summary>
    Friend Sub Reset()
        _CurrentElementUniqueName = String.Empty
    End Sub
    ''' <summary>
    ''' Selects the item whose DataSkin.UniqueID equals the unique name of the model StylesUtils
    ''' reports as selected. A temporary model is searched only in the web group; any other model is
    ''' searched in the application group, then the site group. The first match wins, and with no
    ''' selected model or no match the selection is cleared.
    ''' </summary>
    Friend Sub UpdateSelection()
        Dim currentStylesSkinModel = StylesUtils.GetSelectedModel

        If currentStylesSkinModel IsNot Nothing Then
            If currentStylesSkinModel.IsTemporary Then
                For Each navBarItemLink As NavBarItemLink In NavBarGroupWeb.ItemLinks
                    Dim tagDataSkin = TryCast(navBarItemLink.Item.Tag, TagDataSkin)
                    If tagDataSkin IsNot Nothing AndAlso tagDataSkin.DataSkin.UniqueID.Equals(currentStylesSkinModel.UniqueName) Then
                        NavBarControl.SelectedLink = navBarItemLink.Item.Links(0)
                        Exit Sub
                    End If
                Next
            Else
                For Each navBarItemLink As NavBarItemLink In NavBarGroupApp.ItemLinks
                    Dim tagDataSkin = TryCast(navBarItemLink.Item.Tag, TagDataSkin)

                    If tagDataSkin IsNot Nothing AndAlso tagDataSkin.DataSkin.UniqueID.Equals(currentStylesSkinModel.UniqueName) Then
                        NavBarControl.SelectedLink = navBarItemLink.Item.Links(0)
                        Exit Sub
                    End If
                Next
                For Each navBarItemLink As NavBarItemLink In NavBarGroupSite.ItemLinks
                    Dim tagDataSkin = TryCast(navBarItemLink.Item.Tag, TagDataSkin)

                    If tagDataSkin IsNot Nothing AndAlso tagDataSkin.DataSkin.UniqueID.Equals(currentStylesSkinModel.UniqueName) Then
                        NavBarControl.SelectedLink = navBarItemLink.Item.Links(0)
                        Exit Sub
                    End If
                Next
            End If
        End If
        NavBarControl.SelectedLink = Nothing
    End Sub
    ''' <summary>
    ''' Items are hidden and emptied rather than removed, so GetNavBarItemIndex can reuse them by
    ''' position on the next fill; BeginUpdate and EndUpdate batch the repaint.
    ''' </summary>
    Friend Sub ClearNavBarItems(group As NavBarGroup)
        Me.NavBarControl.BeginUpdate()
        For Each navBarItemLink As NavBarItemLink In group.ItemLinks
            navBarItemLink.Item.SmallImage = Nothing
            navBarItemLink.Item.Tag = Nothing
            navBarItemLink.Item.Visible = False
        Next
        Me.NavBarControl.EndUpdate()

        ' Releases the bitmaps opened under this group's name, which is the bitmap group
        ' ExtractSmallThumb uses, after the images have been detached from the items.
        Picture.CloseBitmap(group.Name)
    End Sub
#End Region

#Region "FORM GROUP EVENT"
    ''' <summary>
    ''' Expanding a group reloads only that group for the current element. StartSelect sets the
    ''' cancel flag while it changes expansion itself, because it then reloads all expanded groups
    ''' in one LoadSkin call.
    ''' </summary>
    Private Sub NavBarControl_GroupExpanded(sender As Object, e As NavBarGroupEventArgs) Handles NavBarControl.GroupExpanded
        If Me._CancelGroupExpandedEvent Then Exit Sub
        LoadSkin(_CurrentElementUniqueName, e.Group.Name)
    End Sub
    ''' <summary>
    ''' The web filter row is shown only while the web group is open; LoadSkin shows it again when
    ''' it loads with the web group expanded.
    ''' </summary>
    Private Sub NavBarControl_GroupCollapsed(sender As Object, e As NavBarGroupEventArgs) Handles NavBarControl.GroupCollapsed
        If e.Group Is NavBarGroupWeb AndAlso Not e.Group.Expanded Then
            LayoutWebFilter.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If
    End Sub
#End Region

#Region "FORM EVENT"
    ''' <summary>
    ''' Builds the filter popup, puts the web group in the Closed state (filter disabled) and
    ''' expands it. If that expansion raises GroupExpanded, LoadSkin exits at once, because no
    ''' element name is set yet.
    ''' </summary>
    Private Sub CtlStylesSkins_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TabStop = False

        'Creation manuelle du SuperToolTip, car se dernier ne se formate pas si c'est une fonction qui l'appelle
        _NavBarItemSuperToolTip = New SuperToolTip
        _NavBarItemSuperToolTip.MaxWidth = 150
        _NavBarItemSuperToolTip.Padding = New Padding(5)
        _NavBarItemSuperToolTip.AllowHtmlText = DefaultBoolean.False

        NavBarControl.ActiveGroup = NavBarGroupWeb
        ' An empty array means no filter tags; the worker passes PCEFilter.Tag to the web service
        ' as the selected tags.
        PCEFilter.Tag = New Integer() {}
        _PCCFilter.Controls.Add(_CtlFilter)
        _CtlFilter.Dock = DockStyle.Fill
        PCEFilter.Properties.PopupControl = _PCCFilter
        _PCCFilter.PopupContainerProperties.ShowPopupCloseButton = False
        _PCCFilter.Height = 220
        _PCCFilter.Width = 300

        Me.Controls.Add(_PCCFilter)
        UpdateConnState(EnuConnState.Closed)
        NavBarGroupWeb.Expanded = True
    End Sub
#End Region

#Region "CHARGEMENT DES SKINS"
    'GET
    Friend Sub StartSelect()
        ' Entry point when the page editor selection changes, and only the first selected element
        ' is used. A new element expands the site group, then the web or application group
        ' according to its skin model, and reloads all expanded groups. The same element only
        ' refreshes the highlighted item.
        BarManager1.CloseMenus()

        If CurrentFrmPageEdit Is Nothing Then Exit Sub

        If CurrentFrmPageEdit.Selected.Elements.Count = 0 Then
            'Aucune selection donc soit c'est la page soit un PopupMenu on sort
            _CurrentElementUniqueName = String.Empty
            Exit Sub
        End If

        Dim element = CurrentFrmPageEdit.Selected.Elements(0)

        If element.UniqueName.Equals(_CurrentElementUniqueName) = False Then
            ' Suppresses GroupExpanded while this code changes expansion, so groups are not loaded
            ' once per change; LoadSkin below loads them together.
            _CancelGroupExpandedEvent = True

            NavBarControl.BeginUpdate()
            NavBarGroupSite.Expanded = True
            ' An element whose parent model is Default leaves the web group as it was. A temporary
            ' model opens the web group, an application model swaps web for application, and a
            ' site model only closes web, which leaves site open from above.
            If element.StylesSkin.ParentModelName.Equals("Default") = False Then
                If element.StylesSkin.StylesSkinModel.IsTemporary Then
                    NavBarGroupWeb.Expanded = True
                Else
                    Select Case element.StylesSkin.StylesSkinModel.ModelType
                        Case StylesSkinModel.MType.Application
                            NavBarGroupWeb.Expanded = False
                            NavBarGroupApp.Expanded = True
                        Case StylesSkinModel.MType.Site
                            NavBarGroupWeb.Expanded = False
                    End Select
                End If
            End If
            _CancelGroupExpandedEvent = False
            NavBarControl.EndUpdate()

            ' After a failure the web group is collapsed once the flag is cleared, so
            ' GroupCollapsed hides the filter row and LoadSkin, which only refills expanded
            ' groups, skips the web group.
            If _CurrentConnState = EnuConnState.Abord Then NavBarGroupWeb.Expanded = False
            LoadSkin(element.UniqueName, Nothing)
        Else
            UpdateSelection()
        End If
    End Sub
    ''' <summary>
    ''' Forces a full reload for the same element by clearing the remembered name before
    ''' StartSelect.
    ''' </summary>
    Friend Sub ReloadSkin()
        Reset()
        StartSelect()
    End Sub
    ''' <summary>
    ''' Ouvre le panel skin en fonction de l'élément passé en paramètre
    ''' </summary>
    ''' <param name="elementUniqueName"></param>
    ''' <remarks></remarks>
    Private Sub LoadSkin(elementUniqueName As String, groupName As String)
        ' The name is stored before the Nothing check, so LoadSkin(Nothing, ...) also forgets the
        ' current element. A running web worker is cancelled first; if it cannot be stopped, the
        ' web group is emptied and the state set to Abord instead of loading. With no group name
        ' every expanded group is refilled; with a name, only that group.
        _CurrentElementUniqueName = elementUniqueName
        If _CurrentElementUniqueName Is Nothing Then Exit Sub

        If AbordBWorkerWebData() = False Then
            ClearNavBarItems(NavBarGroupWeb)
            UpdateConnState(EnuConnState.Abord)
            Exit Sub
        End If

        If groupName Is Nothing Then
            If (NavBarGroupSite.Expanded) Then UpdateGroupSite()
            If (NavBarGroupApp.Expanded) Then UpdateGroupApp()
            If (NavBarGroupWeb.Expanded) Then UpdateGroupWeb()
        Else
            Select Case groupName
                ' Group names are matched through NameOf, so each group's Name must equal its
                ' field name for the right group to be refilled.
                Case NameOf(NavBarGroupWeb) : UpdateGroupWeb()
                Case NameOf(NavBarGroupSite) : UpdateGroupSite()
                Case NameOf(NavBarGroupApp) : UpdateGroupApp()
            End Select
        End If

        If NavBarGroupWeb.Expanded Then
            LayoutWebFilter.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else
            LayoutWebFilter.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If
    End Sub
#Region "NavBarGroupSite"
    ''' <summary>
    ''' Fills the site group. The element's Default site model comes first when present, followed by
    ''' the other non-temporary site models, and index counts filled slots so existing items are
    ''' reused in order. Example: Default plus two custom models fill slots 0, 1 and 2, and any
    ''' older items beyond those stay hidden after ClearNavBarItems.
    ''' </summary>
    Private Sub UpdateGroupSite()
        Me.SuspendLayout()
        ClearNavBarItems(NavBarGroupSite)
        Dim index As Integer

        Dim skinModel = _StylesModels.FindModel(_CurrentElementUniqueName,
                                                "Default",
                                                StylesSkinModel.MType.Site)

        If skinModel IsNot Nothing Then
            CreateLocalNavBarItem(NavBarGroupSite, index, skinModel)
            index += 1
        End If

        For Each skinModel In _StylesModels.FilterByWEName(_CurrentElementUniqueName,
                                                           StylesSkinModel.MType.Site)
            ' Temporary models belong to the web group, and Default is skipped because it was
            ' already placed first.
            If skinModel.IsTemporary Then Continue For
            If skinModel.UniqueName.Equals("Default") Then Continue For

            CreateLocalNavBarItem(NavBarGroupSite, index, skinModel)
            index += 1
        Next
        Me.ResumeLayout()
        'On met à jour la selection
        UpdateSelection()
    End Sub
#End Region
#Region "NavBarGroupApp"
    ''' <summary>
    ''' Same fill as the site group, but without a leading Default entry and without suspending
    ''' layout.
    ''' </summary>
    Private Sub UpdateGroupApp()
        ClearNavBarItems(NavBarGroupApp)
        Dim index As Integer

        For Each skinModel In _StylesModels.FilterByWEName(_CurrentElementUniqueName,
                                                           StylesSkinModel.MType.Application)
            If skinModel.IsTemporary Then Continue For
            If skinModel.UniqueName.Equals("Default") Then Continue For

            CreateLocalNavBarItem(NavBarGroupApp, index, skinModel)
            index += 1
        Next

        'On met à jour la selection
        UpdateSelection()
    End Sub
#End Region
#Region "NavBarItem"
    ''' <summary>
    ''' Items built here carry a TagDataSkin with the model, so ExtractSmallThumb can use the
    ''' model's own SmallImage before touching the disk cache. LinkClicked dispatches on the item
    ''' name ItemSkin.
    ''' </summary>
    Private Sub CreateLocalNavBarItem(ByRef navBarGroup As NavBarGroup,
                                      index As Integer,
                                      skinModel As StylesSkinModel)
        NavBarControl.BeginUpdate()
        Dim tagDataSkin As New TagDataSkin(skinModel)
        Dim navBarItem = GetNavBarItemIndex(navBarGroup, index)
        navBarItem.Name = "ItemSkin"
        navBarItem.Tag = tagDataSkin
        navBarItem.Caption = skinModel.FullName
        ' The group name is passed as the bitmap group so that ClearNavBarItems can close these
        ' bitmaps by group.
        navBarItem.SmallImage = ExtractSmallThumb(tagDataSkin, navBarGroup.Name)
        navBarItem.Hint = " " 'Permet d'empêcher le tooltip windows de s'afficher (empty string ne prend pas en compte)
        navBarItem.Enabled = True
        navBarItem.Visible = True
        NavBarControl.EndUpdate()
    End Sub
    ''' <summary>
    ''' Web items start with a blank image that RunWorkerCompleted replaces after the thumbnails are
    ''' downloaded. There is no BeginUpdate here because the caller wraps the whole fill in one
    ''' update.
    ''' </summary>
    Private Sub CreateWebNavBarItem(ByRef navBarGroup As NavBarGroup,
                                    index As Integer,
                                    ByRef dataSkin As DataSkin)

        Dim tagDataSkin As New TagDataSkin(dataSkin)
        Dim navBarItem = GetNavBarItemIndex(navBarGroup, index)

        navBarItem.Name = "ItemSkin"
        navBarItem.Tag = tagDataSkin
        navBarItem.Caption = dataSkin.Name
        navBarItem.SmallImage = My.Resources.Image.Common.Empty48
        navBarItem.Hint = " " 'Permet d'empêcher le tooltip windows de s'afficher (empty string ne prend pas en compte)
        navBarItem.Enabled = True
        navBarItem.Visible = True
    End Sub
    ''' <summary>
    ''' Extrait la miniature
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ExtractSmallThumb(tagDataSkin As TagDataSkin,
                                       ByRef bitmapGroup As String) As Bitmap
        ' Lookup order: the Default resource, then the image held by the model, then the cached
        ' 48x48 file, then a download that creates that file, and finally the empty image. The
        ' UniqueID is lower-cased before the Default check, so default or DEFAULT also get the
        ' Default picture.
        If tagDataSkin Is Nothing OrElse tagDataSkin.DataSkin Is Nothing Then Return My.Resources.Image.Common.Empty48

        Dim dataSkin As DataSkin
        dataSkin = tagDataSkin.DataSkin
        'Vérifie si c'est le Default
        If dataSkin.UniqueID.ToLower.Equals("default") Then
            Return My.Resources.Image.Common.DefaultSkin48
        End If

        'Vérifie si la miniature est déjà dans le modèle
        If tagDataSkin.SkinModel IsNot Nothing AndAlso tagDataSkin.SkinModel.SmallImage IsNot Nothing Then
            Return tagDataSkin.SkinModel.SmallImage
        End If

        'Vérifie si le fichier existe dans le cache
        Dim pathSmallThumb = GetPathSmallThumb(dataSkin)
        ' The file is opened under bitmapGroup so it can be released in bulk later through
        ' Picture.CloseBitmap.
        If OEIO.File.Exists(pathSmallThumb) Then
            Return Picture.OpenBitmap2(pathSmallThumb, bitmapGroup).Bitmap
        End If

        'On le télécharge
        DownloadThumb(dataSkin)
        If OEIO.File.Exists(pathSmallThumb) Then
            Return Picture.OpenBitmap2(pathSmallThumb, bitmapGroup).Bitmap
        End If

        'Pas de fichier dans le cache
        'Et pas accessible sur internet
        'OU image courumpue, l'extension n'a pas fonctionné
        Return My.Resources.Image.Common.Empty48
    End Function

    ''' <summary>
    ''' Extrait la miniature
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ExtractLargeThumb(tagDataSkin As TagDataSkin,
                                       ByRef bitmapGroup As String) As Bitmap
        ' Same lookup as ExtractSmallThumb for the 128x128 image; the tooltip uses it with the
        ' bitmap group NavBarToolTip.
        If tagDataSkin Is Nothing OrElse tagDataSkin.DataSkin Is Nothing Then Return My.Resources.Image.Common.Empty128

        Dim dataSkin As DataSkin
        dataSkin = tagDataSkin.DataSkin
        'Vérifie si c'est le Default
        If dataSkin.UniqueID.ToLower.Equals("default") Then
            Return My.Resources.Image.Common.DefaultSkin128
        End If

        'Vérifie si la miniature est déjà dans le modèle
        If tagDataSkin.SkinModel IsNot Nothing AndAlso tagDataSkin.SkinModel.LargeImage IsNot Nothing Then
            Return tagDataSkin.SkinModel.LargeImage
        End If

        'Vérifie si le fichier existe dans le cache
        Dim pathLargeThumb = GetPathLargeThumb(dataSkin)
        If OEIO.File.Exists(pathLargeThumb) Then
            Return Picture.OpenBitmap2(pathLargeThumb, bitmapGroup).Bitmap
        Else
            'On le télécharge
            DownloadThumb(dataSkin)
            If OEIO.File.Exists(pathLargeThumb) Then
                Return Picture.OpenBitmap2(pathLargeThumb, bitmapGroup).Bitmap
            End If

            'Pas de fichier dans le cache
            'Et pas accessible sur internet
            'OU image courumpue, l'extension n'a pas fonctionné
            Return My.Resources.Image.Common.Empty128
        End If

    End Function
    ''' <summary>
    ''' The cache path is keyed by element, skin ID and version. Example: element 12, skin 345,
    ''' version 3 gives file 345_3.png in the folder returned for SkinsCache2\Thumb48x48\12. A new
    ''' version therefore reads a new file and never the old one.
    ''' </summary>
    Private Function GetPathSmallThumb(dataSkin As DataSkin) As String
        'Cache des miniatures
        Dim folder As String = Path.GetUserAppDataDirectory("SkinsCache2\Thumb48x48\" & dataSkin.IDElement, False)
        Return folder & "\" & dataSkin.IDSkin & "_" & dataSkin.Version & ".png"
    End Function
    ''' <summary>
    ''' Same naming scheme as the small thumbnail, in the Thumb128x128 folder.
    ''' </summary>
    Private Function GetPathLargeThumb(dataSkin As DataSkin) As String
        'Cache des miniatures
        Dim folder As String = Path.GetUserAppDataDirectory("SkinsCache2\Thumb128x128\" & dataSkin.IDElement, False)
        Return folder & "\" & dataSkin.IDSkin & "_" & dataSkin.Version & ".png"
    End Function
    ''' <summary>
    ''' Placeholder in slot 0 when a page has no skins. Its text depends on whether the state is
    ''' Abord, and it is disabled, while LinkClicked does nothing for ItemEmpty.
    ''' </summary>
    Private Sub CreateEmptyNavBarItem(ByRef navBarGroup As NavBarGroup)
        NavBarControl.BeginUpdate()

        Dim navBarItem = GetNavBarItemIndex(navBarGroup, 0)

        navBarItem.Name = "ItemEmpty"
        If _CurrentConnState = EnuConnState.Abord Then
            navBarItem.Caption = My.Resources.Text.Control._0287
            navBarItem.Hint = My.Resources.Text.Control._0287
        Else
            navBarItem.Caption = My.Resources.Text.Control._0288
            navBarItem.Hint = My.Resources.Text.Control._0288
        End If
        navBarItem.Hint = Nothing
        navBarItem.Enabled = False
        navBarItem.Visible = True
        NavBarControl.EndUpdate()
    End Sub
    ''' <summary>
    ''' Appends the item that loads the next page. Its caption shows the references gathered so far
    ''' and the total, and its Tag holds the next page position that LinkClicked passes to the
    ''' worker. Example: a result at position 0 gives Tag 1, so a click requests page 1.
    ''' </summary>
    Private Sub CreateNextNavBarItem(ByRef navBarGroup As NavBarGroup,
                                     index As Integer,
                                     itemData As LoadWebDataSkinsResult)

        'From [0;5] to [1;5]
        'From [0;4] to [1;4]
        Dim navBarItem = GetNavBarItemIndex(navBarGroup, index)

        navBarItem.Name = "ItemNext"
        navBarItem.Caption = String.Format(My.Resources.Text.Control._0289,
                                           itemData.CurrentResultCount,
                                           itemData.ResultCount)
        'From [1;5] to [6;5]
        'From [1;4] to [5;4]
        navBarItem.Tag = itemData.Position + 1
        navBarItem.SmallImage = My.Resources.Image.Common.data_find
        navBarItem.Hint = Nothing
        navBarItem.Enabled = True
        navBarItem.Visible = True
    End Sub
    ''' <summary>
    ''' Retourne un NavBarItem à partir de l'index passé en paramètre.
    ''' Si ce dernier n'existe pas un NavBarItem est ajouté au group
    ''' et ce dernier est retourné.
    ''' Le NavBarItem retourné n'est pas formaté.
    ''' </summary>
    ''' <param name="navBarGroup"></param>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetNavBarItemIndex(ByRef navBarGroup As NavBarGroup, index As Integer) As NavBarItem
        ' Reuses the item at that link position when the group has one, and otherwise adds a new
        ' item. With three links, index 2 reuses the last one and index 3 adds a fourth. Each call
        ' adds at most one item.
        If navBarGroup.ItemLinks.Count - 1 >= index Then
            Return navBarGroup.ItemLinks(index).Item
        Else
            Return navBarGroup.AddItem.Item
        End If
    End Function
#End Region
#End Region

#Region "EVENT BWorkerWebData"
    ''' <summary>
    ''' Permet d'appeler la fonction de modification du state de connexion
    ''' depuis un autre Thread
    ''' </summary>
    ''' <param name="connState"></param>
    ''' <remarks></remarks>
    Friend Sub InvokeUpdateConnState(connState As EnuConnState)
        ' Passes the state change to the UI thread with BeginInvoke, which does not wait. The call
        ' is dropped once cancellation is pending or while the control has no window handle, since
        ' BeginInvoke needs that handle.
        If BWorkerWebData.CancellationPending Or Not Me.IsHandleCreated Then Exit Sub
        Me.BeginInvoke(New DelegateUpdateConnState(AddressOf UpdateConnState), connState)
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. It makes sure the tag list is cached, then loads one page for the
    ''' current element, using PCEFilter.Tag as the tags and the worker argument as the page
    ''' position (0 from UpdateGroupWeb, the next item's Tag otherwise). A result is published only
    ''' if loading succeeded and no cancel is pending.
    ''' </summary>
    Private Sub BWorkerWebData_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BWorkerWebData.DoWork
        InvokeUpdateConnState(EnuConnState.Loading)

        If LoadWebDataTags() = False OrElse BWorkerWebData.CancellationPending Then Exit Sub

        Dim result As LoadWebDataSkinsResult = LoadWebDataSkins(PCEFilter.Tag, e.Argument)
        If result IsNot Nothing And Not BWorkerWebData.CancellationPending Then
            InvokeUpdateConnState(EnuConnState.Open)

            e.Result = result
        End If
    End Sub

    ''' <summary>
    ''' Back on the UI thread. The result holds every skin gathered so far, not only the new page,
    ''' so the web group is rewritten from slot 0, followed by a next item when fewer references
    ''' were gathered than the total. Example: 10 of 25 adds a next item, 25 of 25 does not. The
    ''' selection is then restored and the thumbnails swapped in one by one.
    ''' </summary>
    Private Sub BWorkerWebData_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWorkerWebData.RunWorkerCompleted
        'Remplace l'étape de downloadThumb()
        Dim result As LoadWebDataSkinsResult
        ' A cancelled run or a failed load shows nothing and leaves the group as ClearNavBarItems
        ' left it.
        If e.Cancelled OrElse e.Result Is Nothing Then Exit Sub

        result = CType(e.Result, LoadWebDataSkinsResult)

        'Aucun résultat
        If result.DataListSkin.Count = 0 Then
            CreateEmptyNavBarItem(NavBarGroupWeb)
            Exit Sub
        End If

        Dim index As Integer = 0

        NavBarControl.BeginUpdate()
        NavBarControl.SuspendLayout()
        'Creation des ItemLink et du texte
        For Each dataSkin In result.DataListSkin
            CreateWebNavBarItem(NavBarGroupWeb, index, dataSkin)
            index += 1
        Next

        If result.CurrentResultCount < result.ResultCount Then
            CreateNextNavBarItem(NavBarGroupWeb,
                                 NavBarGroupWeb.ItemLinks.Count,
                                 result)
        End If
        NavBarControl.ResumeLayout()
        NavBarControl.EndUpdate()


        'On met à jour la selection
        UpdateSelection()

        'Cette methode drawn et prends un peu de temps
        'car elle est asyncrone, car les draw sont mis en 
        'pile par Windows les uns après les autres, tant qui
        'l'user command n'est pas arreté (end using).
        'En clair elle bouffe temps CPU

        'Téléchargement des miniatures
        index = 0
        ' Link index matches list index because the skins were written from slot 0 in the same
        ' order. DoEvents between items lets each thumbnail appear as soon as it is ready.
        For Each dataSkin In result.DataListSkin
            DownloadThumb(dataSkin)
            Dim navBarItem = NavBarGroupWeb.ItemLinks(index).Item
            navBarItem.SmallImage = ExtractSmallThumb(navBarItem.Tag, NameOf(NavBarGroupWeb))

            Try
                Application.DoEvents()
            Catch ex As Exception
                OEBug.Capture(ex)
            End Try

            index += 1
        Next
    End Sub
#End Region

#Region "WEB SERVICE SKINS"

    ''' <summary>
    ''' Builds the skin list for one page request. The page size and the element's total count are
    ''' fetched once and cached, and the reference list is cached per element and grows by one page
    ''' when position is beyond the pages already held. Each reference then becomes a cached
    ''' DataSkin if the versions match, and the rest are fetched in one GetListSkins call.
    ''' </summary>
    Private Function LoadWebDataSkins(selectedTags As Integer(),
                                      position As Integer) As LoadWebDataSkinsResult
        Try
            If String.IsNullOrEmpty(_CurrentElementUniqueName) Then Return Nothing

            Dim newDataListSkin As New List(Of DataSkin)
            Dim skinsRef As List(Of SkinRef) = Nothing
            Dim skinRef() As SkinRef
            Dim maxResult As Integer
            Dim resultCount As Integer = 0

            ' Aborts any request still in progress on the shared proxy before setting a 5 second
            ' timeout for the calls below.
            _Proxy.Abort()
            _Proxy.Timeout = 5000
            _Proxy.PreAuthenticate = True

            'Exit sub si on vient de la fermeture de la fenetre
            If BWorkerWebData.CancellationPending Then Return Nothing

            ' Zero means the page size has not been fetched yet, so the service is asked once and
            ' later loads reuse the value.
            If Common.WebSkinsMaxResultCache = 0 Then
                'On récupère le nombre de résultat par page que peut retourner le Web Service
                Common.WebSkinsMaxResultCache = _Proxy.MaxResult
            End If
            maxResult = Common.WebSkinsMaxResultCache

            If BWorkerWebData.CancellationPending Then Return Nothing

            ' The count is cached per element name only, not per tag set; _CtlFilter_ValueChanged
            ' clears this cache and the reference cache when the tags change, so both are fetched
            ' again.
            If Common.WebSkinsRefsCountCache.TryGetValue(_CurrentElementUniqueName,
                                                         resultCount) = False Then

                'On récupère le nombre de résultat disponible par rapport aux tags selectionnés
                resultCount = _Proxy.GetSkinsMax(_CurrentElementUniqueName, selectedTags)
                Common.WebSkinsRefsCountCache.Add(_CurrentElementUniqueName, resultCount)
            End If

            _CtlFilter.InfoCount = resultCount

            If BWorkerWebData.CancellationPending Then Return Nothing

            If Common.WebSkinsRefsCache.TryGetValue(_CurrentElementUniqueName,
                                                         skinsRef) Then

                ' Zero-based index of the last page already held. Example: with 25 references and
                ' a page size of 10, Ceiling(2.5) - 1 = 2, so position 3 fetches a new page and
                ' positions 0 to 2 reuse the cache.
                Dim pageIndex As Integer = Math.Ceiling(skinsRef.Count / maxResult) - 1
                If position > pageIndex Then
                    skinRef = _Proxy.GetSkinsRef(_CurrentElementUniqueName, selectedTags, position)
                    skinsRef.AddRange(skinRef)
                End If

            Else
                ' With no cached references the request always starts at page 0, whatever position
                ' was asked for, and the result reports that position.
                position = 0
                skinRef = _Proxy.GetSkinsRef(_CurrentElementUniqueName, selectedTags, position)

                skinsRef = New List(Of SkinRef)
                skinsRef.AddRange(skinRef)
                Try
                    ' Add fails if the key is already present; the exception is rethrown to the
                    ' general handler below, which sets the state to Abord.
                    Common.WebSkinsRefsCache.Add(_CurrentElementUniqueName,
                                                 skinsRef)
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            'On parcourt la liste des skinRef récupéré
            'Si ce skin est dans le cache, il est ajouté à la newDataListSkin
            'S'il n'est pas dans le cache ou que le skin a été mis à jour (version),
            'on récupère dans la liste idListSkinsToDownload les identifiant de tous
            'les skins à télécharger
            Dim idListSkinsToDownload As New List(Of Integer)
            ' A cached skin is reused only when its version matches the reference. A changed
            ' version removes it from the cache so the fresh copy can be added below without a
            ' duplicate key.
            For Each skinRefTemp In skinsRef
                If BWorkerWebData.CancellationPending Then Return Nothing

                Dim dataSkin As New DataSkin
                If Common.WebDataSkinsCache.TryGetValue(skinRefTemp.IDSkin, dataSkin) = True Then
                    If skinRefTemp.Version = dataSkin.Version Then
                        newDataListSkin.Add(dataSkin)
                    Else
                        idListSkinsToDownload.Add(skinRefTemp.IDSkin)
                        Common.WebDataSkinsCache.Remove(skinRefTemp.IDSkin)
                    End If
                Else
                    idListSkinsToDownload.Add(skinRefTemp.IDSkin)
                End If
            Next

            'On parcourt la liste des identifiants de skins à télécarger
            'et on les télécharge
            'Puis on les ajouter à newDataListSkin et au cache
            If idListSkinsToDownload.Count > 0 Then
                If BWorkerWebData.CancellationPending Then Return Nothing

                ' Fetched skins are appended after the cached ones, so the display order is cache
                ' hits first, then fetched skins, not the reference order.
                For Each dataSkin In _Proxy.GetListSkins(idListSkinsToDownload.ToArray)
                    newDataListSkin.Add(dataSkin)
                    Common.WebDataSkinsCache.Add(dataSkin.IDSkin,
                                                 dataSkin)
                Next
            End If

            ' CurrentResultCount is the number of references gathered; RunWorkerCompleted compares
            ' it with resultCount to decide whether to offer another page.
            Return New LoadWebDataSkinsResult(newDataListSkin,
                                              position,
                                              resultCount,
                                              skinsRef.Count,
                                              maxResult)

        Catch ex As System.Net.WebException
            'Annulation de la connection depuis le moteur
            If Not ex.Status = Net.WebExceptionStatus.RequestCanceled Then

                ' Any other web error shows a message only when a debugger is attached, then
                ' switches the state to Abord.
                If Debugger.IsAttached Then
                    ModMsgBox.OEMsgBox("Message only in debug !!!!" & vbCrLf & ex.Message, ModMsgBox.MsgBoxType.Err)
                End If

                InvokeUpdateConnState(EnuConnState.Abord)
            End If

            ' A cancelled request, such as one stopped by _Proxy.Abort at the start of a later
            ' load, returns Nothing without changing the state.
            Return Nothing
        Catch ex As Exception
            If Debugger.IsAttached Then
                ModMsgBox.OEMsgBox("Message only in debug !!!!" & vbCrLf & ex.Message, ModMsgBox.MsgBoxType.Err)
            End If

            InvokeUpdateConnState(EnuConnState.Abord)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Makes sure both cache files exist for a skin. It fetches the large image from skin.Thumb
    ''' when it is missing, then derives the small file from the large one when the small one is
    ''' missing. Errors are swallowed, so callers check the files afterwards.
    ''' </summary>
    Private Sub DownloadThumb(skin As DataSkin)
        Dim pathLargeThumb As String
        Dim pathSmallThumb As String
        pathLargeThumb = GetPathLargeThumb(skin)
        pathSmallThumb = GetPathSmallThumb(skin)

        Try
            'On télécharge le Large Thumb
            If OEIO.File.Exists(pathLargeThumb) <> OESuccess.Yes Then
                My.Computer.Network.DownloadFile(skin.Thumb, pathLargeThumb)
            End If

            'Si le fichier est présent on convert en 48x48
            If OEIO.File.Exists(pathSmallThumb) = 0 Then
                'Si le fichier est présent en thumb alors on convert
                If OEIO.File.Exists(pathLargeThumb) = OESuccess.Yes Then
                    Dim bmpSmallThumb As OBitmap
                    ' Opens the large file with a 50x50 target size; the result is saved below as
                    ' the small cache file.
                    bmpSmallThumb = Tools.Picture.OpenBitmap2(pathLargeThumb,
                                                             New Tools.Picture.PictureResizeConfig(New Size(50, 50),
                                                                                                   True,
                                                                                                   False),
                                                                                                   "DEFAULT",
                                                                                                   "ALL",
                                                             True)
                    If bmpSmallThumb IsNot Nothing Then
                        'On vérfie que le répertoire existe
                        Dim folder = OEIO.Path.GetDirectoryName(pathSmallThumb)
                        If OEIO.Directory.Exists(folder) <> OESuccess.Yes Then
                            OEIO.Directory.CreateDirectory(folder)
                        End If

                        'On supprime le fichier cible s'il existe
                        If OEIO.File.Exists(pathSmallThumb) = OESuccess.Yes Then
                            OEIO.File.Delete(pathSmallThumb)
                        End If

                        'On sauvegarde l'image en 48x48
                        bmpSmallThumb.SaveToFile(pathSmallThumb)

                        Tools.Picture.CloseBitmap(bmpSmallThumb)
                    End If
                    bmpSmallThumb.Dispose()
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Gives a web item its model. An already loaded model is kept. Otherwise the .OESkin file
    ''' cached by skin ID is read and kept only if its version equals the DataSkin version; if not,
    ''' the file is deleted, downloaded again from UrlFile and read. On failure SkinModel stays or
    ''' becomes Nothing, which LinkClicked checks.
    ''' </summary>
    Private Sub OpenSkinModel(tagDataSkin As TagDataSkin)
        'Si pas en cache alors on charge le modèle depuis internet
        If tagDataSkin.SkinModel IsNot Nothing Then Exit Sub

        Dim pathFile As String = Path.GetUserAppDataDirectory("SkinsCache2\Skins", False) & "\" & tagDataSkin.DataSkin.IDSkin & ".OESkin"

        Try
            ' LocalPath is set first so LinkClicked can register the model under this path once it
            ' is loaded.
            tagDataSkin.DataSkin.LocalPath = pathFile

            If OEIO.File.Exists(pathFile) = OESuccess.Yes Then
                'Chargement du modèle depuis l'ordi
                tagDataSkin.SkinModel = DirectCast(Serialization.DeserializeFile(pathFile,
                                                                                 Serialization.EnuFileType.StylesSkinModel),
                                                   StylesSkinModel)

                'Vérifie que la version du skin est OK
                If tagDataSkin.SkinModel IsNot Nothing AndAlso tagDataSkin.SkinModel.Version = tagDataSkin.DataSkin.Version Then
                    'On retourne le skinModel
                    Exit Sub
                End If
            End If

            ' Reached when no file exists, it could not be read, or its version differs; the stale
            ' file is removed before downloading again.
            OEIO.File.Delete(pathFile)

            If Not Download.Start(tagDataSkin.DataSkin.UrlFile,
                                  pathFile, False) Then Exit Sub

            If OEIO.File.Exists(pathFile) = OESuccess.Yes Then
                'Chargement du modèle depuis l'ordi
                tagDataSkin.SkinModel = DirectCast(Serialization.DeserializeFile(pathFile,
                                                                             Serialization.EnuFileType.StylesSkinModel),
                                               StylesSkinModel)

                ' An unreadable download is removed so that the next click downloads it again.
                If tagDataSkin.SkinModel Is Nothing Then OEIO.File.Delete(pathFile, False, False)
            End If

        Catch ex As Exception
            'Error lors du téléchargement le fichier erronée
            OEIO.File.Delete(pathFile)
            tagDataSkin.SkinModel = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Culture fr maps to language 1 and any other culture to 2 for the tag list request.
    ''' </summary>
    Private Function GetSydaLinIdLanguage() As Integer
        Select Case Common.ApplicationConfig.Culture
            Case "fr" : Return 1
            Case Else : Return 2
        End Select
    End Function
    ''' <summary>
    ''' Tags are fetched only while the cache is empty. On failure the state becomes Abord, and
    ''' False stops the worker before any skin request.
    ''' </summary>
    Private Function LoadWebDataTags() As Boolean
        If Common.WebSkinsTagsCache.Count > 0 Then Return True

        Try
            For Each dataTag In Common.ProxySydaLinSkins.GetDataTags(GetSydaLinIdLanguage)
                Common.WebSkinsTagsCache.Add(dataTag.ID, dataTag)
            Next
            Return True
        Catch ex As Exception
            'Code erreur
            InvokeUpdateConnState(EnuConnState.Abord)
            If Debugger.IsAttached Then
                ModMsgBox.OEMsgBox("Message only in debug !!!!" & vbCrLf & ex.Message, ModMsgBox.MsgBoxType.Err)
            End If

            Return False
        End Try
    End Function


#End Region

#Region "PCEFilter"
    ''' <summary>
    ''' Must run on the UI thread; worker code reaches it through InvokeUpdateConnState. The filter
    ''' editor is enabled only in Open, each state gives the web group its own caption, and Abord
    ''' also activates the site group.
    ''' </summary>
    Private Sub UpdateConnState(connState As EnuConnState)
        _CurrentConnState = connState

        Select Case connState
            Case EnuConnState.Closed
                PCEFilter.Enabled = False
                NavBarGroupWeb.Caption = My.Resources.Text.Control._252
            Case EnuConnState.Loading
                PCEFilter.Enabled = False
                NavBarGroupWeb.Caption = My.Resources.Text.Control._253
            Case EnuConnState.Open
                PCEFilter.Enabled = True
                NavBarGroupWeb.Caption = My.Resources.Text.Control._254
            Case EnuConnState.Abord
                PCEFilter.Enabled = False
                NavBarGroupWeb.Caption = My.Resources.Text.Control._255

                'Permet d'afficher la note d'information
                NavBarControl.ActiveGroup = NavBarGroupSite
        End Select
    End Sub

    ''' <summary>
    ''' Cancelling only closes the popup; the previous tags in PCEFilter.Tag stay in force.
    ''' </summary>
    Private Sub _CtlFilter_UserCancel() Handles _CtlFilter.UserCancel
        PCEFilter.ClosePopup()
    End Sub
    ''' <summary>
    ''' New tags invalidate the reference and count caches, which are keyed by element only, then
    ''' the web group reloads from page 0 with the tags now stored in PCEFilter.Tag.
    ''' </summary>
    Private Sub _CtlFilter_ValueChanged(tags() As Integer) Handles _CtlFilter.UserValide
        PCEFilter.ClosePopup()
        PCEFilter.Tag = tags
        PCEFilter.Text = TagsIDToString(tags)

        ' The skin data cache is kept, because it is keyed by skin ID and checked against the
        ' version on each load.
        Common.WebSkinsRefsCache.Clear()
        Common.WebSkinsRefsCountCache.Clear()

        UpdateGroupWeb()

        'On focus le NavBarControl, car
        'après les deux actions, l'event PCEFilter.PopUp est relancé
        NavBarControl.Focus()
    End Sub
    Private Sub PCEFilter_Popup(sender As Object, e As EventArgs) Handles PCEFilter.Popup
        _CtlFilter.OpenPopup(sender)
    End Sub

#End Region

#Region "FORM NavBarGroupWeb"
    ''' <summary>
    ''' Empties the web group and starts the worker at page position 0. RunWorkerAsync throws
    ''' InvalidOperationException if the worker is busy; LoadSkin cancels it through
    ''' AbordBWorkerWebData before getting here.
    ''' </summary>
    Private Sub UpdateGroupWeb()
        Me.SuspendLayout()
        ClearNavBarItems(NavBarGroupWeb)
        Me.ResumeLayout()
        BWorkerWebData.RunWorkerAsync(0)
    End Sub
    ''' <summary>
    ''' Returns the outcome of Various.BWorkerCancelWait; LoadSkin treats False as a worker that
    ''' could not be stopped.
    ''' </summary>
    Friend Function AbordBWorkerWebData() As Boolean
        Return Various.BWorkerCancelWait(BWorkerWebData)
    End Function
#End Region

#Region "EVENT TOOLTIP"
    ''' <summary>
    ''' Fills the shared tooltip with the skin name as title, the 128 thumbnail as content, and a
    ''' footer built from the description followed by smaller author and tag blocks. Each block is
    ''' added only when its text is non-empty, so a skin with none of them gets an empty footer.
    ''' </summary>
    Private Function CreateNavBarItemSuperToolTip(tagDataSkin As TagDataSkin) As SuperToolTip
        If tagDataSkin Is Nothing Then Return Nothing

        'Set header and footer texts, add a separator to the info
        Dim superToolTipSetupArgs As New SuperToolTipSetupArgs
        superToolTipSetupArgs.Title.Text = tagDataSkin.DataSkin.Name
        superToolTipSetupArgs.Contents.Image = BaseForm.CurrentFrmMain.CtlStyles.CtlStylesSkins.ExtractLargeThumb(tagDataSkin, "NavBarToolTip")

        superToolTipSetupArgs.Contents.AllowHtmlText = DefaultBoolean.True
        Dim texte As String = String.Empty
        Dim tags As String

        If String.IsNullOrEmpty(tagDataSkin.DataSkin.Description) = False Then
            texte = tagDataSkin.DataSkin.Description
        End If
        If String.IsNullOrEmpty(tagDataSkin.DataSkin.Auteur) = False Then
            texte &= "<size=-1>" & vbNewLine _
                & vbNewLine & "<u>" & My.Resources.Text.Control._0285 & "</u> : " & tagDataSkin.DataSkin.Auteur & "</size>"
        End If

        tags = BaseForm.CurrentFrmMain.CtlStyles.CtlStylesSkins.TagsIDToString(tagDataSkin.DataSkin.TagsID)
        If String.IsNullOrEmpty(tags) = False Then
            texte &= "<size=-1>" & vbNewLine _
                & "<u>" & My.Resources.Text.Control._0286 & "</u> : " & tags & "</size>"
        End If

        Try
            superToolTipSetupArgs.Footer.Font = New Font("Arial", 9, FontStyle.Regular)
        Catch
            superToolTipSetupArgs.Footer.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
        End Try
        superToolTipSetupArgs.Footer.Text = texte
        Me._NavBarItemSuperToolTip.Setup(superToolTipSetupArgs)
        Me._NavBarItemSuperToolTip.AllowHtmlText = DefaultBoolean.False
        Return Me._NavBarItemSuperToolTip
    End Function
    ''' <summary>
    ''' Only hints for links of this NavBarControl whose item carries a TagDataSkin get the custom
    ''' tooltip; next-page and empty items keep the default behaviour.
    ''' </summary>
    Private Sub ToolTipController_BeforeShow(sender As Object, e As ToolTipControllerShowEventArgs) Handles ToolTipController.BeforeShow

        If e.SelectedControl IsNot NavBarControl OrElse Not (TypeOf e.SelectedObject Is DevExpress.XtraNavBar.ViewInfo.NavBarHintInfo) Then
            Exit Sub
        End If

        Dim navBarInfo = CType(e.SelectedObject, NavBarHintInfo)

        If navBarInfo.ObjectType = NavBarHintObjectType.GroupLink Then

            Dim item = CType(navBarInfo.HintObject, NavBarItemLink)

            If TypeOf item.Item.Tag Is TagDataSkin Then
                e.SuperTip = CreateNavBarItemSuperToolTip(item.Item.Tag)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Places a link tooltip 180 pixels left of the control's screen origin, at the cursor's
    ''' height. Example: the control at screen X 1000 and the cursor at Y 400 give (820, 400).
    ''' </summary>
    Private Sub ToolTipController_GetActiveObjectInfo(ByVal sender As System.Object, ByVal e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController.GetActiveObjectInfo
        If e.Info Is Nothing OrElse e.Info.Object Is Nothing OrElse e.SelectedControl IsNot NavBarControl Then Exit Sub

        Dim navBarInfo = CType(e.Info.Object, NavBarHintInfo)
        If navBarInfo.ObjectType = NavBarHintObjectType.GroupLink Then

            Dim locationOnScreen As Point = e.SelectedControl.PointToScreen(Point.Empty)
            Dim newPosition As Point = New Point(locationOnScreen.X - 180, Cursor.Position.Y)
            e.Info.ToolTipPosition = newPosition
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Joins the names of the tag IDs found in the tag cache with " + ", skipping IDs that are not
    ''' cached. Example: IDs {3, 7}, both cached, give "name3 + name7"; Nothing or an empty array
    ''' gives an empty string.
    ''' </summary>
    Private Function TagsIDToString(tagsID As Integer()) As String
        Dim result As String = String.Empty
        Dim index As Integer

        If tagsID IsNot Nothing Then
            For Each tag As Integer In tagsID
                If Common.WebSkinsTagsCache.ContainsKey(tag) Then
                    result &= Common.WebSkinsTagsCache(tag).Name
                    index += 1
                    If index < tagsID.Length Then result &= " + "
                End If
            Next
        End If

        Return result
    End Function

#Region "FORM NavBarGroup"
    ''' <summary>
    ''' Dispatches on the item name set when the item was built. A web skin first needs its model
    ''' loaded and registered in memory through StylesUtils, while site and application items
    ''' already carry their model, so the event is raised at once. A next item hides itself and
    ''' starts the worker at the position kept in its Tag.
    ''' </summary>
    Private Sub LinkClicked(link As NavBarItemLink)
        Select Case link.ItemName
            Case "ItemSkin"
                Dim tagDataSkin As TagDataSkin = link.Item.Tag
                Select Case link.Group.Name
                    Case NameOf(NavBarGroupWeb)
                        OpenSkinModel(tagDataSkin)

                        ' If the model could not be read or downloaded, nothing is registered and
                        ' no event is raised.
                        If tagDataSkin.SkinModel Is Nothing Then Exit Sub
                        StylesUtils.UpdateMemoryStylesModels(tagDataSkin.DataSkin.LocalPath,
                                                             tagDataSkin.SkinModel, True)
                End Select
                RaiseEvent SelectedSkinChanged(tagDataSkin.DataSkin)
            Case "ItemNext"
                ' Hiding the item stops a second click while the page loads; the completion
                ' handler adds a new next item only if more references remain.
                link.Item.Visible = False
                BWorkerWebData.RunWorkerAsync(link.Item.Tag)

            Case "ItemEmpty"
                'Note d'information
        End Select
    End Sub
    ''' <summary>
    ''' Left clicks only. A click on a group caption outside its button toggles the group, which
    ''' raises GroupExpanded or GroupCollapsed, and a click on a link goes to LinkClicked.
    ''' </summary>
    Private Sub NavBarControl_Click(sender As Object, e As MouseEventArgs) Handles NavBarControl.Click
        If Not e.Button = System.Windows.Forms.MouseButtons.Left Then Exit Sub
        Dim hitInfo As NavBarHitInfo = DirectCast(sender, NavBarControl).CalcHitInfo(e.Location)

        If hitInfo.InGroupCaption = True And hitInfo.InGroupButton = False Then
            'Si on clique burtalement sur le groupe avec la souris
            'Ou en appuyant les boutts sur la croix
            If hitInfo.Group.Expanded Then
                hitInfo.Group.Expanded = False
            Else
                hitInfo.Group.Expanded = True
            End If
        End If

        If hitInfo.InLink = True AndAlso hitInfo.Link IsNot Nothing Then
            LinkClicked(hitInfo.Link)
        End If
    End Sub
#End Region

#Region "FORM LINK"
    ''' <summary>
    ''' Widens each caption rectangle to the full link width, then paints hot and pressed links
    ''' itself: a light translucent fill for hot, a darker fill with an underlined caption for
    ''' pressed, and the image centred in its box. The link under the context menu is forced to hot.
    ''' Other states keep the default drawing.
    ''' </summary>
    Private Sub NavBarControl_CustomDrawLink(sender As Object, e As CustomDrawNavBarElementEventArgs) Handles NavBarControl.CustomDrawLink
        Dim objectInfo As NavLinkInfoArgs = TryCast(e.ObjectInfo, NavLinkInfoArgs)
        objectInfo.RealCaptionRectangle = New Rectangle(objectInfo.RealCaptionRectangle.X,
                                                        objectInfo.RealCaptionRectangle.Y,
                                                        objectInfo.Bounds.Width,
                                                        objectInfo.RealCaptionRectangle.Height)

        If Object.ReferenceEquals(_CurrentSelectedContext, objectInfo.Link) Then
            e.ObjectInfo.State = ObjectState.Hot
        End If

        If e.ObjectInfo.State = ObjectState.Hot OrElse e.ObjectInfo.State = ObjectState.Pressed Then

            'Trame d'arrière plan
            Dim brush As SolidBrush
            Dim captionFont As Font
            If e.ObjectInfo.State = ObjectState.Hot Then
                brush = New SolidBrush(Color.FromArgb(70, 150, 150, 150))
                captionFont = New Font(e.Appearance.Font.FontFamily, e.Appearance.Font.Size, FontStyle.Regular)
            Else
                brush = New SolidBrush(Color.FromArgb(150, 150, 150, 150))
                captionFont = New Font(e.Appearance.Font.FontFamily, e.Appearance.Font.Size, FontStyle.Underline)
            End If
            e.Graphics.FillRectangle(brush, e.RealBounds)

            'Dessin de l'image en Centré
            If (e.Image IsNot Nothing) Then
                Dim rectImage As Rectangle = objectInfo.ImageRectangle

                ' Centres the image in its box. Example: a 48-wide image in a 56-wide box moves
                ' right by (56 - 48) / 2 = 4.
                rectImage.X = rectImage.X + ((rectImage.Width - e.Image.Width) / 2)
                rectImage.Y = rectImage.Y + ((rectImage.Height - e.Image.Height) / 2)
                rectImage.Size = e.Image.Size

                e.Graphics.DrawImage(e.Image, rectImage)
            End If

            e.Appearance.DrawString(e.Cache, e.Caption, objectInfo.RealCaptionRectangle, captionFont, e.Appearance.GetStringFormat)

            e.Handled = True
        End If
    End Sub
#End Region

#Region "PMContext / Contextual Menu"

    ''' <summary>
    ''' On a right-click over a link, gets the link's bounds and opens the context menu 10 pixels in
    ''' from its left edge, just below it, and remembers the link for the menu handlers.
    ''' </summary>
    Private Sub NavBarControl_MouseDown(sender As Object, e As MouseEventArgs) Handles NavBarControl.MouseDown
        If Not e.Button = System.Windows.Forms.MouseButtons.Right Then Exit Sub
        Dim hitInfo As NavBarHitInfo = NavBarControl.CalcHitInfo(e.Location)
        If Not hitInfo.InLink Then Exit Sub

        ' Depends on NavBarControl having a non-public instance field named viewInfo of type
        ' NavBarViewInfo; if GetField finds no such field, this line throws.
        Dim objInfo As NavLinkInfoArgs = (TryCast(GetType(NavBarControl).GetField("viewInfo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(NavBarControl), NavBarViewInfo)).GetLinkInfo(hitInfo.Link)

        Dim location As New Point(objInfo.Bounds.X + 10, objInfo.Bounds.Bottom)
        _CurrentSelectedContext = hitInfo.Link
        PMContext.ShowPopup(NavBarControl.PointToScreen(location))
    End Sub
    ''' <summary>
    ''' Every item starts disabled. Any skin item can be applied, but edit and delete also need a
    ''' loaded, non-temporary, non-Default model, so a web item whose model was never opened offers
    ''' apply only.
    ''' </summary>
    Private Sub PMContext_BeforePopup(sender As Object, e As ComponentModel.CancelEventArgs) Handles PMContext.BeforePopup
        BBIContextApply.Enabled = False
        BBIContextDelete.Enabled = False
        BBIContextEdit.Enabled = False

        If _CurrentSelectedContext Is Nothing Then Exit Sub

        Dim tagDataSkin = TryCast(_CurrentSelectedContext.Item.Tag, TagDataSkin)

        If tagDataSkin IsNot Nothing Then
            BBIContextApply.Enabled = True

            Dim skinModel = tagDataSkin.SkinModel
            If skinModel IsNot Nothing _
                AndAlso skinModel.IsTemporary = False _
                AndAlso skinModel.UniqueName.Equals("Default") = False Then

                BBIContextDelete.Enabled = True
                BBIContextEdit.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clearing the link and refreshing removes the forced hot highlight drawn by CustomDrawLink.
    ''' </summary>
    Private Sub PMContext_CloseUp(sender As Object, e As EventArgs) Handles PMContext.CloseUp
        _CurrentSelectedContext = Nothing
        NavBarControl.Refresh()
    End Sub
    ''' <summary>
    ''' Deletes only a loaded, non-temporary model; the Default case is handled by the menu state
    ''' set in BeforePopup.
    ''' </summary>
    Private Sub BBIContextDelete_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBIContextDelete.ItemClick
        If _CurrentSelectedContext Is Nothing Then Exit Sub

        Dim tagDataSkin = TryCast(_CurrentSelectedContext.Item.Tag, TagDataSkin)

        If tagDataSkin IsNot Nothing Then
            Dim skinModel = tagDataSkin.SkinModel
            If skinModel IsNot Nothing AndAlso skinModel.IsTemporary = False Then
                StylesUtils.DeleteSkin(skinModel)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the skin by simulating a click on the remembered link.
    ''' </summary>
    Private Sub BBIContextApply_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBIContextApply.ItemClick
        If _CurrentSelectedContext Is Nothing Then Exit Sub

        Dim tagDataSkin = TryCast(_CurrentSelectedContext.Item.Tag, TagDataSkin)

        If tagDataSkin IsNot Nothing Then
            _CurrentSelectedContext.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Same guard as delete: only a loaded, non-temporary model is passed to StylesUtils.EditModel.
    ''' </summary>
    Private Sub BBIContextEdit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBIContextEdit.ItemClick
        If _CurrentSelectedContext Is Nothing Then Exit Sub

        Dim tagDataSkin = TryCast(_CurrentSelectedContext.Item.Tag, TagDataSkin)

        If tagDataSkin IsNot Nothing Then
            Dim skinModel = tagDataSkin.SkinModel

            If skinModel IsNot Nothing AndAlso skinModel.IsTemporary = False Then
                StylesUtils.EditModel(skinModel)
            End If
        End If
    End Sub
#End Region
End Class
End Namespace
