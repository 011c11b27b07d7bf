' Runs a dialog where the user picks the link for the page being edited: a tree of project folders
' and pages with anchors and fixed entries, or a free URL typed into a text box, plus how the link
' opens. A choice in the tree goes through AffectSelectedLink to UpdateLink or ClearLink, which
' write into _SelectedLink for _CurrentPageCulture and refresh the result box. Typing in the URL
' box goes through HandleEditExtLinkChange to the same two methods. Folder contents load when a
' folder is expanded, through AddChildren and CreateChildren, which also record in
' _CurrentFocusedNode the node that matches the current link. _IsLoading and
' _BlockExtLinkChangingEvent stop handlers from reacting to the form's own changes, and ReturnOk
' copies the target options into the link before closing.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraBars

Imports zenleTro.WebSite.Sites
Imports zenleTro.Tools
Imports zenleTro.Tools.Common

Namespace WebElement.Editors.Form

Partial Public Class FrmSelectLink
    Inherits OEXtraForm

    'Input and Output parameters
    'File map
    Private _SelectedLink As WebElement.LinksManager.Link
    ''' <summary>
    ''' Culture key under which link values are read and written; the value "DEFAULT" is treated
    ''' specially by UpdateLink and HandleEditExtLinkChange.
    ''' </summary>
    Private _CurrentPageCulture As String
    ''' <summary>
    ''' Language whose code goes into CustomPage paths when automatic language is off;
    ''' AffectProjectFile reads it.
    ''' </summary>
    Private _SelectedCurrLanguage As WebSite.Config.Language
    ''' <summary>
    ''' Link map passed to the user rights check and used by GetExtension to find a page's server
    ''' scripting type.
    ''' </summary>
    Private _LinkMap As WebElement.LinksManager.LinksMap

    ''' <summary>
    ''' When True, project pages are stored as AutoPage links with their .dat path instead of a
    ''' language-specific file name.
    ''' </summary>
    Private _IsAutoLanguage As Boolean
    ''' <summary>
    ''' Set while the tree or the controls are being filled, so the focus, language and URL handlers
    ''' return at once.
    ''' </summary>
    Private _IsLoading As Boolean
    ''' <summary>
    ''' Node that matches the current link, or the node last applied to the link; AfterExpand
    ''' refocuses it, and FocusedNodeChanged ignores it so it is not applied twice.
    ''' </summary>
    Private _CurrentFocusedNode As DevExpress.XtraTreeList.Nodes.TreeListNode
    ''' <summary>
    ''' Node that HandleEditExtLinkChange focuses when the URL box is cleared while the culture is
    ''' not "DEFAULT".
    ''' </summary>
    Private _InheritNode As DevExpress.XtraTreeList.Nodes.TreeListNode
    ''' <summary>
    ''' Node that HandleEditExtLinkChange focuses when the URL box is cleared while the culture is
    ''' "DEFAULT".
    ''' </summary>
    Private _EmptyNode As DevExpress.XtraTreeList.Nodes.TreeListNode

    ''' <summary>
    ''' While True, the EditValueChanged handler of the URL box ignores text changes; the code that
    ''' sets it saves the previous value and restores it in Finally.
    ''' </summary>
    Private _BlockExtLinkChangingEvent As Boolean


