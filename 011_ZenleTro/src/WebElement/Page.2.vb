' Holds the editor-side state of one web page: its data path, culture, title, template chain, link
' record, element caches and render mode, along with its setup and teardown. Initialize registers
' the three named templates, places the body element, derives the template and default-page flags
' from the path, clones the supplied link record, then runs the element-cache, template-page and
' database steps before raising the init event. Several getters walk the PageTemplate chain
' recursively, so a setting on a template (link-top flag, server scripting, body width, resize
' class, title) reaches the pages built on it. Most collections and helpers are created on first
' read, and Dispose releases them and evicts the page from the serialization cache. Changing
' server scripting or an element ID also refreshes the pages that link here or the open editor.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports zenleTro.Modules
Imports zenleTro.Tools.Frm
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.Editors.Converter
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement.StylesManager.Selectors
Imports zenleTro.WebElement.StylesManager.CssItems
Imports zenleTro.WebElement.Editors

Namespace WebElement

    Partial Public NotInheritable Class Page
        Implements IDisposable

#Region "Membres"

        '*** ID de l'objet
        Private _CulturePageFolderLanguageSync As Boolean

        '*** Agit comme un équivalent de la class script

        '*** Type de rendu (Export/Editor)
        'Private _RenderMode As EnuTypeRenderMode = EnuTypeRenderMode.Editor ' (declared in Page.vb; one declaration builds)

        '=> Type annexe pour le rendu
        '(par ex pour EnuTypeRenderMode = upload savoir le sous type de rendu soit via filemanager soit via version static)
        'Private _RenderSubMode As EnuTypeRenderSubMode = EnuTypeRenderSubMode.Local ' (declared in Page.vb; one declaration builds)


        '*** Titre de la page

        '*** Culture utilisée pour la page

        '*** Page de design

        '*** Path du fichier de la page défini par rapport
        ' à la racine du serveur (Où se trouve le fichier php ou html suivant son titre)

        '*** Page de template : .tdat
        '(sauvegardée dans le dossier design)

        '*** Page est la page d'accueil
        Private _CssFilePath As String

        '*** Liste des elements du body de la page

        '*** Lien vers la page

#End Region

