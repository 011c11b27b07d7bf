' Part of the site map tree control. It handles the toolbar and popup actions on the selected
' node: duplicating a template into a page, uploading a model, password protection, localized URL
' names and sharing. It also records which nodes are expanded, focuses a node from its path, shows
' page thumbnails as tooltips, and filters the tree by search text. Page scores are cached in
' PageScores, keyed by page serial, and read through _GetPageScore, which falls back to the
' database through _UpdatePageScoreValue. The cached values are then written into the tree's Score
' column. _selectedNode, _selectedTypeNode and _LastFilterText carry the current selection and
' filter between the handlers.
Imports DevExpress.XtraBars
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.ViewInfo
Imports System.Drawing
Namespace Controls
Partial Friend NotInheritable Class CtlSiteMap
    Inherits OEXtraUserControl
#Region "Declaration"
    ''' <summary>
    ''' Node kinds are compared by their explicit numbers, not by their position in the list, so
    ''' OETemplates (4) comes before OETemplateFolder (5) and OEAppMobile (14) before OENewsletter
    ''' (15); none takes 99, apart from the other values.
    ''' </summary>
    Friend Enum OENode
        ' Support Arborescence Système Page
        OERoot = 0
        OEGarbage = 1
        OEMediaLibrary = 2
        OETemplateFolder = 5
        OETemplates = 4
        OESiteMap = 6
        OEDB = 7
        OEDBConn = 8
        OETools = 9


        UserNode = 10
        UserNodeFolder = 11
        UserNodeFile = 12
        UserNodeDefaultFile = 13
        OENewsletter = 15
        OEAppMobile = 14
        OEMakeLogo = 16
        none = 99

    End Enum

#End Region

#Region "Controle"
#Region "Button NewPage/Folder copy/paste delete"
    ''' <summary>
    ''' Tells CloneElement the direction of a copy; as a Short enum the values are 0, 1 and 2 in
    ''' declaration order.
    ''' </summary>
    Private Enum TypeDuplicate As Short
        PageToPage
        PageToTemplate
        TemplateToPage
    End Enum


    Private Sub BBIDuplicateToPage_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBIDuplicateToPage.ItemClick
        ' This button only ever asks for a template-to-page copy.
        CloneElement(TypeDuplicate.TemplateToPage)
    End Sub
#End Region

#Region "Button LoadModel"
    Private Sub BarBtn_MEL_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarBtn_MEL.ItemClick
        UploadElement()
    End Sub
#End Region
#End Region

#Region "ExpandedNode"
    ''' <summary> Retourne la liste des noeuds dépliés </summary>
    Friend Function listOfExpandNode() As List(Of String)
        ' An empty tree gives an empty list; otherwise the walk starts under the first root node,
        ' so the root itself is never recorded.
        Dim list As New List(Of String)
        If TreeListSiteMap.Nodes.Count = 0 Then Return list
        listOfExpandNode(list, TreeListSiteMap.Nodes(0))
        Return list
    End Function
    ''' <summary>
    ''' Only nodes with children are considered, and collapsed parents are still walked, so an
    ''' expanded folder under a collapsed one is still listed by its full path.
    ''' </summary>
    Private Sub listOfExpandNode(ByRef list As List(Of String), ByVal parentNode As DevExpress.XtraTreeList.Nodes.TreeListNode)
        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In parentNode.Nodes
            If node.HasChildren Then
                If node.Expanded Then list.Add(GetNode_FullPath(node))
                listOfExpandNode(list, node)
            End If
        Next
    End Sub
#End Region