#Region "Arbo Load"
    ''' <summary>
    '''     Recursive
    ''' </summary>
    ''' <param name="fileMapsElement">The parent object (aPage[.dat]) to extract all children</param>
    ''' <param name="parentNode">The node to fill with</param>
    ''' <param name="selectedFileName">Path when select item at runtime</param>
    Private Sub CreateChildren(fileMapsElement As WebSite.SiteMap.FilesMap, ByRef parentNode As TreeListNode, selectedFileName As String)

        ' Folders whose FilePath equals the templates structure path are left out of the tree.
        Dim templatesPath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Templates, "", "")

        'Add subfolders
        Dim listRoleChildrenObjects As List(Of WebSite.SiteMap.FilesMap)
        Dim childObjectRole As WebSite.SiteMap.FilesMap

        listRoleChildrenObjects = fileMapsElement.CollFolder
        For Each childObjectRole In listRoleChildrenObjects
            If Not childObjectRole.FilePath = templatesPath Then
                ' Folders for which GetRight returns False are left out, together with everything
                ' below them.
                If GlobalConfiguration.CurrentUser.GetRight(childObjectRole.FilePath, WebSite.Users.Right.None, _LinkMap) Then
                    Dim row As String() = {
                            childObjectRole.FileName,
                            childObjectRole.Extension,
                            childObjectRole.FileName,
                            "",
                            CType(EnuTypeNode.ProjectFolder, String)}

                    ' Image index 0 marks folders; pages and anchors use 1.
                    Dim tmpNewNode As TreeListNode = TreeList.AppendNode(row, parentNode)
                    tmpNewNode.ImageIndex = 0
                    tmpNewNode.SelectImageIndex = 0

                    'Add subfolders add subfiles
                    For Each subChildObjectRole In childObjectRole.CollFolder

                        ' Each listed folder gets one level of sub-folders and pages at once.
                        ' Deeper levels are loaded by TreeList_BeforeExpand through AddChildren
                        ' when the first child is a temporary node.
                        Dim rowSubFolder As String() = {
                            subChildObjectRole.FileName,
                            subChildObjectRole.FilePath,
                            subChildObjectRole.FileName,
                            "",
                            CType(EnuTypeNode.ProjectFolder, String)}

                        TreeList.AppendNode(rowSubFolder, tmpNewNode)
                    Next

                    'Add subfiles
                    For Each subChildObjectRole In childObjectRole.CollFile

                        ' Names that contain a dot go through GetFileOrFolderName with False
                        ' before display, and the same text fills the base-name column that
                        ' FindPagePathByTreeListNode extends with ".dat".
                        Dim nameView As String = subChildObjectRole.FileName
                        If nameView.Contains(".") Then
                            nameView = Tools.Path.GetFileOrFolderName(nameView, False)
                        End If

                        ' Sub-files are typed ProjectFile, so they can be picked and build a path,
                        ' even though no anchors are loaded for them here.
                        Dim rowFile As String() = {
                            nameView,
                            subChildObjectRole.FilePath,
                            nameView,
                            subChildObjectRole.FileName,
                            CType(EnuTypeNode.ProjectFile, String)}

                        TreeList.AppendNode(rowFile, tmpNewNode)
                    Next
                End If
            End If
        Next

        'Add files
        For Each childObjectRole In fileMapsElement.CollFile

            Dim nameView As String = childObjectRole.FileName
            If nameView.Contains(".") Then
                nameView = Tools.Path.GetFileOrFolderName(nameView, False)
            End If

            Dim row As String()
            ' The site's default page is labelled with a resource text followed by its name in
            ' brackets. The base-name column keeps the plain name, so the path built from the node
            ' does not change.
            If childObjectRole.FilePath = GlobalConfiguration.DefaultFileName Then

                Dim nameDefaultPage As String =
                    My.Resources.Text.Control._0087 _
                    & " (" & nameView & ")"

                row = New String() {
                            nameDefaultPage,
                            childObjectRole.Extension,
                            nameView,
                            childObjectRole.FileName,
                            CType(EnuTypeNode.ProjectFile, String)}
            Else
                row = New String() {
                            nameView,
                            childObjectRole.Extension,
                            nameView,
                            childObjectRole.FileName,
                            CType(EnuTypeNode.ProjectFile, String)}

            End If


            Dim newNode As TreeListNode = TreeList.AppendNode(row, parentNode)
            newNode.ImageIndex = 1
            newNode.SelectImageIndex = 1

            ' Compares the path without its extension with the link's site path; for example,
            ' FilePath "news/index.dat" gives "news/index". On a match the node is remembered for
            ' focusing, and its anchors may set a closer match.
            If selectedFileName.Equals(childObjectRole.FilePath.Split("."c)(0)) Then
                _CurrentFocusedNode = newNode
                AnchorLoadChildNode(newNode, childObjectRole.FilePath, True)
            Else
                AnchorLoadChildNode(newNode, childObjectRole.FilePath, False)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Appends eight JavaScript preformat entries under the given parent, holding the indexes "0"
    ''' to "7" in the third column. AffectSelectedLink passes that index as the link path, and the
    ''' entry equal to selectedFileName becomes the focused node.
    ''' </summary>
    Private Sub AddScriptChildren(ByRef parentNodeId As Integer, selectedFileName As String)

        Dim tmpNewNode As TreeListNode = Nothing

        Dim row As String() = {
            My.Resources.Text.WebElement._0039,
            "javascriptPreformat",
            "0", "",
            CType(EnuTypeNode.JavascriptNode, String)}
        ' The three 6s give every script entry the same icon.
        tmpNewNode = TreeList.AppendNode(row, parentNodeId, 6, 6, 6)
        If selectedFileName.Equals("0") Then
            _CurrentFocusedNode = tmpNewNode
        End If

        ' The same row array is changed in place for each entry; only the label and the index
        ' column differ.
        row(0) = My.Resources.Text.WebElement._0040
        row(2) = "1"
        tmpNewNode = TreeList.AppendNode(row, parentNodeId, 6, 6, 6)
        If selectedFileName.Equals("1") Then
            _CurrentFocusedNode = tmpNewNode
        End If

        row(0) = My.Resources.Text.WebElement._0041
        row(2) = "2"
        tmpNewNode = TreeList.AppendNode(row, parentNodeId, 6, 6, 6)
        If selectedFileName.Equals("2") Then
            _CurrentFocusedNode = tmpNewNode
        End If

        row(0) = My.Resources.Text.WebElement._0042
        row(2) = "3"
        tmpNewNode = TreeList.AppendNode(row, parentNodeId, 6, 6, 6)
        If selectedFileName.Equals("3") Then
            _CurrentFocusedNode = tmpNewNode
        End If

        row(0) = My.Resources.Text.WebElement._0043
        row(2) = "4"
        tmpNewNode = TreeList.AppendNode(row, parentNodeId, 6, 6, 6)
        If selectedFileName.Equals("4") Then
            _CurrentFocusedNode = tmpNewNode
        End If

        row(0) = My.Resources.Text.WebElement._0044
        row(2) = "5"
        tmpNewNode = TreeList.AppendNode(row, parentNodeId, 6, 6, 6)
        If selectedFileName.Equals("5") Then
            _CurrentFocusedNode = tmpNewNode
        End If

        row(0) = My.Resources.Text.WebElement._0045
        row(2) = "6"
        tmpNewNode = TreeList.AppendNode(row, parentNodeId, 6, 6, 6)
        If selectedFileName.Equals("6") Then
            _CurrentFocusedNode = tmpNewNode
        End If

        row(0) = My.Resources.Text.WebElement._0046
        row(2) = "7"
        tmpNewNode = TreeList.AppendNode(row, parentNodeId, 6, 6, 6)
        If selectedFileName.Equals("7") Then
            _CurrentFocusedNode = tmpNewNode
        End If

    End Sub

    ' Add new children if not exist.
    Private Sub AddChildren(parentNode As TreeListNode, parentPath As String, selectedSitePath As String)
        ' Blocks the focus and check handlers while nodes are appended, so loading does not
        ' overwrite the link.
        _IsLoading = True
        'ListElement
        Dim fileMapsElement As WebSite.SiteMap.FilesMap = GlobalConfiguration.WorkingSystem.WorkConnection.GetListElement(parentPath, "*.dat", False, False)

        'Delete temp nodes
        parentNode.Nodes.Clear()

        'Define path when select item at runtime
        TreeList.BeginUnboundLoad()
        ' BeginUnboundLoad and EndUnboundLoad bracket the appends so the tree handles them as one
        ' batch.
        CreateChildren(fileMapsElement, parentNode, selectedSitePath)
        TreeList.EndUnboundLoad()
        _IsLoading = False
    End Sub

    ''' <summary>
    ''' Adds the anchors of the page being edited under its node, so a link can point to one of
    ''' them (AffectSelectedLink reads the anchor name from BaseName). Other pages are not opened
    ''' just to list their anchors. On the page of the current link, the anchor it names becomes
    ''' the focused node.
    ''' </summary>
    Private Sub AnchorLoadChildNode(pageNode As TreeListNode, filePath As String, isLinkPage As Boolean)
        If BaseForm.CurrentFrmPageEdit Is Nothing OrElse BaseForm.CurrentFrmPageEdit.PageConnection Is Nothing Then Return
        Dim page As WebElement.Page = BaseForm.CurrentFrmPageEdit.PageConnection.Page
        ' Both paths go through FormatPath and are compared without regard to case, so only the
        ' page open in the editor receives anchor nodes.
        If page Is Nothing OrElse Not String.Equals(LinksManager.LinksMap.FormatPath(page.DataPagePath), LinksManager.LinksMap.FormatPath(filePath), StringComparison.OrdinalIgnoreCase) Then Return

        ' Read once, for the current culture only; on the link's page, an anchor is focused only
        ' if its name equals this value exactly.
        Dim linkAnchor As String = SelectedLink.Anchor.GetValue(_CurrentPageCulture)
        For Each anchorName As String In page.Anchors.Keys
            Dim row As String() = {
                anchorName,
                "",
                anchorName,
                "",
                CType(EnuTypeNode.Anchor, String)}
            Dim anchorNode As TreeListNode = TreeList.AppendNode(row, pageNode)
            anchorNode.ImageIndex = 1
            anchorNode.SelectImageIndex = 1
            If isLinkPage AndAlso String.Equals(anchorName, linkAnchor) Then _CurrentFocusedNode = anchorNode
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Turns the chosen tree node into the link value, according to the node type in its TypeNode
    ''' column. Folder and parent types match no case and leave the link unchanged.
    ''' </summary>
    Private Sub AffectSelectedLink(node As TreeListNode)

        ' A tree choice replaces any free URL. The box is emptied with its change event blocked,
        ' so HandleEditExtLinkChange does not clear the link again.
        If Not String.IsNullOrEmpty(TextEditExterneLink.Text) Then
            SetEditExtLinkText(String.Empty, True)
        End If

        Select Case node(NameOf(FrmSelectLink.TypeNode))

            ' Inherit removes the value for this culture instead of storing an empty link.
            Case EnuTypeNode.Inherit
                HideLayoutLanguage()
                ClearLink()
                Return

            Case EnuTypeNode.eraseNode, EnuTypeNode.base
                HideLayoutLanguage()
                UpdateLink(LinksManager.Link.EnuLinkType.Empty, "", Nothing)
                Return

            ' The language panel is left as it was, because a CurrentPage link carries no path.
            Case EnuTypeNode.CurrentPage
                UpdateLink(LinksManager.Link.EnuLinkType.CurrentPage, "", Nothing)
                Return

            Case EnuTypeNode.JavascriptNode
                HideLayoutLanguage()
                ' node(2) holds the preformat index "0" to "7" set by AddScriptChildren.
                UpdateLink(LinksManager.Link.EnuLinkType.JavascriptPreformat, node(2), Nothing)
                Return

            Case EnuTypeNode.ProjectFile
                AffectProjectFile(node, "")
                Return

            Case EnuTypeNode.Anchor
                ' An anchor stands for its parent page, with the anchor name from its own BaseName
                ' column.
                AffectProjectFile(node.ParentNode, node(NameOf(FrmSelectLink.BaseName)))
                Return

        End Select

    End Sub

    ''' <summary>
    ''' Builds a page link from a ProjectFile node and stores it with the optional anchor; nodes of
    ''' any other type are ignored.
    ''' </summary>
    Private Sub AffectProjectFile(node As TreeListNode, Optional anchor As String = "")

        If Not node(NameOf(FrmSelectLink.TypeNode)) = EnuTypeNode.ProjectFile Then Return

        'Potentiel selected Node
        ShowLayoutLanguage()

        Dim datPath As String = FindPagePathByTreeListNode(node)

        ' Example for a page "shop/cart.dat": in automatic mode the path stays "shop/cart.dat" and
        ' the link is AutoPage. Otherwise, with a non-default language whose code is "FR" and a
        ' PHP page, it becomes "shop/cart.fr.php"; with the default language and no server
        ' scripting it becomes "shop/cart.htm".
        If _IsAutoLanguage Then
            UpdateLink(LinksManager.Link.EnuLinkType.AutoPage, datPath, anchor)
        Else
            Dim langExt As String
            Dim ext As String = GetExtension(datPath)
            If _SelectedCurrLanguage.DefaultLanguage Then
                langExt = ""
            Else
                langExt = "." & _SelectedCurrLanguage.Code.ToLower
            End If

            UpdateLink(LinksManager.Link.EnuLinkType.CustomPage, datPath.Replace(".dat", langExt & ext), anchor)
        End If

        ' Gives focus back to the tree after the language panel has been shown.
        TreeList.Focus()
    End Sub

    Private Sub HideLayoutLanguage()
        LayoutLanguage.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        LayoutAuto.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
    End Sub

    Private Sub ShowLayoutLanguage()
        LayoutLanguage.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        LayoutAuto.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
    End Sub

    ''' <summary>
    ''' Builds the .dat path of a node from its own base name and those of its ancestors, stopping
    ''' below the first ProjectParent. The node must have such an ancestor. Example: page "cart" in
    ''' folder "shop" under the root gives "shop/cart.dat". The result is a String typed as Object.
    ''' </summary>
    Private Function FindPagePathByTreeListNode(node As TreeListNode) As Object
        Dim findNode As TreeListNode = node
        Dim pagePath As String = node(NameOf(FrmSelectLink.BaseName)) & ".dat"

        While Not findNode.ParentNode(NameOf(FrmSelectLink.TypeNode)) = EnuTypeNode.ProjectParent
            findNode = findNode.ParentNode
            pagePath = Tools.Path.CombinePath(findNode.GetDisplayText(NameOf(FrmSelectLink.BaseName)), pagePath, "/"c)
        End While

        Return pagePath
    End Function

    Private Sub UpdateSitePathResult()
        TEResult.Text = _SelectedLink.GetLink(_CurrentPageCulture)
    End Sub

    ''' <summary>
    ''' Returns the page file extension for the server scripting type that the link map gives for
    ''' this .dat path. Unknown types, a missing page, and any exception thrown by the lookup all
    ''' fall back to ".htm".
    ''' </summary>
    Private Function GetExtension(fileDatPath As String) As String
        Dim Extension As String = ".htm"
        Try
            Select Case _LinkMap.FindLinksPage(fileDatPath).ServerSiteScripting
                Case Page.EnuServerSiteScripting.Asp
                    Extension = ".asp"
                Case Page.EnuServerSiteScripting.Aspx
                    Extension = ".aspx"
                Case Page.EnuServerSiteScripting.Php
                    Extension = ".php"
            End Select
        Catch ex As Exception
            'Error when load Export page... By default we use HTM page
        End Try
        Return Extension
    End Function

    ''' <summary>
    ''' Walks up the same way as FindPagePathByTreeListNode but leaves out the node itself, so it
    ''' returns only the folder chain above it. TreeList_BeforeExpand passes the expanded node's
    ''' first child, which makes the result the expanded folder's own path.
    ''' </summary>
    Private Function GetParentPath(node As TreeListNode) As String
        Dim parentPath As String = String.Empty
        Dim findNode As TreeListNode = node
        While Not findNode.ParentNode(NameOf(FrmSelectLink.TypeNode)) = EnuTypeNode.ProjectParent
            findNode = findNode.ParentNode
            parentPath = Tools.Path.CombinePath(findNode.GetDisplayText(NameOf(FrmSelectLink.BaseName)), parentPath, "/"c)
        End While
        Return parentPath
    End Function

    Private Function GetNodeName(node As TreeListNode) As String
        Return node.GetDisplayText(NameOf(FrmSelectLink.BaseName))
    End Function

    Private Function GetFullNodeName(node As TreeListNode) As String
        Return node.GetDisplayText(NameOf(FrmSelectLink.FullName))
    End Function

    Private Function GetNodeExtension(node As TreeListNode) As String
        Return node.GetDisplayText(NameOf(FrmSelectLink.Extension))
    End Function

