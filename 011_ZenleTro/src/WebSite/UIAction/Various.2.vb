' Drives the folder and page operations behind the site-map tree: opening-page checks, validation,
' moving, renaming, creating, deleting and closing folders, and saving the site configuration
' under a lock. Most methods follow one shape: refuse if a page under the folder is open in an
' editor, confirm with the user, show the wait dialog, delegate the disk work to the global
' working system, then bring the links map up to date. IsOpen and FolderClose walk the tree
' recursively and rebuild each child's path from its node name joined with "/". Every operation
' reads the shared Common.GlobalConfiguration and the main form's site-map control.
Imports ZenleTro.Tools
Imports ZenleTro.Classes.SourceExplorer


Namespace WebSite.UIAction

    Friend NotInheritable Class Various

#Region "Déclaration"

        ''' <summary>
        ''' Tells IsOpen whether the node it gets is a folder to walk or a single page to test.
        ''' </summary>
        Friend Enum TypeSiteMap
            Folder = 0
            File = 1
        End Enum

#End Region

#Region "Public methods"

        ''' <summary>
        ''' Does nothing when no site configuration is loaded; otherwise it rebuilds the site-map
        ''' tree behind a wait dialog so the tree matches the working system again.
        ''' </summary>
        Friend Shared Sub Refresch()
            If Common.GlobalConfiguration Is Nothing Then Exit Sub
            Frm.WaitOpen(My.Resources.Text.Wait._0148, Tools.Frm.WaitIconType.Loading, False)

            My.Forms.FrmMain.CtldXSiteMap.Refresh()

            Frm.WaitClose()
        End Sub

        ''' <summary>
        ''' Reports invalid characters and does not alter Chaine despite ByRef.
        ''' Tools.Path.InvalideChar returns Nothing when the name is acceptable. Otherwise each
        ''' offending character is quoted and comma-joined, so ":" and "*" give "':','*',", with a
        ''' trailing comma, and the list is formatted into a critical message box. Callers get no
        ''' return value, so the message is the only outcome.
        ''' </summary>
        Friend Shared Sub BrilavikValidChar(ByRef Chaine As String, ByVal IsPath As Boolean)
            Dim TabInvalideChar() As String = Tools.Path.InvalideChar(Chaine, IsPath)
            If TabInvalideChar Is Nothing Then Exit Sub

            Dim CharList As String = String.Empty
            For Each x As String In TabInvalideChar
                CharList &= "'" & x & "',"
            Next

            Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0002, CharList), Modules.ModMsgBox.MsgBoxType.Critique, "")
        End Sub

        ''' <summary>
        ''' Recursive test for whether any page under a node is open in an editor. For a folder,
        ''' each child path is NodePath joined with the child's node name using "/". Subfolders
        ''' recurse, and files go through WebPageIsOpen. The first open page ends the walk with
        ''' True, and an empty folder gives False. For a file the node is ignored and NodePath alone
        ''' is checked.
        ''' </summary>
        Friend Shared Function IsOpen(ByVal selectedNode As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal type As TypeSiteMap, ByVal NodePath As String) As Boolean
            Dim RetourValue As Boolean
            If type = TypeSiteMap.Folder Then
                For Each pNode As DevExpress.XtraTreeList.Nodes.TreeListNode In selectedNode.Nodes
                    Dim childPath As String = Tools.Path.CombinePath(NodePath, My.Forms.FrmMain.CtldXSiteMap.GetNode_FullName(pNode, Controls.CtlSiteMap.OENode.none), "/"c)

                    If Tools.Path.IsDirectory(childPath) Then
                        RetourValue = IsOpen(pNode, TypeSiteMap.Folder, childPath)
                    Else
                        RetourValue = WebPageIsOpen(childPath)
                    End If

                    If RetourValue Then Return True

                Next

                Return False
            Else
                Return WebPageIsOpen(NodePath)
            End If
        End Function

        ''' <summary>
        ''' A page counts as open when an editor form registered for exactly this path can be found.
        ''' </summary>
        Friend Shared Function WebPageIsOpen(ByVal FilePath As String) As Boolean
            If Tools.Frm.FindFrmPageEdit(FilePath) Is Nothing Then Return False
            Return True
        End Function

        Friend Shared Function Duplicate(ByVal SourcePath As String, ByVal DestinationPath As String) As Boolean
            Return Common.GlobalConfiguration.WorkingSystem.Duplicate(SourcePath, DestinationPath)
        End Function

        ''' <summary>
        ''' Preconditions for a move, returned as True when the move may go ahead. The source and
        ''' the destination's parent folder must both exist. If either is missing, the tree is
        ''' refreshed because it is out of step with storage. When the destination name is already
        ''' taken, CanReplace False refuses outright. Otherwise the user must answer Yes, and the
        ''' existing destination is deleted before returning True. elementName only feeds the
        ''' delete-failure message.
        ''' </summary>
        Friend Shared Function CheckBeforeMoving(ByVal SourcePath As String, ByVal DestinationPath As String, ByVal elementName As String, ByVal CanReplace As Boolean) As Boolean
            Dim DestinationFolder As String = Path.GetParentDirectory(DestinationPath)

            If Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(SourcePath) <> OESuccess.Yes Then
                OError.ShowUserError("01 2 0 23", "", "", "")

                Refresch()

                Return False
            ElseIf Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(DestinationFolder) <> OESuccess.Yes Then
                OError.ShowUserError("01 2 0 26", "", "", "")

                Refresch()

                Return False
            End If

            If Common.GlobalConfiguration.WorkingSystem.WorkConnection.FileNameExist(DestinationPath, False) = OESuccess.Yes Then
                If CanReplace = False Then
                    'Le nom est déjà utilisé par un autre fichier ' Name is already used by another document
                    OError.ShowUserError("01 2 0 06", "", "", "")
                    Return False
                End If
                If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Question._0005, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.No Then Return False

                If Common.GlobalConfiguration.WorkingSystem.WorkConnection.Delete(DestinationPath) <> OESuccess.Yes Then
                    'Impossible de supprimer '[0]' ' Impossible to delete '[0]'
                    OError.ShowUserError("01 2 0 24", elementName, "", "")
                    Return False
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' Deletes a folder after the user confirms and after every page under it has closed. The
        ''' node's size is read before deletion and passed as formatted text to the working system.
        ''' The garbage structure folder is created first when absent, so the delete has a place to
        ''' put the removed content.
        ''' </summary>
        Friend Shared Function FolderDelete(ByVal FolderNode As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal FolderPath As String) As Boolean
            If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0018, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") <> Modules.ModMsgBox.MsgBoxReturn.Yes Then Return False

            If FolderClose(FolderNode, FolderPath) = False Then
                OError.ShowUserError("01 2 0 05", "", "", "")
                Return False
            End If

            Dim size As Long = CLng(My.Forms.FrmMain.CtldXSiteMap.GetNode_ObjectSize(FolderNode))

            Frm.WaitOpen(String.Format(My.Resources.Text.Wait._0034, Path.GetFileOrFolderName(FolderPath, False)), Tools.Frm.WaitIconType.Loading, False)

            If Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(Tools.Path.GetStructurePath(Enu.StructureType.Garbage, "", "")) <>
                OESuccess.Yes Then Common.GlobalConfiguration.WorkingSystem.WorkConnection.Create(Tools.Path.GetStructurePath(Enu.StructureType.Garbage, "", ""))

            Dim ReturnValue As Boolean = Common.GlobalConfiguration.WorkingSystem.FolderDelete(FolderPath, Tools.Various.SizeWriting(size))

            Tools.Frm.WaitClose()

            Return ReturnValue
        End Function

        ''' <summary>
        ''' The order matters. Open pages block the rename, reserved fixed-folder names are refused,
        ''' and an existing target path is refused. The children listing is then taken from OldPath,
        ''' because that path is gone once the working system renames it. That snapshot is what
        ''' MAJRenameLinksMapFolder uses to rewrite links to the old paths.
        ''' </summary>
        Friend Shared Function FolderRename(ByVal OldPath As String, ByVal newName As String, ByVal newPath As String, ByVal Node As DevExpress.XtraTreeList.Nodes.TreeListNode) As Boolean
            Dim RetourValue As OESuccess
            'VERIF DES CHARS INVALIDE
            BrilavikValidChar(newName, False)

            If IsOpen(Node, TypeSiteMap.Folder, OldPath) Then
                'Vous devez fermer toutes les pages avant de renommer le dossier ' You should close all pages before renaming folder
                OError.ShowUserError("01 2 0 01", "", "", "")
                Return False
            End If

            If Path.IsOEFixeFolder(newName) Then
                OError.ShowUserError("01 0 0 02", "", "", "")
                Return False
            End If

            Frm.WaitOpen(String.Format(My.Resources.Text.Wait._0013, Path.GetFileOrFolderName(newPath, False)), Tools.Frm.WaitIconType.Loading, False)
            Frm.WaitSetText2(My.Resources.Text.Wait._0012)

            RetourValue = Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(newPath)
            If RetourValue = OESuccess.Yes Then
                ' Le dossier existe déjà ' Folder already exists
                OError.ShowUserError("01 2 0 12", "", "", "")
                Return False
            End If

            Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0087, Path.GetFileOrFolderName(OldPath, False)))

            Dim FolderChildrens As WebSite.SiteMap.FilesMap = Common.GlobalConfiguration.WorkingSystem.WorkConnection.GetListElement(OldPath, "", True, False)
            If FolderChildrens Is Nothing Then
                ' Impossible de charger le site map ' Impossible to load sitemap
                OError.ShowUserError("01 2 1 01", "", "", "")
                Return False
            End If

            If Common.GlobalConfiguration.WorkingSystem.FolderRename(OldPath, newPath) = False Then Return False

            MAJRenameLinksMapFolder(OldPath, newPath, FolderChildrens)

            Frm.WaitClose()

            Return True
        End Function

        ''' <summary>
        ''' DestinationFolderPath is the folder's full new path, since CheckBeforeMoving tests its
        ''' parent for existence. False is passed there, so an existing item at that path always
        ''' stops the move. As in FolderRename, the children are listed before the move so links can
        ''' be rewritten from the old location.
        ''' </summary>
        Friend Shared Function FolderMoveTo(ByVal SourceFolder As String, ByVal DestinationFolderPath As String, ByVal Node As DevExpress.XtraTreeList.Nodes.TreeListNode, Optional ByVal CanReplace As Boolean = True) As Boolean
            ' Déplacement du dossier '[0]' ' Moving folder '[0]'
            Dim FolderName As String = Path.GetFileOrFolderName(SourceFolder, False)

            Frm.WaitOpen(String.Format(My.Resources.Text.Wait._0006, FolderName), Tools.Frm.WaitIconType.Loading, False)

            If IsOpen(Node, TypeSiteMap.Folder, SourceFolder) = True Then
                'Vous devez fermer toutes les pages avant de déplacer le dossier. ' You should close all pages before moving folder.
                OError.ShowUserError("01 2 0 02", "", "", "")
                Return False
            End If

            If CheckBeforeMoving(SourceFolder, DestinationFolderPath, FolderName, False) = False Then Return False

            Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0006, FolderName) & My.Resources.Text.Wait._0009)


            Dim FolderChildren As WebSite.SiteMap.FilesMap = Common.GlobalConfiguration.WorkingSystem.WorkConnection.GetListElement(SourceFolder, "", True, False)
            If FolderChildren Is Nothing Then
                ' Impossible de charger le site map ' Impossible to load sitemap
                OError.ShowUserError("01 2 0 25", "", "", "")
                Return False
            End If

            Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0006, FolderName))

            If Common.GlobalConfiguration.WorkingSystem.FolderMove(SourceFolder, DestinationFolderPath) = False Then
                'Impossible de déplacer '[0]' ' Impossible to move '[0]' 
                OError.ShowUserError("01 2 0 24", FolderName, "", "")
                Return False
            End If

            MAJRenameLinksMapFolder(SourceFolder, DestinationFolderPath, FolderChildren)

            Frm.WaitClose()

            Return True
        End Function
        '''<summary>Crée un dossier et retourne le résultat de sa création dans le LinksMap, ou Nothing en cas d'échec; rempli le conteneur FolderName avec le nouveau nom du dossier.</summary>
        Friend Shared Function FolderCreate(ByVal sourceFolder As String, ByRef FolderName As String, Optional ByVal IsRessource As Boolean = False) As String
            ' The wait dialog covers only the construction of the creation form and is closed
            ' before the modal dialog opens.
            Frm.WaitOpen(My.Resources.Text.Wait._0132, Tools.Frm.WaitIconType.Loading, True)

            Dim frmCreate As New Forms.FrmCreateFolder(sourceFolder)

            Frm.WaitClose()

            frmCreate.ShowDialog()
            ' A Nothing name means the dialog was cancelled. The caller's FolderName is set to
            ' Nothing too, and Nothing is returned without creating anything.
            FolderName = CStr(frmCreate.FolderName)
            frmCreate.Dispose()

            If FolderName Is Nothing Then Return Nothing

            If Common.GlobalConfiguration.WorkingSystem.FolderCreate(FolderName, sourceFolder) = False Then Return Nothing

            Frm.WaitSetText2(My.Resources.Text.Wait._0008)

            ' Registers the new folder in the links map only after the working system has created
            ' it, and returns what the links map gives back.
            Return LinksMap.CreateFolder(Path.CombinePath(sourceFolder, FolderName, "/"c))
        End Function

        ''' <summary>
        ''' Closes every page under a folder, using the same recursive walk and path building as
        ''' IsOpen. It stops at the first page that refuses to close, and pages closed before that
        ''' stay closed. An empty folder returns True.
        ''' </summary>
        Friend Shared Function FolderClose(ByVal FolderNode As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal parentFolderPath As String) As Boolean
            Dim RetourValue As Boolean

            For Each pNode As DevExpress.XtraTreeList.Nodes.TreeListNode In FolderNode.Nodes
                Dim childPath As String = Path.CombinePath(parentFolderPath, My.Forms.FrmMain.CtldXSiteMap.GetNode_FullName(pNode, Controls.CtlSiteMap.OENode.none), "/"c)
                If Path.IsDirectory(childPath) Then
                    RetourValue = FolderClose(pNode, childPath)
                    If Not RetourValue Then Return False
                Else
                    If Not PageEdit.Close(childPath) Then Return False
                End If
            Next

            ' Tous les fichiers ont bien été fermés
            Return True
        End Function

