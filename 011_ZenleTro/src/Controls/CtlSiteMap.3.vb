' Builds and queries the site-map tree shown in the control. AddChildrenSiteMap and
' AddChildrenTemplateSiteMap walk a FilesMap hierarchy and append rows made by FillNode, setting
' icons and hiding rows the current user may not display. Each row's cells hold name, extension,
' dates, lock data, size, a type code, serial and score, and the GetNode_* readers and GetTypeNode
' read those cells back. Path and serial lookups, selection tracking and right flags all depend on
' that same cell layout and on the type code strings FillNode writes.
Imports DevExpress.XtraTreeList
Imports zenleTro.WebSite
Imports zenleTro.Tools
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.Utils

Namespace Controls
Partial Friend NotInheritable Class CtlSiteMap
    Inherits OEXtraUserControl

#Region "GetRight"
#End Region



#Region "Fill Functions"
    ''' <summary>
    ''' Adds only the ".tdat" files of the given map as children of parentNode, without descending
    ''' into its folders. Every added row gets the same pulse state icon, and its visibility comes
    ''' from the user's Display right.
    ''' </summary>
    Private Sub AddChildrenTemplateSiteMap(parentNode As TreeListNode, collFilesMap As WebSite.SiteMap.FilesMap, tl As TreeList)
        Try
            Dim imgIndexChildren As Integer = SkinsImages16.IndexByName("document_pulse.png")
            For i = 0 To collFilesMap.CollFile.Count - 1
                If collFilesMap.CollFile(i).Extension = ".tdat" Then
                    ' The Display right check needs the node itself, so the row is appended first
                    ' and hidden afterwards if the right is refused.
                    Dim childTemplateNode As TreeListNode = tl.AppendNode(FillNode(collFilesMap.CollFile(i)), parentNode)

                    GetLockedImageIndex(collFilesMap.CollFile(i).LockInfo.IsLock, collFilesMap.CollFile(i).LockInfo.LockerLogin, childTemplateNode)

                    childTemplateNode.StateImageIndex = imgIndexChildren
                    childTemplateNode.Visible = GlobalConfiguration.CurrentUser.GetRight(childTemplateNode, Users.Right.Display)
                End If
            Next
        Catch

        End Try

    End Sub


    ''' <summary>
    ''' Récupération des dossiers enfant
    ''' </summary>
    ''' <param name="parentNode"></param>
    ''' <param name="collFilesMap"></param>
    ''' <param name="tl"></param>
    ''' <remarks></remarks>
    Private Sub AddChildrenSiteMap(parentNode As TreeListNode, collFilesMap As WebSite.SiteMap.FilesMap, tl As TreeList, listOfNodeExpanded As List(Of String))
        ' Folders are appended before files, so they appear first under each parent.
        Try
            For i = 0 To collFilesMap.CollFolder.Count - 1
                Dim childNode As TreeListNode = tl.AppendNode(FillNode(collFilesMap.CollFolder(i)), parentNode)

                GetLockedImageIndex(collFilesMap.CollFolder(i).LockInfo.IsLock, collFilesMap.CollFolder(i).LockInfo.LockerLogin, childNode)
                ' FillNode has already run on this entry, so a default data file already has the
                ' DefaultDataFile type here and gets the home icon.
                GetStateImageIndex(collFilesMap.CollFolder(i).FileType, collFilesMap.CollFolder(i).Serial, childNode)

                ' A folder the user may not display is hidden and its contents are never loaded,
                ' which also keeps them out of the page count and serial checks in FillNode.
                If Not GlobalConfiguration.CurrentUser.GetRight(childNode, Users.Right.Display) Then
                    childNode.Visible = False
                Else
                    AddChildrenSiteMap(childNode, collFilesMap.CollFolder(i), tl, listOfNodeExpanded)

                    ' Expansion is restored after the recursion, so the children exist when the
                    ' node opens; listOfNodeExpanded is matched on the exact FilePath.
                    childNode.Expanded = listOfNodeExpanded.Contains(collFilesMap.CollFolder(i).FilePath)
                End If


            Next

            For i = 0 To collFilesMap.CollFile.Count - 1
                ' ".tdat" files are left to AddChildrenTemplateSiteMap; every other file is
                ' appended after the folders.
                If collFilesMap.CollFile(i).Extension <> ".tdat" Then
                    Dim childNode As TreeListNode = tl.AppendNode(FillNode(collFilesMap.CollFile(i)), parentNode)

                    GetLockedImageIndex(collFilesMap.CollFile(i).LockInfo.IsLock, collFilesMap.CollFile(i).LockInfo.LockerLogin, childNode)

                    GetStateImageIndex(collFilesMap.CollFile(i).FileType, collFilesMap.CollFile(i).Serial, childNode)
                    childNode.Visible = GlobalConfiguration.CurrentUser.GetRight(childNode, Users.Right.Display)
                End If
            Next

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Builds the 12 cell values for one row and records side effects: PageCount is raised for data
    ''' pages, empty serials are added to _ErreurSerial, and node names are passed to
    ''' _ValidateNodeName. Cell 9 holds the type code that GetTypeNode reads back from the TypeNode
    ''' column.
    ''' </summary>
    Private Function FillNode(ByRef fileMaps As WebSite.SiteMap.FilesMap) As String()
        Dim strTab(11) As String
        strTab(0) = fileMaps.FileName
        strTab(1) = fileMaps.Extension
        strTab(2) = fileMaps.CreateDate.ToShortDateString
        ' The update date is stored through an implicit conversion to string, while the creation
        ' date uses the short date format.
        strTab(3) = fileMaps.UpdateDate
        '-------------------------------------------
        'Lock info
        If fileMaps.LockInfo.IsLock Then
            If GlobalConfiguration.CurrentUser.Login = fileMaps.LockInfo.LockerLogin Then
                ' The lock text has three variants: locked by the current user, locked by someone
                ' else (with the locker's login inserted), or not locked.
                strTab(4) = My.Resources.Text.Control._0035
            Else
                strTab(4) = String.Format(My.Resources.Text.Control._0034, fileMaps.LockInfo.LockerLogin)
            End If
            strTab(5) = "True"
        Else
            strTab(4) = My.Resources.Text.Control._0036
            strTab(5) = "False"
        End If
        ' The locker login is stored even when the file is not locked, and BlockedByMe compares
        ' against this cell.
        strTab(6) = fileMaps.LockInfo.LockerLogin
        strTab(7) = fileMaps.LockInfo.LockedDate
        strTab(8) = fileMaps.Size

        'Type de code
        If fileMaps.FilePath = GlobalConfiguration.DefaultFileName Then
            strTab(9) = "DefaultDataFile"
            strTab(0) = My.Resources.Text.Control._0087
            fileMaps.FileType = Enu.FilesMapType.DefaultDataFile
            ' Only the default file and user data files count as pages; templates, folders and
            ' other types leave PageCount unchanged.
            GlobalConfiguration.PageCount += 1
        Else
            Select Case fileMaps.FileType
                Case Enu.FilesMapType.DataFile
                    strTab(9) = "UserDataFile"
                    GlobalConfiguration.PageCount += 1
                Case Enu.FilesMapType.DataFileTemplate
                    strTab(9) = "TemplateFile"
                Case Enu.FilesMapType.Folder
                    strTab(9) = "UserFolder"
                Case Enu.FilesMapType.RootSite
                    strTab(9) = "Root"
                Case Enu.FilesMapType.Xml
                    strTab(9) = "Xml"
                Case Else
                    ' Any type not listed gets "Error", which GetTypeNode maps to UserNode through
                    ' its Else branch.
                    strTab(9) = "Error"
            End Select

        End If

        ' si Serial vide
        If String.IsNullOrEmpty(fileMaps.Serial) Then
            _ErreurSerial.Add(fileMaps.FilePath)
            strTab(10) = ""
        Else
            strTab(10) = fileMaps.Serial

            Dim score As Integer = _GetPageScore(fileMaps.Serial, True)
            ' A positive score becomes a percentage, so 75 gives "75%"; a score of zero or less
            ' gives an empty cell. Rows without a serial never fill cell 11.
            strTab(11) = IIf(score > 0, score.ToString + "%", "")

        End If

        ' The root site's name is exempt from name validation.
        If fileMaps.FileType <> Enu.FilesMapType.RootSite Then
            _ValidateNodeName(fileMaps.FileName)
        End If

        Return strTab
    End Function

