' Shows the site's recycle bin in a DevExpress tree list and lets the user delete entries for good
' or restore them, one at a time or all at once. On load it locks the bin configuration, reads the
' bin contents, builds one flat row per entry, then updates the buttons and the footer. When the
' form closes, a task under the wait screen saves the configuration if the entry count changed,
' releases the lock and passes the collected paths to the link maps. The delete and restore
' handlers write paths into four shared collections that are read only at close. _SelectedNode
' tracks the row shown in the detail panel, and DisplayInfo and FooterInfo are called after each
' change to it or to the bin list.
Imports DevExpress.XtraTreeList
Imports zenleTro.Modules
Imports zenleTro.Tools.Common

Namespace Forms
Friend NotInheritable Class FrmGarbage
    Inherits OEXtraForm
    ''' <summary>
    ''' Label added to the layout control whenever no row is selected and removed when one is. It is
    ''' created once and reused.
    ''' </summary>
    Dim _DesactivatedLabel As New Windows.Forms.Label
    ''' <summary>
    ''' True when loading failed, either because the lock was refused or because Synchro was False.
    ''' FormClosing then skips the save, the unlock and the link-map work.
    ''' </summary>
    Dim _NonOuvert As Boolean = False 'défini si la page a pu être chargée

    ''' <summary>
    ''' Bin contents loaded in FrmDXGarbage_Load. It is replaced by an empty Garbage when Open
    ''' returns Nothing, so later code can read FilesCollection without a null check.
    ''' </summary>
    Friend Property GarbageList As WebSite.Config.Garbage.Garbage

    ''' <summary>
    ''' Row shown in the detail panel. Nothing means no selection and hides the per-row buttons.
    ''' SetSelectectNode and TreeListGarbage_FocusedNodeChanged keep it in step with the tree list's
    ''' focused node.
    ''' </summary>
    Dim _SelectedNode As Nodes.TreeListNode 'Garbage selectionnée
    ''' <summary>
    ''' Entry count at load. ClosingTask saves the configuration only when the current count
    ''' differs, so closing without any delete or restore writes nothing.
    ''' </summary>
    Dim _OldCount As Integer

    ''' <summary>
    ''' Set once at least one entry has been moved out of the bin, so that ClosingTask refreshes the
    ''' site view.
    ''' </summary>
    Dim _IsRestore As Boolean

    ''' <summary>
    ''' Bin paths of entries deleted for good, split into folders and pages. They are handed to
    ''' LinksMap.UpdateAllLinksMap at close.
    ''' </summary>
    Dim _FolderDeletePathList As New List(Of String)
    Dim _PageDeletePathList As New List(Of String)
    ''' <summary>
    ''' Restored entries, keyed by their bin path, with the path they were restored to as value.
    ''' Dictionary.Add throws on a duplicate key, so each bin path can be added only once per
    ''' session.
    ''' </summary>
    Dim _FolderRestoreOldNewPath As New Dictionary(Of String, String)
    Dim _PageRestoreOldNewPath As New Dictionary(Of String, String)

    Private Sub FrmDXGarbage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Récupère l'état de la corbeille et verrouille sa config
        If Not Tools.Common.GlobalConfiguration.WorkingSystem.BeginBlockFileConfig(Tools.Enu.StructureType.ConfigGarbage, True, False) Then
            ' If the lock is refused, the user is warned and the form closes with _NonOuvert set,
            ' so FormClosing does no closing work.
            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0066, ModMsgBox.MsgBoxType.Critique, "")
            _NonOuvert = True
            Me.Close()
            Return
        End If

        Dim XMLGarbageEngine As New WebSite.Config.Garbage.GarbageConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
        GarbageList = XMLGarbageEngine.Open

        If GarbageList Is Nothing Then GarbageList = New WebSite.Config.Garbage.Garbage
        _OldCount = GarbageList.FilesCollection.Count
        ' When Synchro is False the form closes without building the tree.
        If Not GarbageList.Synchro Then
            Me.Close()
            _NonOuvert = True
            Exit Sub
        End If

        ' Starts with no selection, so DisplayInfo hides the detail group and the per-row buttons.
        _SelectedNode = Nothing
        CreateTL()
        DisplayInfo()
        FooterInfo()
    End Sub

    ''' <summary>
    ''' Order matters here. The configuration is saved and the lock is released first, and the save
    ''' result goes to EndBlockFileConfig. Then the link maps are updated from the paths collected
    ''' during the session. Last, the site view is refreshed if anything was restored.
    ''' </summary>
    Private Sub ClosingTask()
        Dim sauvegardeOut As Boolean = False

        ' Example: with 5 entries at load and one deleted, 4 is not equal to 5, so the list is
        ' saved.
        If _OldCount <> GarbageList.FilesCollection.Count Then
            Dim XMLGarbageEngine As New WebSite.Config.Garbage.GarbageConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath, GarbageList)
            sauvegardeOut = XMLGarbageEngine.Save
        End If

        Tools.Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Tools.Enu.StructureType.ConfigGarbage, sauvegardeOut, True)

        'Maj des carnets de liens
        If _FolderDeletePathList.Count <> 0 OrElse _PageDeletePathList.Count <> 0 OrElse _FolderRestoreOldNewPath.Count <> 0 OrElse _PageRestoreOldNewPath.Count <> 0 Then
            ' Builds the link actions for restored and removed paths in one pass. The action list
            ' is executed only when it is not empty.
            Dim ActionCollection As List(Of WebElement.LinksManager.LinkAction) = WebSite.UIAction.LinksMap.UpdateAllLinksMap(_FolderRestoreOldNewPath, _PageRestoreOldNewPath, _FolderDeletePathList, _PageDeletePathList)
            If ActionCollection.Count <> 0 Then Tools.Common.GlobalConfiguration.WorkingSystem.ExecuteListAction(ActionCollection)
        End If

        If _IsRestore Then WebSite.UIAction.Various.Refresch()
    End Sub

    Private Sub FrmDXGarbage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Not _NonOuvert Then
            ' Skipped when loading failed, since the lock was never taken or the bin was not
            ' shown.
            Tools.Frm.Wait.RunAction(AddressOf ClosingTask,
                       My.Resources.Text.Wait._0076, "", Wait.WaitIconType.Loading)
        End If
    End Sub

    ''' <summary>
    ''' Uses the row under the mouse pointer. A click on empty space gives Nothing and clears the
    ''' selection. A click on the row already selected returns early without redrawing the detail
    ''' panel.
    ''' </summary>
    Private Sub SetSelectectNode()
        Dim pt As Point = TreeListGarbage.PointToClient(MousePosition)
        Dim info As TreeListHitInfo = TreeListGarbage.CalcHitInfo(pt)
        Dim hitNode As Nodes.TreeListNode = info.Node
        If _SelectedNode Is hitNode Then Return
        _SelectedNode = hitNode
        TreeListGarbage.FocusedNode = _SelectedNode
        DisplayInfo()
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from GarbageList in its current state. It is also used when the selected
    ''' row no longer has a matching entry.
    ''' </summary>
    Public Overrides Sub Refresh()
        TreeListGarbage.ClearNodes()
        CreateTL()
        DisplayInfo()
        FooterInfo()
    End Sub

    ''' <summary>
    ''' Linear search on the IdName column among the top-level nodes. This is enough because
    ''' CreateTL adds every row without a parent. Returns Nothing when no row matches.
    ''' </summary>
    Private Function GetNodeByIDName(ByVal idName As String) As Nodes.TreeListNode
        For Each node As Nodes.TreeListNode In TreeListGarbage.Nodes
            If GetNodeIDName(node) = idName Then Return node
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Some accessors read a column by index (0 name, 2 date, 4 size), following FillNode's array
    ''' order. Others read a column by its field name.
    ''' </summary>
    Private Function GetNodeName(ByVal node As Nodes.TreeListNode) As String
        Return node(0)
    End Function

    Private Function GetNodeOldPath(ByVal node As Nodes.TreeListNode) As String
        Return node.GetDisplayText("OldPath")
    End Function

    Private Function GetNodeDeleteDate(ByVal node As Nodes.TreeListNode) As String
        Return node(2)
    End Function

    Private Function GetNodeDeleteUserLogin(ByVal node As Nodes.TreeListNode) As String
        Return node.GetDisplayText("DeleteUserLogin")
    End Function

    Private Function GetNodeSize(ByVal node As Nodes.TreeListNode) As String
        Return node(4)
    End Function

    Private Function GetNodeIDName(ByVal node As Nodes.TreeListNode) As String
        Return node.GetDisplayText("IdName")
    End Function

    ''' <summary>
    ''' Adds one root node per bin entry between BeginUnboundLoad and EndUnboundLoad, so the tree
    ''' list redraws once. It does not clear existing nodes, so callers that rebuild clear them
    ''' first, as Refresh and RestoreAll do.
    ''' </summary>
    Private Sub CreateTL()
        If GarbageList.FilesCollection.Count = 0 Then Exit Sub
        TreeListGarbage.BeginUnboundLoad()
        For rowCount As Integer = 0 To GarbageList.FilesCollection.Count - 1
            Dim ReportImageIndex As Integer = GetImageIndex(GarbageList.FilesCollection(rowCount).OldPath)

            Dim LParentNode As Nodes.TreeListNode = Nothing 'Pas de parent

            Dim ln As Nodes.TreeListNode = TreeListGarbage.AppendNode(FillNode(GarbageList.FilesCollection(rowCount)), LParentNode)
            ' The same image is used whether the row is selected or not: 0 for a folder, 1 for a
            ' file.
            ln.SelectImageIndex = ReportImageIndex
            ln.ImageIndex = ReportImageIndex

        Next
        TreeListGarbage.EndUnboundLoad()
    End Sub

    Private Function FillNode(ByVal garbage As WebSite.Config.Garbage.GarbageElement) As String()
        ' Seven slots, indexes 0 to 6. Index 6 is never filled.
        Dim Result(6) As String

        ' A Nothing entry yields a row whose cells are all Nothing.
        If garbage Is Nothing Then Return Result

        Result(0) = Tools.Path.GetFileOrFolderName(garbage.OldPath, False)
        Result(1) = garbage.OldPath
        ' Date and time joined by a space, both in the current culture's long formats.
        Result(2) = garbage.DateDelete.ToLongDateString & " " & garbage.DateDelete.ToLongTimeString
        Result(3) = garbage.DeleteUserLogin
        Result(4) = garbage.Size
        Result(5) = garbage.IdentifiantName

        Return Result
    End Function

    Private Function GetImageIndex(ByVal path As String) As Integer
        If Tools.Path.IsDirectory(path) Then Return 0
        Return 1
    End Function

    ''' <summary>
    ''' Empties the bin by deleting the whole bin folder and creating it again, so no per-entry
    ''' delete is needed. A failure in either step is shown to the user, and processing continues.
    ''' Each entry's path inside the bin is then recorded as a folder or a page for the link-map
    ''' update at close. After that, the bin list, the tree and the selection are cleared.
    ''' </summary>
    Private Sub DeleteAll()
        Dim BasePath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Garbage, "", "")
        If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Delete(BasePath) <> OESuccess.Yes Then OError.ShowUserError("01 4 0 13", "", "", "")
        If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Create(BasePath) Is Nothing Then OError.ShowUserError("01 5 2 01", "", "", "")

        'Récupération des chemin de la collection
        Dim GarbagePath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Garbage, "", "")
        For Each GarbageElement As WebSite.Config.Garbage.GarbageElement In GarbageList.FilesCollection
            ' An entry's bin path is the bin root combined with its FullName, using '/'
            ' separators.
            Dim GarbageElementFullPath As String = Tools.Path.CombinePath(GarbagePath, GarbageElement.FullName, "/"c)
            If Tools.Path.IsDirectory(GarbageElement.FullName) Then
                _FolderDeletePathList.Add(GarbageElementFullPath)
            Else
                _PageDeletePathList.Add(GarbageElementFullPath)
            End If
        Next

        GarbageList.RemoveAll()
        TreeListGarbage.Nodes.Clear()
        GarbageList.FilesCollection.Clear()
        _SelectedNode = Nothing
        DisplayInfo()
        FooterInfo()
    End Sub

    ''' <summary>
    ''' Créer le parent de ElementPath si celui-ci n'existe pas deja, si le parent est en collision, l'application le renomme
    ''' </summary>
    ''' <param name="elementPath"></param>
    ''' <returns>False en cas de problème</returns>
    ''' <remarks></remarks>
    Private Function CreateNoFoundParentDirectory(ByVal elementPath As String) As Boolean
        ' Converts separators to '/' so the split below sees only one kind of separator.
        elementPath = Tools.Path.SlashConverter(elementPath, "/"c)

        Dim ConnectionFailed As Boolean = False
        Dim ParentDirectoryList() As String
        Dim DirectoryTestPath As String = ""

        'Récup du parentPath
        Dim ParentStringPath As String = Tools.Path.GetParentDirectory(elementPath)

        ' An element at the root has no parent to create.
        If String.IsNullOrEmpty(ParentStringPath) Then Return True
        If ParentStringPath.Contains("/") Then
            ParentDirectoryList = ParentStringPath.Split("/"c)
        Else
            ReDim ParentDirectoryList(0)
            ParentDirectoryList(0) = ParentStringPath
        End If

        'Parcour des chemins de parents
        For ParentFolderCount As Integer = 0 To ParentDirectoryList.Length - 1
            ' Builds the path one level at a time. Example: if the parent of 'a/b/c.html' comes
            ' back as 'a/b', the loop tests 'a' and then 'a/b'.
            DirectoryTestPath = Tools.Path.CombinePath(DirectoryTestPath, ParentDirectoryList(ParentFolderCount), "/"c)

            ' Once one level has been found missing, each deeper level is created without another
            ' Exist call.
            If ConnectionFailed Then
                'Début des création de répertoire
                'Si echec de l'action
                If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Create(DirectoryTestPath) Is Nothing Then Return False
                WebSite.UIAction.LinksMap.CreateFolder(DirectoryTestPath)
            Else
                ' Any result other than Yes counts as missing. The folder is then created and
                ' registered in the links map, and a failed create ends the function with False.
                Select Case Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(DirectoryTestPath)
                    Case Is <> OESuccess.Yes 'Repertoire n'existe pas
                        ConnectionFailed = True
                        'Début des création de répertoire
                        'Si echec de l'action
                        If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Create(DirectoryTestPath) Is Nothing Then Return False
                        WebSite.UIAction.LinksMap.CreateFolder(DirectoryTestPath)
                End Select
            End If
        Next

        ' In team work, the user is told that folders were recreated.
        If ConnectionFailed And Tools.Common.GlobalConfiguration.WorkType = WebSite.Config.WorkType.TeamWork Then ModMsgBox.OEMsgBox(My.Resources.Text.Control._0078, ModMsgBox.MsgBoxType.Info, "")
        Return True
    End Function

    ''' <summary>
    ''' Moves each given entry from the bin back to its old path and returns the entries that could
    ''' not be restored. When a file or folder of the same name already exists at the old path, a
    ''' new name is proposed. The user then restores under that name or skips the entry, and a
    ''' skipped entry is not counted as an error.
    ''' </summary>
    Private Function Restore(ByVal garbageCollection As List(Of WebSite.Config.Garbage.GarbageElement)) As List(Of WebSite.Config.Garbage.GarbageElement)
        Dim RestoreList As New List(Of String)
        Dim ErrorList As New List(Of WebSite.Config.Garbage.GarbageElement)
        For Each selectedElement As WebSite.Config.Garbage.GarbageElement In garbageCollection

            Tools.Frm.Wait.SetText1(My.Resources.Text.Wait._0177 & selectedElement.OldPath, Wait.WaitIconType.Loading, True)

            Dim FrmLIst As New List(Of Windows.Forms.Form)
            FrmLIst.Add(Me)

            'Calculs préalables
            Dim RestorePath As String = selectedElement.OldPath
            ' Location of the entry inside the bin. It is also the key written to the restore
            ' dictionaries.
            Dim GarbagePath As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Garbage, "", ""), selectedElement.FullName, "/"c)
            Dim IsFolder As Boolean = Tools.Path.IsDirectory(selectedElement.OldPath)
            ' Filled only for folders, with the elements of the bin folder, so their link-map
            ' entries can be moved under the restored path.
            Dim ActionList2 As New WebSite.SiteMap.FilesMap 'Action pour Map de l'OldPath

            Try
                If IsFolder Then
                    'C'est un doss
                    If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(selectedElement.OldPath) = OESuccess.Yes Then
                        Dim Parentpath As String = Tools.Path.GetParentDirectory(selectedElement.OldPath)
                        ' The proposed name is a resource prefix followed by the old name, passed
                        ' to SearchFolderName together with the parent folder. The file branch
                        ' below does the same with SearchFileName and the extension.
                        Dim newFolderName As String = Tools.Path.SearchFolderName(Parentpath, Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection, My.Resources.Text.MsgBox._0003 & Tools.Path.GetFileOrFolderName(selectedElement.OldPath, False))
                        Dim QuestionRename As ModMsgBox.MsgBoxReturn = ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Question._0007, newFolderName), ModMsgBox.MsgBoxType.Question_YesNo, "")
                        Select Case QuestionRename
                            Case ModMsgBox.MsgBoxReturn.No
                                Continue For
                            Case Else
                                RestorePath = Tools.Path.CombinePath(Parentpath, newFolderName, "/"c)
                        End Select
                    End If

                    'Chargement des IzilinkObjects du dossier
                    ActionList2 = Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.GetListElement(GarbagePath, "", True, False)
                Else
                    'C'est un file
                    If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.FileNameExist(selectedElement.OldPath, False) = OESuccess.Yes Then
                        Dim Parentpath As String = Tools.Path.GetParentDirectory(selectedElement.OldPath)
                        Dim newFileName As String = Tools.File.SearchFileName(Parentpath, Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection, My.Resources.Text.MsgBox._0003 & Tools.Path.GetFileOrFolderName(selectedElement.OldPath, False), Tools.Path.GetFileExtention(selectedElement.OldPath))
                        Dim QuestionRename As ModMsgBox.MsgBoxReturn = ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Question._0006, newFileName), ModMsgBox.MsgBoxType.Question_YesNo, "")
                        Select Case QuestionRename
                            Case ModMsgBox.MsgBoxReturn.No
                                Continue For
                            Case Else
                                RestorePath = Tools.Path.CombinePath(Parentpath, newFileName, "/"c)
                        End Select
                    End If
                End If
            Catch ex As Exception
                ' Any exception while checking names or listing the folder marks this entry as
                ' failed, and the loop goes on to the next one.
                OEBug.Capture(ex, True, True, "")

                OError.ShowUserError("01 6 2 00", Tools.Path.GetFileOrFolderName(selectedElement.OldPath, True), "", "")
                ErrorList.Add(selectedElement)
                Continue For
            End Try

            ' Missing parent folders are recreated before the move. If that fails, the entry is
            ' reported and stays in the bin.
            If Not CreateNoFoundParentDirectory(RestorePath) Then
                OError.ShowUserError("01 6 2 00", Tools.Path.GetFileOrFolderName(selectedElement.OldPath, True), "", "")
                ErrorList.Add(selectedElement)
                Continue For
            End If

            'Blindage : si problème sur le move de l'objet, on skip le traitement sur l'objet
            Dim PathtoMove As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Garbage, "", ""), selectedElement.FullName, "/"c)
            ' A non-empty collection from MoveElement counts as a failed move. The entry then
            ' stays in the bin list and no path is recorded.
            If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.MoveElement(PathtoMove, RestorePath, WebSite.Connection.BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, True).Count <> 0 Then
                OError.ShowUserError("01 6 2 00", Tools.Path.GetFileOrFolderName(RestorePath, True), "", "")
                ErrorList.Add(selectedElement)
                Continue For
            End If

            'Restauration des maps
            Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0178, True)
            ' A folder restore also queues remapping of the elements inside the folder through
            ' Add_MAJLinkMapAction.
            If IsFolder Then
                _FolderRestoreOldNewPath.Add(GarbagePath, RestorePath)
                WebSite.UIAction.LinksMap.Add_MAJLinkMapAction(_PageRestoreOldNewPath, _FolderRestoreOldNewPath, ActionList2, GarbagePath, RestorePath)
            Else
                _PageRestoreOldNewPath.Add(GarbagePath, RestorePath)
            End If

            ' The entry is removed from the bin list, and its row from the tree, only after a
            ' successful move.
            GarbageList.Remove(selectedElement.IdentifiantName)
            Dim RestoredNode As Nodes.TreeListNode = GetNodeByIDName(selectedElement.IdentifiantName)
            If RestoredNode IsNot Nothing Then TreeListGarbage.Nodes.Remove(RestoredNode)

            _IsRestore = True
        Next

        If ErrorList.Count = 0 Then Return ErrorList

        'Gestion des erreurs
        Dim Msg As String = vbCrLf
        For Each errObj As WebSite.Config.Garbage.GarbageElement In ErrorList
            Msg &= "- " & errObj.OldPath & vbCrLf
        Next
        ' One failure and several failures get two different error messages. Each lists the old
        ' paths, one per line.
        If ErrorList.Count = 1 Then
            OError.ShowUserError("01 6 2 01", Msg, "", "")
        Else
            OError.ShowUserError("01 6 2 02", Msg, "", "")
        End If

        Return ErrorList
    End Function

    Private Sub BarButtonItemDeleteAll_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemDeleteAll.ItemClick
        DeleteAll()
    End Sub

    Private Sub BarButtonItemDelete_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemDelete.ItemClick
        ' When only one entry remains, deleting it goes through DeleteAll.
        If GarbageList.FilesCollection.Count = 1 Then
            DeleteAll()
            Exit Sub
        End If

        ' If the selected row has no matching entry, the tree is rebuilt instead.
        Dim garbageObject As WebSite.Config.Garbage.GarbageElement = GarbageList.GetElementByID(GetNodeIDName(_SelectedNode))
        If garbageObject Is Nothing Then
            Refresh()
            Exit Sub
        End If

        Dim BasePath As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Garbage, "", ""), garbageObject.FullName, "/"c)
        Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Delete(BasePath)

        ' The path is recorded as a folder or a page for the link-map update at close.
        If Tools.Path.IsDirectory(garbageObject.FullName) Then
            _FolderDeletePathList.Add(BasePath)
        Else
            _PageDeletePathList.Add(BasePath)
        End If

        GarbageList.Remove(garbageObject.IdentifiantName)

        TreeListGarbage.Nodes.Remove(_SelectedNode)
        GarbageList.FilesCollection.Remove(garbageObject)
        _SelectedNode = Nothing
        DisplayInfo()
        FooterInfo()
    End Sub

    Private Sub BarButtonItemRestoreAll_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemRestoreAll.ItemClick
        ' Runs RestoreAll under the wait screen.
        Tools.Frm.Wait.RunAction(AddressOf RestoreAll, My.Resources.Text.Wait._0179, "", Wait.WaitIconType.Loading)
    End Sub

    ''' <summary>
    ''' Copies FilesCollection into a separate list first, because Restore removes entries from
    ''' GarbageList while it walks its argument. The tree is rebuilt only when no error came back.
    ''' The selection and the footer are reset in both cases.
    ''' </summary>
    Private Sub RestoreAll()
        Dim CollectionGarbageElement As New List(Of WebSite.Config.Garbage.GarbageElement)
        For Each garbageObject As WebSite.Config.Garbage.GarbageElement In GarbageList.FilesCollection
            CollectionGarbageElement.Add(garbageObject)
        Next

        'Restore ne renvois que les objets qu'il n'a pu restaurer
        If Restore(CollectionGarbageElement).Count = 0 Then
            TreeListGarbage.Nodes.Clear()
            CreateTL()
        End If
        _SelectedNode = Nothing
        DisplayInfo()
        FooterInfo()
    End Sub

    Private Sub Restore()
        ' Restores the selected row through the same Restore used for all entries. The detail
        ' panel and the footer are reset only when no error came back.
        Dim garbageObject As WebSite.Config.Garbage.GarbageElement = GarbageList.GetElementByID(GetNodeIDName(_SelectedNode))
        Dim SelectedCollection As New List(Of WebSite.Config.Garbage.GarbageElement)
        SelectedCollection.Add(garbageObject)

        'Restore ne renvois une collection que si le restore n'a pas marché :
        'ce qui permet de gérer ou non le refresh
        If Restore(SelectedCollection).Count = 0 Then
            _SelectedNode = Nothing
            DisplayInfo()
            FooterInfo()
        End If
    End Sub

    Private Sub BarButtonItemRestore_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemRestore.ItemClick
        Tools.Frm.Wait.RunAction(AddressOf Restore, My.Resources.Text.Wait._0180, "", Wait.WaitIconType.Loading)
    End Sub

    Private Sub TreeListGarbage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeListGarbage.Click
        SetSelectectNode()
    End Sub

    Private Sub TreeListGarbage_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles TreeListGarbage.FocusedNodeChanged
        ' Keeps _SelectedNode in step with keyboard navigation and with the FocusedNode set in
        ' SetSelectectNode. The identity check avoids redrawing for the same node.
        If _SelectedNode Is e.Node Then Return
        _SelectedNode = e.Node
        DisplayInfo()
    End Sub

    ''' <summary>
    ''' The footer image and text follow the entry count. A count of 0 shows the empty-bin image and
    ''' disables both 'all' buttons, and 1 uses a singular text. Any other count is put first: for
    ''' example, 3 entries gives '3 ' followed by the plural resource text.
    ''' </summary>
    Private Sub FooterInfo()
        PictureElement.Image = ImageCollection1.Images("garbage.png")
        Select Case GarbageList.FilesCollection.Count
            Case 0
                LabelInfo.Text = My.Resources.Text.Control._0071
                PictureElement.Image = ImageCollection1.Images("garbage_empty.png")
                BarButtonItemDeleteAll.Enabled = False
                BarButtonItemRestoreAll.Enabled = False
            Case 1
                LabelInfo.Text = My.Resources.Text.Control._0072
                BarButtonItemDeleteAll.Enabled = True
                BarButtonItemRestoreAll.Enabled = True
            Case Else
                LabelInfo.Text = GarbageList.FilesCollection.Count.ToString & " " & My.Resources.Text.Control._0073
                BarButtonItemDeleteAll.Enabled = True
                BarButtonItemRestoreAll.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Shows or hides the per-row buttons and the detail group depending on the selection. With a
    ''' selection, the name, the old path and a folder or file icon come from the row's cells.
    ''' </summary>
    Private Sub DisplayInfo()
        'Dans le cas ou la ligne est a $Empty
        If _SelectedNode Is Nothing Then
            BarButtonItemDelete.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BarButtonItemRestore.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.LayoutControlGroupDetail.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Me.LayoutControl1.Controls.Add(_DesactivatedLabel)
        Else
            BarButtonItemDelete.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            BarButtonItemRestore.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Me.LayoutControlGroupDetail.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Me.LayoutControl1.Controls.Remove(_DesactivatedLabel)

            LabelDetailName.Text = GetNodeName(_SelectedNode)
            LabelDetailOldPath.Text = GetNodeOldPath(_SelectedNode)
            If Tools.Path.IsDirectory(GetNodeOldPath(_SelectedNode)) Then
                PictureEditDetail.Image = ImageCollection1.Images("folder_document.png")
            Else
                PictureEditDetail.Image = ImageCollection1.Images("form_blue.png")
            End If
        End If
    End Sub

    Private Sub SBClose_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles SBClose.Click
        Me.Close()
    End Sub

End Class
End Namespace
