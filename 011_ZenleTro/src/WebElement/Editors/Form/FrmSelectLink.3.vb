' Lets the user pick a link for a page in the current culture and returns it as a Link plus a
' LinkTarget. Load fills a language combo and a tree with three roots: a location entry, preset
' JavaScript actions, and the site's .dat pages, with folder access filtered by user rights. Tree
' focus, the external URL box and the e-mail box each update LabelURL and _SelectedLink.
' Auto-culture mode stores a page as an AutoPage .dat path, while manual mode stores a concrete
' file name carrying the language code and server extension. _CreateTW must stay True while the
' tree is built so that focus events do not rewrite the link.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports CSF = ZenleTro.Tools.Common.GlobalConfiguration
Imports ME_Res = ZenleTro.My.Resources
Imports OE = ZenleTro
Imports ZenleTro.Modules
Imports DevExpress.XtraTreeList.Nodes
Imports ZenleTro.WebElement.LinksManager
Imports ZenleTro.WebSite

Namespace WebElement.Editors.Form
Public Class FrmSelectLink

#Region "Properties"

    ''' <summary>
    ''' Backing field for SelectedLink; Load copies _baseSelectedLink into it or starts it as a new
    ''' Link, and the handlers below then mutate it in place.
    ''' </summary>
    Private _SelectedLink As Link
    ''' <summary>
    ''' Must be set before the form loads, because only Load reads _baseSelectedLink to restore the
    ''' previous link and fill the editors.
    ''' </summary>
    Friend WriteOnly Property BaseSelectedLink() As Link
        Set(ByVal value As Link)
            _baseSelectedLink = value
        End Set
    End Property

    ''' <summary>
    ''' Also read in Load to resolve the page language, so it has to be set before the form is
    ''' shown.
    ''' </summary>
    Friend WriteOnly Property CurrentPageCulture() As String
        Set(ByVal value As String)
            _CurrentPageCulture = value
        End Set
    End Property

    ''' <summary>
    ''' Lazily creates an empty Link so callers never receive Nothing, even if Load has not run.
    ''' </summary>
    Public ReadOnly Property SelectedLink() As Link
        Get
            If _SelectedLink Is Nothing Then _SelectedLink = New Link
            Return _SelectedLink
        End Get
    End Property

#End Region

#Region "Members (Module)"


    ''' <summary>
    ''' Culture code used as the key for every Link update and lookup except the FreeUrl paths,
    ''' which use _SelectedCurrLanguage.Code.
    ''' </summary>
    Private _CurrentPageCulture As String
    ''' <summary>
    ''' Language whose code suffix goes into custom page names; set from the page culture, the
    ''' combo, or an extension parsed in Load.
    ''' </summary>
    Private _SelectedCurrLanguage As Config.Language
    ''' <summary>
    ''' File map of the working site root, limited to *.dat entries; FillTreeView builds the project
    ''' branch from it.
    ''' </summary>
    Private _FileMapElement As OE.WebSite.SiteMap.FilesMap

    ''' <summary>
    ''' Loaded in Load before the tree is filled, because CreateChildren checks read rights against
    ''' it and GetExtension looks pages up in it.
    ''' </summary>
    Private _LinkMap As OE.WebElement.LinksManager.LinksMap


    ''' <summary>
    ''' Link passed in by the caller; Nothing means the form starts with no link.
    ''' </summary>
    Private _baseSelectedLink As OE.WebElement.LinksManager.Link
    ''' <summary>
    ''' Mirrors AutoCultureCheck; True means page links are stored as AutoPage instead of a
    ''' language-specific CustomPage.
    ''' </summary>
    Private _IsAutoLanguage As Boolean

    ''' <summary>
    ''' Values are written with CStr as the fifth value of each tree node and compared against
    ''' Node("TypeNode"); the path walks stop at ProjectParent.
    ''' </summary>
    Private Enum EnuTypeNode

        [Base] = 0
        eraseNode = 1
        JavaScriptParent = 2
        JavascriptNode = 3
        ProjectParent = 4
        ProjectFolder = 5
        ProjectFile = 6

    End Enum

    'Pour savoir si nous somme entrain de creer les TreeView (donc de ne pas renvoyer le focus de treeView sur la LayoutControlItem ressouce
    Private _CreateTW As Boolean

#End Region

#Region "Constructeurs"

    ''' <summary>
    ''' Opens the form with no incoming link, so Load starts from an empty Link and the placeholder
    ''' label.
    ''' </summary>
    Public Sub New(ByVal Culture As String)
        InitializeComponent()
        _CurrentPageCulture = Culture
    End Sub

    ''' <summary>
    ''' A Nothing link is ignored, which leaves the form in the same state as the one-argument
    ''' constructor.
    ''' </summary>
    Public Sub New(ByVal Culture As String, ByVal SelectedLink As Link)
        InitializeComponent()
        _CurrentPageCulture = Culture
        If Not SelectedLink Is Nothing Then _baseSelectedLink = SelectedLink
    End Sub