#Region "Control Event"
    'Check Change AutoLanguage
    Private Sub AutoCultureCheck_CheckedChanged(sender As Object, e As EventArgs) Handles AutoCultureCheck.CheckedChanged
        If _IsLoading Then Return

        ' The sender is the CheckEdit that raised the event.
        _IsAutoLanguage = DirectCast(sender, CheckEdit).Checked

        If _IsAutoLanguage Then

            DDL_languageListe.Enabled = False
            ' In automatic mode the fixed language no longer applies, so the list is disabled.
            CreateLisTLanguage()

        Else

            DDL_languageListe.Enabled = True

            ' Looks up the language by the text of the selected item's Value. The list change
            ' handler casts the same Value straight to a Language.
            _SelectedCurrLanguage = GlobalConfiguration.ListLanguage.GetLanguageByName(DirectCast(DirectCast(DDL_languageListe.Properties.Items(DDL_languageListe.SelectedIndex), Object), DevExpress.XtraEditors.Controls.ComboBoxItem).Value.ToString)

        End If

        ' Applies the first selected node again so the stored link follows the new language mode.
        If TreeList.Selection.Count > 0 Then AffectSelectedLink(TreeList.Selection.Item(0))

    End Sub

    'Message ou on the FocusedNodeChanged Event
    Private Sub TreeList_FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs) Handles TreeList.FocusedNodeChanged
        If _IsLoading Then Return
        If e.Node Is Nothing Then Return
        ' Focus set by code to the remembered node, as in AfterExpand, returns here, so an already
        ' applied choice such as an anchor is not rebuilt.
        If ReferenceEquals(_CurrentFocusedNode, e.Node) Then Return

        _CurrentFocusedNode = e.Node
        AffectSelectedLink(e.Node)
    End Sub

    'Disabled selected on node : Textbox, Newpage, FileManager
    Private Sub TreeList_BeforeFocusNode(sender As Object, e As BeforeFocusNodeEventArgs) Handles TreeList.BeforeFocusNode
        If _IsLoading Then Return
        If e.Node Is Nothing Then Return


        ' Folders and the two parent node types cannot take focus, so only entries that
        ' AffectSelectedLink turns into a link can be selected.
        Select Case e.Node(NameOf(FrmSelectLink.TypeNode))
            Case EnuTypeNode.ProjectFolder,
                 EnuTypeNode.ProjectParent,
                 EnuTypeNode.JavaScriptParent

                e.CanFocus = False

        End Select

    End Sub

    Private Sub TreeList_AfterExpand(sender As Object, e As NodeEventArgs) Handles TreeList.AfterExpand
        If _CurrentFocusedNode Is Nothing Then Return
        ' After an expand, which may have loaded the link's page, focus goes back to the node that
        ' matches the link.
        TreeList.FocusedNode = _CurrentFocusedNode
    End Sub

    Private Sub TreeList_DoubleClick(sender As Object, e As MouseEventArgs) Handles TreeList.DoubleClick
        Dim Hit As TreeListHitInfo
        Hit = TreeList.CalcHitInfo(New System.Drawing.Point(e.X, e.Y))
        ' Only a double-click on a cell of a pickable entry confirms the dialog; CurrentPage and
        ' base entries are not in the list and do not close it.
        If Hit.HitInfoType = HitInfoType.Cell AndAlso Not Hit.Node Is Nothing Then
            Select Case Hit.Node(NameOf(FrmSelectLink.TypeNode))
                Case EnuTypeNode.eraseNode,
                     EnuTypeNode.Inherit,
                     EnuTypeNode.JavascriptNode,
                     EnuTypeNode.ProjectFile,
                     EnuTypeNode.Anchor
                    ReturnOk()
            End Select
        End If
    End Sub

    'Add Children on Expand Node
    Private Sub TreeList_BeforeExpand(sender As Object, e As BeforeExpandEventArgs) Handles TreeList.BeforeExpand
        ' Loads children only when the first child is temporary, so a folder that is already
        ' filled is not reloaded on later expands.
        If IsNodeTemp(e.Node.Nodes(0)) = True Then

            TreeList.Selection.Clear()
            ' Site path of the link with everything from the first dot removed, matched in
            ' CreateChildren against page paths cut the same way.
            Dim pagePath As String = SelectedLink.GetSitePath(_CurrentPageCulture).Split("."c)(0)
            AddChildren(e.Node, GetParentPath(e.Node.Nodes(0)), pagePath)

        End If
    End Sub

    'Change Langage
    Private Sub DDL_languageListe_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DDL_languageListe.SelectedIndexChanged
        If _IsLoading Then Return

        ' The combo item's Value is cast directly to the Language object.
        _SelectedCurrLanguage = CType(DirectCast(DirectCast(DDL_languageListe.Properties.Items(DDL_languageListe.SelectedIndex), Object), DevExpress.XtraEditors.Controls.ComboBoxItem).Value, WebSite.Config.Language)

        If TreeList.Selection.Count > 0 Then AffectSelectedLink(TreeList.Selection.Item(0))

    End Sub

