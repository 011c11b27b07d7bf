' Handles user interaction with the site-map tree: starting in-place renames, drag-and-drop moves
' and deletions, keyboard shortcuts, adding and updating nodes, applying lock information, and
' setting up the context popup menu and the toolbar. The handlers share the selection fields
' `_selectedNode` and `_selectedTypeNode`, the right flags (`_Add_UpdateRight`, `_RenameRight`,
' `_DeleteRight`, `_UploadRight`) and the editing state `_Editing`, `_ForceEditor` and
' `_EditorTime`. DragOver only decides the allowed effect. DragDrop repeats the same target
' resolution and then changes the files before it moves the tree node, so the two must stay in
' step. The popup menu calls SetSelectectNode before it reads any of that state.
Imports System.Data.SQLite
Imports System.IO
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.Utils
Imports DevExpress.Data
Imports DevExpress.XtraRichEdit
Imports openDocument.Rich.OfficeFlatStyle
Imports System.ComponentModel
Imports openDocument.Rich
Imports zenleTro.WebSite.Config
Imports zenleTro.DATABASE
Imports zenleTro.WebSite
Imports zenleTro.WebSite.Users
Imports zenleTro.WebSite.SiteMap
Imports zenleTro.Tools


Namespace Controls
Partial Friend NotInheritable Class CtlSiteMap
    Inherits OEXtraUserControl

    ''' <summary>
    ''' Decides whether the in-place editor may open. Only OETemplates, UserNodeFolder and
    ''' UserNodeFile nodes qualify. For those, the editor opens when `_ForceEditor` is set or when
    ''' the time since the previous call falls in a window that starts after the double-click time.
    ''' With a 500 ms double-click time, minDelay is 600, so a second click 600 to 1600 ms after the
    ''' previous attempt opens the editor and a quicker one does not.
    ''' </summary>
    Private Sub TreeListSiteMap_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TreeListSiteMap.ShowingEditor

        ' The editor is refused by default, and only the branch below allows it.
        e.Cancel = True

        Select Case _selectedTypeNode
            Case OENode.OETemplates, OENode.UserNodeFolder, OENode.UserNodeFile

                ' The tick difference is divided by 10,000 ticks per millisecond, which gives a
                ' fractional millisecond count.
                Dim elapsedMilliseconds As Double =
                        (Now.Ticks - _EditorTime.Ticks) / TimeSpan.TicksPerMillisecond
                Dim minDelay As Double = SystemInformation.DoubleClickTime + 100

                ' `_ForceEditor` skips the timing window entirely. It is cleared below, so each
                ' forced request allows exactly one editor.
                If _ForceEditor OrElse _
                    (elapsedMilliseconds > minDelay And
                    elapsedMilliseconds < minDelay + 1000) Then
                    e.Cancel = False
                    _Editing = True
                    ' Keeps the node name as it was before the edit in `_oldNodeName`, and marks
                    ' the tree as editing so Delete key and menu presses are ignored.
                    _oldNodeName = GetNode_Name(_selectedNode)
                    _ForceEditor = False
                End If

        End Select

        ' Stamped on every call, including refused ones and other node types, so the window is
        ' measured from the last attempt and not from the last successful edit.
        _EditorTime = Now

    End Sub

    ''' <summary>
    ''' Sets only the drag effect and changes nothing. Templates may go to the garbage node. Other
    ''' movable nodes need the Delete right on the source, and may then go to the garbage node, or
    ''' to a folder or the root when the user has the Update right on the target and the target is
    ''' not inside the source.
    ''' </summary>
    Private Sub TreeList1_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles TreeListSiteMap.DragOver

        Dim args As DXDragEventArgs = TreeListSiteMap.GetDXDragEventArgs(e)
        ' Screen coordinates from the drag event are converted to client coordinates before the
        ' hit test finds the node under the cursor.
        Dim targetNode As TreeListNode = TreeListSiteMap.CalcHitInfo(TreeListSiteMap.PointToClient(New Point(e.X, e.Y))).Node
        ' The drag data is expected to carry a TreeListNode. When it comes from another tree list,
        ' the handler returns without touching the effect.
        Dim sourceNode As TreeListNode = DirectCast(e.Data.GetData(GetType(TreeListNode)), TreeListNode)

        'Check if from same TreeList
        If sourceNode.TreeList.Name <> TreeListSiteMap.Name Then Return

        ' A Before drop makes the source a sibling of the hit node, so the real target becomes
        ' that node's parent. A Before drop on the node with Id 0 is refused.
        If args.DragInsertPosition = DragInsertPosition.Before Then
            If targetNode.Id = 0 Then
                e.Effect = DragDropEffects.None
                Return
            Else
                targetNode = targetNode.ParentNode
            End If
        End If


        Dim Ttarget As OENode = GetTypeNode(targetNode)
        ' Pages and default files cannot hold children, so a drop on one of them counts as a drop
        ' into its parent folder. Dropping onto a page inside folder a therefore targets a.
        If Ttarget = OENode.UserNode OrElse Ttarget = OENode.UserNodeFile OrElse Ttarget = OENode.UserNodeDefaultFile Then
            targetNode = targetNode.ParentNode
            Ttarget = GetTypeNode(targetNode)
        End If


        Dim targetType As OENode = Ttarget
        Dim sourceType As OENode = GetTypeNode(sourceNode)

        'Drag & drop deleted elements
        If targetType = OENode.OEGarbage AndAlso sourceType = OENode.OETemplates Then
            ' This case is checked before the general exclusion list below, which would otherwise
            ' reject every OETemplates source.
            e.Effect = DragDropEffects.Move
            Return
        End If

        'Check target and source
        'Drop in itself or in the same parent node
        'Drop in system folders ( ROOT, templates, template file or default file)


        If targetNode Is sourceNode OrElse targetNode Is sourceNode.ParentNode OrElse
            sourceType = OENode.none OrElse
            sourceType = OENode.OETemplateFolder OrElse sourceType = OENode.OETemplates OrElse
            sourceType = OENode.UserNodeDefaultFile OrElse sourceType = OENode.OEGarbage OrElse
            sourceType = OENode.OEMediaLibrary Then
            ' Rejects a drop onto the node itself or onto its current parent, which would not move
            ' anything. It also rejects every source type that is a system node or a template.
            e.Effect = DragDropEffects.None
            Return
        End If

        'Check source right
        If Not GlobalConfiguration.CurrentUser.GetRight(CType(sourceNode, TreeListNode), WebSite.Users.Right.Delete) Then
            ' A move takes the element out of its current place, so it requires the Delete right
            ' on the source, even for a move into another folder.
            e.Effect = DragDropEffects.None
            Return
        End If

        'user deletes = move files and folders to garbage
        If targetType = OENode.OEGarbage Then  'drop in garbage
            e.Effect = DragDropEffects.Move
            Return

        ElseIf targetType = OENode.UserNodeFolder OrElse targetType = OENode.OERoot Then 'drop in a folder or ROOT
            ' The target's path is needed for the check below that stops a node being moved inside
            ' itself.
            Dim folderPath As String = GetNode_FullPath(targetNode)

            Dim targetRight As Boolean = GlobalConfiguration.CurrentUser.GetRight(CType(targetNode, TreeListNode), WebSite.Users.Right.Update)
            If Not targetRight Then
                e.Effect = DragDropEffects.None
                Return
            End If
            Dim sourceFolderPath As String = GetNode_FullPath(CType(sourceNode, TreeListNode))
            ' A target path that contains the source path is the source or one of its descendants.
            ' For example, source /a and target /a/b gives a target containing /a, so the drop is
            ' refused.
            If folderPath.Contains(sourceFolderPath) Then
                e.Effect = DragDropEffects.None
                Return
            End If
            e.Effect = DragDropEffects.Move
            Return
        End If

        'in other case
        e.Effect = DragDropEffects.None

    End Sub

    ''' <summary>
    ''' Performs the drop, resolving the target exactly as DragOver does. A drop on garbage goes
    ''' through Delete, the same routine the Delete key and menus use. A drop on a folder or the
    ''' root first moves the file or folder on disk and moves the tree node only if that succeeds.
    ''' </summary>
    Private Sub TreeList1_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles TreeListSiteMap.DragDrop

        Dim args As DXDragEventArgs = TreeListSiteMap.GetDXDragEventArgs(e)
        Dim sourceNode As TreeListNode = DirectCast(e.Data.GetData(GetType(TreeListNode)), TreeListNode)
        Dim targetNode As TreeListNode = TreeListSiteMap.CalcHitInfo(TreeListSiteMap.PointToClient(New Point(e.X, e.Y))).Node

        If args.DragInsertPosition = DragInsertPosition.Before Then
            If targetNode.Id = 0 Then
                e.Effect = DragDropEffects.None
                Return
            Else
                targetNode = targetNode.ParentNode
            End If
        End If

        ' Same redirection from page nodes to their parent folder as in DragOver. If the two ever
        ' differ, a drop could do something other than what the cursor showed.
        Dim Ttarget As OENode = GetTypeNode(targetNode)
        If Ttarget = OENode.UserNode OrElse Ttarget = OENode.UserNodeFile OrElse Ttarget = OENode.UserNodeDefaultFile Then
            targetNode = targetNode.ParentNode
            Ttarget = GetTypeNode(targetNode)
        End If
        Dim targetType As OENode = Ttarget

        Select Case targetType
            Case OENode.OEGarbage
                Delete(sourceNode)
            Case OENode.OERoot, OENode.UserNodeFolder

                Dim ofolderPath As String = GetNode_FullPath(sourceNode)
                ' The new path is the target folder's path joined, with a slash separator, to the
                ' source's full name as GetNode_FullName builds it for its node type.
                Dim nfolderPath As String = Tools.Path.CombinePath(GetNode_FullPath(targetNode), GetNode_FullName(CType(sourceNode, TreeListNode), GetTypeNode(sourceNode)), "/"c)
                Dim oldParent As TreeListNode = sourceNode.ParentNode

                ' Whether the old path is a directory chooses between the folder move and the page
                ' move. The page move is given False as its last argument.
                If Tools.Path.IsDirectory(ofolderPath) Then

                    ' When the move on disk fails, the tree is left unchanged, so it keeps
                    ' matching the files.
                    If Not WebSite.UIAction.Various.FolderMoveTo(ofolderPath, nfolderPath, CType(sourceNode, TreeListNode)) Then
                        e.Effect = DragDropEffects.None
                        Return
                    End If
                Else
                    If Not WebSite.UIAction.Page.PageMoveTo(ofolderPath, nfolderPath, CType(sourceNode, TreeListNode), False) Then
                        e.Effect = DragDropEffects.None
                        Return
                    End If
                End If

                ' The effect is set to None before the manual MoveNode so that the tree list does
                ' not also perform its own move. BeginSort and EndSort wrap the move so the tree
                ' is sorted again once it is done.
                TreeListSiteMap.BeginSort()
                e.Effect = DragDropEffects.None
                TreeListSiteMap.MoveNode(sourceNode, targetNode, True)
                TreeListSiteMap.EndSort()
                Return

            Case Else
                e.Effect = DragDropEffects.None
                Return

        End Select
    End Sub

    ''' <summary>
    ''' Enter opens the selected node. Delete deletes it unless the in-place editor is active, so
    ''' the Delete key used while typing a name does not remove the node.
    ''' </summary>
    Private Sub TreeList1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TreeListSiteMap.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter : Me.openNode(False)
            Case Keys.Delete
                If Not _Editing Then
                    Me.Delete(Me._selectedNode)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Builds a FilesMap record for a new file and appends it as a child of parentNode. It then
    ''' sets the node's lock and state images and expands the parent. In solo work the record is
    ''' unlocked with no locker. In team work, files of a known type are created locked by the
    ''' current user, marked MySelf, while Unknows types get the login and date but stay unlocked.
    ''' </summary>
    Friend Function AddNode(name As String, newFilePath As String, parentNode As TreeListNode, serial As String) As Integer

        Frm.Wait.SetText2(My.Resources.Text.Wait._0171, True)

        ' The file extension decides the FilesMapType, and that type decides whether the new file
        ' is locked in team work.
        Dim ext As String = Tools.Path.GetFileExtention(newFilePath)
        Dim fileType As Tools.Enu.FilesMapType = SiteMap.FilesMap.GetFileType(ext)

        Dim finfo As SiteMap.FilesMap

        If GlobalConfiguration.WorkType = WebSite.Config.WorkType.SoloWork Then
            finfo = New SiteMap.FilesMap(newFilePath, name, ext, Now, Now, 0, False, "", Nothing, fileType)
        Else

            If fileType = Tools.Enu.FilesMapType.Unknows Then
                finfo = New SiteMap.FilesMap(newFilePath, name, ext, Now, Now, 0, False, GlobalConfiguration.CurrentUser.Login, Now, fileType)
            Else
                finfo = New SiteMap.FilesMap(newFilePath, name, ext, Now, Now, 0, True, GlobalConfiguration.CurrentUser.Login, Now, fileType)
                finfo.LockInfo.LockedByWho = WebSite.Config.Lock.LockContent.WhoLock.MySelf
            End If

        End If
        finfo.Serial = serial

        ' BeginUnboundLoad and EndUnboundLoad wrap the node creation and image setup, so the tree
        ' updates once.
        TreeListSiteMap.BeginUnboundLoad()

        ' FillNode turns the record into the node's values, and the node is appended under the
        ' parent's Id.
        Dim newNode As TreeListNode = TreeListSiteMap.AppendNode(FillNode(finfo), parentNode.Id)
        Me.GetLockedImageIndex(finfo.LockInfo.IsLock, finfo.LockInfo.LockerLogin, newNode)

        Me.GetStateImageIndex(finfo.FileType, finfo.Serial, newNode)

        TreeListSiteMap.EndUnboundLoad()
        ' Expands the parent so the new child can be seen.
        parentNode.Expanded = True

    End Function

    ''' <summary>
    ''' Writes each dictionary entry into the node found at path, passing the key to SetValue as the
    ''' column identifier. If no node matches the path, nothing is changed.
    ''' </summary>
    Friend Sub UpdateNode(path As String, majInfo As Dictionary(Of String, String))

        Dim n As TreeListNode = GetNodeByPath(path)

        If n IsNot Nothing Then

            For Each kvp As KeyValuePair(Of String, String) In majInfo

                n.SetValue(kvp.Key, kvp.Value)

            Next

        End If

    End Sub

    ''' <summary>
    ''' Copies lock state into the matching nodes. The wait text is set even in solo work, which
    ''' then returns because it keeps no locks. If any LockedPath has no node, the unbound load is
    ''' closed, the later entries are not applied, and the whole control is refreshed instead.
    ''' </summary>
    Friend Sub UpdateLockInfo(newLockInfoList As List(Of WebSite.Config.Lock.LockContent))
        Frm.Wait.SetText2(My.Resources.Text.Wait._0126, True)

        If GlobalConfiguration.WorkType = WebSite.Config.WorkType.SoloWork Then Exit Sub

        TreeListSiteMap.BeginUnboundLoad()
        For Each oLock As WebSite.Config.Lock.LockContent In newLockInfoList

            Dim n As TreeListNode = GetNodeByPath(oLock.LockedPath)

            If n Is Nothing Then
                ' EndUnboundLoad must balance the BeginUnboundLoad above before the early exit.
                TreeListSiteMap.EndUnboundLoad()
                Refresh()
                Exit Sub
            Else
                n.SetValue("IsLock", oLock.IsLock)
                n.SetValue("UserLocking", oLock.LockerLogin)
                n.SetValue("DateLocking", oLock.LockedDate)

                ' Three status texts are used: locked by the current user, locked by someone else
                ' with their login put into the format string, and not locked.
                If oLock.IsLock Then
                    If oLock.LockedByCurrentUser Then
                        n.SetValue("TeamWorkInfo", My.Resources.Text.Control._0035)
                    Else
                        n.SetValue("TeamWorkInfo", String.Format(My.Resources.Text.Control._0034, oLock.LockerLogin))
                    End If
                Else
                    n.SetValue("TeamWorkInfo", My.Resources.Text.Control._0036)
                End If
                ' The lock image is updated from the same lock data, so the icon and the text
                ' agree.
                Me.GetLockedImageIndex(oLock.IsLock, oLock.LockerLogin, n)

            End If
        Next

        TreeListSiteMap.EndUnboundLoad()
    End Sub


#Region "Popup menu"

    ''' <summary>
    ''' Prepares the context menu for the selected node. It cancels the menu when nothing is
    ''' selected or the node is garbage or the media library. Otherwise it hides and enables every
    ''' item, applies the rights, and then shows the items that fit the node type. Administrators
    ''' also get the secure and unsecure items.
    ''' </summary>
    Private Sub PopupMenu_BeforePopup(sender As Object, e As CancelEventArgs) Handles PopupMenu.BeforePopup

        ' Called before anything reads SelectedNode or the selection fields.
        SetSelectectNode()

        If SelectedNode Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If

        Dim fullpath As String = Me.GetNode_FullPath(SelectedNode)

        If _selectedTypeNode = OENode.OEGarbage OrElse _selectedTypeNode = OENode.OEMediaLibrary Then
            e.Cancel = True
            Exit Sub
        End If

        Dim PM As DevExpress.XtraBars.PopupMenu = CType(sender, DevExpress.XtraBars.PopupMenu)

        ' Every item is reset to hidden and enabled, so no state is carried over from the previous
        ' popup.
        For i As Integer = 0 To PM.ItemLinks.Count - 1
            PM.ItemLinks(i).Item.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            PM.ItemLinks(i).Item.Enabled = True
        Next

        ' Rights are applied before the per-type visibility, so an item can be shown and still be
        ' disabled.
        PMOpen.Enabled = _Add_UpdateRight
        PMNew.Enabled = _Add_UpdateRight
        PMRename.Enabled = _RenameRight
        PMDelete.Enabled = _DeleteRight


        Select Case _selectedTypeNode

            Case OENode.OERoot

                PMNew.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

                PMSaveAll.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                ' Save all is enabled only when the main form has MDI child windows open.
                If BaseForm.CurrentFrmMain.MdiChildren.Length = 0 Then
                    PMSaveAll.Enabled = False
                Else
                    PMSaveAll.Enabled = True
                End If

                PMProjectClose.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                PMProjectProperties.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                PMAddTemplate.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                PMUpload.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

            Case OENode.UserNodeFolder

                PMNew.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                PMRename.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                PMClone.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                PMDelete.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                PMProperties.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                PMAddTemplate.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                PMUpload.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                PMTranslateURL.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

            Case OENode.OETemplates, OENode.UserNodeFile, OENode.UserNodeDefaultFile

                PMOpen.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

                PMSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                PMRename.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                PMClone.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                PMSwapWithHomePage.Visibility =
                _selectedTypeNode = OENode.UserNodeFile

                ' Templates can be duplicated to a page. Pages and default files can instead be
                ' duplicated to a template and uploaded.
                If _selectedTypeNode <> OENode.OETemplates Then
                    PMDuplicateToTemplate.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                    PMUpload.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

                Else
                    PMDuplicateToPage.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                End If

                PMDelete.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                PMClose.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                PMProperties.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                If _selectedTypeNode <> OENode.OETemplates Then
                    PMTranslateURL.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                End If
                ' If an edit window is already open for this path, Open is disabled even when
                ' rights allow it. If none is open, Close and Save are disabled.
                If Not Frm.FindFrmPageEdit(Me.GetNode_FullPath(_selectedNode)) Is Nothing Then
                    PMOpen.Enabled = False
                Else
                    PMClose.Enabled = False
                    PMSave.Enabled = False

                End If
            Case OENode.OEMediaLibrary

                e.Cancel = True

            Case OENode.OEGarbage

                e.Cancel = True 'disabled, no sub-menus

            Case OENode.OETemplateFolder

                PMAddTemplate.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

            Case Else

                e.Cancel = True 'disabled
        End Select

        ' Both secure items start hidden and are shown only in the administrator branch below.
        PMWebPageUnSecure.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        PMWebPageSecure.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

        If GlobalConfiguration.IamADMIN Then

            ' Captions differ for the root, for folders and for every other node type.
            Select Case _selectedTypeNode
                Case OENode.OERoot
                    Me.PMWebPageSecure.Caption = My.Resources.Text.Control._0186
                    Me.PMWebPageUnSecure.Caption = My.Resources.Text.Control._0187
                Case OENode.UserNodeFolder
                    Me.PMWebPageSecure.Caption = My.Resources.Text.Control._0188
                    Me.PMWebPageUnSecure.Caption = My.Resources.Text.Control._0189
                Case Else
                    Me.PMWebPageSecure.Caption = My.Resources.Text.Control._0190
                    Me.PMWebPageUnSecure.Caption = My.Resources.Text.Control._0191
            End Select

            ' Only the root, folders and pages reach this check. Secure is always offered, while
            ' Unsecure appears only when the path is already secured.
            If _selectedTypeNode <> OENode.OETemplates And _selectedTypeNode <> OENode.OETemplateFolder And _selectedTypeNode <> OENode.none And _selectedTypeNode <> OENode.OEGarbage And _selectedTypeNode <> OENode.OEMediaLibrary Then
                If GlobalConfiguration.HtAccess.IsSecure(fullpath) Then
                    Me.PMWebPageSecure.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                    Me.PMWebPageUnSecure.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                Else
                    Me.PMWebPageSecure.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                    Me.PMWebPageUnSecure.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                End If

            End If

        End If

    End Sub

    Private Sub PM_Upload_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMUpload.ItemClick
        Me.UploadElement()
    End Sub

    ''' <summary>
    ''' The properties dialog receives the node, its path and all four right flags, so it can limit
    ''' its own actions.
    ''' </summary>
    Private Sub PM_Properties_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMProperties.ItemClick
        Dim treeViewProperties As New Forms.FrmTreeViewProperties(SelectedNode, _
                                                            GetNode_FullPath(_selectedNode), _
                                                            _RenameRight, _
                                                            _DeleteRight, _
                                                            _UploadRight, _
                                                            _Add_UpdateRight)
        treeViewProperties.ShowDialog()
    End Sub

    ''' <summary>
    ''' Like the Delete key, this is ignored while the in-place editor is active.
    ''' </summary>
    Private Sub PM_Delete_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMDelete.ItemClick
        If Not _Editing Then
            Me.Delete(_selectedNode)
        End If
    End Sub

    ''' <summary>
    ''' Renaming is refused with a user error while the element is open. Otherwise `_ForceEditor`
    ''' lets ShowingEditor open the editor without the click-timing window.
    ''' </summary>
    Private Sub PM_Rename_ItemClick(sender As System.Object, ByVal e As EventArgs) Handles PMRename.ItemClick
        Dim directory As String = GetNode_FullPath(_selectedNode)

        If WebSite.UIAction.Various.IsOpen(_selectedNode, WebSite.UIAction.Various.TypeSiteMap.File, directory) Then
            OError.ShowUserError("01 2 0 04", "", "", "")
            Exit Sub
        End If
        _ForceEditor = True
        TreeListSiteMap.ShowEditor()

    End Sub

    ''' <summary>
    ''' The clone, duplicate-to-template and duplicate-to-page handlers differ only in the
    ''' TypeDuplicate value they pass to CloneElement.
    ''' </summary>
    Private Sub PM_Clone_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMClone.ItemClick
        CloneElement(TypeDuplicate.PageToPage)
    End Sub

    Private Sub PM_DuplicateToTemplate_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMDuplicateToTemplate.ItemClick
        CloneElement(TypeDuplicate.PageToTemplate)
    End Sub

    Private Sub PM_DuplicateToPage_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMDuplicateToPage.ItemClick
        CloneElement(TypeDuplicate.TemplateToPage)
    End Sub

    Private Sub PM_SwapWithHomePage_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMSwapWithHomePage.ItemClick
        Me.SwapWithHomePage()
    End Sub

    Private Sub PM_Open_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMOpen.ItemClick
        Me.openNode(False)
    End Sub

    Private Sub PM_NewFile_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMNewFile.ItemClick
        AddWebPage()
    End Sub

    Private Sub PM_AddTemplate_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMAddTemplate.ItemClick
        AddTemplatePage()
    End Sub



    Private Sub PM_NewRessource_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMNewRessource.ItemClick
        My.Forms.FrmLibrary.ShowDialog(Forms.FrmLibrary.EnuOpenMode.Navigate)
    End Sub

    Private Sub PM_Close_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMClose.ItemClick

        UIAction.PageEdit.Close(GetNode_FullPath(Me._selectedNode))

    End Sub

    ''' <summary>
    ''' Collects the edit window whose DataPagePath equals the node's path. The exact type check
    ''' ignores derived forms, and the loop stops at the first match, so the list holds zero or one
    ''' form.
    ''' </summary>
    Private Sub PM_Save_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMSave.ItemClick

        Dim FormsToSave As New List(Of Forms.FrmPageEdit)


        Dim fPath As String = GetNode_FullPath(Me._selectedNode)

        For Each form As Form In BaseForm.CurrentFrmMain.MdiChildren
            If form.GetType Is GetType(Forms.FrmPageEdit) Then
                Dim fe As Forms.FrmPageEdit = form
                If fe.DataPagePath = fPath Then
                    FormsToSave.Add(fe)
                    Exit For
                End If
            End If
        Next

        UIAction.PageEdit.Save(FormsToSave)

    End Sub

    Private Sub PM_SaveAll_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMSaveAll.ItemClick

        UIAction.PageEdit.SaveAll()

    End Sub

    ''' <summary>
    ''' AddFolder runs through Frm.Wait.RunAction with a wait text and the loading icon.
    ''' </summary>
    Private Sub PM_NewFolder_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMNewFolder.ItemClick
        Frm.Wait.RunAction(AddressOf AddFolder, My.Resources.Text.Wait._0007, "", Frm.Wait.WaitIconType.Loading)
    End Sub

    Private Sub PM_ProjectClose_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMProjectClose.ItemClick
        WebSite.WebSite.Close(False)
    End Sub

    Private Sub PM_ProjectProperties_ItemClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles PMProjectProperties.ItemClick
        Dim treeViewProperties As New Forms.FrmTreeViewProperties(SelectedNode, _
                                                                  GetNode_FullPath(_selectedNode), _
                                                                  _RenameRight, _
                                                                  _DeleteRight, _
                                                                  _UploadRight, _
                                                                  _Add_UpdateRight)
        treeViewProperties.ShowDialog()
    End Sub

