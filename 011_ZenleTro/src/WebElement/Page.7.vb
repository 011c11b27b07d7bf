' Models one editable web page that is stored with .NET serialization and can inherit from a chain
' of template pages. After construction or deserialization, Initialize has to run: it normalizes
' the data path, loads the template chain recursively, computes the template level, builds the
' element ID cache and reconciles link objects with a LinksPage. The editing methods add, move,
' replace and delete elements in the nested template collections under XBody. They keep the ID
' cache and each template's z-order in step. Render walks page and template elements to build an
' XHTML document, with inline CSS in editor mode or linked CSS and var files in export mode, and
' WriteHtmlFiles repeats this once per culture. Link collection and import go through one routine
' run in Export, Import or UpdateID mode.
Imports System.ComponentModel
Imports System.Text

Namespace WebElement
''' <summary>
''' Only the fields without NonSerialized are persisted. Render mode, script manager, links page,
''' template chain and caches come back as defaults after deserialization and are rebuilt by
''' Initialize or lazily by their properties.
''' </summary>
<Serializable()> _
Public NotInheritable Class Page : Implements IDisposable


#Region "Variables"


#Region "Serialized"
  ''' <summary>
  ''' Data file path relative to the local root, stored with forward slashes by Initialize. The CSS,
  ''' var-JS, var-PHP and page-info paths are all derived from it by cutting at its last dot.
  ''' </summary>
  Private _DataPagePath As String

  Private _Title As DataType.LocalizableString
  Private _Description As DataType.LocalizableString
  Private _Keywords As DataType.LocalizableString
  ''' <summary>
  ''' Extra meta tags keyed by the raw attribute text written into the tag, such as name="author";
  ''' each value is resolved for the current culture when rendering.
  ''' </summary>
  Private _MetaTags As Dictionary(Of String, DataType.LocalizableString)
  ''' <summary>
  ''' Culture code used while rendering. An empty or null value becomes "DEFAULT" through the
  ''' Culture getter, and WriteHtmlFiles overwrites it temporarily for each language.
  ''' </summary>
  Private _Culture As String

  Private _XBody As ZenleTro.Elements.PageXbody
  ''' <summary>
  ''' GUID created by NewSerial and passed on to the LinksPage.
  ''' </summary>
  Private _Serial As String
  ''' <summary>
  ''' Link to this page's template; an empty site path means the page has no template.
  ''' </summary>
  Private _PageTemplateLink As LinksManager.Link
  ''' <summary>
  ''' Size figure set by the last editor-mode Render; GetLinksSize starts its sum from it.
  ''' </summary>
  Private _PageSize As Long
  Private _TransfertXBodyStylesLinks As Boolean
#End Region

#Region "Not Serialized"
  <NonSerialized()> _
  Private _RenderMode As EnuTypeRenderMode

  <NonSerialized()> _
  Private _ScriptManager As Common.ScriptManager
  <NonSerialized()> _
  Private _LinksPage As LinksManager.LinksPage

  <NonSerialized()> _
  Private _IfDebug As Boolean

  <NonSerialized()> _
  Private _IsDefaultPage As Boolean

  ''' <summary>
  ''' Deserialized and initialized template page, which may have its own template. The size, meta,
  ''' CSS, level and server-scripting helpers walk this chain recursively.
  ''' </summary>
  <NonSerialized()> _
  Private _PageTemplate As Page

  <NonSerialized()> _
  Private _IsTemplate As Boolean

  ''' <summary>
  ''' Number of templates above this page; 0 when there is no template. InitializeElements stamps it
  ''' on each of this page's elements.
  ''' </summary>
  <NonSerialized()> _
  Private _TemplateLevel As Integer

  ''' <summary>
  ''' Parent style model names of template XBody skins, collected on the master page without
  ''' duplicates by InitializePageTemplate.
  ''' </summary>
  <NonSerialized()> _
  Private _TemplateXBodySkin As List(Of String)

#Region "Elements Cache"
  ''' <summary>
  ''' Maps ID to element for this page's own elements, XBody included. All lookups by ID go through
  ''' it, so every editing method has to keep it in step with the template tree.
  ''' </summary>
  <NonSerialized()> _
  Private _ElementsCache As Dictionary(Of String, Elements.ElementBase)
  ''' <summary>
  ''' Elements of every template in the chain, filled on the master page by InitializePageTemplate
  ''' with the deepest template's elements first.
  ''' </summary>
  <NonSerialized()> _
  Private _ElementsTemplatesCache As List(Of Elements.ElementBase)
#End Region


#End Region


#End Region

  ''' <summary>
  ''' Releases the owned objects and clears the references. Disposing _PageTemplate cascades along
  ''' the whole chain, because each template disposes its own template in turn.
  ''' </summary>
  Sub Dispose() Implements System.IDisposable.Dispose

    'Page
    If _Title IsNot Nothing Then _Title.Dispose()
    If _XBody IsNot Nothing Then _XBody.Dispose()
    If _ScriptManager IsNot Nothing Then _ScriptManager.Dispose()
    If _LinksPage IsNot Nothing Then _LinksPage.Dispose()
    If _PageTemplate IsNot Nothing Then _PageTemplate.Dispose()
    If _PageTemplateLink IsNot Nothing Then _PageTemplateLink.Dispose()

    _Title = Nothing
    _Culture = Nothing
    _XBody = Nothing
    _Serial = Nothing
    _RenderMode = Nothing
    _ScriptManager = Nothing
    _LinksPage = Nothing
    _PageTemplateLink = Nothing
    _PageTemplate = Nothing
    _DataPagePath = Nothing
    _IsTemplate = Nothing

  End Sub


#Region "Properties"

  Friend Property TransfertXBodyStylesLinks As Boolean
    Get
      Return _TransfertXBodyStylesLinks
    End Get
    Set(ByVal value As Boolean)
      _TransfertXBodyStylesLinks = value
    End Set
  End Property

#Region "Browsable(False)"

  ''' <summary>
  ''' Compares the current culture with the codes of the active languages, ignoring case, and
  ''' returns the first match's flag image. It returns Nothing when nothing matches, which includes
  ''' "DEFAULT" unless a language has that code.
  ''' </summary>
  <ComponentModel.Browsable(False)> _
  Friend ReadOnly Property CultureIco As Drawing.Bitmap
    Get
      For Each Language As WebSite.Config.Language In Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage
        If Language.Code.ToUpper = Me.Culture.ToUpper Then
          Return Language.FlagImageSrc
        End If
      Next
      Return Nothing
    End Get
  End Property

  <ComponentModel.Browsable(False)> _
Friend Property ElementsTemplatesCache As List(Of Elements.ElementBase)
    Get
      Return _ElementsTemplatesCache
    End Get
    Set(ByVal value As List(Of Elements.ElementBase))
      _ElementsTemplatesCache = value
    End Set
  End Property


  ''' <summary>
  ''' Always returns False; the _IfDebug field is not read here.
  ''' </summary>
  <ComponentModel.Browsable(False)> _
  Friend ReadOnly Property IfDebug As Boolean
    Get
      Return False
    End Get

  End Property

  <ComponentModel.Browsable(False)> _
  Friend Property TemplateLevel As Integer
    Get
      Return _TemplateLevel
    End Get
    Set(ByVal value As Integer)
      _TemplateLevel = value
    End Set
  End Property

  ''' <summary>
  ''' Created on first read, so callers get an instance unless Nothing was assigned through the
  ''' setter.
  ''' </summary>
  <ComponentModel.Browsable(False)> _
  Friend Property ScriptManager As Common.ScriptManager
    Get
      If _ScriptManager Is Nothing Then
        _ScriptManager = New Common.ScriptManager(Me)
      End If
      Return _ScriptManager
    End Get
    Set(ByVal value As Common.ScriptManager)
      _ScriptManager = value
    End Set
  End Property

  ''' <summary>
  ''' Created lazily with an empty first argument and the current serial; Initialize replaces the
  ''' field with a clone when links data is supplied.
  ''' </summary>
  <ComponentModel.Browsable(False)> _
  Friend ReadOnly Property LinksPage() As LinksManager.LinksPage
    Get
      If _LinksPage Is Nothing Then
        _LinksPage = New LinksManager.LinksPage("", _Serial)
      End If
      Return _LinksPage
    End Get
  End Property

  <ComponentModel.Browsable(False)> _
Public Property RenderMode As EnuTypeRenderMode
    Get
      Return _RenderMode
    End Get
    Set(ByVal value As EnuTypeRenderMode)
      _RenderMode = value
    End Set
  End Property

  <ComponentModel.Browsable(False)> _
Public ReadOnly Property PageTemplate() As Page
    Get
      Return _PageTemplate
    End Get
  End Property

  <ComponentModel.Browsable(False)> _
Public ReadOnly Property DataPagePath As String
    Get
      Return _DataPagePath
    End Get
  End Property

  <ComponentModel.Browsable(False)> _
Public ReadOnly Property IsTemplate As Boolean
    Get
      Return _IsTemplate
    End Get
  End Property

  <ComponentModel.Browsable(False)> _
Public ReadOnly Property IsDefaultPage As Boolean
    Get
      Return _IsDefaultPage
    End Get
  End Property

  ''' <summary>
  ''' Swaps the data file extension: "pages/home.dat" gives "pages/home.css". A path without a dot
  ''' makes LastIndexOf return -1, and Substring then throws.
  ''' </summary>
  <ComponentModel.Browsable(False)> _
  Public ReadOnly Property CssFilePath As String
    Get
      Return Me.DataPagePath.Substring(0, _DataPagePath.LastIndexOf(".")) & ".css"
    End Get
  End Property

  <ComponentModel.Browsable(False)> _
