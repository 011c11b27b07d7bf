' Shows a website's files as a tree and turns tree actions into file operations. Refresh
' synchronises templates, saves the list of expanded nodes and clears the tree. CreateTreeView
' then rebuilds it from the site's FilesMap hierarchy, with FillNode turning each entry into an
' eleven-value row whose type tag GetTypeNode later reads back to classify nodes. Clicks, focus
' changes and context-menu opening share one selection path: it records the selected node and its
' OENode kind, recomputes the user's rights through AffectRight and updates menus through
' BarMenuDisplay. The open, add, rename, clone and delete handlers read that shared selection and
' those rights, build relative paths with GetNode_FullPath, call UIAction helpers and then patch
' the tree in place, while other code updates nodes by path through GetNodeByPath.
Imports ZenleTro.Modules.ModMsgBox
Imports ZenleTro.Tools
Imports ZenleTro.Tools.Common
Imports ZenleTro.WebSite
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.Utils

Namespace Controls
Friend NotInheritable Class CtlSiteMap

#Region " Constantes "

    ''' <summary>
    ''' Node kinds derived from the type tag stored in each row. The values are not contiguous, and
    ''' none (99) is what GetTypeNode returns for a missing node.
    ''' </summary>
    Friend Enum OENode As Integer
        OERoot = 0
        OEGarbage = 1
        OEMediaLibrary = 2
        OETemplateFolder = 5
        OETemplates = 4
        OESiteMap = 6
        UserNode = 10
        UserNodeFolder = 11
        UserNodeFile = 12
        UserNodeDefaultFile = 13
        none = 99
    End Enum
#End Region