#Region "Initialisation"


        ''' <summary>
        ''' Initialise une page
        ''' </summary>
        Public Sub New()

            ' The constructor only calls NewSerial before any property is read; Serial is later
            ' used to build the default LinksPage and the EditorPath file name.
            MyBase.New()
            '*** Initialisation de la page
            NewSerial()

        End Sub

        ''' <summary>
        ''' The cache entry is removed only when the cached object for this page's absolute path
        ''' equals this page, so disposing a stale copy leaves a newer cached page in place.
        ''' Disposable members are then disposed and all fields cleared.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If Tools.Common.GlobalConfiguration IsNot Nothing AndAlso Not String.IsNullOrEmpty(Tools.Common.GlobalConfiguration.LocalRootPath) AndAlso Not String.IsNullOrEmpty(DataPagePath) Then
                ' The cache key joins the local root folder and the relative DataPagePath with '/'
                ' as separator, matching the forward-slash form that Initialize stores.
                Dim globalFilePath As String = zenleTro.Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, DataPagePath, "/"c)
                If Equals(Tools.SerializationCache.Find(globalFilePath), Me) Then Tools.SerializationCache.Remove(globalFilePath)
            End If
            ' Each owned object is disposed and nulled on the same line, so the reset block below
            ' only repeats the null assignment for these fields.
            If _Title IsNot Nothing Then _Title.Dispose() : _Title = Nothing
            If _XBody IsNot Nothing Then _XBody.Dispose() : _XBody = Nothing
            If _ScriptManager IsNot Nothing Then _ScriptManager.Dispose() : _ScriptManager = Nothing
            If _LinksPage IsNot Nothing Then _LinksPage.Dispose() : _LinksPage = Nothing
            If _PageTemplateLink IsNot Nothing Then _PageTemplateLink.Dispose() : _PageTemplateLink = Nothing
            If _Templates IsNot Nothing Then _Templates.Dispose() : _Templates = Nothing
            If _DB IsNot Nothing Then _DB.Dispose() : _DB = Nothing

            ' This second pass also clears members that are not disposable (culture, serial, path,
            ' caches, editor reference), so the page keeps no references after disposal.
            _Title = Nothing
            _Culture = Nothing
            _XBody = Nothing
            _Serial = Nothing

            ' RenderMode goes back to Editor, the same mode an unused page starts with.
            _RenderMode = EnuTypeRenderMode.Editor
            _ScriptManager = Nothing
            _LinksPage = Nothing
            _PageTemplateLink = Nothing
            _PageTemplate = Nothing

            _DataPagePath = Nothing
            ' Assigning Nothing to a Boolean in Visual Basic stores False.
            _IsTemplate = Nothing
            _ParentFrmPageEdit = Nothing

            _ElementsCache = Nothing
            _ElementsTemplatesCache = Nothing
            _Anchors = Nothing
            _Templates = Nothing
            _DB = Nothing
        End Sub


#End Region

#Region "Properties"

        ''' <summary>
        ''' Never returns Nothing: on the first read, a null backing field is replaced by "" and
        ''' stored.
        ''' </summary>
        <Browsable(False)> Friend Property LastDefaultCulture As String
            Get
                If _LastDefaultCulture Is Nothing Then _LastDefaultCulture = ""
                Return _LastDefaultCulture
            End Get
            Set(value As String)
                _LastDefaultCulture = value
            End Set
        End Property

        Friend Property TransfertXBodyStylesLinks As Boolean

        <LocalizableCatAtt("_Att14"), _
            LocalizableNameAtt("_0067_N"), _
            LocalizableDescrAtt("_0067_D"), _
            System.ComponentModel.Editor(GetType(Editors.UITypeCulture), GetType(UITypeEditor)), _
            PageUpdateMode(PageUpdateMode.EnuUpdateMode.Page)> _
        Public Property Culture() As String
            'Permet de récupérer ou de modifier la Culture 
            'de la page
            Get
                ' An empty or null culture reads as "DEFAULT", the placeholder that
                ' CultureTrueCode resolves to the site's default language; the getter writes it
                ' back, so after one read the field holds "DEFAULT".
                If String.IsNullOrEmpty(_Culture) Then _Culture = "DEFAULT"

                Return _Culture
            End Get
            Set(value As String)
                _Culture = value
            End Set
        End Property

        ' The editor showing the page is not saved with it.
        <NonSerialized> Private _ParentFrmPageEdit As Forms.FrmPageEdit
        <Browsable(False)> Friend Property ParentFrmPageEdit As Forms.FrmPageEdit
            Get
                Return _ParentFrmPageEdit
            End Get
            Set(value As Forms.FrmPageEdit)
                _ParentFrmPageEdit = value
            End Set
        End Property

        <Browsable(False)> Public ReadOnly Property CultureTrueCode As String
            Get
                ' Only the exact, case-sensitive value "DEFAULT" is resolved to the default
                ' language's TrueCode; any other value, "default" included, is returned as is.
                If Culture.Equals("DEFAULT") Then Return Tools.Various.GetListLanguage.GetDefaultLanguage.TrueCode
                Return Culture
            End Get
        End Property

        ''' <summary>
        ''' Created empty on first read, so callers can add entries without a null check.
        ''' </summary>
        <Browsable(False)> Friend ReadOnly Property UsersScriptsOrder As Dictionary(Of String, Integer)
            Get
                If _UsersScriptsOrder Is Nothing Then _UsersScriptsOrder = New Dictionary(Of String, Integer)
                Return _UsersScriptsOrder
            End Get
        End Property


        <Browsable(False)> Friend ReadOnly Property CultureIco As System.Drawing.Bitmap
            Get
                ' Returns the flag of the first active language whose Code or TrueCode matches
                ' Culture, compared in upper case; Nothing when none match, which is the case for
                ' "DEFAULT" unless a language uses that code.
                For Each l As zenleTro.WebSite.Config.Language In Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage()
                    If l.Code.ToUpper = Culture.ToUpper OrElse l.TrueCode.ToUpper = Culture.ToUpper Then
                        Return l.FlagImageSrc
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Created empty on first read; keyed by string, holding elements.
        ''' </summary>
        <Browsable(False)> Friend ReadOnly Property ElementsTemplatesCache As Dictionary(Of String, ElementBase)
            Get
                If _ElementsTemplatesCache Is Nothing Then
                    _ElementsTemplatesCache = New Dictionary(Of String, ElementBase)
                End If
                Return _ElementsTemplatesCache
            End Get
        End Property

        ''' <summary>
        ''' Keyed by element ID; ChangeElementID re-keys entries in the backing field directly when
        ''' an ID changes.
        ''' </summary>
        <Browsable(False)> Friend ReadOnly Property ElementsCache As Dictionary(Of String, ElementBase)
            Get
                If _ElementsCache Is Nothing Then _ElementsCache = New Dictionary(Of String, ElementBase)
                Return _ElementsCache
            End Get
        End Property


        <Browsable(False)> Friend Property TemplateLevel As Integer

        ''' <summary>
        ''' An unset width (0) reads as 10, while the setter stores at least 2; setting 1, 0 or -5
        ''' stores 2, so the default of 10 applies only when the width was never set.
        ''' </summary>
        <Browsable(False)> Friend Property GridWidth As Integer
            Get
                If _GridWidth = 0 Then _GridWidth = 10
                Return _GridWidth
            End Get
            Set(value As Integer)
                If value < 2 Then value = 2
                _GridWidth = value
            End Set
        End Property

        ''' <summary>
        ''' Same rule as GridWidth: an unset value reads as 10, and any value below 2 is stored as
        ''' 2.
        ''' </summary>
        <Browsable(False)> Friend Property GridHeight As Integer
            Get
                If _GridHeight = 0 Then _GridHeight = 10
                Return _GridHeight
            End Get
            Set(value As Integer)
                If value < 2 Then value = 2
                _GridHeight = value
            End Set

        End Property

        ''' <summary>
        ''' The snap grid starts switched on.
        ''' </summary>
        <Browsable(False)> Friend Property GridActivate As Boolean = True


        ''' <summary>
        ''' Created with this page as argument on first read; assigning Nothing makes the next read
        ''' create a fresh manager.
        ''' </summary>
        <Browsable(False)> Friend Property ScriptManager As zenleTro.WebElement.Common.ScriptManager
            Get
                If _ScriptManager Is Nothing Then _ScriptManager = New ScriptManager(Me)
                Return _ScriptManager
            End Get
            Set(value As zenleTro.WebElement.Common.ScriptManager)
                _ScriptManager = value
            End Set
        End Property

        ''' <summary>
        ''' The fallback record has an empty path and this page's serial; Initialize replaces it
        ''' with a clone of the record it is given.
        ''' </summary>
        <Browsable(False)> Friend ReadOnly Property LinksPage As LinksPage
            Get
                If _LinksPage Is Nothing Then _LinksPage = New LinksPage("", _Serial)
                Return _LinksPage
            End Get
        End Property

        ''' <summary>
        ''' Dispose resets this to Editor.
        ''' </summary>
        <Browsable(False)> Public Property RenderMode As EnuTypeRenderMode
            Get
                Return _RenderMode
            End Get
            Set(value As EnuTypeRenderMode)
                _RenderMode = value
            End Set
        End Property

        <Browsable(False)> Public ReadOnly Property RenderSubMode As EnuTypeRenderSubMode
            Get
                Return _RenderSubMode
            End Get
        End Property

        ''' <summary>
        ''' True only in the combined Export mode with the Upload sub-mode; every other pair gives
        ''' False.
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property RenderUseTranslatedLinks As Boolean
            Get
                Return _RenderSubMode = EnuTypeRenderSubMode.Upload And _RenderMode = EnuTypeRenderMode.Export
            End Get
        End Property

        ''' <summary>
        ''' Nothing when the page has no template; every recursive chain walk in this class stops at
        ''' that Nothing.
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property PageTemplate() As Page
            'Retourne la source si elle existe sous
            'forme d'objet de type Page
            Get
                Return _PageTemplate
            End Get
        End Property

        ''' <summary>
        ''' Initialize stores this with backslashes turned into forward slashes, relative to the
        ''' server root folder.
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property DataPagePath As String
            Get
                Return _DataPagePath
            End Get
        End Property

        ''' <summary>
        ''' Set by Initialize when the path ends with ".tdat" (case-sensitive).
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property IsTemplate As Boolean
            Get
                Return _IsTemplate
            End Get
        End Property

        <Browsable(False)> Public Property UpdateScriptServer As Boolean = False
        ''' <summary>
        ''' Set by Initialize when the normalised path equals the configured default file name
        ''' exactly.
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property IsDefaultPage As Boolean
            Get
                Return _IsDefaultPage
            End Get
        End Property

        ''' <summary>
        ''' Replaces the text after the last dot with "css", e.g. "blog/post.dat" becomes
        ''' "blog/post.css".
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property CssFilePath As String
            'Chemin de la feuille de style
            Get
                ' A path with no dot makes LastIndexOf return -1 and Substring throw, and a null
                ' path throws too; both are reported through OEBug.Capture and "" is returned.
                Try
                    Return Me.DataPagePath.Substring(0, _DataPagePath.LastIndexOf(".")) & ".css"
                Catch ex As Exception
                    OEBug.Capture(ex, True, True, "")
                    Return ""
                End Try
            End Get
        End Property

        <Browsable(False)> Friend Property TemplateXBodySkin As List(Of String)
            Get
                If _TemplateXBodySkin Is Nothing Then _TemplateXBodySkin = New List(Of String)
                Return _TemplateXBodySkin
            End Get
            Set(value As List(Of String))
                _TemplateXBodySkin = value
            End Set
        End Property

        ''' <summary>
        ''' Derives the file from the page path, e.g. "blog/post.dat" becomes "blog/post(var).js";
        ''' nothing here catches errors, so the path must contain a dot or Substring throws to the
        ''' caller.
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property VarJsFilePath As String
            Get
                Return Me.DataPagePath.Substring(0, _DataPagePath.LastIndexOf(".")) & "(var)" & ".js"
            End Get
        End Property

        ''' <summary>
        ''' Same derivation as VarJsFilePath with a ".php" ending, e.g. "blog/post.dat" becomes
        ''' "blog/post(var).php", and the same need for a dot.
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property VarPhpFilePath As String
            Get
                Return Me.DataPagePath.Substring(0, _DataPagePath.LastIndexOf(".")) & "(var)" & ".php"
            End Get
        End Property

        ''' <summary>
        ''' Fichier de page utilisé pour éditer la page dans l'explorer
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property EditorPath As String
            Get
                ' The temp file name comes from Serial, e.g. "HTMLEdit_" followed by the serial
                ' and ".htm", so each page instance with its own serial gets its own preview file
                ' in the page temp folder.
                Return Tools.Path.GetProjectTempPath("HTMLEdit_" & Serial & ".htm", Tools.Path.EnuTempFolder.Page)
            End Get
        End Property

        <Browsable(False)> Private ReadOnly Property CurrentFolderFullPath As String
            Get
                ' Takes the folder part of DataPagePath, turns its forward slashes into
                ' backslashes and combines it with the local root folder.
                Return OEIO.Path.Combine(Tools.Common.GlobalConfiguration.LocalRootPath, OEIO.Path.GetDirectoryName(DataPagePath, True, True).Replace("/", "\"), True, True)
            End Get
        End Property

        <Browsable(False)> Private ReadOnly Property ConflictsID As Dictionary(Of String, String)
            Get
                ' Created empty on first read; maps string to string.
                If _ConflictsID Is Nothing Then _ConflictsID = New Dictionary(Of String, String)
                Return _ConflictsID
            End Get
        End Property

#End Region
#Region "Sub Properties"
        <Browsable(False)> Public ReadOnly Property Serial() As String
            'Numéro de série de l'objet
            Get
                Return _Serial
            End Get
        End Property

        <Browsable(False)> Public Property MediaKey As String
            Get
                ' Like Culture, an empty or null media key reads as "DEFAULT" and is written back.
                If String.IsNullOrEmpty(_MediaKey) Then _MediaKey = "DEFAULT"
                Return _MediaKey
            End Get
            Set(value As String)
                _MediaKey = value
            End Set
        End Property

        <Browsable(False)> Friend ReadOnly Property XBody As zenleTro.Elements.PageXbody
            Get
                ' The body element is the first element of the "XBody" template, not a field; this
                ' relies on Initialize having registered that template and IniXBody having added
                ' the body to it.
                Return Templates("XBody").Elements(0)
            End Get
        End Property
        '=> Dictionnaire de template(clef=id de la template,contenu de la template)
        <Browsable(False)> Protected Friend ReadOnly Property Templates As Templates
            Get
                ' Created empty on first read; Initialize fills it with the BodyTop, XBody and
                ' BodyBottom templates.
                If _Templates Is Nothing Then _Templates = New Common.Templates
                Return _Templates
            End Get
        End Property

        ''' <summary>
        ''' Lien avec la page template
        ''' </summary>
        <Browsable(False)> Friend ReadOnly Property PageTemplateLink As Link
            Get
                ' Created empty on first read.
                If _PageTemplateLink Is Nothing Then
                    _PageTemplateLink = New Link
                End If
                Return _PageTemplateLink
            End Get
        End Property

        <LocalizableCatAtt("_Att15"), _
          LocalizableNameAtt("_0068_N"), _
          LocalizableDescrAtt("_0068_D"), _
          TypeConverter(GetType(TConvLocalizableString)), _
          PageUpdateMode(PageUpdateMode.EnuUpdateMode.None)> _
        Public Property Title() As LocalizableString
            'Titre de la page
            Get
                ' Created empty on first read, so callers never receive Nothing.
                If _Title Is Nothing Then
                    _Title = New LocalizableString
                End If
                Return _Title
            End Get
            Set(value As LocalizableString)
                _Title = value
            End Set
        End Property

        <LocalizableCatAtt("_Att07"), _
          LocalizableNameAtt("_0105_N"), _
          LocalizableDescrAtt("_0105_D"), _
          TypeConverter(GetType(TConvLocalizableString)), _
          PageUpdateMode(PageUpdateMode.EnuUpdateMode.None)> _
        Public Property AlwaysOnLinkTop As Boolean
            Get
                ' A True flag on any template up the chain wins, so setting False on this page has
                ' no effect on reads while a template has it set.
                If Me.FindAlwaysOnLinkTopInPagesTemplates(Me) Then
                    Return True
                End If
                Return _AlwaysOnLinkTop
            End Get
            Set(value As Boolean)
                _AlwaysOnLinkTop = value
            End Set
        End Property

        Private Function FindAlwaysOnLinkTopInPagesTemplates(startPage As Page) As Boolean
            ' Returning Nothing from a Boolean function yields False, which ends the walk when no
            ' template is left.
            If startPage.PageTemplate Is Nothing Then Return Nothing

            ' Reading the template's own AlwaysOnLinkTop already checks that template's chain,
            ' e.g. page -> A -> B with only B set: A's getter finds B and returns True.
            If startPage.PageTemplate.AlwaysOnLinkTop Then
                Return True
            Else
                Return FindAlwaysOnLinkTopInPagesTemplates(startPage.PageTemplate)
            End If
        End Function

        <LocalizableCatAtt("_Att13"), _
        LocalizableNameAtt("_0123_N"), _
        LocalizableDescrAtt("_0123_D"),
        Editor(GetType(UITypeVisiblePerLanguage), GetType(UITypeEditor)), _
        TypeConverter(GetType(TConvVisiblePerLanguage))> _
        Public Property VisiblePerLanguage() As Dictionary(Of String, Boolean)
            Get
                ' Stored on the link record rather than the page, so it follows the record that
                ' Initialize clones in.
                Return LinksPage.VisiblePerLanguage
            End Get
            Set(value As Dictionary(Of String, Boolean))
                LinksPage.VisiblePerLanguage = value
            End Set
        End Property

        <LocalizableCatAtt("_Att13"), _
        LocalizableNameAtt("_0166_N"), _
        LocalizableDescrAtt("_0166_D"),
        Editor(GetType(UITypeSectionsMedia), GetType(UITypeEditor)), _
        TypeConverter(GetType(TConvSectionsMedia))> _
        Public Property SectionsMedia As SectionsMedia
            Get
                ' Stored on the body element, so it needs the XBody template set up by Initialize.
                Return XBody.SectionsMedia
            End Get
            Set(value As SectionsMedia)
                XBody.SectionsMedia = value
            End Set
        End Property

        Friend Property TitlePagesTemplatesInherits As Boolean
            Get
                Return _TitlePagesTemplatesInherits
            End Get
            Set(ByVal value As Boolean)
                _TitlePagesTemplatesInherits = value
                ' The title bar refreshed is that of the currently active editor form, not
                ' necessarily ParentFrmPageEdit.
                If BaseForm.CurrentFrmPageEdit IsNot Nothing Then
                    BaseForm.CurrentFrmPageEdit.UpdateBarTitle()
                End If
            End Set
        End Property


        <Browsable(False)> Friend Property Description As LocalizableString
            Get
                If _Description Is Nothing Then
                    ' Seeded with an empty string on first read.
                    _Description = New LocalizableString("")
                End If
                Return _Description
            End Get
            Set(value As LocalizableString)
                _Description = value
            End Set
        End Property

        <Browsable(False)> Friend Property Keywords As LocalizableString
            Get
                If _Keywords Is Nothing Then
                    ' Seeded with an empty string on first read.
                    _Keywords = New LocalizableString("")
                End If
                Return _Keywords
            End Get
            Set(value As LocalizableString)
                _Keywords = value
            End Set
        End Property



        <Browsable(False)> Friend Property KeywordsHomeNotInherits() As Boolean
            Get
                Return _KeywordsHomeNotInherits
            End Get
            Set(value As Boolean)
                _KeywordsHomeNotInherits = value
            End Set
        End Property

        <Browsable(False)> Friend Property MetaTags() As Dictionary(Of String, LocalizableString)
            Get
                ' Created empty on first read; keyed by string, holding localised values.
                If _MetaTags Is Nothing Then _MetaTags = New Dictionary(Of String, LocalizableString)
                Return _MetaTags
            End Get
            Set(value As Dictionary(Of String, LocalizableString))
                _MetaTags = value
            End Set
        End Property


        <LocalizableCatAtt("_Att14"), LocalizableNameAtt("_0075_N"), LocalizableDescrAtt("_0075_D"), _
        PageUpdateMode(PageUpdateMode.EnuUpdateMode.None)> _
        Public Property ServerSiteScripting As EnuServerSiteScripting
            Get
                'Retourne le paramètre le plus haut dans la hierarchie. Soit le paramètre du dernier thème ou le paramètre de la page.
                LinksPage.ServerSiteScripting = RecursiveServerSiteScripting(Me)
                ' Every read copies the effective value into the link record, so reading this
                ' property also keeps LinksPage in step; the page's own non-zero value is checked
                ' before any template's.
                Return LinksPage.ServerSiteScripting
            End Get
            Set(value As EnuServerSiteScripting)
                ' Compares with the page's own stored value, not the effective one, so reassigning
                ' that same value does nothing.
                If _ServerSiteScripting = value Then Return


                ' When any template up the chain already sets a non-zero value, the change is
                ' refused with a message and nothing is stored; only pages whose template chain
                ' has none can change it.
                If PageTemplate IsNot Nothing AndAlso CInt(RecursiveServerSiteScripting(PageTemplate)) > CInt(0) Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0214, ModMsgBox.MsgBoxType.Info, "")
                    'Le server site scripting ne peut être défini car une page-source utilise cette fonctionnalité.
                    Return
                End If

                'le updateScriptServer permet de savoir si le script server a été modifié. 
                'Ainsi dans le publish.Files nous pouvons supprimer le fichier php
                _ServerSiteScripting = value
                ' The new value is mirrored into the link record, the UpdateScriptServer flag is
                ' raised and, for Php with the database feature on, the page database is activated
                ' before linked pages are refreshed.
                LinksPage.ServerSiteScripting = value
                _updateScriptServer = True
                If value = EnuServerSiteScripting.Php AndAlso zenleTro.DB.DBElem.WEDynamic.DBFunctionalityActivated Then
                    DB.Activate()
                End If
                UpdatePagesOnServerSiteScriptingChange()
            End Set
        End Property

        <Browsable(False)> Friend Property RenderDebugMode As Boolean

        ''' <summary>
        ''' Created empty on first read; keyed by string, holding elements.
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property Anchors As Dictionary(Of String, ElementBase)
            Get
                If _Anchors Is Nothing Then _Anchors = New Dictionary(Of String, ElementBase)
                Return _Anchors
            End Get
        End Property

        <Browsable(False)> Private ReadOnly Property CodeMinifier As Microsoft.Ajax.Utilities.Minifier
            Get
                ' The JavaScript/CSS minifier from the Microsoft Ajax library is created only when
                ' first needed.
                If _CodeMinifier Is Nothing Then _CodeMinifier = New Microsoft.Ajax.Utilities.Minifier
                Return _CodeMinifier
            End Get
        End Property

        ''' <summary>
        ''' Updates this page's entry in the links map with the new setting, then gathers every
        ''' other page whose links point to this page and rewrites their files under a wait dialog,
        ''' so those pages are regenerated with the new setting.
        ''' </summary>
        Private Sub UpdatePagesOnServerSiteScriptingChange()
            Dim linksCase As LinksMapConnection = New LinksMapConnection(False)
            If linksCase IsNot Nothing Then
                Dim linksMap As LinksMap = linksCase.LinksMap
                If linksMap IsNot Nothing Then
                    Dim pagePath As String = LinksPage.DataPagePath
                    Dim listPagesToUpdate As List(Of String) = New List(Of String)

                    Dim linkPage As LinksPage = linksMap.FindLinksPage(DataPagePath)
                    If linkPage IsNot Nothing Then
                        linkPage.ServerSiteScripting = _ServerSiteScripting
                    End If
                    For Each kvp As KeyValuePair(Of String, LinksPage) In linksMap.LinksPages
                        Dim otherLinksPage As LinksPage = kvp.Value

                        ' Skips empty entries and this page's own record.
                        If otherLinksPage Is Nothing OrElse otherLinksPage.Equals(Me.LinksPage) Then Continue For
                        ' FindLink returning something means that page holds a link to this page,
                        ' so it must be rewritten.
                        If otherLinksPage.FindLink(pagePath, Nothing) Is Nothing Then Continue For

                        listPagesToUpdate.Add(otherLinksPage.DataPagePath)
                    Next

                    If listPagesToUpdate.Count > 0 Then
                        ' The rewrite runs through Wait.RunAction with the collected paths as its
                        ' argument, showing a loading message while it runs.
                        Wait.RunAction(AddressOf WriteListPagesToUpdateLinks, New Wait.ActionArg(Of List(Of String))(listPagesToUpdate), My.Resources.Text.Wait._0197, "", Wait.WaitIconType.Loading)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Opens its own links map connection and writes each listed page's files; paths that no
        ''' longer exist in the working connection are skipped without notice.
        ''' </summary>
        Private Sub WriteListPagesToUpdateLinks(actionArg As Wait.ActionArg(Of List(Of String)))
            Dim linksCase As LinksMapConnection = New LinksMapConnection(False)
            If linksCase IsNot Nothing Then
                Dim linksMap As LinksMap = linksCase.LinksMap
                If linksMap IsNot Nothing Then
                    Dim listPagesToUpdate As List(Of String) = actionArg.Argument1

                    For Each p As String In listPagesToUpdate
                        If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(p) = OESuccess.Yes Then
                            ' The wait dialog's second line shows the page currently being
                            ' written.
                            Wait.SetText2(String.Format(My.Resources.Text.Wait._0201, p), True)
                            Tools.Common.GlobalConfiguration.WorkingSystem.WritePageFiles(linksMap, p)
                        End If
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns the first value above zero found on this page or up its templates, e.g. page
        ''' None -&gt; A None -&gt; B Php gives Php; it gives None when the whole chain is zero.
        ''' </summary>
        Private Function RecursiveServerSiteScripting(startPage As Page) As EnuServerSiteScripting
            'Regarde les template avec une ServerSidescripting > 0
            If CInt(startPage._ServerSiteScripting) > CInt(0) Then
                Return startPage._ServerSiteScripting
            ElseIf startPage.PageTemplate IsNot Nothing Then
                Return RecursiveServerSiteScripting(startPage.PageTemplate)
            End If
            Return EnuServerSiteScripting.None
        End Function

        ''' <summary>
        ''' Builds a title prefix from the template chain: titles are gathered from the nearest
        ''' template outward, reversed so the outermost comes first, then joined with spaces.
        ''' </summary>
        Friend Function GetPagesTemplatesTitle() As String
            Dim pageTitle As String = ""
            Dim titleList As List(Of String)
            Dim result As List(Of String) = Nothing
            ' result is passed as Nothing, so the helper creates the list it fills.
            titleList = GetPagesTemplatesTitle(Me, result)
            titleList.Reverse()
            ' Leading empty titles add no space, e.g. ["", "Site", "Shop"] gives "Site Shop", but
            ' an empty title after a non-empty one still adds a space.
            For Each s As String In titleList
                If String.IsNullOrEmpty(pageTitle) Then
                    pageTitle = s
                Else
                    pageTitle &= " " & s
                End If
            Next
            Return pageTitle
        End Function

        Public Function IsVisiblePerLanguage(ByVal culture As String) As Boolean
            ' Passes the per-language visibility map stored on the link record.
            Return Tools.WebElem.IsVisiblePerLanguage(VisiblePerLanguage, culture)
        End Function

        ''' <summary>
        ''' The flag on each child decides whether its template's title is added, and every title is
        ''' read in this page's culture, e.g. page (flag on) -&gt; A "Shop" (flag on) -&gt; B "Site"
        ''' gives ["Shop", "Site"].
        ''' </summary>
        Private Function GetPagesTemplatesTitle(startPage As Page, Optional ByRef templateTitle As List(Of String) = Nothing) As List(Of String)
            If templateTitle Is Nothing Then templateTitle = New List(Of String)

            If startPage.PageTemplate IsNot Nothing Then
                If startPage.TitlePagesTemplatesInherits Then
                    templateTitle.Add(startPage.PageTemplate.Title.GetValue(Me.Culture))
                End If

                GetPagesTemplatesTitle(startPage.PageTemplate, templateTitle)
            End If
            Return templateTitle
        End Function

