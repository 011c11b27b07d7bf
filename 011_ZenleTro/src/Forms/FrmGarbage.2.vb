' Shows the site's recycle bin in a DevExpress tree list and lets the user permanently delete or
' restore its elements. On load the form locks the garbage configuration file, opens and
' synchronises the garbage list, and fills one flat row per element. On closing it saves the list
' only when the element count has changed, then unlocks the file. It also hands the collected
' deleted and restored paths to the links map, so all link updates run as one batch. Each delete
' or restore handler changes the garbage list, the tree nodes and the path collections together,
' then redraws the detail panel and footer through DisplayInfo and FooterInfo; _SelectedNode is
' the shared selection they read.
Imports ZenleTro.Tools.Common
Imports ZenleTro.Tools.Enu
Imports ZenleTro.Tools.Frm
Imports ZenleTro.Modules.ModMsgBox
Imports ZenleTro.WebSite.Config.Garbage

Imports DevExpress.XtraTreeList
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList.Nodes

Namespace Forms
Friend NotInheritable Class FrmGarbage

    Inherits XtraForm


#Region "Declare"
    ''' <summary>
    ''' Placeholder shown in the layout area while no row is selected; DisplayInfo adds it to
    ''' LayoutControl1 and removes it again.
    ''' </summary>
    Private _DesactivatedLabel As New Label
    ''' <summary>
    ''' Set when opening is aborted (lock refused or synchronisation failed) so that FormClosing
    ''' skips saving, unlocking and link updates.
    ''' </summary>
    Private _NonOuvert As Boolean = False
    Friend Property GarbageList() As WebSite.Config.Garbage.Garbage
    Private _SelectedNode As TreeListNode
    ''' <summary>
    ''' Element count captured right after opening; FormClosing saves the config only when the
    ''' current count differs, e.g. 5 at open and 2 at close triggers a save, 5 and 5 does not.
    ''' </summary>
    Private _OldCount As Int32
    ''' <summary>
    ''' Becomes True once any element has been moved out of the bin; on close it selects a site
    ''' refresh instead of only closing the wait screen.
    ''' </summary>
    Private _IsRestore As Boolean
    ''' <summary>
    ''' Physical bin paths of permanently deleted folders (and, in the next list, pages), passed to
    ''' UpdateAllLinksMap on close.
    ''' </summary>
    Private _FolderDeletePathList As New List(Of String)
    Private _PageDeletePathList As New List(Of String)
    ''' <summary>
    ''' Restored elements keyed by their physical bin path, valued with the path they were restored
    ''' to; folders and pages are kept apart the same way as the delete lists.
    ''' </summary>
    Private _FolderRestoreOldNewPath As New Dictionary(Of String, String)
    Private _PageRestoreOldNewPath As New Dictionary(Of String, String)

#End Region