#End Region

#Region "Load"

    ''' <summary>
    ''' Order matters: the links map must exist before the tree and extension lookups, and the combo
    ''' must be filled before an index can be selected in it.
    ''' </summary>
    Private Sub FrmSelectLink_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The False argument is passed as is; only the LinksMap of this connection is kept.
        Dim MySelectionMngr As New OE.WebElement.LinksManager.LinksMapConnection(False)
        _LinkMap = MySelectionMngr.LinksMap

        ' Fills the combo before FillTreeView and before the page language is looked up in the
        ' combo's items.
        CreateLisTLanguage()

        'Recuperation de toute l'arborescence

        Dim FileNameCriteria As String = "*.dat"
        'Recuperation des fichier au niveau de la racine du site de travail
        _FileMapElement = CSF.WorkingSystem.WorkConnection.GetListElement("", FileNameCriteria, False, False)

        ' Runs with _CreateTW set, so focus changes during the build do not touch the link.
        FillTreeView()

        'Recherche de la langue par défault de la page courante
        _SelectedCurrLanguage = CSF.ListLanguage.GetLanguage(_CurrentPageCulture)

        ' Combo items are keyed by language name; GetItem returns no match when the name is
        ' absent, which makes IndexOf return -1.
        Dim textToFind As DevExpress.XtraEditors.Controls.ImageComboBoxItem = DDL_languageListe.Properties.Items.GetItem(_SelectedCurrLanguage.Name)
        Dim idx As Integer = DDL_languageListe.Properties.Items.IndexOf(textToFind)
        ' Falls back to the first combo item when the page language is not among the active
        ' languages.
        If idx = -1 Then idx = 0
        DDL_languageListe.SelectedIndex = idx
        ' Auto-culture mode starts on, so manual language choice stays locked until the check box
        ' is cleared.
        DDL_languageListe.Enabled = False

        AutoCultureCheck.Checked = True
        _IsAutoLanguage = True

        'Pas de node sélectionner par défaut
        TreeList1.FocusedNode = Nothing

        ' Rebuilds the editors from the existing link, reading only the entry for the current page
        ' culture.
        If Not _baseSelectedLink Is Nothing Then
            Dim StrLink As String = _baseSelectedLink.GetLink(_CurrentPageCulture)
            _SelectedLink = _baseSelectedLink
            'Mail ou Link Externe
            'Selectionne la bonne language, on lui donne le lien correspondant a la bonne langue

            Dim MyLinkType As OE.WebElement.LinksManager.Link.EnuLinkType
            MyLinkType = _baseSelectedLink.GetLinkType(_CurrentPageCulture)

            Select Case MyLinkType
                Case Link.EnuLinkType.FreeUrl
                    If StrLink.StartsWith("mailto") Then
                        ' Setting the box text raises its EditValueChanged handler, which rewrites
                        ' LabelURL with the prefix again.
                        TextEditExterneEmail.Text = StrLink.Substring(7)
                    Else
                        TextEditExterneLink.Text = StrLink
                    End If
                    LabelURL.Text = StrLink
                Case Link.EnuLinkType.AutoPage

                    ' An AutoPage link holds the .dat path; its label shows the server extension
                    ' from the links map, e.g. "news/index.dat" with an Aspx page shows
                    ' "news/index.aspx".
                    Dim ext As String = GetExtension(StrLink)
                    LabelURL.Text = StrLink.Replace(".dat", ext)
                Case Link.EnuLinkType.CustomPage
                    ' A custom page is tied to one language, so auto mode is switched off; the
                    ' CheckedChanged handler then enables the combo.
                    AutoCultureCheck.Checked = False

                    'Selontheextension, 
                    LabelURL.Text = StrLink

                    ' A name without a dot carries no language code, so the combo keeps the page
                    ' language.
                    If Not StrLink.Contains(".") Then Exit Select

                    ' Takes the text after the first dot: "page.en.htm" gives "en", while
                    ' "page.htm" gives "htm".
                    Dim StrExt As String = StrLink.Split(New Char() {"."c})(1)
                    If String.IsNullOrEmpty(StrExt) Then Exit Sub

                    ' A bare server extension means the default-language name with no code, so no
                    ' language is taken from it.
                    If String.Equals(StrExt, "htm") Then Exit Sub
                    If String.Equals(StrExt, "asp") Then Exit Sub
                    If String.Equals(StrExt, "aspx") Then Exit Sub
                    If String.Equals(StrExt, "php") Then Exit Sub

                    'Verification sur le nombre d'extension
                    _SelectedCurrLanguage = CSF.ListLanguage.GetLanguage(StrExt)

                    Dim lg As DevExpress.XtraEditors.Controls.ImageComboBoxItem = DDL_languageListe.Properties.Items.GetItem(_SelectedCurrLanguage.Name)
                    Dim idx2 As Integer = DDL_languageListe.Properties.Items.IndexOf(lg)
                    If idx2 = -1 Then idx2 = 0
                    DDL_languageListe.SelectedIndex = idx2

                Case OE.WebElement.LinksManager.Link.EnuLinkType.Folder
                    Exit Select

                Case Else

            End Select
        Else
            'Recupere par rapport a la LANGUAGE

            _SelectedLink = New Link
            ' No incoming link: the label shows the placeholder resource text in italics.
            LabelURL.Text = ME_Res.Text.Control._0059
            ' LabelURL_TextChanged resets the font to regular as soon as real text replaces the
            ' placeholder.
            LabelURL.Font = New Font(LabelURL.Font, FontStyle.Italic)

        End If
        SetDisplayTargetLink()
    End Sub

    ''' <summary>
    ''' Adds one combo item per active language, using the name as both value and description, plus
    ''' the flag image added to ImageCollection2.
    ''' </summary>
    Private Sub CreateLisTLanguage()


        ' Clearing first keeps the image indices returned by Add in step with the items added in
        ' this loop.
        ImageCollection2.Clear()

        For Each lng As Config.Language In CSF.ListLanguage.ListOfActiveLanguage
            Dim imagelngIndex As Integer = ImageCollection2.Images.Add(lng.FlagImageSrc)
            DDL_languageListe.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(lng.Name, lng.Name, imagelngIndex))
        Next


    End Sub