#Region "Variables"

    Dim _StartNodeEdit As Boolean
    Const RootIndex As Integer = 0

    ''' <summary>
    ''' Type tags written into slot 9 of the rows for the fixed nodes and the site-map file, and
    ''' compared back in GetTypeNode.
    ''' </summary>
    Const _TN_sitemap = "SiteMap"
    Const _TN_garbage = "Garbage"
    Const _TN_MediaLibrary = "MediaLibrary"
    Const _TN_TemplateFolder = "TemplateFolder"
    Const _TN_Root = ""

    ''' <summary>
    ''' Shared selection state: the node that every menu and keyboard action works on, and its kind.
    ''' The selection handlers keep the two together.
    ''' </summary>
    Dim _selectedNode As TreeListNode
    Dim _selectedTypeNode As OENode
    ''' <summary>
    ''' Name before an in-place rename. It is captured when the editor opens and used to rebuild the
    ''' old path in CellValueChanged.
    ''' </summary>
    Dim _oldNodeName As String
    ''' <summary>
    ''' True once the inline editor has been allowed to open. The Delete key and the menu delete do
    ''' nothing while it is set, and a focus change clears it.
    ''' </summary>
    Dim _Editing As Boolean
    ''' <summary>
    ''' Set by the Rename menu so the next ShowingEditor skips the slow-second-click timing check.
    ''' </summary>
    Dim _ForceEditor As Boolean
    ''' <summary>
    ''' Time of the last focus change or editor request, used by ShowingEditor to measure the delay
    ''' between clicks.
    ''' </summary>
    Dim _EditorTime As DateTime = Now()
    ''' <summary>
    ''' Paths of entries read without a serial while building the tree. The list is cleared at the
    ''' start of each build and filled by FillNode.
    ''' </summary>
    Dim _ErreurSerial As New List(Of String)

    ''' <summary>
    ''' Rights of the current user on the selected node. AffectRight recalculates them; the open,
    ''' context-menu and toolbar code read them.
    ''' </summary>
    Dim _DisplayRight As Boolean
    Dim _RenameRight As Boolean
    Dim _Add_UpdateRight As Boolean
    Dim _DeleteRight As Boolean
    Dim _UploadRight As Boolean

    ''' <summary>
    ''' Fixed templates node created by CreateTreeView. GetNodeByPath starts from it for paths
    ''' inside the templates structure.
    ''' </summary>
    Dim _TemplateNode As TreeListNode = Nothing

#End Region

    ''' <summary>
    ''' Assigning computes the kind before storing the node. Unlike the click and focus handlers, it
    ''' leaves rights and menus as they were.
    ''' </summary>
    Public Property SelectedNode() As DevExpress.XtraTreeList.Nodes.TreeListNode
        Get
            Return _selectedNode
        End Get
        Set(ByVal Value As DevExpress.XtraTreeList.Nodes.TreeListNode)
            _selectedTypeNode = GetTypeNode(Value)
            _selectedNode = Value
        End Set
    End Property

    Friend ReadOnly Property TemplateNode() As TreeListNode
        Get
            Return _TemplateNode
        End Get
    End Property

#Region " Méthodes publiques "

    ''' <summary>
    ''' The drag events are attached here with AddHandler rather than through Handles clauses.
    ''' </summary>
    Sub New()
        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        AddHandler TreeListSiteMap.DragDrop, AddressOf TreeList1_DragDrop
        AddHandler TreeListSiteMap.DragOver, AddressOf TreeList1_DragOver
    End Sub

    Friend Sub Clear()
        TreeListSiteMap.ClearNodes()
    End Sub

    ''' <summary>
    ''' Template synchronisation must succeed first, then the site maps must load; either failure
    ''' shows an error and returns False without touching the current tree. Only after both checks
    ''' is the expanded-node list stored, so CreateTreeView can restore which folders are open, and
    ''' the tree is cleared and rebuilt.
    ''' </summary>
    Public Function Refresh() As Boolean
        Dim L_FilesMap As SiteMap.FilesMap
        Dim L_Link As WebElement.LinksManager.LinksMap = Nothing
        Dim aaa As WebSite.WorkingSystem.Working_System = GlobalConfiguration.WorkingSystem
        Dim LSyncroTemplate As Boolean = aaa.SyncroTemplate(L_Link)
        If Not LSyncroTemplate Then
            OError.ShowUserError("01 2 0 30", "", "", "")
            Return False
        End If

        L_FilesMap = GlobalConfiguration.WorkingSystem.GetSiteMaps
        If L_FilesMap Is Nothing Then
            OError.ShowUserError("00 0 0 02", "", "", "")
            Return False
        End If

        ' The list comes from the main form's site-map control. It is stored under the local root
        ' path, the same key CreateTreeView reads it back with.
        ApplicationConfig.AddExpandNodeList(GlobalConfiguration.LocalRootPath, My.Forms.FrmMain.CtldXSiteMap.listOfExpandNode)

        TreeListSiteMap.ClearNodes()
        Return CreateTreeView(L_FilesMap)
    End Function

    Private Sub TreeViewEmpty()

    End Sub

    ''' <summary>
    ''' Builds the whole tree inside one BeginUnboundLoad/EndUnboundLoad pair: the site root first,
    ''' then the fixed garbage, media-library and templates nodes, then the root's folders
    ''' (recursively) and files. Nodes the user may not display are hidden, and a hidden folder's
    ''' contents are never loaded. Lacking display right on the site root itself throws after a
    ''' message. In team work, a missing serial on any entry triggers a warning. Once the build
    ''' finishes the method returns True.
    ''' </summary>
    Friend Function CreateTreeView(ByVal RootMap As SiteMap.FilesMap) As Boolean
        Dim Node_Template As TreeListNode
        Dim TplNodeID As Integer
        Dim i As Integer

        Frm.WaitSetText2(My.Resources.Text.Wait._0169)
        If RootMap Is Nothing Then
            OError.ShowUserError("01 2 0 00", "", "", "")
            TreeViewEmpty()
            Return False
        End If

        ' Folder paths that were expanded before the reload; each rebuilt folder reopens when its
        ' path is in this list.
        Dim aaa As List(Of String) = ApplicationConfig.ListExpandNode(GlobalConfiguration.LocalRootPath)
        ' Must be cleared before any FillNode call, because FillNode appends to it and its count
        ' is checked at the end of this build.
        _ErreurSerial.Clear()
        TreeListSiteMap.BeginUnboundLoad()

        ' Site Root Node
        Dim Node_Root As TreeListNode = Nothing
        Dim retour() As String = FillNode(RootMap)

        'ON AJOUTE L'ENREGISTREMENT
        Dim newNode As TreeListNode = TreeListSiteMap.AppendNode(retour, Node_Root)
        If RootMap.LockInfo.IsLock Then
            newNode.ImageIndex = ImColl_locked.Images.IndexOf(ImColl_locked.Images("SiteBlocked.png"))
            newNode.SelectImageIndex = ImColl_locked.Images.IndexOf(ImColl_locked.Images("SiteBlocked.png"))
        Else
            newNode.ImageIndex = ImColl_locked.Images.IndexOf(ImColl_locked.Images("Nothing.png"))
            newNode.SelectImageIndex = ImColl_locked.Images.IndexOf(ImColl_locked.Images("Nothing.png"))
        End If

        ' Called after FillNode, which may have changed RootMap.FileType, so the state icon
        ' reflects the corrected type.
        GetStateImageIndex(RootMap.FileType, RootMap.Serial, newNode)

        ' Rights are evaluated against the tree node, so the row must exist before the check.
        Dim aa As Boolean = GlobalConfiguration.CurrentUser.GetRight(newNode, Users.Right.Display)
        If Not aa Then
            OEMsgBox(My.Resources.Text.MsgBox._0147, MsgBoxType.Critique, "")
            Throw New OException.FatalProject
        End If

        'Garbage
        Dim Gar_Node As TreeListNode = TreeListSiteMap.AppendNode(New String() { _
                                        My.Resources.Text.Control._0016, _
                                        "", _
                                        "", _
                                        "", _
                                        "", _
                                        "", _
                                        "", _
                                        "", _
                                        "", _
                                        _TN_garbage, _
                                        ""}, newNode)
        ' The fixed rows fill only the display name and the type tag (the templates row also slot
        ' 10). GetTypeNode therefore classifies them by tag alone, and they carry no lock, size or
        ' serial.
        Gar_Node.ImageIndex = ImColl_locked.Images.IndexOf(ImColl_locked.Images("Nothing.png"))
        Gar_Node.SelectImageIndex = ImColl_locked.Images.IndexOf(ImColl_locked.Images("Nothing.png"))
        Gar_Node.StateImageIndex = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("garbage.png"))

        'MediaLibrary
        Dim Med_Node As TreeListNode = TreeListSiteMap.AppendNode(New String() { _
                                        My.Resources.Text.Control._0015, _
                                        "", _
                                        "", _
                                        "", _
                                        "", _
                                        "", _
                                        "", _
                                        "", _
                                        "", _
                                        _TN_MediaLibrary, _
                                        ""}, newNode)
        Med_Node.ImageIndex = ImColl_locked.Images.IndexOf(ImColl_locked.Images("Nothing.png"))
        Med_Node.SelectImageIndex = ImColl_locked.Images.IndexOf(ImColl_locked.Images("Nothing.png"))
        Med_Node.StateImageIndex = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("MediaLibrary.png"))

        'Template
        Node_Template = TreeListSiteMap.AppendNode(New String() { _
                                        My.Resources.Text.Control._0041, _
                                        "", _
                                        "", _
                                        "", _
                                        "", _
                                        "", _
                                        "", _
                                        "", _
                                        "", _
                                        _TN_TemplateFolder, _
                                        "TEMPLATES"}, newNode)
        Node_Template.ImageIndex = ImColl_locked.Images.IndexOf(ImColl_locked.Images("Nothing.png"))
        Node_Template.SelectImageIndex = ImColl_locked.Images.IndexOf(ImColl_locked.Images("Nothing.png"))
        Node_Template.StateImageIndex = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("templates.png"))
        ' The Id is kept for SetNodeIndex below. The node itself is kept because GetNodeByPath
        ' needs it for template paths.
        TplNodeID = Node_Template.Id
        _TemplateNode = Node_Template

        'Folder
        For i = 0 To RootMap.CollFolder.Count - 1

            ' A root folder named exactly "Templates" is not shown as an ordinary folder. Its
            ' .tdat files are listed under the fixed templates node instead, whose expansion is
            ' restored by matching its display text against the saved list.
            If RootMap.CollFolder(i).FileName = "Templates" Then
                AddChildrenTemplateSiteMap(Node_Template, RootMap.CollFolder(i), TreeListSiteMap)
                Node_Template.Expanded = aaa.Contains(My.Resources.Text.Control._0041)

            Else
                Dim node As TreeListNode = TreeListSiteMap.AppendNode(FillNode(RootMap.CollFolder(i)), newNode)
                GetLockedImageIndex(RootMap.CollFolder(i).LockInfo.IsLock, RootMap.CollFolder(i).LockInfo.LockerLogin, node)
                GetStateImageIndex(RootMap.CollFolder(i).FileType, RootMap.CollFolder(i).Serial, node)
                ' A folder without display right is hidden and its subtree is skipped entirely.
                ' Otherwise its children are added before its Expanded flag is set.
                Dim bbb As Boolean = GlobalConfiguration.CurrentUser.GetRight(node, Users.Right.Display)
                If Not bbb Then
                    node.Visible = False
                Else
                    AddChildrenSiteMap(node, RootMap.CollFolder(i), TreeListSiteMap, aaa)
                    node.Expanded = aaa.Contains(RootMap.CollFolder(i).FilePath)
                End If
            End If
        Next

        'File
        Dim RelatifUrl As String = Path.GetStructurePath(Enu.StructureType.SiteMap, "", "")
        ' The file whose path equals the site-map structure path is tagged _TN_sitemap, overriding
        ' FillNode's tag, so GetTypeNode reports it as OESiteMap.
        For i = 0 To RootMap.CollFile.Count - 1
            Dim newfilenode As TreeListNode
            Dim val() As String

            If RootMap.CollFile(i).FilePath.Equals(RelatifUrl) Then
                val = FillNode(RootMap.CollFile(i))
                val(9) = _TN_sitemap
                newfilenode = TreeListSiteMap.AppendNode(val, newNode)
            Else
                ' An .ico file that the favicon configuration links to is left out of the tree;
                ' any other .ico appears as a normal file.
                If RootMap.CollFile(i).Extension.Equals(".ico") AndAlso GlobalConfiguration.FavIcon.LinkExist(RootMap.CollFile(i).FilePath) Then
                    'ne pas garder les logo d'origine
                    Continue For
                Else
                    newfilenode = TreeListSiteMap.AppendNode(FillNode(RootMap.CollFile(i)), newNode)
                End If
            End If

            GetLockedImageIndex(RootMap.CollFile(i).LockInfo.IsLock, RootMap.CollFile(i).LockInfo.LockerLogin, newfilenode)
            GetStateImageIndex(RootMap.CollFile(i).FileType, RootMap.CollFile(i).Serial, newfilenode)
            ' Files are always appended and only hidden, so a file without display right still
            ' exists as a row.
            newfilenode.Visible = GlobalConfiguration.CurrentUser.GetRight(newfilenode, Users.Right.Display)
        Next
        Frm.WaitSetText2(My.Resources.Text.Wait._0169)
        ''Vérification de la position des dossiers :
        Dim UserNode As TreeListNode = GetNodeByPath(My.Resources.Text.Control._0087 & ".dat")
        ' Finds the default page by the display name FillNode gave it plus ".dat", then moves it
        ' to the index equal to the templates node's Id.
        If UserNode IsNot Nothing Then
            'Pour que le "index.dat" soit le premier enfant du noeud "Root".
            TreeListSiteMap.SetNodeIndex(UserNode, TplNodeID)
        End If

        ' Expanded only after all children exist, so the site root opens whatever the saved list
        ' holds.
        TreeListSiteMap.Nodes(RootIndex).Expanded = True
        TreeListSiteMap.EndUnboundLoad()

        ' The site-wide upload right is taken from the root node and stored on the user object.
        GlobalConfiguration.CurrentUser.SiteUploadRight = GlobalConfiguration.CurrentUser.GetRight(newNode, Users.Right.UploadContent)

        ' In solo work missing serials are ignored. In team work any entry without a serial gives
        ' one error for the whole build.
        If _ErreurSerial.Count = 0 OrElse GlobalConfiguration.WorkType = Config.WorkType.SoloWork Then
            Return True
        Else
            OError.ShowUserError("01 5 4 01", "", "", "")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Lists only the .tdat files directly inside the templates folder; subfolders and other files
    ''' are ignored. Every template gets the same TemplateFile state icon whatever its serial. Any
    ''' exception stops the listing silently and keeps the nodes already appended.
    ''' </summary>
    Private Sub AddChildrenTemplateSiteMap(ByVal ParentNode As TreeListNode, ByVal collFilesMap As SiteMap.FilesMap, ByVal tl As TreeList)
        Dim i As Integer
        Dim node As TreeListNode
        Dim imgInd As Integer

        Try
            imgInd = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("TemplateFile.png"))
            'Envoi tout les fichier .tdat du dossier templates
            For i = 0 To collFilesMap.CollFile.Count - 1
                If collFilesMap.CollFile(i).Extension <> ".tdat" Then Continue For

                node = tl.AppendNode(FillNode(collFilesMap.CollFile(i)), ParentNode)
                GetLockedImageIndex(collFilesMap.CollFile(i).LockInfo.IsLock, collFilesMap.CollFile(i).LockInfo.LockerLogin, node)
                node.StateImageIndex = imgInd
                node.Visible = GlobalConfiguration.CurrentUser.GetRight(node, Users.Right.Display)
            Next
        Catch ex As Exception

        End Try
    End Sub

    'Ajouter récursivement tout les dossiers et documents du sitemap
    Private Sub AddChildrenSiteMap(ByVal ParentNode As TreeListNode, ByVal collFilesMap As SiteMap.FilesMap, ByVal tl As TreeList, ByVal listOfNodeExpanded As List(Of String))
        Dim i As Integer
        Dim node As TreeListNode

        ' Folders are appended before files, so within each parent the folders come first in load
        ' order. Recursion goes one level per folder, and a hidden folder stops the descent. An
        ' exception anywhere ends the current level silently and keeps the nodes added so far.
        Try
            'Envoi tout les dossiers du dossier
            For i = 0 To collFilesMap.CollFolder.Count - 1
                node = tl.AppendNode(FillNode(collFilesMap.CollFolder(i)), ParentNode)
                GetLockedImageIndex(collFilesMap.CollFolder(i).LockInfo.IsLock, collFilesMap.CollFolder(i).LockInfo.LockerLogin, node)
                GetStateImageIndex(collFilesMap.CollFolder(i).FileType, collFilesMap.CollFolder(i).Serial, node)

                Dim aa As Boolean = GlobalConfiguration.CurrentUser.GetRight(node, Users.Right.Display)
                If Not aa Then
                    node.Visible = False
                Else
                    AddChildrenSiteMap(node, collFilesMap.CollFolder(i), tl, listOfNodeExpanded)
                    node.Expanded = listOfNodeExpanded.Contains(collFilesMap.CollFolder(i).FilePath)
                End If
            Next

            'Envoi tout les fichiers du dossier
            For i = 0 To collFilesMap.CollFile.Count - 1
                Dim MpNode As TreeListNode = tl.AppendNode(FillNode(collFilesMap.CollFile(i)), ParentNode)
                GetLockedImageIndex(collFilesMap.CollFile(i).LockInfo.IsLock, collFilesMap.CollFile(i).LockInfo.LockerLogin, MpNode)
                GetStateImageIndex(collFilesMap.CollFile(i).FileType, collFilesMap.CollFile(i).Serial, MpNode)
                MpNode.Visible = GlobalConfiguration.CurrentUser.GetRight(MpNode, Users.Right.Display)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Converts one FilesMap into the row the tree expects; Dim (10) gives 11 slots, indices 0 to
    ''' 10. In order they hold name, extension, creation date, update date, lock text, lock flag,
    ''' locker, lock date, size, type tag and serial. FileMaps is ByRef and is modified, since the
    ''' default file gets DefaultDataFile as its type. Each entry without a serial is also recorded
    ''' in _ErreurSerial.
    ''' </summary>
    Private Function FillNode(ByRef FileMaps As SiteMap.FilesMap) As String()
        Dim chargeArray(10) As String

        chargeArray(0) = FileMaps.FileName

        chargeArray(1) = FileMaps.Extension
        chargeArray(2) = FileMaps.CreateDate.ToShortDateString
        chargeArray(3) = FileMaps.UpdateDate

        ' The lock text covers three cases: locked by the current user, locked by someone else
        ' (whose login is inserted into the format string), and not locked. Slot 5 stores the flag
        ' as the text "True" or "False".
        If FileMaps.LockInfo.IsLock Then
            If GlobalConfiguration.CurrentUser.Login = FileMaps.LockInfo.LockerLogin Then
                chargeArray(4) = My.Resources.Text.Control._0035
            Else
                chargeArray(4) = String.Format(My.Resources.Text.Control._0034, FileMaps.LockInfo.LockerLogin)
            End If
            chargeArray(5) = "True"
        Else
            chargeArray(4) = My.Resources.Text.Control._0036
            chargeArray(5) = "False"
        End If

        chargeArray(6) = FileMaps.LockInfo.LockerLogin
        chargeArray(7) = FileMaps.LockInfo.LockedDate
        chargeArray(8) = FileMaps.Size

        ' The default file is recognised by path, not type. Its displayed name is replaced by a
        ' resource text, and its tag becomes DefaultDataFile, which GetTypeNode maps to
        ' UserNodeDefaultFile.
        If FileMaps.FilePath = GlobalConfiguration.DefaultFileName Then
            chargeArray(9) = "DefaultDataFile"
            chargeArray(0) = My.Resources.Text.Control._0087
            FileMaps.FileType = Enu.FilesMapType.DefaultDataFile

        Else
            Select Case FileMaps.FileType
                Case Enu.FilesMapType.DataFile
                    chargeArray(9) = "UserDataFile"

                Case Enu.FilesMapType.DataFileTemplate
                    chargeArray(9) = "TemplateFile"

                Case Enu.FilesMapType.Folder
                    chargeArray(9) = "UserFolder"

                Case Enu.FilesMapType.RootSite
                    chargeArray(9) = "Root"

                Case Enu.FilesMapType.Xml
                    chargeArray(9) = "Xml"

                ' Types without a tag of their own (images, media, resources and the like) get
                ' "Error", and GetTypeNode treats that tag as UserNode.
                Case Else
                    chargeArray(9) = "Error"
            End Select
        End If

        ' A missing serial is stored as an empty string, so later IsNullOrEmpty checks on the row
        ' still see it as missing.
        If String.IsNullOrEmpty(FileMaps.Serial) Then
            _ErreurSerial.Add(FileMaps.FilePath)
            chargeArray(10) = ""

        Else
            chargeArray(10) = FileMaps.Serial
        End If

        Return chargeArray
    End Function

    ''' <summary>
    ''' Sets both the normal and the selected image to one of three lock icons. The choices are
    ''' locked by the current user (compared by login), locked by someone else, or unlocked.
    ''' </summary>
    Private Sub GetLockedImageIndex(ByVal isLock As Boolean, ByVal UserLocker As String, ByVal treeNode As TreeListNode)
        Dim nodeI As Integer = 0

        If isLock Then
            If UserLocker = GlobalConfiguration.CurrentUser.Login Then
                nodeI = ImColl_locked.Images.IndexOf(ImColl_locked.Images("LockedByMe.png"))
            Else
                nodeI = ImColl_locked.Images.IndexOf(ImColl_locked.Images("Locked.png"))
            End If
        Else
            nodeI = ImColl_locked.Images.IndexOf(ImColl_locked.Images("Nothing.png"))
        End If

        treeNode.ImageIndex = nodeI
        treeNode.SelectImageIndex = nodeI
    End Sub

    ''' <summary>
    ''' The state icon shows the file kind, except that in team work an entry without a serial gets
    ''' the error icon whatever its kind. Example: a Folder with an empty serial shows Folder.png in
    ''' solo work and ErreurSerial.png in team work.
    ''' </summary>
    Private Sub GetStateImageIndex(ByVal PathType As Enu.FilesMapType, ByVal Serial As String, ByVal TreeNode As TreeListNode)
        Dim nodeI As Integer = 0

        If String.IsNullOrEmpty(Serial) And GlobalConfiguration.WorkType = Config.WorkType.TeamWork Then
            nodeI = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("ErreurSerial.png"))
        Else
            Select Case PathType
                Case Enu.FilesMapType.RootSite
                    nodeI = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("RootSite.png"))

                Case Enu.FilesMapType.Folder
                    nodeI = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("Folder.png"))

                Case Enu.FilesMapType.DataFile
                    nodeI = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("DataFile.png"))

                Case Enu.FilesMapType.DefaultDataFile
                    nodeI = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("home.png"))

                Case Enu.FilesMapType.DataFileTemplate
                    nodeI = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("TemplateFile.png"))

                Case Enu.FilesMapType.RessourceFile
                    nodeI = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("RessourceFile.png"))

                Case Enu.FilesMapType.Image
                    nodeI = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("Image.png"))

                Case Enu.FilesMapType.Audio
                    nodeI = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("Sound.png"))

                Case Enu.FilesMapType.Video
                    nodeI = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("Video.png"))

                Case Enu.FilesMapType.Unknows
                    nodeI = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("Unknown.png"))

                Case Enu.FilesMapType.Internet
                    nodeI = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("InternetFile.png"))

                Case Enu.FilesMapType.PhpJs
                    nodeI = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("phpJs.png"))

                Case Enu.FilesMapType.Xml
                    nodeI = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("docXML.png"))

                Case Else
                    nodeI = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("Nothing.png"))
            End Select
        End If

        TreeNode.StateImageIndex = nodeI
    End Sub

    ''' <summary>
    ''' The row accessors read columns by name as display text. Only GetNode_Name accepts Nothing;
    ''' the others require a node.
    ''' </summary>
    Friend Function GetNode_Name(ByVal Node As TreeListNode) As String
        If Node Is Nothing Then Return Nothing
        Return Node.GetDisplayText("ObjectName")
    End Function

    Friend Function GetNode_Extension(ByVal Node As TreeListNode) As String
        Return Node.GetDisplayText("Extension")
    End Function

    ''' <summary>
    ''' Rebuilds the file name from name plus extension. The default file's displayed name is a
    ''' resource text, so its real name comes from the configuration instead. Passing none makes the
    ''' method classify the node itself.
    ''' </summary>
    Friend Function GetNode_FullName(ByVal Node As TreeListNode, ByVal typeNode As OENode) As String
        If typeNode = OENode.none Then typeNode = GetTypeNode(Node)

        If typeNode = OENode.UserNodeDefaultFile Then
            Return GlobalConfiguration.DefaultFileName
        Else
            Return Node.GetDisplayText("ObjectName") & Node.GetDisplayText("Extension")
        End If
    End Function

    Friend Function GetNode_CreationDate(ByVal Node As TreeListNode) As String
        Return Node.GetDisplayText("CreationDate")
    End Function

    Private Function GetNode_UpdateDate(ByVal Node As TreeListNode) As String
        Return Node.GetDisplayText("UpdateDate")
    End Function

    Friend Function GetNode_TeamWorkInfo(ByVal Node As TreeListNode) As String
        Return Node.GetDisplayText("TeamWorkInfo")
    End Function

    Friend Function GetNode_IsLock(ByVal Node As TreeListNode) As String
        Return Node.GetDisplayText("IsLock")
    End Function

    Friend Function GetNode_UserLocking(ByVal Node As TreeListNode) As String
        Return Node.GetDisplayText("UserLocking")
    End Function

    Friend Function GetNode_DateLocking(ByVal Node As TreeListNode) As String
        Return Node.GetDisplayText("DateLocking")
    End Function

    Friend Function GetNode_ObjectSize(ByVal Node As TreeListNode) As String
        Return Node.GetDisplayText("ObjectSize")
    End Function

    Private Function GetNode_TypeNode(ByVal Node As TreeListNode) As String
        Return Node.GetDisplayText("TypeNode")
    End Function

    Private Function GetNode_Serial(ByVal Node As TreeListNode) As String
        Return Node.GetDisplayText("Serial")
    End Function

    ''' <summary>
    ''' Maps the slot-9 tag back to a node kind. "Xml", "Error" and any unrecognised tag all give
    ''' UserNode, so callers treat them as generic user entries.
    ''' </summary>
    Friend Function GetTypeNode(ByVal Node As TreeListNode) As OENode
        If Node Is Nothing Then Return OENode.none

        Dim straaa As String = GetNode_TypeNode(Node)
        If straaa = "DefaultDataFile" Then Return OENode.UserNodeDefaultFile
        If straaa = "Root" Then Return OENode.OERoot
        If straaa = _TN_garbage Then Return OENode.OEGarbage
        If straaa = _TN_MediaLibrary Then Return OENode.OEMediaLibrary
        If straaa = _TN_TemplateFolder Then Return OENode.OETemplateFolder
        If straaa = "UserFolder" Then Return OENode.UserNodeFolder
        If straaa = "UserDataFile" Then Return OENode.UserNodeFile
        If straaa = "TemplateFile" Then Return OENode.OETemplates
        If straaa = _TN_sitemap Then Return OENode.OESiteMap
        If straaa = "Xml" Then Return OENode.UserNode

        Return OENode.UserNode
    End Function

    ''' <summary>
    ''' Decides by the locker column alone, using an exact, case-sensitive comparison with the
    ''' current login.
    ''' </summary>
    Friend Function BlockedByMe(ByVal Node As TreeListNode) As Boolean
        Dim straaa As String = GetNode_UserLocking(Node)

        If String.Equals(straaa, GlobalConfiguration.CurrentUser.Login) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Builds a node's site-relative path from the tree. Fixed kinds map to structure paths or the
    ''' default file name. Templates prepend ancestor names up to the templates folder node and then
    ''' go under the templates structure path. User entries prepend ancestor names until reaching
    ''' the top-level node, whose name is left out. For root &gt; docs &gt; page.dat the loop gives
    ''' "page.dat", then "docs/page.dat", and stops at the root. Root, garbage, media library and
    ''' none give "".
    ''' </summary>
    Friend Function GetNode_FullPath(ByVal Node As TreeListNode) As String
        Dim TypeNode As OENode = GetTypeNode(Node)
        Select Case TypeNode
            Case OENode.OESiteMap
                Return Path.GetStructurePath(Enu.StructureType.SiteMap, "", "")

            Case OENode.UserNodeDefaultFile
                Return GlobalConfiguration.DefaultFileName

            Case OENode.OETemplateFolder
                Return Path.GetStructurePath(Enu.StructureType.Templates, "", "")

            Case OENode.OETemplates
                Dim CurrentNode As TreeListNode
                Dim RelativePath As String = GetNode_FullName(Node, TypeNode)
                CurrentNode = Node.ParentNode

                While GetTypeNode(CurrentNode) <> OENode.OETemplateFolder
                    RelativePath = Path.CombinePath(GetNode_Name(CurrentNode), RelativePath, "/"c)
                    CurrentNode = CurrentNode.ParentNode
                End While

                Return Path.GetStructurePath(Enu.StructureType.Templates, "", RelativePath)

            Case OENode.UserNode, OENode.UserNodeFolder, OENode.UserNodeFile
                Dim CurrentNode As TreeListNode
                Dim RelativePath As String = GetNode_FullName(Node, TypeNode)
                CurrentNode = Node.ParentNode

                While CurrentNode.ParentNode IsNot Nothing
                    RelativePath = Path.CombinePath(GetNode_Name(CurrentNode), RelativePath, "/"c)
                    CurrentNode = CurrentNode.ParentNode
                End While

                Return RelativePath

            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Finds a node by site-relative path, walking one segment per tree level down from the
    ''' children of the top-level node. Each segment is matched on display name and lower-cased
    ''' extension. The first level without a match returns Nothing. An empty path returns the
    ''' top-level node, and an empty tree returns Nothing.
    ''' </summary>
    Friend Function GetNodeByPath(ByVal Path As String) As TreeListNode
        'Si le chemin relatif fourni est vide ou égal au noeud racine
        If TreeListSiteMap.Nodes.Count = 0 Then Return Nothing
        If String.IsNullOrEmpty(Path) Then Return TreeListSiteMap.Nodes(0)

        'On estime nécessaire de rechercher le noeud
        Dim cNode As TreeListNode = Nothing 'Noeud utilisé pour la recherche en cours
        Dim nodePaths As String() 'Liste des répertoires du chemin
        Dim nodePath As String 'Extention associée au noeud
        Dim nodeName As String 'Nom associé au noeud
        Dim nodeFound As Boolean = False 'Noeud Trouvé

        ' Separators are converted with '/' as the target before the path is split on '/'.
        Path = Tools.Path.SlashConverter(Path, "/"c)

        Dim Nodes As TreeListNodes = TreeListSiteMap.Nodes(0).Nodes

        nodePaths = Path.Split(CChar("/"))
        ' Example: "docs/page.dat" splits into two segments, so nodecount is 1. The loop looks
        ' first for name "docs" with extension "", then for "page" with ".dat".
        Dim nodecount As Integer = nodePaths.Length - 1 'Nombre d'itération a faire

        Dim StartIndex As Integer = 0

        ' Paths under the templates structure path start from the templates node, and the loop
        ' skips the first segment.
        If Path.StartsWith(Tools.Path.GetStructurePath(Enu.StructureType.Templates, "", "") & "/") Then
            Nodes = _TemplateNode.Nodes
            StartIndex = 1
        End If

        For nPath = StartIndex To nodecount
            nodePath = Tools.Path.GetFileExtention(nodePaths(nPath)).ToLower
            nodeName = Tools.Path.GetFileOrFolderName(nodePaths(nPath), False)

            ' The default file is shown under a resource name. When the whole path is the default
            ' file name, the searched name is replaced to match.
            If String.Equals(Path, GlobalConfiguration.DefaultFileName) Then
                nodeName = My.Resources.Text.Control._0087
            End If

            For Each n In Nodes
                If Not String.Equals(n.GetDisplayText("ObjectName").ToString, nodeName) Then Continue For
                If Not String.Equals(n.GetDisplayText("Extension").ToString.ToLower, nodePath) Then Continue For

                cNode = n
                nodeFound = True
                Exit For
            Next

            If nodeFound = False Then
                Return Nothing
            Else
                nodeFound = False 'On set la variable nodefound à False
                Nodes = cNode.Nodes 'On se place au niveau suivant
            End If

        Next
        'On retourne le noeud trouvé
        Return cNode
    End Function

    ''' <summary>
    ''' Selects the node under the mouse pointer, both on click and before the context menu opens,
    ''' so right-clicking a row acts on that row. Re-selecting the same node returns early, and a
    ''' hit on empty space selects Nothing. Rights are not recomputed for garbage, media library or
    ''' the templates folder; BarMenuDisplay sets their menu state without rights.
    ''' </summary>
    Private Sub SetSelectectNode()
        Dim location As Point = TreeListSiteMap.PointToClient(MousePosition)
        Dim info As DevExpress.XtraTreeList.TreeListHitInfo = TreeListSiteMap.CalcHitInfo(location)

        If _selectedNode Is info.Node Then Exit Sub

        _selectedNode = info.Node
        TreeListSiteMap.FocusedNode = _selectedNode
        _selectedTypeNode = GetTypeNode(_selectedNode)

        If _selectedTypeNode <> OENode.OEGarbage AndAlso _
        _selectedTypeNode <> OENode.OEMediaLibrary AndAlso _
        _selectedTypeNode <> OENode.OETemplateFolder Then

            AffectRight(_selectedNode)
        End If

        BarMenuDisplay()
    End Sub

    ''' <summary>
    ''' Every call starts from display-only rights, so each early exit leaves the node read-only: no
    ''' node, or a node without a serial in team work. Rename and delete stay off for the default
    ''' file and the site-map file. Add/update and upload come from the user's rights on the node.
    ''' </summary>
    Private Sub AffectRight(ByVal Node As TreeListNode)
        _DisplayRight = True
        _DeleteRight = False
        _RenameRight = False
        _UploadRight = False
        _Add_UpdateRight = False

        If Node Is Nothing Then Exit Sub

        If GlobalConfiguration.WorkType = Config.WorkType.TeamWork AndAlso String.IsNullOrEmpty(GetNode_Serial(Node)) Then Exit Sub

        Dim TypeNode As OENode = GetTypeNode(Node)
        If TypeNode <> OENode.UserNodeDefaultFile AndAlso TypeNode <> OENode.OESiteMap Then
            _RenameRight = GlobalConfiguration.CurrentUser.GetRight(Node, Users.Right.Rename)
            _DeleteRight = GlobalConfiguration.CurrentUser.GetRight(Node, Users.Right.Delete)
        End If

        _Add_UpdateRight = GlobalConfiguration.CurrentUser.GetRight(Node, Users.Right.Add_Update)
        _UploadRight = GlobalConfiguration.CurrentUser.GetRight(Node, Users.Right.UploadContent)
    End Sub

    'Moyen de récupéré le chemin pour ajout page / Dossier 
    Private Function GetParentNodePath(ByVal CurrentTypeNode As OENode) As String
        ' Returns where a new page or folder should go. A selected folder gives its own path, so
        ' the item goes inside it. The templates folder gives the templates structure path. Root,
        ' garbage, media library or no selection give the site root (""). Any other entry gives
        ' its parent's path, so the item goes beside it.
        Select Case CurrentTypeNode
            Case OENode.OEGarbage, OENode.OEMediaLibrary, OENode.none, OENode.OERoot
                Return ""
            Case OENode.OETemplateFolder
                Return Path.GetStructurePath(Enu.StructureType.Templates, "", "")
            Case OENode.UserNodeFolder
                Return GetNode_FullPath(_selectedNode)
            Case Else
                Return GetNode_FullPath(_selectedNode.ParentNode)
        End Select
    End Function
#End Region       

#Region " Methodes OE "

    ''' <summary>
    ''' Opens the selected node on double-click, Enter or the Open menu; folders and the templates
    ''' folder do nothing. The root opens the default page, but non-admin users first need
    ''' add/update right on the default file according to a freshly loaded links map. Pages and
    ''' templates need the cached add/update right. Garbage and the media library open their
    ''' dialogs, and the site-map file and .xml entries open from the local root.
    ''' </summary>
    Private Sub ZenleTro()
        Dim IsReadOnly As Boolean

        '*****************************************************************************************
        'REAL OPEN
        Select Case _selectedTypeNode
            Case OENode.none
                Exit Sub

            Case OENode.UserNodeFolder

            Case OENode.OETemplateFolder

            Case OENode.OERoot
                If Not GlobalConfiguration.IamADMIN Then
                    Dim lcm As New WebElement.LinksManager.LinksMapConnection(False)
                    ' If the links map cannot be loaded, the open is abandoned without a message.
                    If lcm.LinksMap Is Nothing Then Exit Sub

                    If Not GlobalConfiguration.CurrentUser.GetRight(GlobalConfiguration.DefaultFileName, Users.Right.Add_Update, lcm.LinksMap) Then
                        Exit Sub
                    End If
                End If

                IsReadOnly = True
                ' The default page opens read-only unless its row is locked by the current user.
                If BlockedByMe(_selectedNode) Then IsReadOnly = False

                'Ouveture de la page par défaut
                UIAction.PageEdit.Open(GlobalConfiguration.DefaultFileName, New Users.Rights(GlobalConfiguration.DefaultFileName, True, _RenameRight, _Add_UpdateRight, _DeleteRight, _UploadRight), IsReadOnly)

            Case OENode.UserNodeFile, OENode.UserNodeDefaultFile, OENode.OETemplates

                If Not _Add_UpdateRight Then
                    OEMsgBox(My.Resources.Text.MsgBox._0053, MsgBoxType.Critique, "")
                    Return
                End If

                IsReadOnly = True
                If BlockedByMe(_selectedNode) Then IsReadOnly = False
                Dim Path As String = GetNode_FullPath(_selectedNode)

                'Ouveture de la page
                UIAction.PageEdit.Open(Path, New Users.Rights(Path, True, _RenameRight, _Add_UpdateRight, _DeleteRight, _UploadRight), False)

            Case OENode.OEGarbage
                Dim garbageForm As New Forms.FrmGarbage()
                garbageForm.ShowDialog()
                ' The garbage dialog is modal and disposed as soon as it closes.
                garbageForm.Dispose()

            Case OENode.OEMediaLibrary
                My.Forms.FrmLibrary.ShowDialog(Forms.FrmLibrary.EnuOpenMode.Navigate)

            Case OENode.OESiteMap
                UIAction.Page.OtherPageOpen(Tools.Path.GetStructurePath(Enu.StructureType.SiteMap, GlobalConfiguration.LocalRootPath, ""))

            Case Else
                ' Among the remaining kinds, only an exact ".xml" extension opens anything.
                If String.Equals(GetNode_Extension(_selectedNode), ".xml") Then
                    UIAction.Page.OtherPageOpen(Tools.Path.CombinePath(GlobalConfiguration.LocalRootPath, GetNode_FullPath(_selectedNode), "/"c))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Creates a folder when the root, a folder or the templates folder is selected; the templates
    ''' folder resolves its location the same way as the root. FolderName starts empty and is read
    ''' after FolderCreate returns. An empty return value aborts. Otherwise the return value is
    ''' passed to AddNode as the serial of the row appended under the selected node.
    ''' </summary>
    Private Sub AddFolder()
        Dim PPath As String
        Dim FolderPath, FolderName As String
        Dim ReturnValue As String

        If _selectedTypeNode <> OENode.OERoot AndAlso _
           _selectedTypeNode <> OENode.UserNodeFolder AndAlso _
           _selectedTypeNode <> OENode.OETemplateFolder Then Exit Sub

        Frm.WaitOpen(My.Resources.Text.Wait._0007, Frm.WaitIconType.Loading, False)

        If _selectedTypeNode = OENode.OETemplateFolder Then
            PPath = GetParentNodePath(OENode.OERoot)
        Else
            PPath = GetParentNodePath(_selectedTypeNode)
        End If

        FolderName = ""
        ReturnValue = UIAction.Various.FolderCreate(PPath, FolderName, False)
        If String.IsNullOrEmpty(ReturnValue) Then Exit Sub

        FolderPath = Path.CombinePath(PPath, FolderName, "/"c)
        AddNode(FolderName, FolderPath, SelectedNode, ReturnValue)

        Frm.WaitClose()
    End Sub

    ''' <summary>
    ''' Starts creating a page only when the root or a folder is selected. The page goes inside the
    ''' folder or at the site root.
    ''' </summary>
    Private Sub AddWebPage()
        If Not _selectedTypeNode = OENode.OERoot And Not _selectedTypeNode = OENode.UserNodeFolder Then Exit Sub

        Dim PathP As String

        ' Récupération du chemin du noeud Parent
        PathP = GetParentNodePath(_selectedTypeNode)
        UIAction.PageEdit.CreateNew(PathP, False)
    End Sub

    ''' <summary>
    ''' Whichever of root, folder or templates folder is selected, the new template is created in
    ''' the templates structure path.
    ''' </summary>
    Private Sub AddTemplatePage()
        If Not _selectedTypeNode = OENode.OERoot And Not _selectedTypeNode = OENode.UserNodeFolder And Not _selectedTypeNode = OENode.OETemplateFolder Then Exit Sub

        'On utilise la template folder pour permettre d'utiliser plus facilement les template
        Dim PathP As String = GetParentNodePath(OENode.OETemplateFolder)

        ''Ajout d'une nouvelle page
        UIAction.PageEdit.CreateNew(PathP, True)
    End Sub

    ''' <summary>
    ''' Deletes only user files, folders, generic user entries and templates; fixed nodes, the root
    ''' and the default file are rejected by kind. The file-system action chosen by the selected
    ''' kind must succeed before the row is removed. Afterwards the selection is cleared and
    ''' BarMenuDisplay disables the menus.
    ''' </summary>
    Private Sub Delete(ByVal NodeToDelete As TreeListNode)
        Dim nodeType As OENode = GetTypeNode(NodeToDelete)
        If Not nodeType = OENode.UserNodeFile AndAlso Not nodeType = OENode.UserNodeFolder AndAlso _
        Not nodeType = OENode.UserNode AndAlso Not nodeType = OENode.OETemplates Then Exit Sub

        Dim PathNode As String = GetNode_FullPath(NodeToDelete)

        Select Case _selectedTypeNode
            Case OENode.UserNodeFolder
                If Not UIAction.Various.FolderDelete(NodeToDelete, GetNode_FullPath(NodeToDelete)) Then Exit Sub

            Case OENode.UserNodeFile
                If Not UIAction.Page.PageDelete(PathNode, Tools.Various.SizeWriting(GetNode_ObjectSize(NodeToDelete))) Then Exit Sub

            Case OENode.UserNode
                ' A generic user entry may be a file or a folder, so the path decides which delete
                ' routine runs.
                If Path.IsDirectory(PathNode) Then
                    If Not UIAction.Various.FolderDelete(NodeToDelete, GetNode_FullPath(NodeToDelete)) Then Exit Sub
                Else
                    If Not UIAction.Page.PageDelete(PathNode, Tools.Various.SizeWriting(GetNode_ObjectSize(NodeToDelete))) Then Exit Sub
                End If

            Case OENode.OETemplates
                If Not UIAction.Template.DeleteTemplate(GetNode_FullPath(NodeToDelete), GetNode_ObjectSize(NodeToDelete)) Then Exit Sub
        End Select

        TreeListSiteMap.BeginUnboundLoad()
        TreeListSiteMap.DeleteNode(NodeToDelete)
        TreeListSiteMap.EndUnboundLoad()

        _selectedNode = Nothing
        _selectedTypeNode = OENode.none
        TreeListSiteMap.FocusedNode = Nothing
        BarMenuDisplay()
    End Sub

    'PAGE EDIT  : Fermeture des fichiers
    'PAGE UPLOAD: Suppression Multiple ( FrmUpload )
    Friend Sub DeleteNodeByPath(ByVal ElementPath As String)
        ' Removes a row after another part of the program has handled the file; a path not in the
        ' tree is ignored. If the row is the current selection, the selection is cleared first so
        ' it never points at a deleted node.
        Dim nodeToDelere As TreeListNode = GetNodeByPath(ElementPath)
        If nodeToDelere Is Nothing Then Exit Sub

        If _selectedNode Is nodeToDelere Then
            _selectedNode = Nothing
            _selectedTypeNode = OENode.none
            TreeListSiteMap.FocusedNode = Nothing
            BarMenuDisplay()
        End If

        TreeListSiteMap.BeginUnboundLoad()
        TreeListSiteMap.DeleteNode(nodeToDelere)
        TreeListSiteMap.EndUnboundLoad()
    End Sub

    ''' <summary>
    ''' Duplicates the selected entry on disk and adds matching rows without reloading. Folders
    ''' always copy beside the original. Files follow TypeDuplicate: PageToPage copies beside the
    ''' original with the same extension, PageToTemplate puts a .tdat into the templates path, and
    ''' TemplateToPage puts a .dat at the site root. The name search gets a resource prefix plus the
    ''' original name for the target location. After copying, serials are read from a freshly loaded
    ''' links map; if that map is missing, the whole tree is reloaded instead.
    ''' </summary>
    Private Sub CloneElement(ByVal TypeDuplicate As TypeDuplicate)
        Frm.WaitOpen(My.Resources.Text.Wait._0057 & GetNode_FullName(_selectedNode, GetTypeNode(_selectedNode)), Frm.WaitIconType.Loading, False)
        Dim RelativePath As String = GetNode_FullPath(_selectedNode)
        Dim NewRelativePath As String
        Dim NewPageFileName As String
        Dim NewPageExtension As String = ""
        Dim nodeParentId As Integer = 0

        ''Section get information
        Dim PathParent As String = ""
        Dim PageName As String = My.Resources.Text.Control._0012 & GetNode_Name(_selectedNode)
        Dim IsFolder As Boolean = Path.IsDirectory(RelativePath)
        Dim StateImageIndex As Integer = 0
        Dim TypeFileMap As Enu.FilesMapType = Enu.FilesMapType.Unknows

        If IsFolder Then
            PathParent = GetNode_FullPath(_selectedNode.ParentNode)
            NewPageFileName = Path.SearchFolderName(PathParent, GlobalConfiguration.WorkingSystem.WorkConnection, PageName)
            TypeFileMap = Enu.FilesMapType.Folder
        Else
            Select Case TypeDuplicate
                Case TypeDuplicate.PageToPage
                    PathParent = GetNode_FullPath(_selectedNode.ParentNode)
                    NewPageExtension = GetNode_Extension(_selectedNode)
                    nodeParentId = _selectedNode.ParentNode.Id
                    ' A copy of the default page becomes an ordinary data page with the normal
                    ' data icon. Other files take their type from the extension and keep the
                    ' original state icon.
                    If _selectedTypeNode = OENode.UserNodeDefaultFile Then
                        TypeFileMap = Enu.FilesMapType.DataFile
                        StateImageIndex = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("DataFile.png"))
                    Else
                        TypeFileMap = SiteMap.FilesMap.GetFileType(_selectedNode.GetDisplayText("Extension"))
                        StateImageIndex = _selectedNode.StateImageIndex
                    End If

                Case TypeDuplicate.PageToTemplate
                    PathParent = Path.GetStructurePath(Enu.StructureType.Templates, "", "")
                    NewPageExtension = ".tdat"
                    nodeParentId = 3
                    StateImageIndex = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("TemplateFile.png"))
                    TypeFileMap = Enu.FilesMapType.DataFileTemplate

                Case TypeDuplicate.TemplateToPage
                    PathParent = ""
                    NewPageExtension = ".dat"
                    nodeParentId = 0
                    StateImageIndex = ImColl_notLocked.Images.IndexOf(ImColl_notLocked.Images("DataFile.png"))
                    TypeFileMap = Enu.FilesMapType.DataFile
            End Select

            NewPageFileName = File.SearchFileName(PathParent, GlobalConfiguration.WorkingSystem.WorkConnection, PageName, NewPageExtension)
        End If

        NewRelativePath = Path.CombinePath(PathParent, NewPageFileName, "/"c)

        'SECTION duplicate
        If Not UIAction.Various.Duplicate(RelativePath, NewRelativePath) Then
            Frm.WaitClose()
            Exit Sub
        End If

        Frm.WaitSetText2(My.Resources.Text.Wait._0058)

        'SECTION CREATE NODE
        Dim Nserial As String = String.Empty
        Dim lc As New WebElement.LinksManager.LinksMapConnection(False)

        If lc.LinksMap Is Nothing Then
            TreeListSiteMap.EndUnboundLoad()
            Frm.WaitSetText2(My.Resources.Text.Wait._0170)
            Refresh()
            Frm.WaitClose()
            Exit Sub
        End If

        If IsFolder Then
            Dim T_Folder As WebElement.LinksManager.Folder = lc.LinksMap.FindFolder(NewRelativePath)
            If Not T_Folder Is Nothing Then Nserial = T_Folder.Serial

        Else
            Dim T_Page As WebElement.LinksManager.LinksPage = lc.LinksMap.FindLinksPage(NewRelativePath)
            If Not T_Page Is Nothing Then Nserial = T_Page.Serial
        End If

        ' The new entry is unlocked, has creation and update time set to now, and takes the
        ' original row's size text.
        Dim AFM As New SiteMap.FilesMap(NewRelativePath, _
                                        Path.GetFileOrFolderName(NewPageFileName, False), _
                                        NewPageExtension, _
                                        Now(), _
                                        Now(), _
                                        GetNode_ObjectSize(_selectedNode), _
                                        False, "", Nothing, _
                                        TypeFileMap)

        AFM.Serial = Nserial

        TreeListSiteMap.BeginUnboundLoad()
        Dim newNode As TreeListNode = TreeListSiteMap.AppendNode(FillNode(AFM), nodeParentId)

        newNode.ImageIndex = 5
        newNode.SelectImageIndex = 5
        newNode.StateImageIndex = StateImageIndex

        ' Child rows are copied from the tree, not re-read from disk, so the new subtree mirrors
        ' what is currently loaded.
        If _selectedNode.HasChildren Then
            CloneChildrenNode(_selectedNode, newNode, lc.LinksMap)
        End If

        TreeListSiteMap.EndUnboundLoad()
        Frm.WaitClose()
    End Sub

    ''' <summary>
    ''' Recursively copies the rows under SourceNode to DestinationNode. Each copy keeps name,
    ''' extension, size and type tag, and gets today's date and an unlocked state. Its serial comes
    ''' from the links map by its new path, and slot 10 is left unset when no entry is found. ReDim
    ''' with Columns.Count gives Columns.Count + 1 slots.
    ''' </summary>
    Private Sub CloneChildrenNode(ByVal SourceNode As TreeListNode, ByRef DestinationNode As TreeListNode, ByVal linkMaps As WebElement.LinksManager.LinksMap)
        Dim ChildNode As TreeListNode
        Dim clnPath As String
        Dim clnNode As TreeListNode
        Dim clnInfo() As String
        Dim clnType As OENode
        Dim clnFolder As WebElement.LinksManager.Folder
        Dim clnPage As WebElement.LinksManager.LinksPage

        For Each ChildNode In SourceNode.Nodes
            ReDim clnInfo(TreeListSiteMap.Columns.Count)
            clnInfo(0) = ChildNode.GetValue(0)
            clnInfo(1) = ChildNode.GetValue(1)
            clnInfo(2) = Now.ToShortDateString
            clnInfo(3) = Now.ToShortDateString
            clnInfo(4) = My.Resources.Text.Control._0036
            clnInfo(5) = "False"
            clnInfo(6) = ""
            clnInfo(7) = ""
            clnInfo(8) = ChildNode.GetValue(8)
            clnInfo(9) = ChildNode.GetValue(9)
            clnType = GetTypeNode(ChildNode)

            ' The new path is built from the destination row already appended, so deeper levels
            ' resolve against the copied parents.
            clnPath = Path.CombinePath(GetNode_FullPath(DestinationNode), GetNode_FullName(ChildNode, clnType), "/"c)

            If clnType = OENode.UserNodeFolder OrElse clnType = OENode.OETemplateFolder Then
                clnFolder = linkMaps.FindFolder(clnPath)
                If Not clnFolder Is Nothing Then clnInfo(10) = clnFolder.Serial

            Else
                clnPage = linkMaps.FindLinksPage(clnPath)
                If Not clnPage Is Nothing Then clnInfo(10) = clnPage.Serial
            End If

            clnNode = TreeListSiteMap.AppendNode(clnInfo, DestinationNode.Id)
            clnNode.ImageIndex = 5
            clnNode.SelectImageIndex = 5
            clnNode.StateImageIndex = ChildNode.StateImageIndex

            If ChildNode.HasChildren Then CloneChildrenNode(ChildNode, clnNode, linkMaps)
        Next
    End Sub

