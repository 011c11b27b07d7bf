' Base class for page elements: it holds each element's identity (ID, name, unique type name,
' parent and template), its style skin, nested templates and script lists, and writes the
' element's HTML. The constructor and the post-deserialization callback both end in OnOpen, which
' sets up the style zones. Before rendering, OnPageBeforeRender computes the active-link flag and
' hands the buffered shared and external scripts to the page's ScriptManager. Render then puts
' content between RenderBeginTag and RenderEndTag, which write the outer div, the optional left
' and right zone divs and the content div. Their classes come from GetAllClass, GetStyleZoneClass
' and GetEventClass. FindAllPropertyWithLink uses reflection to walk the object's fields and
' collect every link-holding field.
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports ZenleTro.WebElement.Common
Imports ZenleTro.WebElement.Editors.Control
Imports ZenleTro.Modules
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization
Imports ZenleTro.Ccs.ZenleTro.Classes.OEControl

Namespace WebElement.Elements
    <Serializable()> Partial Public Class ElementBase
        Implements IDisposable

        ''' <summary>
        ''' Serialized. It holds either "WE" plus ten GUID hex digits from CreateNewID, or the fixed
        ''' "XBody" given to the page body in the constructor.
        ''' </summary>
        Private _ID As String
        Private _Name As String
        Private _Templates As Templates
        Private _Locked As Boolean
        Private _TemplateName As String
        Private _ParentID As String
        ''' <summary>
        ''' Serialized. It is created lazily by the StylesSkin getter with this element as owner,
        ''' and OnDeserialized points it back at this element.
        ''' </summary>
        Private _StylesSkin As StylesManager.StylesSkin
        Private _UniqueName As String
        ''' <summary>
        ''' Dispose assigns Nothing to this Short enum, which turns it back into PageEdit (0), not
        ''' an empty value.
        ''' </summary>
        Private _ElementType As EnuElementType
        ''' <summary>
        ''' Element-local stacking value. Zero means RenderBeginTag writes no z-index, and
        ''' ZindexRender adds 1000 per template level.
        ''' </summary>
        Private _Zindex As Integer
        ''' <summary>
        ''' Created on first read by ElmBaseTitle. RenderBeginTag writes it as the title attribute
        ''' only when it is not empty.
        ''' </summary>
        Private _ElmBaseTitle As DataType.LocalizableString
        Private _FrameDataID As String
        Private _LockDelete As Boolean

        ''' <summary>
        ''' OnOpen detaches the empty Friend handlers below from these events each time it runs.
        ''' </summary>
        Public Event FirstPagePreRender()
        Public Event PagePreRender()
        Public Event Open()
        Public Event Save()
        Public Event ResizeEnd()

        ''' <summary>
        ''' Empty handlers. The RemoveHandler calls in OnOpen name them; they do no work of their
        ''' own.
        ''' </summary>
        Friend Sub Element_Open()
        End Sub

        Friend Sub Element_PageLoad()
        End Sub

        Friend Sub Element_Save()
        End Sub

        Friend Sub Element_FirstPagePreRender()
        End Sub

        Friend Sub Element_PagePreRender()
        End Sub

        Friend Sub WEGalleryCarrousel1_ResizeEnd()
        End Sub

        Friend Sub WEGalleryCarrousel1_Save()
        End Sub

        Friend Sub WEGalleryCarrousel1_FirstPagePreRender()
        End Sub

        Friend Sub WEGalleryCarrousel1_PagePreRender()
        End Sub

#Region "Init"

        ''' <summary>
        ''' Backed by Short, so PageEdit is 0 and is also the value of an unset or cleared field.
        ''' </summary>
        Public Enum EnuElementType As Short
            PageEdit
            HiddenEdit
        End Enum

        ''' <summary>
        ''' Both is 0, so a new element starts with Both, and so does a deserialized one because
        ''' _TypeResize is not serialized. Dispose also sets Both explicitly.
        ''' </summary>
        Public Enum EnuTypeResize As Short
            Both
            Width
            Height
            None
            KeepRatio
        End Enum

        ''' <summary>
        ''' First releases every bitmap this element opened through Tools.Picture, then disposes the
        ''' owned objects and clears the fields. Assigning Nothing to value-type fields gives their
        ''' defaults (False, 0, PageEdit). After Dispose, the lazy getters for Templates,
        ''' StylesSkin, ElmBaseTitle and ElementInfo build fresh instances if they are read again.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Tools.Picture.CloseBitmap(Me)

            If _Templates IsNot Nothing Then _Templates.Dispose()
            If _ElementInfo IsNot Nothing Then _ElementInfo.Dispose()
            If _StylesSkin IsNot Nothing Then _StylesSkin.Dispose()
            If _ElmBaseTitle IsNot Nothing Then _ElmBaseTitle.Dispose()

            _ID = Nothing
            _Name = Nothing
            _Templates = Nothing
            _ElementInfo = Nothing
            _TypeResize = EnuTypeResize.Both
            _Locked = Nothing
            _TemplateName = Nothing
            _ParentID = Nothing
            _StylesSkin = Nothing
            _Page = Nothing
            _ElementType = Nothing
            _Zindex = Nothing
            _ElmBaseTitle = Nothing

        End Sub

        ''' <summary>
        ''' The ID is generated before anything else. A body element then replaces it with "XBody":
        ''' when ParentID and TemplateName are both empty, the random ID is discarded. OnOpen runs
        ''' last, so it sees every field assigned here.
        ''' </summary>
        Public Sub New(ByVal ElementType As ElementBase.EnuElementType, ByVal UniqueName As String, ByRef Page As Page, ByVal ParentID As String, ByVal TemplateName As String)
            CreateNewID()

            _ElementType = ElementType

            _UniqueName = UniqueName
            _Page = Page
            _ParentID = ParentID
            _TemplateName = TemplateName

            'IsBody
            If String.IsNullOrEmpty(ParentID) And String.IsNullOrEmpty(TemplateName) Then
                ' ZoneIsActive and UpdatePage compare against this exact string, and so does
                ' GetSkinClass for the unique name.
                _ID = "XBody"
                _Name = "Page"
            End If

            ' OnOpen is Overridable, so a derived override runs here before the derived
            ' constructor body and its field initializers have run.
            OnOpen()

        End Sub

        ''' <summary>
        ''' Not serialized, so it reads False after deserialization.
        ''' </summary>
        <NonSerialized()> _
        Private _DisabledStyles As Boolean

        <System.ComponentModel.Browsable(False)> _
        Protected Friend Property DisabledStyles As Boolean
            Get
                Return _DisabledStyles
            End Get
            Set(ByVal value As Boolean)
                _DisabledStyles = value
            End Set
        End Property

        ''' <summary>
        ''' Not serialized. After deserialization it is Nothing and the getter starts an empty list;
        ''' OnDeserialized then runs OnOpen, where overrides can register scripts again.
        ''' </summary>
        <NonSerialized()> _
        Private _ExternalScripts As List(Of LinksManager.Link)

        <System.ComponentModel.Browsable(False)> _
        Protected Friend ReadOnly Property ExternalScripts As List(Of LinksManager.Link)
            Get
                ' Created on demand, so the property never returns Nothing.
                If _ExternalScripts Is Nothing Then
                    _ExternalScripts = New List(Of LinksManager.Link)
                End If
                Return _ExternalScripts
            End Get
        End Property

        ''' <summary>
        ''' Serialized with the element.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
        Public Property FrameDataID() As String
            Get
                Return _FrameDataID
            End Get
            Set(ByVal value As String)
                _FrameDataID = value
            End Set
        End Property


        ''' <summary>
        ''' Not serialized; the SharedScripts getter recreates it empty on demand.
        ''' </summary>
        <NonSerialized()>
        Private _SharedScripts As List(Of EnuSharedScript)

        ''' <summary>
        ''' Not serialized, so it is 0 after load until UpdatePage copies the page's TemplateLevel.
        ''' </summary>
        <NonSerialized()> _
        Private _PageTemplateLevel As Integer
        <NonSerialized()> _
        Private _TypeResize As EnuTypeResize
        ''' <summary>
        ''' Not serialized. After deserialization Page is Nothing and must be set before anything
        ''' that reads it is used: the Name setter, the link helpers and all rendering.
        ''' </summary>
        <NonSerialized()> _
        Private _Page As Page
        <NonSerialized()> _
        Private _ElementInfo As ElementInfo = Nothing
        ''' <summary>
        ''' Recomputed on every OnPageBeforeRender and read by GetEventClass to add "OE_ActiveLink".
        ''' </summary>
        <NonSerialized()> _
        Private _ActiveLinkEventState As Boolean
#End Region

        <System.ComponentModel.Browsable(False)> _
        Friend ReadOnly Property SharedScripts As List(Of EnuSharedScript)
            Get
                If _SharedScripts Is Nothing Then
                    _SharedScripts = New List(Of EnuSharedScript)
                End If
                Return _SharedScripts
            End Get
        End Property

        ''' <summary>
        ''' InTemplate compares this with Page.TemplateLevel, and ZindexRender multiplies it by
        ''' 1000.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
        Friend Property PageTemplateLevel As Integer
            Get
                Return _PageTemplateLevel
            End Get
            Set(ByVal value As Integer)
                _PageTemplateLevel = value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property ElementType As EnuElementType
            Get
                Return _ElementType
            End Get
        End Property

        ''' <summary>
        ''' A value of 0 or less suppresses the z-index style in RenderBeginTag.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
        Friend Property Zindex As Integer
            Get
                Return _Zindex
            End Get
            Set(ByVal value As Integer)
                _Zindex = value
            End Set
        End Property


        <System.ComponentModel.Browsable(False)> _
        Protected Friend ReadOnly Property Templates As Templates
            Get
                If _Templates Is Nothing Then
                    _Templates = New Templates
                End If
                Return _Templates
            End Get
        End Property


        ''' <summary>
        ''' OnGetInfo is called only while the cache is empty, so CreateEvent and RenderBeginTag
        ''' work on the same ElementInfo instance until Dispose clears it.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
        Protected Friend ReadOnly Property ElementInfo As ElementInfo
            Get
                If _ElementInfo Is Nothing Then
                    _ElementInfo = OnGetInfo()
                End If
                Return _ElementInfo
            End Get
        End Property

        <System.ComponentModel.Browsable(False)> _
        Friend Property TemplateName As String
            Get
                Return _TemplateName
            End Get
            Set(ByVal value As String)
                _TemplateName = value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)> _
        Friend Property ParentID As String
            Get
                Return _ParentID
            End Get
            Set(ByVal value As String)
                _ParentID = value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)> _
        Protected Friend Property TypeResize As EnuTypeResize
            Get
                Return _TypeResize
            End Get
            Set(ByVal value As EnuTypeResize)
                _TypeResize = value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)> _
        Public Property Page As Page
            Get
                Return _Page
            End Get
            Set(ByVal value As Page)
                _Page = value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)> _
        Friend Property Locked As Boolean
            Get
                Return _Locked
            End Get
            Set(ByVal value As Boolean)
                _Locked = value
            End Set
        End Property

        ''' <summary>
        ''' Public form, which always carries the conflict suffix when there is one. Rendered ids
        ''' and class names use it: stored ID "WE3f2504e04f" with ConflictsIDNumber 2 reads
        ''' "WE3f2504e04f_2".
        ''' </summary>
        <ComponentModel.ReadOnly(True)> Public ReadOnly Property ID As String
            Get
                Return ID(True)
            End Get
        End Property

        ''' <summary>
        ''' An element of a template page whose ID is already used on the page gets the conflict
        ''' number appended (ConflictsIDNumber); withConflictSuffix False gives the stored ID.
        ''' </summary>
        Friend ReadOnly Property ID(ByVal withConflictSuffix As Boolean) As String
            Get
                If withConflictSuffix AndAlso ConflictsIDNumber > 0 Then Return _ID & "_" & ConflictsIDNumber
                Return _ID
            End Get
        End Property


        ''' <summary>
        ''' The setter accepts Nothing. The next get then builds a new skin owned by this element.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
        Public Property StylesSkin As StylesManager.StylesSkin
            Get
                If _StylesSkin Is Nothing Then
                    _StylesSkin = New StylesManager.StylesSkin(Me)
                End If
                Return _StylesSkin
            End Get
            Set(ByVal value As StylesManager.StylesSkin)
                _StylesSkin = value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)> _
        Public Property LockDelete As Boolean
            Get
                Return _LockDelete
            End Get
            Set(ByVal value As Boolean)
                _LockDelete = value
            End Set
        End Property

        <LocalizableDescrAtt("_0073_D")>
        <LocalizableNameAtt("_0073_N")>
        <System.ComponentModel.MergableProperty(False)>
        <System.ComponentModel.ReadOnly(True)>
        Public ReadOnly Property UniqueName As String
            Get
                Return _UniqueName
            End Get
        End Property

        ''' <summary>
        ''' Not stored on the element: it reads and writes the default styles of the BaseDiv zone of
        ''' the skin.
        ''' </summary>
        <LocalizableDescrAtt("_0074_D")>
        <LocalizableNameAtt("_0074_N")>
        <System.ComponentModel.MergableProperty(False)>
        <System.ComponentModel.ReadOnly(True)>
        Public Property PositionType As StylesManager.CssItems.CssEnum.PositionMode
            Get
                Return StylesSkin.BaseDiv.BaseStylesDefault.PositionType
            End Get
            Set(ByVal value As StylesManager.CssItems.CssEnum.PositionMode)
                StylesSkin.BaseDiv.BaseStylesDefault.PositionType = value
            End Set
        End Property

        <LocalizableCatAtt("_Att13")>
        <LocalizableDescrAtt("_0066_D")>
        <LocalizableNameAtt("_0066_N")>
        <System.ComponentModel.MergableProperty(False)>
        Public Property Name As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                ' A name already held by an element on the page is refused with a critical message
                ' box, and the previous name stays. Page must be set for this lookup.
                If Page.FindElementByName(value) IsNot Nothing Then
                    ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0175, vbCrLf), ModMsgBox.MsgBoxType.Critique, "")
                Else
                    _Name = value
                End If

            End Set
        End Property


        <LocalizableNameAtt("_0072_N")>
        <LocalizableDescrAtt("_0072_D")>
        <LocalizableCatAtt("_Att13")>
        <Attributes.PageUpdateMode(Attributes.PageUpdateMode.EnuUpdateMode.Element)>
        <System.ComponentModel.TypeConverter(GetType(Editors.Converter.TConvLocalizableString))>
        Public Property ElmBaseTitle As DataType.LocalizableString
            Get
                If _ElmBaseTitle Is Nothing Then
                    _ElmBaseTitle = New DataType.LocalizableString
                End If
                Return _ElmBaseTitle
            End Get
            Set(ByVal value As DataType.LocalizableString)
                ' The stored value is the result of formatting the assigned string for the page's
                ' current culture as HTML, not the object passed in.
                _ElmBaseTitle = Tools.WebElem.PropertiesLocalizableStringFormat(value, Page.Culture, Tools.Enu.ProgLanguage.Html)
            End Set
        End Property

        ''' <summary>
        ''' Removing the key first makes a later call replace an earlier one:
        ''' CreateEvent("onclick","a()") followed by CreateEvent("onclick","b()") leaves only
        ''' onclick=b(). RenderBeginTag writes these outside editor mode.
        ''' </summary>
        Protected Friend Sub CreateEvent(ByVal EventName As String, ByVal Script As String)
            If ElementInfo.JSEvents.ContainsKey(EventName) Then ElementInfo.JSEvents.Remove(EventName)
            ElementInfo.JSEvents.Add(EventName, Script)
        End Sub