Friend Property TemplateXBodySkin As List(Of String)
    Get
      ' Created on demand so the master page can always collect template skin names into it.
      If _TemplateXBodySkin Is Nothing Then
        _TemplateXBodySkin = New List(Of String)
      End If
      Return _TemplateXBodySkin
    End Get
    Set(ByVal value As List(Of String))
      _TemplateXBodySkin = value
    End Set
  End Property

  ''' <summary>
  ''' Same cut as CssFilePath with "(var)" inserted: "pages/home.dat" gives "pages/home(var).js".
  ''' </summary>
  <ComponentModel.Browsable(False)> _
Public ReadOnly Property VarJsFilePath As String
    Get
      Return Me.DataPagePath.Substring(0, _DataPagePath.LastIndexOf(".")) & "(var)" & ".js"
    End Get
  End Property

  <ComponentModel.Browsable(False)> _
Public ReadOnly Property VarPhpFilePath As String
    Get
      ' Same cut again, giving "pages/home(var).php" for the PHP variable file.
      Return Me.DataPagePath.Substring(0, _DataPagePath.LastIndexOf(".")) & "(var)" & ".php"
    End Get
  End Property

  <ComponentModel.Browsable(False)> _
  Friend ReadOnly Property Serial() As String
    Get
      Return _Serial
    End Get
  End Property

  <ComponentModel.Browsable(False)> _
    Friend Property XBody() As ZenleTro.Elements.PageXbody
    Get
      ' Created on demand and bound to this page, so FindAllElements and the editing methods
      ' always have a root element to start from.
      If _XBody Is Nothing Then
        _XBody = New ZenleTro.Elements.PageXbody(Me, "", "")
      End If
      Return _XBody
    End Get
    Set(ByVal value As ZenleTro.Elements.PageXbody)
      _XBody = value
    End Set
  End Property

  <ComponentModel.Browsable(False)> _
    Friend ReadOnly Property PageTemplateLink() As LinksManager.Link
    Get
      ' An empty link stands for no template until UpdatePageTemplateLink or an editor sets a
      ' path.
      If _PageTemplateLink Is Nothing Then
        _PageTemplateLink = New LinksManager.Link
      End If
      Return _PageTemplateLink
    End Get
  End Property

#End Region

  <ComponentModel.Editor(GetType(Editors.UITypeCulture), GetType(System.Drawing.Design.UITypeEditor))> _
  <Common.LocalizableDescrAtt("_0067_D")> _
  <Common.LocalizableCatAtt("_Att14")> _
  <Common.Attributes.PageUpdateMode(Common.Attributes.PageUpdateMode.EnuUpdateMode.Page)> _
  <Common.LocalizableNameAtt("_0067_N")> _
  Public Property Culture As String
    Get
      ' An empty or null culture is normalized and stored as "DEFAULT", which RenderCultureAttr
      ' maps to the default language's code.
      If String.IsNullOrEmpty(_Culture) Then _Culture = "DEFAULT"
      Return _Culture
    End Get
    Set(ByVal value As String)
      _Culture = value
    End Set
  End Property


  <ComponentModel.TypeConverter(GetType(Editors.Converter.TConvLocalizableString))> _
  <Common.LocalizableCatAtt("_Att15")> _
  <Common.LocalizableDescrAtt("_0068_D")> _
  <Common.LocalizableNameAtt("_0068_N")> _
  <Common.Attributes.PageUpdateMode(Common.Attributes.PageUpdateMode.EnuUpdateMode.None)> _
  Public Property Title As DataType.LocalizableString
    Get
      ' Created on demand so Render can resolve the title for any culture; Dispose disposes it.
      If _Title Is Nothing Then
        _Title = New DataType.LocalizableString
      End If
      Return _Title
    End Get
    Set(ByVal value As DataType.LocalizableString)
      _Title = value
    End Set
  End Property

  <Browsable(False)> _
  Friend Property Description As DataType.LocalizableString
    Get
      ' Description and Keywords default to empty localizable strings, so FindPageMeta can call
      ' GetValue without null checks; empty results are not written as meta tags.
      If _Description Is Nothing Then
        _Description = New DataType.LocalizableString("")
      End If
      Return _Description
    End Get
    Set(ByVal value As DataType.LocalizableString)
      _Description = value
    End Set
  End Property

  <Browsable(False)> _
  Friend Property Keywords As DataType.LocalizableString
    Get
      If _Keywords Is Nothing Then
        _Keywords = New DataType.LocalizableString("")
      End If
      Return _Keywords
    End Get
    Set(ByVal value As DataType.LocalizableString)
      _Keywords = value
    End Set
  End Property

  <Browsable(False)> _
  Friend Property MetaTags As Dictionary(Of String, DataType.LocalizableString)
    Get
      ' Created on demand so FindPageMeta can enumerate it on every page of the chain.
      If _MetaTags Is Nothing Then
        _MetaTags = New Dictionary(Of String, DataType.LocalizableString)
      End If
      Return _MetaTags
    End Get
    Set(ByVal value As Dictionary(Of String, DataType.LocalizableString))
      _MetaTags = value
    End Set
  End Property

  <Common.LocalizableNameAtt("_0075_N")> _
  <Common.LocalizableCatAtt("_Att14")> _
  <Common.Attributes.PageUpdateMode(Common.Attributes.PageUpdateMode.EnuUpdateMode.None)> _
  <Common.LocalizableDescrAtt("_0075_D")> _
  Public Property ServerSiteScripting() As EnuServerSiteScripting
    Get
      ' Reading this resolves the effective mode through the template chain and writes it into
      ' LinksPage as a side effect; Initialize reads the property only for that effect.
      Me.LinksPage.ServerSiteScripting = RecursiveServerSiteScripting(Me)
      Return Me.LinksPage.ServerSiteScripting
    End Get
    Set(ByVal value As EnuServerSiteScripting)

      'Vérifie que les template de la page n'utilisent pas un ServerSiteScripting différent
      If PageTemplate IsNot Nothing Then
        ' A page cannot choose its own mode when any template in its chain already sets one. In
        ' that case the message is shown, and both the field and LinksPage keep their old values.
        If RecursiveServerSiteScripting(PageTemplate) > 0 Then
          ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0214, Modules.ModMsgBox.MsgBoxType.Info, "")
          Exit Property
        End If
      End If

      _ServerSiteScripting = value
      Me.LinksPage.ServerSiteScripting = value
    End Set
  End Property

  ''' <summary>
  ''' Value set on this page alone. None (0) means "not set", which lets
  ''' RecursiveServerSiteScripting fall back to the template.
  ''' </summary>
  Private _ServerSiteScripting As EnuServerSiteScripting


  ''' <summary>
  ''' Returns the first non-None value walking from StartPage up its template chain. Example: page
  ''' None, its template None, that template's template Php gives Php; a chain with no value gives
  ''' None.
  ''' </summary>
  Private Function RecursiveServerSiteScripting(StartPage As Page) As EnuServerSiteScripting
    If StartPage._ServerSiteScripting > 0 Then
      Return StartPage._ServerSiteScripting
    End If

    If StartPage.PageTemplate IsNot Nothing Then
      Return RecursiveServerSiteScripting(StartPage.PageTemplate)
    End If

    Return EnuServerSiteScripting.None
  End Function

#End Region

  ''' <summary>
  ''' A new page starts in editor mode with a fresh serial, and NewSerial also creates the LinksPage
  ''' through its getter. Initialize must still be called before the element caches exist.
  ''' </summary>
  Sub New()
    _XBody = Nothing

    _RenderMode = EnuTypeRenderMode.Editor

    NewSerial()
  End Sub

  ''' <summary>
  ''' MasterPage is the page actually being edited. A template initialized from
  ''' InitializePageTemplate receives the master, so its elements point to the master and are
  ''' gathered into the master's template cache. The steps are ordered: the link import comes before
  ''' loading the template (whose path comes from the links data), the template chain before
  ''' TemplateLevel, and TemplateLevel before InitializeElements, which stamps it.
  ''' </summary>
  Friend Sub Initialize(DataPagePath As String, LinksPage As LinksManager.LinksPage, MasterPage As Page)

    ' A top-level call passes Nothing, which makes this page its own master.
    If MasterPage Is Nothing Then
      MasterPage = Me
    End If

    ' Backslashes become forward slashes so ContainTemplate and the relative-link code compare
    ' paths with one separator.
    Me._DataPagePath = DataPagePath.Replace("\", "/")

    ' The ".tdat" extension alone decides whether this page is a template.
    If Me._DataPagePath.EndsWith(".tdat") Then
      Me._IsTemplate = True
    Else
      Me._IsTemplate = False
    End If

    If LinksPage IsNot Nothing Then
      ' The supplied links page is cloned, then PageTemplateLink is swapped for the link with the
      ' same ID from it, so the template load below uses the links data.
      Me._LinksPage = Serialization.Clone(LinksPage)
      'Génére via empreunte
      UpdatePageTemplateLink(EnuModeUpdateLinksPage.Import)
    End If

    'Initialize PageTemplate
    InitializePageTemplate(MasterPage)

    ' Example: page → T1 → T2 gives level 2 here, T1 gets 1 and T2 gets 0 in their own Initialize
    ' calls.
    Me.TemplateLevel = Me.GetTemplateLevel(Me, 0)

    ' Cache les elements de la pagt et les chemins 
    Me.InitializeElements(MasterPage)

    ' Import runs only when links data was supplied: element link objects are replaced by the
    ' matching ones from LinksPage, then the page path and title are stamped on it.
    If LinksPage IsNot Nothing Then
      ' Met à jour les liens des elements à jour à partir du linkspage
      Me.UpdateElementsLinksFromLinksPage()

      Me.LinksPage.DataPagePath = _DataPagePath
      Me.LinksPage.PageTitle = Me._Title
    End If


    'MAJ ServerSiteScripting
    Dim var = ServerSiteScripting

    ' The ServerSiteScripting read just above pushes the resolved mode into LinksPage. OnPageInit
    ' is raised only by the master page, and only for its own elements, because AllElementsCache
    ' is called without templates.
    If Object.ReferenceEquals(MasterPage, Me) Then
      'Initialise elements
      RaiseOnPageInit()
    End If


  End Sub

#Region "ReInitialize Page"
  Friend Sub ReInitialize()
    ' Reruns the full setup with the page's current links page and no master, rebuilding the
    ' template chain and caches from the current PageTemplateLink.
    Initialize(Me.DataPagePath, Me.LinksPage, Nothing)
  End Sub
#End Region

#Region "Get Page Size"
  ''' <summary>
  ''' Adds each template's GetLinksSize to StartValue walking up the chain. Example: called with T1,
  ''' where T1's template is T2, it returns size(T1) + size(T2).
  ''' </summary>
  Private Function GetTemplatesLinksSize(ByVal ForceUpdate As Boolean, _
                                         PageTemplate As Page, _
                                         Optional StartValue As Long = 0) As Long

    If PageTemplate IsNot Nothing Then
      ' Récupère la taille de tous les fichiers Lié à la page
      StartValue += PageTemplate.GetLinksSize(ForceUpdate)

      'Propagation de la recherche au PageTemplate
      StartValue = PageTemplate.GetTemplatesLinksSize(ForceUpdate, PageTemplate.PageTemplate, StartValue)

    End If

    Return StartValue

  End Function

  ''' <summary>
  ''' Own links plus last rendered size, then the same figure for every template in the chain.
  ''' </summary>
  Friend Function GetAllPageSize(ByVal ForceUpdate As Boolean) As Long

    Dim PageSize As Long = 0
    'Récupère taille de la page
    PageSize += Me.GetLinksSize(ForceUpdate)
    'Récupère taille de ces pages template
    PageSize += Me.GetTemplatesLinksSize(ForceUpdate, Me.PageTemplate, 0)

    Return PageSize

  End Function

  Private Function GetLinksSize(ByVal ForceUpdate As Boolean) As Long

    ' Starts from the size measured by the last editor render.
    Dim PageSize As Long = _PageSize

    'Récupère la taille de tous les fichiers Lié à la page
    Me.UpdateLinksPageFromElements()

    For Each Link As LinksManager.Link In Me.LinksPage.Links
      If Link.BannedFromUpload Then
        Continue For
      End If

      ' Only the five listed image, JS and CSS kinds count; banned links and all other kinds add
      ' nothing. With ForceUpdate each counted link rereads its file size first.
      Select Case Link.GetLinkType(Nothing)
        Case LinksManager.Link.EnuLinkType.BiblioImage, _
             LinksManager.Link.EnuLinkType.SkinImage, _
             LinksManager.Link.EnuLinkType.ElementJs, _
             LinksManager.Link.EnuLinkType.ElementCss, _
             LinksManager.Link.EnuLinkType.ElementImage

          If ForceUpdate Then Link.UpdateFileSize()
          PageSize += Link.FileSize
      End Select

    Next

    Return PageSize

  End Function
#End Region

#Region "Initialize Page in Editor"

  ''' <summary>
  ''' Rebuilds the ID cache from the whole tree (XBody first, then depth-first) and points every
  ''' element at the master page. Dictionary.Add throws on a repeated ID, so IDs must be unique
  ''' within the page.
  ''' </summary>
  Private Sub InitializeElements(MasterPage As Page)

    _ElementsCache = New Dictionary(Of String, Elements.ElementBase)

    For Each Element As Elements.ElementBase In Me.FindAllElements(Nothing, Nothing)
      Element.Page = MasterPage
      Element.PageTemplateLevel = Me.TemplateLevel
      _ElementsCache.Add(Element.ID, Element)

    Next

  End Sub

  ''' <summary>
  ''' Both serialization hooks are empty; all non-serialized state is restored by Initialize.
  ''' </summary>
  <Runtime.Serialization.OnDeserialized()> _
  Private Sub OnDeserialized(context As System.Runtime.Serialization.StreamingContext)
  End Sub
  <Runtime.Serialization.OnSerializing()> _
  Private Sub OnSerializing(context As System.Runtime.Serialization.StreamingContext)
  End Sub