#End Region

#Region " Evènement "

    ''' <summary>
    ''' Clicking the tree switches the ribbon to the site page, then takes the selection from the
    ''' pointer.
    ''' </summary>
    Private Sub TreeListSiteMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeListSiteMap.Click
        My.Forms.FrmMain.Ribbon.SelectedPage = My.Forms.FrmMain.RPSite
        SetSelectectNode()
    End Sub

    Private Sub TreeList1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeListSiteMap.DoubleClick
        ZenleTro()
    End Sub

    ''' <summary>
    ''' Handles the end of an inline rename. An empty or unchanged name, or one longer than 35
    ''' characters, cancels the edit. Otherwise the displayed name is updated, and the old and new
    ''' paths are built from the parent's path, the name and the unchanged extension. Example:
    ''' renaming "old" to "new" under docs with ".dat" gives "docs/old.dat" and "docs/new.dat". A
    ''' failed folder, page or template rename cancels the edit.
    ''' </summary>
    Private Sub TreeList1_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CellValueChangedEventArgs) Handles TreeListSiteMap.CellValueChanged
        Dim Name As String = GetNode_Name(e.Node)
        Dim L_TreeView = DirectCast(sender, TreeList)
        'Vérification Valid 
        UIAction.Various.BrilavikValidChar(Name, False)

        If String.IsNullOrEmpty(Name) OrElse Name.Equals(_oldNodeName) Then
            L_TreeView.CancelCurrentEdit()
            L_TreeView.EndCurrentEdit()
            Exit Sub
        End If

        If Name.Length > 35 Then
            OError.ShowUserError("01 2 0 07", Name.Length.ToString, "", "")
            L_TreeView.CancelCurrentEdit()
            L_TreeView.EndCurrentEdit()
            Exit Sub
        End If

        e.Node.SetValue("ObjectName", Name)

        'Récupération de l'ancien chemain
        Dim NewPath As String = Path.CombinePath(GetNode_FullPath(e.Node.ParentNode), Name, "/"c) & e.Node.GetDisplayText("Extension")
        Dim OldPath As String = Path.CombinePath(GetNode_FullPath(e.Node.ParentNode), _oldNodeName, "/"c) & e.Node.GetDisplayText("Extension")

        Select Case GetTypeNode(e.Node)
            Case OENode.UserNodeFolder
                If Not UIAction.Various.FolderRename(OldPath, Name, NewPath, e.Node) Then
                    L_TreeView.CancelCurrentEdit()
                End If

            Case OENode.UserNode, OENode.UserNodeFile
                If Not UIAction.Page.PageRename(OldPath, Name, NewPath, e.Node) Then
                    L_TreeView.CancelCurrentEdit()
                End If

            Case OENode.OETemplates
                If Not UIAction.Template.RenameTemplate(OldPath, NewPath) Then
                    L_TreeView.CancelCurrentEdit()
                End If

        End Select
        L_TreeView.EndCurrentEdit()
    End Sub

    ''' <summary>
    ''' Keyboard and programmatic focus changes follow the same selection path as clicks. They also
    ''' restart the timer that ShowingEditor uses to recognise a slow second click.
    ''' </summary>
    Private Sub TreeList1_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles TreeListSiteMap.FocusedNodeChanged
        _Editing = False
        If _selectedNode Is e.Node Then Exit Sub

        _selectedNode = e.Node
        _selectedTypeNode = GetTypeNode(e.Node)

        If _selectedTypeNode <> OENode.OEGarbage AndAlso _
        _selectedTypeNode <> OENode.OEMediaLibrary AndAlso _
        _selectedTypeNode <> OENode.OETemplateFolder Then

            AffectRight(_selectedNode)
        End If

        BarMenuDisplay()
        _EditorTime = Now()
    End Sub

    ''' <summary>
    ''' Inline editing is cancelled by default and allowed only for user entries and templates.
    ''' Ticks are 100 ns, so dividing by 10000 gives milliseconds. With a system double-click time
    ''' of 500 ms, the editor opens when the request comes between 600 and 1100 ms after the
    ''' previous event. The Rename menu forces it open through _ForceEditor, and the timer restarts
    ''' on every request.
    ''' </summary>
    Private Sub TreeListSiteMap_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TreeListSiteMap.ShowingEditor
        Dim timeDiff As Double
        Dim doubleClickTime As Double

        e.Cancel = True
        Select Case _selectedTypeNode
            Case OENode.OEGarbage, OENode.OEMediaLibrary, OENode.OERoot, OENode.none, OENode.UserNodeDefaultFile, OENode.OETemplateFolder

            Case Else
                timeDiff = (Now.Ticks - _EditorTime.Ticks) / 10000
                doubleClickTime = SystemInformation.DoubleClickTime + 100

                If _ForceEditor OrElse (timeDiff > doubleClickTime And timeDiff < doubleClickTime + 500) Then
                    e.Cancel = False
                    _Editing = True
                    _oldNodeName = GetNode_Name(_selectedNode)
                    _ForceEditor = False
                End If
        End Select
        _EditorTime = Now()
    End Sub

    ''' <summary>
    ''' Enter opens the selection. Delete removes it unless an inline edit is in progress, so
    ''' deleting text in the editor never deletes the file.
    ''' </summary>
    Private Sub TreeList1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeListSiteMap.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ZenleTro()
            Case Keys.Delete
                If _Editing Then Exit Sub
                Delete(_selectedNode)
        End Select
    End Sub

    ''' <summary>
    ''' Appends a row under ParentNode for an item just created on disk, then expands the parent;
    ''' the type and state icon come from the extension of newFilePath. In solo work the item is
    ''' unlocked and has no locker. In team work a folder records the current user as locker while
    ''' staying unlocked, and a file is created locked by the current user.
    ''' </summary>
    Friend Function AddNode(ByVal Name As String, ByVal newFilePath As String, ByVal ParentNode As TreeListNode, ByVal serial As String) As Integer
        Dim newNode As TreeListNode
        Dim fileExt As String
        Dim fileMapType As Enu.FilesMapType
        Dim newFileMap As SiteMap.FilesMap

        Frm.WaitSetText2(My.Resources.Text.Wait._0171)

        fileExt = Path.GetFileExtention(newFilePath)
        fileMapType = SiteMap.FilesMap.GetFileType(fileExt)

        If GlobalConfiguration.WorkType = Config.WorkType.SoloWork Then
            newFileMap = New SiteMap.FilesMap(newFilePath, Name, fileExt, Now(), Now(), 0, False, "", Nothing, fileMapType)

        ElseIf fileMapType = Enu.FilesMapType.Folder Then
            newFileMap = New SiteMap.FilesMap(newFilePath, Name, fileExt, Now(), Now(), 0, False, GlobalConfiguration.CurrentUser.Login, Now(), fileMapType)

        Else
            newFileMap = New SiteMap.FilesMap(newFilePath, Name, fileExt, Now(), Now(), 0, True, GlobalConfiguration.CurrentUser.Login, Now(), fileMapType)
            newFileMap.LockInfo.LockedByWho = Config.Lock.LockContent.WhoLock.MySelf
        End If

        newFileMap.Serial = serial
        TreeListSiteMap.BeginUnboundLoad()

        newNode = TreeListSiteMap.AppendNode(FillNode(newFileMap), ParentNode.Id)
        GetLockedImageIndex(newFileMap.LockInfo.IsLock, newFileMap.LockInfo.LockerLogin, newNode)
        GetStateImageIndex(newFileMap.FileType, newFileMap.Serial, newNode)

        TreeListSiteMap.EndUnboundLoad()
        ParentNode.Expanded = True

    End Function

    ''' <summary>
    ''' Writes each dictionary entry into the column named by its key; a path not in the tree is
    ''' ignored.
    ''' </summary>
    Friend Sub UpdateNode(ByVal Path As String, ByVal MAJInfo As Dictionary(Of String, String))
        Dim cNode As TreeListNode = GetNodeByPath(Path)
        If cNode Is Nothing Then Exit Sub

        For Each key In MAJInfo
            cNode.SetValue(key.Key, key.Value)
        Next
    End Sub

    ''' <summary>
    ''' Applies team-work lock changes to existing rows: lock flag, locker, lock date, lock text and
    ''' lock icon. In solo work the call does nothing. If any path is not found, the tree is
    ''' reloaded completely and the remaining entries are not processed.
    ''' </summary>
    Friend Sub UpdateLockInfo(ByVal NewLockInfoList As List(Of WebSite.Config.Lock.LockContent))
        Dim Node As TreeListNode

        Frm.WaitSetText2(My.Resources.Text.Wait._0126)

        If GlobalConfiguration.WorkType = Config.WorkType.SoloWork Then Exit Sub

        TreeListSiteMap.BeginUnboundLoad()

        For Each newLock In NewLockInfoList
            Node = GetNodeByPath(newLock.LockedPath)

            If Node Is Nothing Then
                TreeListSiteMap.EndUnboundLoad()
                Refresh()
                Exit Sub
            End If

            Node.SetValue("IsLock", newLock.IsLock)
            Node.SetValue("UserLocking", newLock.LockerLogin)
            Node.SetValue("DateLocking", newLock.LockedDate)

            If newLock.IsLock Then
                If newLock.LockedByCurrentUser Then
                    Node.SetValue("TeamWorkInfo", My.Resources.Text.Control._0035)
                Else
                    Node.SetValue("TeamWorkInfo", String.Format(My.Resources.Text.Control._0034, newLock.LockerLogin))
                End If
            Else
                Node.SetValue("TeamWorkInfo", My.Resources.Text.Control._0036)
            End If
            GetLockedImageIndex(newLock.IsLock, newLock.LockerLogin, Node)
        Next

        TreeListSiteMap.EndUnboundLoad()
    End Sub
#End Region

#Region " Méthodes BARRES "

    ''' <summary>
    ''' Selects the node under the pointer, then builds the menu from scratch. Every item is hidden
    ''' and selectable ones are enabled, the rights decide which are enabled, and the node kind
    ''' decides which show. Garbage, media library, no selection and kinds without a case cancel the
    ''' menu. Password-protection items appear only for administrators and never for templates or
    ''' the templates folder; Unsecure shows only when the path is already protected.
    ''' </summary>
    Private Sub ContextMenuStripTreeView_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripTreeView.Opening
        SetSelectectNode()
        If Me.SelectedNode Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If

        Dim AbsolutePath As String = GetNode_FullPath(Me.SelectedNode)
        If _selectedTypeNode = OENode.OEGarbage OrElse _selectedTypeNode = OENode.OEMediaLibrary Then
            e.Cancel = True
            Exit Sub
        End If

        Dim LCtxMenu = DirectCast(sender, ContextMenuStrip)
        For i = 0 To LCtxMenu.Items.Count - 1
            LCtxMenu.Items(i).Visible = False
            If LCtxMenu.Items(i).CanSelect Then LCtxMenu.Items(i).Enabled = True
        Next

        TSM_open.Enabled = _Add_UpdateRight
        TSM_New.Enabled = _Add_UpdateRight
        TSM_Rename.Enabled = _RenameRight
        TSM_Delete.Enabled = _DeleteRight

        Select Case _selectedTypeNode
            Case OENode.OERoot
                TSM_New.Visible = True
                TSM_SaveAll.Visible = True
                ' Save All needs at least one open child window of the main form.
                If My.Forms.FrmMain.MdiChildren.Length = 0 Then
                    TSM_SaveAll.Enabled = False
                Else
                    TSM_SaveAll.Enabled = True
                End If
                ToolStripSeparator1.Visible = True
                TSM_ProjectClose.Visible = True
                ToolStripSeparator3.Visible = True
                TSM_ProjectProperties.Visible = True
                TSM_AddTemplate.Visible = True

            Case OENode.UserNodeFolder
                TSM_New.Visible = True
                TSM_Rename.Visible = True
                ToolStripSeparator1.Visible = True
                TSM_Clone.Visible = True
                ToolStripSeparator2.Visible = True
                TSM_Delete.Visible = True
                ToolStripSeparator3.Visible = True
                TSM_Properties.Visible = True
                TSM_AddTemplate.Visible = True

                If GlobalConfiguration.WorkType = Config.WorkType.TeamWork AndAlso BlockedByMe(_selectedNode) Then
                    TSM_UnBlock.Visible = True
                End If

            Case OENode.OETemplates, OENode.UserNodeFile, OENode.UserNodeDefaultFile
                TSM_open.Visible = True
                TSM_Save.Visible = True
                TSM_Rename.Visible = True
                ToolStripSeparator1.Visible = True
                TSM_Clone.Visible = True

                If Not _selectedTypeNode = OENode.OETemplates Then
                    TSM_duplicateToTemplate.Visible = True
                Else
                    TSM_DuplicateToPage.Visible = True
                End If

                ToolStripSeparator2.Visible = True
                TSM_Delete.Visible = True
                TSM_Close.Visible = True
                ToolStripSeparator3.Visible = True
                TSM_Properties.Visible = True

                ' An open editor for the path enables Close and Save and disables Open; with no
                ' editor open it is the reverse.
                If Not Frm.FindFrmPageEdit(GetNode_FullPath(_selectedNode)) Is Nothing Then
                    TSM_open.Enabled = False
                Else
                    TSM_Close.Enabled = False
                    TSM_Save.Enabled = False
                End If

            Case OENode.OETemplateFolder
                TSM_AddTemplate.Visible = True

            Case Else
                e.Cancel = True
        End Select

        TSMWebPageUnSecure.Visible = False
        TSMWebPageSecure.Visible = False
        ToolStripSeparatorWebPageSecure.Visible = False

        If Not GlobalConfiguration.IamADMIN Then Exit Sub

        Select Case _selectedTypeNode
            Case OENode.OERoot
                TSMWebPageSecure.Text = My.Resources.Text.Control._0186
                TSMWebPageUnSecure.Text = My.Resources.Text.Control._0187

            Case OENode.UserNodeFolder
                TSMWebPageSecure.Text = My.Resources.Text.Control._0188
                TSMWebPageUnSecure.Text = My.Resources.Text.Control._0189

            Case Else
                TSMWebPageSecure.Text = My.Resources.Text.Control._0190
                TSMWebPageUnSecure.Text = My.Resources.Text.Control._0191
        End Select

        If Not _selectedTypeNode = OENode.OETemplates And _
            Not _selectedTypeNode = OENode.OETemplateFolder And _
            Not _selectedTypeNode = OENode.none And _
            Not _selectedTypeNode = OENode.OEGarbage And _
            Not _selectedTypeNode = OENode.OEMediaLibrary Then

            If GlobalConfiguration.HtAccess.IsSecure(AbsolutePath) Then
                TSMWebPageSecure.Visible = True
                TSMWebPageUnSecure.Visible = True

            Else
                TSMWebPageSecure.Visible = True
                TSMWebPageUnSecure.Visible = False
            End If

            ToolStripSeparatorWebPageSecure.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Releases the current user's lock on the selected entry. A non-empty list returned by
    ''' EndBlock is reported as an error.
    ''' </summary>
    Private Sub TSM_UnBlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_UnBlock.Click
        Dim unBlockList As New List(Of String)

        unBlockList.Add(GetNode_FullPath(_selectedNode))
        If GlobalConfiguration.WorkingSystem.EndBlock(unBlockList, False, False, True).Count <> 0 Then
            OEMsgBox(My.Resources.Text.MsgBox._0148, MsgBoxType.Err, "")
        End If
    End Sub