#Region "WebBrowse Link"
        ''' <summary>
        ''' "Current" means the page's current culture; any other string is passed to the link
        ''' unchanged.
        ''' </summary>
        Public Function GetLink(ByVal Link As LinksManager.Link, Optional ByVal Culture As String = "Current") As String
            If Culture.Equals("Current") Then Culture = Page.Culture
            Return Link.GetRelativeLink(Page, Culture)
        End Function

        Public Function GetLinkIOPath(ByVal Link As LinksManager.Link, Optional ByVal Culture As String = "Current") As String
            If Culture.Equals("Current") Then Culture = Page.Culture
            Return Link.GetIOPath(Culture)
        End Function

        Public Function ConvertToRelativeLink(ByVal Link As String) As String
            If Page.RenderMode = Page.EnuTypeRenderMode.Editor Then
                Return "file:///" & Tools.Common.GlobalConfiguration.LocalRootPath & "/" & Link
            Else
                Return WebElement.LinksManager.Link.ConvertToRelativeLink(Page.DataPagePath, Link)
            End If
        End Function
#End Region

#Region "Events"

        Protected Friend Overridable Sub OnOpen()
            ' A generic element opens from its definition (OnOpenGData), which sets its zones itself.
            If IsGeneric() Then
                OpenGenericData()
            Else
                ' Non-generic elements pass an empty zone list, with deleteOldZones at its default
                ' of True.
                OnOpen(New List(Of StylesManager.ConfigStylesZone))
            End If
        End Sub

        Protected Friend Overridable Sub OnOpen(ByVal ConfigStylesZones As List(Of StylesManager.ConfigStylesZone), Optional ByVal deleteOldZones As Boolean = True)
            ' ustawianie kofnigu styli dla strefy symlowanie dla typow elementow ktore nie podaja config styli
            StylesSkin.SetConfig(Me, ConfigStylesZones, deleteOldZones)

            'ustawia reset event jesli uzywaj¹ tego samego kalsy base
            RemoveHandler ResizeEnd, AddressOf Element_Save
            ' RemoveHandler on a handler that is not attached does nothing and raises no error.
            ' These lines can therefore run on every open, from the constructor and again after
            ' deserialization.
            RemoveHandler ResizeEnd, AddressOf WEGalleryCarrousel1_ResizeEnd
            RemoveHandler Open, AddressOf Element_Open
            RemoveHandler Save, AddressOf Element_Save
            RemoveHandler Save, AddressOf WEGalleryCarrousel1_Save
            RemoveHandler PagePreRender, AddressOf Element_PageLoad
            RemoveHandler PagePreRender, AddressOf Element_PagePreRender
            RemoveHandler PagePreRender, AddressOf WEGalleryCarrousel1_PagePreRender
            RemoveHandler FirstPagePreRender, AddressOf Element_FirstPagePreRender
            RemoveHandler FirstPagePreRender, AddressOf WEGalleryCarrousel1_FirstPagePreRender
        End Sub

        ''' <summary>
        ''' Called from OnSerializing before the element's fields are written.
        ''' </summary>
        Protected Friend Overridable Sub OnSave()
        End Sub

        Protected Friend Overridable Sub OnPageSave()
        End Sub

        Protected Friend Overridable Sub OnPageInit()
        End Sub

        ''' <summary>
        ''' Empty in the base class.
        ''' </summary>
        Protected Friend Overridable Sub OnResizeEnd()
        End Sub

        ''' <summary>
        ''' Returns True only when LockDelete is False; otherwise the function falls through and
        ''' returns False. actualDeleteAction is False when the editor only asks whether the
        ''' element may be deleted, True when it is being deleted.
        ''' </summary>
        Protected Friend Overridable Function OnDelete(ByVal actualDeleteAction As Boolean) As Boolean
            If LockDelete = False Then
                Return True
            End If
        End Function

        ''' <summary>
        ''' Mode is not read in the base implementation. Order here: release bitmaps, recompute the
        ''' active-link flag, then register scripts with the page.
        ''' </summary>
        Protected Friend Overridable Sub OnPageBeforeRender(ByVal Mode As Page.EnuTypeRenderMode)
            Tools.Picture.CloseBitmap(Me)

            'Sprawdza czy jestêdefinicja ActiveLink zgodna z bierz¹cym dokumentem
            _ActiveLinkEventState = False
            ' The flag is reset to False above so the state from an earlier page cannot carry
            ' over. It becomes True at the first active link whose site path equals the page's
            ' DataPagePath, and the loop stops there. Empty site paths never match.
            For Each Link As LinksManager.Link In StylesSkin.ActiveLinks
                Dim lnk = Link.GetSitePath(Nothing)
                If Not String.IsNullOrEmpty(lnk) AndAlso lnk.Equals(Page.DataPagePath) Then _ActiveLinkEventState = True : Exit For
            Next

            'DefaultScript z modelu pochodz¹cy z strony
            For Each mDefScrpt As EnuSharedScript In SharedScripts
                ' Shared scripts are buffered by AddSharedScripts and handed to the page's
                ' ScriptManager only here, at render time.
                Page.ScriptManager.AddSharedScriptFile(mDefScrpt)
            Next

            'ExternalScripts
            For Each Link As LinksManager.Link In ExternalScripts
                ' The link type picks the script kind. Link types other than ElementJs, ElementCss
                ' and ElementPhp are skipped. The same relative link is passed as both of the
                ' first two arguments.
                Select Case Link.GetLinkType(Nothing)
                    Case LinksManager.Link.EnuLinkType.ElementJs
                        Page.ScriptManager.AddScriptFile(Link.GetRelativeLink(Page, Page.Culture), Link.GetRelativeLink(Page, Page.Culture), EnuScriptType.Javascript, Link.Version, Link.DebugPath)

                    Case LinksManager.Link.EnuLinkType.ElementCss
                        Page.ScriptManager.AddScriptFile(Link.GetRelativeLink(Page, Page.Culture), Link.GetRelativeLink(Page, Page.Culture), EnuScriptType.Css, Link.Version, Link.DebugPath)

                    Case LinksManager.Link.EnuLinkType.ElementPhp
                        Page.ScriptManager.AddScriptFile(Link.GetRelativeLink(Page, Page.Culture), Link.GetRelativeLink(Page, Page.Culture), EnuScriptType.Php, Link.Version, Link.DebugPath)
                End Select
            Next

        End Sub

        ''' <summary>
        ''' The base returns Nothing, meaning no new items.
        ''' </summary>
        Protected Friend Overridable Function OnFrmEditListOfAddNewItem(ByVal AddButton As Editors.EditListOfCommon.AddButton, ByVal SelectedNodeTag As Editors.EditListOfCommon.NodeTag) As List(Of Object)
            Return Nothing
        End Function

        ''' <summary>
        ''' Default editor configuration: one add button keyed "Default", plus the resource texts
        ''' for the form.
        ''' </summary>
        Protected Friend Overridable Function OnFrmEditListOfGetFormConfig() As Editors.EditListOfCommon.EditConfig
            Dim AddButtons As New List(Of Editors.EditListOfCommon.AddButton)
            AddButtons.Add(New Editors.EditListOfCommon.AddButton("Default", My.Resources.Text.Other._0032, Nothing))
            Dim mCtlEditListOfConfig As New Editors.EditListOfCommon.EditConfig(My.Resources.Text.Other._0033, My.Resources.Text.Other._0034, AddButtons)
            Return mCtlEditListOfConfig
        End Function

        ''' <summary>
        ''' Empty in the base class; overrides receive the data string.
        ''' </summary>
        Protected Friend Overridable Sub OnDataFromJs(ByVal Data As String)

        End Sub

#End Region

        ''' <summary>
        ''' True when the element's level differs from the page's current level, e.g. page
        ''' TemplateLevel 2 and element PageTemplateLevel 1. When they are equal the function ends
        ''' without Return and yields False.
        ''' </summary>
        Friend Function InTemplate() As Boolean
            If Page.TemplateLevel <> PageTemplateLevel Then Return True
        End Function


        ''' <summary>
        ''' Runs after the object graph is rebuilt. OnDeserialization is called on the zone and
        ''' template collections here so their contents can be read before OnOpen runs. If any step
        ''' throws, the error is reported with the element's name and ID and OnOpen is skipped.
        ''' </summary>
        <System.Runtime.Serialization.OnDeserialized()>
        Private Sub OnDeserialized(context As System.Runtime.Serialization.StreamingContext)
            Try
                StylesSkin.Element = Me
                StylesSkin.Zones.OnDeserialization(Nothing)
                Templates.Templates.OnDeserialization(Nothing)
            Catch ex As Exception
                OError.ShowUserError("03 3 0 02", Name, ID, "")
                Exit Sub
            Finally

            End Try

            OnOpen()
        End Sub

#Region "AddExternalScripts"

        ''' <summary>
        ''' Funkcja generuje link script PHP
        ''' </summary>
        ''' <param name="ScriptType"></param>
        ''' <param name="SourcePath">Œcie¿ka wzglêdna w folderze programu ( ZenleTro 3.6 )</param>
        ''' <param name="LinkPath">Œcie¿ka wzglêdna w strukturze plików dla strony OE ( \11\ a4f25244e8\5.php )</param>
        ''' <remarks></remarks>
        Protected Friend Sub AddExternalScripts(ByVal ScriptType As EnuScriptType, ByVal SourcePath As String, ByVal LinkPath As String)

            ' DebugPath is resolved against the grandparent of the startup folder: startup
            ' "C:\App\bin\Debug" and source "js\a.js" give "C:\App\js\a.js". SourcePath is
            ' resolved against the application base directory. Path.Combine returns a rooted
            ' SourcePath unchanged.
            Dim mLink As New LinksManager.Link
            Dim DebugPath As String = Path.Combine(System.IO.Directory.GetParent(Application.StartupPath).Parent.FullName, SourcePath)
            SourcePath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, SourcePath)

            mLink.DebugPath = DebugPath

            Select Case ScriptType
                Case EnuScriptType.Css
                    mLink.CreateAutoRessourceByFile(LinksManager.Link.EnuLinkType.ElementCss, SourcePath, LinkPath, 0, Nothing)

                Case EnuScriptType.Javascript
                    mLink.CreateAutoRessourceByFile(LinksManager.Link.EnuLinkType.ElementJs, SourcePath, LinkPath, 0, Nothing)

                Case EnuScriptType.Php
                    mLink.CreateAutoRessourceByFile(LinksManager.Link.EnuLinkType.ElementPhp, SourcePath, LinkPath, 0, Nothing)
            End Select

            ' Only buffered here. OnPageBeforeRender registers the link with the page's
            ' ScriptManager.
            ExternalScripts.Add(mLink)
        End Sub

        ''' <summary>
        ''' Unlike external and shared scripts, a script block goes to the page's ScriptManager
        ''' immediately, so Page must already be set.
        ''' </summary>
        Public Sub AddBlockScripts(ByVal ScriptBlock As ScriptBlock)
            Me.Page.ScriptManager.AddScriptBlock(Me, ScriptBlock)
        End Sub

        Protected Friend Sub AddSharedScripts(ByVal SharedScript As EnuSharedScript)
            ' The list does not check for duplicates.
            SharedScripts.Add(SharedScript)
        End Sub


