' Provides a folder or file picker built on a DevExpress TreeList filled in unbound mode, where
' each node holds a display name and a full path, read back through the ObjectName and FullPath
' columns. A set of root paths with image indexes is chosen first, then FillData lists each root
' and one level beneath it, putting a "Temp" placeholder child under folders that have more to
' show. Expanding or double-clicking such a folder swaps the placeholder for real children through
' AddChildren. Focus changes update the selected node and its type and raise
' BrilavikSelectedPathChanged. A slow second click opens the in-place editor through EditTimer,
' and committing the edit renames the file or folder on disk.
Option Explicit On
Imports ZenleTro.Tools
Imports ZenleTro.WebSite
Imports ZenleTro.WebSite.Connection
Imports ZenleTro.WebSite.Config

Imports OEIO = ZenleTro.Tools.IO
Imports ZenleTro.Modules

Namespace Controls
Friend NotInheritable Class CtlFileSystem

#Region " --------------------------------------------------------------------- Variables"
    ''' <summary>
    ''' Time of the last click or focus change; TreeList1_Click measures the gap from it to tell a
    ''' slow second click, which starts a rename, from a double click.
    ''' </summary>
    Private _EditorTime As DateTime = Now
    ''' <summary>
    ''' One-shot timer: Click starts it, Tick stops it and opens the editor, and DoubleClick or a
    ''' loss of focus stops it so no editor appears.
    ''' </summary>
    Public WithEvents EditTimer As New System.Windows.Forms.Timer

    ''' <summary>
    ''' Name captured by ShowingEditor before editing starts, so CellValueChanged can cancel a
    ''' rename that leaves the name unchanged.
    ''' </summary>
    Private _OldNodeName As String
    ''' <summary>
    ''' Extensions whose files are listed or count toward a placeholder, checked by IsSelectedFile;
    ''' only ".ope" until ExtentList is set.
    ''' </summary>
    Private _ExtentList() As String = {".ope"}

    ''' <summary>
    ''' Maps each root path to the image index of its top-level node; FillData creates one root node
    ''' per entry, and Add throws if the same path is added twice.
    ''' </summary>
    Private _ListBasePath As New Generic.Dictionary(Of String, Integer)
    ''' <summary>
    ''' Path used to pick which folder node to expand and focus, matched by substring in FillData
    ''' and AddChildren.
    ''' </summary>
    Private _ActivePath As String

    Private _TypeDialog As TypeFileSystemDialog
    Private _SelectedNode As DevExpress.XtraTreeList.Nodes.TreeListNode
    Private _selectedNodeType As TypeNode
#End Region

#Region " --------------------------------------------------------------------- Enumérations"
    Enum TypeExtentFile
        None = -1
        All = 0
        ZenleTro = 1
        OELicence = 2
        OEWebPage = 3

        Video = 10
        Image = 11
        Audio = 12
    End Enum
    Public Enum TypeFileSystemDialog
        FolderDialog = 0
        FilesDialog = 1
    End Enum
    Enum TypeNode As Byte
        Folder = 0
        File = 1
    End Enum
#End Region

