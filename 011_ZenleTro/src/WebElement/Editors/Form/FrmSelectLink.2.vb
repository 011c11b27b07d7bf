' Drives a link picker dialog. For the culture being edited, it reads the link's type, target and
' site path, rebuilds the language lists and a tree of special choices plus site files, then
' pre-selects the node or free URL that matches the stored link. Load runs LoadBSILangue and then
' LoadData, and picking another language in BSILangue reruns LoadData, which rebuilds everything
' for that culture. LoadData only records the node to focus in _CurrentFocusedNode, and the Shown
' handler applies it to the tree. _IsLoading stays raised for the whole of LoadData.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraTab
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports zenleTro.WebSite.Connection
Imports zenleTro.Tools.Common
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebSite.Config
Imports TextEdit = DevExpress.XtraEditors.TextEdit

Namespace WebElement.Editors.Form
Partial Public Class FrmSelectLink
    Inherits zenleTro.OEXtraForm

    ''' <summary>
    ''' Both start as empty strings rather than Nothing, so string comparisons against them work
    ''' before their first assignment.
    ''' </summary>
    Private _LastOnChangeText As String = ""
    Private _LastFilterText As String = ""

    ''' <summary>
    ''' Only stores the culture; nothing is rebuilt until LoadData runs again.
    ''' </summary>
    Friend WriteOnly Property CurrentPageCulture As String
        Set(value As String)
            _CurrentPageCulture = value
        End Set
    End Property

    ''' <summary>
    ''' Lazily creates an empty Link, so LoadData can query it without null checks when the form was
    ''' built with the culture-only constructor or given Nothing.
    ''' </summary>
    Public ReadOnly Property SelectedLink As Link
        Get
            If _SelectedLink Is Nothing Then _SelectedLink = New Link
            Return _SelectedLink
        End Get
    End Property

    Public Sub New(culture As String)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me._CurrentPageCulture = culture
    End Sub

    Public Sub New(culture As String, selectedLink As Link)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me._CurrentPageCulture = culture
        Me._SelectedLink = selectedLink
    End Sub

    ''' <summary>
    ''' Sets the field and the tree together, so the Shown handler later restores the same node.
    ''' </summary>
    Private Sub ChangeFocusedNode(node As TreeListNode)
        _CurrentFocusedNode = node
        TreeList.FocusedNode = node
    End Sub

    Private Sub FrmSelectLink_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.TabControlLink.ShowTabHeader = DefaultBoolean.False
        LoadBSILangue()
        LoadData()
    End Sub

    Private Sub LoadData()
        ' Every path out of LoadData, including each GoTo, passes through ExitOfSub, so the flag
        ' is always lowered again.
        Me._IsLoading = True

        Dim linkType = SelectedLink.GetLinkType(_CurrentPageCulture)
        Dim linkValue = SelectedLink.GetLink(_CurrentPageCulture)
        Dim currentPageSitePath = SelectedLink.GetSitePath(_CurrentPageCulture)
        ' Keeps the text before the first dot, e.g. "a.b.c" gives "a"; a path without a dot is
        ' used whole.
        Dim currentSelectedFileName As String = currentPageSitePath.Split("."c)(0)


        ' LoadData reruns on a language change, so the free URL box is cleared before the new
        ' culture's link is read.
        SetEditExtLinkText("", True)
        Dim LinkMapConnection = New LinksMapConnection(False)
        Me._LinkMap = LinkMapConnection.LinksMap

        'Configure language LIST
        CreateLisTLanguage()

        'Charge Site path
        Dim ElementPattern = "*.dat"
        Dim connection As BrilavikConnection = GlobalConfiguration.WorkingSystem.WorkConnection
        ' The element map must be loaded here because FillTreeView builds its root node from it.
        Me._FileMapElement = connection.GetListElement("", ElementPattern, False, False)


        FillTreeView(currentSelectedFileName)

        ' Only CustomPage links pick a language by hand; every other type follows the page culture
        ' automatically.
        If linkType = Link.EnuLinkType.CustomPage Then
            Me.DDL_languageListe.Enabled = True
            Me.AutoCultureCheck.Checked = False
            Me._IsAutoLanguage = False
        Else
            Me.DDL_languageListe.Enabled = False
            Me.AutoCultureCheck.Checked = True
            Me._IsAutoLanguage = True
        End If

        ' A link to the current page focuses the fixed "this page" node and skips the per-type
        ' handling below.
        If SelectedLink.GetLinkType(_CurrentPageCulture) = Link.EnuLinkType.CurrentPage Then
            _CurrentFocusedNode = _ThisPageNode
            GoTo ExitOfSub
        End If

        ' An empty link for this culture shows as inherited only when an inherit node exists
        ' (culture is not DEFAULT) and the DEFAULT link has a value.
        If SelectedLink.IsEmpty(_CurrentPageCulture) Then
            If Not _InheritNode Is Nothing AndAlso Not SelectedLink.IsEmpty("DEFAULT") Then
                _CurrentFocusedNode = _InheritNode
            Else
                _CurrentFocusedNode = _EmptyNode
            End If
            GoTo ExitOfSub
        End If

        Select Case linkType
            Case Link.EnuLinkType.AutoPage

                ShowLayoutLanguage()

            Case Link.EnuLinkType.FreeUrl
                ' Free URLs have no tree node; the scheme goes to DDBFreeUrlType and the rest to
                ' the text box.
                SetEditExtLinkText(SelectAndRemoveFreeUrlType(currentPageSitePath), True)
                _CurrentFocusedNode = Nothing
            Case Link.EnuLinkType.CustomPage
                Me.DDL_languageListe.Enabled = True
                Me.AutoCultureCheck.Checked = False
                Me._IsAutoLanguage = False

                'Calcul la langue
                If linkValue.Contains(".") Then
                    Dim linkparts = linkValue.Split("."c)
                    If linkparts.Length = 3 Then
                        Me._SelectedCurrLanguage = GlobalConfiguration.ListLanguage.GetLanguage(linkparts(1))
                    Else
                        Me._SelectedCurrLanguage = GlobalConfiguration.ListLanguage.GetDefaultLanguage()
                    End If

                    If Me._SelectedCurrLanguage IsNot Nothing Then Me.DDL_languageListe.SelectedItem = Me.DDL_languageListe.Properties.Items.GetItem( _
                        Me._SelectedCurrLanguage)
                End If

                ShowLayoutLanguage()
                Me.TreeList.Focus()

            Case Else
                ' Any other type with no target value falls back to the empty node.
                If String.IsNullOrEmpty(linkValue) Then
                    Me._CurrentFocusedNode = _EmptyNode
                    GoTo ExitOfSub
                End If

        End Select