#End Region

        ''' <summary>
        ''' Sprawdza czy dana strefa stylów posiada style w modelu lub elemencie
        ''' </summary>
        ''' <param name="ZoneName">Nazwa strefy stylów</param>
        ''' <returns>Return te jeœli styl jest aktywny</returns>
        Friend Function ZoneIsActive(ByVal ZoneName As ZenleTro.WebElement.StylesManager.StylesSkinBase.EnuBaseZoneName) As Boolean
            ' The page body, and any element of the edited page itself in editor mode, always get
            ' their zones. Otherwise a zone renders only when its default styles produce CSS in
            ' the element or in the skin's model. The ID compared here is the suffixed one.
            If String.Equals(ID, "XBody") Or (Page.RenderMode = Page.EnuTypeRenderMode.Editor And InTemplate() = False) Then Return True
            'Sprawdz style w elemencie
            If Not String.IsNullOrEmpty(StylesSkin.GetZone(ZoneName).BaseStylesDefault.ToCss(Page)) Then Return True
            'Sprawdz style w modelu
            If Not String.IsNullOrEmpty(StylesSkin.StylesSkinModel.GetZone(ZoneName).BaseStylesDefault.ToCss(Page)) Then Return True

            Return False
        End Function

#Region "Templates"

        ''' <summary>
        ''' Moves this element and, recursively, its template children to NewPage. NewParentID takes
        ''' the current ID first, so without WithID the children keep pointing at it.
        ''' </summary>
        Friend Overridable Sub UpdatePage(ByVal NewPage As Page, ByVal WithID As Boolean)
            Dim NewParentID As String = ID

            Me.Page = NewPage
            PageTemplateLevel = NewPage.TemplateLevel

            If WithID Then
                If ID = "XBody" Then
                    NewParentID = "XBody"
                Else
                    ' Every element except the body gets a fresh ID, and the loop below re-points
                    ' the children at it.
                    NewParentID = CreateNewID()
                End If

                If String.IsNullOrEmpty(Name) Then
                    ' An empty name falls back to the unique name; either way the page's
                    ' NewElementName produces the name that is then assigned.
                    Me.Name = NewPage.NewElementName(UniqueName)
                Else
                    Me.Name = NewPage.NewElementName(Me.Name)
                End If

                NewPage.UpdateElementLinksID(Me)
            End If

            ' Depth-first: each child's ParentID is set to this element's (possibly new) ID before
            ' the child processes its own children.
            For Each mElm As ElementBase In Templates.Elements
                mElm.ParentID = NewParentID
                mElm.UpdatePage(NewPage, WithID)
            Next

        End Sub

        ''' <summary>
        ''' GUID "3f2504e0-4f89-..." without hyphens starts "3f2504e04f", giving ID "WE3f2504e04f",
        ''' 12 characters. Uniqueness on the page is not checked here. The ID is stored and also
        ''' returned.
        ''' </summary>
        Friend Function CreateNewID() As String
            _ID = "WE" & Guid.NewGuid.ToString.Replace("-", "").Substring(0, 10)
            Return _ID
        End Function

        ''' <summary>
        ''' A template named "Main" gives "OECT_Main OECT"; an unknown name gives an empty string.
        ''' </summary>
        Protected Friend Function GetTemplateClass(ByVal Name As String) As String
            For Each T As String In Templates.Templates.Keys
                If T = Name Then Return "OECT_" & T & " OECT"
            Next
            Return String.Empty
        End Function

#End Region

        ''' <summary>
        ''' Name "DivContent" on element "WEab" gives "OESZ OESZ_DivContent OESZG_WEab", followed by
        ''' the event classes. In editor mode, for an element of the edited page whose zone is at
        ''' Advanced level, " OESZ_Adv" is added.
        ''' </summary>
        Protected Friend Function GetStyleZoneClass(ByVal Name As String) As String
            Dim mReturn = "OESZ OESZ_" & Name & " OESZG_" & ID & GetEventClass(Name)
            If Page.RenderMode = Page.EnuTypeRenderMode.Editor And InTemplate() = False Then
                Dim mStyleZone = StylesSkin.GetZone(Name)
                If mStyleZone IsNot Nothing AndAlso mStyleZone.Config.Level = StylesManager.StylesZone.EnuLevel.Advanced Then
                    mReturn &= " OESZ_Adv"
                End If
            End If

            Return mReturn
        End Function

