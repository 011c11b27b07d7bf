' Handles the site-map tree's commands and events: opening, creating, deleting, duplicating,
' renaming and uploading pages, folders and templates, and launching the tools and dialogs tied to
' special nodes. Most actions read the shared selection state in _selectedNode and
' _selectedTypeNode. TreeList1_FocusedNodeChanged keeps that state, the rights flags and the bar
' menu in step with the focused tree node. File work is delegated to the WebSite.UIAction helpers
' and GlobalConfiguration.WorkingSystem, and tree nodes are added or removed after those calls
' report success, inside BeginUnboundLoad/EndUnboundLoad pairs. Cloning and external-tool launches
' run through Wait.RunAction.
Imports DevExpress.XtraRichEdit
Imports System.Threading
Imports zenleTro.Web
Imports zenleTro.Objects
Imports DevExpress.Utils
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebSite.UIAction
Imports zenleTro.WebSite.Users
Imports zenleTro.Forms
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports zenleTro.Tools.Enu
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraBars
Imports DevExpress.XtraTreeList.Columns
Imports zenleTro.Tools
Imports zenleTro.Modules
Imports zenleTro.Modules.ModMsgBox

Namespace Controls
Partial Friend NotInheritable Class CtlSiteMap
    Inherits OEXtraUserControl

#Region "Properties"

#Region "Invalid name char"
#End Region