#End Region

#Region "Privates methods"

        ''' <summary>
        ''' actionMAJSerial is seeded with the folder's own old-to-new mapping. Add_MAJLinkMapAction
        ''' fills both dictionaries from the pre-move children listing, and RenameFolderAndPagePath
        ''' then applies them, so links are only touched after the disk operation has succeeded.
        ''' </summary>
        Private Shared Sub MAJRenameLinksMapFolder(ByVal OldFolderPath As String, ByVal NewFolderPath As String, ByVal FolderChildren As WebSite.SiteMap.FilesMap)
            Dim actionMAJPath As New Dictionary(Of String, String)
            Dim actionMAJSerial As Dictionary(Of String, String) = New Dictionary(Of String, String)

            actionMAJSerial.Add(OldFolderPath, NewFolderPath)
            LinksMap.Add_MAJLinkMapAction(actionMAJPath, actionMAJSerial, FolderChildren, OldFolderPath, NewFolderPath)
            LinksMap.RenameFolderAndPagePath(actionMAJSerial, actionMAJPath)
        End Sub

#End Region

#Region "Friends Methods"

        ''' <summary>
        ''' Saves the site configuration inside a lock taken through BeginBlockFileConfig. On a
        ''' failed save the lock is released with False flags so it is not left held. On success it
        ''' is released with True flags, and the result reports whether that release succeeded, so a
        ''' good save with a failed release still returns False.
        ''' </summary>
        Friend Shared Function SaveHtAccess() As Boolean
            If Common.GlobalConfiguration.WorkingSystem.BeginBlockFileConfig(Enu.StructureType.ConfigSite, False, True) = False Then
                OError.ShowUserError("01 5 0 25", "", "", "")
                Return False
            End If

            If Common.GlobalConfiguration.SaveSiteConfig(False) = False Then
                OError.ShowUserError("01 5 4 05", "", "", "")

                ' Indique au working system (serveur de config) de libérer le verrouillage ' Tell the working system (config server) to release the lock
                Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Enu.StructureType.ConfigSite, False, False)

                Return False
            End If

            ' Indique au working system (serveur de config) de libérer le verrouillage
            If Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Enu.StructureType.ConfigSite, True, True) = True Then
                Return True
            End If
            Return False
        End Function

#End Region

    End Class

End Namespace