' Shared tail for every path: refresh the target display, the rel attribute and the computed site
' path.
ExitOfSub:

        SetDisplayTargetLink()

        Me.CBEAttrRel.Text = SelectedLink.AttrRel
        UpdateSitePathResult()
        _IsLoading = False

    End Sub

    Private Function SelectAndRemoveFreeUrlType(url As String) As String

        Dim urlItems = url.Split(":"c)
        Dim freeURL As String = String.Empty
        Me.DDBFreeUrlType.Text = "LOCAL :"
        Me.DDBFreeUrlType.Tag = ""
        Dim IsFileUrL As Boolean = False
        ' Without any colon the URL is returned unchanged and the type stays LOCAL with an empty
        ' tag.
        If urlItems.Length >= 2 Then
            For i As Integer = 0 To urlItems.Length - 1 Step 1
                If Not IsFileUrL Then
                    ' Until a leading "file" segment is seen, every "//" is removed from each
                    ' segment; after it, backslashes become slashes instead.
                    urlItems(i) = urlItems(i).Replace("//", "")
                Else
                    urlItems(i) = urlItems(i).Replace("\", "/")
                End If

                Select Case urlItems(i).ToLower()
                    Case "mailto"
                        Me.DDBFreeUrlType.Text = "MAIL :"
                        Me.DDBFreeUrlType.Tag = "mailto:"
                    Case "javascript"
                        Me.DDBFreeUrlType.Text = "JS :"
                        Me.DDBFreeUrlType.Tag = "javascript:"
                    Case "http"
                        Me.DDBFreeUrlType.Text = "HTTP :"
                        Me.DDBFreeUrlType.Tag = "http://"
                    Case "https"
                        Me.DDBFreeUrlType.Text = "HTTPS :"
                        Me.DDBFreeUrlType.Tag = "https://"
                    Case Else
                        ' A "file" scheme is not stripped: it stays as the first segment of the
                        ' returned URL.
                        If i = 0 And urlItems(i).ToLower() = "file" Then
                            IsFileUrL = True
                        End If
                        If String.IsNullOrEmpty(freeURL) Then
                            freeURL = urlItems(i)
                        Else
                            freeURL &= ":" & urlItems(i)
                        End If
                End Select

            Next
            url = freeURL
        End If

        Return url

    End Function

    ''' <summary>
    ''' The tree is rebuilt in LoadData before the form is visible, so the remembered node is
    ''' applied and focused only once the form is shown.
    ''' </summary>
    Private Sub FrmSelectLink_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.TreeList.FocusedNode = _CurrentFocusedNode
        Me.TreeList.Focus()
    End Sub

    ''' <summary>
    ''' The tab headers are hidden and the tool bar buttons switch the pages; coming back to the
    ''' link page puts the focus back on the tree, as when the form is shown.
    ''' </summary>
    Private Sub TabControlLink_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles TabControlLink.SelectedPageChanged
        If e.Page Is Tab_Link Then Me.TreeList.Focus()
    End Sub

#Region "Language"

    ''' <summary>
    ''' Rebuilds the flag images and the language dropdown together, so each item's image index
    ''' matches the flag just added.
    ''' </summary>
    Private Sub CreateLisTLanguage()
        Me.ICFlag.Clear()
        Me.DDL_languageListe.Properties.Items.Clear()
        Dim Index As Integer = 0
        Dim SelectedIndex As Integer = 0
        For Each objlanguage As Language In GlobalConfiguration.ListLanguage.ListOfActiveLanguage()
            Dim imageIndexToCell As Integer = ICFlag.Images.Add(objlanguage.FlagImageSrc)

            Me.DDL_languageListe.Properties.Items.Add(New ImageComboBoxItem(objlanguage.Name, objlanguage, _
                                                                            imageIndexToCell))

            ' Codes are upper-cased before comparing, so the culture is matched only in upper
            ' case; if nothing matches, the first language stays selected.
            If objlanguage.Code.ToUpper.Equals(_CurrentPageCulture) Then
                Me._SelectedCurrLanguage = objlanguage
                SelectedIndex = Index
            End If
            Index += 1

        Next
        Me.DDL_languageListe.SelectedIndex = SelectedIndex

    End Sub

    ''' <summary>
    ''' One item per active language in BSILangue; picking one edits the link of that culture.
    ''' </summary>
    Private Sub LoadBSILangue()
        ' Removes earlier items so repeated calls do not duplicate languages.
        BSILangue.ClearLinks()
        For Each objlanguage As Language In GlobalConfiguration.ListLanguage.ListOfActiveLanguage()
            Dim item As New DevExpress.XtraBars.BarButtonItem(BMToolBar, objlanguage.Name)
            item.Tag = objlanguage
            item.Glyph = objlanguage.FlagImageSrc
            AddHandler item.ItemClick, AddressOf BSILangueItem_ItemClick
            BSILangue.AddItem(item)
            If objlanguage.Code.ToUpper.Equals(_CurrentPageCulture) Then
                BSILangue.Caption = objlanguage.Name
                BSILangue.Glyph = objlanguage.FlagImageSrc
            End If
        Next
    End Sub

    Private Sub BSILangueItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim objlanguage As Language = CType(e.Item.Tag, Language)
        ' Clicking the language already shown does nothing, avoiding a full reload.
        If objlanguage.Code.ToUpper.Equals(_CurrentPageCulture) Then Return
        _CurrentPageCulture = objlanguage.Code.ToUpper
        BSILangue.Caption = objlanguage.Name
        BSILangue.Glyph = objlanguage.FlagImageSrc
        ' Reloads the whole form for the new culture: tree, language list and selection.
        LoadData()
    End Sub

#End Region

#Region "TREELIST"

    ''' <summary>
    ''' BaseName and Extension are joined in lower case, so "Temp" with "TEMP" gives "temptemp" and
    ''' counts as the temporary node.
    ''' </summary>
    Private Function IsNodeTemp(ByVal node As TreeListNode) As Boolean
        If node("BaseName").ToString().ToLower() & node("Extension").ToString().ToLower() = "temptemp" Then 'node initial ajouté par défaut
            Return True
        Else
            Return False
        End If
    End Function

    'Création des nœuds du tree list
    Private Sub FillTreeView(selectedFileName As String)
        'CURRENT EXISTENT PAGE SELECT
        Me.TreeList.ClearNodes()
        ' Node additions are batched between BeginUnboundLoad and EndUnboundLoad, so the tree is
        ' not redrawn for each node.
        Me.TreeList.BeginUnboundLoad()
        Dim TheParentRootNode As TreeListNode = Nothing

        Dim valuesInherit() As String
        ' The inherit node exists only for non-default cultures; otherwise _InheritNode is
        ' Nothing, which LoadData checks before using it.
        If Not _CurrentPageCulture.Equals("DEFAULT") Then
            Dim defaultLanguage As Language = GlobalConfiguration.ListLanguage.GetDefaultLanguage
            valuesInherit = New String() {My.Resources.Text.Control._0305 & " (" & _
                                          defaultLanguage.Name & ")", "", "", "", 7}
            Me._InheritNode = Me.TreeList.AppendNode(valuesInherit, TheParentRootNode)
            Me._InheritNode.ImageIndex = 7
            Me._InheritNode.SelectImageIndex = 7
        Else
            Me._InheritNode = Nothing
        End If

        Dim valuesEmpty() As String = New String() {My.Resources.Text.Control._0076, "", "", "", 1}
        Me._EmptyNode = Me.TreeList.AppendNode(valuesEmpty, TheParentRootNode)
        Me._EmptyNode.ImageIndex = 4
        Me._EmptyNode.SelectImageIndex = 4

        Dim valuesThisPage() As String = New String() {My.Resources.Text.Control._0342, "", "", "", 8}
        Me._ThisPageNode = Me.TreeList.AppendNode(valuesThisPage, TheParentRootNode)
        Me._ThisPageNode.ImageIndex = 1
        Me._ThisPageNode.SelectImageIndex = 1

        'SITE ELEMENTS
        Dim valuesPage() As String = New String() {My.Resources.Text.WebElement._0038, "", "", "", 2}
        Dim ScriptNode As TreeListNode = Me.TreeList.AppendNode(valuesPage, TheParentRootNode)
        ScriptNode.ImageIndex = 5
        ScriptNode.SelectImageIndex = 5

        ' Script entries are added under this group by its node id, and the group stays collapsed.
        Dim id As Integer = ScriptNode.Id
        AddScriptChildren(id, selectedFileName)
        ScriptNode.Expanded = False

        ' The root shows the element map's file name and extension; CreateChildren fills it using
        ' the currently selected file name.
        Dim values() As String = New String() {Me._FileMapElement.FileName, Me._FileMapElement.Extension, _
                                               Me._FileMapElement.FileName, "", 4}
        Dim rootNode As TreeListNode = Me.TreeList.AppendNode(values, TheParentRootNode)
        rootNode.ImageIndex = 2
        rootNode.SelectImageIndex = 2
        CreateChildren(Me._FileMapElement, rootNode, selectedFileName)

        Me.TreeList.EndUnboundLoad()
        ' The file tree root is expanded after the batch load ends.
        rootNode.Expanded = True


    End Sub


#End Region

End Class
End Namespace