#Region " External Url "
    Private Sub ClearLink()
        ' Removes the link value for the current culture, then refreshes the result box.
        _SelectedLink.ClearLink(_CurrentPageCulture)
        UpdateSitePathResult()
    End Sub

    ''' <summary>
    ''' While the "DEFAULT" entry of the link is empty, the type and path are written under
    ''' "DEFAULT" instead of the current culture, so the first value set always fills the default.
    ''' The anchor is always written for the current culture, and Nothing clears it.
    ''' </summary>
    Private Sub UpdateLink(enuLinkType As LinksManager.Link.EnuLinkType, linkPath As String, Optional anchor As String = Nothing)
        If _SelectedLink.IsEmpty("DEFAULT") Then
            _SelectedLink.UpdateLink(enuLinkType, linkPath, "DEFAULT")
        Else
            _SelectedLink.UpdateLink(enuLinkType, linkPath, _CurrentPageCulture)
        End If

        _SelectedLink.Anchor.SetValue(anchor, _CurrentPageCulture)

        UpdateSitePathResult()
    End Sub

    ''' <summary>
    ''' Process ExtLink changed by user
    ''' </summary>
    Private Sub HandleEditExtLinkChange()

        ' This is also reached from KeyUp and MouseCaptureChanged, which call it directly without
        ' checking the block flag.
        If _IsLoading Then Return 'On ui load, Text change and this event is raised. We don't want to process it.
        'This events occur every time the user push a key (like upper text control), so I need a Bool to ignore this event

        Dim lastIgnoreSetting As Boolean = _BlockExtLinkChangingEvent 'Push the last state on the stack (because "On Error" can occur)
        Try
            _BlockExtLinkChangingEvent = True

            ' An empty box removes the link for this culture and moves focus to the Empty node on
            ' the default culture, or to the Inherit node on any other culture.
            If String.IsNullOrEmpty(TextEditExterneLink.Text) Then
                _SelectedLink.ClearLink(_CurrentPageCulture)

                If _CurrentPageCulture.Equals("DEFAULT") Then
                    ChangeFocusedNode(_EmptyNode)
                Else
                    ChangeFocusedNode(_InheritNode)
                End If

                TreeList.Select()
            Else

                ' Strips a typed prefix from the text, using the prefix currently chosen in the
                ' dropdown, then stores the link with the dropdown's prefix followed by the
                ' remaining text.
                Dim pureUrl As String = SelectAndRemoveFreeUrlType(DDBFreeUrlType.Tag & TextEditExterneLink.Text)
                UpdateLink(LinksManager.Link.EnuLinkType.FreeUrl, DDBFreeUrlType.Tag & pureUrl, Nothing)

                'Unselect all if freeUrl is affected https:// .....
                ChangeFocusedNode(Nothing)
                HideLayoutLanguage()
            End If

            UpdateSitePathResult()

            ' Remembered so that the EditValueChanged handler skips the same text when it fires
            ' later.
            _LastOnChangeText = TextEditExterneLink.Text

        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        Finally
            _BlockExtLinkChangingEvent = lastIgnoreSetting
        End Try
    End Sub

    ''' <summary>
    ''' Sets the URL box text from code. Unless ignoreOnChangeEvent is False, the change event is
    ''' suppressed, and the stored last text is updated so a later EditValueChanged with the same
    ''' text is also skipped.
    ''' </summary>
    Private Sub SetEditExtLinkText(ByVal text As String, Optional ignoreOnChangeEvent As Boolean = True)

        Dim lastIgnoreSetting As Boolean = _BlockExtLinkChangingEvent 'Push the last state on the stack (because "On Error" can occur)

        Try
            If ignoreOnChangeEvent Then
                _BlockExtLinkChangingEvent = True
            End If

            TextEditExterneLink.Text = text
            _LastOnChangeText = TextEditExterneLink.Text
        Finally
            _BlockExtLinkChangingEvent = lastIgnoreSetting 'Pop the last value value saved on the stack
        End Try
    End Sub

    ''' <summary>
    ''' Reacts to value changes only when they come from the user and the text differs from the last
    ''' text handled.
    ''' </summary>
    Private Sub TextEditExterneLink_OnChanged(sender As Object, e As EventArgs) Handles TextEditExterneLink.EditValueChanged
        If _BlockExtLinkChangingEvent = True Then Exit Sub
        If _LastOnChangeText = TextEditExterneLink.Text Then Exit Sub

        HandleEditExtLinkChange()
    End Sub

    Private Sub TextEditExterneLink_EditValueChanged(sender As Object, e As EventArgs) Handles TextEditExterneLink.KeyUp, TextEditExterneLink.MouseCaptureChanged
        HandleEditExtLinkChange()
    End Sub

    Private Sub TextEditExterneLink_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextEditExterneLink.KeyPress
        ' Enter (character code 13) confirms the dialog; with an empty box it shows an information
        ' message and the dialog stays open.
        If Asc(e.KeyChar) = Keys.Enter Then
            If String.IsNullOrEmpty(TextEditExterneLink.Text) Then
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0167, Modules.ModMsgBox.MsgBoxType.Info,
                                           My.Resources.Text.MsgBox._0168)

            Else
                ReturnOk()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each prefix menu item carries its prefix in Tag. Choosing one shows its caption on the
    ''' dropdown and keeps the prefix in the dropdown's Tag, which later URL edits put in front of
    ''' the text.
    ''' </summary>
    Private Sub FreeUrlType_ItemClick(sender As Object, e As ItemClickEventArgs) Handles FreeUrlTypeLocal.ItemClick, FreeUrlTypeMail.ItemClick, FreeUrlTypeJS.ItemClick, FreeUrlTypeHttp.ItemClick, FreeUrlTypeHttps.ItemClick
        DDBFreeUrlType.Text = e.Item.Caption
        DDBFreeUrlType.Tag = e.Item.Tag

        If Not String.IsNullOrEmpty(TextEditExterneLink.Text) Then
            ' An existing free URL is rebuilt at once with the new prefix in front of the box
            ' text.
            UpdateLink(LinksManager.Link.EnuLinkType.FreeUrl, e.Item.Tag & TextEditExterneLink.Text, Nothing)
            UpdateSitePathResult()
        End If

    End Sub