#End Region

  ''' <summary>
  ''' Loads the page file from LocalRootPath plus DataPagePath, initializes it with the given links
  ''' data and writes every culture's HTML together with its CSS and var files. A file that cannot
  ''' be deserialized makes the call return without output.
  ''' </summary>
  Friend Shared Sub WriteHtmlFiles(DataPagePath As String, LinksPage As LinksManager.LinksPage, LocalRootPath As String, Optional WithServerScriptExt As Boolean = False)

    Dim Page As Page = Serialization.DeserializeFile(Tools.Path.CombinePath(LocalRootPath, DataPagePath, "/"), Serialization.EnuFileType.Page)
    If Page Is Nothing Then Exit Sub
    Page.Initialize(DataPagePath, LinksPage, Nothing)
    Page.WriteHtmlFiles(True)

  End Sub

#Region "GetUrlFileName"
  Public Function GetHtmlFileName() As String
    ' The file name depends on both the links data and the current culture, so it changes when
    ' WriteHtmlFiles switches Culture.
    Return Tools.Path.GetHtmlFileName(LinksPage, Culture)
  End Function
#End Region

#Region "Write Files"
  ''' <summary>
  ''' Removes earlier outputs, then renders once per entry of the culture-to-file map. Render reads
  ''' Me.Culture, so the property is switched for each entry and restored afterward.
  ''' </summary>
  Friend Sub WriteHtmlFiles(WithCssFile As Boolean)

    'Pour toutes les langues activées
    'Lance WriteFile pour les générer

    Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0200)

    'Delete old HTML Files
    Me.DeleteOldHtmlFiles()

    Dim LastCulture As String = Me.Culture

    ' Affect Server Site Scripting
    Me.LinksPage.ServerSiteScripting = Me.RecursiveServerSiteScripting(Me)


    ' Keys are culture codes, values are HTML paths relative to the local root.
    Dim ListHtmlPagesName As Dictionary(Of String, String) = Tools.Path.GetListHtmlPagesName(Me.LinksPage)

    For Each DicPage In ListHtmlPagesName

      Dim HtmlFilePath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, DicPage.Value, "/")
      Tools.Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0201, DicPage.Value))
      Me.Culture = DicPage.Key

      Me.RenderToFile(HtmlFilePath, EnuTypeRenderMode.Export, WithCssFile)


    Next

    Me.Culture = LastCulture

  End Sub

  ''' <summary>
  ''' Deletes the files the working connection lists as associated with the data page, skipping
  ''' ".upd" files. Names are resolved in the data page's folder under the local root.
  ''' </summary>
  Friend Sub DeleteOldHtmlFiles()

    Dim DataPath As String = Tools.Path.GetParentDirectory(Me.DataPagePath)
    Dim FileName As String
    Dim FileNameFullPath As String

    For Each FileName In Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.GetListAssociateFile(Me.DataPagePath, "")

      'Retire les fichier de MAJ
      If FileName.EndsWith(".upd") Then Continue For

      FileNameFullPath = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, Tools.Path.CombinePath(DataPath, FileName, "/"), "/")

      If OEIO.File.Exists(FileNameFullPath, True, True) = OESuccess.Yes Then
        OEIO.File.Delete(FileNameFullPath, True, True)
      End If
    Next

  End Sub

  ''' <summary>
  ''' Clears stored files on every link, then lets each of the page's own elements react to the
  ''' save; template elements are not included.
  ''' </summary>
  Friend Sub RaiseOnPageSave()

    'Cache les liens stokés
    For Each Link In Me.LinksPage.Links
      Link.ClearStoredFile()
    Next


    For Each Element As Elements.ElementBase In Me.AllElementsCache
      Element.OnPageSave()
    Next


  End Sub


#End Region

  Friend Sub RaiseOnPageInit()

    ' Only this page's own elements; template elements are left out.
    For Each Element As Elements.ElementBase In Me.AllElementsCache
      Element.OnPageInit()
    Next

  End Sub

#Region "Paths and Links Function"

  Public Function CreateRelativeLink(LinkPath As String) As String

    If Me.RenderMode = EnuTypeRenderMode.Editor Then
      Return "file:///" & Tools.Common.GlobalConfiguration.LocalRootPath & "/" & LinkPath
    Else
      Return LinksManager.Link.ConvertToRelativeLink(Me.DataPagePath, LinkPath)
    End If

  End Function

#End Region

#Region "NewSerial"
  ''' <summary>
  ''' A new serial is also pushed into the LinksPage, so links and page keep the same identifier.
  ''' </summary>
  Public Sub NewSerial()
    _Serial = Tools.Various.CreateGUID()
    Me.LinksPage.SetNewSerial(_Serial)
  End Sub
#End Region

  Public Overrides Function ToString() As String
    Return "Page"
  End Function