#Region " Menu de gauche "

    Private Sub TSM_Properties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_Properties.Click
        Dim P = New Forms.FrmTreeViewProperties(Me.SelectedNode, GetNode_FullPath(_selectedNode), _RenameRight, _DeleteRight, _UploadRight, _Add_UpdateRight)
        P.ShowDialog()
    End Sub

    Private Sub TSM_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_Delete.Click
        If _Editing Then Exit Sub
        Delete(_selectedNode)
    End Sub

    Private Sub TSM_Rename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_Rename.Click
        ' An open entry cannot be renamed. Otherwise the editor is forced open without the click
        ' timing check.
        If UIAction.Various.IsOpen(_selectedNode, UIAction.Various.TypeSiteMap.File, GetNode_FullPath(_selectedNode)) Then
            OError.ShowUserError("01 2 0 04", "", "", "")
            Exit Sub
        End If

        _ForceEditor = True
        TreeListSiteMap.ShowEditor()
    End Sub

    Private Sub TSM_Dupliquer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_Clone.Click
        CloneElement(TypeDuplicate.PageToPage)
    End Sub

    Private Sub TSM_duplicateToTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_duplicateToTemplate.Click
        CloneElement(TypeDuplicate.PageToTemplate)
    End Sub

    Private Sub TSM_DuplicateToPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_DuplicateToPage.Click
        CloneElement(TypeDuplicate.TemplateToPage)
    End Sub

    Private Sub TSM_CancelExtract_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TSM_Import_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TSM_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TSM_open_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_open.Click
        ZenleTro()
    End Sub

    Private Sub TSM_NewFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_NewFile.Click
        AddWebPage()
    End Sub

    Private Sub TSM_AddTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_AddTemplate.Click
        AddTemplatePage()
    End Sub

    Private Sub TSM_NewRessource_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_NewRessource.Click
        My.Forms.FrmLibrary.ShowDialog(Forms.FrmLibrary.EnuOpenMode.Navigate)
    End Sub

    Private Sub TSM_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_Close.Click
        UIAction.PageEdit.Close(GetNode_FullPath(_selectedNode))
    End Sub

    ''' <summary>
    ''' Saves only the first editor window whose page path equals the node's path. With none open,
    ''' an empty list is passed.
    ''' </summary>
    Private Sub TSM_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_Save.Click
        Dim ViewList As New List(Of Forms.FrmPageEdit)
        Dim pathfile As String = GetNode_FullPath(_selectedNode)

        For Each childForm As Form In My.Forms.FrmMain.MdiChildren
            Dim currentPageEdit As Forms.FrmPageEdit
            If Not childForm.GetType Is GetType(Forms.FrmPageEdit) Then Continue For
            currentPageEdit = CType(childForm, Forms.FrmPageEdit)

            If Not currentPageEdit.DataPagePath = pathfile Then Continue For
            ViewList.Add(currentPageEdit)
            Exit For
        Next

        UIAction.PageEdit.Save(ViewList)
    End Sub

    Private Sub TSM_SaveAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_SaveAll.Click
        UIAction.PageEdit.SaveAll()
    End Sub

    Private Sub TSM_NewFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_NewFolder.Click
        AddFolder()
    End Sub

    Private Sub TSM_ProjectClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_ProjectClose.Click
        WebSite.WebSite.Close(False)
    End Sub

    Private Sub TSM_ProjectProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_ProjectProperties.Click
        Dim P = New Forms.FrmTreeViewProperties(Me.SelectedNode, GetNode_FullPath(_selectedNode), _RenameRight, _DeleteRight, _UploadRight, _Add_UpdateRight)
        P.ShowDialog()
    End Sub