#Region "Instructions d'ouverture et fermeture"

    Public Sub New()
        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

    Private Sub FrmDXGarbage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Verrouillage du fichier de configuration
        If GlobalConfiguration.WorkingSystem.BeginBlockFileConfig(StructureType.ConfigGarbage, True, False) = False Then
            ' The config file could not be locked, so the form closes without touching the bin and
            ' the flag makes FormClosing skip all its work.
            OEMsgBox(My.Resources.Text.MsgBox._0066, MsgBoxType.Critique, "")
            _NonOuvert = True
            Me.Close()
            Exit Sub
        End If


        ' Creation ou lecture de la structure map   
        Dim GarbageConfig As New GarbageConfigConn(GlobalConfiguration.LocalRootPath)
        ' Open may give back Nothing; an empty Garbage is used then so the rest of the form can
        ' always read FilesCollection.
        _GarbageList = GarbageConfig.Open
        If _GarbageList Is Nothing Then _GarbageList = New WebSite.Config.Garbage.Garbage

        ' Nombre d'elements à l'ouverture
        _OldCount = _GarbageList.FilesCollection.Count

        ' A failed synchronisation aborts opening the same way as a refused lock.
        If _GarbageList.Synchro() = False Then
            Me.Close()
            _NonOuvert = True
            Exit Sub
        End If

        ' Désactivation des controles et activation du label
        _DesactivatedLabel.Text = My.Resources.Text.Control._0077
        ' Filling the layout area and centring the text lets the label cover the hidden detail
        ' group.
        _DesactivatedLabel.Dock = DockStyle.Fill
        _DesactivatedLabel.TextAlign = ContentAlignment.MiddleCenter
        _DesactivatedLabel.AutoSize = False
        _DesactivatedLabel.Font = New Font(_DesactivatedLabel.Font, FontStyle.Italic)
        _DesactivatedLabel.Location = New Point(0, CInt(LayoutControl1.Height / 2 - 50))
        _DesactivatedLabel.Size = New Size(LayoutControl1.Width, 50)
        _DesactivatedLabel.Visible = True

        ' Aucune action
        _SelectedNode = Nothing

        ' Creation de la TreeList
        Me.CreateTL()

        ' Information utilisateur
        Me.DisplayInfo()
        Me.FooterInfo()

    End Sub

    ''' <summary>
    ''' Closing runs in a fixed order: save the list if needed, release the lock with the save
    ''' result, then apply link updates and finish with a refresh or closing the wait screen.
    ''' </summary>
    Private Sub FrmDXGarbage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If _NonOuvert Then
            Exit Sub
        End If

        WaitOpen(My.Resources.Text.Wait._0076, WaitIconType.Loading, False)

        ' Enregistrement de la map
        Dim ConfigConn As GarbageConfigConn
        Dim SaveMap As Boolean = False
        ' Only a change in count is tested, so the save decision rests on elements having been
        ' added or removed since opening.
        If _OldCount <> _GarbageList.FilesCollection.Count Then
            ConfigConn = New GarbageConfigConn(GlobalConfiguration.LocalRootPath, _GarbageList)
            ' The save result is passed on when the lock is released; it stays False when nothing
            ' changed.
            SaveMap = ConfigConn.Save
        End If

        ' Déverrouillage du fichier de config
        GlobalConfiguration.WorkingSystem.EndBlockFileConfig(StructureType.ConfigGarbage, SaveMap, True)

        'Mise à jour des liens
        If _FolderDeletePathList.Count OrElse _PageDeletePathList.Count OrElse _
            _FolderRestoreOldNewPath.Count OrElse _PageRestoreOldNewPath.Count Then

            ' Reached when at least one of the four collections is non-empty, since VB turns each
            ' non-zero Count into True.
            Dim ActionCollection As List(Of WebElement.LinksManager.LinkAction)
            ' The links map builds a list of actions from restored old/new pairs and deleted
            ' paths; they are executed only when the list is not empty.
            ActionCollection = WebSite.UIAction.LinksMap.UpdateAllLinksMap(_FolderRestoreOldNewPath, _PageRestoreOldNewPath, _FolderDeletePathList, _PageDeletePathList)

            If ActionCollection.Count Then
                GlobalConfiguration.WorkingSystem.ExecuteListAction(ActionCollection)

            End If
        End If
        ' Restoring changes the site tree, so a full refresh is requested; otherwise only the wait
        ' screen opened above is closed.
        If _IsRestore Then
            WebSite.UIAction.Various.Refresch()
        Else
            WaitClose()
        End If


    End Sub

#End Region