#End Region

#Region "Create TreeList"

    ''' <summary>
    ''' Detects a placeholder child whose base name plus extension reads "temptemp" in any letter
    ''' case; BeforeExpand uses it to decide when to load a folder's real children.
    ''' </summary>
    Private Function IsNodeTemp(ByVal Node As TreeListNode) As Boolean
        If Node("BaseName").ToString.ToLower & Node("Extension").ToString.ToLower = "temptemp" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Builds three roots in a fixed order: the location entry (Id 0), the JavaScript group, and
    ''' the project root, which is reached later as Nodes(2).
    ''' </summary>
    Private Sub FillTreeView()

        ' Suppresses FocusedNodeChanged while nodes are appended, so the build does not erase or
        ' overwrite the link.
        _CreateTW = True

        Dim Index As Integer = 0

        Dim MyCurrentNode As TreeListNode
        Dim i As Integer = 0

        TreeList1.BeginUnboundLoad()

        Dim Node As TreeListNode = Nothing

        Dim MyLocationNode As TreeListNode

        ' Only the caption and the type (1) are filled; its empty extension and Id 0 make focusing
        ' it clear the link.
        Dim Data1() As String = New String() {ME_Res.Text.Control._0076, "", "", "", CStr(1)}
        MyLocationNode = TreeList1.AppendNode(Data1, Node)
        MyLocationNode.ImageIndex = 4
        MyLocationNode.SelectImageIndex = 4


        ' Group node whose empty extension makes focusing it erase the link; its children carry
        ' the real script choices.
        Dim Data2() As String = New String() {"Scripts Javascript préformatés", "", "", "", CStr(2)}
        MyCurrentNode = TreeList1.AppendNode(Data2, Node)
        MyCurrentNode.ImageIndex = 5
        MyCurrentNode.SelectImageIndex = 5

        ' Parcourir

        AddScriptChildren(MyCurrentNode.Id)
        MyCurrentNode.Expanded = False

        ' Project root typed ProjectParent (4); path walks stop below it, so its name never enters
        ' a link path.
        Dim dataN() As String = New String() {_FileMapElement.FileName, _FileMapElement.Extension, _FileMapElement.FileName, "", CStr(4)}
        MyCurrentNode = TreeList1.AppendNode(dataN, Node)
        MyCurrentNode.ImageIndex = 2
        MyCurrentNode.SelectImageIndex = 2

        CreateChildren(_FileMapElement, MyCurrentNode)


        TreeList1.EndUnboundLoad()
        ' Index 2 is the project root because it was appended third, after the location and
        ' JavaScript roots.
        TreeList1.Nodes(2).Expanded = True

        _CreateTW = False

    End Sub

    ''' <summary>
    ''' Adds two levels: each readable folder with its subfolders and files directly beneath it,
    ''' then the files at this level, so deeper content comes from AddChildren on expansion.
    ''' </summary>
    Private Sub CreateChildren(ByVal FileMapsElement As WebSite.SiteMap.FilesMap, ByRef ParentNode As TreeListNode)


        'Avoir la liste des folder puis des files

        Dim TemplatesPath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Templates, "", "")

        'Test si l'utilisateur a le droit d'avoir acces au dossier
        For Each FolderMapElement As WebSite.SiteMap.FilesMap In FileMapsElement.CollFolder

            ' The templates structure folder is never offered as a link target.
            If FolderMapElement.FilePath = TemplatesPath Then Continue For

            ' Folders the current user cannot read are skipped together with everything inside
            ' them.
            If Not CSF.CurrentUser.GetRight(FolderMapElement.FilePath, WebSite.Users.Right.Read, _LinkMap) Then Continue For

            Dim Data() As String = New String() {FolderMapElement.FileName, FolderMapElement.Extension, FolderMapElement.FileName, "", CStr(5)}
            Dim MyCurrentNode As TreeListNode = TreeList1.AppendNode(Data, ParentNode)
            MyCurrentNode.ImageIndex = 0
            MyCurrentNode.SelectImageIndex = 0

            For Each InFolderMapElement As WebSite.SiteMap.FilesMap In FolderMapElement.CollFolder

                ' Second-level folders get FilePath as their second value instead of an extension,
                ' while still typed as folders.
                Dim Data3() As String = New String() {InFolderMapElement.FileName, InFolderMapElement.FilePath, InFolderMapElement.FileName, "", CStr(5)}
                TreeList1.AppendNode(Data3, MyCurrentNode)

            Next

            For Each InFolderMapElement As WebSite.SiteMap.FilesMap In FolderMapElement.CollFile

                Dim MotifFileName As String
                MotifFileName = InFolderMapElement.FileName

                If MotifFileName.Contains(".") Then MotifFileName = Tools.Path.GetFileOrFolderName(MotifFileName, False)

                ' The short name fills the caption and third value, and the full file name goes in
                ' fourth place for GetFullNodeName.
                Dim Data2() As String = New String() {MotifFileName, InFolderMapElement.FilePath, MotifFileName, InFolderMapElement.FileName, CStr(6)}
                Dim MyNode As TreeListNode = TreeList1.AppendNode(Data2, MyCurrentNode)


            Next
        Next


        For Each FileMapElement As WebSite.SiteMap.FilesMap In FileMapsElement.CollFile

            Dim Motif As String
            Motif = FileMapElement.FileName

            If Motif.Contains(".") Then Motif = Tools.Path.GetFileOrFolderName(Motif, False)

            Dim mytitle As String
            ' The site's default file gets a titled caption, but its third value keeps the bare
            ' name, so paths built from BaseName are unaffected.
            If FileMapElement.FilePath = CSF.DefaultFileName Then
                mytitle = ME_Res.Text.Control._0087 & " (" & Motif & ")"
                Dim Data() As String = New String() {mytitle, FileMapElement.Extension, Motif, FileMapElement.FileName, CStr(6)}
                Dim MyCurrentNode As TreeListNode = TreeList1.AppendNode(Data, ParentNode)
                MyCurrentNode.ImageIndex = 1
                MyCurrentNode.SelectImageIndex = 1
            Else
                Dim Data() As String = New String() {Motif, FileMapElement.Extension, Motif, FileMapElement.FileName, CStr(6)}
                Dim MyCurrentNode As TreeListNode = TreeList1.AppendNode(Data, ParentNode)
                MyCurrentNode.ImageIndex = 1
                MyCurrentNode.SelectImageIndex = 1
            End If

        Next

    End Sub

    ''' <summary>
    ''' Appends eight preset actions typed JavascriptNode; the third value "0" to "7" is the code
    ''' that AffectSelectedLink turns into a javascript: URL.
    ''' </summary>
    Private Sub AddScriptChildren(ByRef ParentNodeId As Integer)
        Dim NewNodeScript() As String = New String() {"Fermeture automatique de la fenêtre", "javascriptPreformat", "0", "", CStr(3)}
        Dim NewNode As TreeListNode = TreeList1.AppendNode(NewNodeScript, ParentNodeId, 6, 6, 6)
        NewNodeScript(0) = "Page précédente"
        NewNodeScript(2) = "1"
        NewNode = TreeList1.AppendNode(NewNodeScript, ParentNodeId, 6, 6, 6)
        NewNodeScript(0) = "Page suivante"
        NewNodeScript(2) = "2"
        NewNode = TreeList1.AppendNode(NewNodeScript, ParentNodeId, 6, 6, 6)
        NewNodeScript(0) = "Impression page"
        NewNodeScript(2) = "3"
        NewNode = TreeList1.AppendNode(NewNodeScript, ParentNodeId, 6, 6, 6)
        NewNodeScript(0) = "Rafraichissement de la page"
        NewNodeScript(2) = "4"
        NewNode = TreeList1.AppendNode(NewNodeScript, ParentNodeId, 6, 6, 6)
        NewNodeScript(0) = "Rafraichissement des champs (formulaire)"
        NewNodeScript(2) = "5"
        NewNode = TreeList1.AppendNode(NewNodeScript, ParentNodeId, 6, 6, 6)
        NewNodeScript(0) = "Aller en haut de page"
        NewNodeScript(2) = "6"
        NewNode = TreeList1.AppendNode(NewNodeScript, ParentNodeId, 6, 6, 6)
        NewNodeScript(0) = "Aller en bas de page"
        NewNodeScript(2) = "7"
        NewNode = TreeList1.AppendNode(NewNodeScript, ParentNodeId, 6, 6, 6)


    End Sub

    ''' <summary>
    ''' Replaces a node's children with a fresh listing of ParentPath from the working connection,
    ''' wrapping the rebuild in _CreateTW so focus events stay quiet.
    ''' </summary>
    Private Sub AddChildren(ByVal ParentNode As TreeListNode, ByVal ParentPath As String)

        Dim CurrentFileMapElement As WebSite.SiteMap.FilesMap
        CurrentFileMapElement = CSF.WorkingSystem.WorkConnection.GetListElement(ParentPath, "*.dat", False, False)

        ParentNode.Nodes.Clear()
        _CreateTW = True
        TreeList1.BeginUnboundLoad()

        CreateChildren(CurrentFileMapElement, ParentNode)

        TreeList1.EndUnboundLoad()
        _CreateTW = False

    End Sub