#End Region


#Region "BarMenu"
    ''' <summary>
    ''' Sets toolbar enablement from the selected node type and the right flags. With no selection,
    ''' or with garbage or the media library selected, all four main entries are disabled. The
    ''' template folder allows only the Add menu, with its file and folder items hidden.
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
            Exit Sub
        End If

        If _selectedTypeNode = OENode.OETemplateFolder Then

            BarBtn_Delete.Enabled = False
            BarSubDuplicate.Enabled = False
            BarBtn_MEL.Enabled = False
            BarSubAdd.Enabled = True
            BarBtnItem_addFile.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BarBtnItem_addFolder.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Exit Sub
        End If

        ' Restores the add-file and add-folder items that the template-folder branch hid.
        BarBtnItem_addFile.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        BarBtnItem_addFolder.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

        ' Templates can be deleted per the Delete right and duplicated only to a page. Upload and
        ' Add stay disabled.
        If _selectedTypeNode = OENode.OETemplates Then
            BarBtn_Delete.Enabled = _DeleteRight
            BarSubDuplicate.Enabled = True
            BBIDuplicate.Enabled = True
            BBIDuplicateToTemplate.Enabled = False
            BBIDuplicateToPage.Enabled = True
            BarBtn_MEL.Enabled = False
            BarSubAdd.Enabled = False
        Else
            ' Other node types take their enablement from the rights. The root and any non-folder
            ' then have parts of it switched off below.
            BBIDuplicateToPage.Enabled = False

            BarBtn_MEL.Enabled = _UploadRight
            BarBtn_Delete.Enabled = _DeleteRight
            BarSubDuplicate.Enabled = _Add_UpdateRight
            BarSubAdd.Enabled = _Add_UpdateRight
            If _selectedTypeNode = OENode.UserNodeFolder Then
                BBIDuplicateToTemplate.Enabled = False
            End If

            ' The root can be neither deleted nor duplicated, whatever the rights say.
            If _selectedTypeNode = OENode.OERoot Then

                BarBtn_Delete.Enabled = False
                BarSubDuplicate.Enabled = False
                BarBtn_DuplicateToTemplate.Enabled = False
            End If

            ' Adding is possible only under a folder or the root.
            If _selectedTypeNode <> OENode.UserNodeFolder AndAlso _selectedTypeNode <> OENode.OERoot Then
                BarSubAdd.Enabled = False
            End If
        End If
    End Sub