#Region " --------------------------------------------------------------------- Propriétés"
    Friend ReadOnly Property selectedNodeType() As TypeNode
        Get
            Return _selectedNodeType
        End Get
    End Property
    ''' <summary>
    ''' Nothing is turned into "" on read, so the Contains calls in FillData and AddChildren always
    ''' have a string to search.
    ''' </summary>
    Friend Property ActivePath() As String
        Get
            If _ActivePath Is Nothing Then _ActivePath = ""
            Return _ActivePath
        End Get
        Set(ByVal Value As String)
            _ActivePath = Value
        End Set
    End Property
    ''' <summary>
    ''' Only replaces the list; nodes already in the tree keep their files until the next refresh or
    ''' expansion.
    ''' </summary>
    Friend WriteOnly Property ExtentList() As String()
        Set(ByVal Value As String())
            _ExtentList = Value
        End Set
    End Property
    Friend Property TypeDialog() As TypeFileSystemDialog
        Get
            Return _TypeDialog
        End Get
        Set(ByVal Value As TypeFileSystemDialog)
            _TypeDialog = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns "" rather than Nothing when no node is focused.
    ''' </summary>
    Friend ReadOnly Property FullSelectedPath() As String
        Get
            If _SelectedNode Is Nothing Then Return ""
            Return GetNodeFullPath(_SelectedNode)
        End Get
    End Property
#End Region

#Region " --------------------------------------------------------------------- Construction"
    Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Sub New(ByVal TypeDialog As TypeFileSystemDialog)
        MyBase.New()
        InitializeComponent()
        ' This constructor only registers the website folder. The tree stays empty until
        ' BrilavikRefresh or BrilavikSetBasePath is called.
        _ListBasePath.Add(Path.GetStructurePath(Enu.StructureType.DefaultWebSiteFolder, "", ""), 0)
        Me.TypeDialog = TypeDialog
    End Sub
    ''' <summary>
    ''' ActivePath and TypeDialog are set before InitializeBasePath because that call ends in
    ''' FillData, which reads both while building the tree.
    ''' </summary>
    Sub New(ByVal TypeDialog As TypeFileSystemDialog, ByVal CurrentPath As String)
        MyBase.New()
        InitializeComponent()
        ActivePath = CurrentPath
        Me.TypeDialog = TypeDialog
        InitializeBasePath(CurrentPath)
    End Sub

#End Region

#Region " --------------------------------------------------------------------- Déclaration des Param"

#End Region

#Region " ********************************************************************* Interface "
    Public Event BrilavikSelectedPathChanged(ByVal sender As Object, ByVal NewPath As String)
    Public Event BrilavikNodeDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

#Region " --------------------------------------------------------------------- Propriétés publiques"
    ''' <summary>
    ''' Clears every node, so expansion state and focus are lost, then rebuilds from _ListBasePath.
    ''' </summary>
    Friend Sub BrilavikRefresh()
        TreeList1.Nodes.Clear()
        FillData()
    End Sub
    ''' <summary>
    ''' Rebuilds the root list from scratch, then refreshes the tree. For Ordinateur each fixed
    ''' drive gets the hard-disk icon and each removable or unknown drive the disk-drive icon; other
    ''' drive types are left out. Each other handled value adds its single structure path with its
    ''' own icon, and a value with no Case leaves the tree empty.
    ''' </summary>
    Friend Sub BrilavikSetBasePath(ByVal TypBasePath As Enu.StructureType)
        Dim intImage As Integer
        Dim Drive As System.IO.DriveInfo

        _ListBasePath.Clear()

        Select Case TypBasePath
            Case Enu.StructureType.Ordinateur

                For Each Drive In System.IO.DriveInfo.GetDrives()
                    If Drive.DriveType = System.IO.DriveType.Fixed Then
                        ' The image position is looked up by key so the icon follows the named
                        ' entry in ImageList rather than a fixed index.
                        intImage = ImageList.Images.IndexOf(ImageList.Images.Item("Localharddisk.png"))
                        _ListBasePath.Add(Drive.RootDirectory.FullName, intImage)
                    ElseIf Drive.DriveType = System.IO.DriveType.Removable _
                        Or Drive.DriveType = System.IO.DriveType.Unknown Then
                        intImage = ImageList.Images.IndexOf(ImageList.Images.Item("diskdrive.png"))
                        _ListBasePath.Add(Drive.RootDirectory.FullName, intImage)
                    End If
                Next

            Case Enu.StructureType.MyDocument

                intImage = ImageList.Images.IndexOf(ImageList.Images.Item("index.png"))
                _ListBasePath.Add(Path.GetStructurePath(TypBasePath, "", ""), intImage)

            Case Enu.StructureType.MyPictures
                intImage = ImageList.Images.IndexOf(ImageList.Images.Item("indexPicture.png"))
                _ListBasePath.Add(Path.GetStructurePath(TypBasePath, "", ""), intImage)

            Case Enu.StructureType.Bureau

                intImage = ImageList.Images.IndexOf(ImageList.Images.Item("desktop.png"))
                _ListBasePath.Add(Path.GetStructurePath(TypBasePath, "", ""), intImage)

            Case Enu.StructureType.DefaultWebSiteFolder
                intImage = ImageList.Images.IndexOf(ImageList.Images.Item("home.png"))
                _ListBasePath.Add(Path.GetStructurePath(TypBasePath, "", ""), intImage)

        End Select

        BrilavikRefresh()

    End Sub
    ''' <summary>
    ''' Tests prefixes in order and the first match wins, using the default case-sensitive
    ''' StartsWith. Paths under the website folder, the documents folder or the desktop all load the
    ''' website folder root, paths under the pictures folder load that folder, and anything else
    ''' lists the drives.
    ''' </summary>
    Friend Sub InitializeBasePath(ByVal Path As String)
        If Path.StartsWith(ZenleTro.Tools.Path.GetStructurePath(Enu.StructureType.DefaultWebSiteFolder, "", "")) Then
            BrilavikSetBasePath(Enu.StructureType.DefaultWebSiteFolder)
        ElseIf Path.StartsWith(ZenleTro.Tools.Path.GetStructurePath(Enu.StructureType.MyDocument, "", "")) Then
            BrilavikSetBasePath(Enu.StructureType.DefaultWebSiteFolder)
        ElseIf Path.StartsWith(ZenleTro.Tools.Path.GetStructurePath(Enu.StructureType.MyPictures, "", "")) Then
            BrilavikSetBasePath(Enu.StructureType.MyPictures)
        ElseIf Path.StartsWith(ZenleTro.Tools.Path.GetStructurePath(Enu.StructureType.Bureau, "", "")) Then
            BrilavikSetBasePath(Enu.StructureType.DefaultWebSiteFolder)
        Else
            BrilavikSetBasePath(Enu.StructureType.Ordinateur)
        End If
    End Sub