#End Region

#Region " Menu du TOP "
    ''' <summary>
    ''' Sets toolbar state from the selected kind and the cached rights. With nothing selected, or
    ''' with garbage or the media library, all actions are off. The templates folder allows only
    ''' adding and hides the file and folder entries. Templates allow duplicating to a page and
    ''' deleting by right. Other entries take upload, delete, duplicate and add from the rights; the
    ''' root loses delete and duplicate, and only the root and folders can add.
    ''' </summary>
    Private Sub BarMenuDisplay()
        If _selectedNode Is Nothing Then
            BarBtn_MEL.Enabled = False
            BarBtn_Delete.Enabled = False
            BarSubDuplicate.Enabled = False
            BarSubAdd.Enabled = False
            Exit Sub
        End If

        If _selectedTypeNode = OENode.OEGarbage Or _selectedTypeNode = OENode.OEMediaLibrary Then
            BarBtn_MEL.Enabled = False
            BarBtn_Delete.Enabled = False
            BarSubDuplicate.Enabled = False
            BarSubAdd.Enabled = False

        ElseIf _selectedTypeNode = OENode.OETemplateFolder Then
            BarBtn_Delete.Enabled = False
            BarSubDuplicate.Enabled = False
            BarBtn_MEL.Enabled = False
            BarSubAdd.Enabled = True

            BarBtnItem_addFile.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BarBtnItem_addFolder.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

        Else
            BarBtnItem_addFile.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            BarBtnItem_addFolder.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

            If _selectedTypeNode = OENode.OETemplates Then
                BarBtn_Delete.Enabled = _DeleteRight
                BarSubDuplicate.Enabled = True
                BBIDuplicate.Enabled = True
                BBIDuplicateToTemplate.Enabled = False
                BBIDuplicateToPage.Enabled = True
                BarBtn_MEL.Enabled = False
                BarSubAdd.Enabled = False


            Else
                BBIDuplicateToPage.Enabled = False
                BarBtn_MEL.Enabled = _UploadRight
                BarBtn_Delete.Enabled = _DeleteRight
                BarSubDuplicate.Enabled = _Add_UpdateRight
                BarSubAdd.Enabled = _Add_UpdateRight

                If _selectedTypeNode = OENode.UserNodeFolder Then
                    BBIDuplicateToTemplate.Enabled = False
                End If

                If _selectedTypeNode = OENode.OERoot Then
                    BarBtn_Delete.Enabled = False
                    BarSubDuplicate.Enabled = False
                    BarBtn_DuplicateToTemplate.Enabled = False
                End If

                If _selectedTypeNode <> OENode.UserNodeFolder AndAlso _selectedTypeNode <> OENode.OERoot Then
                    BarSubAdd.Enabled = False
                End If
            End If
        End If
    End Sub

    Private Sub BarBtn_Refresh_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtn_Refresh.ItemClick
        Refresh()
    End Sub

    Private Sub BarBtnItem_addFolder_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtnItem_addFolder.ItemClick
        AddFolder()
    End Sub

    Private Sub BarBtnItem_addFile_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtnItem_addFile.ItemClick
        AddWebPage()
    End Sub

    Private Sub BarBtnItem_Template_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtnItem_Template.ItemClick
        AddTemplatePage()
    End Sub

    Private Sub BarBtnItem_addRessource_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtnItem_addRessource.ItemClick
        My.Forms.FrmLibrary.ShowDialog(Forms.FrmLibrary.EnuOpenMode.Navigate)
    End Sub

    Private Sub BarBtn_Delete_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtn_Delete.ItemClick
        Delete(_selectedNode)
    End Sub

    Private Sub BBIDuplicate_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDuplicate.ItemClick
        CloneElement(TypeDuplicate.PageToPage)
    End Sub

    Private Sub BBIDuplicateToTemplate_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDuplicateToTemplate.ItemClick
        CloneElement(TypeDuplicate.PageToTemplate)
    End Sub

    Private Sub BBIDuplicateToPage_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDuplicateToPage.ItemClick
        CloneElement(TypeDuplicate.TemplateToPage)
    End Sub

    ''' <summary>
    ''' The root uploads with an empty path, any other node with its site-relative path.
    ''' </summary>
    Private Sub BarBtn_MEL_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtn_MEL.ItemClick
        Dim p As String
        If _selectedTypeNode = OENode.OERoot Then
            p = ""
        Else
            p = GetNode_FullPath(_selectedNode)
        End If

        UIAction.Upload.Open(True, p)
    End Sub

