' Shows the site's file map in a tree list with each entry's lock state, and lets an administrator
' release locks held by the current user or switch the project-wide lock. LoadModeExclusive must
' run first: it caches the two icon byte arrays, takes the file map from FrmAdmin, reads the
' project lock and builds the tree. Clicking the unlock cell of an owned lock calls Unlock on the
' lock configuration and sets the change flag. SaveTabModeExclusive later writes that
' configuration back inside a begin/end block and clears the flag.
Imports ZenleTro.Tools.Common
Imports ZenleTro.Tools.Enu
Imports ZenleTro.WebSite.Config.Lock
Imports ZenleTro.WebSite.Config.Lock.LockContent
Imports ZenleTro.Tools
Imports ZenleTro.Modules.ModMsgBox

Namespace Controls
Friend NotInheritable Class CtlAdminLockFiles
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' Image bytes for the UnLock column. The click handler tests a cell with Equals, which on
    ''' arrays compares references, so a cell must hold this same array instance to count as
    ''' unlockable.
    ''' </summary>
    Private _IconEmpty() As Byte
    Private _IconUnLock() As Byte
    Private m_LockConfig As LockConfig
    ''' <summary>
    ''' Set when a lock is released in the tree and cleared only after a full successful save.
    ''' </summary>
    Private _TabModeExclusiveChange As Boolean
    ''' <summary>
    ''' Mirrors the project lock, and decides both the button caption and whether a click locks or
    ''' unlocks.
    ''' </summary>
    Private _IsProjectLock As Boolean
    Private _FileList As WebSite.SiteMap.FilesMap

    '<Variables publiques du contrôle>
    Friend Property TabModeExclusiveChange() As Boolean
        Get
            Return _TabModeExclusiveChange
        End Get
        Set(ByVal value As Boolean)
            _TabModeExclusiveChange = value
        End Set
    End Property
    Friend Property LockConfig() As LockConfig
        Get
            Dim _LockConfigConn As New WebSite.Config.Lock.LockConfigConn(LocalRootPath)
            ' In team work, the lock configuration file is first moved from the work connection
            ' into LocalRootPath. If that fails, an error is shown and the control is disposed.
            If WorkType = WebSite.Config.WorkType.TeamWork Then
                If Not WorkingSystem.WorkConnection.MoveConfigFile(StructureType.ConfigLock, LocalRootPath, WebSite.Connection.BrilavikConnection.ActionDirection.FromWorkConnection) Then
                    OError.ShowUserError("01 5 3 01", "", "", "")
                    Me.Dispose()
                End If
            End If
            ' Every read opens the configuration again and replaces m_LockConfig. The save
            ' therefore writes whatever was last read here or assigned through the setter.
            m_LockConfig = _LockConfigConn.Open()
            Return m_LockConfig
        End Get
        Set(ByVal value As LockConfig)
            m_LockConfig = value
        End Set
    End Property
    '<!-- Method LoadModeExclusive -->
    Friend Sub LoadModeExclusive()
        ' IconCollection images 1 and 4 are converted once. CreateNode and the click handler reuse
        ' these exact arrays.
        _IconEmpty = Tools.Picture.ImageToByteArray(IconCollection.Images(1))
        _IconUnLock = Tools.Picture.ImageToByteArray(IconCollection.Images(4))
        If Not FrmAdmin Is Nothing Then
            _FileList = FrmAdmin.FileList
        Else
            OEMsgBox("Attention ce control ne fonctionne que sur le frmadmin", MsgBoxType.Critique, "")
        End If
        ' Only the IsLock flag of the project lock is kept.
        If WorkingSystem.WorkConnection.IsLockConfig(StructureType.ProjectLock).IsLock Then
            _IsProjectLock = True
        Else
            _IsProjectLock = False
        End If
        InitBtnLockProject()
        FillTreeListModeExclusiveRightData()
    End Sub
    '<!-- Method SaveTabModeExclusive -->
    Friend Function SaveTabModeExclusive() As Boolean
        ' Nothing was read or assigned, so there is nothing to write and the save counts as
        ' successful.
        If m_LockConfig Is Nothing Then
            Return True
        End If
        ' The save runs between BeginBlockFileConfig and EndBlockFileConfig for the same structure
        ' type. Any failing step returns False before the flag is cleared, so the change stays
        ' pending.
        If Not WorkingSystem.BeginBlockFileConfig(StructureType.ConfigLock, True, True) Then
            Return False
        End If
        Dim _LockConfigConn As New WebSite.Config.Lock.LockConfigConn(LocalRootPath, m_LockConfig)
        If Not _LockConfigConn.Save() Then
            OError.ShowUserError("01 5 4 15", "", "", "")
            Return False
        End If
        If Not WorkingSystem.EndBlockFileConfig(StructureType.ConfigLock, True, True) Then
            Return False
        End If
        _TabModeExclusiveChange = False
        Return True
    End Function
    '<!-- Method FillTreeListModeExclusiveRightData -->
    Private Sub FillTreeListModeExclusiveRightData()
        TreeListModeExclusive.Nodes.Clear()
        Dim nodeFolder As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim ImageIndexFile As Integer = 0
        Dim ImageIndexFolder As Integer = 0
        ' The appends are bracketed by BeginUnboundLoad and EndUnboundLoad. The root node is the
        ' file map itself, with no parent, and every entry lies beneath it.
        Me.TreeListModeExclusive.BeginUnboundLoad()
        nodeFolder = CreateNode(_FileList, Nothing)
        CreateChildrenModeExclusive(_FileList, nodeFolder)
        Me.TreeListModeExclusive.EndUnboundLoad()
        Me.TreeListModeExclusive.ExpandAll()
    End Sub
    '<!-- Method CreateChildrenModeExclusive -->
    Private Sub CreateChildrenModeExclusive(ByVal FileMapsElement As WebSite.SiteMap.FilesMap, ByRef ParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode)
        Dim nodeChildren As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' Folders are handled two levels per call. Each folder gets a node, each of its subfolders
        ' gets a node and recurses, and then the folder's files go under it. The element's own
        ' files come after all its folders. For a root holding folder A, which holds subfolder B
        ' and file f, the order is A, B with B's content, f under A, then the root's files.
        For Each Folder As WebSite.SiteMap.FilesMap In FileMapsElement.CollFolder
            nodeChildren = CreateNode(Folder, ParentNode)
            For Each _Folder As WebSite.SiteMap.FilesMap In Folder.CollFolder
                Dim NodeChildrenFolder As DevExpress.XtraTreeList.Nodes.TreeListNode = CreateNode(_Folder, nodeChildren)
                CreateChildrenModeExclusive(_Folder, NodeChildrenFolder)
            Next
            For Each _File As WebSite.SiteMap.FilesMap In Folder.CollFile
                CreateNode(_File, nodeChildren)
            Next
        Next
        For Each _File As WebSite.SiteMap.FilesMap In FileMapsElement.CollFile
            CreateNode(_File, ParentNode)
        Next
    End Sub
    '<!-- Method CreateNode -->
    Private Function CreateNode(ByVal FileElement As WebSite.SiteMap.FilesMap, ByVal ParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode) As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' Date.MinValue means no lock date and gives an empty date cell. Any other date is shown
        ' as day/month/year and hours:minutes.
        Dim LockDate As Date = FileElement.LockInfo.LockedDate
        Dim IsXml As Boolean = False
        Dim WWWFileName As String
        Dim LockDateText As String
        If LockDate.CompareTo(Date.MinValue) <> 0 Then
            LockDateText = LockDate.ToString("dd/MM/yyyy HH:mm")
        Else
            LockDateText = ""
        End If
        ' The entry whose path equals DefaultFileName shows a resource caption instead of its file
        ' name and later gets the image at index 8.
        If FileElement.FilePath = DefaultFileName Then
            WWWFileName = My.Resources.Text.Control._0087
            IsXml = True
        Else
            WWWFileName = FileElement.FileName
        End If
        Dim Data() As Object
        ' The values fill the columns by position: name, path, locker login, date, icon. Owner,
        ' date and the unlock icon appear only when the current user holds the lock. Locks held by
        ' others, and unlocked entries, show empty cells and the empty icon, so they cannot be
        ' released here.
        If FileElement.LockInfo.IsLock AndAlso FileElement.LockInfo.LockedByWho = WhoLock.MySelf Then
            Dim BindingData() As Object = {WWWFileName, FileElement.FilePath, FileElement.LockInfo.LockerLogin, LockDateText, _IconUnLock}
            Data = BindingData
            node = Me.TreeListModeExclusive.AppendNode(Data, ParentNode)
        Else
            Dim BindingData() As Object = {WWWFileName, FileElement.FilePath, "", "", _IconEmpty}
            Data = BindingData
            node = Me.TreeListModeExclusive.AppendNode(Data, ParentNode)
        End If
        ' Image indexes follow IconCollection: 5 is folder.png, 6 is document.png, 8 is
        ' IcoZenleTro.png.
        If Tools.Path.IsDirectory(FileElement.FilePath) Then
            node.ImageIndex = 5
            node.SelectImageIndex = 5
        Else
            node.ImageIndex = 6
            node.SelectImageIndex = 6
        End If
        ' This replaces the folder or document image chosen above.
        If IsXml Then
            node.ImageIndex = 8
            node.SelectImageIndex = 8
        End If
        Return node
    End Function
    '<!-- Method TreeListModeExclusive_Click -->
    Private Sub TreeListModeExclusive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeListModeExclusive.Click
        Dim hi As DevExpress.XtraTreeList.TreeListHitInfo
        Dim _TreeList As DevExpress.XtraTreeList.TreeList = DirectCast(sender, DevExpress.XtraTreeList.TreeList)
        ' Click gives no position, so the mouse position is turned into tree coordinates to find
        ' the cell. Clicks outside a column or row are ignored.
        Dim p As System.Drawing.Point = _TreeList.PointToClient(MousePosition)
        hi = _TreeList.CalcHitInfo(p)
        If hi.Column Is Nothing Or hi.Node Is Nothing Then
            Exit Sub
        End If
        Select Case hi.Column.Name
            Case "TreeListExclusiveColumnUnLock"
                ' Only rows showing the unlock icon react. After the user confirms, the path is
                ' unlocked in the configuration read fresh through LockConfig. The cell then
                ' switches to the empty icon, so a second click does nothing, and the change is
                ' flagged for saving.
                If hi.Node("UnLock").Equals(_IconUnLock) Then
                    If OEMsgBox(String.Format(My.Resources.Text.Question._0018, vbNewLine), MsgBoxType.Question_YesNo, "") = MsgBoxReturn.Yes Then
                        LockConfig.Unlock(hi.Node("FilePath"))
                        hi.Node("UnLock") = _IconEmpty
                        _TabModeExclusiveChange = True
                    End If
                End If
        End Select
    End Sub
    '<!-- Method InitBtnLockProject -->
    Private Sub InitBtnLockProject()
        ' Each state gets its own caption and a one-line tooltip from the resources.
        If _IsProjectLock Then
            BtnLockProject.Caption = My.Resources.Text.Control._0031
            Dim superTip As New DevExpress.Utils.SuperToolTip
            superTip.Items.Add(My.Resources.Text.Control._0032)
            BtnLockProject.SuperTip = superTip
        Else
            BtnLockProject.Caption = My.Resources.Text.Control._0029
            Dim superTip As New DevExpress.Utils.SuperToolTip
            superTip.Items.Add(My.Resources.Text.Control._0030)
            BtnLockProject.SuperTip = superTip
        End If
    End Sub
    '<!-- Method BtnLockProject_ItemClick -->
    Private Sub BtnLockProject_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnLockProject.ItemClick
        ' Locking asks for confirmation and returns before any wait dialog if the answer is no.
        ' Unlocking runs without asking. Both paths that go on open the wait dialog, so WaitClose
        ' follows, and the button is refreshed to the new state.
        If Not _IsProjectLock Then
            If OEMsgBox(String.Format(My.Resources.Text.Question._0016, vbNewLine), MsgBoxType.Question_YesNo, "") = MsgBoxReturn.Yes Then
                Frm.WaitOpen(My.Resources.Text.Wait._0061, Frm.WaitIconType.Loading, False)
                WorkingSystem.WorkConnection.LockConfig(StructureType.ProjectLock)
                _IsProjectLock = True
            Else
                Exit Sub
            End If
        Else
            Frm.WaitOpen(My.Resources.Text.Wait._0062, Frm.WaitIconType.Loading, False)
            WorkingSystem.WorkConnection.UnLockConfig(StructureType.ProjectLock)
            _IsProjectLock = False
        End If
        Frm.WaitClose()
        InitBtnLockProject()
    End Sub
    '<!-- Method BtnUnLockAll_ItemClick -->
    Private Sub BtnUnLockAll_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnUnLockAll.ItemClick
        ' Releasing every lock is handed to FrmAdmin, and this handler does not rebuild the tree.
        If Not FrmAdmin Is Nothing Then
            FrmAdmin.UnLockAll()
        Else
            OEMsgBox("Attention ce control ne fonctionne que sur le frmadmin", MsgBoxType.Critique, "")
        End If
    End Sub
End Class
End Namespace