#End Region
#Region "Image functions"

    ''' <summary>
    ''' Sets both the normal and selected image index to -1, so the row shows no image there
    ''' whatever lock arguments are passed.
    ''' </summary>
    Private Sub GetLockedImageIndex(locked As Boolean, userLocker As String, treeNode As TreeListNode)
        Dim indexImage As Integer = -1
        treeNode.ImageIndex = indexImage
        treeNode.SelectImageIndex = indexImage
    End Sub

    Private Sub GetStateImageIndex(pathType As Enu.FilesMapType, fileSerial As String, treeNode As TreeListNode)
        Dim indexImage As Integer = 0

        ' In team work mode a row without a serial gets no state icon at all, whatever its type.
        If String.IsNullOrEmpty(fileSerial) And GlobalConfiguration.WorkType = WebSite.Config.WorkType.TeamWork Then
            indexImage = -1
        Else

            Select Case pathType


                Case Enu.FilesMapType.RootSite
                    indexImage = SkinsImages16.IndexByName("folder_network.png")
                Case Enu.FilesMapType.Folder
                    indexImage = SkinsImages16.IndexByName("folder.png")
                Case Enu.FilesMapType.DataFile
                    indexImage = SkinsImages16.IndexByName("document_empty.png")
                Case Enu.FilesMapType.DefaultDataFile
                    indexImage = SkinsImages16.IndexByName("home.png")
                Case Enu.FilesMapType.DataFileTemplate
                    indexImage = SkinsImages16.IndexByName("document_pulse.png")

                Case Enu.FilesMapType.Image
                    indexImage = SkinsImages16.IndexByName("photo_portrait.png")
                Case Enu.FilesMapType.Audio
                    indexImage = SkinsImages16.IndexByName("document_music.png")
                Case Enu.FilesMapType.Video
                    indexImage = SkinsImages16.IndexByName("film.png")
                Case Enu.FilesMapType.Internet
                    indexImage = SkinsImages16.IndexByName("window_earth.png")
                Case Enu.FilesMapType.PhpJs
                    indexImage = SkinsImages16.IndexByName("document_text.png")
                Case Enu.FilesMapType.Xml
                    indexImage = SkinsImages16.IndexByName("document_tag.png")
                ' These types are listed explicitly but get the same no-icon value as the Else
                ' branch.
                Case Enu.FilesMapType.RessourceFile, Enu.FilesMapType.Unknows, Enu.FilesMapType.Document, Enu.FilesMapType.Texte, Enu.FilesMapType.Other, Enu.FilesMapType.All, Enu.FilesMapType.ParentFolder
                    indexImage = -1

                Case Else
                    indexImage = -1

            End Select
        End If

        treeNode.StateImageIndex = indexImage
    End Sub