#Region "Bitmap"
        ''' <summary>
        ''' Bitmaps are grouped by name, "DEFAULT" unless given. CloseBitmap releases one group or
        ''' one bitmap, while Dispose and OnPageBeforeRender release all of them.
        ''' </summary>
        Public Function OpenBitmap(ByVal FilePath As String, Optional ByVal GroupName As String = "DEFAULT") As OBitmap
            Return Tools.Picture.OpenBitmap2(Me, FilePath, GroupName)
        End Function

        Public Function OpenBitmap(ByVal FilePath As String, ByVal ResizeConfig As Tools.Picture.PictureResizeConfig, Optional ByVal GroupName As String = "DEFAULT") As OBitmap
            Return Tools.Picture.OpenBitmap2(Me, FilePath, ResizeConfig, GroupName)
        End Function

        Public Sub CloseBitmap(Optional ByVal GroupName As String = "DEFAULT")
            Tools.Picture.CloseBitmap(Me, GroupName)
        End Sub

        Public Sub CloseBitmap(ByVal OBitmap As OBitmap)
            Tools.Picture.CloseBitmap(Me, OBitmap)
        End Sub

#End Region
        ''' <summary>
        ''' Returns classes that each start with a space, so callers append the result directly.
        ''' Down styles add "d" classes and Over styles add "o" classes; the "G" variants are used
        ''' when the zone's config marks the event as global. An unknown zone gives an empty string.
        ''' </summary>
        Friend Function GetEventClass(ByVal Name As String) As String
            'Pobierz wszystkie style strefy dla wszystkich stanów
            Dim mZone = StylesSkin.GetZone(Name)
            If mZone Is Nothing Then Return String.Empty
            Dim mClass As String = String.Empty
            Dim StyleON1 = mZone.GetStyles("DEFAULT", StylesManager.StylesZone.EnuStyleState.Down).ToCss(Page)
            Dim StyleON2 = mZone.GetStyles("DEFAULT", StylesManager.StylesZone.EnuStyleState.Over).ToCss(Page)
            Dim StyleModelON1 As String = String.Empty
            Dim StyleModelON2 As String = String.Empty
            ' Model styles count as well, so a zone styled only in the model still gets its event
            ' classes.
            Dim mModelZone = StylesSkin.StylesSkinModel
            If mModelZone IsNot Nothing Then
                Dim mEModelZoneST = mModelZone.GetZone(Name)
                If mEModelZoneST IsNot Nothing Then
                    StyleModelON1 = mEModelZoneST.GetStyles("DEFAULT", StylesManager.StylesZone.EnuStyleState.Down).ToCss(Page)
                    StyleModelON2 = mEModelZoneST.GetStyles("DEFAULT", StylesManager.StylesZone.EnuStyleState.Over).ToCss(Page)
                End If
            End If

            ' Example: a non-global zone with Over styles only, outside editor mode and with no
            ' active link, yields " OEo". In editor mode an element of the edited page always gets
            ' both event classes.
            If (Page.RenderMode = Page.EnuTypeRenderMode.Editor And InTemplate() = False) Or Not String.IsNullOrEmpty(StyleON2) Or Not String.IsNullOrEmpty(StyleModelON2) Then
                If mZone.Config.GlobalEvent Then
                    mClass &= " OEGo"
                Else
                    mClass &= " OEo"
                End If
            End If

            If (Page.RenderMode = Page.EnuTypeRenderMode.Editor And InTemplate() = False) Or Not String.IsNullOrEmpty(StyleON1) Or Not String.IsNullOrEmpty(StyleModelON1) Then
                If mZone.Config.GlobalEvent Then
                    mClass &= " OEGd"
                Else
                    mClass &= " OEd"
                End If
            End If

            If _ActiveLinkEventState Then mClass &= " OE_ActiveLink"

            Return mClass
        End Function

        ''' <summary>
        ''' Zwraca ClassSkin dla elementu
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function GetSkinClass() As String
            Dim mClass As String = String.Empty
            If String.Equals(UniqueName, "XBody") Then
                If Page.TemplateXBodySkin.Contains(StylesSkin.ParentModelName) = False Then
                    mClass &= " OESK_XBody_" & StylesSkin.ParentModelName
                End If
                For Each nSkinName As String In Page.TemplateXBodySkin
                    mClass &= " OESK_XBody_" & nSkinName
                Next
            Else
                If Not String.IsNullOrEmpty(StylesSkin.ParentModelName) Then mClass = "OESK_" & StylesSkin.StylesSkinModel.ElementUniqueName & "_" & StylesSkin.ParentModelName
            End If
            Return mClass
        End Function

        ''' <summary>
        ''' Builds the outer div's class list in this order: "BaseDiv", the editor placement class,
        ''' "OE" plus the runtime type name, the skin classes, the BaseDiv event classes, then the
        ''' inline-block-break marker.
        ''' </summary>
        Private Function GetAllClass() As String
            Dim _res As String = "BaseDiv"
            If Page.RenderMode = Page.EnuTypeRenderMode.Editor Then
                If InTemplate() = True Then
                    _res = _res & " OEInTemplate"
                Else
                    _res = _res & " OEInMaster"
                End If
            End If

            _res &= " OE" & Me.GetType.Name

            Dim ClassSkin = GetSkinClass()
            If Not String.IsNullOrEmpty(ClassSkin) Then _res &= " " & GetSkinClass()

            _res &= GetEventClass(StylesManager.StylesSkinBase.EnuBaseZoneName.BaseDiv.ToString)
            ' RenderEndTag resets this flag, so it applies to one render only.
            If RenderInlineBlockBreak Then _res &= " OEInlineBlockBreak"
            Return _res
        End Function


        ''' <summary>
        ''' Collects the CSS of every public HtmlBlock-typed property for the current culture and
        ''' writes it into one style element. When no such property exists, nothing is written.
        ''' </summary>
        Friend Sub RenderCssHtmlBlock(ByVal writer As HtmlWriter)
            Dim mlst As New List(Of String)
            For Each prp As PropertyInfo In Me.GetType.GetProperties
                If prp.PropertyType.FullName = GetType(DataType.HtmlBlock).FullName Then
                    Dim mValue = CType(prp.GetValue(Me, Nothing), DataType.HtmlBlock)
                    ' Splitting on CR leaves the LF of each CRLF at the start of the next piece;
                    ' the Trim when writing removes it.
                    mlst.AddRange(mValue.CSS.GetValue(Page.Culture).Split(vbCr))
                End If
            Next

            If mlst.Count <= 0 Then Exit Sub

            writer.WriteBeginTag("style")
            writer.WriteAttribute("type", "text/css")
            writer.Write(HtmlTextWriter.TagRightChar)
            writer.WriteLine()

            For Each Line As String In mlst
                writer.WriteLine(Line.Trim)
            Next

            writer.WriteEndTag("style")
            writer.WriteLine()
        End Sub

        ''' <summary>
        ''' Zindex 5 on template level 2 gives 2005, so higher template levels stack above lower
        ''' ones as long as Zindex stays below 1000.
        ''' </summary>
        Friend Function ZindexRender() As Integer
            Return Zindex + (PageTemplateLevel * 1000)
        End Function

        ''' <summary>
        ''' Three cases. In editor mode, an element of the edited page gets an editable span whose
        ''' handlers use its ID. In editor mode, a template element gets only the optional class.
        ''' Outside editor mode, only the class attribute is written, onto whatever tag the caller
        ''' has open. OnlyProperty True adds attributes to the caller's open tag without opening or
        ''' closing a span.
        ''' </summary>
        Protected Friend Sub RenderBeginTextEdit(ByVal writer As HtmlWriter, ByVal PropertyName As String, ByVal NewLine As Boolean, Optional ByVal OnlyProperty As Boolean = False, Optional ByVal CssClass As String = "")
            If Page.RenderMode = Page.EnuTypeRenderMode.Editor Then
                If OnlyProperty = False Then writer.WriteBeginTag("span")
                If InTemplate() Then
                    If Not String.IsNullOrEmpty(CssClass) Then writer.WriteAttribute("class", CssClass)
                Else
                    writer.WriteAttribute("class", "OETextEdit OETextEdit_" & ID & " " & CssClass)
                    writer.WriteAttribute("contenteditable", "true")
                    writer.WriteAttribute("PropertyName", PropertyName)
                    writer.WriteAttribute("onmousedown", "return WEEdTextEdit.Down(this, '" & ID & "')")
                    writer.WriteAttribute("onmouseup", "return WEEdTextEdit.Up(this, '" & ID & "')")
                    writer.WriteAttribute("onpaste", "return false")
                    writer.WriteAttribute("onkeyup", "return WEEdTextEdit.KeyUp(this, '" & ID & "')")

                    If NewLine Then
                        writer.WriteAttribute("onkeydown", "return WEEdTextEdit.KeyDown(event,this,true)")
                    Else
                        writer.WriteAttribute("onkeydown", "return WEEdTextEdit.KeyDown(event,this,false)")

                    End If
                End If

                If OnlyProperty = False Then writer.Write(HtmlTextWriter.TagRightChar)
            Else
                If Not String.IsNullOrEmpty(CssClass) Then writer.WriteAttribute("class", CssClass)
            End If
        End Sub

        ''' <summary>
        ''' Writes the closing span whenever the render mode is Editor, whatever OnlyProperty was.
        ''' </summary>
        Protected Friend Sub RenderEndTextEdit(ByVal writer As HtmlWriter)
            If Page.RenderMode = Page.EnuTypeRenderMode.Editor Then
                writer.WriteEndTag("span")
            End If
        End Sub

        ''' <summary>
        ''' A separator div precedes each template line and one follows the last. So n lines give n
        ''' + 1 separators, and an empty template gives one. With activateWrapperInsideLines the
        ''' elements of each line are put in a div carrying the line's class.
        ''' </summary>
        Public Overridable Sub RenderTemplate(ByVal writer As HtmlWriter, ByVal TemplateName As String, Optional ByVal activateWrapperInsideLines As Boolean = False)
            ' Templates(TemplateName) must name an existing template. Each element's TemplateLine
            ' is set just before it renders.
            For Each mLine As TemplateLine In Templates(TemplateName).TemplateLines
                writer.WriteBeginTag("div")
                writer.WriteAttribute("class", "XBodyLineSeparator")
                writer.Write(HtmlTextWriter.TagRightChar)
                writer.WriteEndTag("div")
                If activateWrapperInsideLines Then
                    writer.WriteOpenTag("div")
                    writer.WriteAttribute("class", GetClassTemplateLine(mLine))
                    writer.WriteCloseTag()
                End If
                For Each mElement As ElementBase In mLine.Elements
                    mElement.TemplateLine = mLine
                    mElement.Render(writer)
                Next
                If activateWrapperInsideLines Then writer.WriteEndTag("div", False)
            Next
            writer.WriteBeginTag("div")
            writer.WriteAttribute("class", "XBodyLineSeparator")
            writer.Write(HtmlTextWriter.TagRightChar)
            writer.WriteEndTag("div")
        End Sub

#Region "Render"

        Protected Friend Sub RenderBeginTag(ByVal writer As HtmlWriter)
            RenderBeginTag(writer, Nothing)
        End Sub

        Protected Friend Sub RenderBeginTag(ByVal writer As HtmlWriter, ByVal LinkClick As LinksManager.Link)
            RenderBeginTag(writer, LinkClick, "", "")
        End Sub

        ''' <summary>
        ''' Same with extra inline style for the element div and extra classes after its own.
        ''' </summary>
        Protected Friend Sub RenderBeginTag(ByVal writer As HtmlWriter, ByVal style As String, ByVal cssClass As String)
            RenderBeginTag(writer, Nothing, style, cssClass)
        End Sub

        ''' <summary>
        ''' Opens two levels and raises Indent by two: the outer element div and the content div.
        ''' RenderEndTag must follow to close both and lower Indent again. The HTML comment is left
        ''' out in Export mode.
        ''' </summary>
        Protected Friend Sub RenderBeginTag(ByVal writer As HtmlWriter, ByVal LinkClick As LinksManager.Link, ByVal style As String, ByVal cssClass As String)
            writer.WriteLine()
            If Page.RenderMode <> Page.EnuTypeRenderMode.Export Then writer.WriteLine("<!-- Element : [" & Name & " (" & ID & ")], LayerLevel : [" & Me.PageTemplateLevel & "] -->")
            writer.WriteBeginTag("div")
            writer.WriteAttribute("id", ID)
            If String.IsNullOrEmpty(cssClass) Then
                writer.WriteAttribute("class", GetAllClass)
            Else
                writer.WriteAttribute("class", GetAllClass() & " " & cssClass)
            End If
            ' Zindex 3 on level 1 with style "width:10px" gives "z-index:1003;width:10px".
            If Zindex > 0 Then style = "z-index:" & ZindexRender() & If(String.IsNullOrEmpty(style), "", ";" & style)
            If Not String.IsNullOrEmpty(style) Then writer.WriteAttribute("style", style)

            If ElmBaseTitle.IsEmpty = False Then writer.WriteAttribute("title", ElmBaseTitle.GetValue(Page.Culture))
            If LinkClick IsNot Nothing Then writer.WriteOnClickLinkAttribute(Me, LinkClick, True, "Current")

            ' Scripts registered by CreateEvent are written as attributes outside editor mode
            ' only.
            If ElementInfo.JSEvents IsNot Nothing And Page.RenderMode <> Page.EnuTypeRenderMode.Editor Then
                For Each Evnt As KeyValuePair(Of String, String) In ElementInfo.JSEvents
                    writer.WriteAttribute(Evnt.Key, Evnt.Value)
                Next
            End If

            writer.Write(HtmlTextWriter.TagRightChar)
            writer.WriteLine()
            writer.Indent += 1

            RenderCssHtmlBlock(writer)

            'RenderZone Div 4P
            If ZoneIsActive(StylesManager.StylesSkinBase.EnuBaseZoneName.DivLeft1) Then
                ' Each left zone, DivLeft1 to DivLeft4, becomes an empty div before the content
                ' div, and only when ZoneIsActive is true for it.
                writer.WriteBeginTag("div")
                writer.WriteAttribute("class", GetStyleZoneClass("DivLeft1"))
                writer.Write(HtmlTextWriter.TagRightChar)
                writer.WriteEndTag("div")
                writer.WriteLine()
            End If

            If ZoneIsActive(StylesManager.StylesSkinBase.EnuBaseZoneName.DivLeft2) Then
                writer.WriteBeginTag("div")
                writer.WriteAttribute("class", GetStyleZoneClass("DivLeft2"))
                writer.Write(HtmlTextWriter.TagRightChar)
                writer.WriteEndTag("div")
                writer.WriteLine()
            End If

            If ZoneIsActive(StylesManager.StylesSkinBase.EnuBaseZoneName.DivLeft3) Then
                writer.WriteBeginTag("div")
                writer.WriteAttribute("class", GetStyleZoneClass("DivLeft3"))
                writer.Write(HtmlTextWriter.TagRightChar)
                writer.WriteEndTag("div")
                writer.WriteLine()
            End If

            If ZoneIsActive(StylesManager.StylesSkinBase.EnuBaseZoneName.DivLeft4) Then
                writer.WriteBeginTag("div")
                writer.WriteAttribute("class", GetStyleZoneClass("DivLeft4"))
                writer.Write(HtmlTextWriter.TagRightChar)
                writer.WriteEndTag("div")
                writer.WriteLine()
            End If

            'RenderZone Div 4
            writer.WriteBeginTag("div")
            ' The content div stays open here; RenderEndTag closes it.
            writer.WriteAttribute("class", GetStyleZoneClass("DivContent"))
            writer.Write(HtmlTextWriter.TagRightChar)
            writer.WriteLine()
            writer.Indent += 1
        End Sub

        ''' <summary>
        ''' Podczas zapisu wyzwala zdarzenie Serialise
        ''' </summary>
        ''' <param name="context"></param>
        ''' <remarks></remarks>
        <OnSerializing()> Private Sub OnSerializing(ByVal context As StreamingContext)
            ' An exception in OnSave is reported with the element's name and ID and then
            ' swallowed, so serialization goes on with the fields as they are.
            Try
                'Podczas serializowania zrzuæ wszystkie dane dla pól które s¹ w cache
                OnSave()
            Catch ex As Exception
                OError.ShowUserError("03 3 0 01", Name, ID, "")
                Exit Sub
            Finally

            End Try


        End Sub

        ''' <summary>
        ''' The base draws only the empty frame, and only in editor mode; other modes write nothing.
        ''' </summary>
        Protected Friend Overridable Sub Render(ByVal writer As HtmlWriter)
            If Page.RenderMode = Page.EnuTypeRenderMode.Editor Then
                RenderBeginTag(writer)
                RenderEndTag(writer)
            Else

            End If
        End Sub

        ''' <summary>
        ''' Order mirrors RenderBeginTag: close the content div, write any active right zones
        ''' DivRight1 to DivRight4, then close the outer div. The two Indent decrements undo the two
        ''' increments.
        ''' </summary>
        Protected Friend Sub RenderEndTag(ByVal writer As HtmlWriter)
            writer.Indent -= 1
            writer.WriteLine()
            writer.WriteEndTag("div")
            writer.WriteLine()

            'RenderZone Div 4
            If ZoneIsActive(StylesManager.StylesSkinBase.EnuBaseZoneName.DivRight1) Then
                writer.WriteBeginTag("div")
                writer.WriteAttribute("class", GetStyleZoneClass("DivRight1"))
                writer.Write(HtmlTextWriter.TagRightChar)
                writer.WriteEndTag("div")
                writer.WriteLine()
            End If

            If ZoneIsActive(StylesManager.StylesSkinBase.EnuBaseZoneName.DivRight2) Then
                writer.WriteBeginTag("div")
                writer.WriteAttribute("class", GetStyleZoneClass("DivRight2"))
                writer.Write(HtmlTextWriter.TagRightChar)
                writer.WriteEndTag("div")
                writer.WriteLine()
            End If

            If ZoneIsActive(StylesManager.StylesSkinBase.EnuBaseZoneName.DivRight3) Then
                writer.WriteBeginTag("div")
                writer.WriteAttribute("class", GetStyleZoneClass("DivRight3"))
                writer.Write(HtmlTextWriter.TagRightChar)
                writer.WriteEndTag("div")
                writer.WriteLine()
            End If

            If ZoneIsActive(StylesManager.StylesSkinBase.EnuBaseZoneName.DivRight4) Then
                writer.WriteBeginTag("div")
                writer.WriteAttribute("class", GetStyleZoneClass("DivRight4"))
                writer.Write(HtmlTextWriter.TagRightChar)
                writer.WriteEndTag("div")
                writer.WriteLine()
            End If

            writer.Indent -= 1
            writer.WriteEndTag("div")
            writer.WriteLine()

            ' The flag is for this render only (GetAllClass read it for the element div).
            RenderInlineBlockBreak = False
            OnAfterEndRender()
        End Sub

