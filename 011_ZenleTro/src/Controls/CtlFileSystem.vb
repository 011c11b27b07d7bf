' Shows a lazily loaded tree of folders and files in a DevExpress TreeList, rooted at one or more
' base paths, and reports the chosen path through SelectedPathChanged. SetBasePath fills
' _ListBasePath and calls ReloadNodes, whose FillData adds the roots and their first level of
' folders. A folder that may have content gets a placeholder child whose FullPath is "Temp";
' BeforeExpand or DoubleClick replaces that placeholder with real children through AddChildren.
' _TypeDialog decides whether matching files are listed and how a focused folder is reported, and
' _ExtentList filters files by extension. A slow second click on the focused node opens an
' in-place editor, and CellValueChanged renames the file or folder on disk.
Imports zenleTro.Forms
Imports zenleTro.Modules
Imports zenleTro.Tools
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList
Imports OEIO = zenleTro.IO
Imports zenleTro.WebSite.Config

Namespace Controls
Friend NotInheritable Class CtlFileSystem
    Inherits DevExpress.XtraEditors.XtraUserControl

    Public Enum TypeNode As Byte
        Folder
        File
    End Enum

    ''' <summary>
    ''' FolderDialog has value zero, and the code tests _TypeDialog as a Boolean elsewhere, so
    ''' FolderDialog alone hides file nodes while both other values list them.
    ''' </summary>
    Public Enum TypeFileSystemDialog
        FolderDialog
        FilesDialog
        OpeFile
    End Enum

    Public Enum TypeExtentFile
        None = -1
        All = 0
        zenleTro = 1
        OELicence = 2
        OEWebPage = 3
        Video = 10
        Image = 11
        Audio = 12
    End Enum

    Public Event SelectedPathChanged(sender As Object, newPath As String)
    Public Event NodeDoubleClick(sender As Object, e As System.EventArgs)
#Region "Declaration"
    ''' <summary>
    ''' Time of the last click or focus change on a node; TreeList_Click measures against it to tell
    ''' a slow second click, which starts a rename, from a double-click.
    ''' </summary>
    Private _EditorTime As Date = Now()
    Public WithEvents EditTimer As New Timer

    Private _OldNodeName As String
    ''' <summary>
    ''' Extensions, dot included, whose files are listed or make a folder expandable; the check in
    ''' IsSelectedFile is an exact, case-sensitive match.
    ''' </summary>
    Private _ExtentList As String() = {".ope"}
    ''' <summary>
    ''' Root paths shown at the top of the tree, each mapped to the image index of its root node; a
    ''' duplicate path makes Add throw.
    ''' </summary>
    Private _ListBasePath As New Dictionary(Of String, Integer)

#End Region

#Region "Initialize"
    Private _ActivePath As String