#Region "ScriptManager"
  ''' <summary>
  ''' Ignores null links and links with no relative path for the current culture; each path is added
  ''' once. Render serializes the list after XBody renders, so calls made during element rendering
  ''' are included.
  ''' </summary>
  Public Sub AddPreloadImage(Link As LinksManager.Link)

    If Link Is Nothing Then Exit Sub
    If Me.ScriptManager Is Nothing Then Exit Sub
    Dim RPath As String = Link.GetRelativeLink(Me, Culture)
    If String.IsNullOrEmpty(RPath) Then Exit Sub
    If Me.ScriptManager.JSPreloadImages.Contains(RPath) = False Then Me.ScriptManager.JSPreloadImages.Add(RPath)
  End Sub
#End Region

#Region "Json Data Edit"
  ''' <summary>
  ''' Obtient une desciption des valeurs edités de tous les elements entrés en parametre dans le terme d'une chaine json
  ''' </summary>
  Friend Function GetJsonDataEdit(Elements As List(Of Elements.ElementBase)) As String
    ' Collects the edited values of the given elements through ModDataEditTools and serializes
    ' them as one JSON string.
    Return Utils.JsonSerializer(ModDataEditTools.GetDataEdit(Elements))
  End Function

  ''' <summary>
  ''' Modifie les valeurs editables de tous les elements du controle
  ''' </summary>
  ''' <param name="JsonData"></param>
  ''' <remarks></remarks>
  Friend Sub SetJsonDataEdit(JsonData As String)

    ' Deserializes a list of WEDataEdit and applies it to the page's elements through
    ' ModDataEditTools.
    ModDataEditTools.SetAllDataEdit(Me, Utils.JsonDeSerializer(JsonData, GetType(List(Of WEDataEdit))))

  End Sub
#End Region

#Region "Elements functions"

  ''' <summary>
  ''' Renvoie la liste de tous les elements de la page
  ''' </summary>
  ''' <param name="WithTemplates">Inclut les elements des templates si True</param>
  Public Function AllElementsCache(Optional WithTemplates As Boolean = False) As List(Of Elements.ElementBase)
    ' Returns a new list on each call, template elements first, so callers may change it without
    ' touching the caches. InitializeElements must have run first; until then _ElementsCache is
    ' Nothing.
    Dim ListAllElements As New List(Of Elements.ElementBase)

    If WithTemplates Then
      ListAllElements.AddRange(Me.ElementsTemplatesCache)
    End If

    ListAllElements.AddRange(_ElementsCache.ValuesToList())

    Return ListAllElements
  End Function

  ''' <summary>
  ''' Depth-first pre-order walk: each element is appended before the elements of its own templates.
  ''' A fresh call starts with XBody in the list and XBody's templates as the root; the same list is
  ''' passed down and returned.
  ''' </summary>
  Private Function FindAllElements(StartArray As List(Of Elements.ElementBase), StartTemplates As Common.Templates) As List(Of Elements.ElementBase)

    If StartArray Is Nothing Then

      StartArray = New List(Of Elements.ElementBase)
      StartArray.Add(Me.XBody)

    End If

    If StartTemplates Is Nothing Then StartTemplates = Me.XBody.Templates

    For Each Element In StartTemplates.Elements

      StartArray.Add(Element)

      ' chaque template de chaque element
      StartArray = Me.FindAllElements(StartArray, Element.Templates)

    Next

    Return StartArray

  End Function

  ''' <summary>
  ''' Recherche un elements par son Name
  ''' </summary>
  Public Function FindElementByName(Name As String) As Elements.ElementBase

    ' Linear, case-sensitive comparison; returns the first match in dictionary order, or Nothing.
    For Each Element As KeyValuePair(Of String, Elements.ElementBase) In _ElementsCache
      If String.Equals(Element.Value.Name, Name) Then Return Element.Value
    Next

    Return Nothing

  End Function


  ''' <summary>
  ''' Recherche un elements par son ID
  ''' </summary>
  Public Function FindElementByID(ID As String) As Elements.ElementBase
    ' An absent ID leaves Element as Nothing through TryGetValue.
    Dim Element As Elements.ElementBase = Nothing
    _ElementsCache.TryGetValue(ID, Element)

    Return Element
  End Function

  ''' <summary>
  ''' Removes the element and every element nested in its templates from the ID cache; the template
  ''' tree itself is not touched.
  ''' </summary>
  Private Sub ElementsCacheRemove(DelElement As Elements.ElementBase)

    Dim ListAllElements As New List(Of Elements.ElementBase)

    ListAllElements.Add(DelElement)
    ListAllElements = Me.FindAllElements(ListAllElements, DelElement.Templates)

    For Each Element In ListAllElements
      If _ElementsCache.ContainsKey(Element.ID) Then _ElementsCache.Remove(Element.ID)
    Next

  End Sub

  ''' <summary>
  ''' Adds or overwrites the element and its nested elements, so re-adding a moved element refreshes
  ''' the cached instances.
  ''' </summary>
  Private Sub ElementsCacheAdd(NewElement As Elements.ElementBase)

    Dim ListAllElements As New List(Of Elements.ElementBase)

    ListAllElements.Add(NewElement)
    ListAllElements = Me.FindAllElements(ListAllElements, NewElement.Templates)

    For Each Element In ListAllElements
      If _ElementsCache.ContainsKey(Element.ID) Then
        _ElementsCache(Element.ID) = Element
      Else
        _ElementsCache.Add(Element.ID, Element)
      End If
    Next
  End Sub

  ''' <summary>
  ''' Only an existing key is replaced; unknown IDs and elements nested in NewElement are left as
  ''' they are.
  ''' </summary>
  Private Sub ElementsCacheReplace(ID As String, NewElement As Elements.ElementBase)
    'Ajoute ou remplace un nouvelle element à la page
    If _ElementsCache.ContainsKey(ID) Then _ElementsCache(ID) = NewElement
  End Sub


  Friend Sub DeleteElementByID(ID As String)
    ' The public form searches from XBody and disposes the removed element.
    DeleteElementByID(ID, Nothing, True)
  End Sub

  ''' <summary>
  ''' Walks each template collection depth-first. When a collection removes the element, z-order is
  ''' closed first while the element is still cached (ZindexRemove looks it up by ID), then it and
  ''' its nested elements leave the cache. Dispose False keeps the instance usable for moves.
  ''' </summary>
  Private Sub DeleteElementByID(ID As String, StartTemplates As Common.Templates, Dispose As Boolean)

    'Supprimer les elements contenus dans "StartTemplates"

    If StartTemplates Is Nothing Then StartTemplates = Me.XBody.Templates

    For Each Element In StartTemplates.Elements

      If StartTemplates.DeleteElementByID(ID) = True Then
        'index
        ZindexRemove(ID)

        Dim DElement As Elements.ElementBase = FindElementByID(ID)
        ElementsCacheRemove(DElement)
        If Dispose Then DElement.Dispose()

        Exit Sub
      Else
        'Propage la recherche à tous les templates de tous les elements
        DeleteElementByID(ID, Element.Templates, Dispose)

      End If
    Next

  End Sub

  ''' <summary>
  ''' Finds the collection holding ID and swaps NewElement in, then updates the cache under the old
  ''' ID and binds the new element to this page. When ID is found nowhere, the function falls
  ''' through to its default False.
  ''' </summary>
  Friend Function ReplaceElement(ID As String, NewElement As Elements.ElementBase, StartTemplates As Common.Templates) As Boolean

    'Recherche la collection contenant l'element ID
    'Remplace l'element par NewElement

    If StartTemplates Is Nothing Then StartTemplates = Me.XBody.Templates

    For Each Element In StartTemplates.Elements

      If StartTemplates.ReplaceElementByID(ID, NewElement) Then

        ElementsCacheReplace(ID, NewElement)
        NewElement.UpdatePage(Me, False)


        Return True

      Else

        'Propage la recherche à tous les templates de tous les elements
        If Me.ReplaceElement(ID, NewElement, Element.Templates) Then
          Return True
        End If

      End If

    Next

  End Function

  ''' <summary>
  ''' Example: "WEButton (3)" loses "WE" and " (3)", giving "Button". If "Button" is taken, "Button
  ''' (2)", "Button (3)" and so on are tried until one is free. Increment is raised before each use,
  ''' so the first suffix is 2.
  ''' </summary>
  Friend Function NewElementName(Name As String) As String

    'Renvoie un nom libre pour un nouvel element
    'Ajoute l'index avec laquel le nom est libre
    'ou remplacer un anciend index par le suivant s'il est libre

    If Name.StartsWith("WE") Then Name = Name.Substring(2, Name.Length - 2)

    Dim Index As Integer = Name.IndexOf(" (")
    If Index > 0 Then Name = Name.Substring(0, Index)

    Dim Increment As Integer = 1
    Dim NewName As String = Name

    While Me.FindElementByName(NewName) IsNot Nothing
      Increment += 1
      NewName = Name & " (" & Increment & ")"
    End While


    Return NewName

  End Function

  ''' <summary>
  ''' Creates the element type registered under WEName with constructor arguments (page, ParentID,
  ''' TemplateName), then adds it with UpdatePage True and returns its ID.
  ''' </summary>
  Friend Function AddElementByType(WEName As String, ParentID As String, TemplateName As String, Optional LineIndex As Integer = -1, Optional PosIndex As Integer = -1, Optional NewLineIndex As Integer = -1, Optional CssLeft As Integer = 0, Optional CssTop As Integer = 0) As String

    'Crée une nouvelle instance d'un type d'element
    'Appel AddElement avec la nouvelle instance


    Dim args() As Object = {Me, ParentID, TemplateName}

    Dim Element As Elements.ElementBase = Activator.CreateInstance(Tools.Common.MemoryElements.FindControlByTypeName(WEName).Type, args)

    Return AddElement(Element, LineIndex, PosIndex, NewLineIndex, CssLeft, CssTop, True)

  End Function

  ''' <summary>
  ''' LineIndex, PosIndex and NewLineIndex are passed through unchanged to the template's
  ''' AddElement, which applies the placement cases described below.
  ''' </summary>
  Friend Function AddElement(Element As Elements.ElementBase, Optional LineIndex As Integer = -1, Optional PosIndex As Integer = -1, Optional NewLineIndex As Integer = -1, Optional CssLeft As Integer = 0, Optional CssTop As Integer = 0, Optional UpdatePage As Boolean = True) As String


    'Ajoute un element dans la collection des elements avec le ParentID & TemplateName
    'Initialise la position de l'element

    'NewLineIndex > 0 : l'element est ajouté dans une nouvelle ligne
    '                   qui est inséré avant la ligne d'index NewLineIndex

    'PosIndex > -1    : l'element est ajouté dans une ligne existante
    '                   il est inséré avant l'element possèdant PosIndex

    'Cas 1: PosIndex < 0 ; NewLineIndex < 0
    '       ajout l'element à la fin 
    'Cas 2 : PosIndex > 0 
    '       ajout l'element dans la ligne d'index LineIndex


    'Règles :
    'Le nouvelle element hérite de l'index de controle de son controle parent

    If Element.ElementType = Elements.ElementBase.EnuElementType.HiddenEdit Then
      ' Hidden edit elements always go to XBody's "Hidden" template, whatever the caller passed.
      Element.ParentID = "XBody"
      Element.TemplateName = "Hidden"
    End If

    ' Inside any parent other than XBody, negative coordinates are clamped to 0; XBody keeps them.
    If Element.ParentID.Equals("XBody") = False Then
      If CssLeft < 0 Then CssLeft = 0
      If CssTop < 0 Then CssTop = 0
    End If

    ' The parent must be in the ID cache and own a template with that name; otherwise these lines
    ' throw.
    Dim ParentElement As Elements.ElementBase = FindElementByID(Element.ParentID)
    Dim Template As Common.Template = ParentElement.Templates.Item(Element.TemplateName)

    Element.PositionType = Template.PositionMode

    Element.StylesSkin.BaseDiv.BaseStyles.Left.Value = CssLeft
    Element.StylesSkin.BaseDiv.BaseStyles.Top.Value = CssTop
    ' The z-index is the template's element count plus one, taken before the add. With 3 elements
    ' the new one gets 4, which equals ZindexMax afterward and puts it on top.
    Element.Zindex = Me.ZindexMax(ParentElement, Element) + 1

    Template.AddElement(Element, LineIndex, PosIndex, NewLineIndex)
    ' Moves pass False because the element is already bound to the page.
    If UpdatePage Then Element.UpdatePage(Me)

    ' The cache is updated last so the element's nested elements are included as they stand after
    ' insertion.
    Me.ElementsCacheAdd(Element)

    Return Element.ID
  End Function

  ''' <summary>
  ''' The element is fetched before deletion because DeleteElementByID removes it from the cache. It
  ''' is detached without disposing and added at the end of the new template, with its z-index
  ''' recomputed there.
  ''' </summary>
  Friend Sub MoveControlTemplate(ID As String, ParentID As String, TemplateName As String, Optional Left As Integer = 0, Optional Top As Integer = 0)

    'Déplace un control vers un nouveaux template

    ' Cache l'ancien element
    Dim OldElement As Elements.ElementBase = Me.FindElementByID(ID)

    Me.DeleteElementByID(ID, Nothing, False)

    'Modifie position
    OldElement.TemplateName = TemplateName
    OldElement.ParentID = ParentID

    Me.AddElement(OldElement, -1, -1, -1, Left, Top, False)

  End Sub

  ''' <summary>
  ''' Places each element next to DestElement inside DestElement's template. The passed array is
  ''' reversed in place so that repeated insertion at one slot leaves the elements in their original
  ''' order. Indexes are recomputed per element because every removal and insert shifts positions.
  ''' </summary>
  Friend Sub MoveControlToSide(IDArray() As String, DestID As String, SideName As EnuSideName)

    Dim DestElement As Elements.ElementBase = Me.FindElementByID(DestID)
    Dim ParentElement As Elements.ElementBase = Me.FindElementByID(DestElement.ParentID)

    Array.Reverse(IDArray)

    For Each MoveElementID As String In IDArray

      Dim MoveElement As Elements.ElementBase = Me.FindElementByID(MoveElementID)

      Me.DeleteElementByID(MoveElementID, Nothing, False)

      Dim Index As Integer = ParentElement.Templates.FindElementIndex(DestElement.ID)
      Dim LineIndex As Integer = ParentElement.Templates.FindElementLineIndex(DestElement.ID)
      Dim NewLineIndex As Integer = -1

      ' Left inserts at the destination's position, before it; Right one past it. Top and Bottom
      ' open a new line before or after the destination's line.
      Select Case SideName
        Case EnuSideName.Left
          'same postition
        Case EnuSideName.Right
          Index += 1

        Case EnuSideName.Top
          Index = -1
          NewLineIndex = LineIndex
          LineIndex = -1

        Case EnuSideName.Bottom
          Index = -1
          NewLineIndex = LineIndex + 1
          LineIndex = -1

      End Select

      'Modifie position
      MoveElement.TemplateName = DestElement.TemplateName
      MoveElement.ParentID = DestElement.ParentID

      Me.AddElement(MoveElement, LineIndex, Index, NewLineIndex, 0, 0, False)

    Next

  End Sub

  Public Enum EnuSideName As Short
    Left
    Right
    Top
    Bottom
  End Enum


#Region "Zindex Controls Functions"

  ''' <summary>
  ''' Raises an absolute-positioned element one step within its template by swapping with the
  ''' element holding the next value. Example: the element at 2 moves to 3 and the one at 3 drops to
  ''' 2; an element already at the template's count stays.
  ''' </summary>
  Friend Sub ZindexNext(ID As String)
    Dim Element As Elements.ElementBase = FindElementByID(ID)

    If Element Is Nothing Then Exit Sub
    Dim Parent As Elements.ElementBase = FindElementByID(Element.ParentID)
    If Parent Is Nothing Then Exit Sub
    If Element.PositionType <> ZenleTro.WebElement.StylesManager.CssItems.CssEnum.PositionMode.absolute Then Exit Sub

    Dim NextIndex As Integer = Element.Zindex + 1
    If NextIndex > Me.ZindexMax(Element) Then Exit Sub

    'Cherche le control suivant au même position et échange
    For Each Ctrl In Parent.Templates.Item(Element.TemplateName).Elements
      If Ctrl.Zindex = NextIndex Then Ctrl.Zindex = Element.Zindex : Exit For
    Next

    Element.Zindex = NextIndex

  End Sub

  ''' <summary>
  ''' Mirror of ZindexNext: swaps with the element one value lower and stops at ZindexMin, which is
  ''' 1.
  ''' </summary>
  Friend Sub ZindexBack(ID As String)
    'Descend l'element d'un niveau
    Dim Element As Elements.ElementBase = FindElementByID(ID)

    If Element Is Nothing Then Exit Sub
    Dim Parent As Elements.ElementBase = FindElementByID(Element.ParentID)
    If Parent Is Nothing Then Exit Sub
    If Element.PositionType <> ZenleTro.WebElement.StylesManager.CssItems.CssEnum.PositionMode.absolute Then Exit Sub

    Dim NextIndex As Integer = Element.Zindex - 1
    If NextIndex < Me.ZindexMin() Then Exit Sub

    'Cherche le control suivant au même position et échange
    For Each Ctrl In Parent.Templates.Item(Element.TemplateName).Elements
      If Ctrl.Zindex = NextIndex Then Ctrl.Zindex = Element.Zindex : Exit For
    Next

    Element.Zindex = NextIndex
  End Sub

  ''' <summary>
  ''' Every element below it moves up by one and it takes 1. Example: values 1, 2, 3 with the
  ''' element at 3 leave the others at 2 and 3 and put it at 1.
  ''' </summary>
  Friend Sub ZindexFirst(ID As String)

    Dim Element As Elements.ElementBase = FindElementByID(ID)

    If Element Is Nothing Then Exit Sub
    Dim Parent As Elements.ElementBase = FindElementByID(Element.ParentID)
    If Parent Is Nothing Then Exit Sub
    If Element.PositionType <> ZenleTro.WebElement.StylesManager.CssItems.CssEnum.PositionMode.absolute Then Exit Sub

    Dim CurrentIndex As Integer = Element.Zindex

    'Incremente d'un tout le elements inférieur à l'element actuel
    For Each Ctrl In Parent.Templates.Item(Element.TemplateName).Elements
      If Ctrl.Zindex < CurrentIndex Then
        Ctrl.Zindex += 1
      End If
    Next

    Element.Zindex = Me.ZindexMin

  End Sub

  ''' <summary>
  ''' Every element above it moves down by one and it takes the template's count. Example: values 1,
  ''' 2, 3 with the element at 1 leave the others at 1 and 2 and put it at 3.
  ''' </summary>
  Friend Sub ZindexLast(ID As String)
    Dim Element As Elements.ElementBase = FindElementByID(ID)


    If Element Is Nothing Then Exit Sub
    Dim Parent As Elements.ElementBase = FindElementByID(Element.ParentID)
    If Parent Is Nothing Then Exit Sub
    If Element.PositionType <> ZenleTro.WebElement.StylesManager.CssItems.CssEnum.PositionMode.absolute Then Exit Sub

    Dim CurrentIndex As Integer = Element.Zindex

    'Decremente d'un tout le elements supérieur à l'element actuel
    For Each Ctrl In Parent.Templates.Item(Element.TemplateName).Elements
      If Ctrl.Zindex > CurrentIndex Then
        Ctrl.Zindex -= 1
      End If
    Next

    Element.Zindex = Me.ZindexMax(Element)

  End Sub

  ''' <summary>
  ''' Closes the gap an element leaves by lowering every value above it. It must run while the
  ''' element is still cached and still counted in the template, as DeleteElementByID does.
  ''' </summary>
  Friend Sub ZindexRemove(ID As String)
    ' Supprimer index de la liste
    Dim Element As Elements.ElementBase = FindElementByID(ID)

    If Element Is Nothing Then Exit Sub
    Dim ParentElement As Elements.ElementBase = FindElementByID(Element.ParentID)
    If ParentElement Is Nothing Then Exit Sub
    If Element.PositionType <> ZenleTro.WebElement.StylesManager.CssItems.CssEnum.PositionMode.absolute Then Exit Sub

    'Supprimer index du template
    For Each Ctrl As Elements.ElementBase In ParentElement.Templates.Item(Element.TemplateName).Elements
      If Ctrl.Zindex > Element.Zindex Then Ctrl.Zindex -= 1
    Next

  End Sub

  ''' <summary>
  ''' The highest valid z-index is the number of elements in the element's template.
  ''' </summary>
  Friend Function ZindexMax(Element As Elements.ElementBase) As Integer
    Dim ParentElement As Elements.ElementBase = FindElementByID(Element.ParentID)
    Return Me.ZindexMax(ParentElement, Element)
  End Function

  Friend Function ZindexMax(ParentElement As Elements.ElementBase, Element As Elements.ElementBase) As Integer
    Return ParentElement.Templates.Item(Element.TemplateName).Elements.Count
  End Function

  Friend Function ZindexMin() As Integer
    Return 1
  End Function

#End Region
#End Region

#Region "Update Links Page"

  ''' <summary>
  ''' Export gathers element links into LinksPage. Import swaps element links for the LinksPage
  ''' instances with the same ID. UpdateID gives each link a new ID.
  ''' </summary>
  Private Enum EnuModeUpdateLinksPage As Short
    Import = 0
    Export = 1
    UpdateID = 2
  End Enum

  'Met à jour l'objet LinksPage de la page avec l'ensemble des liens
  Friend Sub UpdateLinksPageFromElements()
    ' Export clears LinksPage.Links and refills it from the current elements.
    Me.UpdateLinksPage(EnuModeUpdateLinksPage.Export)
  End Sub

  Friend Sub UpdateElementsLinksFromLinksPage()
    ' Import replaces each element link with the LinksPage instance that has the same ID.
    Me.UpdateLinksPage(EnuModeUpdateLinksPage.Import)
  End Sub

  ''' <summary>
  ''' Gives each link used by the element a new ID.
  ''' </summary>
  Friend Sub UpdateElementLinksID(Element As Elements.ElementBase)
    'Change l'ID de chaque lien utilisé par l'element
    Me.UpdateElementLinks(Element, EnuModeUpdateLinksPage.UpdateID)
  End Sub

  Private Sub UpdateElementLinks(Element As Elements.ElementBase, ModeUpdateLinksPage As EnuModeUpdateLinksPage)

    ' Field types are matched exactly: Dictionary(Of String, Link), Link and List(Of Link).
    ' Subclasses and other collection types are not visited.
    For Each Property_ As Elements.ElementBase.ElementProperty In Element.FindAllPropertyWithLink

      'Dictionary(Of String,Link)
      If Property_.FieldInfo.FieldType Is GetType(Dictionary(Of String, LinksManager.Link)) Then
        UpdatePropertyDictionaryOfStringLink(Element.ID, Property_, ModeUpdateLinksPage)
      End If

      ' Link
      If Property_.FieldInfo.FieldType Is GetType(LinksManager.Link) Then
        UpdatePropertyLink(Element.ID, Property_, ModeUpdateLinksPage)
      End If

      ' List Of Link
      If Property_.FieldInfo.FieldType Is GetType(List(Of LinksManager.Link)) Then
        UpdatePropertyListOfLink(Element.ID, Property_, ModeUpdateLinksPage)
      End If

    Next

    'Met à jour les liens stockés par l'element et les differents états (mouseover, selected, ...)
    UpdateStylesLink(Element.ID, Element.StylesSkin, ModeUpdateLinksPage)

    ' Shared skin model found from the element and its parent model name; its links join the
    ' collection only in Export mode.
    Dim StartModel As StylesManager.StylesSkinModel = Tools.Common.MemoryElements.StylesModels.FindModel(Element.UniqueName, Element.StylesSkin.ParentModelName, StylesManager.StylesSkinModel.MType.BaseDiv)

    'Ajoute le lien pour l'exportation si _Image ou pas
    'Copie le model si elle n'est pas partagé pour l'exportation
    If StartModel IsNot Nothing And ModeUpdateLinksPage = EnuModeUpdateLinksPage.Export Then
      UpdateStylesLink(Element.ID, Serialization.Clone(StartModel), ModeUpdateLinksPage)
    End If

    'Met à jour les scripts externes (js et css)
    UpdateElementBaseExternalScripts(Element, ModeUpdateLinksPage)
  End Sub

  ''' <summary>
  ''' Export clears Links first, so the result lists exactly the links of the page's own elements
  ''' plus the template link; template elements are not visited. Import and UpdateID leave Links as
  ''' it is.
  ''' </summary>
  Private Sub UpdateLinksPage(ModeUpdateLinksPage As EnuModeUpdateLinksPage)
    'Met à jour l'objet LinksPage de la page
    'Crée une liste de tous les liens utilisé par la page

    If ModeUpdateLinksPage = EnuModeUpdateLinksPage.Export Then Me.LinksPage.Links.Clear()

    Dim ListAllElements As List(Of Elements.ElementBase) = Me.AllElementsCache

    For Each Element As Elements.ElementBase In ListAllElements
      Me.UpdateElementLinks(Element, ModeUpdateLinksPage)
    Next


    If ModeUpdateLinksPage = EnuModeUpdateLinksPage.Export Then
      UpdatePageTemplateLink(ModeUpdateLinksPage)
    End If

  End Sub

  ''' <summary>
  ''' Export adds the template link only when it resolves to a site path for the current culture.
  ''' Import swaps the field for the LinksPage link of the same ID when one exists.
  ''' </summary>
  Private Sub UpdatePageTemplateLink(ModeUpdateLinksPage As EnuModeUpdateLinksPage)

    Select Case ModeUpdateLinksPage

      Case EnuModeUpdateLinksPage.Export

        'Ajoute le PageTemplateLink au Links de la page 
        If String.IsNullOrEmpty(Me.PageTemplateLink.GetSitePath(Culture)) = False Then
          Me.LinksPage.Links.Add(Me.PageTemplateLink)
        End If

      Case EnuModeUpdateLinksPage.Import

        ' Met à jour PageTemplateLink à partir des données de LinksPages
        Dim Link As LinksManager.Link = Me.LinksPage.FindLinkByID(Me.PageTemplateLink.ID)
        If Link IsNot Nothing Then _PageTemplateLink = Link

    End Select

  End Sub

  ''' <summary>
  ''' External scripts are collected only on Export; each is stamped with the element ID and skipped
  ''' when empty.
  ''' </summary>
  Private Sub UpdateElementBaseExternalScripts(Element As Elements.ElementBase, ModeUpdateLinksPage As EnuModeUpdateLinksPage)
    If ModeUpdateLinksPage <> EnuModeUpdateLinksPage.Export Then Exit Sub

    For Each Link As LinksManager.Link In Element.ExternalScripts
      Link.IDElement = Element.ID
      If Link.IsEmpty(Nothing) = False Then Me.LinksPage.Links.Add(Link)
    Next


  End Sub

  ''' <summary>
  ''' Visits every style state of every zone but looks only at background image links.
  ''' </summary>
  Private Sub UpdateStylesLink(ElementID As String, StylesSkinBase As StylesManager.StylesSkinBase, ModeUpdateLinksPage As EnuModeUpdateLinksPage)

    For Each State As ZenleTro.WebElement.StylesManager.StylesZone.EnuStyleState In StylesManager.StylesZone.EnuStyleStateList

      For Each StylesZone In StylesSkinBase.StylesZones

        '_FindLinkStyles = True : Recherche liens des styles des Link qui sont des images

        Dim LinkStylesZone As LinksManager.Link = StylesZone.Value.FindStyles(State).Background.ImageLink

        If LinkStylesZone Is Nothing Then Continue For

        Select Case ModeUpdateLinksPage

          Case EnuModeUpdateLinksPage.Export
            LinkStylesZone.IDElement = ElementID
            If LinkStylesZone.IsEmpty(Nothing) = False Then Me.LinksPage.Links.Add(LinkStylesZone)

          Case EnuModeUpdateLinksPage.Import

            ' A link missing from LinksPage keeps the element's own instance.
            Dim UpdatedLink As LinksManager.Link = Me.LinksPage.FindLinkByID(LinkStylesZone.ID)

            If UpdatedLink Is Nothing Then Continue For
            StylesZone.Value.FindStyles(State).Background.ImageLink = UpdatedLink

          Case EnuModeUpdateLinksPage.UpdateID
            LinkStylesZone.NewID()
        End Select

      Next

    Next

  End Sub

  Private Sub UpdatePropertyLink(ElementID As String, ElementProperty As Elements.ElementBase.ElementProperty, ModeUpdateLinksPage As EnuModeUpdateLinksPage)

    ' The field is read from, and on Import written back to, the owning object through reflection.
    Dim Link As LinksManager.Link = CType(ElementProperty.FieldInfo.GetValue(ElementProperty.PropertyObject), LinksManager.Link)

    If Link Is Nothing Then Exit Sub

    Select Case ModeUpdateLinksPage
      Case EnuModeUpdateLinksPage.Export
        Link.IDElement = ElementID
        If Link.IsEmpty(Nothing) = False Then Me.LinksPage.Links.Add(Link)


      Case EnuModeUpdateLinksPage.Import

        Dim UpdatedLink As LinksManager.Link = Me.LinksPage.FindLinkByID(Link.ID)

        If UpdatedLink IsNot Nothing Then
          ElementProperty.FieldInfo.SetValue(ElementProperty.PropertyObject, UpdatedLink)
        End If

      Case EnuModeUpdateLinksPage.UpdateID : Link.NewID()

    End Select
  End Sub

  ''' <summary>
  ''' Import builds a new list that keeps unmatched links and writes it back. Export and UpdateID
  ''' change the existing links in place, so the field is reassigned only on Import.
  ''' </summary>
  Private Sub UpdatePropertyListOfLink(ElementID As String, ElementProperty As Elements.ElementBase.ElementProperty, ModeUpdateLinksPage As EnuModeUpdateLinksPage)


    Dim ListLink As List(Of LinksManager.Link) = CType(ElementProperty.FieldInfo.GetValue(ElementProperty.PropertyObject), List(Of LinksManager.Link))

    If ListLink Is Nothing Then Exit Sub


    Dim NewList As New List(Of LinksManager.Link)

    For Each Link As LinksManager.Link In ListLink

      Select Case ModeUpdateLinksPage
        Case EnuModeUpdateLinksPage.Export

          'Cherche les elements ayant un Link lié à leur LinksPage
          'le PageTemplate ont un id
          Link.IDElement = ElementID
          If Link.IsEmpty(Nothing) = False Then Me.LinksPage.Links.Add(Link)


        Case EnuModeUpdateLinksPage.Import
          Dim UpdatedLink As LinksManager.Link = Me.LinksPage.FindLinkByID(Link.ID)

          If UpdatedLink IsNot Nothing Then
            NewList.Add(UpdatedLink)
          Else
            NewList.Add(Link)
          End If

        Case EnuModeUpdateLinksPage.UpdateID
          Link.NewID()

      End Select

    Next

    If ModeUpdateLinksPage = EnuModeUpdateLinksPage.Import Then
      ElementProperty.FieldInfo.SetValue(ElementProperty.PropertyObject, NewList)
    End If

  End Sub


  ''' <summary>
  ''' Same scheme as the list version, with each key kept against its possibly replaced link.
  ''' </summary>
  Private Sub UpdatePropertyDictionaryOfStringLink(ElementID As String, ElementProperty As Elements.ElementBase.ElementProperty, ModeUpdateLinksPage As EnuModeUpdateLinksPage)


    Dim DicLink As Dictionary(Of String, LinksManager.Link) = CType(ElementProperty.FieldInfo.GetValue(ElementProperty.PropertyObject), Dictionary(Of String, LinksManager.Link))

    If DicLink Is Nothing Then Exit Sub


    Dim NewDic As New Dictionary(Of String, LinksManager.Link)

    For Each KeyLink As KeyValuePair(Of String, LinksManager.Link) In DicLink

      Select Case ModeUpdateLinksPage
        Case EnuModeUpdateLinksPage.Export

          'Add IDElement LinksPages
          KeyLink.Value.IDElement = ElementID

          If KeyLink.Value.IsEmpty(Nothing) = False Then Me.LinksPage.Links.Add(KeyLink.Value)

        Case EnuModeUpdateLinksPage.Import
          Dim UpdatedLink As LinksManager.Link = Me.LinksPage.FindLinkByID(KeyLink.Value.ID)
          If UpdatedLink IsNot Nothing Then
            NewDic.Add(KeyLink.Key, UpdatedLink)
          Else
            NewDic.Add(KeyLink.Key, KeyLink.Value)
          End If

        Case EnuModeUpdateLinksPage.UpdateID
          KeyLink.Value.NewID()

      End Select

    Next

    If ModeUpdateLinksPage = EnuModeUpdateLinksPage.Import Then
      ElementProperty.FieldInfo.SetValue(ElementProperty.PropertyObject, NewDic)
    End If

  End Sub


#End Region

#Region "Export"

  Friend Sub RenderToFile(FilePath As String, Mode As EnuTypeRenderMode, WithCssFile As Boolean)
    ' The rendered string is written in full after Render, which may itself write the CSS and var
    ' files first.
    OEIO.StreamWriter.WriteText(FilePath, Me.Render(Mode, WithCssFile), False, True, True)
  End Sub

  ''' <summary>
  ''' Builds the whole document in memory. The order matters: the script manager is reset so blocks
  ''' from a previous render are dropped; OnPageBeforeRender runs on page and template elements
  ''' before the var files and markup; XBody renders before the preload-images block is added.
  ''' </summary>
  Friend Function Render(Mode As EnuTypeRenderMode, WithCssFile As Boolean) As String

    Dim AllElements As List(Of Elements.ElementBase) = Me.AllElementsCache(True)

    Me.RenderMode = Mode

    ' A missing data path only shows a critical message; rendering continues.
    If String.IsNullOrEmpty(DataPagePath) Then
      Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0177, Modules.ModMsgBox.MsgBoxType.Critique, "")
    End If

    'Initialise les scripts d'initialisation
    ScriptManager.Dispose()
    ScriptManager = New Common.ScriptManager(Me)

    If Mode = EnuTypeRenderMode.Editor Then
      ' In editor mode, script errors are handed to window.external.RaiseError on the hosting
      ' application and suppressed by returning true.
      ScriptManager.AddScriptBlock(New Common.ScriptBlock("EditorError", Common.EnuScriptType.Javascript, "window.onerror = function(ErrorMessage, FileName, LineNumber){window.external.RaiseError(ErrorMessage, FileName, LineNumber); return true}", Common.EnuScriptPosition.StartDocument))
    End If

    'Raises OnPageBeforeRender (Avant rendu climent) completer les Data Type pour le serveur
    For Each Element As Elements.ElementBase In AllElements
      Element.OnPageBeforeRender(Mode)
    Next

    Me.RenderMode = Mode

    ' Var files are written only with WithCssFile; RenderElementVarJs later links the JS file only
    ' if it exists on disk.
    If WithCssFile Then
      Me.RenderVarJSToFile(AllElements)
      Me.RenderVarPhpToFile(AllElements)
    End If

    ' Génération Code =================================================
    Dim sb = New StringBuilder
    Dim stringwriter As New System.IO.StringWriter(sb)
    Dim writer As New Common.HtmlWriter(stringwriter)

    'Rend script manager Document Début
    Me.RenderScriptManagerScriptBlocks(writer, Common.EnuScriptPosition.StartDocument)


    writer.WriteLine("<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">")
    writer.WriteBeginTag("html")
    writer.WriteAttribute("xmlns", "http://www.w3.org/1999/xhtml")
    Me.RenderCultureAttr(writer)
    writer.Write(Common.HtmlWriter.TagRightChar)
    writer.WriteLine()

    writer.WriteBeginTag("head")
    writer.Write(Common.HtmlWriter.TagRightChar)
    writer.WriteLine()

    writer.WriteLine("<meta http-equiv=""content-type"" content=""text/html; charset=UTF-8"" />")
    ' The en-US culture yields English day and month names in the "ddd, dd MMM yyyy HH:mm:ss GMT"
    ' form.
    Dim Gmt As String = DateTime.UtcNow.ToString("ddd, dd MMM yyyy HH:mm:ss", System.Globalization.CultureInfo.CreateSpecificCulture("en-US")) & " GMT"
    writer.WriteLine("<meta http-equiv=""last-modified"" content=""" & Gmt & """ />")


    writer.WriteLine("<meta name=""generator"" content=""ZenleTro (" & Tools.Various.GetOEVersion.Major & "." & Tools.Various.GetOEVersion.Minor & ")"" />")


    writer.WriteBeginTag("title")
    writer.Write(Common.HtmlWriter.TagRightChar)
    ' Title resolved for the current culture.
    writer.Write(Me.Title.GetValue(Me.Culture))
    writer.WriteEndTag("title")
    writer.WriteLine()


    ' Head order: meta tags, page info script, linked files, validators, then header script
    ' blocks.
    Me.RenderAllMeta(writer)
    Me.RenderPageInfo(writer)
    Me.RenderAllLinksFiles(writer, AllElements, WithCssFile)
    Me.RenderValidators(writer)


    Me.RenderScriptManagerScriptBlocks(writer, Common.EnuScriptPosition.Header)

    writer.WriteLine()
    writer.WriteEndTag("head")
    writer.WriteLine()

    writer.WriteBeginTag("body")
    writer.Write(Common.HtmlWriter.TagRightChar)
    writer.Indent = 1
    writer.WriteLine()

    ' All body content sits inside one form with ID XForm that posts to the same document.
    writer.WriteBeginTag("form")
    writer.WriteAttribute("id", "XForm")
    writer.WriteAttribute("method", "post")
    writer.WriteAttribute("action", "#")
    writer.Write(Common.HtmlWriter.TagRightChar)
    writer.WriteLine()

    ' Rendu script du scriptmanager pour le BodyStart
    Me.RenderScriptManagerScriptBlocks(writer, Common.EnuScriptPosition.StartBody)

    '===== XBODY.RENDER =======
    XBody.Render(writer)
    '===== XBODY.RENDER =======

    'Release Preload Images
    ScriptManager.AddScriptBlock(New Common.ScriptBlock("OEPreloadImages", Common.EnuScriptType.Javascript, "var OEPreloadImages = " & Utils.JsonSerializer(ScriptManager.JSPreloadImages), Common.EnuScriptPosition.EndBody))
    ' Rendu script du scriptmanager pour le BodyEnd
    Me.RenderScriptManagerScriptBlocks(writer, Common.EnuScriptPosition.EndBody)

    writer.WriteLine()
    writer.WriteEndTag("form")
    writer.WriteLine()

    writer.Indent = 0
    writer.WriteEndTag("body")
    writer.WriteLine()

    writer.WriteEndTag("html")

    '================================================================
    'Comptage des octet = Taille de la page
    Dim StrPage As String = sb.ToString

    ' _PageSize is updated only in editor renders, so export renders leave the stored size
    ' unchanged.
    If RenderMode = EnuTypeRenderMode.Editor Then
      'Comptage des octets
      _PageSize = Me.OctetToByte(StrPage.Length)
    End If


    Return StrPage

  End Function

  ''' <summary>
  ''' dir comes from the first configured language whose code equals the culture exactly. "DEFAULT"
  ''' maps lang to the default language's TrueCode in lower case; any other culture is lowercased as
  ''' is.
  ''' </summary>
  Private Sub RenderCultureAttr(writer As Common.HtmlWriter)

    For Each Language As WebSite.Config.Language In Tools.Common.GlobalConfiguration.ListLanguage.ListLanguage

      If Language.Code.Equals(Culture) Then
        writer.WriteAttribute("dir", Language.Dir)
        Exit For
      End If
    Next

    If Culture.Equals("DEFAULT") Then
      writer.WriteAttribute("lang", Tools.Common.GlobalConfiguration.ListLanguage.GetDefaultLanguage.TrueCode.ToLower)
    Else
      writer.WriteAttribute("lang", Culture.ToLower)
    End If

  End Sub

  ''' <summary>
  ''' Writes a div with class UIMasque over a loading image that swallows mouse down and up events.
  ''' </summary>
  Private Sub RenderEditorMask(writer As Common.HtmlWriter)

    writer.WriteBeginTag("div")
    writer.WriteAttribute("class", "UIMasque")
    writer.WriteAttribute("style", "background-image:url('" + Utils.EditorModCSSPath() + "/images/BackLoading.png')")
    writer.WriteAttribute("onmousedown", "window.event.cancelBubble = true;return false")
    writer.WriteAttribute("onmouseup", "window.event.cancelBubble = true;return false")
    writer.Write(Common.HtmlWriter.TagRightChar)
    writer.WriteEndTag("div")
  End Sub

#Region "Size Page"

  Private Function OctetToByte(Value As Long) As Long
    Return (Value * 8)
  End Function

#End Region

#Region "Render Meta"
  ''' <summary>
  ''' Name is written raw as attribute text, so it must be a whole attribute pair such as
  ''' name="keywords".
  ''' </summary>
  Private Sub WriteMeta(writer As Common.HtmlWriter, Name As String, Content As String)
    writer.WriteBeginTag("meta")
    writer.Write(" " & Name)
    writer.WriteAttribute("content", Content)
    writer.Write(" />")
    writer.WriteLine()
  End Sub

  ''' <summary>
  ''' Walks from StartPage up the chain and never overwrites a key already present, so the nearest
  ''' page wins. Empty values are not added and let a template's value through. Example: page
  ''' description empty and template description set gives the template's.
  ''' </summary>
  Private Function FindPageMeta(StartPage As Page, Optional ByRef CurrentList As Dictionary(Of String, String) = Nothing) As Dictionary(Of String, String)

    If CurrentList Is Nothing Then
      CurrentList = New Dictionary(Of String, String)
    End If

    Dim Value As String = String.Empty

    'Not override a meta in this page
    If Not CurrentList.ContainsKey("name=""description""") Then

      Value = StartPage.Description.GetValue(Me.Culture)
      If Not String.IsNullOrEmpty(Value) Then CurrentList.Add("name=""description""", Value)

    End If


    If Not CurrentList.ContainsKey("name=""keywords""") Then
      Value = StartPage.Keywords.GetValue(Me.Culture)
      If Not String.IsNullOrEmpty(Value) Then CurrentList.Add("name=""keywords""", Value)
    End If

    For Each OtherMeta In StartPage.MetaTags
      If Not CurrentList.ContainsKey(OtherMeta.Key) Then
        Value = OtherMeta.Value.GetValue(Me.Culture)
        If Not String.IsNullOrEmpty(Value) Then CurrentList.Add(OtherMeta.Key, Value)
      End If
    Next


    If StartPage.PageTemplate IsNot Nothing Then
      Return FindPageMeta(StartPage.PageTemplate, CurrentList)
    End If

    Return CurrentList

  End Function

  ''' <summary>
  ''' Editor renders get no meta tags or favicon.
  ''' </summary>
  Private Sub RenderAllMeta(writer As Common.HtmlWriter)

    'Render META TAGS

    If Me.RenderMode = EnuTypeRenderMode.Editor Then Exit Sub

    'Write Meta
    For Each Meta As KeyValuePair(Of String, String) In FindPageMeta(Me, Nothing)
      WriteMeta(writer, Meta.Key, Meta.Value)
    Next

    'Favicon
    Dim FavIconPath As String = Tools.Common.GlobalConfiguration.FavIcon.GetRelativeLink(Me, Nothing)
    If Not String.IsNullOrEmpty(FavIconPath) Then
      writer.WriteBeginTag("link")
      writer.WriteAttribute("rel", "shortcut icon")
      writer.WriteAttribute("href", FavIconPath)
      writer.Write(" />")
      writer.WriteLine()

    End If

  End Sub
#End Region

#Region "Render VarJS"
  ''' <summary>
  ''' Sauvegarde le contenu de la variable javascript dans le fichier 
  ''' </summary>
  Private Sub RenderVarJSToFile(AllElements As List(Of Elements.ElementBase))

    ' An empty result deletes any previous var file so RenderElementVarJs stops linking it.
    Dim Var_Js As String = RenderVarJs(AllElements)
    Dim Var_JsPath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, Me.VarJsFilePath, "/")

    If String.IsNullOrEmpty(Var_Js) Then

      'Supprimer le fichier
      If IO.File.Exists(Var_JsPath) Then
        IO.File.Delete(Var_JsPath)
      End If

    Else

      'Sauvegarde
      OEIO.StreamWriter.WriteText(Var_JsPath, Var_Js, False, True, True)

    End If

  End Sub

  Private Sub RenderVarPhpToFile(AllElements As List(Of Elements.ElementBase))

    Dim Var_Php As String = RenderVarPhp(AllElements)
    Dim Var_PhpPath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, Me.VarPhpFilePath, "/")

    If String.IsNullOrEmpty(Var_Php) Then

      'Supprimer le fichier
      If IO.File.Exists(Var_PhpPath) Then
        IO.File.Delete(Var_PhpPath)
      End If

    Else

      'Sauvegarde
      Using writer As New IO.StreamWriter(Var_PhpPath)
        writer.Write(Var_Php)
        writer.Flush()
        writer.Close()

      End Using

    End If

  End Sub

  ''' <summary>
  ''' Recupere toutes les propriétés ayant un attribut ExportVarJS pour la page
  ''' </summary>
  Friend Function RenderVarJs(AllElements As List(Of Elements.ElementBase)) As String

    ' Groups exported properties by element class: one variable "OEConf" & type name maps each
    ' element ID to its property values. Example: two elements of type X give var OEConfX =
    ' {"id1":{...},"id2":{...}}. Types whose elements export nothing emit no line, and a repeated
    ' ID keeps its first entry.
    Dim VarJs As New IO.StringWriter

    Dim Items As New Dictionary(Of String, Dictionary(Of String, Object))
    'Collecte
    For Each Element As Elements.ElementBase In AllElements

      Dim VarName As String = "OEConf" & Element.GetType.Name
      If Items.ContainsKey(VarName) = False Then
        Items.Add(VarName, New Dictionary(Of String, Object))
      End If

      Dim ConfElement As Dictionary(Of String, Object) = CreateVarConf(Element, Common.Attributes.ExportVar.EnuVarType.Js)

      If ConfElement.Count <> 0 AndAlso Items(VarName).ContainsKey(Element.ID) = False Then Items(VarName).Add(Element.ID, ConfElement)

    Next

    'Render
    For Each VarItem In Items
      If VarItem.Value.Count <> 0 Then
        'Json
        VarJs.WriteLine("var " & VarItem.Key & " = " & Utils.JsonSerializer(VarItem.Value))
      End If
    Next

    VarJs.Close()

    Return VarJs.ToString

  End Function

  ''' <summary>
  ''' Reads properties through TypeDescriptor and checks the ExportVar attribute on the reflected
  ''' property of the same name. Only the first attribute counts, and VarType All matches both Js
  ''' and Php.
  ''' </summary>
  Private Function CreateVarConf(element As Elements.ElementBase, VarType As Common.Attributes.ExportVar.EnuVarType) As Dictionary(Of String, Object)

    'Build Hashtable with all version of the properties with the correct VarType
    Dim ConfElement As New Dictionary(Of String, Object)

    Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(element)
    For Each prop As PropertyDescriptor In props

      Dim attrs As Common.Attributes.ExportVar() = prop.ComponentType.GetProperty(prop.Name).GetCustomAttributes(GetType(Common.Attributes.ExportVar), True)

      If attrs.Length > 0 AndAlso (VarType = attrs(0).VarType Or attrs(0).VarType = Common.Attributes.ExportVar.EnuVarType.All) Then
        ConfElement.Add(prop.Name, prop.GetValue(element))
      End If

    Next

    Return ConfElement

  End Function