#Region " Target "
    ''' <summary>
    ''' Reads the target from the radio group's EditValue. Only for index 2, the popup choice, are
    ''' size, position and the seven options read, in the fixed order: resizable, toolbar, location,
    ''' directories, status, menubar, scrollbars. Other choices keep the popup fields of a new
    ''' LinkTarget.
    ''' </summary>
    Friend Function GetTargetLink() As DataType.LinkTarget
        Dim target As New DataType.LinkTarget
        target.Target = CType(RadioGroupTarget.EditValue, String)

        Select Case RadioGroupTarget.SelectedIndex
            Case 2

                target.PopupWidth = Convert.ToInt32(SpinEditWidth.Value)
                target.PopupHeight = Convert.ToInt32(SpinEditHeight.Value)
                target.PopupTop = Convert.ToInt32(SpinEditTop.Value)
                ' Top and left of -1 mean automatic position, as set by the auto check boxes.
                target.PopupLeft = Convert.ToInt32(SpinEditLeft.Value)

                If CheckedListBoxOptions.Items(0).CheckState = CheckState.Checked Then
                    target.PopupResizable = True
                Else
                    target.PopupResizable = False
                End If

                If CheckedListBoxOptions.Items(1).CheckState = CheckState.Checked Then
                    target.PopupToolbar = True
                Else
                    target.PopupToolbar = False
                End If

                If CheckedListBoxOptions.Items(2).CheckState = CheckState.Checked Then
                    target.PopupLocation = True
                Else
                    target.PopupLocation = False
                End If

                If CheckedListBoxOptions.Items(3).CheckState = CheckState.Checked Then
                    target.PopupDirectories = True
                Else
                    target.PopupDirectories = False
                End If

                If CheckedListBoxOptions.Items(4).CheckState = CheckState.Checked Then
                    target.PopupStatus = True
                Else
                    target.PopupStatus = False
                End If

                If CheckedListBoxOptions.Items(5).CheckState = CheckState.Checked Then
                    target.PopupMenubar = True
                Else
                    target.PopupMenubar = False
                End If

                If CheckedListBoxOptions.Items(6).CheckState = CheckState.Checked Then
                    target.PopupScrollbars = True
                Else
                    target.PopupScrollbars = False
                End If

                Return target
            Case Else
                Return target
        End Select
    End Function

    Friend Sub SetDisplayTargetLink()
        ' Link.Target reports "_top", like no target, as Nothing.
        Dim _TargetLink As DataType.LinkTarget = If(SelectedLink.Target, New DataType.LinkTarget)
        ' A Target that matches none of the three values leaves the radio group as it is.
        Select Case _TargetLink.Target
            Case "_top"
                RadioGroupTarget.SelectedIndex = 0
            Case "_blank"
                RadioGroupTarget.SelectedIndex = 1
            Case "_popup"
                ' The index is set before the spin values because the radio group handler resets
                ' top and left to -1, which would otherwise replace the stored position.
                RadioGroupTarget.SelectedIndex = 2
                SpinEditWidth.Value = _TargetLink.PopupWidth
                SpinEditHeight.Value = _TargetLink.PopupHeight
                SpinEditTop.Value = _TargetLink.PopupTop
                SpinEditLeft.Value = _TargetLink.PopupLeft

                ' A negative stored position shows as automatic; the spin handlers would reach the
                ' same state.
                If _TargetLink.PopupTop < 0 Then
                    CheckEditTopAuto.Checked = True
                Else
                    CheckEditTopAuto.Checked = False
                End If

                If _TargetLink.PopupLeft < 0 Then
                    CheckEditLeftAuto.Checked = True
                Else
                    CheckEditLeftAuto.Checked = False
                End If

                If _TargetLink.PopupResizable Then
                    CheckedListBoxOptions.Items(0).CheckState = CheckState.Checked
                Else
                    CheckedListBoxOptions.Items(0).CheckState = CheckState.Unchecked
                End If
                If _TargetLink.PopupToolbar Then
                    CheckedListBoxOptions.Items(1).CheckState = CheckState.Checked
                Else
                    CheckedListBoxOptions.Items(1).CheckState = CheckState.Unchecked
                End If
                If _TargetLink.PopupLocation Then
                    CheckedListBoxOptions.Items(2).CheckState = CheckState.Checked
                Else
                    CheckedListBoxOptions.Items(2).CheckState = CheckState.Unchecked
                End If
                If _TargetLink.PopupDirectories Then
                    CheckedListBoxOptions.Items(3).CheckState = CheckState.Checked
                Else
                    CheckedListBoxOptions.Items(3).CheckState = CheckState.Unchecked
                End If
                If _TargetLink.PopupStatus Then
                    CheckedListBoxOptions.Items(4).CheckState = CheckState.Checked
                Else
                    CheckedListBoxOptions.Items(4).CheckState = CheckState.Unchecked
                End If
                If _TargetLink.PopupMenubar Then
                    CheckedListBoxOptions.Items(5).CheckState = CheckState.Checked
                Else
                    CheckedListBoxOptions.Items(5).CheckState = CheckState.Unchecked
                End If
                If _TargetLink.PopupScrollbars Then
                    CheckedListBoxOptions.Items(6).CheckState = CheckState.Checked
                Else
                    CheckedListBoxOptions.Items(6).CheckState = CheckState.Unchecked
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The popup settings are enabled only for index 2, and choosing the popup resets top and left
    ''' to -1, which is automatic.
    ''' </summary>
    Private Sub RadioGroupTarget_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioGroupTarget.SelectedIndexChanged
        If RadioGroupTarget.SelectedIndex = 2 Then
            GroupePopup.Enabled = True
            SpinEditTop.Value = -1
            SpinEditLeft.Value = -1
        Else
            GroupePopup.Enabled = False
        End If
    End Sub