#End Region

    Private _TypeDialog As TypeFileSystemDialog
    Private _SelectedNode As TreeListNode

    Public Sub New()
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Registers only the default web site folder as root, with image index 0, and loads no nodes;
    ''' the tree stays empty until ReloadNodes or SetBasePath runs.
    ''' </summary>
    Public Sub New(typeDialog As TypeFileSystemDialog)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        _ListBasePath.Add(Path.GetStructurePath(Enu.StructureType.DefaultWebSiteFolder, "", ""), 0)
        _TypeDialog = typeDialog
    End Sub
    ''' <summary>
    ''' ActivePath is set before the tree is built so that later folder expansions can focus the
    ''' node on the way to currentPath.
    ''' </summary>
    Public Sub New(typeDialog As TypeFileSystemDialog, currentPath As String)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        ActivePath = currentPath
        _TypeDialog = typeDialog
        InitializeBasePath(currentPath)
    End Sub

    Friend Sub ReloadNodes()
        TreeList.Nodes.Clear()
        FillData()
    End Sub

    ''' <summary>
    ''' Rebuilds the roots for the given location and reloads the whole tree. Personnel and Temp add
    ''' no root, so they leave the tree empty.
    ''' </summary>
    Friend Sub SetBasePath(typBasePath As Enu.StructureType)
        Dim imgIndex As Integer
        _ListBasePath.Clear()
        Select Case typBasePath
            Case Enu.StructureType.Ordinateur
                ' Fixed drives get a hard-drive icon, removable or unknown drives a USB icon, and
                ' every other drive type is left out of the tree.
                Dim allDrives As System.IO.DriveInfo() = System.IO.DriveInfo.GetDrives
                For Each dInfo As System.IO.DriveInfo In allDrives
                    If dInfo.DriveType = System.IO.DriveType.Fixed Then
                        imgIndex = SkinsImages16.IndexByName("hard_drive.png")
                        _ListBasePath.Add(dInfo.RootDirectory.FullName, imgIndex)
                    ElseIf dInfo.DriveType = System.IO.DriveType.Removable Or dInfo.DriveType = System.IO.DriveType.Unknown Then
                        imgIndex = SkinsImages16.IndexByName("plug_usb.png")
                        _ListBasePath.Add(dInfo.RootDirectory.FullName, imgIndex)
                    End If
                Next
            Case Enu.StructureType.MyDocument
                imgIndex = SkinsImages16.IndexByName("cabinet.png")
                _ListBasePath.Add(Path.GetStructurePath(typBasePath, "", ""), imgIndex)
            Case Enu.StructureType.MyPictures
                imgIndex = SkinsImages16.IndexByName("photos.png")
                _ListBasePath.Add(Path.GetStructurePath(typBasePath, "", ""), imgIndex)
            Case Enu.StructureType.Bureau
                imgIndex = SkinsImages16.IndexByName("desktop.png")
                _ListBasePath.Add(Path.GetStructurePath(typBasePath, "", ""), imgIndex)
            Case Enu.StructureType.DefaultWebSiteFolder
                imgIndex = SkinsImages16.IndexByName("home.png")
                _ListBasePath.Add(Path.GetStructurePath(typBasePath, "", ""), imgIndex)
            Case Enu.StructureType.Personnel
            Case Enu.StructureType.Temp
        End Select
        ReloadNodes()
        ' _typBasePath is stored only after the reload, so TypBasePath reports the previous
        ' location while FillData runs.
        _typBasePath = typBasePath
    End Sub

    ''' <summary>
    ''' Picks the root set from the start of path; a path under none of the checked locations shows
    ''' every drive.
    ''' </summary>
    Friend Sub InitializeBasePath(path As String)

        If path.StartsWith(Tools.Path.GetStructurePath(Enu.StructureType.DefaultWebSiteFolder, "", "")) Then
            SetBasePath(Enu.StructureType.DefaultWebSiteFolder)
        ElseIf path.StartsWith(Tools.Path.GetStructurePath(Enu.StructureType.MyDocument, "", "")) Then
            SetBasePath(Enu.StructureType.DefaultWebSiteFolder)
        ElseIf path.StartsWith(Tools.Path.GetStructurePath(Enu.StructureType.MyPictures, "", "")) Then
            SetBasePath(Enu.StructureType.MyPictures)
        ElseIf path.StartsWith(Tools.Path.GetStructurePath(Enu.StructureType.Bureau, "", "")) Then
            SetBasePath(Enu.StructureType.DefaultWebSiteFolder)
        Else
            SetBasePath(Enu.StructureType.Ordinateur)
        End If
    End Sub

    ''' <summary>
    ''' Both readers go through the display text, so a node is found by its "ObjectName" and
    ''' "FullPath" columns, which AppendNode fills in that order from each two-item array.
    ''' </summary>
    Private Function GetNodeName(node As TreeListNode) As String
        Return node.GetDisplayText("ObjectName")
    End Function

    Private Function GetNodeFullPath(node As TreeListNode) As String
        Return node.GetDisplayText("FullPath")
    End Function
    Private Sub SetNodeFullPath(node As TreeListNode, value As String)
        node.SetValue("FullPath", value)
    End Sub

    Private Sub FillData()
        ' Each folder that may have content gets a child built from this array; BeforeExpand and
        ' DoubleClick recognise it by its "Temp" FullPath and replace it with real children.
        Dim nodeTemp() As String = {"Temp", "Temp"}, parentTemp As TreeListNode = Nothing

        Dim imgIndex As Integer = SkinsImages16.IndexByName("folder.png")

        TreeList.BeginUnboundLoad()
        For Each basePath As KeyValuePair(Of String, Integer) In _ListBasePath
            ' One root node per base path, named after the last part of that path and shown with
            ' the image index stored in _ListBasePath.
            Dim tempNode() As String = {Path.GetFileOrFolderName(basePath.Key, True), basePath.Key}
            parentTemp = TreeList.AppendNode(tempNode, CType(Nothing, TreeListNode))
            parentTemp.ImageIndex = basePath.Value
            parentTemp.SelectImageIndex = parentTemp.ImageIndex

            Dim dirInfo As New OEIO.DirectoryInfo(basePath.Key, False, True)
            If dirInfo.Exists(True, True) Then
                For Each rootDir As OEIO.DirectoryInfo In dirInfo.GetDirectories("*", System.IO.SearchOption.TopDirectoryOnly, True, True)
                    ' An exception on one folder only skips that folder, so a single unreadable
                    ' folder does not stop the rest of the listing.
                    Try
                        Select Case rootDir.Attributes
                            Case System.IO.FileAttributes.Archive, System.IO.FileAttributes.Compressed, System.IO.FileAttributes.Device,
                                 System.IO.FileAttributes.Encrypted, System.IO.FileAttributes.Hidden, System.IO.FileAttributes.Normal,
                                 System.IO.FileAttributes.NotContentIndexed, System.IO.FileAttributes.Offline, System.IO.FileAttributes.ReadOnly,
                                 System.IO.FileAttributes.ReparsePoint, System.IO.FileAttributes.SparseFile, System.IO.FileAttributes.System,
                                 System.IO.FileAttributes.Temporary
                                Continue For
                            Case Else
                        End Select
                        ' A folder whose subfolder list comes back Nothing is left out of the tree
                        ' altogether.
                        Dim subDirs As OEIO.DirectoryInfo() = rootDir.GetDirectories("*", System.IO.SearchOption.TopDirectoryOnly, False, False)
                        If subDirs Is Nothing Then Continue For
                        Dim parentNewdir() As String = {rootDir.Name(True, True), rootDir.FullName(True, True)}
                        Dim parentNode = TreeList.AppendNode(parentNewdir, parentTemp)
                        parentNode.ImageIndex = imgIndex
                        parentNode.SelectImageIndex = parentNode.ImageIndex

                        ' A folder with no subfolders gets a placeholder only when at least one of
                        ' its files matches _ExtentList, so an expand arrow appears only where
                        ' there is something to show; one match is enough, hence Exit For.
                        If subDirs.Length = 0 Then
                            Dim fInfos As OEIO.FileInfo() = rootDir.GetFiles("*", System.IO.SearchOption.TopDirectoryOnly, True, True)
                            If fInfos.Length = 0 Then Continue For
                            For Each fInfo As OEIO.FileInfo In fInfos
                                If IsSelectedFile(fInfo.Extension(True, True)) Then
                                    TreeList.AppendNode(nodeTemp, parentNode)
                                    Exit For
                                End If
                            Next
                        Else
                            TreeList.AppendNode(nodeTemp, parentNode)
                        End If
                    Catch ex As System.Exception
                    End Try
                Next

                ' Files at the top of the root are listed unless the dialog type is FolderDialog;
                ' .ope files get their own icon and any other matching file a plain document icon.
                If _TypeDialog Then
                    For Each fInfo As OEIO.FileInfo In dirInfo.GetFiles("*", System.IO.SearchOption.TopDirectoryOnly, True, True)
                        If IsSelectedFile(fInfo.Extension(True, True)) Then
                            Dim subFile() As String = {fInfo.Name(True, True), fInfo.FullName(True, True)}
                            Dim snode = TreeList.AppendNode(subFile, parentTemp)
                            If String.Equals(fInfo.Extension(True, True), ".ope") Then
                                snode.ImageIndex = SkinsImages16.IndexByName("__zenleTro.png")
                                snode.SelectImageIndex = snode.ImageIndex
                            Else
                                snode.ImageIndex = SkinsImages16.IndexByName("document_empty.png")
                                snode.SelectImageIndex = snode.ImageIndex
                            End If
                        End If
                    Next
                End If
                ' With a single root it is expanded at once, which fires BeforeExpand and loads
                ' its children; with several roots they stay collapsed.
                If _ListBasePath.Count = 1 Then parentTemp.Expanded = True
            End If
        Next


        TreeList.EndUnboundLoad()
    End Sub

    ''' <summary>
    ''' Lists the real children of parentNode after its placeholder is removed: subfolders first,
    ''' each with its own placeholder when it has subfolders or matching files, then the matching
    ''' files unless the dialog is a FolderDialog. This branch uses System.IO directly and not the
    ''' OEIO wrappers used by FillData.
    ''' </summary>
    Private Sub AddChildren(parentNode As TreeListNode, parentDirectoryName As String, tl As TreeList)
        Dim treeNodeFocused As Integer = -1
        Dim imgIndex As Integer = SkinsImages16.IndexByName("folder.png")

        ' When the folder is the Ordinateur structure path, a slash is added before it is listed.
        If parentDirectoryName = Path.GetStructurePath(Enu.StructureType.Ordinateur, "", "") Then
            parentDirectoryName += "/"
        End If
        Dim parentDir = New System.IO.DirectoryInfo(parentDirectoryName)
        For Each subDir As System.IO.DirectoryInfo In parentDir.GetDirectories
            Try
                If subDir.Attributes = System.IO.FileAttributes.Hidden OrElse subDir.Attributes = System.IO.FileAttributes.System Then
                    Continue For
                End If
                Dim subDirs As System.IO.DirectoryInfo() = subDir.GetDirectories
                Dim parentNewdir() As String = {subDir.Name, subDir.FullName}
                Dim childNode = tl.AppendNode(parentNewdir, parentNode)
                childNode.ImageIndex = imgIndex
                childNode.SelectImageIndex = childNode.ImageIndex

                ' A child whose full path occurs inside ActivePath is remembered; the last such
                ' child is expanded and focused below, which walks the tree one level at a time
                ' toward the active path.
                If ActivePath.Contains(subDir.FullName) Then
                    treeNodeFocused = childNode.Id
                End If

                Dim nodeTemp() As String = {"Temp", "Temp"}

                If subDirs.Length = 0 Then
                    Dim fInfos As System.IO.FileInfo() = subDir.GetFiles
                    If fInfos.Length = 0 Then Continue For
                    For Each fInfo As System.IO.FileInfo In fInfos

                        If IsSelectedFile(fInfo.Extension) Then
                            TreeList.AppendNode(nodeTemp, childNode)
                        End If

                    Next
                Else
                    TreeList.AppendNode(nodeTemp, childNode)
                End If
            Catch ex As System.Exception
            End Try
        Next

        ' The node is looked up by Id after the loop so that focusing and expanding happen only
        ' once, when every sibling already exists.
        If treeNodeFocused <> -1 Then
            Dim objNode = TreeList.FindNodeByID(treeNodeFocused)
            objNode.Expanded = True
            TreeList.FocusedNode = objNode
        End If

        If _TypeDialog Then
            For Each fInfo As System.IO.FileInfo In parentDir.GetFiles

                If IsSelectedFile(fInfo.Extension) Then
                    Try
                        Dim subFile() As String = {fInfo.Name, fInfo.FullName}
                        Dim snode = tl.AppendNode(subFile, parentNode)
                        If String.Equals(fInfo.Extension, ".ope") Then
                            snode.ImageIndex = SkinsImages16.IndexByName("__zenleTro.png")
                            snode.SelectImageIndex = snode.ImageIndex
                        Else
                            snode.ImageIndex = SkinsImages16.IndexByName("document_empty.png")
                            snode.SelectImageIndex = snode.ImageIndex
                        End If
                    Catch ex As System.Exception
                        ' An error while adding a file node is reported, and no further file nodes
                        ' are added for this folder.
                        OEBug.Capture(ex, True, True, "")
                        Exit For
                    End Try
                End If
            Next
        End If

    End Sub

    Private Function IsSelectedFile(extension As String) As Boolean
        Return _ExtentList.Contains(extension)
    End Function

    ''' <summary>
    ''' Editable is switched on only around ShowEditor, so the user cannot start an edit any other
    ''' way and the tree is read-only again once the editor is open.
    ''' </summary>
    Private Sub EditTimer_Tick(sender As Object, e As System.EventArgs) Handles EditTimer.Tick
        EditTimer.Stop()
        TreeList.OptionsBehavior.Editable = True
        TreeList.ShowEditor()
        TreeList.OptionsBehavior.Editable = False
    End Sub
    ''' <summary>
    ''' Focuses the node under the mouse and decides whether this click starts a rename. A click
    ''' that moves focus resets _EditorTime through TreeList_FocusedNodeChanged, so its delta is
    ''' near zero and no rename starts.
    ''' </summary>
    Private Sub TreeList_Click(sender As Object, e As EventArgs) Handles TreeList.Click
        EditTimer.Stop()
        Dim tl As TreeList = sender
        Dim pt As System.Drawing.Point = tl.PointToClient(System.Windows.Forms.Control.MousePosition)
        Dim hitInfo As TreeListHitInfo
        hitInfo = tl.CalcHitInfo(pt)
        tl.FocusedNode = hitInfo.Node
        _SelectedNode = tl.FocusedNode

        If _SelectedNode IsNot Nothing Then
            ' Milliseconds since the last click or focus change. With a system double-click time
            ' of 500 ms the limit is 550 ms, so a click on the focused node 700 ms after the last
            ' one starts the 800 ms EditTimer, while a click 300 ms later does not.
            Dim deltaTicks As Double = (Now().Ticks - _EditorTime.Ticks) / TimeSpan.TicksPerMillisecond
            Dim max As Double = SystemInformation.DoubleClickTime + 50

            If deltaTicks > max Then
                EditTimer.Interval = 800
                EditTimer.Start()
            End If
            _EditorTime = Now()
        End If
    End Sub
    ''' <summary>
    ''' Only the first child is checked: a "Temp" FullPath means the children were never loaded, so
    ''' the placeholder is cleared and AddChildren fills the node inside one unbound load.
    ''' </summary>
    Private Sub TreeList_BeforeExpand(sender As Object, e As DevExpress.XtraTreeList.BeforeExpandEventArgs) Handles TreeList.BeforeExpand
        If GetNodeFullPath(e.Node.Nodes(0)) = "Temp" Then
            e.Node.Nodes.Clear()
            TreeList.BeginUnboundLoad()
            AddChildren(e.Node, GetNodeFullPath(e.Node), TreeList)
            TreeList.EndUnboundLoad()
        End If
    End Sub

    ''' <summary>
    ''' Stopping EditTimer first keeps the first click of a double-click from opening the rename
    ''' editor. A leaf or an already loaded folder raises NodeDoubleClick at once, while a folder
    ''' still holding its placeholder has its children loaded first.
    ''' </summary>
    Private Sub TreeList_DoubleClick(sender As Object, e As EventArgs) Handles TreeList.DoubleClick
        EditTimer.Stop()

        If _SelectedNode IsNot Nothing Then
            If Not _SelectedNode.HasChildren Then
                RaiseEvent NodeDoubleClick(sender, e)
            Else
                If GetNodeFullPath(_SelectedNode.Nodes(0)) <> "Temp" Then
                    RaiseEvent NodeDoubleClick(sender, e)
                Else
                    _SelectedNode.Nodes.Clear()
                    TreeList.BeginUnboundLoad()
                    AddChildren(_SelectedNode, GetNodeFullPath(_SelectedNode), TreeList)
                    TreeList.EndUnboundLoad()
                    RaiseEvent NodeDoubleClick(sender, e)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets _EditorTime so that the click which moves focus cannot start a rename; losing focus
    ''' reports a folder with a Nothing path.
    ''' </summary>
    Private Sub TreeList_FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs) Handles TreeList.FocusedNodeChanged
        _SelectedNode = e.Node
        _EditorTime = Now()
        If e.Node Is Nothing Then
            _selectedNodeType = TypeNode.Folder
            EditTimer.Stop()
            RaiseEvent SelectedPathChanged(sender, Nothing)
        Else
            Dim newPath As String = GetNodeFullPath(_SelectedNode)
            RaiseSelectedPathChanged(newPath)
        End If
    End Sub

    ''' <summary>
    ''' An existing file is always reported as a file. For a folder, an OpeFile dialog reports the
    ''' folder's single .ope file, or Nothing when it has none or several, and a FolderDialog
    ''' reports the folder itself; a FilesDialog raises nothing for a folder.
    ''' </summary>
    Private Sub RaiseSelectedPathChanged(newPath As String)
        If OEIO.File.Exists(newPath, True, True) = OESuccess.Yes Then
            _selectedNodeType = TypeNode.File
            RaiseEvent SelectedPathChanged(Me, newPath)
        ElseIf OEIO.Directory.Exists(newPath, True, True) = OESuccess.Yes Then
            If _TypeDialog = TypeFileSystemDialog.OpeFile Then
                Dim dirInfo As New OEIO.DirectoryInfo(newPath, True, True)
                Dim files = dirInfo.GetFiles("*.ope", System.IO.SearchOption.TopDirectoryOnly, False, False)
                If files.Length = 1 Then
                    RaiseEvent SelectedPathChanged(Me, files(0).FullName(True, True))
                Else
                    RaiseEvent SelectedPathChanged(Me, Nothing)
                End If
            ElseIf _TypeDialog = TypeFileSystemDialog.FolderDialog Then
                _selectedNodeType = TypeNode.Folder
                RaiseEvent SelectedPathChanged(Me, newPath)
            End If
        End If

    End Sub

    Private _selectedNodeType As TypeNode

    ''' <summary>
    ''' Carries out an in-place rename on disk and updates the node's FullPath. Renaming the
    ''' configured local root is refused, and an unchanged or empty name cancels the edit.
    ''' </summary>
    Private Sub TreeList_CellValueChanged(sender As Object, e As DevExpress.XtraTreeList.CellValueChangedEventArgs) Handles TreeList.CellValueChanged
        Try
            Dim oldPath As String = GetNodeFullPath(e.Node)
            Dim name As String = GetNodeName(e.Node)

            If Common.GlobalConfiguration IsNot Nothing AndAlso Path.SlashConverter(oldPath, "/"c) = Path.SlashConverter(Common.GlobalConfiguration.LocalRootPath, "/"c) Then
                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0094, ModMsgBox.MsgBoxType.Critique, "")
                TreeList.CancelCurrentEdit()
                Exit Sub
            End If

            If name.Equals(_OldNodeName) OrElse String.IsNullOrEmpty(name) Then
                TreeList.CancelCurrentEdit()
                Exit Sub
            End If
            ' The new path keeps the old parent folder and joins it with a backslash, so only the
            ' last part of the path changes.
            Dim newPath As String = Path.GetParentDirectory(oldPath) & "\" & name
            ' For a file with no extension in the new name, the old extension is added back, so
            ' "report" for a file with the .ope extension becomes "report.ope". A different
            ' extension needs the user to confirm, and a No cancels the edit.
            If _selectedNodeType = TypeNode.File Then
                Dim tempFile As String = Path.GetFileExtention(name).ToLower
                Dim oldFile As String = Path.GetFileExtention(oldPath)
                If String.IsNullOrEmpty(tempFile) Then
                    newPath += oldFile
                ElseIf tempFile <> oldFile Then
                    If ModMsgBoxRich.OEMsgBoxRich(ModMsgBoxRich.MsgBoxRichType.ConfirmYesNo, My.Resources.Text.Control._0113, My.Resources.Text.Question._0035, "", FrmRichMsgBox.EnuRichMsgBoxImageType.Question, "", "", "") = ModMsgBoxRich.MsgBoxRichReturn.No Then
                        TreeList.CancelCurrentEdit()
                        Exit Sub
                    End If
                End If
                Dim fil As New System.IO.FileInfo(newPath)

                ' An existing file or folder with the new name cancels the edit without moving
                ' anything.
                If fil.Exists Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0095, ModMsgBox.MsgBoxType.Info, "")
                    TreeList.CancelCurrentEdit()
                    Exit Sub
                Else
                    Dim objFil As New System.IO.FileInfo(oldPath)
                    objFil.MoveTo(newPath)
                    SetNodeFullPath(e.Node, newPath)
                End If
            Else
                Dim flder As New System.IO.DirectoryInfo(newPath)

                If flder.Exists Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0096, ModMsgBox.MsgBoxType.Info, "")
                    TreeList.CancelCurrentEdit()
                    Exit Sub
                Else
                    Dim objdir As New System.IO.DirectoryInfo(oldPath)
                    objdir.MoveTo(newPath)
                    SetNodeFullPath(e.Node, newPath)
                End If
            End If
            ' Reports the renamed path so listeners see the new name at once.
            RaiseSelectedPathChanged(newPath)

        Catch ex As System.IO.IOException
            ' Only IO errors are caught here; they show an error to the user and undo the edit in
            ' the tree.
            Call OError.ShowUserError("00 0 0 05", "", "", "")
            TreeList.CancelCurrentEdit()
        End Try

    End Sub

    ''' <summary>
    ''' Stores the name before editing so that CellValueChanged can tell an unchanged name and
    ''' cancel.
    ''' </summary>
    Private Sub TreeList1_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TreeList.ShowingEditor
        _OldNodeName = GetNodeName(_SelectedNode)
    End Sub

    Private _typBasePath As Enu.StructureType
    Friend ReadOnly Property SelectedNodeType As TypeNode
        Get
            Return _selectedNodeType
        End Get
    End Property

    Friend ReadOnly Property TypBasePath As Enu.StructureType
        Get
            Return _typBasePath
        End Get
    End Property

    ''' <summary>
    ''' Never returns Nothing, so the Contains test in AddChildren works even when no path was
    ''' given.
    ''' </summary>
    Friend Property ActivePath() As String
        Get
            If _ActivePath Is Nothing Then _ActivePath = ""
            Return _ActivePath
        End Get
        Set(value As String)
            _ActivePath = value
        End Set
    End Property

    ''' <summary>
    ''' A new list takes effect at the next ReloadNodes or folder expansion; nodes already loaded
    ''' are not filtered again.
    ''' </summary>
    Friend WriteOnly Property ExtentList() As String()
        Set(value As String())
            _ExtentList = value
        End Set
    End Property

    Friend Property TypeDialog() As TypeFileSystemDialog
        Get
            Return _TypeDialog
        End Get
        Set(value As TypeFileSystemDialog)
            _TypeDialog = value
        End Set
    End Property
    ''' <summary>
    ''' Empty string when no node is selected, otherwise the FullPath of the selected node, which
    ''' may be a folder or a file.
    ''' </summary>
    Friend ReadOnly Property FullSelectedPath As String
        Get
            If _SelectedNode Is Nothing Then Return ""
            Return GetNodeFullPath(_SelectedNode)
        End Get
    End Property

    ''' <summary>
    ''' Creates a folder on disk under the selected node, or under the first root when nothing is
    ''' selected, then adds its node and focuses it. Path.SearchFolderName is asked for a name from
    ''' the pattern "Nouveau dossier{0}", based on the parent's content.
    ''' </summary>
    Friend Sub CreateFolder()
        TreeList.OptionsNavigation.AutoFocusNewNode = True
        If _SelectedNode Is Nothing Then _SelectedNode = TreeList.Nodes(0)
        Dim newfolder As String = Path.SearchFolderName("", New WebSite.Connection.LocalConnection(ConnectionUsage.Work, GetNodeFullPath(_SelectedNode)), "Nouveau dossier{0}")
        Dim folderName As String = Path.CombinePath(GetNodeFullPath(_SelectedNode), newfolder, "/"c)
        Try
            ' A folder that cannot be created, or that does not exist afterwards, shows an error
            ' and adds no node.
            Dim folder = System.IO.Directory.CreateDirectory(folderName)
            If Not folder.Exists Then
                OError.ShowUserError("01 4 1 04", "", "", "")
                Exit Sub
            End If
        Catch ex As Exception
            OError.ShowUserError("01 4 1 04", "", "", "")
            Exit Sub
        End Try


        ' The node's FullPath gets backslashes, matching the separators used elsewhere in the
        ' tree, though the folder was created with a forward-slash path.
        Dim newNode() As String = {newfolder, Path.SlashConverter(folderName, "\"c)}

        TreeList.BeginUnboundLoad()
        ' The new node is added under the selected node with image indices 0; AutoFocusNewNode,
        ' set above, together with the explicit focus makes it the current node at once.
        Dim objnode = TreeList.AppendNode(newNode, _SelectedNode.Id, 0, 0, -1)
        TreeList.EndUnboundLoad()
        _SelectedNode = objnode
        TreeList.FocusedNode = objnode
        objnode.Selected = True
    End Sub

    Private Sub TreeList_GetStateImage(sender As Object, e As GetStateImageEventArgs) Handles TreeList.GetStateImage
    End Sub
End Class
End Namespace