#Region "_selectedNode"

    ''' <summary> Permet de déplier les arborescences système en fonctions du chemin du node </summary>
    Friend Sub AssignmentFocusNode(ByVal relativePath As String)

        Dim Node As DevExpress.XtraTreeList.Nodes.TreeListNode = GetNodeByPath(relativePath)
        ' An unknown path or the already selected node does nothing, which avoids reapplying
        ' rights and rebuilding the menu for the same node.
        If (Node Is Nothing OrElse Node.Equals(_selectedNode)) Then Exit Sub

        _selectedNode = Node
        TreeListSiteMap.FocusedNode = _selectedNode
        _selectedTypeNode = GetTypeNode(_selectedNode)

        ' AffectRight :
        If _selectedTypeNode <> OENode.OEGarbage AndAlso _selectedTypeNode <> OENode.OEMediaLibrary AndAlso _selectedTypeNode <> OENode.OETemplateFolder Then
            ' Rights are applied to every node kind except the garbage, media library and template
            ' folder nodes.
            AffectRight(_selectedNode)
        End If


        ' Runs last, once _selectedNode and _selectedTypeNode hold the new node.
        BarMenuDisplay()

    End Sub

#End Region

#Region "Tooltip"
    Private Sub ToolTipController1_GetActiveObjectInfo(ByVal sender As Object, _
        ByVal e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController.GetActiveObjectInfo

        If TypeOf e.SelectedControl Is TreeList Then
            Dim hoveredTree As TreeList = CType(e.SelectedControl, TreeList)
            Dim hitInfo As TreeListHitInfo = hoveredTree.CalcHitInfo(e.ControlMousePosition)
            ' Only a hit on a cell gets a tooltip; the row's Serial value names the thumbnail file
            ' Common\Thumbnail\<serial>.jpg under the local root, loaded at 100×130.
            If hitInfo.HitInfoType = HitInfoType.Cell Then
                Dim info As New TreeListCellToolTipInfo(hitInfo.Node, hitInfo.Column, Nothing)

                Dim pageSerial As String = CStr(hitInfo.Node("Serial"))
                Dim thumbnail As OBitmap = ZenleTro.Tools.Picture.OpenBitmap2(Tools.Path.CombinePath(ZenleTro.Tools.Common.GlobalConfiguration.LocalRootPath, "Common\Thumbnail\" & pageSerial & ".jpg", "/"c), New Tools.Picture.PictureResizeConfig(New Size(100, 130), True, False), "PageThumb", "ALL", False)

                ' With no thumbnail e.Info stays unset and no tooltip appears; the single-space
                ' text leaves the image as the visible content.
                If thumbnail IsNot Nothing Then

                    Dim toolTipInfo As DevExpress.Utils.ToolTipControlInfo = New DevExpress.Utils.ToolTipControlInfo(info, " ")
                    toolTipInfo.ToolTipType = DevExpress.Utils.ToolTipType.Standard
                    toolTipInfo.ToolTipImage = thumbnail.Bitmap

                    e.Info = toolTipInfo

                End If
            End If
        End If
    End Sub
#End Region

#Region "Right/Protect"
    ' ---------------------------------------------------------------------------------------
    ' Proctection .htpasswd
    ' ---------------------------------------------------------------------------------------
    Private Sub PM_WebPageSecure_ItemClick(sender As Object, e As EventArgs) Handles PMWebPageSecure.ItemClick
        ' When protection can't be set up, an info message is shown and no dialog opens.
        If WebElement.HtAccess.HtCdePwdProtect.IsPossible = False Then
            ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0180, Modules.ModMsgBox.MsgBoxType.Info, "")
            Return
        End If
        Dim sRelativePath As String = GetNode_FullPath(Me.SelectedNode)
        Dim frmPwdProtect As New Global.ZenleTro.Forms.FrmHtPwdProtect
        ' The dialog gets the selected node's relative path and is disposed as soon as it closes.
        frmPwdProtect.ShowDialog(sRelativePath, True)
        frmPwdProtect.Dispose()
    End Sub
    Private Sub PM_WebPageUnSecure_ItemClick(sender As Object, e As EventArgs) Handles PMWebPageUnSecure.ItemClick
        Dim sRelativePath As String = GetNode_FullPath(Me.SelectedNode)
        ' A result of 0 does nothing, OESuccess.Err reports the failed removal, and any other
        ' result saves the .htaccess, showing an error only if that save fails.
        Select Case Tools.Common.GlobalConfiguration.HtAccess.DeleteCdePwdProtect(sRelativePath)
            Case 0
            Case OESuccess.Err
                ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0154, Modules.ModMsgBox.MsgBoxType.Err, "")
            Case Else
                If WebSite.UIAction.Various.SaveHtAccess = False Then ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0153, Modules.ModMsgBox.MsgBoxType.Err, "")
        End Select
    End Sub
#End Region

#Region "Traduction Langue"
    Private Sub PM_TranslateURL_ItemClick(sender As Object, e As EventArgs) Handles PMTranslateURL.ItemClick
        Dim node As TreeListNode = _selectedNode
        Dim typeNode As OENode = GetTypeNode(node)
        Dim relativePath As String = GetNode_FullPath(node)

        Dim linkMapConnection As New zenleTro.WebElement.LinksManager.LinksMapConnection(False)
        Dim linksMap As zenleTro.WebElement.LinksManager.LinksMap = linkMapConnection.LinksMap
        Dim linksPage As zenleTro.WebElement.LinksManager.LinksPage = Nothing
        Dim linksFolder As zenleTro.WebElement.LinksManager.Folder = Nothing
        Dim localizableNames As WebElement.DataType.LocalizableString = Nothing
        Dim validationName As Boolean = False
        Dim isFolder As Boolean = False

        ' Pages and default pages are looked up with FindLinksPage, folders with FindFolder; a
        ' node with no entry in the links map, or of any other kind, ends the handler silently.
        If (typeNode = OENode.UserNodeFile Or typeNode = OENode.UserNodeDefaultFile) Then
            linksPage = linksMap.FindLinksPage(relativePath)
            If (linksPage Is Nothing) Then Exit Sub
            localizableNames = linksPage.LocalizableNames

        ElseIf (typeNode = OENode.UserNodeFolder) Then

            linksFolder = linksMap.FindFolder(relativePath)
            If (linksFolder Is Nothing) Then Exit Sub
            localizableNames = linksFolder.LocalizableNames
            isFolder = True

        Else
            Exit Sub
        End If

        ' validationName starts False and is only read after the dialog, so nothing is written
        ' back unless the dialog reports validation.
        localizableNames = Forms.FrmLocPageNames.OpenDialog(relativePath, localizableNames, validationName, Me, isFolder, linksMap)
        If validationName = True Then
            ' A non-null linksPage means the page branch was taken; otherwise the folder branch
            ' set linksFolder.
            If (Not linksPage Is Nothing) Then
                linksPage.LocalizableNames = localizableNames
            Else
                linksFolder.LocalizableNames = localizableNames
            End If

            ' Mise à jours des pages ouvertes
            For Each openPageEdit As Forms.FrmPageEdit In Tools.Frm.GetAllOpenPageEdit
                Dim crtLinksPage As WebElement.LinksManager.LinksPage = openPageEdit.PageConnection.Page.LinksPage
                If (String.IsNullOrEmpty(crtLinksPage.DataPagePath) = False AndAlso String.IsNullOrEmpty(relativePath) = False AndAlso crtLinksPage.DataPagePath.ToLower = relativePath.ToLower) Then
                    crtLinksPage.LocalizableNames = localizableNames
                End If
            Next

            ' The links map is saved only on validation.
            linkMapConnection.SaveLinksMap()
        End If


    End Sub
#End Region

    ''' <summary>
    ''' An empty serial gives 0; a cached 0 counts as missing, so with updateIfNoValue a page cached
    ''' as "A"→0 is queried again through _UpdatePageScoreValue on every call.
    ''' </summary>
    Private Function _GetPageScore(pageSerial As String, Optional updateIfNoValue As Boolean = True) As Integer
        ' Précondition :
        If (String.IsNullOrEmpty(pageSerial)) Then Return 0

        Dim pageScore As Integer = 0

        If Not (PageScores.TryGetValue(pageSerial, pageScore)) OrElse pageScore = 0 Then
            If (updateIfNoValue) Then
                pageScore = _UpdatePageScoreValue(pageSerial)
            Else
                pageScore = 0
            End If
        End If

        Return pageScore
    End Function
    Private Function _UpdatePageScoreValue(pageSerial As Object) As Integer
        ' Every call writes its result into PageScores, storing 0 when the configuration or score
        ' database is unavailable.
        If (String.IsNullOrEmpty(pageSerial)) Then Return 0

        If (Not ZenleTro.Tools.Common.GlobalConfiguration Is Nothing AndAlso Not ZenleTro.Tools.Common.GlobalConfiguration.PririRioDB Is Nothing) Then
            Dim pageScore As Integer = ZenleTro.Tools.Common.GlobalConfiguration.PririRioDB.TPageScore(pageSerial, "ALL")
            PageScores(pageSerial) = pageScore
            Return pageScore
        Else
            PageScores(pageSerial) = 0
            Return 0
        End If
    End Function

#Region "Score"
    Friend Sub UpdatePageScores(Optional getFromGuidelineDB As Boolean = True, Optional blockUpdate As Boolean = True)
        ' When blockUpdate is set, repainting is suspended, and the Finally block resumes it even
        ' if a score update throws.
        If (blockUpdate) Then TreeListSiteMap.BeginUpdate()
        Try
            ' The keys are copied first because _UpdatePageScoreValue writes into PageScores, and
            ' the loop must not enumerate the dictionary while it changes. Only serials already
            ' cached are refreshed.
            Dim serials As New List(Of String)(PageScores.Keys)
            For Each pageSerial In serials
                If getFromGuidelineDB Then _UpdatePageScoreValue(pageSerial)
                ' forceUpdate False reads the cache, which was just refreshed when
                ' getFromGuidelineDB is set; without it, zero scores are still queried again by
                ' _GetPageScore.
                UpdatePageScoreInTree(pageSerial, False)
            Next
        Catch ex As Exception
            OEBug.Capture(ex, False, False, "")
        Finally
            If (blockUpdate) Then TreeListSiteMap.EndUpdate()
        End Try

    End Sub
    Friend Sub UpdatePageScoreInTree(pageSerial As String, Optional forceUpdate As Boolean = True)

        Try
            ' Besoin :
            Dim node As TreeListNode = GetNodeByPageSerial(pageSerial, Nothing)
            ' A serial with no node in the tree is skipped.
            If (node Is Nothing) Then Exit Sub

            ' Récupération du score :
            Dim pageScore As Integer = 0
            ' forceUpdate always queries the database; either way a score of 75 shows as "75%" in
            ' the Score column, and 0 or less shows as an empty cell.
            If forceUpdate Then
                pageScore = _UpdatePageScoreValue(pageSerial)
            Else
                pageScore = _GetPageScore(pageSerial)
            End If

            ' Mise à jours de l'affichage :
            node.SetValue("Score", IIf(pageScore > 0, pageScore.ToString + "%", ""))

        Catch ex As Exception
            ' Errors are logged through OEBug.Capture and not rethrown, so a failed node update
            ' doesn't stop UpdatePageScores.
            OEBug.Capture(ex, False, False, "")
        End Try
    End Sub

#Region "Barre de menu - Afficher score"
    Private Sub BarBtn_ScoresVisible_DownChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtn_ScoresVisible.DownChanged
        Dim scoreVisible As Boolean = BarBtn_ScoresVisible.Down
        ' An unchanged state exits here; the site configuration is saved only when the new state
        ' differs from the stored one, and the control then repaints.
        If (Me.PageScoresVisible = scoreVisible) Then Exit Sub
        Me.PageScoresVisible = scoreVisible

        If Not ZenleTro.Tools.Common.GlobalConfiguration Is Nothing AndAlso Me.PageScoresVisible <> ZenleTro.Tools.Common.GlobalConfiguration.PageScoresInSiteExplorer Then
            ZenleTro.Tools.Common.GlobalConfiguration.PageScoresInSiteExplorer = PageScoresVisible
            ZenleTro.Tools.Common.GlobalConfiguration.SaveSiteConfig1(False, Nothing)
        End If

        Refresh()
    End Sub
    Private Sub PageScoresVisible_TakeFromConfig()
        If Not ZenleTro.Tools.Common.GlobalConfiguration Is Nothing AndAlso Me.PageScoresVisible <> ZenleTro.Tools.Common.GlobalConfiguration.PageScoresInSiteExplorer Then
            ' PageScoresVisible is assigned before the button's Down, so the DownChanged handler
            ' it may raise finds the states equal and exits without saving the configuration
            ' again.
            Me.PageScoresVisible = ZenleTro.Tools.Common.GlobalConfiguration.PageScoresInSiteExplorer
            BarBtn_ScoresVisible.Down = Me.PageScoresVisible
        End If
    End Sub
#End Region

#End Region

#Region "Right/Share"
    Private Sub BarBtn_Share_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarBtn_Share.ItemClick
        ' Opens the web app on its models-sharing page.
        WebApp.FrmWebApp.Open(WebApp.CtlWebApp.AppPage.ModelsShare)
    End Sub
#End Region

#Region "Search"
    Private Sub BBISearchCancel_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBISearchCancel.ItemClick
        ' Clearing the text raises BEISearchText_EditValueChanged with an empty filter, which
        ' makes every user node visible again.
        BEISearchText.EditValue = ""
    End Sub

    ''' <summary>
    ''' Fonction de filtre d'arborescences.
    ''' </summary>
    ''' <param name="node">Apply to given node and its children</param>
    ''' <returns>true if current node or one of its children match</returns>
    Private Function FilterNodesRecursive(node As TreeListNode)
        If node Is Nothing Then Return False

        Dim nodeName As String = GetNode_Name(node)
        Dim typeNode As OENode = GetTypeNode(node)
        ' System nodes always count as a match; their own visibility is left alone and their
        ' children aren't walked.
        If (typeNode <> OENode.UserNodeFolder AndAlso typeNode <> OENode.UserNodeFile) Then Return True

        ' Matching is a case-insensitive substring test, and an empty filter matches everything.
        Dim match As Boolean = (String.IsNullOrEmpty(_LastFilterText) OrElse (nodeName.ToLower.Contains(_LastFilterText.ToLower)))
        If (Not node.Nodes Is Nothing) Then
            'The children collection is not null but initialized, but it is empty if doesn't contains any child nodes.
            For Each childNode In node.Nodes
                Dim childNodeShown As Boolean = FilterNodesRecursive(childNode)
                ' Every child is processed (no short-circuit), so each descendant gets its
                ' visibility set. For example, with filter "con", a folder "Pages" holding
                ' "Contact" stays visible because its child matches.
                match = match Or childNodeShown
            Next
        End If
        If match Then
            node.Visible = True
        Else
            node.Visible = False
        End If
        Return match
    End Function

    Private Sub BEISearchText_EditValueChanged(sender As Object, e As EventArgs) Handles BEISearchText.EditValueChanged
        Dim str As String = BEISearchText.EditValue

        ' The same text as the last filter is ignored.
        If (String.Equals(str, _LastFilterText)) Then Exit Sub

        _LastFilterText = str
        If Not TreeListSiteMap Is Nothing AndAlso Not TreeListSiteMap.Nodes Is Nothing Then
            TreeListSiteMap.BeginUpdate()

            ' Filtering starts with the children of the first root node, so the root itself is
            ' never hidden; BeginUpdate and EndUpdate batch the visibility changes into one
            ' repaint.
            For Each node In TreeListSiteMap.Nodes.FirstNode.Nodes
                FilterNodesRecursive(node)
            Next

            TreeListSiteMap.EndUpdate()
        End If
    End Sub
#End Region
End Class
End Namespace