#Region "SpinEditTop"
    Private Sub SpinEditTop_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SpinEditTop.EditValueChanged
        ' A negative top value means automatic: the spin is disabled and the auto box checked.
        ' Unchecking the box sets 0, and this handler then enables the spin again.
        If SpinEditTop.Value < 0 Then
            SpinEditTop.Enabled = False
            CheckEditTopAuto.Checked = True
        Else
            SpinEditTop.Enabled = True
            CheckEditTopAuto.Checked = False
        End If
    End Sub
#End Region

#Region "SpinEditLeft"
    Private Sub SpinEditLeft_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SpinEditLeft.EditValueChanged
        ' Same rule as for top: a negative left value disables the spin and checks the auto box.
        If SpinEditLeft.Value < 0 Then
            SpinEditLeft.Enabled = False
            CheckEditLeftAuto.Checked = True
        Else
            SpinEditLeft.Enabled = True
            CheckEditLeftAuto.Checked = False
        End If
    End Sub
#End Region

#Region "CheckEditTopAuto"
    Private Sub CheckEditTopAuto_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckEditTopAuto.CheckedChanged
        If CheckEditTopAuto.Checked Then
            SpinEditTop.Value = -1
        Else
            ' Only the -1 marker is replaced by 0 when automatic is turned off; any other value is
            ' kept.
            If SpinEditTop.Value = -1 Then
                SpinEditTop.Value = 0
            End If
        End If
    End Sub
#End Region

#Region "CheckEditTopLeft"
    Private Sub CheckEditLeftAuto_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckEditLeftAuto.CheckedChanged
        If CheckEditLeftAuto.Checked Then
            SpinEditLeft.Value = -1
        Else
            If SpinEditLeft.Value = -1 Then SpinEditLeft.Value = 0
        End If
    End Sub
#End Region

#End Region

#End Region

#Region "Buttons"

#Region "Ok"

    ''' <summary>
    ''' Ends with DialogResult Yes, not OK, after storing the target options in the link; the page
    ''' or URL choice is already in _SelectedLink.
    ''' </summary>
    Private Sub ReturnOk()
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        _SelectedLink.Target = GetTargetLink()
        Me.Close()
    End Sub
    Private Sub ButtonOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonOk.Click

        ReturnOk()
    End Sub

#End Region

#Region "Cancel"

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCancel.Click
        ' Changes already written into _SelectedLink by UpdateLink or ClearLink are not reverted
        ' here.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#End Region

#End Region
End Class
End Namespace