#End Region

    ''' <summary>
    ''' Dispatches on the type of the currently selected node. onDblClick is True only from the
    ''' double-click handler, where it enables the Score-column shortcut.
    ''' </summary>
    Private Sub openNode(Optional onDblClick As Boolean = False)
        Select Case _selectedTypeNode
            Case OENode.OERoot

                ' Lecture de la racine
                ' --------------------

                If Not GlobalConfiguration.IamADMIN Then
                    ' Administrators skip this check. Other users need a loaded links map and
                    ' read-only rights on the default file, or the root silently does not open.
                    Dim Connexion = New LinksMapConnection(False)

                    If Connexion.LinksMap Is Nothing OrElse Not GlobalConfiguration.CurrentUser.GetRight(GlobalConfiguration.DefaultFileName, WebSite.Users.Right.L_ReadOnly, Connexion.LinksMap) Then  ' Vérification si l'utilisateur a le droit de lire
                        Return
                    End If
                End If

                ' The flag passed to PageEdit.Open is True unless BlockedByMe reports the root
                ' node as blocked by the current user.
                Dim notOpenFromOtherNode = True
                If BlockedByMe(_selectedNode) Then
                    notOpenFromOtherNode = False
                End If

                WebSite.UIAction.PageEdit.Open(GlobalConfiguration.DefaultFileName, New Rights(GlobalConfiguration.DefaultFileName, True, _RenameRight, _Add_UpdateRight, _DeleteRight, _UploadRight), notOpenFromOtherNode)

            Case OENode.UserNodeDefaultFile, OENode.OETemplates, OENode.UserNodeFile

                ' Opening a page or template in the editor requires the add/update right, even
                ' though this path only reads the file.
                If Not _Add_UpdateRight Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0053, MsgBoxType.Critique, "")
                    Return
                End If

                ' Lecture d'un fichier
                ' --------------------

                ' Guideline
                If onDblClick AndAlso TreeListSiteMap.FocusedColumn IsNot Nothing AndAlso TreeListSiteMap.FocusedColumn.Name = "Score" AndAlso BaseForm.CurrentFrmPageEdit IsNot Nothing Then
                    ' A double-click on the Score column of a page goes to the current page
                    ' editor's PririRioOpen instead of opening the file. This only applies when a
                    ' page editor form already exists.
                    BaseForm.CurrentFrmPageEdit.PririRioOpen()
                    Return
                End If

                ' The Boolean result is ignored here. Unlike the root case, file pages always open
                ' with False as the last argument.
                BlockedByMe(_selectedNode)

                Dim nodePath = GetNode_FullPath(_selectedNode)
                WebSite.UIAction.PageEdit.Open(nodePath, New Rights(nodePath, True, _RenameRight, _Add_UpdateRight, _DeleteRight, _UploadRight), False)

            Case OENode.OEGarbage
                ' The garbage dialog is modal and is disposed as soon as it closes.
                Dim FrmGarbage As New FrmGarbage
                FrmGarbage.ShowDialog()
                FrmGarbage.Dispose()

            Case OENode.OEMediaLibrary
                BaseForm.CurrentFrmLibrary.ShowDialog(FrmLibrary.EnuOpenMode.Navigate)

            Case OENode.OESiteMap
                ' The sitemap is regenerated before it is opened, so the viewer shows the current
                ' structure.
                WebSite.SitemapXML.GenerateSiteMap()
                WebSite.UIAction.Page.OtherPageOpen(Path.GetStructurePath(StructureType.SiteMap, GlobalConfiguration.LocalRootPath, ""))

            Case OENode.OEDBConn
                Dim FrmDBConn = New DB.DBForm.FrmDBConn(My.Resources.Text.Control._0367, GlobalConfiguration.DBConnProject.Item("Default"))
                ' Configuration is saved and the PHP connection settings are rewritten only when
                ' the dialog returns OK. Cancel leaves everything unchanged.
                Select Case FrmDBConn.ShowDialog
                    Case Windows.Forms.DialogResult.OK
                        GlobalConfiguration.SaveSiteConfig1(False)
                        DB.DBSrc.DBConn.UpdateConnectionsToPHP()
                End Select

        ' External links
            Case OENode.OENewsletter
                OpenExternalTools("Partner:newsletter")

            Case OENode.OEAppMobile
                OpenExternalTools("Partner:appmobile")

            Case OENode.OEMakeLogo
                OpenExternalTools("Partner:logo")

            ' Folder-like, DB and empty selections deliberately do nothing when opened.
            Case OENode.OETemplateFolder, OENode.OEDB, OENode.UserNodeFolder, OENode.none

            Case Else
                ' Extern file
                If GetNode_Extension(_selectedNode) = ".xml" Then
                    ' Any other node type is opened in a viewer only when its extension is .xml,
                    ' using its path resolved under the local root.
                    WebSite.UIAction.Page.OtherPageOpen(Path.CombinePath(GlobalConfiguration.LocalRootPath, GetNode_FullPath(_selectedNode)))
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Resolves the tool's URL from the partner key and launches it behind the wait screen, so the
    ''' UI shows progress while the process starts.
    ''' </summary>
    Private Sub OpenExternalTools(toolName As String)
        ' Modifié 04/08/2017
        Wait.RunAction(Sub(actionArg) RunExternalTools(actionArg),
                       New Wait.ActionArg(Of String)(Tools.Path.GetExternalUrl(toolName)),
                       "Open web service")
    End Sub


    ''' <summary>
    ''' Runs inside Wait.RunAction. The URL is handed to the shell, so the default browser opens it.
    ''' </summary>
    Private Sub RunExternalTools(actionArg As Wait.ActionArg(Of String))
        Try
            Process.Start(actionArg.Argument1)
            ' The half-second pause keeps the wait screen visible briefly after the launch.
            Thread.Sleep(500)
        Catch ex As Exception
            ' Launch failures are reported through OEBug together with the URL, not rethrown to
            ' the wait runner.
            OEBug.Capture(ex, True, True, actionArg.Argument1)
        End Try

    End Sub

#Region "Phisic directory and file"

    ''' <summary>
    ''' Display a dialog used to new directory generation
    ''' </summary>
    Private Sub AddFolder()

        ' Fonction
        ' --------

        If _selectedTypeNode <> OENode.OERoot AndAlso _selectedTypeNode <> OENode.UserNodeFolder AndAlso _selectedTypeNode <> OENode.OETemplateFolder Then Return
        ' A template-folder selection is treated as the root, so new folders are never created
        ' inside the templates area.
        Dim folderParentName = GetParentNodePath(If(_selectedTypeNode = OENode.OETemplateFolder, OENode.OERoot, _selectedTypeNode))
        Dim folderName = ""

        ' Créé le dossier

        Dim result = WebSite.UIAction.Various.FolderCreate(folderParentName, folderName)
        ' A Nothing result means the dialog was cancelled.
        If result Is Nothing Then Return

        folderName = result.FolderName
        ' An empty serial means the folder was not registered, so nothing is added to the tree.
        If String.IsNullOrEmpty(result.Serial) Then Return

        ' Ajoute au treeView

        Dim nodePath = Path.CombinePath(folderParentName, folderName)
        ' The new node goes under SelectedNode, the parent whose path was used to create the
        ' folder.
        AddNode(folderName, nodePath, SelectedNode, result.Serial)


    End Sub

