' Lists the upload temp folder and a backup folder as a checkable tree, lets the user exclude
' folders or files, and deletes the excluded ones from disk when OK is pressed. The constructor
' builds the tree once. AppendAllTreeNode adds one root per folder that exists, and
' CreateTreeNodeFolder walks the directories, storing a NodeData in each node's Tag and adding
' file sizes upward. Toggling the Add cell pushes the flag down to every descendant and, when
' including, up to every ancestor; RecalcSizeRecursive then recomputes folder totals from checked
' files only. On OK, RemoveUnSelected deletes every unchecked subtree, and the dialog result is
' Cancel when both folders end up empty.
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Namespace Forms
Friend NotInheritable Class FrmUploadFileManager
    Inherits OEXtraForm

    ''' <summary>
    ''' Payload kept in each node's Tag. The size column shows FormatedSize, which is rebuilt
    ''' whenever Size is set, so the stored number and the displayed text stay in step.
    ''' </summary>
    Private Class NodeData
        ''' <summary>
        ''' Used for roots and folders. Size starts at zero and FormatedSize stays Nothing until the
        ''' Size setter runs, so the size cell starts empty.
        ''' </summary>
        Sub New(nodeType As EnuNodeType, name As String, path As String)
            Me._NodeType = nodeType
            Me._Name = name
            Me._Path = path
        End Sub
        ''' <summary>
        ''' Used for files. The size is formatted at once, so a file node shows its size as soon as
        ''' it is appended.
        ''' </summary>
        Sub New(nodeType As EnuNodeType, name As String, path As String, size As Long)
            Me._NodeType = nodeType
            Me._Name = name
            Me._Path = path
            Me._Size = size
            Me._FormatedSize = Tools.Various.FormatBytes(size)
        End Sub

        Public ReadOnly Property NodeType As EnuNodeType
        Public ReadOnly Property Path As String
        Public ReadOnly Property Name As String
        Public Property Size As Long
            Get
                Return _Size
            End Get
            Set(value As Long)
                ' Because setting Size reformats the text, callers can use += or -= and then read
                ' FormatedSize directly.
                _Size = value
                _FormatedSize = Tools.Various.FormatBytes(Size)
            End Set
        End Property
        Private _Size As Long

        Public ReadOnly Property FormatedSize As String
            Get
                Return _FormatedSize
            End Get
        End Property
        Private _FormatedSize As String
    End Class

    ''' <summary>
    ''' GetSelectImage maps these four values to image indexes 0 to 3, and CustomDrawNodeCell draws
    ''' the two root kinds in bold.
    ''' </summary>
    Private Enum EnuNodeType
        RootSite = 0
        RootBackup = 1
        Folder = 10
        File = 11
    End Enum


    ''' <summary>
    ''' Holds path to temporary folder
    ''' </summary>
    ''' <remarks></remarks>
    Private _RootSiteFolder As OEIO.DirectoryInfo

    ''' <summary>
    ''' Holds path to backup temporary folder
    ''' </summary>
    ''' <remarks></remarks>
    Private _RootBackupFolder As OEIO.DirectoryInfo

    ''' <summary>
    ''' Column Size
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ColSize As String = "Size"

    ''' <summary>
    ''' Column add
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ColAdd As String = "Add"

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _RootSiteFolder = New OEIO.DirectoryInfo(Tools.Common.Upload_TempDirectoryPath, True, True)
        ' The backup root is the "Backup" subfolder of the backup temp path. The tree is built
        ' once here; nothing in this form rebuilds it later.
        _RootBackupFolder = New OEIO.DirectoryInfo(OEIO.Path.Combine(Tools.Common.Upload_TempDirectoryBackupPath, "Backup", True, True), True, True)

        AppendAllTreeNode()

    End Sub

    ''' <summary>
    ''' A root whose folder is missing on disk gets no node. Only the site root starts expanded.
    ''' BeginUpdate and EndUpdate make the whole build redraw once.
    ''' </summary>
    Private Sub AppendAllTreeNode()
        Me.TL_Manager.BeginUpdate()
        TL_Manager.ClearNodes()

        ' SiteTempFolder
        If _RootSiteFolder.Exists(True, True) Then
            Dim RootNode As TreeListNode = AppendTreeNode(Nothing, New NodeData(EnuNodeType.RootSite,
                                                                                My.Resources.Text.Control._0323,
                                                                                _RootSiteFolder.FullName(True, True)))
            ' Passing False hides every subfolder named exactly "Backup" at any depth under the
            ' site root, because the flag is passed down through the recursion.
            CreateTreeNodeFolder(RootNode, _RootSiteFolder, False)
            RootNode.Expanded = True
        End If

        ' SiteBackupTempFolder
        If _RootBackupFolder.Exists(True, True) Then
            Dim RootNode As TreeListNode = AppendTreeNode(Nothing, New NodeData(EnuNodeType.RootBackup,
                                                                                My.Resources.Text.Control._0324,
                                                                                _RootBackupFolder.FullName(True, True)))
            CreateTreeNodeFolder(RootNode, _RootBackupFolder, True)
        End If

        Me.TL_Manager.EndUpdate()
    End Sub

    ''' <summary>
    ''' Adds a node for each subfolder, recursing into it, then a node for each file. Each call adds
    ''' its own files' total to parentNode and all of its ancestors. As a result, every folder's
    ''' Size ends up as the sum of all files beneath it. Example: folder A holds a 100-byte file and
    ''' subfolder B, which holds a 50-byte file. B's call adds 50 to B, A and the root; A's call
    ''' adds 100 to A and the root. A shows 150.
    ''' </summary>
    Private Sub CreateTreeNodeFolder(ByVal parentNode As TreeListNode, ByVal rootFolder As OEIO.DirectoryInfo, ByVal DisplayBackup As Boolean)
        Dim TotalFolderLength As Long = 0L

        ' Create folders
        For Each Folder As OEIO.DirectoryInfo In rootFolder.GetDirectories("*", System.IO.SearchOption.TopDirectoryOnly, True, True)
            If Not DisplayBackup AndAlso Folder.Name(True, True).Equals("Backup") Then Continue For
            Dim NodeFolder As New NodeData(EnuNodeType.Folder, Folder.Name(True, True), Folder.FullName(True, True))
            Dim NodeParent As TreeListNode = AppendTreeNode(parentNode, NodeFolder)
            CreateTreeNodeFolder(NodeParent, Folder, DisplayBackup)
            ' This is read after the recursive call has filled in the subfolder's Size, so it is
            ' that subfolder's whole subtree total. A subtree holding only zero-byte files counts
            ' as 0.
            TotalFolderLength += NodeFolder.Size
        Next

        ' Create files
        Dim TotalFilesLength As Long = 0L
        For Each File As OEIO.FileInfo In rootFolder.GetFiles("*", System.IO.SearchOption.TopDirectoryOnly, True, True)
            ' Every file node starts checked, because AppendTreeNode sets the Add column to True.
            AppendTreeNode(parentNode, New NodeData(EnuNodeType.File, File.Name(True, True), File.FullName(True, True), File.Length(True, True)))
            TotalFilesLength += File.Length(True, True)
        Next

        ' Update length of file recursively up
        UpdateRecursiveFolderLength(1, parentNode, TotalFilesLength)

        ' Hide entire node if there is no content
        If TotalFilesLength = 0L And TotalFolderLength = 0L Then parentNode.Visible = False
    End Sub


    ''' <summary>
    ''' Mode 1 adds the length and any other mode subtracts it. The walk goes from the given node up
    ''' to the root, rewriting each Size cell on the way. A Nothing node does nothing.
    ''' </summary>
    Private Sub UpdateRecursiveFolderLength(ByVal mode As Integer, ByVal parentNode As TreeListNode, ByVal length As Long)
        ' Update length of file recursively up
        If parentNode Is Nothing = False Then
            ' Every node built by AppendTreeNode carries a NodeData, so this implicit cast reads
            ' the folder's running total.
            Dim folderData As NodeData = parentNode.Tag
            If mode = 1 Then
                folderData.Size += length
            Else
                folderData.Size -= length
            End If
            parentNode.Item(ColSize) = folderData.FormatedSize
            If Not parentNode.ParentNode Is Nothing Then UpdateRecursiveFolderLength(mode, parentNode.ParentNode, length)
        End If
    End Sub

    ''' <summary>
    ''' The value array must follow the column order: name, size text, then the Add flag. Every new
    ''' node is therefore included for upload by default.
    ''' </summary>
    Private Function AppendTreeNode(ByVal parentNode As TreeListNode, ByVal data As NodeData) As TreeListNode
        ' Append new node with ColAdd = Checked = true
        Dim NewNode As TreeListNode = TL_Manager.AppendNode(New Object() {data.Name, data.FormatedSize, True}, parentNode)
        NewNode.Tag = data
        Return NewNode
    End Function

    ''' <summary>
    ''' Nodes without a Tag keep the default image.
    ''' </summary>
    Private Sub TreeList_GetSelectImage(ByVal sender As Object, ByVal e As GetSelectImageEventArgs) Handles TL_Manager.GetSelectImage
        ' Set tree node image
        If e.Node.Tag Is Nothing Then Exit Sub
        Select Case CType(e.Node.Tag, NodeData).NodeType
            Case EnuNodeType.RootSite
                e.NodeImageIndex = 0
            Case EnuNodeType.RootBackup
                e.NodeImageIndex = 1
            Case EnuNodeType.Folder
                e.NodeImageIndex = 2
            Case EnuNodeType.File
                e.NodeImageIndex = 3
        End Select
    End Sub

    ''' <summary>
    ''' The bold font is applied to every cell of the two root rows.
    ''' </summary>
    Private Sub TL_Manager_CustomDrawNodeCell(ByVal sender As Object, ByVal e As CustomDrawNodeCellEventArgs) Handles TL_Manager.CustomDrawNodeCell
        Select Case CType(e.Node.Tag, NodeData).NodeType
            Case EnuNodeType.RootSite, EnuNodeType.RootBackup
                e.Appearance.Font = New Font(e.Appearance.Font, FontStyle.Bold)
        End Select
    End Sub


    ''' <summary>
    ''' Sets Add on every descendant. Including also makes nodes hidden for being empty visible
    ''' again. Children are called with markParents False, so ancestors are marked only once,
    ''' starting from the node the user changed. Excluding never touches ancestors.
    ''' </summary>
    Private Sub MarkNodesRecursive(ByVal node As TreeListNode, ByVal include As Boolean, Optional ByVal markParents As Boolean = True)
        ' Update ColAdd flag on children
        For Each SubNode As TreeListNode In node.Nodes
            SubNode.Item(ColAdd) = include
            If include Then SubNode.Visible = True
            MarkNodesRecursive(SubNode, include, False)
        Next
        ' Update ColAdd flag on parents
        If markParents And include Then MarkParentNodesRecursive(node)
    End Sub

    ''' <summary>
    ''' Checking every ancestor matters because RemoveUnSelected deletes the whole subtree of any
    ''' unchecked node. Without it, an included file under an unchecked folder would still be
    ''' deleted.
    ''' </summary>
    Private Sub MarkParentNodesRecursive(ByVal node As TreeListNode)
        ' Update ColAdd flag up to root
        If node.ParentNode Is Nothing = False Then
            node.ParentNode.Item(ColAdd) = True
            MarkParentNodesRecursive(node.ParentNode)
        End If
    End Sub

    ''' <summary>
    ''' Iterate all nodes recursive and recalc folder length depending on files 
    ''' </summary>
    ''' <param name="node"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RecalcSizeRecursive(Optional ByVal node As TreeListNode = Nothing) As Integer
        Dim TotalLength As Integer = 0

        ' Process nodes recursive and update length
        If node Is Nothing Then
            ' With no node given, only visible roots are summed; a hidden root keeps its old size.
            For Each RootNode As TreeListNode In TL_Manager.Nodes
                If RootNode.Visible Then
                    TotalLength += RecalcSizeRecursive(RootNode)
                End If
            Next
            Return TotalLength
        End If

        ' A leaf is a file or an empty folder. It contributes its Size only while checked; an
        ' unchecked leaf returns 0, and an empty folder's Size is 0 anyway.
        If node.Nodes Is Nothing OrElse node.Nodes.Count = 0 Then
            ' LEAF NODE
            ' It's file --> determine whether size is included in new size
            If CBool(node.Item(ColAdd)) AndAlso TypeOf node.Tag Is NodeData Then
                Return CType(node.Tag, NodeData).Size
            End If
        Else
            ' BRANCH NODE
            For Each SubNode As TreeListNode In node.Nodes
                ' Each folder's Size is overwritten with the total of its included files, so the
                ' column shows what will be kept. Example: a folder holds 100-byte and 50-byte
                ' files; unchecking the 50-byte file makes the folder show 100.
                TotalLength += RecalcSizeRecursive(SubNode)
            Next
            ' Update length
            CType(node.Tag, NodeData).Size = TotalLength
            node.Item(ColSize) = CType(node.Tag, NodeData).FormatedSize
        End If
        Return TotalLength
    End Function

    ''' <summary>
    ''' If any deletion fails, the handler returns before setting DialogResult, so the dialog stays
    ''' open. Deletions done before the failure are not undone.
    ''' </summary>
    Private Sub Btn_ok_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_ok.Click
        ' Iterate over all root nodes and remove all unselected folders and files
        For Each RootNode As TreeListNode In TL_Manager.Nodes
            If RootNode.Visible AndAlso RemoveUnSelected(RootNode) = False Then Exit Sub
        Next

        ' Only top-level entries are counted, so a folder that holds nothing but empty subfolders
        ' still leads to OK.
        If (CountFolderChildsFilesAndFolders(_RootSiteFolder) = 0 And CountFolderChildsFilesAndFolders(_RootBackupFolder) = 0) Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

    ''' <summary>
    ''' A folder missing on disk counts as empty.
    ''' </summary>
    Private Function CountFolderChildsFilesAndFolders(folder As OEIO.DirectoryInfo) As Integer
        If folder.Exists(True, True) Then
            Return folder.GetFiles("*", System.IO.SearchOption.TopDirectoryOnly, True, True).Length + folder.GetDirectories("*", System.IO.SearchOption.TopDirectoryOnly, True, True).Length
        End If
        Return 0
    End Function

    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub


    ''' <summary>
    ''' The new value is written to Add right away, because the cell keeps its old value until this
    ''' handler returns and the recursive marking and recalculation must see the new state. The
    ''' update and sort brackets keep the tree from redrawing or resorting partway through.
    ''' </summary>
    Private Sub TL_Manager_CellValueChanging(ByVal sender As Object, ByVal e As CellValueChangedEventArgs) Handles TL_Manager.CellValueChanging
        Dim size As Long = CType(e.Node.Tag, NodeData).Size
        Me.TL_Manager.BeginUpdate()
        Me.TL_Manager.BeginSort()

        ' Set include flag of element --> (e.Node.Items(col.FieldName) is going to be changed after
        ' this proc is finished. Therefore use e.Value
        e.Node.Item(ColAdd) = e.Value

        ' The two branches differ only in the flag. Either way, every visible size is then
        ' recomputed from scratch rather than adjusted.
        If e.Value = True Then
            ' Including items
            MarkNodesRecursive(e.Node, True, True)
            RecalcSizeRecursive()
        Else
            ' Excluding items
            MarkNodesRecursive(e.Node, False, True)
            RecalcSizeRecursive()
        End If

        Me.TL_Manager.EndSort()
        Me.TL_Manager.EndUpdate()
    End Sub


    ''' <summary>
    ''' Remove folders recursively from upload
    ''' </summary>
    ''' <param name="node"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Remove(ByVal node As TreeListNode) As Boolean

        ' Deletes what the node stands for on disk. A folder is deleted with its contents in one
        ' call and a file on its own. For a root, only the children are removed and the root
        ' folder itself is kept. The tree nodes are not removed.
        Dim data As NodeData = node.Tag

        ' Remove files and folders according to node type
        Select Case data.NodeType
            Case EnuNodeType.RootSite, EnuNodeType.RootBackup
                ' Remove child nodes
                For Each SubNode As TreeListNode In node.Nodes
                    ' The first failure stops the loop and is passed up to the caller.
                    If Remove(SubNode) = False Then Return False
                Next

            Case EnuNodeType.Folder
                ' Any result other than OESuccess.Yes counts as failure.
                If OEIO.Directory.Delete(data.Path, True, True, True) = OESuccess.Yes Then
                Else
                    Return False
                End If

            Case EnuNodeType.File
                If OEIO.File.Delete(data.Path, True, True) = OESuccess.Yes Then
                Else
                    Return False
                End If
        End Select

        Return True
    End Function


    ''' <summary>
    ''' Remove folders recursively from upload
    ''' </summary>
    ''' <param name="node"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RemoveUnSelected(ByVal node As TreeListNode) As Boolean
        ' Remove check root
        If node.Item(ColAdd) = False Then
            ' Remove unselected node for upload
            If Remove(node) = False Then Return False
        Else
            ' Add child nodes in loop
            For Each SubNode As TreeListNode In node.Nodes
                ' An unchecked node has its whole subtree removed through Remove; a checked node
                ' is searched for unchecked descendants. This includes nodes hidden for being
                ' empty.
                If RemoveUnSelected(SubNode) = False Then Return False
            Next
        End If
        ' True means every deletion reached in this subtree succeeded.
        Return True
    End Function

End Class
End Namespace
