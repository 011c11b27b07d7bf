' Keeps a page's integrations with external content systems, moves links between the page's
' elements and its LinksPage, and loads its chain of page templates. Integrations are
' IntegratedPage entries keyed by system name, and only activated entries add code or editor info.
' Link syncing has three modes: Export rebuilds LinksPage from every element, style skin, external
' script and the template link; Import swaps each element link for the LinksPage link with the
' same ID; UpdateID gives links new IDs. Loading a template deserializes its file, initializes it
' against the top page, and merges its cached elements into that page's template cache under keys
' that do not collide.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports Microsoft.Ajax.Utilities

Namespace WebElement
<Serializable>
Partial Public NotInheritable Class Page
    Implements IDisposable
#Region "Properties"
    ''' <summary>
    ''' Backing field for DB; it stays Nothing until the getter first reads it.
    ''' </summary>
    Private _DB As PageDynStructure
    ''' <summary>
    ''' Created lazily with this page as owner, so a read never returns Nothing; setting Nothing
    ''' makes the next read build a fresh instance.
    ''' </summary>
    <Browsable(False)> Public Property DB As PageDynStructure
        Get
            If _DB Is Nothing Then
                _DB = New PageDynStructure(Me)
            End If
            Return _DB
        End Get
        Set(ByVal value As PageDynStructure)
            _DB = value
        End Set
    End Property
    ''' <summary>True if adding element (call from PageDynStructure.cs)</summary>
    Private _AddingElementsDuringUnpack As Boolean
    <Browsable(False)> Public Property AddingElementsDuringUnpack As Boolean
        Get
            Return _AddingElementsDuringUnpack
        End Get
        Set(ByVal value As Boolean)
            _AddingElementsDuringUnpack = value
        End Set
    End Property

    ''' <summary>
    ''' Created on demand by IntegratedPages; the order of the list is the order in which
    ''' integration code is concatenated.
    ''' </summary>
    Private _IntegratedPages As Generic.List(Of zenleTro.Integration.IntegratedPage)
    Private _LastDefaultCulture As String

    ''' <summary>Page culture. Use only before rendering. During rendering this is client culture. If write code in PHP use the functions WEGetCultureWebSite() or WEGetCultureEditor()</summary>
    <System.NonSerialized> Private _Culture As String
    ''' <summary>Render mode of the page</summary>
    <System.NonSerialized> Private _RenderMode As EnuTypeRenderMode
    <System.NonSerialized> Private _RenderSubMode As EnuTypeRenderSubMode

    ''' <summary>Manage all script types in the page</summary>
    <System.NonSerialized> Private _ScriptManager As Common.ScriptManager
#End Region
#Region "Variables and page data"

    ''' <summary>Path of this page (directory and file name)</summary>
    Private _DataPagePath As String
    ''' <summary>Collection of page titles (int this site) used in this web</summary>
    Private _Title As DataType.LocalizableString
    ''' <summary>If true the pages using this template inherits page title</summary>
    Private _TitlePagesTemplatesInherits As Boolean
    ''' <summary>Collection of the description text</summary>
    Private _Description As DataType.LocalizableString
    ''' <summary>Collection of the keywords</summary>
    Private _Keywords As DataType.LocalizableString

    ''' <summary>Used for Home page</summary>
    Private _KeywordsHomeNotInherits As Boolean

    ''' <summary>Collection of other meta tags[tag, content]. LocalizableHtml can have links</summary>
    Private _MetaTags As Generic.Dictionary(Of String, DataType.LocalizableString)

    ''' <summary>Always show links at top of the page</summary>
    Private _AlwaysOnLinkTop As Boolean

    Private _GridWidth As Integer
    Private _GridHeight As Integer


    ''' <summary>Page body</summary>
    Private _XBody As zenleTro.Elements.PageXbody

    ''' <summary>Generate Templates and Partial Code files</summary>
    Private _Templates As Common.Templates

    ''' <summary>Serial number</summary>
    Private _Serial As String
    ''' <summary>Link to the page template of this page</summary>
    Private _PageTemplateLink As LinksManager.Link

    ''' <summary>
    ''' Checked by DynRenderAddPhpBlock and OnEndRender_AddIntegrationCode, which emit PHP only when
    ''' this is Php.
    ''' </summary>
    Private _ServerSiteScripting As EnuServerSiteScripting
    Private _UsersScriptsOrder As Generic.Dictionary(Of String, Integer)

#End Region
#Region "Variables and data not saved"
    ''' <summary>
    ''' Target of Export, where it is cleared and refilled, and source of Import, where elements
    ''' take its link instances by ID.
    ''' </summary>
    <System.NonSerialized> Private _LinksPage As LinksManager.LinksPage

    <System.NonSerialized> Private _IsDefaultPage As Boolean

    ''' <summary>Page template of this page</summary>
    <System.NonSerialized> Private _PageTemplate As Page
    ''' <summary>True if page is template page (is use in other pages)</summary>
    <System.NonSerialized> Private _IsTemplate As Boolean
    ''' <summary>Page skin also in template pages. Use to calculate the skin of this page</summary>
    <System.NonSerialized> Private _TemplateXBodySkin As Generic.List(Of String)

    ''' <summary>Cache of all elements in this page (use only before rendering start)</summary>
    <System.NonSerialized> Private _ElementsCache As Generic.Dictionary(Of String, Elements.ElementBase)
    ''' <summary>Cache of all elements template in this page (use only before rendering start)</summary>
    <System.NonSerialized> Private _ElementsTemplatesCache As Generic.Dictionary(Of String, Elements.ElementBase)

    ''' <summary>Buffer JS variable file</summary>
    <System.NonSerialized> Private _BufferVarJS As String

    ''' <summary>Temp data for render of anchors</summary>
    <System.NonSerialized> Private _Anchors As Generic.Dictionary(Of String, Elements.ElementBase)
    ''' <summary>ID of render element that have ID start with same ID</summary>
    <System.NonSerialized> Private _ConflictsID As Generic.Dictionary(Of String, String)
#End Region
    <System.NonSerialized> Private _CodeMinifier As Minifier

    <System.NonSerialized> Private _MediaKey As String

    Private Const OECODE_COMPRESS As String = "<!--OECODE-COMPRESS_"
    Private Const OECODE_COMPRESS_END As String = "<!--OECODE-COMPRESS-END_"

    Private Shared regexpFixEmptyLines As Regex = Nothing

#Region "include Page"
#Region " Partial render dynamic "
    ''' <summary>Create js var file ONLY for bind</summary>
    ''' <param name="AllElements">List of rendered elements</param>
    Friend Sub DynReRenderVarFiles(ByVal AllElements As Generic.List(Of Elements.ElementBase))
        RenderVarPhpToFile(AllElements)
    End Sub
    ''' <summary>
    ''' In any scripting mode other than Php, the code is silently dropped and the writer is left
    ''' untouched.
    ''' </summary>
    Friend Sub DynRenderAddPhpBlock(ByVal writer As Common.HtmlWriter, ByVal Code As String, Optional ByVal endWithLineBreak As Boolean = True)
        If ServerSiteScripting = EnuServerSiteScripting.Php Then
            writer.WritePhpBlock(Code, endWithLineBreak)
        End If
    End Sub
#End Region
#Region " Integration "
    ''' <summary>
    ''' Lazy creation means callers can enumerate or index the list without first testing it for
    ''' Nothing.
    ''' </summary>
    Friend ReadOnly Property IntegratedPages As Generic.List(Of zenleTro.Integration.IntegratedPage)
        Get
            If _IntegratedPages Is Nothing Then
                _IntegratedPages = New Generic.List(Of zenleTro.Integration.IntegratedPage)
            End If
            Return _IntegratedPages
        End Get
    End Property

    ''' <summary>
    ''' An index at or past the end gives Nothing instead of an exception; with two entries, index 2
    ''' returns Nothing.
    ''' </summary>
    Friend ReadOnly Property IntegratedPage(Optional ByVal index As Integer = 0) As zenleTro.Integration.IntegratedPage
        Get
            If IntegratedPages.Count <= index Then
                Return Nothing
            End If
            Return IntegratedPages(index)
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing when no entry carries the given system name.
    ''' </summary>
    Friend ReadOnly Property IntegratedPageOfSystem(ByVal systemName As String) As zenleTro.Integration.IntegratedPage
        Get
            Dim index As Integer = GetIntegratePageIndexBySystemName(systemName)
            If index < 0 Then
                Return Nothing
            End If
            Return IntegratedPages(index)
        End Get
    End Property

    ''' <summary>
    ''' True as soon as one entry is activated; an empty list gives False.
    ''' </summary>
    Friend ReadOnly Property IntegrationIsActive As Boolean
        Get
            For Each integrated As zenleTro.Integration.IntegratedPage In IntegratedPages
                If integrated.Activated Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Uses a case-sensitive String.Equals and returns the first match. Nothing entries are skipped
    ''' but still counted, so the result is a true list position; -1 means not found.
    ''' </summary>
    Friend Function GetIntegratePageIndexBySystemName(ByVal systemName As String) As Integer
        Dim index As Integer = 0
        For Each integrated As zenleTro.Integration.IntegratedPage In IntegratedPages
            If integrated IsNot Nothing AndAlso String.Equals(integrated.SystemName, systemName) Then
                Return index
            End If
            index += 1
        Next
        Return -1
    End Function

    ''' <summary>
    ''' An entry whose system name is already present is replaced in place and keeps its position;
    ''' otherwise it is appended. LinksPage is synced and the entry loaded only after the list has
    ''' changed, while a Nothing entry or an empty system name does nothing at all.
    ''' </summary>
    Friend Sub IntegratePage(ByVal ip As zenleTro.Integration.IntegratedPage)
        If ip IsNot Nothing Then
            Dim systemName As String = ip.SystemName
            If Not String.IsNullOrEmpty(systemName) Then
                Dim index As Integer = GetIntegratePageIndexBySystemName(systemName)
                If index >= 0 Then
                    IntegratedPages(index) = ip
                Else
                    IntegratedPages.Add(ip)
                End If
                LinksPage.Integration_SyncFromPage(Me)
                ip.Load()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The argument is converted with CStr before lookup; only the first matching entry is removed,
    ''' and an unknown name is a no-op.
    ''' </summary>
    Friend Sub RemoveIntegratedPage(ByVal systemName As Object)
        Dim index As Integer = GetIntegratePageIndexBySystemName(CStr(systemName))
        If index >= 0 Then
            IntegratedPages.RemoveAt(index)
        End If
    End Sub

    ''' <summary>
    ''' pageCode is ByRef so the PHP init code can be prepended to it; this happens only for a PHP
    ''' export with the OC database feature on.
    ''' </summary>
    Private Sub OnEndRender_AddIntegrationCode(ByRef pageCode As String, Optional ByVal allElements As Generic.List(Of Elements.ElementBase) = Nothing)
        If zenleTro.DB.DBElem.WEDynamic.DBFunctionalityOC AndAlso RenderMode = EnuTypeRenderMode.Export AndAlso ServerSiteScripting = EnuServerSiteScripting.Php Then
            Dim code As String = AddCMSIntegrationCode(zenleTro.Integration.IntegratedPage.EnuIntegrationRenderParts.PHPInitCode, allElements, Nothing)
            If Not String.IsNullOrEmpty(code) Then
                pageCode = code & pageCode
            End If
        End If
    End Sub

    ''' <summary>
    ''' Concatenates the code of each activated entry in list order. The text is written to writer
    ''' only when both exist, and it is returned either way, so callers may use the result alone.
    ''' </summary>
    Private Function AddCMSIntegrationCode(ByVal codeType As zenleTro.Integration.IntegratedPage.EnuIntegrationRenderParts, Optional ByVal allElements As Generic.List(Of Elements.ElementBase) = Nothing, Optional ByVal writer As Common.HtmlWriter = Nothing) As String
        Dim code As String = ""
        For Each integrated As zenleTro.Integration.IntegratedPage In IntegratedPages
            If integrated IsNot Nothing AndAlso integrated.Activated Then
                code &= integrated.AddCMSIntegrationCode(codeType, RenderMode, allElements)
            End If
        Next
        If writer IsNot Nothing AndAlso Not String.IsNullOrEmpty(code) Then
            writer.WriteInlineText(code)
        End If
        Return code
    End Function

    ''' <summary>
    ''' Appends a JS variable declaration to infoCode, and only in editor mode with at least one
    ''' active integration; otherwise infoCode is left unchanged.
    ''' </summary>
    Public Sub AddIntegrationInfoJS(ByRef infoCode As String)
        If RenderMode = EnuTypeRenderMode.Editor AndAlso IntegrationIsActive Then
            Dim json As String = zenleTro.DB.DBTools.JSONFromObj(GetIntegrationInfoForJS())
            infoCode = infoCode & vbCrLf & "var WEInfoIntegration = " & json & ";"
        End If
    End Sub

    ''' <summary>
    ''' Single quotes are escaped because the JSON is placed inside a single-quoted JS string
    ''' literal.
    ''' </summary>
    Public Sub SendIntegrationInfoToJS()
        Dim json As String = zenleTro.DB.DBTools.JSONFromObj(GetIntegrationInfoForJS())
        BaseForm.CurrentFrmPageEdit.ToJS.ExecJs("WEEdFromVB.SetIntegrationInfo('" & json.Replace("'", "\'") & "')")
    End Sub

    ''' <summary>
    ''' Builds the editor payload with three sections: page holds the serial, the title in the
    ''' current culture and the CMS list; systems maps each system name to its variant info;
    ''' elements maps each integrated block ID to its info. The nested assignments go through Object
    ''' values, so they are late bound.
    ''' </summary>
    Private Function GetIntegrationInfoForJS() As Generic.Dictionary(Of String, Object)
        Dim info As New Generic.Dictionary(Of String, Object)
        info("page") = New Generic.Dictionary(Of String, Object)
        info("systems") = New Generic.Dictionary(Of String, Object)
        info("elements") = New Generic.Dictionary(Of String, Object)
        info("page")("serial") = Serial
        info("page")("title") = Title.GetValue(Culture)
        Dim systemNames As New Generic.List(Of String)
        Dim integrated As zenleTro.Integration.IntegratedPage
        Dim pageVariant As zenleTro.Integration.PageVariant
        Dim variantInfo As Generic.Dictionary(Of String, Object)
        Dim allElements As Generic.List(Of Elements.ElementBase)
        For Each integrated In IntegratedPages
            If integrated.Activated AndAlso integrated.ParentSystem IsNot Nothing Then
                pageVariant = integrated.CurrentVariant
                If pageVariant IsNot Nothing Then
                    systemNames.Add(integrated.ParentSystem.Name)
                    variantInfo = pageVariant.GetInfoForJS()
                    info("systems")(integrated.ParentSystem.Name) = variantInfo
                    ' The element scan runs again for each qualifying system, but each pass writes
                    ' the same block IDs, so the result is the same as a single pass.
                    allElements = GetElementsCache(False)
                    For Each element As Elements.ElementBase In allElements
                        If TypeOf element Is zenleTro.Integration.Elements.WEIntegratedBlockDBG Then
                            Dim block As zenleTro.Integration.Elements.WEIntegratedBlockDBG = CType(element, zenleTro.Integration.Elements.WEIntegratedBlockDBG)
                            info("elements")(block.ID) = block.GetInfoForJS()
                        End If
                    Next
                End If
            End If
        Next
        ' listCMS is set only when at least one activated system has a current variant; it is the
        ' names merged with a comma separator.
        If systemNames.Count > 0 Then
            info("page")("listCMS") = zenleTro.DB.DBTools.StrMergeList(systemNames, ",")
        End If
        Return info
    End Function