#Region "Method Privé"

    '-------------------------------------------------------
    '   SELECTION DE LA LIGNE SUR LAQUELLE ON CLIQUE
    '-------------------------------------------------------
    Private Sub SetSelectectNode()
        ' The current mouse position is turned into tree coordinates and hit-tested; clicking an
        ' empty area gives a Nothing node, which clears the selection.
        Dim cp As Point = TreeListGarbage.PointToClient(Control.MousePosition)
        Dim hi As TreeListHitInfo = TreeListGarbage.CalcHitInfo(cp)
        ' Clicking the row that is already selected does not redraw the detail panel.
        If _SelectedNode Is hi.Node Then Exit Sub

        _SelectedNode = hi.Node
        TreeListGarbage.FocusedNode = _SelectedNode
        DisplayInfo()
    End Sub

    'Mise à jour de la TreeList
    Public Overrides Sub Refresh()
        ' Rebuilds every row from _GarbageList, so the tree matches the list again after it has
        ' fallen out of step.
        TreeListGarbage.ClearNodes()
        CreateTL()
        DisplayInfo()
        FooterInfo()
    End Sub

    '-------------------------------------------------------
    '    ACCESSEUR DES NOEUDS
    '-------------------------------------------------------

    'Renvoi le node de l'IDName spécifié
    Private Function GetNodeByIDName(ByVal IDName As String) As TreeListNode
        ' Only root nodes are scanned; CreateTL appends every element at root level, so this
        ' reaches each row. Returns Nothing when no row carries the IdName.
        For Each Node As TreeListNode In TreeListGarbage.Nodes
            If GetNodeIDName(Node) = IDName Then Return Node
        Next
        Return Nothing
    End Function
    'Renvoi le nom du node passé en parametre
    Private Function GetNodeName(ByVal Node As TreeListNode) As String
        ' Column indexes follow the FillNode order: 0 is the name, 2 the delete date, 4 the size;
        ' the other getters read by field name.
        Return CStr(Node(0))
    End Function

    'Renvoi le Old path du node passé en parametre
    Private Function GetNodeOldPath(ByVal Node As TreeListNode) As String
        Return Node.GetDisplayText("OldPath")
    End Function

    'Renvoi la date de suppression du node passé en parametre
    Private Function GetNodeDeleteDate(ByVal Node As TreeListNode) As String
        Return CStr(Node(2))
    End Function

    'Renvoi le DeleteUserLogin du node passé en parametre
    Private Function GetNodeDeleteUserLogin(ByVal Node As TreeListNode) As String
        Return Node.GetDisplayText("DeleteUserLogin")
    End Function

    'Renvoi la taille du node passé en parametre
    Private Function GetNodeSize(ByVal Node As TreeListNode) As String
        Return CStr(Node(4))
    End Function


    'Renvoi ID du node passé en parametre
    Private Function GetNodeIDName(ByVal Node As TreeListNode) As String
        Return Node.GetDisplayText("IdName")
    End Function


    '----------------------------------------------------
    'Remplissage de la TreeList
    '----------------------------------------------------

    Private Sub CreateTL()

        ' With an empty list no node is appended and the unbound load is never started.
        If _GarbageList.FilesCollection.Count = 0 Then Exit Sub
        ' Commence la construction de la fenetre

        ' Stop auto-arrangeing of columns
        TreeListGarbage.BeginUnboundLoad()

        Dim NewNode As TreeListNode

        For i As Int32 = 0 To _GarbageList.FilesCollection.Count - 1
            Dim Img As Int32 = GetImageIndex(_GarbageList.FilesCollection(i).OldPath)

            ' A Nothing parent appends the node at root level, so the tree is a flat list.
            Dim ParentRootNode As TreeListNode = Nothing
            NewNode = TreeListGarbage.AppendNode(FillNode(_GarbageList.FilesCollection(i)), ParentRootNode)
            ' The same icon is used selected or not: 0 for a folder, 1 for a page.
            NewNode.SelectImageIndex = Img
            NewNode.ImageIndex = Img

        Next

        ' Start auto-arrangeing of columns
        TreeListGarbage.EndUnboundLoad()

    End Sub

    ' Remplit le noeud avec les informations associées à la corbeille
    Private Function FillNode(ByVal Garbage As WebSite.Config.Garbage.GarbageElement) As String()
        ' Dim StrArray(6) creates seven slots (0 to 6); only 0 to 5 are filled. A Nothing element
        ' yields a row whose cells are all Nothing.
        Dim StrArray(6) As String

        If Garbage Is Nothing Then Return StrArray

        StrArray(0) = Tools.Path.GetFileOrFolderName(Garbage.OldPath, False)
        StrArray(1) = Garbage.OldPath
        ' Date and time use the long formats of the current culture, joined by a space.
        StrArray(2) = Garbage.DateDelete.ToLongDateString & " " & Garbage.DateDelete.ToLongTimeString
        StrArray(3) = Garbage.DeleteUserLogin
        StrArray(4) = Garbage.Size
        StrArray(5) = Garbage.IdentifiantName

        Return StrArray
    End Function


    'Renvoi l'index de l'image affectée au noeud: 1 Pour Page; 0 Pour Directory
    Private Function GetImageIndex(ByVal path As String) As Int32
        If Tools.Path.IsDirectory(path) Then
            Return 0
        Else
            Return 1
        End If

    End Function

    '---------------------------------------------------
    '  SUPPRESSION DE LA CORBEILLE
    ' -------------------------------------------------

    Private Sub DeleteAll()

        'Suppression physique de la corbeille
        Dim GarbagePath As String = Tools.Path.GetStructurePath(StructureType.Garbage, "", "")
        ' The whole bin folder is deleted and then created again empty; a failure in either step
        ' is reported but the method goes on.
        If GlobalConfiguration.WorkingSystem.WorkConnection.Delete(GarbagePath) <> OESuccess.Yes Then
            OError.ShowUserError("01 4 0 13", "", "", "")
        End If

        'Re-creation de la corbeille
        If GlobalConfiguration.WorkingSystem.WorkConnection.Create(GarbagePath) Is Nothing Then
            OError.ShowUserError("01 5 2 01", "", "", "")
        End If

        'Stockage de la suppression des chemins pour la mise à jour des liens
        Dim GarbagePhysicalPath As String = Tools.Path.GetStructurePath(StructureType.Garbage, "", "")
        For Each Garbage As WebSite.Config.Garbage.GarbageElement In _GarbageList.FilesCollection
            ' Each element's physical path is the bin root joined with its FullName; IsDirectory
            ' on FullName decides whether it counts as a folder or a page for the link update.
            Dim CurrentPath As String = Tools.Path.CombinePath(GarbagePhysicalPath, Garbage.FullName, "/"c)
            If Tools.Path.IsDirectory(Garbage.FullName) Then _FolderDeletePathList.Add(CurrentPath) Else _PageDeletePathList.Add(CurrentPath)
        Next

        'Vidage de la liste de cariable en ram
        _GarbageList.RemoveAll()

        'Vidage de la TreeList
        TreeListGarbage.Nodes.Clear()

        'Vidage de la collection
        _GarbageList.FilesCollection.Clear()

        'reset des valeur d'affichage
        _SelectedNode = Nothing
        ' The selection was cleared, so the detail panel returns to the placeholder and the footer
        ' shows the empty-bin state with the bulk buttons disabled.
        DisplayInfo()
        FooterInfo()

    End Sub

    '-------------------------------------------------
    '               Fonction de restauration
    '   --> si toute arborescence a été supprimer, crée toutes les parent directory
    '       nécessaire
    '   --> propose de renomer si nom déjà pris et deplacer l'element au bon endroit
    '   --> Remove element in the garbagelist and update Stap
    '------------------------------------------------

    Private Function CreateNoFoundParentDirectory(ByVal ElementPath As String) As Boolean
        ' Slashes are normalised to "/" so the split below finds every segment.
        ElementPath = Tools.Path.SlashConverter(ElementPath, "/"c)

        Dim CreateNew As Boolean = False
        Dim ParentDirectoryPath As String = Tools.Path.GetParentDirectory(ElementPath)

        ' An element at root level has no parent folder to create.
        If String.IsNullOrEmpty(ParentDirectoryPath) Then Return True

        Dim Array() As String
        ' The parent path is walked from the top: existing segments are checked until the first
        ' missing one, and every segment from there down is created without further checks. For
        ' example, with parent a/b/c where a exists and a/b does not, a/b and a/b/c are created
        ' and each is registered in the links map.
        If ParentDirectoryPath.Contains("/") Then
            Array = ParentDirectoryPath.Split("/"c)
        Else
            ' A parent without "/" is a single segment.
            ReDim Array(0)
            Array(0) = ParentDirectoryPath
        End If

        Dim CurrentPath As String = String.Empty
        Dim I As Int32
        For I = 0 To Array.Length - 1
            CurrentPath = Tools.Path.CombinePath(CurrentPath, Array(I), "/"c)
            'La création est déjà enclenchée
            If CreateNew Then
                If GlobalConfiguration.WorkingSystem.WorkConnection.Create(CurrentPath) Is Nothing Then
                    ' Any failed creation stops at once and reports failure; folders already
                    ' created stay in place.
                    Return False
                End If

                'MAJ du map
                WebSite.UIAction.LinksMap.CreateFolder(CurrentPath)

            Else
                'La création n'est pas encore enclenchée
                If GlobalConfiguration.WorkingSystem.WorkConnection.Exist(CurrentPath) <> OESuccess.Yes Then
                    'Le premier element n'existe pas, la création doit se faire à partir de ici.
                    CreateNew = True
                    If GlobalConfiguration.WorkingSystem.WorkConnection.Create(CurrentPath) Is Nothing Then
                        Return False
                    End If

                    'MAJ du map
                    WebSite.UIAction.LinksMap.CreateFolder(CurrentPath)
                End If
            End If
        Next

        ' The information message appears only when a folder was actually created and the work
        ' type is TeamWork.
        If CreateNew And GlobalConfiguration.WorkType = WebSite.Config.WorkType.TeamWork Then
            OEMsgBox(My.Resources.Text.Control._0078, MsgBoxType.Info, "")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Moves each given element back out of the bin and returns the ones that could not be moved.
    ''' For each element it picks a free destination, creates missing parent folders, moves it,
    ''' records the old/new pair for the links map, then removes it from the list and the tree. A
    ''' failure at any step records the element and goes on with the next one.
    ''' </summary>
    Private Function Restore(ByVal GarbageCollection As List(Of WebSite.Config.Garbage.GarbageElement)) As List(Of WebSite.Config.Garbage.GarbageElement)
        Dim ElementNameList As New List(Of String)
        Dim NonMovedElement As New List(Of WebSite.Config.Garbage.GarbageElement)
        Dim Source As String

        For Each Garbage As WebSite.Config.Garbage.GarbageElement In GarbageCollection
            WaitSetText1(My.Resources.Text.Wait._0177 & Garbage.OldPath)

            Dim FormList As New List(Of Form)
            FormList.Add(Me)

            ' The destination starts as the original path and is replaced only when that path is
            ' taken.
            Dim ZEDestination As String = Garbage.OldPath
            Dim PhysicalPath As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(StructureType.Garbage, "", ""), Garbage.FullName, "/"c)
            Dim IsDirectory As Boolean = Tools.Path.IsDirectory(Garbage.OldPath)

            'Boucle de verification existance element et "Do while" la destination est encore prise par un nom
            Dim MapLink As New WebSite.SiteMap.FilesMap
            Try
                'Vérifier si l'element d'origine existe encore, sinon renommer
                If IsDirectory Then
                    ' When a folder already stands at the original path, a free name is searched
                    ' in the same parent, built from a resource prefix and the original name.
                    ' Answering No skips the element without listing it as not moved, so it stays
                    ' in the bin with no error.
                    If GlobalConfiguration.WorkingSystem.WorkConnection.Exist(Garbage.OldPath) = OESuccess.Yes Then
                        Dim ParentPath As String = Tools.Path.GetParentDirectory(Garbage.OldPath)
                        Dim NewName As String = Tools.Path.SearchFolderName(ParentPath, GlobalConfiguration.WorkingSystem.WorkConnection, My.Resources.Text.MsgBox._0003 & Tools.Path.GetFileOrFolderName(Garbage.OldPath, False))
                        If OEMsgBox(String.Format(My.Resources.Text.Question._0007, NewName), MsgBoxType.Question_YesNo, "") = MsgBoxReturn.No Then Continue For
                        ZEDestination = Tools.Path.CombinePath(ParentPath, NewName, "/"c)
                    End If

                    ' The bin folder's content is listed before the move so that the links inside
                    ' it can be remapped afterwards.
                    MapLink = GlobalConfiguration.WorkingSystem.WorkConnection.GetListElement(PhysicalPath, "", True, False)
                Else
                    If GlobalConfiguration.WorkingSystem.WorkConnection.FileNameExist(Garbage.OldPath, False) = OESuccess.Yes Then
                        Dim ParentPath As String = Tools.Path.GetParentDirectory(Garbage.OldPath)
                        ' The page variant keeps the original extension when it searches for a
                        ' free file name.
                        Dim NewName As String = Tools.File.SearchFileName(ParentPath, GlobalConfiguration.WorkingSystem.WorkConnection, My.Resources.Text.MsgBox._0003 & Tools.Path.GetFileOrFolderName(Garbage.OldPath, False), Tools.Path.GetFileExtention(Garbage.OldPath))
                        If OEMsgBox(String.Format(My.Resources.Text.Question._0006, NewName), MsgBoxType.Question_YesNo, "") = MsgBoxReturn.No Then Continue For
                        ZEDestination = Tools.Path.CombinePath(ParentPath, NewName, "/"c)
                    End If
                End If

            Catch ex As Exception
                ' Any exception while checking names is logged, reported to the user, and the
                ' element is counted as not moved.
                OEBug.Capture(ex, True, True, "")

                OError.ShowUserError("01 6 2 00", Tools.Path.GetFileOrFolderName(Garbage.OldPath, True), "", "")

                NonMovedElement.Add(Garbage)
                Continue For

            End Try

            ' Missing parents are created only after the final destination is known, so a renamed
            ' folder is created under the right parent.
            If CreateNoFoundParentDirectory(ZEDestination) = False Then
                OError.ShowUserError("01 6 2 00", Tools.Path.GetFileOrFolderName(Garbage.OldPath, True), "", "")
                NonMovedElement.Add(Garbage)
                Continue For
            End If

            'Déplacement physique
            Source = Tools.Path.CombinePath(Tools.Path.GetStructurePath(StructureType.Garbage, "", ""), Garbage.FullName, "/"c)
            ' MoveElement returns a collection; any entry in it is treated as a failed move and
            ' the element stays in the bin.
            If GlobalConfiguration.WorkingSystem.WorkConnection.MoveElement(Source, ZEDestination, WebSite.Connection.BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, True).Count Then
                OError.ShowUserError("01 6 2 00", Tools.Path.GetFileOrFolderName(ZEDestination, True), "", "")
                NonMovedElement.Add(Garbage)
                Continue For
            End If

            WaitSetText2(My.Resources.Text.Wait._0178)

            'Mise à jour des dictionnaire de renommage
            If IsDirectory Then
                _FolderRestoreOldNewPath.Add(PhysicalPath, ZEDestination)
                ' For folders, the pages and subfolders found in the listing are added to the
                ' restore dictionaries as well, so links to them follow the move.
                WebSite.UIAction.LinksMap.Add_MAJLinkMapAction(_PageRestoreOldNewPath, _FolderRestoreOldNewPath, MapLink, PhysicalPath, ZEDestination)
            Else
                _PageRestoreOldNewPath.Add(PhysicalPath, Garbage.OldPath)
            End If

            'Suppression physique
            _GarbageList.Remove(Garbage.IdentifiantName)
            ' The row is found by IdName because the collection passed in may not match the
            ' current selection.
            Dim Node As TreeListNode = Me.GetNodeByIDName(Garbage.IdentifiantName)
            If Node IsNot Nothing Then TreeListGarbage.Nodes.Remove(Node)


            _IsRestore = True
        Next

        ' When every element was moved, no message is shown and the empty list is returned.
        If NonMovedElement.Count = 0 Then Return NonMovedElement


        'Affichage des elements non déplacés
        Dim ElementNotSolved As String = vbCrLf
        For Each Item In NonMovedElement
            ElementNotSolved &= "- " & Item.OldPath & vbCrLf
        Next

        ' A separate message is used for one failed element and for several; both get the bulleted
        ' list of original paths.
        If NonMovedElement.Count = 1 Then
            OError.ShowUserError("01 6 2 01", ElementNotSolved, "", "")
        Else
            OError.ShowUserError("01 6 2 02", ElementNotSolved, "", "")
        End If

        Return NonMovedElement
    End Function