#End Region

#Region "GetTextNode"
    ''' <summary>
    ''' The default file's name cell holds display text from resources, so its real name is taken
    ''' from DefaultFileName instead. Returns Nothing for a Nothing node.
    ''' </summary>
    Friend Function GetNode_Name(node As TreeListNode) As String
        If node Is Nothing Then Return Nothing

        If GetTypeNode(node) = OENode.UserNodeDefaultFile Then
            Return Path.GetFileOrFolderName(GlobalConfiguration.DefaultFileName, False)
        End If

        Return node.GetDisplayText("ObjectName")
    End Function

    Friend Function GetNode_Extension(node As TreeListNode) As String
        Return node.GetDisplayText("Extension")
    End Function

    ''' <summary>
    ''' Passing OENode.none makes the method work out the type itself; callers that already know the
    ''' type pass it to skip that lookup. For other nodes it joins name and extension, so "contact"
    ''' and ".xml" give "contact.xml".
    ''' </summary>
    Friend Function GetNode_FullName(node As TreeListNode, nodeType As OENode) As String
        If nodeType = OENode.none Then
            nodeType = GetTypeNode(node)
        End If

        If nodeType = OENode.UserNodeDefaultFile Then
            Return GlobalConfiguration.DefaultFileName
        Else
            Return node.GetDisplayText("ObjectName") & node.GetDisplayText("Extension")
        End If
    End Function

    Friend Function GetNode_CreationDate(node As TreeListNode) As String
        Return node.GetDisplayText("CreationDate")
    End Function

    Private Function GetNode_UpdateDate(node As TreeListNode) As String
        Return node.GetDisplayText("UpdateDate")
    End Function

    Friend Function GetNode_TeamWorkInfo(node As TreeListNode) As String
        Return node.GetDisplayText("TeamWorkInfo")
    End Function

    Friend Function GetNode_IsLock(node As TreeListNode) As String
        Return node.GetDisplayText("IsLock")
    End Function

    Friend Function GetNode_UserLocking(node As TreeListNode) As String
        Return node.GetDisplayText("UserLocking")
    End Function

    Friend Function GetNode_DateLocking(node As TreeListNode) As String
        Return node.GetDisplayText("DateLocking")
    End Function

    Friend Function GetNode_ObjectSize(node As TreeListNode) As String
        Return node.GetDisplayText("ObjectSize")
    End Function

    Private Function GetNode_TypeNode(node As TreeListNode) As String
        Return node.GetDisplayText("TypeNode")
    End Function

    Private Function GetNode_Serial(node As TreeListNode) As String
        Return node.GetDisplayText("Serial")
    End Function

#End Region

#Region "GetNodePath"
    ''' <summary>
    ''' Turns the TypeNode cell text back into an OENode. Literal codes come from FillNode, and the
    ''' _TN_ constants cover the built-in system nodes. "Xml" and any unmatched text both give
    ''' UserNode, and a Nothing node gives none.
    ''' </summary>
    Friend Function GetTypeNode(node As TreeListNode) As OENode
        If node Is Nothing Then Return OENode.none

        Select Case GetNode_TypeNode(node)
            Case "DefaultDataFile"
                Return OENode.UserNodeDefaultFile
            Case "Root"
                Return OENode.OERoot
            Case _TN_garbage
                Return OENode.OEGarbage
            Case _TN_MediaLibrary
                Return OENode.OEMediaLibrary
            Case _TN_TemplateFolder
                Return OENode.OETemplateFolder
            Case "UserFolder"
                Return OENode.UserNodeFolder
            Case "UserDataFile"
                Return OENode.UserNodeFile
            Case "TemplateFile"
                Return OENode.OETemplates
            Case _TN_sitemap
                Return OENode.OESiteMap
            Case "Xml"
                Return OENode.UserNode
            Case _TN_DB
                Return OENode.OEDB
            Case _TN_DB_Conn
                Return OENode.OEDBConn
            Case _TN_Tools
                Return OENode.OETools
            Case _TN_Newsletter
                Return OENode.OENewsletter
            Case _TN_AppMobile
                Return OENode.OEAppMobile
            Case _TN_MakeLogo
                Return OENode.OEMakeLogo

            Case Else
                Return OENode.UserNode
        End Select
    End Function

    ''' <summary>
    ''' The comparison is case-sensitive and uses the stored locker login, so a stale login on an
    ''' unlocked row would still match.
    ''' </summary>
    Friend Function BlockedByMe(node As TreeListNode) As Boolean
        If String.Equals(GetNode_UserLocking(node), GlobalConfiguration.CurrentUser.Login) Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Gives the path used by the site's storage: fixed structure paths for the site map and
    ''' template folder, DefaultFileName for the default file, and a "/"-joined chain of ancestor
    ''' names for templates and user nodes. Other types give "".
    ''' </summary>
    Friend Function GetNode_FullPath(node As TreeListNode) As String
        Dim strNodeName As String
        Dim nodeType As OENode

        nodeType = GetTypeNode(node)
        Select Case nodeType
            Case OENode.OESiteMap
                Return Path.GetStructurePath(Enu.StructureType.SiteMap, "", "")

            Case OENode.UserNodeDefaultFile
                Return GlobalConfiguration.DefaultFileName

            Case OENode.OETemplateFolder
                Return Path.GetStructurePath(Enu.StructureType.Templates, "", "")

            Case OENode.OETemplates
                ' A template's path is built upward until the template-folder ancestor is reached,
                ' so "a.tdat" inside folder "shop" gives "shop/a.tdat" under the template
                ' structure path. The loop depends on such an ancestor existing.
                strNodeName = GetNode_FullName(node, nodeType)
                Dim p As TreeListNode = node.ParentNode
                Do Until GetTypeNode(p) = OENode.OETemplateFolder
                    strNodeName = Path.CombinePath(GetNode_Name(p), strNodeName, "/"c)
                    p = p.ParentNode
                Loop

                Return Path.GetStructurePath(Enu.StructureType.Templates, "", strNodeName)

            Case OENode.UserNode, OENode.UserNodeFolder, OENode.UserNodeFile
                strNodeName = GetNode_FullName(node, nodeType)
                Dim p As TreeListNode = node.ParentNode

                ' The loop stops at the top-level node, so the root's own name never enters the
                ' path. For root > news > list.xml the result is "news/list.xml".
                Do Until p.ParentNode Is Nothing
                    strNodeName = Path.CombinePath(GetNode_Name(p), strNodeName, "/"c)
                    p = p.ParentNode
                Loop

                Return strNodeName

            Case Else
                Return ""

        End Select

    End Function

    ''' <summary>
    ''' Walks the tree one path segment at a time and returns Nothing as soon as a segment has no
    ''' match. An empty path returns the first root node. Names are compared case-sensitively, and
    ''' extensions are compared after lowercasing both sides.
    ''' </summary>
    Friend Function GetNodeByPath(nodePath As String) As TreeListNode
        If TreeListSiteMap.Nodes.Count = 0 Then Return Nothing
        If String.IsNullOrEmpty(nodePath) Then Return TreeListSiteMap.Nodes(0)

        Dim node As TreeListNode = Nothing
        nodePath = Path.SlashConverter(nodePath, "/"c)

        Dim currentExt As String
        Dim currentName As String
        Dim match As Boolean = False
        Dim pathSplit() As String = nodePath.Split("/"c)

        Dim nodes As TreeListNodes = TreeListSiteMap.Nodes(0).Nodes
        Dim indexStart As Integer = 0

        ' Paths under the template structure path are searched from _TemplateNode, and their first
        ' segment, the template folder itself, is skipped.
        If nodePath.StartsWith(Path.GetStructurePath(Enu.StructureType.Templates, "", "") & "/") Then
            nodes = _TemplateNode.Nodes
            indexStart = 1
        End If

        For i = indexStart To pathSplit.Length - 1

            currentExt = Path.GetFileExtention(pathSplit(i)).ToLower
            currentName = Path.GetFileOrFolderName(pathSplit(i), False)

            ' The default file's row shows resource text instead of its real name, so the same
            ' text is used here to find it.
            If String.Equals(nodePath, GlobalConfiguration.DefaultFileName) Then
                currentName = My.Resources.Text.Control._0087
            End If

            For Each n In nodes
                If String.Equals(n.GetDisplayText("ObjectName").ToString(), currentName) AndAlso
                    String.Equals(n.GetDisplayText("Extension").ToString().ToLower(), currentExt) Then
                    node = n
                    match = True
                    Exit For
                End If
            Next
            If Not match Then Return Nothing
            match = False
            nodes = node.Nodes
        Next

        Return node
    End Function

    ''' <summary>
    ''' Searches depth first, in display order, and returns the first row whose Serial cell matches.
    ''' Without rootNode the search starts below the first root node, so that root itself is never
    ''' checked. An empty serial returns Nothing, so rows with empty serials are never returned.
    ''' </summary>
    Friend Function GetNodeByPageSerial(pageSerial As String, Optional rootNode As TreeListNode = Nothing) As TreeListNode
        If TreeListSiteMap.Nodes.Count = 0 Then Return Nothing
        If String.IsNullOrEmpty(pageSerial) Then Return Nothing

        Dim nodes As TreeListNodes
        If rootNode IsNot Nothing Then
            nodes = rootNode.Nodes
        Else
            nodes = TreeListSiteMap.Nodes(0).Nodes
        End If

        For Each n In nodes
            If String.Equals(n.GetDisplayText("Serial").ToString(), pageSerial) Then
                Return n
            Else
                Dim res As TreeListNode = GetNodeByPageSerial(pageSerial, n)
                If res IsNot Nothing Then
                    Return res
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Selects the row under the mouse cursor. Nothing happens if that row is already the stored
    ''' selection. A click on empty space gives a Nothing node, which AffectRight reduces to
    ''' display-only rights.
    ''' </summary>
    Private Sub SetSelectectNode()
        Dim p As Point = TreeListSiteMap.PointToClient(MousePosition)
        Dim info As TreeListHitInfo = TreeListSiteMap.CalcHitInfo(p)
        If _selectedNode IsNot info.Node Then
            _selectedNode = info.Node
            TreeListSiteMap.FocusedNode = _selectedNode
            _selectedTypeNode = GetTypeNode(_selectedNode)

            ' For the garbage, media library and template folder nodes, the right flags are left
            ' as they were for the previously selected node.
            If _selectedTypeNode <> OENode.OEGarbage AndAlso _selectedTypeNode <> OENode.OEMediaLibrary AndAlso _selectedTypeNode <> OENode.OETemplateFolder Then
                AffectRight(_selectedNode)
            End If
            BarMenuDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Resets the flags to display-only, then grants rights from the current user. A Nothing node,
    ''' or a node without a serial in team work mode, keeps the display-only defaults.
    ''' </summary>
    Private Sub AffectRight(node As TreeListNode)
        _DisplayRight = True
        _DeleteRight = False
        _RenameRight = False
        _UploadRight = False
        _Add_UpdateRight = False
        If node Is Nothing Then Exit Sub

        If GlobalConfiguration.WorkType = WebSite.Config.WorkType.TeamWork Then
            If String.IsNullOrEmpty(GetNode_Serial(node)) Then Exit Sub
        End If
        Dim nodeType As OENode = GetTypeNode(node)
        ' The default file and the site-map node can never be renamed or deleted; only add/update
        ' and upload rights are checked for them.
        If nodeType = OENode.UserNodeDefaultFile OrElse nodeType = OENode.OESiteMap Then
        Else
            _RenameRight = GlobalConfiguration.CurrentUser.GetRight(node, Users.Right.Rename)
            _DeleteRight = GlobalConfiguration.CurrentUser.GetRight(node, Users.Right.Delete)
        End If

        _Add_UpdateRight = GlobalConfiguration.CurrentUser.GetRight(node, Users.Right.Add_Update)
        _UploadRight = GlobalConfiguration.CurrentUser.GetRight(node, Users.Right.Upload)


    End Sub

    ''' <summary>
    ''' Gives the folder path that new items for the current selection belong to. A selected folder
    ''' gives its own path, while other user nodes give their parent's path. This reads
    ''' _selectedNode, so SetSelectectNode must have run first.
    ''' </summary>
    Private Function GetParentNodePath(currentTypeNode As OENode) As String
        Select Case currentTypeNode
            Case OENode.OERoot, OENode.OEGarbage, OENode.OEMediaLibrary
                Return ""
            Case OENode.OETemplateFolder
                Return Path.GetStructurePath(Enu.StructureType.Templates, "", "")
            Case OENode.UserNodeFolder
                Return GetNode_FullPath(_selectedNode)
            Case OENode.none
                Return ""
            Case Else
                Return GetNode_FullPath(_selectedNode.ParentNode)
        End Select
    End Function

#End Region

End Class
End Namespace