#Region "Addpage"

    ''' <summary>
    ''' New web pages may only be created from the root or a user folder. The parent path comes from
    ''' the selected node type.
    ''' </summary>
    Private Sub AddWebPage()
        ' Vérification
        ' -------------

        If _selectedTypeNode <> OENode.OERoot And Not _selectedTypeNode = OENode.UserNodeFolder Then Return

        ' The False flag marks a normal page rather than a template.
        PageEdit.CreateNew(GetParentNodePath(_selectedTypeNode), False)

    End Sub

    Private Sub AddTemplatePage()
        ' Vérification
        ' -------------

        If _selectedTypeNode <> OENode.OERoot And Not _selectedTypeNode = OENode.UserNodeFolder And Not _selectedTypeNode = OENode.OETemplateFolder Then Return

        ' The template folder's path is always used as the parent, whichever of the three allowed
        ' nodes is selected.
        PageEdit.CreateNew(GetParentNodePath(OENode.OETemplateFolder), True)

    End Sub

#End Region

    ''' <summary>
    ''' Delete a folder or a file (After that, show userMessage for confirmation
    ''' </summary>
    Private Sub Delete(nodeToDelete As TreeListNode)
        ' Only user files, user folders, generic user nodes and templates can be deleted. Any
        ' other type returns without touching disk or tree.
        Dim nodeTypeToDelete = GetTypeNode(nodeToDelete)
        If nodeTypeToDelete <> OENode.UserNodeFile AndAlso nodeTypeToDelete <> OENode.UserNodeFolder AndAlso nodeTypeToDelete <> OENode.UserNode AndAlso nodeTypeToDelete <> OENode.OETemplates Then Return
        Dim nodePath = GetNode_FullPath(nodeToDelete)

        ' Supprime l'élément
        ' -------------------
        Select Case _selectedTypeNode
            Case OENode.UserNodeFolder              ' Supprime répertoire
                ' Each branch returns early when the UI action reports failure or refusal, so the
                ' tree keeps the node.
                If Not WebSite.UIAction.Various.FolderDelete(nodeToDelete, GetNode_FullPath(nodeToDelete)) Then Return

            Case OENode.UserNodeFile                ' Supprime fichier .xml
                ' Vérification    
                ' --------------
                If Not WebSite.UIAction.Page.PageDelete(nodePath, Tools.Various.SizeWriting(GetNode_ObjectSize(nodeToDelete))) Then Return

            Case OENode.UserNode
                ' Generic user nodes carry no folder/file type, so the path itself decides which
                ' delete applies.
                If Path.IsDirectory(nodePath) Then
                    ' Supprime répertoire
                    If Not WebSite.UIAction.Various.FolderDelete(nodeToDelete, GetNode_FullPath(nodeToDelete)) Then Return
                Else
                    ' Supprime un fichier
                    If Not WebSite.UIAction.Page.PageDelete(nodePath, Tools.Various.SizeWriting(GetNode_ObjectSize(nodeToDelete))) Then Return
                End If

            Case OENode.OETemplates

                ' Template deletion receives the raw object size rather than the formatted string.
                If Not WebSite.UIAction.Template.DeleteTemplate(GetNode_FullPath(nodeToDelete), GetNode_ObjectSize(nodeToDelete)) Then Return

        End Select

        ' Delete node on the tree (
        TreeListSiteMap.BeginUnboundLoad()
        ' Removing the node and then clearing the selection prevents later actions from using a
        ' node that no longer exists. BarMenuDisplay then refreshes the menu for the empty
        ' selection.
        TreeListSiteMap.DeleteNode(nodeToDelete)
        TreeListSiteMap.EndUnboundLoad()
        _selectedNode = Nothing
        _selectedTypeNode = OENode.none
        TreeListSiteMap.FocusedNode = Nothing
        BarMenuDisplay()
    End Sub

    ''' <summary>
    ''' Delete from the treeview only node that match with path
    ''' </summary>
    Friend Sub DeleteNodeByPath(elementPath As String)

        ' Removes only the tree node. The file itself must already be handled by the caller, as
        ' CloneElement does for the default page.
        Dim node As TreeListNode = GetNodeByPath(elementPath)

        ' Check
        If node Is Nothing Then Return

        'Deselect if selected node
        If _selectedNode Is node Then
            ' If the removed node was selected, the selection, focus and menu are cleared first so
            ' the shared state never points at a deleted node.
            _selectedNode = Nothing
            _selectedTypeNode = OENode.none
            TreeListSiteMap.FocusedNode = Nothing
            BarMenuDisplay()
        End If
        ' Removal is wrapped in an unbound-load pair like every other structural change to this
        ' tree.
        TreeListSiteMap.BeginUnboundLoad()
        TreeListSiteMap.DeleteNode(node)
        TreeListSiteMap.EndUnboundLoad()

    End Sub

#End Region

#Region "Duplicate element"

    ''' <summary>
    ''' Duplicate an element page (template or web page) to an other node template
    ''' </summary>
    Private Sub CloneElement(typeDuplicate As TypeDuplicate)

        ' Fonction
        ' --------
        Wait.RunAction(Sub(actionArg) CloneElement(actionArg),
                       New Wait.ActionArg(Of TypeDuplicate)(typeDuplicate),
                        My.Resources.Text.Wait._0057 + GetNode_FullName(_selectedNode, GetTypeNode(_selectedNode)))

    End Sub

    ''' <summary>
    ''' Worker for the wait screen. It computes a unique destination, copies on disk, optionally
    ''' rebuilds the default page, then mirrors the copy, including child nodes, in the tree.
    ''' </summary>
    Private Sub CloneElement(actionArg As Wait.ActionArg(Of TypeDuplicate))

        ' Variable
        ' --------

        Dim typeDuplicate = actionArg.Argument1
        ' Stays 0 unless a page case sets it.
        Dim parentNodeId = 0
        Dim newImageIndex = 0
        Dim srcPath As String = GetNode_FullPath(_selectedNode)
        Dim destRoot As String = ""
        Dim destExt = ""
        Dim destMapType As FilesMapType = FilesMapType.Unknows
        ' The destination name is a resource prefix with its spaces removed, followed by the
        ' source name. The searches below make it unique within the destination root.
        Dim destFileName = My.Resources.Text.Control._0012.Replace(" ", "") & GetNode_Name(_selectedNode)

        ' Destination directory

        Dim isFolder = Path.IsDirectory(srcPath)
        Dim destObjectName As String

        ' A folder is always duplicated next to itself, whatever typeDuplicate asks for.
        If isFolder Then
            destRoot = GetNode_FullPath(_selectedNode.ParentNode)
            destObjectName = Path.SearchFolderName(destRoot, GlobalConfiguration.WorkingSystem.WorkConnection, destFileName)
            destMapType = FilesMapType.Folder
            newImageIndex = 1
            ' Object is folder

        Else
            Select Case typeDuplicate
                ' The copy goes in the same parent with the same extension.
                Case TypeDuplicate.PageToPage          ' Duplicate web page from the site map
                    destRoot = GetNode_FullPath(_selectedNode.ParentNode)
                    destExt = GetNode_Extension(_selectedNode)
                    parentNodeId = _selectedNode.ParentNode.Id

                    ' Set the destination type (Default page have a very special case)

                    If _selectedTypeNode = OENode.UserNodeDefaultFile Then
                        ' Clone default page to a standard page must have the datafile type
                        ' Clone default page to a default page configuration not allowed

                        destMapType = FilesMapType.DataFile
                        ' A copy of the default page becomes an ordinary data file, since there
                        ' can only be one default page.
                        newImageIndex = SkinsImages16.IndexByName("document_empty.png")
                    Else
                        ' Source object is a page but not a default page
                        ' Set destination like source (Ex: Sitemap to xml or dataFile to file tdat

                        destMapType = WebSite.SiteMap.FilesMap.GetFileType(_selectedNode.GetDisplayText("Extension"))
                        newImageIndex = _selectedNode.StateImageIndex
                    End If

                Case TypeDuplicate.PageToTemplate      ' Duplicate web page to the template list
                    ' Page-to-template copies land in the templates structure folder with a .tdat
                    ' extension, under the template tree node.
                    destRoot = Path.GetStructurePath(StructureType.Templates)
                    destExt = ".tdat"
                    parentNodeId = TemplateNode.Id
                    newImageIndex = SkinsImages16.IndexByName("document_pulse.png")
                    destMapType = FilesMapType.DataFileTemplate

                Case TypeDuplicate.TemplateToPage      ' Duplicate template to the web page
                    ' Template-to-page copies go to the site root as .dat files and are appended
                    ' at the top level, parent id 0.
                    destRoot = ""              ' View from a root
                    destExt = ".dat"
                    parentNodeId = 0
                    newImageIndex = SkinsImages16.IndexByName("document_empty.png")
                    destMapType = FilesMapType.DataFile
            End Select
            ' SearchFileName returns a name unused in destRoot on the working connection, so an
            ' existing file is not overwritten.
            destObjectName = File.SearchFileName(destRoot, GlobalConfiguration.WorkingSystem.WorkConnection, destFileName, destExt)

        End If

        Dim destPath = Path.CombinePath(destRoot, destObjectName)

        ' XmlPageDuplicate 
        ' ----------------
        If Not WebSite.UIAction.Various.Duplicate(srcPath, destPath) Then Return

        ' Update site map
        ' ----------------

        If GetTypeNode(_selectedNode) = OENode.UserNodeDefaultFile AndAlso
           typeDuplicate = TypeDuplicate.PageToTemplate Then
            ' After the default page becomes a template, the user may replace it with a blank
            ' default page. Any answer other than No proceeds.
            If ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0192, MsgBoxType.Question_YesNo, "") <> MsgBoxReturn.No Then

                ' Close form
                Dim frmDefaultPage = Tools.Frm.FindFrmPageEdit(GlobalConfiguration.DefaultFileName)
                If frmDefaultPage IsNot Nothing Then
                    ' PageUpdated is cleared before closing, so the editor does not try to save
                    ' the page that is about to be deleted.
                    frmDefaultPage.PageUpdated = False
                    frmDefaultPage.Close()
                End If

                ' 1.2) Delete default file
                GlobalConfiguration.WorkingSystem.PageDelete(GlobalConfiguration.DefaultFileName, "")

                ' This removes only the old tree node. The fresh page is created and saved on disk
                ' next, but no node is added for it here.
                DeleteNodeByPath(GlobalConfiguration.DefaultFileName)

                ' 1.3) Create a new file .xml
                Dim newPage = GlobalConfiguration.WorkingSystem.PageNew("", GlobalConfiguration.DefaultFileName)

                ' Save the new file into the working folder
                GlobalConfiguration.WorkingSystem.PageSave(newPage, True, True, False)
            End If

        End If

        Wait.SetText2(My.Resources.Text.Wait._0058)

        ' ----
        ' Serial
        ' ----

        Dim serialNumber As String = String.Empty
        ' A fresh links-map connection supplies the serial of the new copy. Without a links map
        ' the worker ends the tree load and refreshes the whole control instead of adding nodes.
        Dim Connexion = New LinksMapConnection(False)

        If Connexion.LinksMap Is Nothing Then
            TreeListSiteMap.EndUnboundLoad()
            Wait.SetText2(My.Resources.Text.Wait._0170)
            Refresh()
            Return
        End If

        ' Folders and pages live in separate collections of the links map. If no entry is found,
        ' the serial stays empty.
        If isFolder Then
            Dim datalist As Folder = Connexion.LinksMap.FindFolder(destPath)
            If datalist IsNot Nothing Then serialNumber = datalist.Serial
        Else
            Dim datalist As LinksPage = Connexion.LinksMap.FindLinksPage(destPath)
            If datalist IsNot Nothing Then serialNumber = datalist.Serial
        End If

        ' Update tree view
        ' -----------------

        ' Add new page into the site map treeView
        Dim newFilesMap = New WebSite.SiteMap.FilesMap(destPath, Path.GetFileOrFolderName(destObjectName, False),
                                         destExt, Now, Now,
                                         0, False, "",
                                         Nothing, destMapType)
        newFilesMap.Serial = serialNumber

        TreeListSiteMap.BeginUnboundLoad()
        ' The new node gets the fixed image 5 and the state icon chosen above, matching the nodes
        ' made by CloneChildrenNode.
        Dim Node = TreeListSiteMap.AppendNode(FillNode(newFilesMap), parentNodeId)
        Node.ImageIndex = 5
        Node.SelectImageIndex = 5
        Node.StateImageIndex = newImageIndex

        ' Append children node if necessary
        If _selectedNode IsNot Nothing Then
            ' Children are copied only in the tree. Their serials come from the same links map,
            ' looked up under the new parent path.
            If _selectedNode.HasChildren Then
                CloneChildrenNode(_selectedNode, Node, Connexion.LinksMap)
            End If
        End If
        TreeListSiteMap.EndUnboundLoad()


    End Sub

    ''' <summary>
    ''' Clone home page and rename current into .dat file
    ''' </summary>
    Private Sub SwapWithHomePage()

        Try
            ' Swaps the selected page with the home page: the selected page's content becomes the
            ' home page and the old home content takes the selected page's name.
            Dim currentSelectedNode As TreeListNode = SelectedNode

            If currentSelectedNode Is Nothing Then Return

            ' Only plain user files can be swapped. The default page itself and templates return
            ' silently.
            If GetTypeNode(currentSelectedNode) <> OENode.UserNodeFile Then
                ' If not a user file then return (default ?
                Return
            End If

            Dim sourcefile = GetNode_FullPath(currentSelectedNode)
            Dim destFile = GlobalConfiguration.DefaultFileName

            ' Proceeds only on an explicit Yes.
            If ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0318, sourcefile, destFile), MsgBoxType.Question_YesNo, "") <> MsgBoxReturn.Yes Then Return

            ' 1) Clone page home

            If Not PageEdit.Close(sourcefile) OrElse Not PageEdit.Close(destFile) Then
                ' Both pages must close in their editors first, so no open editor keeps writing to
                ' a file that is being renamed.
                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0319, MsgBoxType.Critique, "")
                Return
            End If

            ' step4 counts successful renames. All three must succeed.
            Dim step4 = 0
            ' A GUID temporary name frees the home name without colliding with an existing file.
            Dim tempGuid As String = System.Guid.NewGuid.ToString
            Dim newFileExt As String = tempGuid & ".dat"
            Dim newFileName = OEIO.Path.GetFileNameWithoutExtension(destFile)
            Dim nodeFileName = OEIO.Path.GetFileNameWithoutExtension(sourcefile)

            ' 1) Home -> temp
            If GlobalConfiguration.WorkingSystem.PageRename(destFile, tempGuid, newFileExt) Then step4 += 1

            ' 2) Node -> home
            If GlobalConfiguration.WorkingSystem.PageRename(sourcefile, newFileName, destFile) Then step4 += 1

            ' 3) temp -> node
            If GlobalConfiguration.WorkingSystem.PageRename(newFileExt, nodeFileName, sourcefile) Then step4 += 1

            ' On any failed step the renames already done are not rolled back, and the user is
            ' told to fix the files by hand.
            If step4 < 3 Then
                'Script error try manual solution
                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0320, MsgBoxType.Critique, "")
                Return
            End If

            ' The new home page is opened with every right granted.
            PageEdit.Open(destFile, New Rights(destFile, True, True, True, True, True), False)

        Catch ex As Exception
            OEBug.Capture(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Appends a children nodes of the destination node
    ''' </summary>
    Private Sub CloneChildrenNode(sourceNode As TreeListNode, ByRef destinationNode As TreeListNode, linkMaps As WebElement.LinksManager.LinksMap)
        ' Recursively appends a copy of each child of sourceNode under destinationNode, carrying
        ' over name, type, extension, image and state icon while resetting dates, language, draft,
        ' user and size.
        For Each Node As TreeListNode In sourceNode.Nodes

            ' Variable
            ' --------
            Dim dataList(TreeListSiteMap.Columns.Count) As String

            ' Fill dataList
            ' -------------
            dataList(0) = Node.GetValue(0)                  ' ObjectName or FolderName
            ' VB sizes the array to Columns.Count + 1 elements. Indexes up to 10 are written, so
            ' at least ten columns are needed.
            dataList(1) = Node.GetValue(1)                  ' Type (Folder/Page
            dataList(2) = Now.ToShortDateString           ' Created
            dataList(3) = Now.ToShortDateString           ' Edited
            dataList(4) = My.Resources.Text.Control._0036                      ' Langue
            dataList(5) = "False"                         ' Draft
            dataList(6) = ""                         ' User
            dataList(7) = ""                         ' Size
            dataList(8) = Node.GetValue(8) ' Extension
            dataList(9) = Node.GetValue(9)        ' ImageName

            Dim Nodetype = GetTypeNode(Node)
            ' The child's path is rebuilt under the destination's path, so each serial lookup
            ' finds the copy rather than the original.
            Dim fullPath = Path.CombinePath(GetNode_FullPath(destinationNode), GetNode_FullName(Node, Nodetype))

            ' Add serial number
            If Nodetype = OENode.UserNodeFolder OrElse Nodetype = OENode.OETemplateFolder Then
                Dim Datas As Folder = linkMaps.FindFolder(fullPath)
                If Datas IsNot Nothing Then dataList(10) = Datas.Serial
            Else
                Dim Datas As LinksPage = linkMaps.FindLinksPage(fullPath)
                If Datas IsNot Nothing Then dataList(10) = Datas.Serial
            End If

            ' The node array carries the serial in slot 10 only when the links map holds an entry
            ' for the path.
            Dim NodeLocal = TreeListSiteMap.AppendNode(dataList, destinationNode.Id)
            NodeLocal.ImageIndex = 5
            NodeLocal.SelectImageIndex = 5
            NodeLocal.StateImageIndex = Node.StateImageIndex

            If Node.HasChildren Then
                CloneChildrenNode(Node, NodeLocal, linkMaps)
            End If

        Next
    End Sub

#End Region

#Region "Notify invalid names"
    ''' <summary>
    ''' Validate characters of the Name being entered. If it has invalid characters, remember the thing name
    ''' </summary>
    Private Sub _ValidateNodeName(ByVal name As String)
        ' Records each name that fails the quick character check. The list and flag stay set until
        ' NotifyAboutInvalidChars reports and clears them.
        Dim invalid = Path.InvalidCharFastCheck(name)

        If invalid Then
            ' We are in the folder List
            _InvalidCharsInStructure = True

            _InvalidNamesList.Add(name)

        End If
    End Sub

    Public Sub NotifyAboutInvalidChars()
        ' Nothing is shown unless a scan flagged at least one name.
        If _InvalidCharsInStructure Then
            Dim Msg = ""

            If _InvalidNamesList.Count > 0 Then
                Msg &= Environment.NewLine
                Dim ato As List(Of String).Enumerator = _InvalidNamesList.GetEnumerator()

                ' At most ten names are listed. For example, with 12 names the first 10 appear,
                ' then "...", then the count line formatted with 12.
                For index As Integer = 0 To _InvalidNamesList.Count - 1
                    If index >= 10 Then
                        'Test for possible overload.
                        Msg = String.Concat(Msg, "..." + Environment.NewLine)
                        Exit For  'Jump to the nearest "end for"
                    End If
                    ' The enumerator advances in step with index, so ato.Current is the name at
                    ' that position.
                    ato.MoveNext()

                    Msg = String.Concat(Msg, ato.Current + Environment.NewLine)
                Next
                Msg &= String.Format(My.Resources.Text.Control._256, _InvalidNamesList.Count.ToString)
            End If

            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0232 &
                                Environment.NewLine &
                                Environment.NewLine & Msg, MsgBoxType.Critique)
            ' The flag and list are reset after the message, so the same names are not reported
            ' again.
            _InvalidCharsInStructure = False
            _InvalidNamesList.Clear()

        End If
    End Sub