#End Region

#Region "Event des Controles"

    Private Sub BarButtonItemDeleteAll_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemDeleteAll.ItemClick
        DeleteAll()
    End Sub

    'Suppression individuelle de suppression d'une page dans la corbeille
    Private Sub BarButtonItemDelete_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemDelete.ItemClick
        'cas d'une corbeille avec 1 element -> Delete All
        If _GarbageList.FilesCollection.Count = 1 Then
            ' With a single element, deleting it is the same as emptying the bin, so DeleteAll
            ' also recreates the bin folder.
            DeleteAll()
            Exit Sub
        End If

        'recuperation du garbage element
        Dim TheGarbage As WebSite.Config.Garbage.GarbageElement = _GarbageList.GetElementByID(GetNodeIDName(_SelectedNode))
        ' The selected row has no matching element, so the tree is rebuilt from the list instead
        ' of deleting anything.
        If TheGarbage Is Nothing Then
            Refresh()
            Exit Sub
        End If

        'suppression physique
        Dim Deleted As Boolean = False
        ' The element is removed from its place in the bin, and its path is recorded below for the
        ' link update on close.
        Dim CheminSupprimé As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(StructureType.Garbage, "", ""), TheGarbage.FullName, "/"c)
        GlobalConfiguration.WorkingSystem.WorkConnection.Delete(CheminSupprimé)
        If Tools.Path.IsDirectory(TheGarbage.FullName) Then _FolderDeletePathList.Add(CheminSupprimé) Else _PageDeletePathList.Add(CheminSupprimé)


        'suppression virtuelle
        '---------------------
        'Remove anciens element du garbage configfile
        _GarbageList.Remove(TheGarbage.IdentifiantName)

        'Suppression du node en RAM
        TreeListGarbage.Nodes.Remove(_SelectedNode)

        'Suppression de la collection Garbagelist en RAM
        _GarbageList.FilesCollection.Remove(TheGarbage)

        'reset des valeur d'affichage
        _SelectedNode = Nothing
        DisplayInfo()
        FooterInfo()

    End Sub

    ' Restauration de tous les elements de la corbeille, alors Restauration de toute la corbeille
    Private Sub BarButtonItemRestoreAll_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemRestoreAll.ItemClick
        WaitOpen(My.Resources.Text.Wait._0179, WaitIconType.Loading, True)

        Dim ElementList As New List(Of WebSite.Config.Garbage.GarbageElement)
        ' A separate list is passed so that Restore does not enumerate FilesCollection itself
        ' while it removes elements from _GarbageList.
        For Each Garbage As WebSite.Config.Garbage.GarbageElement In _GarbageList.FilesCollection
            ElementList.Add(Garbage)
        Next

        'Si aucun element non traités par la fonction Restore
        If Restore(ElementList).Count = 0 Then
            'Remise à zero de la liste ram et de la treelist
            TreeListGarbage.Nodes.Clear()
            ' After a full success the tree is rebuilt from the list; CreateTL does nothing when
            ' the list is empty.
            Me.CreateTL()
        End If

        ''reset des valeur d'affichage
        _SelectedNode = Nothing
        DisplayInfo()
        FooterInfo()
        WaitClose()

    End Sub

    'restauration individuelle page dans la corbeille
    Private Sub BarButtonItemRestore_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemRestore.ItemClick
        WaitOpen(My.Resources.Text.Wait._0180, WaitIconType.Loading, True)

        ' The element to restore is found by the IdName shown in the selected row.
        Dim TheGarbage As WebSite.Config.Garbage.GarbageElement = _GarbageList.GetElementByID(GetNodeIDName(_SelectedNode))

        Dim TheGarbageCollection As New List(Of WebSite.Config.Garbage.GarbageElement)
        TheGarbageCollection.Add(TheGarbage)

        If Restore(TheGarbageCollection).Count Then Exit Sub

        ''reset des valeur d'affichage
        _SelectedNode = Nothing
        DisplayInfo()
        FooterInfo()

        WaitClose()

    End Sub

    Private Sub TreeListGarbage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TreeListGarbage.Click
        ' A click selects the row under the mouse and updates the detail panel.
        SetSelectectNode()
    End Sub

    Private Sub TreeListGarbage_FocusedNodeChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles TreeListGarbage.FocusedNodeChanged

        ' Keyboard or code focus changes keep _SelectedNode in step; the detail panel is redrawn
        ' only when the node really changes.
        If _SelectedNode IsNot e.Node Then
            _SelectedNode = e.Node
            DisplayInfo()
        End If
    End Sub