#End Region

#Region "Affecter Selection"

    ''' <summary>
    ''' Turns a tree node into the link for the current culture: nothing or the location node clears
    ''' it, a script node stores its code, and any other node becomes a page path.
    ''' </summary>
    Private Sub AffectSelectedLink(ByVal Node As TreeListNode)

        If Node Is Nothing OrElse Node.Id = 0 Then
            ' In auto mode only this culture's site path is cleared; if no culture keeps any
            ' entry, the link is replaced by a fresh empty Link.
            If AutoCultureCheck.Checked Then
                _SelectedLink.ClearListSitePath(_CurrentPageCulture)
                If _SelectedLink.IsEmpty(Nothing) Then _SelectedLink = New Link()
            Else
                _SelectedLink.UpdateLink(Link.EnuLinkType.Empty, "", _CurrentPageCulture)
            End If

        ElseIf Node("TypeNode") = EnuTypeNode.JavascriptNode Then
            ' The stored value is the script code, not the URL; the label alone shows the
            ' javascript: text.
            _SelectedLink.UpdateLink(Link.EnuLinkType.JavascriptPreformat, CStr(Node(2)), _CurrentPageCulture)
            'Mettre le script a la bonne place 

            Select Case CInt(Int32.Parse(CType(Node(2), String)))
                Case 0
                    LabelURL.Text = "javascript:window.close()"

                Case 1
                    LabelURL.Text = "javascript:history.back()"
                Case 2
                    LabelURL.Text = "javascript:history.forward()"

                Case 3
                    LabelURL.Text = "javascript:window.print()"
                Case 4
                    LabelURL.Text = "javascript:location.reload(true)"
                Case 5
                    LabelURL.Text = "javascript:document.forms[0].reset()"
                Case 6
                    LabelURL.Text = "javascript:scrollTo(0,0)"
                Case 7
                    LabelURL.Text = "javascript:scrollTo(0,$('.OESZ_XBodyFooter').offset().top);"
            End Select

        Else

            Dim LinkShortPath As String
            Dim StrTypeLink As String
            ' Auto mode always uses the page culture; manual mode reads the combo item's value,
            ' which is the language name.
            If _IsAutoLanguage Then
                _SelectedCurrLanguage = CSF.ListLanguage.GetLanguage(_CurrentPageCulture)
            Else
                _SelectedCurrLanguage = CSF.ListLanguage.GetLanguageByName(DDL_languageListe.Properties.Items(DDL_languageListe.SelectedIndex).Value.ToString())
            End If

            ' The default language gets no suffix, any other gets a lowercase code, e.g. code "EN"
            ' gives ".en".
            If _SelectedCurrLanguage.DefaultLanguage Then
                StrTypeLink = ""
            Else
                StrTypeLink = "." & _SelectedCurrLanguage.Code.ToLower()
            End If

            ' Walks up until the parent is the project root, prefixing each ancestor's name with
            ' "/": file "index" in folder "news" gives "news/index.dat".
            LinkShortPath = String.Concat(Node("BaseName"), ".dat")
            Dim CurrentNode As TreeListNode = Node
            While CurrentNode.ParentNode("TypeNode") <> EnuTypeNode.ProjectParent

                CurrentNode = CurrentNode.ParentNode
                LinkShortPath = Tools.Path.CombinePath(CurrentNode.GetDisplayText("BaseName"), LinkShortPath, "/"c)

            End While

            Dim LinkExtension As String
            ' Looked up with the .dat path, because the links map is keyed by lowercase .dat
            ' paths.
            LinkExtension = GetExtension(LinkShortPath)

            'Si mode auto affecter le bon lien de page a la bonne language
            Dim realLink As String = LinkShortPath.Replace(".dat", StrTypeLink & LinkExtension)
            LabelURL.Text = realLink

            ' Auto mode keeps the language-neutral .dat path, manual mode keeps the concrete file
            ' name that Load later splits to recover the language.
            If _IsAutoLanguage Then
                _SelectedLink.UpdateLink(Link.EnuLinkType.AutoPage, LinkShortPath, _CurrentPageCulture)
            Else
                _SelectedLink.UpdateLink(Link.EnuLinkType.CustomPage, realLink, _CurrentPageCulture)

            End If

        End If

    End Sub