#End Region

#End Region

#Region " ExpandNodeList "
    ''' <summary>
    ''' Collects the site-relative paths of expanded nodes for Refresh to save. Only nodes with
    ''' children are considered, and the walk also enters collapsed nodes, so expanded folders
    ''' inside closed ones are remembered. The top-level node itself is never listed.
    ''' </summary>
    Friend Function listOfExpandNode() As List(Of String)
        Dim List As New List(Of String)

        If TreeListSiteMap.Nodes.Count = 0 Then Return List

        listOfExpandNode(List, TreeListSiteMap.Nodes(0))
        Return List
    End Function

    Private Sub listOfExpandNode(ByRef List As List(Of String), ByVal ParentNode As TreeListNode)
        For Each node As TreeListNode In ParentNode.Nodes
            If node.HasChildren Then
                If node.Expanded Then
                    List.Add(GetNode_FullPath(node))
                End If
                listOfExpandNode(List, node)
            End If
        Next
    End Sub

#End Region

#Region " Focus Node "
    ''' <summary>
    ''' Focuses the node for a path using the same steps as a click. Unknown paths and the node
    ''' already selected are ignored.
    ''' </summary>
    Friend Sub AssignmentFocusNode(ByVal relativePath As String)
        Dim node As TreeListNode = GetNodeByPath(relativePath)
        If node Is Nothing Then Exit Sub

        If node.Equals(_selectedNode) Then Exit Sub

        _selectedNode = node
        TreeListSiteMap.FocusedNode = _selectedNode
        _selectedTypeNode = GetTypeNode(_selectedNode)

        If _selectedTypeNode <> OENode.OEGarbage AndAlso _
        _selectedTypeNode <> OENode.OEMediaLibrary AndAlso _
        _selectedTypeNode <> OENode.OETemplateFolder Then

            AffectRight(_selectedNode)
        End If

        BarMenuDisplay()
    End Sub

#End Region


    ''' <summary>
    ''' Target of CloneElement: a copy beside the original, a page into the templates, or a template
    ''' into a root page.
    ''' </summary>
    Private Enum TypeDuplicate As Short
        PageToPage = 0
        PageToTemplate = 1
        TemplateToPage = 2
    End Enum

    ''' <summary>
    ''' Shows a page thumbnail when the pointer is over a row's state icon. The image path is built
    ''' from the row's serial under the local root and loaded with a 100 by 130 size setting.
    ''' Nothing is shown when the bitmap cannot be loaded.
    ''' </summary>
    Private Sub ToolTipController1_GetActiveObjectInfo(ByVal sender As Object, ByVal e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController1.GetActiveObjectInfo
        If Not TypeOf e.SelectedControl Is TreeList Then Exit Sub

        Dim _treeList As TreeList = CType(e.SelectedControl, TreeList)
        Dim _hitInfo As TreeListHitInfo = _treeList.CalcHitInfo(e.ControlMousePosition)
        If _hitInfo.HitInfoType <> HitInfoType.StateImage Then Exit Sub

        Dim info As Object = New DevExpress.XtraTreeList.ViewInfo.TreeListCellToolTipInfo(_hitInfo.Node, _hitInfo.Column, Nothing)
        Dim Serial As String = _hitInfo.Node("Serial")
        Dim P As String = Tools.Path.CombinePath(GlobalConfiguration.LocalRootPath, "Common\Thumbnail\" & Serial & ".jpg", "/"c)
        's'Apelle l'Actions Imagethunbnail
        Dim bmp As OBitmap = Tools.Picture.OpenBitmap2(P, New Tools.Picture.PictureResizeConfig(New Size(100, 130), True, False), "PageThumb", "ALL")

        If bmp Is Nothing Then Exit Sub

        Dim ToolTipInformation As New ToolTipControlInfo(info, " ")
        ToolTipInformation.ToolTipType = ToolTipType.Standard
        ToolTipInformation.ToolTipImage = bmp.Bitmap
        e.Info = ToolTipInformation
    End Sub

#Region "Web page passwor Protect / Unprotected"

    ''' <summary>
    ''' The protection check runs first; if it fails, an information message is shown and nothing
    ''' changes.
    ''' </summary>
    Private Sub TSMWebPageSecure_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMWebPageSecure.Click
        Dim RelativePath As String
        If Not WebElement.HtAccess.HtCdePwdProtect.IsPossible Then
            OEMsgBox(My.Resources.Text.Control._0180, MsgBoxType.Info, "")
            Exit Sub
        End If

        RelativePath = GetNode_FullPath(SelectedNode)
        My.Forms.FrmHtPwdProtect.ShowDialog(RelativePath, True)
        My.Forms.FrmHtPwdProtect.Dispose()
    End Sub


    ''' <summary>
    ''' An error result shows a message and a No result stops silently. Success is followed by
    ''' saving the access file, with a message if that save fails.
    ''' </summary>
    Private Sub TSMWebPageUnSecure_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMWebPageUnSecure.Click
        Dim R = GlobalConfiguration.HtAccess.DeleteCdePwdProtect(GetNode_FullPath(SelectedNode))

        If R = OESuccess.Err Then
            OEMsgBox(My.Resources.Text.Control._0154, MsgBoxType.Err, "")
            Exit Sub
        ElseIf R = OESuccess.No Then
            Exit Sub
        End If

        If Not UIAction.Various.SaveHtAccess Then OEMsgBox(My.Resources.Text.Control._0153, MsgBoxType.Err, "")
    End Sub

#End Region

End Class
End Namespace