#Region "Render VarJS"
  ''' <summary>
  ''' Same grouping as RenderVarJs, written as PHP single-quoted string assignments of JSON. The
  ''' opening tag and site variable precede the first non-empty group. $WEInfoPage is written after
  ''' the groups in every case, and the closing tag only when the opening one was written.
  ''' </summary>
  Friend Function RenderVarPhp(AllElements As List(Of Elements.ElementBase)) As String

    Dim VarPhp As New IO.StringWriter

    Dim Items As New Dictionary(Of String, Dictionary(Of String, Object))
    'Collecte
    For Each Element As Elements.ElementBase In AllElements

      Dim VarName As String = "OEConf" & Element.GetType.Name
      If Items.ContainsKey(VarName) = False Then
        Items.Add(VarName, New Dictionary(Of String, Object))
      End If

      Dim ConfElement As Dictionary(Of String, Object) = CreateVarConf(Element, Common.Attributes.ExportVar.EnuVarType.Php)

      If ConfElement.Count <> 0 AndAlso Items(VarName).ContainsKey(Element.ID) = False Then Items(VarName).Add(Element.ID, ConfElement)

    Next

    Dim IfPrepend As Boolean
    Dim StrJs As String

    'Render
    For Each VarItem In Items
      If VarItem.Value.Count <> 0 Then

        If IfPrepend = False Then
          VarPhp.WriteLine("<?")
          RenderSiteVarPhp(VarPhp)
          IfPrepend = True
        End If

        'Json
        StrJs = Utils.JsonSerializer(VarItem.Value)

        ' Backslashes are doubled before quotes are escaped, or the backslash added for each quote
        ' would be doubled too. Example: a\b'c becomes a\\b\'c.
        StrJs = Replace(StrJs, "\", "\\")
        StrJs = Replace(StrJs, "'", "\'")

        VarPhp.WriteLine("$" & VarItem.Key & " = '" & StrJs & "';")

      End If
    Next

    'Export the ZenleTro PageInfo
    If Tools.Common.PageInfoEditorTexts Is Nothing Then
      Tools.Common.PageInfoEditorTexts = Tools.Common.GetPageInfoEditorTexts
    End If

    StrJs = Utils.JsonSerializer(Tools.Common.PageInfoEditorTexts)
    StrJs = Replace(StrJs, "\", "\\")
    StrJs = Replace(StrJs, "'", "\'")
    VarPhp.WriteLine("$WEInfoPage = '" & StrJs & "';")

    If IfPrepend Then VarPhp.WriteLine("?>")

    VarPhp.Close()

    Return VarPhp.ToString

  End Function
#End Region

  Private Sub RenderSiteVarPhp(ByRef stream As IO.StringWriter)

    ' The upload directory is filled only for an FTP online connection; otherwise the variable is
    ' an empty string.
    Dim FolderUploadSite As String = String.Empty

    If Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection IsNot Nothing Then
      If Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.TypeConnection = WebSite.Config.BrilavikConnectionType.Ftp Then
        FolderUploadSite = DirectCast(Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection, WebSite.Connection.FTPConnection).UploadDirectory
      End If
    End If

    'Render Conf and Id
    stream.WriteLine("$OESiteUploadDirectory = '" & Replace(Replace(FolderUploadSite, "\", "\\"), "'", "\'") & "';")

  End Sub

#End Region

#Region "Render CssFile"
  ''' <summary>
  ''' CSS of the shared style models used by the given elements.
  ''' </summary>
  Friend Function RenderCssElementsSkin(Elements As List(Of Elements.ElementBase)) As String

    Dim CssFile As New IO.StringWriter

    For Each Model As StylesManager.StylesSkinModel In Tools.Common.MemoryElements.StylesModels.FilterByElements(Elements)
      CssFile.Write(Model.ToCss(Me))
    Next

    CssFile.Close()

    Return CssFile.ToString

  End Function

  ''' <summary>
  ''' CSS of each element's own skin, in list order.
  ''' </summary>
  Friend Function RenderCssElements(Elements As List(Of Elements.ElementBase)) As String

    Dim CssFile As New IO.StringWriter
    'Elements
    For Each Element As Elements.ElementBase In Elements
      CssFile.Write(Element.StylesSkin.ToCss(Element))
    Next

    CssFile.Close()

    Return CssFile.ToString

  End Function

  ''' <summary>
  ''' Writes skin and element CSS of the page's own elements, without template elements, to
  ''' CssFilePath under the local root.
  ''' </summary>
  Private Sub RenderCssToFile(AllElements As List(Of Elements.ElementBase))
    Dim FilePath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, Me.CssFilePath, "/")
    OEIO.StreamWriter.WriteText(FilePath, Me.RenderCssElementsSkin(Me.AllElementsCache) & Me.RenderCssElements(Me.AllElementsCache), False, True, True)
  End Sub


  ''' <summary>
  ''' Collects CSS paths from the given template upward, so the nearest template comes first.
  ''' </summary>
  Private Function CreateCssFileTemplateList(PageTemplate As Page, Optional TemplateList As List(Of String) = Nothing) As List(Of String)

    If TemplateList Is Nothing Then TemplateList = New List(Of String)

    TemplateList.Add(PageTemplate.CssFilePath)

    If PageTemplate.PageTemplate IsNot Nothing Then
      Me.CreateCssFileTemplateList(PageTemplate.PageTemplate, TemplateList)
    End If

    Return TemplateList

  End Function

  'Diffère l'ajout des css files pour inverser l'ordre d'exécution des pages template
  Private Sub RenderCssFileTemplate(PageTemplate As Page, Writer As Common.HtmlWriter)
    ' After reversing, the outermost template's file comes first, so nearer templates' rules come
    ' later and win equal-specificity conflicts. IDs run OETemplate1, OETemplate2… from the
    ' outermost.
    Me.RenderAddDebugComment(Writer, "RenderCssFileTemplate")
    Dim ID As Integer

    Dim TemplateList As List(Of String) = CreateCssFileTemplateList(PageTemplate, Nothing)
    TemplateList.Reverse()

    For Each CssPath As String In TemplateList
      ID += 1
      Me.RenderAddCssFile(Writer, Me.CreateRelativeLink(CssPath), "OETemplate" & ID)
    Next

  End Sub