#End Region

#Region "Function (Module)"

    ''' <summary>
    ''' Maps a .dat path to its page's server extension, defaulting to ".htm"; a missing entry or
    ''' any exception during the lookup leaves the default.
    ''' </summary>
    Private Function GetExtension(ByVal fileDatPath As String) As String
        Dim Result = ".htm"
        Try
            Dim CurrentSelectedLinkMapElement As OE.WebElement.LinksManager.LinksPage = _LinkMap.LinksPages(fileDatPath.ToLower)
            Select Case CurrentSelectedLinkMapElement.ServerSiteScripting
                Case Page.EnuServerSiteScripting.Asp
                    Result = ".asp"
                Case Page.EnuServerSiteScripting.Aspx
                    Result = ".aspx"
                Case Page.EnuServerSiteScripting.Php
                    Result = ".php"
            End Select
        Catch ex As Exception
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Same upward walk as AffectSelectedLink but starting from an empty string, so it returns only
    ''' the ancestors' names; given a folder's first child it yields that folder's path.
    ''' </summary>
    Private Function GetParentPath(ByVal Node As TreeListNode) As String


        Dim LinkShortPath As String = String.Empty

        Dim CurrentNode As TreeListNode = Node

        While CurrentNode.ParentNode("TypeNode") <> EnuTypeNode.ProjectParent

            CurrentNode = CurrentNode.ParentNode
            LinkShortPath = Tools.Path.CombinePath(CurrentNode.GetDisplayText("BaseName"), LinkShortPath, "/"c)

        End While

        Return LinkShortPath

    End Function

    ''' <summary>
    ''' Reads the base name column as display text, the same value the path walks use.
    ''' </summary>
    Private Function GetNodeName(ByVal Node As TreeListNode) As String

        Return Node.GetDisplayText("BaseName")


    End Function

    Private Function GetFullNodeName(ByVal Node As TreeListNode) As String

        Return Node.GetDisplayText("FullName")


    End Function

    Private Function GetNodeExtension(ByVal Node As TreeListNode) As String

        Return Node.GetDisplayText("Extension")


    End Function

#End Region

#Region "Panel1"

    ''' <summary>
    ''' Unlocks the combo when auto mode is turned off and immediately adopts the language it shows.
    ''' </summary>
    Private Sub AutoCultureCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoCultureCheck.CheckedChanged

        _IsAutoLanguage = DirectCast(sender, CheckEdit).Checked
        If _IsAutoLanguage Then
            DDL_languageListe.Enabled = False
        Else
            DDL_languageListe.Enabled = True
            _SelectedCurrLanguage = CSF.ListLanguage.GetLanguageByName(DDL_languageListe.Properties.Items(DDL_languageListe.SelectedIndex).Value.ToString())
        End If
    End Sub