#End Region


    Public Sub UploadElement()
        ' The root uploads with an empty path, meaning the whole site. Any other selection uploads
        ' its own path.
        Dim SelectedPath = If(_selectedTypeNode = OENode.OERoot, "", GetNode_FullPath(_selectedNode))

        WebSite.UIAction.Upload.OnlineUpload(True, SelectedPath)
    End Sub

#Region "User interface event"
    ''' <summary>
    ''' Show the right bar when click
    ''' </summary>
    Private Sub TreeListSiteMap_Click(sender As Object, e As MouseEventArgs) Handles TreeListSiteMap.Click
        ' Clicking the tree switches the ribbon to the site page and refreshes the selection, so
        ' ribbon commands act on the clicked node.
        BaseForm.CurrentFrmMain.Ribbon.SelectedPage = BaseForm.CurrentFrmMain.RPSite
        TreeListSiteMap.Focus()
        SetSelectectNode()
    End Sub

    ''' <summary>
    ''' Shows a popup menu
    ''' </summary>
    Private Sub TreeListSiteMap_MouseUp(sender As Object, e As MouseEventArgs) Handles TreeListSiteMap.MouseUp
        ' Only the right button opens the context menu, at the cursor's screen position.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            PopupMenu.ShowPopup(System.Windows.Forms.Cursor.Position)
        End If
    End Sub

    ''' <summary>
    ''' Open the selected node
    ''' </summary>
    Private Sub TreeList1_DoubleClick(sender As Object, e As MouseEventArgs) Handles TreeListSiteMap.DoubleClick

        ' Optimisation (Ouvre le selectedNode sur le double click
        ' ------------------------------------------------------

        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Passing True lets openNode apply the Score-column shortcut.
            openNode(True)
        End If

    End Sub

    ''' <summary>
    ''' Renames the file, folder or template behind an edited cell and keeps the tree consistent
    ''' with the outcome.
    ''' </summary>
    Private Sub TreeList1_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles TreeListSiteMap.CellValueChanged

        'Verify if the thing is already being validated
        If Not __IsUpdatingNode Then
            'Okay, no, it's not being processed in this event routine
            __IsUpdatingNode = True
            ' The guard flag stops the SetValue calls below from re-entering this handler. Finally
            ' always clears it, even when an exit or exception leaves early.
            Try

                ' Change file or folder name
                ' --------------------------

                ' Getting required info of the edited node (like file name and file ext)
                ' P.S: Old idea was to getNode_FullName. which will only strip the ext of the file name)

                Dim newFileName = GetNode_Name(e.Node)
                Dim askedTreeList = CType(sender, TreeList)

                'Check the file for forbidden char forbid them
                WebSite.UIAction.Various.BrilavikValidChar(newFileName, False)

                'If the new file name is empty or the same as older then cancel
                If String.IsNullOrEmpty(newFileName) OrElse newFileName.Equals(_oldNodeName) Then
                    ' Cancelling and then ending the edit restores the old cell text and closes
                    ' the editor.
                    askedTreeList.CancelCurrentEdit()
                    askedTreeList.EndCurrentEdit()
                    Exit Sub
                End If

                ' Names over 160 characters are rejected. Names from 76 to 160 only trigger an
                ' informational warning, so a 100-character name is still renamed.
                Dim maxThingNameLength = 75
                Dim filenamecontainingsize = 160
                If newFileName.Length > filenamecontainingsize Then
                    ' Notify the user the length of the file name is too big
                    OError.ShowUserError("01 2 0 07", filenamecontainingsize.ToString)
                    askedTreeList.CancelCurrentEdit()
                    askedTreeList.EndCurrentEdit()
                    Exit Sub
                End If
                If newFileName.Length > maxThingNameLength Then
                    'This length warning in below
                    ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0364, newFileName.Length), MsgBoxType.Info)
                End If

                e.Node.SetValue("ObjectName", newFileName)

                ' Old and new paths are built with "/" from the parent's path plus the displayed
                ' extension, so only the base name changes.
                Dim newNodeName = Path.CombinePath(GetNode_FullPath(e.Node.ParentNode), newFileName, "/") & e.Node.GetDisplayText("Extension")
                Dim oldNodeName = Path.CombinePath(GetNode_FullPath(e.Node.ParentNode), _oldNodeName, "/") & e.Node.GetDisplayText("Extension")

                ' Node types other than these three leave validChange False, and the edit is
                ' cancelled.
                Dim nodeType = GetTypeNode(e.Node)
                Dim validChange As Boolean = False
                Select Case nodeType

                    Case OENode.UserNodeFolder
                        validChange = WebSite.UIAction.Various.FolderRename(oldNodeName, newFileName, newNodeName, e.Node)

                    Case OENode.UserNodeFile, OENode.UserNode
                        validChange = WebSite.UIAction.Page.PageRename(oldNodeName, newFileName, newNodeName, e.Node)

                    Case OENode.OETemplates
                        validChange = WebSite.UIAction.Template.RenameTemplate(oldNodeName, newNodeName)

                End Select

                ' Wrote new content on tree
                ' -------------------------
                ' It's cancel for AutoExpandNode with wizard newsletter (Don't rename because path not rigth)

                If validChange Then
                    ' The rename helpers receive the node and may change its value, so the
                    ' requested name is written back if it differs.
                    If GetNode_Name(e.Node) <> newFileName Then
                        e.Node.SetValue("ObjectName", newFileName)
                    End If
                Else
                    askedTreeList.CancelCurrentEdit()
                End If

                askedTreeList.EndCurrentEdit()
            Finally
                __IsUpdatingNode = False
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Updates the shared selection state only when a different node gains focus. _Editing is reset
    ''' on every focus change.
    ''' </summary>
    Private Sub TreeList1_FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs) Handles TreeListSiteMap.FocusedNodeChanged

        _Editing = False
        If _selectedNode IsNot e.Node Then
            _selectedNode = e.Node
            _selectedTypeNode = GetTypeNode(e.Node)
            ' Garbage, media library and template folder nodes keep the previous rights flags,
            ' since AffectRight is not run for them.
            If _selectedTypeNode <> OENode.OEGarbage AndAlso _selectedTypeNode <> OENode.OEMediaLibrary AndAlso _selectedTypeNode <> OENode.OETemplateFolder Then
                AffectRight(_selectedNode)
            End If
            BarMenuDisplay()
            ' Records when the current node was selected.
            _EditorTime = Now()
        End If

    End Sub

#End Region

End Class
End Namespace