#End Region

#Region " --------------------------------------------------------------------- Propriétés privés"
    ''' <summary>
    ''' Reads the display name column, which is also the text the in-place editor changes.
    ''' </summary>
    Private Function GetNodeName(ByVal Node As DevExpress.XtraTreeList.Nodes.TreeListNode) As String
        Return Node.GetDisplayText("ObjectName")
    End Function
    ''' <summary>
    ''' Reads the path column; for a placeholder node this is "Temp", which is how expansion code
    ''' recognises it.
    ''' </summary>
    Private Function GetNodeFullPath(ByVal Node As DevExpress.XtraTreeList.Nodes.TreeListNode) As String
        Return Node.GetDisplayText("FullPath")
    End Function
    ''' <summary>
    ''' Keeps the path column in step with disk after a rename, since display name and path are
    ''' stored separately.
    ''' </summary>
    Private Sub SetNodeFullPath(ByVal node As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal Value As String)
        node.SetValue("FullPath", Value)
    End Sub

#End Region

#Region " --------------------------------------------------------------------- Manipulation du Control"
    ''' <summary>
    ''' Builds the first two levels: one node per root, its subfolders, and, outside folder mode,
    ''' its matching files. A subfolder gets one placeholder child when it has subfolders or at
    ''' least one matching file, so the tree shows an expand arrow without reading deeper yet.
    ''' </summary>
    Private Sub FillData()
        Dim indexHand As Integer = 0
        Dim indexImageFolder As Integer = ImageList.Images.IndexOf(ImageList.Images.Item("folder.png"))
        ' Placeholder row; both columns are "Temp", and BeforeExpand and DoubleClick look for that
        ' FullPath value on the first child.
        Dim parentNodeTemp() As String = {"Temp", "Temp"}
        Dim directoryOperator(), fileOperator() As String

        ' All appends sit between BeginUnboundLoad and EndUnboundLoad so the tree redraws once;
        ' the two calls must stay paired.
        TreeList1.BeginUnboundLoad()

        ' Stays Nothing, so every root node is appended at the top level.
        Dim nodeMain As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        For Each Base As System.Collections.Generic.KeyValuePair(Of String, Integer) In _ListBasePath
            Dim directoryOperatorBasePath As String() = {Path.GetFileOrFolderName(Base.Key, True), Base.Key}

            Dim nodeBaseDirectory As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeList1.AppendNode(directoryOperatorBasePath, nodeMain)
            nodeBaseDirectory.ImageIndex = Base.Value
            nodeBaseDirectory.SelectImageIndex = Base.Value

            Dim DirectoryInfoBasePath As New OEIO.DirectoryInfo(Base.Key, False, True)

            ' Any result other than No counts as present; a missing root still gets its node, just
            ' with no children.
            If DirectoryInfoBasePath.Exists(True, True) <> OESuccess.No Then

                ' The per-folder Try inside the loop means a subfolder that throws, for example on
                ' access denied, is skipped while the rest are still listed.
                Dim DirectoryOperatorChildBasePath() As OEIO.DirectoryInfo = DirectoryInfoBasePath.GetDirectories("*", System.IO.SearchOption.TopDirectoryOnly, True, True)
                For Each ChildBasePath As OEIO.DirectoryInfo In DirectoryOperatorChildBasePath
                    Try
                        ' Compares the whole attribute value, so only a folder whose attributes
                        ' equal exactly one of the listed flags falls into the empty branch and is
                        ' skipped; combined values go to Case Else.
                        Select Case ChildBasePath.Attributes

                            Case System.IO.FileAttributes.Archive, System.IO.FileAttributes.Compressed, System.IO.FileAttributes.Device _
                            , System.IO.FileAttributes.Encrypted, System.IO.FileAttributes.Hidden _
                            , System.IO.FileAttributes.Normal, System.IO.FileAttributes.NotContentIndexed _
                            , System.IO.FileAttributes.Offline, System.IO.FileAttributes.ReadOnly _
                            , System.IO.FileAttributes.ReparsePoint, System.IO.FileAttributes.SparseFile _
                            , System.IO.FileAttributes.System, System.IO.FileAttributes.Temporary

                            Case Else

                                Dim SubDirectoriesChildBasePath() As OEIO.DirectoryInfo = ChildBasePath.GetDirectories("*", System.IO.SearchOption.TopDirectoryOnly, False, False)
                                ' A folder whose subfolder query returns Nothing gets no node at
                                ' all.
                                If SubDirectoriesChildBasePath Is Nothing Then Continue For

                                'La gestion des noeuds enfants 
                                directoryOperator = {ChildBasePath.Name(True, True), ChildBasePath.FullName(True, True)}

                                Dim NodeChildBasePath As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeList1.AppendNode(directoryOperator, nodeBaseDirectory)

                                'Gestion des images
                                NodeChildBasePath.ImageIndex = indexImageFolder
                                NodeChildBasePath.SelectImageIndex = indexImageFolder

                                ' Substring test on the folder name, so a short name can match
                                ' many paths; the matching node's Id is kept in indexHand.
                                If ActivePath.Contains(ChildBasePath.Name(True, True)) Then
                                    indexHand = NodeChildBasePath.Id
                                End If

                                ' With subfolders, one placeholder is enough; without them, the
                                ' files decide whether the folder can expand.
                                If SubDirectoriesChildBasePath.Length <> 0 Then
                                    Dim NodeTemp As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeList1.AppendNode(parentNodeTemp, NodeChildBasePath)
                                Else

                                    Dim FileOperatorChildBasePath() As OEIO.FileInfo = ChildBasePath.GetFiles("*", System.IO.SearchOption.TopDirectoryOnly, True, True, True)
                                    ' Continue For here moves to the next subfolder, leaving this
                                    ' one with no placeholder and no expand arrow.
                                    If FileOperatorChildBasePath.Length = 0 Then Continue For
                                    For Each FileChildBasePath As OEIO.FileInfo In FileOperatorChildBasePath
                                        If Not IsSelectedFile(FileChildBasePath.Extension(True, True)) Then Continue For
                                        'La gestion des noeuds enfants
                                        Dim Node As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeList1.AppendNode(parentNodeTemp, NodeChildBasePath)
                                        ' Stops at the first matching file, since one placeholder
                                        ' is all the arrow needs.
                                        Exit For
                                    Next
                                End If
                        End Select
                    Catch ex As Exception

                    End Try
                Next

                'Gestion des fichiers
                If Not _TypeDialog = TypeFileSystemDialog.FolderDialog Then
                    ' Matching files of the root are appended after its subfolders, so folders
                    ' list first under each root.
                    Dim FileOperatorBasePath() As OEIO.FileInfo = DirectoryInfoBasePath.GetFiles("*", System.IO.SearchOption.TopDirectoryOnly, True, True, True)
                    For Each FileBasePath As OEIO.FileInfo In FileOperatorBasePath
                        If Not IsSelectedFile(FileBasePath.Extension(True, True)) Then Continue For
                        fileOperator = {FileBasePath.Name(True, True), FileBasePath.FullName(True, True)}

                        'La gestion des noeuds enfants
                        Dim NodeFileBasePath As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeList1.AppendNode(fileOperator, nodeBaseDirectory)

                        'Gestion des images
                        If String.Equals(FileBasePath.Extension(True, True), ".ope") Then
                            ' Index 8 is the "brilavik.png" entry and index 1 is "document.png", in the
                            ' order set by the designer. Reordering the image collection changes
                            ' these icons.
                            NodeFileBasePath.ImageIndex = 8
                            NodeFileBasePath.SelectImageIndex = 8
                        Else
                            NodeFileBasePath.ImageIndex = 1
                            NodeFileBasePath.SelectImageIndex = 1
                        End If
                    Next
                End If
                ' Only a lone root is expanded on load; with several drives all roots start
                ' collapsed.
                If _ListBasePath.Count = 1 Then nodeBaseDirectory.Expanded = True
            End If
        Next

        TreeList1.EndUnboundLoad()
    End Sub
    ''' <summary>
    ''' Fills one folder on demand with System.IO, in the same shape as FillData: subfolders with
    ''' placeholders, then matching files outside folder mode. It also expands and focuses the child
    ''' whose full path is contained in ActivePath.
    ''' </summary>
    Private Sub AddChildren(ByVal ParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal ParentDirectoryName As String, ByVal tl As DevExpress.XtraTreeList.TreeList)
        Dim indexHand As Integer = -1
        If ParentDirectoryName = Path.GetStructurePath(Enu.StructureType.Ordinateur, "", "") Then
            ParentDirectoryName = ParentDirectoryName & "/"
        End If

        Dim parentDir As New System.IO.DirectoryInfo(ParentDirectoryName)
        ' Listing the parent itself is outside the per-folder Try, so an error here reaches the
        ' caller.
        Dim dirs() As System.IO.DirectoryInfo = parentDir.GetDirectories()

        For Each dirInfo As System.IO.DirectoryInfo In dirs
            Try
                ' Compares the whole attribute value, so only a folder whose attributes are
                ' exactly Hidden or exactly System is left out.
                If Not dirInfo.Attributes = System.IO.FileAttributes.Hidden AndAlso Not _
                dirInfo.Attributes = System.IO.FileAttributes.System Then
                    Dim subdirs() As System.IO.DirectoryInfo = dirInfo.GetDirectories()
                    Dim parentDirTemp() As String = {dirInfo.Name, dirInfo.FullName}
                    Dim curNode As DevExpress.XtraTreeList.Nodes.TreeListNode = tl.AppendNode(parentDirTemp, ParentNode)
                    curNode.ImageIndex = 0
                    curNode.SelectImageIndex = 0

                    ' Each matching sibling overwrites indexHand, so the last one wins. Example:
                    ' with ActivePath "D:\Site\Pages\a.ope", the child "D:\Site\Pages" matches and
                    ' is later expanded and focused.
                    If ActivePath.Contains(dirInfo.FullName) Then
                        indexHand = curNode.Id
                    End If

                    Dim dummyString() As String = {"Temp", "Temp"}
                    ' Subfolders give one placeholder; otherwise one placeholder is appended for
                    ' each matching file.
                    If Not subdirs.Length = 0 Then
                        Dim newNode As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeList1.AppendNode(dummyString, curNode)
                    Else
                        Dim files() As System.IO.FileInfo = dirInfo.GetFiles()
                        If Not files.Length = 0 Then
                            For Each fileInfo As System.IO.FileInfo In files
                                If Not IsSelectedFile(fileInfo.Extension) Then Continue For
                                Dim newNode As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeList1.AppendNode(dummyString, curNode)
                            Next
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        Next

        ' Focusing the node raises FocusedNodeChanged, which updates _SelectedNode and notifies
        ' listeners of the new path.
        If Not indexHand = -1 Then
            Dim nodeHand As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeList1.FindNodeByID(indexHand)
            nodeHand.Expanded = True
            TreeList1.FocusedNode = nodeHand
        End If

        ' In folder mode no file nodes are added, only folders.
        If _TypeDialog = TypeFileSystemDialog.FolderDialog Then Exit Sub

        ' File icons use the same fixed positions 8 and 1 as FillData.
        Dim fileInfos() As System.IO.FileInfo = parentDir.GetFiles()
        For Each fileInfo As System.IO.FileInfo In fileInfos
            If Not IsSelectedFile(fileInfo.Extension) Then Continue For
            Dim fileDir() As String = {fileInfo.Name, fileInfo.FullName}
            Dim curNode As DevExpress.XtraTreeList.Nodes.TreeListNode = tl.AppendNode(fileDir, ParentNode)
            'Gestion des images
            If String.Equals(fileInfo.Extension, ".ope") Then
                curNode.ImageIndex = 8
                curNode.SelectImageIndex = 8
            Else
                curNode.ImageIndex = 1
                curNode.SelectImageIndex = 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' True when the extension, with its leading dot (e.g. ".ope"), is in _ExtentList.
    ''' </summary>
    Private Function IsSelectedFile(ByVal [extension] As String) As Boolean
        Return ArrayExt.Contains(Of String, String)(_ExtentList, [extension])
    End Function