#End Region

        ''' <summary>
        ''' Renderuje Html do Stringa
        ''' </summary>
        ''' <param name="Mode">Ustawienie jakie elementy maj¹ zostaæ wyrenderowane </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function ToHtml(ByVal Mode As Page.EnuTypeRenderMode) As String
            ' The HTML is written through an HtmlWriter over a StringWriter into this builder.
            ' OnPageBeforeRender runs before Render so the scripts and the active-link flag are
            ' current.
            Dim _sb As New StringBuilder
            Dim _sw As New StringWriter(_sb)
            Dim _w As New HtmlWriter(_sw)

            Page.RenderMode = Page.EnuTypeRenderMode.Editor
            OnPageBeforeRender(Mode)
            Render(_w)

            Return _sb.ToString
        End Function

        Public Overrides Function ToString() As String
            Return Name
        End Function

#Region "Attributes"

        Public Sub LiveUpdate(ByVal UpdateMode As Attributes.PageUpdateMode.EnuUpdateMode)

        End Sub

#End Region

#Region "FindAllPropertyWithLink"
        ''' <summary>
        ''' Pairs a field with the object that owns it, so a caller can read or replace the link
        ''' through FieldInfo.GetValue and SetValue on PropertyObject.
        ''' </summary>
        Public Class ElementProperty
            Private _FieldInfo As FieldInfo
            Friend ReadOnly Property FieldInfo As FieldInfo
                Get
                    Return _FieldInfo
                End Get
            End Property

            Private _PropertyInfo As PropertyInfo

            Private _PropertyObject As Object

            Friend ReadOnly Property PropertyObject As Object
                Get
                    Return _PropertyObject
                End Get
            End Property

            Public Sub New(ByVal FieldInfo As FieldInfo, ByVal PropertyObject As Object)
                _FieldInfo = FieldInfo
                _PropertyObject = PropertyObject
            End Sub

        End Class

        Public Function FindAllPropertyWithLink() As List(Of ElementProperty)
            Return FindAllPropertyWithLink(Me, Nothing)
        End Function

        ''' <summary>
        ''' Walks fields recursively and collects every field whose type is a Link, a List(Of Link)
        ''' or a Dictionary(Of String, Link). GetFields with NonPublic does not return private
        ''' fields declared in base classes, so for a subclass instance the private fields of
        ''' ElementBase are not visited.
        ''' </summary>
        Private Function FindAllPropertyWithLink(ByVal StartObject As Object, Optional ByVal ListPropertyInfo As List(Of ElementProperty) = Nothing) As List(Of ElementProperty)
            If ListPropertyInfo Is Nothing Then ListPropertyInfo = New List(Of ElementProperty)

            For Each Fld As FieldInfo In StartObject.GetType.GetFields(System.Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                ' A link field is recorded even when its value is Nothing; the Nothing check below
                ' only stops further descent.
                If Fld.FieldType Is GetType(LinksManager.Link) Or Fld.FieldType Is GetType(List(Of LinksManager.Link)) Or
                   Fld.FieldType Is GetType(Dictionary(Of String, LinksManager.Link)) Then
                    ListPropertyInfo.Add(New ElementProperty(Fld, StartObject))

                End If

                Dim FldProp = Fld.GetValue(StartObject)
                If FldProp Is Nothing Then Continue For

                ' Fields marked ContainsLinks are searched further. For a list, each non-null item
                ' is searched; for any other type, the value itself is. LocalizableHtml fields are
                ' searched without the attribute.
                Dim Attr() As ZenleTro.WebElement.Common.Attributes.ContainsLinks = Fld.GetCustomAttributes(GetType(ZenleTro.WebElement.Common.Attributes.ContainsLinks), False)
                If Attr.Length > 0 Then
                    ' The match is on the type name, so any List(Of T) counts. Other collections,
                    ' such as arrays or dictionaries, are searched as a single object.
                    If Fld.FieldType.ToString.StartsWith("System.Collections.Generic.List") Then
                        For Each Col In CType(Fld.GetValue(StartObject), System.Collections.IEnumerable)
                            If Col Is Nothing Then Continue For
                            FindAllPropertyWithLink(Col, ListPropertyInfo)
                        Next
                    Else
                        FindAllPropertyWithLink(FldProp, ListPropertyInfo)
                    End If
                Else
                    If Fld.FieldType Is GetType(DataType.LocalizableHtml) Then
                        FindAllPropertyWithLink(FldProp, ListPropertyInfo)
                    End If
                End If


            Next

            Return ListPropertyInfo

        End Function


#End Region
    End Class

End Namespace