#End Region

#Region "Render Links"

  ''' <summary>
  ''' Base scripts and stylesheet in both modes; tags are emitted in this order, which is the order
  ''' the browser runs them.
  ''' </summary>
  Private Sub RenderBaseLinksFiles(Writer As Common.HtmlWriter)

    Me.RenderAddDebugComment(Writer, "RenderBaseLinksFiles")

    'js
    Me.RenderAddJsFile(Writer, Me.CreateRelativeLink("WEFiles/Client/jQuery/jquery.core.js"))

    'json
    Me.RenderAddJsFile(Writer, Me.CreateRelativeLink("WEFiles/Client/Json.js"))

    'ZenleTro
    Me.RenderAddJsFile(Writer, Me.CreateRelativeLink("WEFiles/Client/ZenleTro.js"))
    Me.RenderAddCssFile(Writer, Me.CreateRelativeLink("WEFiles/Css/ZenleTro.css"), "ZenleTro")

  End Sub

  ''' <summary>
  ''' Editor-only scripts and stylesheet, loaded from the editor module paths except the first,
  ''' which comes from the site.
  ''' </summary>
  Private Sub RenderEditorLinksFiles(Writer As Common.HtmlWriter)
    Me.RenderAddDebugComment(Writer, "RenderEditorLinksFiles")

    'CSS & Js -> BrilavikEditor
    Me.RenderAddJsFile(Writer, Me.CreateRelativeLink("WEFiles/Client/jQuery/jquery.ui.core.js"))
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/Ext/jquery.ui.draggable.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/Ext/jquery.ui.resizable.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/Ext/jquery.ui.selectable.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/Ext/jquery.ui.droppable.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/Ext/jquery.tooltip.js")

    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdToVB.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdFromVB.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdCommon.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdDataEdit.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdElement.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdDrag.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdDropBorder.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdEvents.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdResize.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdSelect.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdConst.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdMask.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdTemplate.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdUtils.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdAlign.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdXBodyResize.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdTextEdit.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdSelect.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdToolTip.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdInnerBorder.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdStylesZone.js")
    Me.RenderAddJsFile(Writer, Utils.EditorModJSPath() + "/WEEdLiveUpdate.js")
    Me.RenderAddCssFile(Writer, Utils.EditorModCSSPath() + "/BrilavikEdit.css", "BrilavikEdit")

  End Sub

  ''' <summary>
  ''' Editor mode inlines four style blocks in the order template skins, template elements, page
  ''' skins, page elements. Export links template CSS files and then the page's own file, writing
  ''' that file when WithCssFile is set.
  ''' </summary>
  Private Sub RenderElementCss(Writer As Common.HtmlWriter, AllElements As List(Of Elements.ElementBase), WithCssFile As Boolean)
    'Si Editor : Render CssSkin et Css dans le Body
    'Sinon : Render le fichier Css de la page et le PageTemplate

    If Me.RenderMode = EnuTypeRenderMode.Editor Then
      Me.RenderAddDebugComment(Writer, "OETemplateSkin")
      Me.RenderAddCssBlock(Writer, "OETemplateSkin", Me.RenderCssElementsSkin(Me.ElementsTemplatesCache))

      Me.RenderAddDebugComment(Writer, "OETemplate")
      Me.RenderAddCssBlock(Writer, "OETemplate", Me.RenderCssElements(Me.ElementsTemplatesCache))

      Me.RenderAddDebugComment(Writer, "OEBaseSkin")
      Me.RenderAddCssBlock(Writer, "OEBaseSkin", Me.RenderCssElementsSkin(Me.AllElementsCache))

      Me.RenderAddDebugComment(Writer, "OEBase")
      Me.RenderAddCssBlock(Writer, "OEBase", Me.RenderCssElements(Me.AllElementsCache))

      Me.RenderAddDebugComment(Writer, "RenderScriptManagerBodyStartBlocks")
    Else

      'Export

      'Render Templates CSS
      If Me.PageTemplate IsNot Nothing Then
        Me.RenderCssFileTemplate(Me.PageTemplate, Writer)
      End If

      Me.RenderAddDebugComment(Writer, "RenderElementCss")
      Me.RenderAddCssFile(Writer, Me.CreateRelativeLink(Me.CssFilePath), "OEBase")

      ' RenderCssFileToFile in LinksPage
      If WithCssFile Then
        Me.RenderCssToFile(AllElements)
      End If


    End If

  End Sub

  ''' <summary>
  ''' Links the var file only if it exists under the local root. Editor mode needs an absolute URI;
  ''' export uses the bare file name, which resolves against the HTML document's folder.
  ''' </summary>
  Private Sub RenderElementVarJs(Writer As Common.HtmlWriter)
    Me.RenderAddDebugComment(Writer, "RenderElementVarJs")

    If IO.File.Exists(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, Me.VarJsFilePath, "/")) Then

      Dim VarJsPath As String

      If Me.RenderMode = EnuTypeRenderMode.Editor Then

        'Chemin absolue
        VarJsPath = Utils.PathToUri(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, Me.VarJsFilePath, "/"))

      Else

        'Nom du fichier uniquement
        VarJsPath = OEIO.Path.GetFileName(Me.VarJsFilePath, True, True)

      End If

      Me.RenderAddJsFile(Writer, VarJsPath)

    End If

  End Sub

  ''' <summary>
  ''' Order: base files, editor files, var JS, script-manager CSS, element CSS, script-manager JS.
  ''' </summary>
  Private Sub RenderAllLinksFiles(Writer As Common.HtmlWriter, AllElements As List(Of Elements.ElementBase), WithCssFile As Boolean)

    'Base Links Files
    Me.RenderBaseLinksFiles(Writer)

    'Editor Links Files
    If Me.RenderMode = EnuTypeRenderMode.Editor Then
      Me.RenderEditorLinksFiles(Writer)
    End If

    'Render Elements and template Js
    Me.RenderElementVarJs(Writer)

    'Render ScriptManager Css Files
    Me.RenderScriptManagerScriptFiles(Writer, Common.EnuScriptType.Css)

    'Render Elements and template Css
    Me.RenderElementCss(Writer, AllElements, WithCssFile)

    'Render ScriptManager Js Files
    Me.RenderScriptManagerScriptFiles(Writer, Common.EnuScriptType.Javascript)

  End Sub

  ''' <summary>
  ''' The id attribute is omitted when ID is Nothing.
  ''' </summary>
  Private Sub RenderAddCssFile(Writer As Common.HtmlWriter, Path As String, Optional ID As String = Nothing)
    Writer.WriteBeginTag("link")
    If ID IsNot Nothing Then Writer.WriteAttribute("id", ID)
    Writer.WriteAttribute("rel", "stylesheet")
    Writer.WriteAttribute("type", "text/css")
    Writer.WriteAttribute("href", Path)
    Writer.Write(" />")
    Writer.WriteLine()
  End Sub

  Private Sub RenderAddJsFile(Writer As Common.HtmlWriter, Path As String)
    Writer.WriteBeginTag("script")
    Writer.WriteAttribute("type", "text/javascript")
    Writer.WriteAttribute("src", Path)
    Writer.Write(Common.HtmlWriter.TagRightChar)
    Writer.WriteEndTag("script")
    Writer.WriteLine()
  End Sub

  Private Sub RenderAddJsBlock(Writer As Common.HtmlWriter, JS As String)
    Writer.WriteBeginTag("script")
    Writer.WriteAttribute("type", "text/javascript")
    Writer.Write(Common.HtmlWriter.TagRightChar)
    Writer.WriteLine()
    Writer.Write(JS)
    Writer.WriteLine()
    Writer.WriteEndTag("script")
    Writer.WriteLine()
  End Sub

  ''' <summary>
  ''' The CSS is trimmed and placed on its own line inside a style tag with the given ID.
  ''' </summary>
  Private Sub RenderAddCssBlock(writer As Common.HtmlWriter, ID As String, Css As String)

    writer.WriteBeginTag("style")
    writer.WriteAttribute("id", ID)
    writer.WriteAttribute("type", "text/css")
    writer.Write(Common.HtmlWriter.TagRightChar)

    writer.WriteLine()
    writer.WriteLine(Css.Trim)

    writer.WriteEndTag("style")
    writer.WriteLine()
  End Sub

  Private Sub RenderAddPhpBlock(writer As Common.HtmlWriter, Code As String)

    writer.WriteLine("<?php")
    writer.WriteLine(Code)
    writer.WriteLine("?>")
  End Sub

  ''' <summary>
  ''' Empty body: every debug marker call produces no output.
  ''' </summary>
  Private Sub RenderAddDebugComment(Writer As Common.HtmlWriter, Text As String)

  End Sub

  'Render les fichiers _Css et _Js additionnel ajoutés par les controls 

  Private Sub RenderScriptManagerScriptFiles(Writer As Common.HtmlWriter, ScriptType As Common.EnuScriptType)

    ' Writes only files of the requested type; called once for CSS before the element CSS and once
    ' for JS after it.
    RenderAddDebugComment(Writer, "RenderScriptManagerScriptFiles :" & ScriptType.ToString)
    ' Create Dictionary of Css and Js Files
    For Each Script As KeyValuePair(Of String, WebElement.Common.EnuScriptType) In ScriptManager.ScriptFiles
      If Script.Value = ScriptType Then
        Select Case Script.Value
          Case Common.EnuScriptType.Javascript
            RenderAddJsFile(Writer, Script.Key)
          Case Common.EnuScriptType.Css
            RenderAddCssFile(Writer, Script.Key, Nothing)
        End Select
      End If
    Next

  End Sub

  'Render les scripts ajoutés par ajoutés par les controls sur tous les types d'emplacement 
  Private Sub RenderScriptManagerScriptBlocks(Writer As Common.HtmlWriter, ScriptPosition As Common.EnuScriptPosition)

    ' ScriptBlocks is keyed by position, then by script type, then by block. Blocks of one type
    ' are joined into one tag and empty scripts are skipped. All CSS blocks share the ID
    ' "OEScriptManager", and unknown types are written raw.
    If Not ScriptManager.ScriptBlocks.ContainsKey(ScriptPosition) Then Exit Sub

    For Each ScriptTypes In ScriptManager.ScriptBlocks.Item(ScriptPosition)

      Dim sb As New StringBuilder

      RenderAddDebugComment(Writer, "RenderScriptManager:" & ScriptTypes.Key.ToString)

      For Each Script In ScriptTypes.Value

        If String.IsNullOrEmpty(Script.Value.Script) = False Then
          sb.AppendLine(Script.Value.Script)
        End If
      Next

      Dim StrScript As String = sb.ToString

      If String.IsNullOrEmpty(StrScript) Then Continue For

      Select Case ScriptTypes.Key

        Case Common.EnuScriptType.Javascript
          RenderAddJsBlock(Writer, StrScript)

        Case Common.EnuScriptType.Css
          RenderAddCssBlock(Writer, "OEScriptManager", StrScript)

        Case Common.EnuScriptType.Php
          RenderAddPhpBlock(Writer, StrScript)


        Case Else
          Writer.Write(StrScript)
      End Select

    Next

  End Sub

  ''' <summary>
  ''' Publishes paths, culture, render mode, version and editor texts to client script as var
  ''' WEInfoPage.
  ''' </summary>
  Private Sub RenderPageInfo(writer As Common.HtmlWriter)
    ' RENDER WEInfoPage
    Dim PageInfo As New PageInfo
    ' Associate path is the data path without its extension, for example "pages/home" for
    ' "pages/home.dat".
    PageInfo.PageAssociatePath = Me.DataPagePath.Substring(0, Me.DataPagePath.LastIndexOf("."))
    PageInfo.PagePath = Me.DataPagePath
    PageInfo.Culture = Me.Culture
    PageInfo.RenderMode = Me.RenderMode.ToString
    PageInfo.OEVersion = Tools.Various.FormatedOEVersion
    ' CreateRelativeLink("") yields the prefix to the site root for the current mode.
    PageInfo.RelativePath = CreateRelativeLink("")
    If Tools.Common.PageInfoEditorTexts Is Nothing Then
      Tools.Common.PageInfoEditorTexts = Tools.Common.GetPageInfoEditorTexts
    End If
    PageInfo.EditorTexts = Tools.Common.PageInfoEditorTexts
    RenderAddDebugComment(writer, "RenderPageInfo")
    RenderAddJsBlock(writer, "var WEInfoPage = " & Utils.JsonSerializer(PageInfo))
  End Sub

#Region "RenderValidators"

  ''' <summary>
  ''' Collects the client rules of every public property of type Validator on page and template
  ''' elements, keyed by element ID. The block is written only when at least one element has rules.
  ''' </summary>
  Private Sub RenderValidators(Writer As Common.HtmlWriter)

    Dim DicJsRules As New Dictionary(Of String, List(Of DataType.Validator.JsRule))

    'Récupère toutes les règles client de tous les validator présents sur les elements
    ' et sur les templates
    For Each Element As Elements.ElementBase In Me.AllElementsCache(True)

      For Each Propert As Reflection.PropertyInfo In Element.GetType.GetProperties

        If Propert.PropertyType Is GetType(WebElement.DataType.Validator) Then

          Dim Validator As WebElement.DataType.Validator = Propert.GetValue(Element, Nothing)

          ' A validator with no rules adds no entry for its element.
          If Validator.Rules.Count = 0 Then Continue For

          Dim ListJsRule As New List(Of DataType.Validator.JsRule)
          For Each Rule As DataType.Validator.Rule In Validator.Rules
            Dim JsRule As New DataType.Validator.JsRule(Me.Culture, Rule)
            ListJsRule.Add(JsRule)
          Next

          DicJsRules.Add(Element.ID, ListJsRule)

        End If

      Next

    Next

    If DicJsRules.Count > 0 Then

      Me.RenderAddDebugComment(Writer, "RenderValidators")
      Me.RenderAddJsBlock(Writer, "var WEEdValidators = " & Utils.JsonSerializer(DicJsRules))

    End If

  End Sub

#End Region

#End Region

#End Region

#Region "PageTemplateLink"

  ''' <summary>
  ''' Counts templates above StartPage recursively: a page with one template gives 1, a template of
  ''' a template adds another 1.
  ''' </summary>
  Friend Function GetTemplateLevel(StartPage As Page, StartLevel As Integer) As Integer

    If StartPage.PageTemplate IsNot Nothing Then
      StartLevel = GetTemplateLevel(StartPage.PageTemplate, StartLevel + 1)

    End If

    Return StartLevel
  End Function

  ''' <summary>
  ''' Loads the template named by PageTemplateLink and initializes it against the master, so a
  ''' nested chain loads recursively.
  ''' </summary>
  Friend Sub InitializePageTemplate(Optional MasterPage As Page = Nothing)
    '===================================================================================
    'Initialisation PageTemplate

    If MasterPage Is Nothing Then MasterPage = Me

    ' Resets this page's template element list. The master's list is refilled below, and nested
    ' templates append to the master before the outer one does, giving deepest elements first.
    _ElementsTemplatesCache = New List(Of Elements.ElementBase)

    ' The previous chain is disposed before the new one is loaded.
    If _PageTemplate IsNot Nothing Then _PageTemplate.Dispose()

    If String.IsNullOrEmpty(Me.PageTemplateLink.GetSitePath(Nothing)) Then
      _PageTemplate = Nothing
      Exit Sub
    End If

    Dim DataPath As String = Me.PageTemplateLink.GetSitePath(Nothing)
    Dim FullDataPath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, DataPath, "/")


    'Deserialize Template File
    Dim PageTemplate As Page = Nothing
    ' The site path is resolved against the local root; a missing file skips deserialization and
    ' takes the else branch.
    If OEIO.File.Exists(FullDataPath, True, True) Then
      PageTemplate = Serialization.DeserializeFile(FullDataPath, Serialization.EnuFileType.PageTemplate)
    End If

    If PageTemplate IsNot Nothing Then

      PageTemplate.Initialize(Me.PageTemplateLink.GetSitePath(Nothing), Nothing, MasterPage)

      ' Each distinct template XBody skin name is recorded once on the master.
      If Not MasterPage.TemplateXBodySkin.Contains(PageTemplate.XBody.StylesSkin.ParentModelName) Then
        MasterPage.TemplateXBodySkin.Add(PageTemplate.XBody.StylesSkin.ParentModelName)
      End If

      _PageTemplate = PageTemplate

      'Alimente ElementsTemplatesCache avec les elements des page template des template
      MasterPage.ElementsTemplatesCache.AddRange(PageTemplate.AllElementsCache)

    Else

      _PageTemplate = Nothing
      ' A missing or unreadable template shows a message and clears the link, so later Initialize
      ' calls no longer try to load it.
      Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0058, Me.PageTemplateLink.GetSitePath(Nothing)), Modules.ModMsgBox.MsgBoxType.Info, "")
      Me.PageTemplateLink.UpdateLink(LinksManager.Link.EnuLinkType.PageTemplate, String.Empty, Nothing)

    End If

    '====================================================================================

  End Sub


  ''' <summary>
  ''' True when Template's data path equals any template link path along the chain; a page with no
  ''' loaded template returns False even if its link is set.
  ''' </summary>
  Friend Function ContainTemplate(Template As Page) As Boolean

    If Me.PageTemplate Is Nothing Then Return False
    If String.Equals(Me.PageTemplateLink.GetSitePath(Nothing), Template.DataPagePath) Then Return True
    Return Me.PageTemplate.ContainTemplate(Template)

  End Function

  ''' <summary>
  ''' True as soon as any listed page appears in this page's template chain.
  ''' </summary>
  Friend Function ContainTemplates(listTemplate As List(Of Page)) As Boolean

    For Each Template In listTemplate

      If Me.ContainTemplate(Template) Then Return True

    Next

    Return False

  End Function

#End Region

  ''' <summary>
  ''' None must stay 0: RecursiveServerSiteScripting and the setter test values against 0.
  ''' </summary>
  <ComponentModel.TypeConverter(GetType(Editors.Converter.TConvServerSiteScripting))> _
  Public Enum EnuServerSiteScripting As Short
    None = 0
    Php = 1
    Asp = 2
    Aspx = 3
  End Enum

  ''' <summary>
  ''' Editor renders use absolute file URLs and inline CSS; Export renders use relative links and
  ''' CSS files.
  ''' </summary>
  Public Enum EnuTypeRenderMode As Short
    Editor = 0
    Export = 1
  End Enum

End Class
End Namespace