#End Region

    Private Sub FooterInfo()

        PictureElement.Image = ImageCollection1.Images("garbage.png")
        ' The footer has three states: empty bin (empty icon, bulk buttons disabled), one element,
        ' or a count, e.g. 3 gives "3 " followed by the resource text.
        Select Case _GarbageList.FilesCollection.Count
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
                LabelInfo.Text = _GarbageList.FilesCollection.Count.ToString & " " & My.Resources.Text.Control._0073
                BarButtonItemDeleteAll.Enabled = True
                BarButtonItemRestoreAll.Enabled = True
        End Select

    End Sub

    Private Sub DisplayInfo()

        ' The detail group and the single-item buttons appear only while a row is selected;
        ' otherwise the placeholder label takes their place.
        If _SelectedNode Is Nothing Then
            'Activation du label
            BarButtonItemDelete.Visibility = BarItemVisibility.Never
            BarButtonItemRestore.Visibility = BarItemVisibility.Never
            LayoutControlGroupDetail.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControl1.Controls.Add(_DesactivatedLabel)

        Else
            'dé-activation du label
            BarButtonItemDelete.Visibility = BarItemVisibility.Always
            BarButtonItemRestore.Visibility = BarItemVisibility.Always
            LayoutControlGroupDetail.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControl1.Controls.Remove(_DesactivatedLabel)

            ' Affichage des infos sur le node sélectionné
            LabelDetailName.Text = GetNodeName(_SelectedNode)
            LabelDetailDate.Text = GetNodeDeleteDate(_SelectedNode)
            LabelDetailDeleteUser.Text = GetNodeDeleteUserLogin(_SelectedNode)
            LabelDetailOldPath.Text = GetNodeOldPath(_SelectedNode)
            LabelDetailSize.Text = GetNodeSize(_SelectedNode)
            ' Folder or page is decided from the original path, the same test used to choose the
            ' row icon.
            If Tools.Path.IsDirectory(GetNodeOldPath(_SelectedNode)) Then
                LabelDetailSizeType.Text = My.Resources.Text.Control._0067
                LabelDetailType.Text = My.Resources.Text.Control._0068
                PictureEditDetail.Image = ImageCollection1.Images("folder_document.png")
            Else
                LabelDetailSizeType.Text = My.Resources.Text.Control._0069
                LabelDetailType.Text = My.Resources.Text.Control._0070
                PictureEditDetail.Image = ImageCollection1.Images("form_blue.png")
            End If


        End If


    End Sub

    Private Sub SBClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SBClose.Click

        ' Closing runs FormClosing, which saves, unlocks and updates links.
        Me.Close()
    End Sub


End Class
End Namespace