#End Region
#Region " Links "
    ''' <summary>
    ''' Export mode: LinksPage is rebuilt from the links held by the elements.
    ''' </summary>
    Friend Sub UpdateLinksPageFromElements()
        UpdateLinksPage(EnuModeUpdateLinksPage.Export)
    End Sub

    ''' <summary>
    ''' Import mode: element links are replaced by the LinksPage instances that share their IDs.
    ''' </summary>
    Friend Sub UpdateElementsLinksFromLinksPage()
        UpdateLinksPage(EnuModeUpdateLinksPage.Import)
    End Sub

    ''' <summary>
    ''' Gives new IDs to the links of a single element, for example after it has been copied.
    ''' </summary>
    Friend Sub UpdateElementLinksID(ByVal element As Elements.ElementBase)
        UpdateElementLinks(element, EnuModeUpdateLinksPage.UpdateID)
    End Sub

    ''' <summary>
    ''' Matches on the exact field type, so only fields declared as Link, List(Of Link) or
    ''' Dictionary(Of String, Link) are handled; subtypes and other collections are ignored.
    ''' </summary>
    Private Sub UpdateLinksFromElementPropertyList(ByVal listElementProperty As Generic.List(Of Elements.ElementBase.ReflectElementProperty), ByVal modeUpdateLinksPage As EnuModeUpdateLinksPage, Optional ByVal elementID As String = Nothing)
        For Each elementProperty As Elements.ElementBase.ReflectElementProperty In listElementProperty
            If elementProperty.FieldInfo.FieldType Is GetType(Generic.Dictionary(Of String, LinksManager.Link)) Then
                UpdatePropertyDictionaryOfStringLink(elementID, elementProperty, modeUpdateLinksPage)
            End If
            If elementProperty.FieldInfo.FieldType Is GetType(LinksManager.Link) Then
                UpdatePropertyLink(elementID, elementProperty, modeUpdateLinksPage)
            End If
            If elementProperty.FieldInfo.FieldType Is GetType(Generic.List(Of LinksManager.Link)) Then
                UpdatePropertyListOfLink(elementID, elementProperty, modeUpdateLinksPage)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The element is told first, then its reflected link fields and its own skin are synced. The
    ''' styles model found for the element is also exported, but only in Export mode, and external
    ''' scripts come last.
    ''' </summary>
    Private Sub UpdateElementLinks(ByVal element As Elements.ElementBase, ByVal modeUpdateLinksPage As EnuModeUpdateLinksPage)
        element.OnBeginSyncLinks(modeUpdateLinksPage)
        Dim listElementProperty As Generic.List(Of Elements.ElementBase.ReflectElementProperty) = element.ReflectFindAllPropertyWithLink()
        UpdateLinksFromElementPropertyList(listElementProperty, modeUpdateLinksPage, element.ID)
        UpdateStylesLink(element.ID, element.StylesSkin, modeUpdateLinksPage)
        Dim model As StylesManager.StylesSkinModel = zenleTro.Tools.Common.MemoryElements.CurrentStylesModels.FindModel(element.UniqueName, element.StylesSkin.ParentModelName, StylesManager.StylesSkinModel.MType.None)
        If model IsNot Nothing And modeUpdateLinksPage = EnuModeUpdateLinksPage.Export Then
            UpdateStylesLink(element.ID, model, EnuModeUpdateLinksPage.Export)
        End If
        UpdateElementBaseExternalScripts(element, modeUpdateLinksPage)
    End Sub

    ''' <summary>
    ''' Export clears Links and the model cache first, so each export rebuilds them from scratch.
    ''' The template link and the database links are handled after all elements, and the database
    ''' links only in Export or Import, never in UpdateID.
    ''' </summary>
    Private Sub UpdateLinksPage(ByVal modeUpdateLinksPage As EnuModeUpdateLinksPage)
        If modeUpdateLinksPage = EnuModeUpdateLinksPage.Export Then
            LinksPage.Links.Clear()
            LinksPage.StylesSkinModelsCache.Clear()
        End If
        Dim allElements As Generic.List(Of Elements.ElementBase) = GetElementsCache(False)
        For Each element As Elements.ElementBase In allElements
            UpdateElementLinks(element, modeUpdateLinksPage)
            If modeUpdateLinksPage = EnuModeUpdateLinksPage.Export AndAlso LinksPage.StylesSkinModelsCache.IndexOf(element.StylesSkin.ParentModelName) = -1 Then
                ' Entries are stored as the element's unique name and its model's unique name
                ' joined with a pipe.
                LinksPage.StylesSkinModelsCache.Add(element.StylesSkin.ElementUniqueName & "|" & element.StylesSkin.StylesSkinModel.UniqueName)
            End If
        Next
        If modeUpdateLinksPage = EnuModeUpdateLinksPage.Export Then
            UpdatePageTemplateLink(modeUpdateLinksPage)
        End If
        If zenleTro.DB.DBElem.WEDynamic.DBFunctionalityActivated AndAlso Me.DB IsNot Nothing AndAlso (modeUpdateLinksPage = EnuModeUpdateLinksPage.Export Or modeUpdateLinksPage = EnuModeUpdateLinksPage.Import) Then
            Me.DB.DynUpdateLinks(LinksPage, modeUpdateLinksPage = EnuModeUpdateLinksPage.Export)
        End If
    End Sub

    ''' <summary>
    ''' Import adopts the LinksPage link that has the same ID, if there is one. Export adds the
    ''' template link only when it resolves to a site path for the current culture.
    ''' </summary>
    Private Sub UpdatePageTemplateLink(ByVal modeUpdateLinksPage As EnuModeUpdateLinksPage)
        Select Case modeUpdateLinksPage
            Case EnuModeUpdateLinksPage.Import
                Dim foundLink As LinksManager.Link = LinksPage.FindLinkByID(PageTemplateLink.ID)
                If foundLink IsNot Nothing Then
                    _PageTemplateLink = foundLink
                End If
            Case EnuModeUpdateLinksPage.Export
                If Not String.IsNullOrEmpty(PageTemplateLink.GetSitePath(Culture)) Then
                    LinksPage.Links.Add(PageTemplateLink)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Acts only on Export. Every script link gets the element ID, empty ones included, but only
    ''' non-empty links are added to LinksPage.
    ''' </summary>
    Private Sub UpdateElementBaseExternalScripts(ByVal element As Elements.ElementBase, ByVal modeUpdateLinksPage As EnuModeUpdateLinksPage)
        If modeUpdateLinksPage = EnuModeUpdateLinksPage.Export Then
            For Each scriptLink As LinksManager.Link In element.ExternalScripts
                scriptLink.IDElement = element.ID
                If Not scriptLink.IsEmpty(Nothing) Then
                    LinksPage.Links.Add(scriptLink)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads the private _ActiveLinks field by reflection on the runtime type and treats it as a
    ''' link list; a type without that field is skipped. It then visits every style state of every
    ''' zone under every media key, so 3 states, 2 zones and 2 keys give 12 background image links
    ''' to check.
    ''' </summary>
    Private Sub UpdateStylesLink(ByVal elementID As String, ByVal stylesSkinBase As StylesManager.StylesSkinBase, ByVal modeUpdateLinksPage As EnuModeUpdateLinksPage)
        Dim activeLinksField As Reflection.FieldInfo = stylesSkinBase.GetType().GetField("_ActiveLinks", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If activeLinksField IsNot Nothing Then
            UpdatePropertyListOfLink(elementID, New Elements.ElementBase.ReflectElementProperty(activeLinksField, stylesSkinBase), modeUpdateLinksPage)
        End If
        Dim styleStates As StylesManager.StylesZone.EnuStyleState() = StylesManager.StylesZone.EnuStyleStateListValues
        Dim mediaKeys As Generic.List(Of String)
        For Each styleState As StylesManager.StylesZone.EnuStyleState In styleStates
            For Each zone As Generic.KeyValuePair(Of String, StylesManager.StylesZone) In stylesSkinBase.Zones
                mediaKeys = zone.Value.GetMediaKeys(False)
                For Each mediaKey As String In mediaKeys
                    Dim imageLink As LinksManager.Link = zone.Value.GetStyles(mediaKey, styleState).Background.ImageLink
                    If imageLink IsNot Nothing Then
                        Select Case modeUpdateLinksPage
                            Case EnuModeUpdateLinksPage.Export
                                imageLink.IDElement = elementID
                                If Not imageLink.IsEmpty(Nothing) Then
                                    LinksPage.Links.Add(imageLink)
                                End If
                            Case EnuModeUpdateLinksPage.Import
                                Dim foundLink As LinksManager.Link = LinksPage.FindLinkByID(imageLink.ID)
                                If foundLink IsNot Nothing Then
                                    ' Import must write the found link back through GetStyles,
                                    ' because replacing the local variable alone would not change
                                    ' the styles.
                                    zone.Value.GetStyles(mediaKey, styleState).Background.ImageLink = foundLink
                                End If
                            Case EnuModeUpdateLinksPage.UpdateID
                                imageLink.NewID()
                        End Select
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Reads the link through reflection on the owner object. Import writes the found instance back
    ''' into the field, and an ID not found in LinksPage leaves the current link in place.
    ''' </summary>
    Private Sub UpdatePropertyLink(ByVal elementID As String, ByVal elementProperty As Elements.ElementBase.ReflectElementProperty, ByVal modeUpdateLinksPage As EnuModeUpdateLinksPage)
        Dim propertyLink As LinksManager.Link = CType(elementProperty.FieldInfo.GetValue(elementProperty.PropertyObject), LinksManager.Link)
        If propertyLink IsNot Nothing Then
            Select Case modeUpdateLinksPage
                Case EnuModeUpdateLinksPage.Export
                    propertyLink.IDElement = elementID
                    If Not propertyLink.IsEmpty(Nothing) Then
                        LinksPage.Links.Add(propertyLink)
                    End If
                Case EnuModeUpdateLinksPage.Import
                    Dim foundLink As LinksManager.Link = LinksPage.FindLinkByID(propertyLink.ID)
                    If foundLink IsNot Nothing Then
                        elementProperty.FieldInfo.SetValue(elementProperty.PropertyObject, foundLink)
                    End If
                Case EnuModeUpdateLinksPage.UpdateID
                    propertyLink.NewID()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Import builds a new list in the same order, keeping links whose ID was not found; Nothing
    ''' entries are not carried over. Export and UpdateID change the links in place, and the new
    ''' list is thrown away.
    ''' </summary>
    Private Sub UpdatePropertyListOfLink(ByVal elementID As String, ByVal elementProperty As Elements.ElementBase.ReflectElementProperty, ByVal modeUpdateLinksPage As EnuModeUpdateLinksPage)
        Dim listLinks As Generic.List(Of LinksManager.Link) = CType(elementProperty.FieldInfo.GetValue(elementProperty.PropertyObject), Generic.List(Of LinksManager.Link))
        Dim newListLinks As Generic.List(Of LinksManager.Link)
        If listLinks IsNot Nothing Then
            newListLinks = New Generic.List(Of LinksManager.Link)
            For Each currentLink As LinksManager.Link In listLinks
                If currentLink IsNot Nothing Then
                    Select Case modeUpdateLinksPage
                        Case EnuModeUpdateLinksPage.Export
                            currentLink.IDElement = elementID
                            If Not currentLink.IsEmpty(Nothing) Then
                                LinksPage.Links.Add(currentLink)
                            End If
                        Case EnuModeUpdateLinksPage.Import
                            Dim foundLink As LinksManager.Link = LinksPage.FindLinkByID(currentLink.ID)
                            If foundLink IsNot Nothing Then
                                newListLinks.Add(foundLink)
                            Else
                                newListLinks.Add(currentLink)
                            End If
                        Case EnuModeUpdateLinksPage.UpdateID
                            currentLink.NewID()
                    End Select
                End If
            Next
            If modeUpdateLinksPage = EnuModeUpdateLinksPage.Import Then
                elementProperty.FieldInfo.SetValue(elementProperty.PropertyObject, newListLinks)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Export and Import work like the list version, with keys kept. In UpdateID, only
    ''' LocalizableHtml owners get a dictionary rebuilt under the new link IDs, and their HTML is
    ''' updated from the old ID to the new one. For other owners the links get new IDs but the keys
    ''' stay the same.
    ''' </summary>
    Private Sub UpdatePropertyDictionaryOfStringLink(ByVal elementID As String, ByVal elementProperty As Elements.ElementBase.ReflectElementProperty, ByVal modeUpdateLinksPage As EnuModeUpdateLinksPage)
        Dim dictionaryLinks As Generic.Dictionary(Of String, LinksManager.Link) = CType(elementProperty.FieldInfo.GetValue(elementProperty.PropertyObject), Generic.Dictionary(Of String, LinksManager.Link))
        Dim newDictionaryLinks As Generic.Dictionary(Of String, LinksManager.Link)
        If dictionaryLinks IsNot Nothing Then
            newDictionaryLinks = New Generic.Dictionary(Of String, LinksManager.Link)
            For Each item As Generic.KeyValuePair(Of String, LinksManager.Link) In dictionaryLinks
                Select Case modeUpdateLinksPage
                    Case EnuModeUpdateLinksPage.Export
                        item.Value.IDElement = elementID
                        If Not item.Value.IsEmpty(Nothing) Then
                            LinksPage.Links.Add(item.Value)
                        End If
                    Case EnuModeUpdateLinksPage.Import
                        Dim foundLink As LinksManager.Link = LinksPage.FindLinkByID(item.Value.ID)
                        If foundLink IsNot Nothing Then
                            newDictionaryLinks.Add(item.Key, foundLink)
                        Else
                            newDictionaryLinks.Add(item.Key, item.Value)
                        End If
                    Case EnuModeUpdateLinksPage.UpdateID
                        Dim oldLinkID As String = item.Value.ID
                        item.Value.NewID()
                        Dim newLinkID As String = item.Value.ID
                        If TypeOf elementProperty.PropertyObject Is DataType.LocalizableHtml Then
                            newDictionaryLinks.Add(newLinkID, item.Value)
                            CType(elementProperty.PropertyObject, DataType.LocalizableHtml).UpdateLinkId(oldLinkID, item.Value.ID)
                        End If
                End Select
            Next
            ' In VB And binds tighter than Or, so this reads as Import, or UpdateID with a
            ' LocalizableHtml owner.
            If modeUpdateLinksPage = EnuModeUpdateLinksPage.Import Or modeUpdateLinksPage = EnuModeUpdateLinksPage.UpdateID And TypeOf elementProperty.PropertyObject Is DataType.LocalizableHtml Then
                elementProperty.FieldInfo.SetValue(elementProperty.PropertyObject, newDictionaryLinks)
            End If
        End If
    End Sub