#End Region

#Region "TreeList1"

    ''' <summary>
    ''' Clicking moves focus to the node under the cursor, so FocusedNodeChanged runs even when the
    ''' node was already selected.
    ''' </summary>
    Private Sub TreeList1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TreeList1.Click

        Dim tree As TreeList = DirectCast(sender, TreeList)

        ' Translate the cursor's coordinates into the tree's client coordinate system.
        Dim cursorPosition As Point = tree.PointToClient(Control.MousePosition)

        ' Calculate hit information from this point.
        Dim hitInfo As TreeListHitInfo = tree.CalcHitInfo(cursorPosition)

        ' When the click hits no node, hitInfo.Node is Nothing and FocusedNodeChanged returns at
        ' its first check.
        TreeList1.FocusedNode = hitInfo.Node

    End Sub

    'Pour la recherche si on trouve qu'une seul solution
    Private Sub TreeList1_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles TreeList1.FocusedNodeChanged

        ' Focus changes made while _CreateTW is set come from the tree build, not from the user,
        ' and must not change the link.
        If e.Node Is Nothing Then Exit Sub
        If _CreateTW Then Exit Sub

        ' Group nodes and the location node have an empty extension, and the location node has Id
        ' 0, so they erase the link instead of setting one.
        If String.IsNullOrEmpty(GetNodeExtension(e.Node)) OrElse e.Node.Id = 0 Then
            EraseLink()
        Else
            AffectSelectedLink(e.Node)
        End If

    End Sub

    Private Sub TreeList1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles TreeList1.DoubleClick

        Dim treeList As TreeList = DirectCast(sender, TreeList)

        ' Double-clicking a node with no extension, such as a group node, does not confirm the
        ' dialog.
        If String.IsNullOrEmpty(treeList.FocusedNode.GetDisplayText("Extension")) Then Exit Sub

        ReturnOk()

    End Sub

    Private Sub TreeList1_BeforeExpand(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.BeforeExpandEventArgs) Handles TreeList1.BeforeExpand
        'Si c'est un noeu assignDdl
        If Not IsNodeTemp(e.Node.Nodes(0)) Then Return


        'Enlever le noeud vide,
        'Remplacer les noeud par les valeurs de mon Dataset (#pas trier).

        AddChildren(e.Node, GetParentPath(e.Node.Nodes(0)))

    End Sub

    Private Sub TreeList1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TreeList1.KeyPress

        ' Key 13 is Enter; it confirms only when the focused node has an extension.
        If Not Asc(e.KeyChar) = 13 Then Exit Sub

        Dim treeList As TreeList = DirectCast(sender, TreeList)
        If String.IsNullOrEmpty(treeList.FocusedNode.GetDisplayText("Extension")) Then Exit Sub

        e.Handled = True

        ReturnOk()

    End Sub