#End Region

    Private Sub BarBtn_Refresh_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtn_Refresh.ItemClick
        Refresh()
    End Sub

    ''' <summary>
    ''' AddFolder runs behind the wait screen before NotifyAboutInvalidChars is called.
    ''' </summary>
    Private Sub BarBtnItem_addFolder_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtnItem_addFolder.ItemClick
        Frm.Wait.RunAction(AddressOf AddFolder, My.Resources.Text.Wait._0007, "", Frm.Wait.WaitIconType.Loading)

        NotifyAboutInvalidChars()
    End Sub

    Private Sub BarBtnItem_addFile_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtnItem_addFile.ItemClick
        AddWebPage()

        NotifyAboutInvalidChars()
    End Sub

    Private Sub BarBtnItem_Template_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtnItem_Template.ItemClick
        AddTemplatePage()
    End Sub

    Private Sub BarBtnItem_addRessource_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtnItem_addRessource.ItemClick
        My.Forms.FrmLibrary.ShowDialog(Forms.FrmLibrary.EnuOpenMode.Navigate)
    End Sub

    Private Sub BarBtn_Delete_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtn_Delete.ItemClick
        Me.Delete(Me._selectedNode)
    End Sub

    Private Sub BBIDuplicate_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDuplicate.ItemClick
        CloneElement(TypeDuplicate.PageToPage)
    End Sub

    Private Sub BBIDuplicateToTemplate_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDuplicateToTemplate.ItemClick
        CloneElement(TypeDuplicate.PageToTemplate)
    End Sub

End Class
End Namespace