#End Region
        ''' <summary>
        ''' Computing the default width from the page xbody and its page template xbody
        ''' </summary>
        Friend Function GetPageXBodyWidth() As CssUnit
            ' Starts the width search from this page.
            Return GetPageXBodyWidth(Me)
        End Function

        ''' <summary>
        ''' Returns the first non-empty width from this page's body default style, then its skin
        ''' model's when the model is not "Default", then the same checks on each template in turn.
        ''' </summary>
        Private Function GetPageXBodyWidth(startPage As Page) As CssUnit
            Dim style As Styles = startPage.XBody.StylesSkin.BaseDiv("DEFAULT")
            If Not String.IsNullOrEmpty(style.Width.ToCss) Then Return style.Width
            style = Nothing

            If Not startPage.XBody.StylesSkin.ParentModelName.Equals("Default") Then
                'On verifie si la class heritée possède les styles ou non
                Dim inheritStyle As Styles = startPage.XBody.StylesSkin.StylesSkinModel.BaseDiv("DEFAULT")
                If Not String.IsNullOrEmpty(inheritStyle.Width.ToCss) Then
                    Return inheritStyle.Width
                End If
                inheritStyle = Nothing
            End If

            If startPage.PageTemplate IsNot Nothing Then
                Return startPage.GetPageXBodyWidth(startPage.PageTemplate)
            End If

            ' The fallback reads the skin model of the page the recursive call runs on, which is
            ' the last page before the end of the template chain, or this page when it has no
            ' template.
            Return XBody.StylesSkin.StylesSkinModel.BaseDiv("DEFAULT").Width
        End Function

        ''' <summary>
        ''' Starts the resize-class search from this page.
        ''' </summary>
        Friend Function GetTypeResizeClass() As String
            Return GetTypeResizeClass(Me)
        End Function

        ''' <remarks>
        ''' An integration manager is set to PageXBody.
        ''' When integrations are detected (holding a lot of design-integration details),
        ''' this information is held directly in the body class.
        ''' The oe-int- prefix is added to any integration related item (class or ID).
        ''' In official html controls, the classes are bound to the body tag.
        ''' This functionality, based only on a class applied for the tab indicators, is an intermediary solution.
        ''' </remarks>
        Friend Function GetBodyClass() As String
            ' Appends " oe-int-with-integrations" when integrations are active, e.g. "RWAuto
            ' oe-int-with-integrations", or the same text with a leading space when the resize
            ' class is empty.
            Dim cls = GetTypeResizeClass()
            If IntegrationIsActive Then
                cls &= String.Format(" {0}with-integrations", "oe-int-")
            End If
            Return cls
        End Function

        ''' <summary>
        ''' Returns "RWAuto" as soon as any page in the chain, or its non-default skin model, has an
        ''' auto or percentage body width; a fixed width does not stop the search, and "" means
        ''' every width found was fixed.
        ''' </summary>
        Private Function GetTypeResizeClass(startPage As Page) As String
            Dim xbodyWidth As CssUnit = startPage.XBody.StylesSkin.BaseDiv("DEFAULT").Width
            If xbodyWidth.Auto Or xbodyWidth.Unit = CssEnum.Unit.percentage Then Return "RWAuto"
            If Not startPage.XBody.StylesSkin.ParentModelName.Equals("Default") Then
                'On verifie si la class heritée possède les styles ou non
                Dim inheritStyleWidth As CssUnit = startPage.XBody.StylesSkin.StylesSkinModel.BaseDiv("DEFAULT").Width
                If inheritStyleWidth.Auto Or inheritStyleWidth.Unit = CssEnum.Unit.percentage Then Return "RWAuto"
                inheritStyleWidth = Nothing
            End If

            If startPage.PageTemplate IsNot Nothing Then
                Return startPage.GetTypeResizeClass(startPage.PageTemplate)
            End If
            xbodyWidth = Nothing
            Return String.Empty
        End Function

        ''' <summary>
        ''' Initialise une page
        ''' </summary>
        ''' <param name="dataPagePath">Chemin d'accès du fichier de data de la page (Chemin relatif par rapport au dossier 
        ''' racine du serveur)</param>
        ''' <remarks></remarks>
        Public Sub Initialize(dataPagePath As String, linksPage As LinksPage, masterPage As Page)
            ' Without a master the page is its own master; the master is passed to the database,
            ' element and template steps, and only a page that is its own master raises the init
            ' event.
            If masterPage Is Nothing Then masterPage = Me

            '*** Initialisation de la page
            Templates.SetTemplate("BodyTop", CssEnum.PositionMode.absolute, CssEnum.Overflow.novalue)
            ' The three templates are registered before IniXBody because both IniXBody and the
            ' XBody property look up the "XBody" template.
            Templates.SetTemplate("XBody", CssEnum.PositionMode.absolute, CssEnum.Overflow.novalue)
            Templates.SetTemplate("BodyBottom", CssEnum.PositionMode.absolute, CssEnum.Overflow.novalue)

            '*** Ajoute le xbody de page
            IniXBody()

            '*** Donne le titre de la page
            _DataPagePath = dataPagePath.Replace("\", "/")

            ' After slash normalisation, the default page is found by exact string equality with
            ' the configured default file name.
            _IsDefaultPage = _DataPagePath.Equals(Tools.Common.GlobalConfiguration.DefaultFileName)

            ' The template flag depends only on the ".tdat" ending, compared case-sensitively.
            If _DataPagePath.EndsWith(".tdat") Then
                _IsTemplate = True
            Else
                _IsTemplate = False
            End If

            '*** Initialise le lien vers la page
            If linksPage IsNot Nothing Then
                ' The page keeps its own clone, so edits to the record here do not change the
                ' caller's object.
                _LinksPage = Serialization.Clone(Of LinksPage)(linksPage)
                UpdatePageTemplateLink(EnuModeUpdateLinksPage.Import)
            End If

            ' The database hook runs before the element caches and template page are set up,
            ' receiving the master page.
            DB.OnDynAfterDeserialized(masterPage)

            '*** Update la liste d'objet en cache (Mise à jour de la proprieté _parent)
            InitializeElementsCache()

            '*** Récupère la page template (Mise à jour des proprietés _PageTemplate et _parent ainsi que _Templates)
            InitializePageTemplate(masterPage)

            'Lors de l'import d'une page avec une ancienne version. 
            'Par exemple 1.70 le paramètre DB était false, à true en 1.72 et le server site scripting est false.
            'Lors de l'importe nous sommes ici au lancement de l'application. Il faut donc initialiser la base de données.
            If Not DB.Activated And ServerSiteScripting = EnuServerSiteScripting.Php Then DB.Activate()

            '*** Initialise la prop Elements
            InitializeElements(masterPage)

            ' Only the top page runs the database post-deserialization update, so template pages
            ' loaded for a master do not repeat it.
            If zenleTro.DB.Exchange.DBSerialization.IsTopPage(Me) Then
                zenleTro.DB.Exchange.DBSerialization.UpdateAfterDeserialization(masterPage, zenleTro.DB.Exchange.DBSerialization.EnuDeserializeMode.dmPageInit)
            End If

            '*** Efface les liens présents dansla page et initialise ceux existant 
            '*** dans l'objet Links.LinksPage.Link 
            If linksPage IsNot Nothing Then
                ' With a link record supplied, element links are rebuilt from it, and the record's
                ' path and title are then set from the page.
                UpdateElementsLinksFromLinksPage()
                Me.LinksPage.DataPagePath = _DataPagePath
                Me.LinksPage.PageTitle = _Title
            End If

            ' The value is not used afterwards; reading ServerSiteScripting syncs the effective
            ' value into the link record.
            Dim getServerSiteScripting As EnuServerSiteScripting = ServerSiteScripting

            If Object.ReferenceEquals(masterPage, Me) Then
                ' Only the master page raises the init event, so template pages loaded for it stay
                ' silent.
                RaiseOnPageInit()
            End If

            'Corrige une erreur si la localisation par défaut à changée
            UpdateLanguage.FixDefaultCultureIfChanged(Me, Nothing)
        End Sub

        Private Sub IniXBody()
            ' A body element held in the field is moved into the template and the field cleared;
            ' otherwise a new body is created only when the template is empty, so running
            ' Initialize again does not add a second body.
            If _XBody IsNot Nothing Then
                Templates("XBody").AddElement(_XBody, -1, -1, -1, Nothing)
                _XBody = Nothing
            ElseIf Templates("XBody").Elements.Count = 0 Then
                Templates("XBody").AddElement(New zenleTro.Elements.PageXbody(Me, "", ""), -1, -1, -1, Nothing)
            End If
        End Sub

        Friend Sub ReInitialize()
            ' Reruns Initialize with the current path and link record; Initialize clones that
            ' record again, and with no master the page raises its init event.
            Initialize(DataPagePath, LinksPage, Nothing)
        End Sub

        ''' <summary>
        ''' Returns False when oldID is not found, when any element already uses newID (an error box
        ''' is shown), or when the element refuses the change; passing the same ID also hits the
        ''' duplicate check, because the element itself matches.
        ''' </summary>
        Friend Function ChangeElementID(oldID As String, newID As String) As Boolean
            Dim elem As ElementBase = FindElementByID(oldID)
            If elem IsNot Nothing Then
                Dim pageElems = GetElementsCache(True)
                For Each el In pageElems
                    If String.Equals(el.ID, newID) Then
                        ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0341, ModMsgBox.MsgBoxType.Err, "")
                        Return False
                    End If
                Next
                ' A snapshot is taken before the change so it can be undone; if the change fails,
                ' that snapshot is removed again.
                If ParentFrmPageEdit IsNot Nothing Then ParentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)
                If elem.ChangeID(newID) Then
                    ' The entry is re-keyed with the element's ID as it reads after ChangeID, not
                    ' with the newID argument.
                    _ElementsCache.Remove(oldID)
                    _ElementsCache.Add(elem.ID, elem)
                    ' Template resolution is rerun with no master so that references to the
                    ' renamed element are picked up, then an after-snapshot is recorded and the
                    ' WYSIWYG editor reloaded.
                    InitializePageTemplate(Nothing)
                    If ParentFrmPageEdit IsNot Nothing Then
                        ParentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)
                        ParentFrmPageEdit.ReloadEditor(Forms.FrmPageEdit.EnuEditorType.WYSIWYG)
                    End If
                    Return True
                Else
                    If ParentFrmPageEdit IsNot Nothing Then ParentFrmPageEdit.RemoveLastSnapShoot()
                End If
            End If
            Return False
        End Function
    End Class
End Namespace