#End Region

#Region "Static Link"

    ''' <summary>
    ''' Moves the link to the chosen language; an unknown name falls back to the first item and the
    ''' default language.
    ''' </summary>
    Private Sub DDL_languageListe_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DDL_languageListe.SelectedIndexChanged

        'si checkbox est checked
        'Si changement de language alors
        Dim lng As Config.Language = CSF.ListLanguage.GetLanguageByName(DDL_languageListe.Properties.Items(DDL_languageListe.SelectedIndex).Value.ToString())
        Dim NewLanguage As Config.Language = Nothing
        If lng Is Nothing Then
            ' Setting SelectedIndex raises this handler again before the current call continues.
            DDL_languageListe.SelectedIndex = 0
            NewLanguage = CSF.ListLanguage.GetDefaultLanguage()
        Else
            NewLanguage = lng
        End If

        ' No change of language means nothing to rebuild.
        If NewLanguage.Name = _SelectedCurrLanguage.Name Then Exit Sub
        'changer dans la page
        _SelectedCurrLanguage = NewLanguage

        If Not TreeList1.Selection(0) Is Nothing Then
            ' A free URL is language-independent and an empty label has no page to rebuild, so
            ' both are left alone.
            If _SelectedLink.GetLinkType(_SelectedCurrLanguage.Code) = Link.EnuLinkType.FreeUrl OrElse LabelURL.Text.Equals(String.Empty) Then Exit Sub
            AffectSelectedLink(TreeList1.Selection(0))
        End If

    End Sub

    ''' <summary>
    ''' Keeps the label and the link in step: empty text becomes the italic placeholder and clears
    ''' the link, and typed URLs are stored as FreeUrl.
    ''' </summary>
    Private Sub LabelURL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelURL.TextChanged

        If LabelURL.Text = ME_Res.Text.Control._0059 Then Exit Sub

        If String.IsNullOrEmpty(LabelURL.Text) Then
            LabelURL.Text = ME_Res.Text.Control._0059
            LabelURL.Font = New Font(LabelURL.Font, FontStyle.Italic)
            AffectSelectedLink(Nothing)
            Exit Sub
        End If
        LabelURL.Font = New Font(LabelURL.Font, FontStyle.Regular)

        ' Text set from tree selection arrives while the tree has focus; AffectSelectedLink has
        ' already stored that link.
        If TreeList1.HasFocus Then Exit Sub

        ' Only text that came from the URL box, or from the e-mail box with its prefix, is saved
        ' as a free URL.
        If Not String.Equals(LabelURL.Text, TextEditExterneLink.Text) AndAlso Not String.Equals(LabelURL.Text.Replace("mailto:", ""), TextEditExterneEmail.Text) Then Exit Sub

        _SelectedLink.UpdateLink(OE.WebElement.LinksManager.Link.EnuLinkType.FreeUrl, LabelURL.Text, _SelectedCurrLanguage.Code)

    End Sub

    Private Sub EraseImage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EraseImage.Click
        EraseLink()
    End Sub

    ''' <summary>
    ''' Clearing the URL box raises EditValueChanged, which empties LabelURL and thus runs the
    ''' placeholder path before the link is marked Empty here.
    ''' </summary>
    Private Sub EraseLink()

        TextEditExterneLink.Text = ""
        TextEditExterneEmail.Text = ""
        LabelURL.Text = ME_Res.Text.Control._0059
        _SelectedLink.UpdateLink(OE.WebElement.LinksManager.Link.EnuLinkType.Empty, "", _CurrentPageCulture)

    End Sub

#End Region