#End Region

#Region " --------------------------------------------------------------------- Evènements priv"

#Region " ----------------------------------------------------------------------- Evènements du TreeList1"
    ''' <summary>
    ''' Editable is switched on only around ShowEditor, so the editor opens through this timer and
    ''' not through the tree's own edit gestures.
    ''' </summary>
    Private Sub EditTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditTimer.Tick
        EditTimer.Stop()
        TreeList1.OptionsBehavior.Editable = True
        TreeList1.ShowEditor()
        TreeList1.OptionsBehavior.Editable = False
    End Sub
    ''' <summary>
    ''' Focuses the node under the mouse. Example: with a 500 ms double-click time the threshold is
    ''' 550 ms. A first click that changes focus resets _EditorTime through FocusedNodeChanged, so
    ''' elapsed is near 0 and nothing starts. A second click 2000 ms later exceeds 550 and starts
    ''' the 800 ms timer, and a double click within that time stops it.
    ''' </summary>
    Private Sub TreeList1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeList1.Click
        Me.EditTimer.Stop()
        Dim Treelist As DevExpress.XtraTreeList.TreeList = DirectCast(sender, DevExpress.XtraTreeList.TreeList)
        Dim pp As Point = Treelist.PointToClient(Control.MousePosition)
        Dim hi As DevExpress.XtraTreeList.TreeListHitInfo = Treelist.CalcHitInfo(pp)
        Treelist.FocusedNode = hi.Node
        If _SelectedNode Is Nothing Then Exit Sub
        Dim elapsedMS As Double = (Now.Ticks - _EditorTime.Ticks) / TimeSpan.TicksPerMillisecond
        Dim doubleClickTime As Double = SystemInformation.DoubleClickTime + 50
        If elapsedMS > doubleClickTime Then
            EditTimer.Interval = 800
            EditTimer.Start()
        End If
        _EditorTime = Now
    End Sub
    ''' <summary>
    ''' A first child whose path is "Temp" marks an unloaded folder; the placeholder is removed
    ''' before the real children are added.
    ''' </summary>
    Private Sub TreeList1_BeforeExpand(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.BeforeExpandEventArgs) Handles TreeList1.BeforeExpand
        If GetNodeFullPath(e.Node.Nodes(0)) = "Temp" Then
            e.Node.Nodes.Clear()
            TreeList1.BeginUnboundLoad()
            AddChildren(e.Node, GetNodeFullPath(e.Node), TreeList1)
            TreeList1.EndUnboundLoad()
        End If
    End Sub
    ''' <summary>
    ''' Raises BrilavikNodeDoubleClick whenever a node is selected; an unloaded folder is filled
    ''' first so listeners see its children.
    ''' </summary>
    Private Sub TreeList1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeList1.DoubleClick
        EditTimer.Stop()
        If _SelectedNode Is Nothing Then Exit Sub
        If Not _SelectedNode.HasChildren Then
            RaiseEvent BrilavikNodeDoubleClick(sender, e)
            Exit Sub
        End If

        If Not GetNodeFullPath(_SelectedNode.Nodes(0)) = "Temp" Then
            RaiseEvent BrilavikNodeDoubleClick(sender, e)
            Exit Sub
        End If
        _SelectedNode.Nodes.Clear()
        TreeList1.BeginUnboundLoad()
        AddChildren(_SelectedNode, GetNodeFullPath(_SelectedNode), TreeList1)
        TreeList1.EndUnboundLoad()
        RaiseEvent BrilavikNodeDoubleClick(sender, e)
    End Sub
    ''' <summary>
    ''' In folder mode every focused node reports its path. In file mode only files report a path
    ''' and folders report Nothing, so listeners get a non-null path only for items they can pick.
    ''' </summary>
    Private Sub TreeList1_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles TreeList1.FocusedNodeChanged
        _SelectedNode = e.Node
        _EditorTime = Now
        If e.Node Is Nothing Then
            _selectedNodeType = TypeNode.Folder
            EditTimer.Stop()
            RaiseEvent BrilavikSelectedPathChanged(sender, Nothing)
        Else
            Dim SelectedPath As String = GetNodeFullPath(_SelectedNode)
            If _TypeDialog = TypeFileSystemDialog.FolderDialog Then
                _selectedNodeType = TypeNode.Folder
                RaiseEvent BrilavikSelectedPathChanged(sender, SelectedPath)
                Exit Sub
            End If
            If Path.IsDirectory(SelectedPath) Then
                _selectedNodeType = TypeNode.Folder
                RaiseEvent BrilavikSelectedPathChanged(sender, Nothing)
            Else
                _selectedNodeType = TypeNode.File
                RaiseEvent BrilavikSelectedPathChanged(sender, SelectedPath)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies an edited name to disk. Renaming the configured local root is refused, with slashes
    ''' normalised to "/" before comparing. An unchanged or empty name is cancelled. A new path is
    ''' built from the parent folder and the new name. Existing targets cancel the edit; otherwise
    ''' MoveTo runs and the node's path column is updated. Only IOException is caught here.
    ''' </summary>
    Private Sub TreeList1_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CellValueChangedEventArgs) Handles TreeList1.CellValueChanged
        Try
            Dim oldPath, newName, newPath, parentFolder, oldExtension, newExtension As String

            oldPath = GetNodeFullPath(e.Node)
            newName = GetNodeName(e.Node)

            If Not ZenleTro.Tools.Common.GlobalConfiguration Is Nothing Then
                If Path.SlashConverter(oldPath, "/"c) = Path.SlashConverter(ZenleTro.Tools.Common.GlobalConfiguration.LocalRootPath, "/"c) Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0094, ModMsgBox.MsgBoxType.Critique, "")
                    TreeList1.CancelCurrentEdit()
                    Exit Sub
                End If
            End If

            ' Unchanged or empty names end the edit without touching disk.
            If newName.Equals(_OldNodeName) OrElse String.IsNullOrEmpty(newName) Then
                TreeList1.CancelCurrentEdit()
                Exit Sub
            End If
            parentFolder = Path.GetParentDirectory(oldPath)
            newPath = parentFolder & "\" & newName
            If _selectedNodeType = TypeNode.File Then
                ' The typed extension is lowercased before it is compared with the old one.
                newExtension = Path.GetFileExtention(newName).ToLower()
                oldExtension = Path.GetFileExtention(oldPath)

                ' No typed extension keeps the old one: renaming "index.ope" to "home" moves the
                ' file to "...\home.ope", while the node still shows "home".
                If String.IsNullOrEmpty(newExtension) Then
                    newPath = newPath + oldExtension
                Else
                    ' A different extension needs a Yes on the confirmation dialog; No cancels the
                    ' edit.
                    If Not newExtension = oldExtension Then
                        If ModMsgBoxRich.OEMsgBoxRich(ModMsgBoxRich.MsgBoxRichType.Confirm_YesNo, My.Resources.Text.Control._0113, My.Resources.Text.Question._0035, "", ZenleTro.Forms.FrmRichMsgBox.EnuRichMsgBoxImageType.Question, "", "", "") = ModMsgBoxRich.MsgBoxRichReturn.No Then
                            TreeList1.CancelCurrentEdit()
                            Exit Sub
                        End If
                    End If
                End If

                Dim tempFileInfo As New System.IO.FileInfo(newPath)
                If tempFileInfo.Exists Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0095, ModMsgBox.MsgBoxType.Info, "")
                    TreeList1.CancelCurrentEdit()
                    Exit Sub
                Else
                    Dim oldFileInfo As New System.IO.FileInfo(oldPath)
                    oldFileInfo.MoveTo(newPath)
                    SetNodeFullPath(e.Node, newPath)
                End If

                ' The new path is reported only when the renamed item is the kind this dialog
                ' picks.
                If _TypeDialog = TypeFileSystemDialog.FilesDialog Then
                    RaiseEvent BrilavikSelectedPathChanged(sender, newPath)
                End If
            Else
                Dim tempDirInfo As New System.IO.DirectoryInfo(newPath)
                If tempDirInfo.Exists Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0096, ModMsgBox.MsgBoxType.Info, "")
                    TreeList1.CancelCurrentEdit()
                    Exit Sub
                Else
                    Dim oldDirInfo As New System.IO.DirectoryInfo(oldPath)
                    oldDirInfo.MoveTo(newPath)
                    SetNodeFullPath(e.Node, newPath)
                End If
                If _TypeDialog = TypeFileSystemDialog.FolderDialog Then
                    RaiseEvent BrilavikSelectedPathChanged(sender, newPath)
                End If

            End If
        Catch ex As System.IO.IOException
            ZenleTro.OError.ShowUserError("00 0 0 05", "", "", "")
            TreeList1.CancelCurrentEdit()
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the name before editing for the unchanged-name check in CellValueChanged.
    ''' </summary>
    Private Sub TreeList1_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TreeList1.ShowingEditor
        _OldNodeName = GetNodeName(_SelectedNode)
    End Sub

#End Region
#End Region
    ''' <summary>
    ''' Creates a folder on disk under the selected node and appends it as a focused child. When
    ''' nothing is selected, or the node has no children (a file or an empty folder), the first root
    ''' is used. A collapsed folder still holding its placeholder keeps it first, so expanding it
    ''' later reloads from disk, new folder included.
    ''' </summary>
    Friend Sub CreateFolder()
        Dim newNode As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' Lets the appended node take focus, which raises FocusedNodeChanged.
        TreeList1.OptionsBehavior.AutoFocusNewNode = True
        If _SelectedNode Is Nothing OrElse _SelectedNode.FirstNode Is Nothing Then _SelectedNode = TreeList1.Nodes.Item(0)

        ' The folder name is chosen through SearchFolderName with the pattern "Nouveau dossier{0}"
        ' on a local connection to the parent path.
        Dim NewFolderName As String = Path.SearchFolderName("", New LocalConnection(ConnectionUsage.Work, GetNodeFullPath(_SelectedNode)), "Nouveau dossier{0}")
        Dim NewPath As String = Path.CombinePath(GetNodeFullPath(_SelectedNode), NewFolderName, "/"c)
        Try
            Dim dirInfo As System.IO.DirectoryInfo
            dirInfo = System.IO.Directory.CreateDirectory(NewPath)
            ' Both a failed check and an exception show the same error and return before the tree
            ' is changed.
            If Not dirInfo.Exists Then
                ZenleTro.OError.ShowUserError("01 4 1 04", "", "", "")
                Exit Sub
            End If
        Catch ex As Exception
            ZenleTro.OError.ShowUserError("01 4 1 04", "", "", "")
            Exit Sub
        End Try
        ' The stored path uses "\" separators, matching paths listed from disk.
        Dim parentDirTemp() As String = {NewFolderName, Path.SlashConverter(NewPath, "\"c)}
        TreeList1.BeginUnboundLoad()
        ' Appends under the parent by Id with image and selected-image index 0 and no state image.
        newNode = TreeList1.AppendNode(parentDirTemp, _SelectedNode.Id, 0, 0, -1)
        TreeList1.EndUnboundLoad()
        _SelectedNode = newNode
        TreeList1.FocusedNode = newNode
        newNode.Selected = True
    End Sub
#End Region


End Class
End Namespace