#End Region
#Region " Page template "
    ''' <summary>
    ''' Counts the depth of the template chain by recursion: a page using T1, which itself uses T2,
    ''' gives 2 from a start level of 0.
    ''' </summary>
    Friend Function GetTemplateLevel(ByVal startPage As Page, ByVal startLevel As Integer) As Integer
        If startPage.PageTemplate IsNot Nothing Then
            startLevel = GetTemplateLevel(startPage.PageTemplate, startLevel + 1)
        End If
        Return startLevel
    End Function

    ''' <summary>
    ''' masterPage is the top page whose caches collect the elements of every template level; it is
    ''' passed on through templatePage.Initialize. The template cache is reset on every call, and
    ''' the Finally block recomputes TemplateLevel even after an early return.
    ''' </summary>
    Friend Sub InitializePageTemplate(Optional ByVal masterPage As Page = Nothing)
        If masterPage Is Nothing Then
            masterPage = Me
        End If
        Try
            _ElementsTemplatesCache = New Generic.Dictionary(Of String, Elements.ElementBase)
            Dim templatePath As String = PageTemplateLink.GetSitePath(Nothing)
            ' No template path means no template, so the parent sections media link is cleared as
            ' well.
            If String.IsNullOrEmpty(templatePath) Then
                _PageTemplate = Nothing
                XBody.SectionsMedia.ParentSectionsMedia = Nothing
                Return
            End If
            ' A page named as its own template is reported to the user and left without a
            ' template.
            If String.Equals(DataPagePath, templatePath) Then
                zenleTro.Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0261, templatePath), zenleTro.Modules.ModMsgBox.MsgBoxType.Critique, "")
                _PageTemplate = Nothing
                Return
            End If
            Dim templateFullPath As String = zenleTro.Tools.Path.CombinePath(zenleTro.Tools.Common.GlobalConfiguration.LocalRootPath, templatePath, "/"c)
            Dim templatePage As Page = Nothing
            If OEIO.File.Exists(templateFullPath, True, True) Then
                templatePage = CType(Serialization.DeserializeFile(templateFullPath, Serialization.EnuFileType.PageTemplate, Nothing), Page)
            End If
            If templatePage IsNot Nothing Then
                Dim mapConnection As New LinksManager.LinksMapConnection(False)
                Dim templateLinksPage As LinksManager.LinksPage = Nothing
                ' The template's LinksPage is taken from the links map when one is available;
                ' otherwise Nothing is passed to Initialize.
                If mapConnection.LinksMap IsNot Nothing Then
                    templateLinksPage = mapConnection.LinksMap.FindLinksPage(PageTemplateLink.GetSitePath(Nothing))
                End If
                templatePage.Initialize(PageTemplateLink.GetSitePath(Nothing), templateLinksPage, masterPage)
                ' Each template body's skin model is recorded once in the top page's list,
                ' whatever the level.
                If Not masterPage.TemplateXBodySkin.Contains(templatePage.XBody.StylesSkin.ParentModelName) Then
                    masterPage.TemplateXBodySkin.Add(templatePage.XBody.StylesSkin.ParentModelName)
                End If
                _PageTemplate = templatePage
                XBody.SectionsMedia.ParentSectionsMedia = templatePage.XBody.SectionsMedia
                For Each item As Generic.KeyValuePair(Of String, Elements.ElementBase) In templatePage.ElementsCache
                    Dim key As String = item.Key
                    ' Template bodies would all share one ID, so each gets the key XBody_ followed
                    ' by its level. Other elements increase ConflictsIDNumber and read ID again
                    ' until the key is free in both of the master's caches, so the ID is expected
                    ' to change with that number.
                    If item.Value.IsXBody Then
                        key = "XBody_" & CStr(item.Value.PageTemplateLevel)
                    Else
                        Do While masterPage.ElementsTemplatesCache.ContainsKey(key) Or masterPage.ElementsCache.ContainsKey(key)
                            item.Value.ConflictsIDNumber += 1
                            key = item.Value.ID
                        Loop
                    End If
                    ' A failed add, such as a duplicate body key, is captured and the merge goes
                    ' on with the next element.
                    Try
                        masterPage.ElementsTemplatesCache.Add(key, item.Value)
                    Catch ex As Exception
                        OEBug.Capture(ex, True, True, "")
                    End Try
                Next
                Return
            End If
            ' Reached when the template file is missing or gives no page: the user is told, and
            ' the link is emptied so that later initializations skip it.
            XBody.SectionsMedia.ParentSectionsMedia = Nothing
            _PageTemplate = Nothing
            zenleTro.Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0058, PageTemplateLink.GetSitePath(Nothing)), zenleTro.Modules.ModMsgBox.MsgBoxType.Info, "")
            PageTemplateLink.UpdateLink(LinksManager.Link.EnuLinkType.PageTemplate, String.Empty, Nothing)
        Finally
            TemplateLevel = GetTemplateLevel(Me, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the chain, comparing each level's template path with the DataPagePath of the given
    ''' page, and returns True if it is found at any level.
    ''' </summary>
    Friend Function ContainTemplate(ByVal template As Page) As Boolean
        If PageTemplate Is Nothing Then
            Return False
        ElseIf String.Equals(PageTemplateLink.GetSitePath(Nothing), template.DataPagePath) Then
            Return True
        Else
            Return PageTemplate.ContainTemplate(template)
        End If
    End Function

    ''' <summary>
    ''' True if any listed template is in the chain; an empty list gives False.
    ''' </summary>
    Friend Function ContainTemplates(ByVal listTemplate As Generic.List(Of Page)) As Boolean
        For Each template As Page In listTemplate
            If ContainTemplate(template) Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region
#End Region


End Class
End Namespace
