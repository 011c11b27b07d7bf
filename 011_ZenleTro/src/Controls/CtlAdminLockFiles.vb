' Shows the site's files and folders in a tree and lets the user release locks they hold
' themselves, then writes the lock configuration back. LoadModeExclusive must run first: it
' prepares the icon byte arrays and takes the file list from FrmAdmin, then builds the tree from
' it recursively through CreateNode. A click on the unlock cell of a row showing the unlock icon
' asks for confirmation, unlocks that path through the LockConfig property and raises
' TabModeExclusiveChange. SaveTabModeExclusive saves the cached configuration between
' BeginBlockFileConfig and EndBlockFileConfig and clears that flag only when every step succeeds.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports zenleTro.Modules.ModMsgBox
Imports zenleTro.Tools
Imports zenleTro.Tools.Enu
Imports zenleTro.WebSite.Config
Imports zenleTro.WebSite.Config.Lock
Imports zenleTro.WebSite.SiteMap
Imports zenleTro.Forms

Namespace Controls
Friend NotInheritable Class CtlAdminLockFiles

#Region "Properties"
    ''' <summary>
    ''' Byte arrays of two images from IconCollection, stored in the tree's unlock column so a
    ''' cell's content can be compared against _IconUnLock by reference.
    ''' </summary>
    Private _IconEmpty As Byte()
    Private _IconUnLock As Byte()
    ''' <summary>
    ''' Raised when a lock is released in the tree and cleared after a successful save.
    ''' </summary>
    Friend Property TabModeExclusiveChange() As Boolean
    Friend Property LockConfig() As LockConfig
        Get
            ' Each read rebuilds the configuration from the local root path, so the cached
            ' _LockConfig is replaced on every access.
            Dim LockConfigFile As New WebSite.Config.Lock.LockConfigConn(Common.GlobalConfiguration.LocalRootPath)
            If Common.GlobalConfiguration.WorkType = WebSite.Config.WorkType.TeamWork Then   'we are in TeamWork 
                ' In team work the lock configuration file is first moved from the work connection
                ' before being opened locally.
                If Not Common.GlobalConfiguration.WorkingSystem.WorkConnection.MoveConfigFile(StructureType.ConfigLock, Common.GlobalConfiguration.LocalRootPath, WebSite.Connection.BrilavikConnection.ActionDirection.FromWorkConnection) Then
                    OError.ShowUserError("01 5 3 01", "", "", "")
                    Me.Dispose()
                End If
            End If
            _LockConfig = LockConfigFile.Open
            Return _LockConfig
        End Get
        Set(value As LockConfig)
            _LockConfig = value
        End Set
    End Property
    ''' <summary>
    ''' Stays Nothing until the LockConfig property is read or assigned, and SaveTabModeExclusive
    ''' treats Nothing as nothing to save.
    ''' </summary>
    Private _LockConfig As LockConfig
    Private _IsProjectLock As Boolean
    Private _FileList As WebSite.SiteMap.FilesMap

#End Region

#Region "New"

    Sub New()
        InitializeComponent()
    End Sub
#End Region


#Region " Control "

    Friend Sub LoadModeExclusive()
        _IconEmpty = Picture.ImageToByteArray(IconCollection.Images(1))
        _IconUnLock = Picture.ImageToByteArray(IconCollection.Images(4))

        If Not FrmAdmin Is Nothing Then
            _FileList = FrmAdmin.FileList
        Else
            OEMsgBox("Attention ce control ne fonctionne que sur le frmadmin", MsgBoxType.Critique, "")
        End If

        ' The project lock state only decides which caption and tooltip the lock-project button
        ' shows.
        Dim islock = Common.GlobalConfiguration.WorkingSystem.WorkConnection.IsLockConfig(StructureType.ProjectLock)
        If islock.IsLock Then
            _IsProjectLock = True
        Else
            _IsProjectLock = False
        End If
        InitBtnLockProject()
        FillTreeListModeExclusiveRightData()
    End Sub
    Friend Function SaveTabModeExclusive() As Boolean
        If _LockConfig Is Nothing Then
            Return True
        End If
        ' Any failure in the begin, save or end step returns False and leaves
        ' TabModeExclusiveChange set, so the caller can retry.
        If Not Common.GlobalConfiguration.WorkingSystem.BeginBlockFileConfig(StructureType.ConfigLock, True, True) Then
            Return False
        End If
        Dim LockConfigFile As New WebSite.Config.Lock.LockConfigConn(Common.GlobalConfiguration.LocalRootPath, _LockConfig)
        If Not LockConfigFile.Save Then
            OError.ShowUserError("01 5 4 15", "", "", "")
            Return False
        End If
        If Not Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(StructureType.ConfigLock, True, True) Then
            Return False
        End If
        _TabModeExclusiveChange = False
        Return True
    End Function

#Region "ExclusifMode"

    Private Sub FillTreeListModeExclusiveRightData()
        TreeListModeExclusive.Nodes.Clear()
        ' Unbound load batches all the AppendNode calls below into one tree update.
        TreeListModeExclusive.BeginUnboundLoad()
        Dim LastNodeLevel0 As TreeListNode = Nothing
        ' With a Nothing parent the root entry becomes the single top-level node, and all other
        ' entries hang beneath it.
        Dim NewNode As TreeListNode = CreateNode(_FileList, LastNodeLevel0)
        CreateChildrenModeExclusive(_FileList, NewNode)
        TreeListModeExclusive.EndUnboundLoad()
        TreeListModeExclusive.ExpandAll()
    End Sub

    Private Sub CreateChildrenModeExclusive(ByVal fileMapsElement As WebSite.SiteMap.FilesMap, ByRef parentNode As TreeListNode)
        ' Each subfolder is added, then its own subfolders are added and recursed into, then its
        ' files, so the full depth is built. Within every level, folders come before files.
        For Each fileMapsFolder As WebSite.SiteMap.FilesMap In fileMapsElement.CollFolder
            Dim lastNode As TreeListNode = CreateNode(fileMapsFolder, parentNode)

            For Each fileMapsChildFolder As WebSite.SiteMap.FilesMap In fileMapsFolder.CollFolder
                Dim lastNode2 As TreeListNode = CreateNode(fileMapsChildFolder, lastNode)
                CreateChildrenModeExclusive(fileMapsChildFolder, lastNode2)
            Next
            For Each fileMapsChildFile As WebSite.SiteMap.FilesMap In fileMapsFolder.CollFile
                CreateNode(fileMapsChildFile, lastNode)
            Next
        Next
        For Each fileMapsFile As WebSite.SiteMap.FilesMap In fileMapsElement.CollFile
            CreateNode(fileMapsFile, parentNode)
        Next
    End Sub

    Private Function CreateNode(ByVal fileElement As WebSite.SiteMap.FilesMap, ByVal parentNode As TreeListNode) As TreeListNode
        Dim NewNode As TreeListNode
        Dim DateLock As DateTime = fileElement.LockInfo.LockedDate
        Dim UnLockDate As String
        Dim IsDefaultFile As Boolean = False

        ' Date.MinValue means no lock date, which gives an empty cell; any other date shows as
        ' day/month/year and 24-hour time.
        If DateLock.CompareTo(Date.MinValue) <> 0 Then
            UnLockDate = DateLock.ToString("dd/MM/yyyy HH:mm")
        Else
            UnLockDate = ""
        End If
        Dim filename As String
        If fileElement.FilePath = Common.GlobalConfiguration.DefaultFileName Then   ' condition only for love link with documentation
            filename = My.Resources.Text.Control._0087
            IsDefaultFile = True
        Else
            filename = fileElement.FileName
        End If

        If fileElement.LockInfo.IsLock AndAlso fileElement.LockInfo.LockedByWho = WebSite.Config.Lock.LockContent.WhoLock.MySelf Then
            ' Only locks held by the current user get the login, the date and the unlock icon, and
            ' only that icon makes the row unlockable in TreeListModeExclusive_Click.
            NewNode = TreeListModeExclusive.AppendNode(New Object() {filename, fileElement.FilePath, fileElement.LockInfo.LockerLogin, UnLockDate, _IconUnLock}, parentNode)
        Else
            NewNode = TreeListModeExclusive.AppendNode(New Object() {filename, fileElement.FilePath, "", "", _IconEmpty}, parentNode)
        End If

        ' Directories and files get different image indexes, and the default file overrides both
        ' below.
        If Tools.Path.IsDirectory(fileElement.FilePath) Then
            NewNode.ImageIndex = 5
            NewNode.SelectImageIndex = 5
        Else
            NewNode.ImageIndex = 6
            NewNode.SelectImageIndex = 6
        End If

        If IsDefaultFile Then  ' condition only for love link with documentation
            NewNode.ImageIndex = 8
            NewNode.SelectImageIndex = 8
        End If

        Return NewNode
    End Function

    Private Sub TreeListModeExclusive_Click(sender As Object, e As EventArgs) Handles TreeListModeExclusive.Click
        Dim tree As TreeList = CType(sender, TreeList)
        Dim p As Point = tree.PointToClient(MousePosition)
        Dim info As TreeListHitInfo = tree.CalcHitInfo(p)
        If info.Column Is Nothing Or info.Node Is Nothing Then
            Exit Sub
        End If
        Select Case info.Column.Name
            Case "TreeListExclusiveColumnUnLock"
                ' Byte() Equals compares references, so this matches only when the cell holds the
                ' very _IconUnLock array assigned in CreateNode.
                If info.Node.Item("UnLock").Equals(_IconUnLock) Then
                    If OEMsgBox(String.Format(My.Resources.Text.Question._0018, vbCrLf), MsgBoxType.Question_YesNo, "") = MsgBoxReturn.Yes Then
                        ' The change goes into the configuration returned by the property, while
                        ' the cell is reset to the empty icon so the row cannot be unlocked twice.
                        LockConfig.Unlock(info.Node.Item("FilePath"))
                        info.Node.Item("UnLock") = _IconEmpty
                        _TabModeExclusiveChange = True
                    End If
                End If
        End Select
    End Sub

    Private Sub InitBtnLockProject()
        If _IsProjectLock Then
            ' The caption and tooltip pair depends on _IsProjectLock, which LoadModeExclusive
            ' sets.
            BtnLockProject.Caption = My.Resources.Text.Control._0031
            Dim SuperTip1 As New DevExpress.Utils.SuperToolTip()
            SuperTip1.Items.Add(My.Resources.Text.Control._0032)
            BtnLockProject.SuperTip = SuperTip1
        Else
            BtnLockProject.Caption = My.Resources.Text.Control._0029
            Dim SuperTip2 As New DevExpress.Utils.SuperToolTip()
            SuperTip2.Items.Add(My.Resources.Text.Control._0030)
            BtnLockProject.SuperTip = SuperTip2
        End If
    End Sub

    Private Sub BtnLockProject_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnLockProject.ItemClick

    End Sub
    'the BtnUnLockAll_ItemClick only work if launch for FrmAdmin
    Private Sub BtnUnLockAll_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnUnLockAll.ItemClick
        ' Releasing every lock is left to FrmAdmin, and without it only a critical message is
        ' shown.
        If Not FrmAdmin Is Nothing Then
            FrmAdmin.UnLockAll()
        Else
            OEMsgBox("Attention ce control ne fonctionne que sur le frmadmin", MsgBoxType.Critique, "")
        End If

    End Sub
#End Region

#End Region
End Class
End Namespace