#Region "Custom Link"

    ''' <summary>
    ''' Entering the URL box shows its text as the current link, even when it is empty.
    ''' </summary>
    Private Sub TextEditExterneLinkGotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TextEditExterneLink.GotFocus
        LabelURL.Text = TextEditExterneLink.Text
    End Sub

    Private Sub TextEditExterneLink_EditValueChanged_1(ByVal sender As Object, ByVal e As EventArgs) Handles TextEditExterneLink.EditValueChanged
        LabelURL.Text = TextEditExterneLink.Text
    End Sub


    ''' <summary>
    ''' Enter in the URL box confirms the dialog, but an empty box only shows an information
    ''' message.
    ''' </summary>
    Private Sub TextEditExterneLink_KeyPress_1(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextEditExterneLink.KeyPress

        If Not Asc(e.KeyChar) = 13 Then Exit Sub
        If String.IsNullOrEmpty(TextEditExterneLink.Text) Then
            ModMsgBox.OEMsgBox(ME_Res.Text.MsgBox._0167, ModMsgBox.MsgBoxType.Info, ME_Res.Text.MsgBox._0168)
            Exit Sub
        End If


        ReturnOk()

    End Sub


    ''' <summary>
    ''' An empty box leaves the label unchanged; otherwise the label always shows the address with
    ''' the "mailto:" prefix, added once.
    ''' </summary>
    Private Sub TextEditExterneEmail_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextEditExterneEmail.EditValueChanged
        If String.IsNullOrEmpty(TextEditExterneEmail.Text) Then Exit Sub

        If Not TextEditExterneEmail.Text.StartsWith("mailto:") Then
            LabelURL.Text = "mailto:" & TextEditExterneEmail.Text
        Else
            LabelURL.Text = TextEditExterneEmail.Text
        End If
    End Sub
    ''' <summary>
    ''' Same prefixing as the change handler, but an empty box gives a label of just "mailto:".
    ''' </summary>
    Private Sub TextEditExterneEmail_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TextEditExterneEmail.GotFocus
        If Not TextEditExterneEmail.Text.StartsWith("mailto:") Then
            LabelURL.Text = "mailto:" & TextEditExterneEmail.Text
        Else
            LabelURL.Text = TextEditExterneEmail.Text
        End If
    End Sub

    Private Sub TextEditExterneEmail_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextEditExterneEmail.KeyPress

        If Not Asc(e.KeyChar) = 13 Then Exit Sub

        ' Removing the prefix first means a box holding only "mailto:" still counts as empty.
        If String.IsNullOrEmpty(TextEditExterneEmail.Text.Replace("mailto:", "")) Then
            ModMsgBox.OEMsgBox(ME_Res.Text.MsgBox._0167, ModMsgBox.MsgBoxType.Info, ME_Res.Text.MsgBox._0168)
            Exit Sub
        End If

        ReturnOk()

    End Sub

#End Region

#Region "TagetLink"

    ''' <summary>
    ''' Builds the target from the radio group; only the third choice (index 2) also fills the popup
    ''' size, position and window options.
    ''' </summary>
    Friend Function GetTargetLink() As OE.WebElement.DataType.LinkTarget

        Dim _TargetLink As New OE.WebElement.DataType.LinkTarget
        _TargetLink.Target = CType(RadioGroupTarget.EditValue, String)

        If Not RadioGroupTarget.SelectedIndex = 2 Then Return _TargetLink

        _TargetLink.PopupWidth = CInt(SpinEditWidth.Value)
        _TargetLink.PopupHeight = CInt(SpinEditHeight.Value)
        _TargetLink.PopupTop = CInt(SpinEditTop.Value)
        _TargetLink.PopupLeft = CInt(SpinEditLeft.Value)

        ' Items 0 to 6 of the option list map in order to resizable, toolbar, location,
        ' directories, status, menubar and scrollbars.
        If CheckedListBoxOptions.Items(0).CheckState = CheckState.Checked Then
            _TargetLink.PopupResizable = True
        Else
            _TargetLink.PopupResizable = False
        End If
        If CheckedListBoxOptions.Items(1).CheckState = CheckState.Checked Then
            _TargetLink.PopupToolbar = True
        Else
            _TargetLink.PopupToolbar = False
        End If
        If CheckedListBoxOptions.Items(2).CheckState = CheckState.Checked Then
            _TargetLink.PopupLocation = True
        Else
            _TargetLink.PopupLocation = False
        End If
        If CheckedListBoxOptions.Items(3).CheckState = CheckState.Checked Then
            _TargetLink.PopupDirectories = True
        Else
            _TargetLink.PopupDirectories = False
        End If
        If CheckedListBoxOptions.Items(4).CheckState = CheckState.Checked Then
            _TargetLink.PopupStatus = True
        Else
            _TargetLink.PopupStatus = False
        End If
        If CheckedListBoxOptions.Items(5).CheckState = CheckState.Checked Then
            _TargetLink.PopupMenubar = True
        Else
            _TargetLink.PopupMenubar = False
        End If
        If CheckedListBoxOptions.Items(6).CheckState = CheckState.Checked Then
            _TargetLink.PopupScrollbars = True
        Else
            _TargetLink.PopupScrollbars = False
        End If

        Return _TargetLink
    End Function


#End Region


End Class
End Namespace
