' Keeps a pending list of link actions (add, update as delete+add, delete) for file resources
' while the user edits the site, and applies each change to the working system at once. Add,
' Delete, Rename and RenameAfterAdd call GlobalConfiguration.WorkingSystem first and touch
' _listAction only when that call succeeds. They use ListContains and ListRemove to find or cancel
' a pending Add for the same path. Export later sends the ordered ListAction to ExecuteListAction
' and reports any paths it returns as failures.
Imports ZenleTro.WebElement.LinksManager.LinkAction
Imports ZenleTro.WebElement.LinksManager
Imports ZenleTro.WebSite.Connection
Imports ZenleTro.Tools.Common

Namespace WebSite.UIAction

    Friend NotInheritable Class Library

        ''' <summary>
        ''' Pending actions in the order they were recorded; one path can have both a Delete and an
        ''' Add (see the Update case in Add).
        ''' </summary>
        Private _listAction As List(Of LinkAction)
        Private Shared _nbDelete As Integer = 0

        Sub New()
            _listAction = New List(Of LinkAction) 'Initialise la liste
        End Sub

        ''' <summary>
        ''' Builds a new list on every read: Delete actions go to the front in reverse order, and
        ''' the others follow in their original order. For example, [Add a, Delete b, Delete c]
        ''' gives [Delete c, Delete b, Add a].
        ''' </summary>
        Friend ReadOnly Property ListAction() As List(Of LinkAction)
            Get

                Dim liste As New List(Of LinkAction)

                For Each element As LinkAction In _listAction
                    If element.TypeAction = EnuTypeAction.Delete Then
                        'delete
                        liste.Insert(0, element)
                    Else
                        'add, update
                        liste.Add(element)
                    End If
                Next

                Return liste
            End Get
        End Property


        ''' <summary>
        ''' True only when an Add entry exists for the path; Delete entries for the same path are
        ''' ignored.
        ''' </summary>
        Private Function ListContains(ByVal path) As Boolean

            For Each a As LinkAction In _listAction
                If a.FilePath <> path Then Continue For

                If a.TypeAction = EnuTypeAction.Add Then
                    Return True
                End If
            Next

            Return False
        End Function


        ''' <summary>
        ''' Removes the first Add entry for the path and stops, so any Delete entry for that path
        ''' stays in the list.
        ''' </summary>
        Private Sub ListRemove(ByVal path)

            Dim i As Integer = 0
            For r As Integer = 0 To _listAction.Count - 1
                Dim a As LinkAction = _listAction.Item(r)

                If a.FilePath <> path Then Continue For

                If a.TypeAction = EnuTypeAction.Add Then
                    _listAction.RemoveAt(r) 'remove add
                    Exit For
                End If
            Next

        End Sub

        ''' <summary>
        ''' ExecuteListAction returns failed paths keyed to their action type; deletes go under the
        ''' _0080 header, and adds and updates go under _0081.
        ''' </summary>
        Friend Function Export() As Boolean

            'Edition des absentes
            Dim error_List As Generic.Dictionary(Of String, EnuTypeAction) = GlobalConfiguration.WorkingSystem.ExecuteListAction(ListAction)

            If error_List.Count > 0 Then

                Dim Msgdelete As String = My.Resources.Text.MsgBox._0080, Msgadd As String = My.Resources.Text.MsgBox._0081
                For Each err As KeyValuePair(Of String, EnuTypeAction) In error_List
                    If err.Value = EnuTypeAction.Delete Then
                        Msgdelete &= vbNewLine & "- " & err.Key
                    Else
                        Msgadd &= vbNewLine & "- " & err.Key
                    End If
                Next

                ' A section is kept only if at least one "- path" line was appended, which is
                ' shown by the text differing from its bare header.
                Dim msg As String = String.Empty
                If Msgdelete <> My.Resources.Text.MsgBox._0080 Then
                    msg = Msgdelete & vbNewLine
                End If
                If Msgadd <> My.Resources.Text.MsgBox._0081 Then
                    msg &= Msgadd
                End If

                OError.ShowUserError("01 2 2 04", msg, "", "")

                Return False
            Else
                Return True
            End If

        End Function

        Friend Sub AutoAdd(ByVal SourcePath As String, ByVal DestinationPath As String)
            Add(SourcePath, DestinationPath, True)
        End Sub

        Friend Function Add(ByVal SourcePath As String, ByVal DestinationPath As String) As List(Of String)
            Return Add(SourcePath, DestinationPath, False)
        End Function

        ''' <summary>
        ''' Returns an empty list on success, on a declined overwrite and on cancel; it returns a
        ''' one-item list holding SourcePath only when the delete or the add fails.
        ''' </summary>
        Private Function Add(ByVal SourcePath As String, ByVal DestinationPath As String, ByVal Auto As Boolean) As List(Of String)

            Dim error_List As New List(Of String)

            ' When the destination is a folder, the source's file name is appended with "/". For
            ' example, folder "img" and source "C:\x\logo.png" give "img/logo.png".
            If Tools.Path.IsDirectory(DestinationPath) Then
                DestinationPath = ZenleTro.Tools.Path.CombinePath(DestinationPath, ZenleTro.Tools.Path.GetFileOrFolderName(SourcePath, True), "/"c)
            End If

            ' A pending Add means this file was added in this session, so it is replaced. Only a
            ' manual add asks first, and answering No returns with nothing changed.
            If ListContains(DestinationPath) Then
                If Not Auto AndAlso Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Question._0004, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.No Then Return error_List

                If Not GlobalConfiguration.WorkingSystem.RessourceDelete(DestinationPath) Then
                    error_List.Add(SourcePath)
                    Return error_List
                Else
                    ' The old pending Add is dropped so the list holds only one Add per path after
                    ' the new one is recorded.
                    ListRemove(DestinationPath)
                End If
            End If

            Dim r As LinkAction.EnuTypeAction = GlobalConfiguration.WorkingSystem.RessourceAdd(SourcePath, DestinationPath, Auto)

            If r = LinkAction.EnuTypeAction.Canceled Then Return New List(Of String)
            ' Any result other than Add or Update counts as a failure of this source.
            If Not r = LinkAction.EnuTypeAction.Add And Not r = LinkAction.EnuTypeAction.Update Then
                ' si False 
                error_List.Add(SourcePath)
                Return error_List
            End If

            ' An Update records a Delete before the Add, and ListAction later moves that Delete
            ' ahead of all adds.
            If r = EnuTypeAction.Update Then
                _listAction.Add(New LinkAction(DestinationPath, EnuTypeAction.Delete, EnuTypeLink.FileRessource))
            End If

            _listAction.Add(New LinkAction(DestinationPath, EnuTypeAction.Add, EnuTypeLink.FileRessource))

            ' A manual add also records the companion path from UpdateFilePath; AutoAdd skips that
            ' entry.
            If Not Auto Then
                _listAction.Add(New LinkAction(ZenleTro.Tools.File.UpdateFilePath(DestinationPath), EnuTypeAction.Add, EnuTypeLink.FileRessource))
            End If

            Return New List(Of String)

        End Function

        ''' <summary>
        ''' Each source goes through the public Add, so each one may show the overwrite question.
        ''' The failures of all sources are concatenated.
        ''' </summary>
        Friend Function Add(ByVal SourcesPath As String(), ByVal DestinationFolderPath As String) As List(Of String)
            Dim error_List As New List(Of String)

            Dim a As List(Of String)
            For Each SourcePath As String In SourcesPath
                a = Add(SourcePath, DestinationFolderPath)
                error_List.AddRange(a)
            Next

            Return error_List
        End Function

        Friend Function FolderCreate(ByVal ParentPath As String) As String

            ' Shows a wait window only around the folder creation; the created folder string is
            ' passed back unchanged.
            Tools.Frm.WaitOpen(My.Resources.Text.Wait._0007, ZenleTro.Tools.Frm.WaitIconType.Loading, False)
            Dim Folder As String = Various.FolderCreate(ParentPath, True, False)
            ZenleTro.Tools.Frm.WaitClose()

            Return Folder

        End Function

        ''' <summary>
        ''' The resource is deleted first. If that fails, nothing is recorded and the result is
        ''' False.
        ''' </summary>
        Friend Function Delete(ByVal ElementPath As String) As Boolean

            If Not GlobalConfiguration.WorkingSystem.RessourceDelete(ElementPath) Then Return False

            ' A pending Add is cancelled instead of recording a Delete, so the pair leaves nothing
            ' to export.
            If ListContains(ElementPath) Then
                ListRemove(ElementPath)
            Else
                _listAction.Add(New LinkAction(ElementPath, EnuTypeAction.Delete, EnuTypeLink.FileRessource))
            End If

            Return True

        End Function

        ''' <summary>
        ''' Works only for paths that are still pending Adds, and renames them through a
        ''' LocalConnection at LocalRootPath instead of the working system.
        ''' </summary>
        Friend Function RenameAfterAdd(ByVal oldPath As String, ByVal newPath As String) As Boolean

            If Not ListContains(oldPath) Then Return False

            Dim connToLink As New LocalConnection(Config.ConnectionUsage.Work, GlobalConfiguration.LocalRootPath)

            ' Exist returning anything but No, including an error, counts as taken. With name n
            ' and extension text e, it tries n_1e, then n_2e and so on up to n_99e; reaching k =
            ' 100 returns False.
            If connToLink.Exist(newPath) <> OESuccess.No Then '= oui ou error
                Dim k As Integer = 1
                Dim extention As String = ZenleTro.Tools.Path.GetFileExtention(newPath)
                newPath = newPath.Replace(extention, "_" & k & extention)
                While connToLink.Exist(newPath) <> OESuccess.No
                    k += 1
                    If k = 100 Then Return False
                    ' Strips the extension and the previous "_k" suffix before appending the next
                    ' number, for example n_1e to n to n_2e.
                    newPath = newPath.Replace(extention, "")
                    newPath = newPath.Remove(newPath.Length - ("_" & (k - 1)).Length)
                    newPath = newPath + "_" & k & extention
                End While
            End If

            If connToLink.Rename(oldPath, newPath) Is Nothing Then Return False

            ' The old companion file is removed, and a new one holding today's short date is
            ' written beside the renamed file.
            connToLink.Delete(ZenleTro.Tools.File.UpdateFilePath(oldPath))

            connToLink.WriteFile(ZenleTro.Tools.File.UpdateFilePath(newPath), Now.ToShortDateString)

            'Mise a jour de la liste action, Delete file alors qu'il n'a jamais été créer
            ListRemove(oldPath)
            ListRemove(ZenleTro.Tools.File.UpdateFilePath(oldPath))
            _listAction.Add(New LinkAction(newPath, EnuTypeAction.Add, EnuTypeLink.FileRessource))
            _listAction.Add(New LinkAction(ZenleTro.Tools.File.UpdateFilePath(newPath), EnuTypeAction.Add, EnuTypeLink.FileRessource))

            Return True

        End Function

        Friend Function Rename(ByVal OldPath As String, ByVal newPath As String) As Boolean

            Dim elem As String = ZenleTro.Tools.Path.GetFileOrFolderName(newPath, False)
            Various.BrilavikValidChar(elem, False)
            Tools.Frm.WaitOpen(String.Format(My.Resources.Text.Wait._0086, ZenleTro.Tools.Path.GetFileOrFolderName(newPath, False)), Tools.Frm.WaitIconType.Loading, False)
            Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0005)

            ' A name already pending as an Add or already on the work connection is rejected with
            ' error "01 2 0 10".
            If ListContains(newPath) Then
                OError.ShowUserError("01 2 0 10", "", "", "")
                Return False

            End If

            If GlobalConfiguration.WorkingSystem.WorkConnection.Exist(newPath) = OESuccess.Yes Then
                OError.ShowUserError("01 2 0 10", "", "", "")
                Return False
            End If

            Tools.Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0004, ZenleTro.Tools.Path.GetFileOrFolderName(OldPath, False)))
            ' A file added in this session only needs its pending Add moved to the new path. Other
            ' files also need every stored link to them rewritten.
            If ListContains(OldPath) Then
                'Add
                If Not GlobalConfiguration.WorkingSystem.RessourceRename(OldPath, newPath, True) Then
                    ZenleTro.Tools.Frm.WaitClose()
                    Return False
                Else
                    ListRemove(OldPath)
                    _listAction.Add(New LinkAction(newPath, EnuTypeAction.Add, EnuTypeLink.FileRessource))
                    ZenleTro.Tools.Frm.WaitClose()
                    Return True
                End If

            Else
                'Update
                If Not GlobalConfiguration.WorkingSystem.RessourceRename(OldPath, newPath, False) Then
                    ZenleTro.Tools.Frm.WaitClose()
                    Return False
                End If

                ' Links to the old path are rewritten in the saved links map and then in each open
                ' page editor, so editors don't write back stale links.
                Dim linkMap As New LinksMapConnection(True)
                If linkMap.LinksMap Is Nothing Then Return False
                'changement de lien des page contenant un lien vers le document 
                linkMap.LinksMap.ReplaceAllLinksPath(OldPath, newPath)

                If Not linkMap.SaveLinksMap() Then Return False

                'modifie les pages ouverte

                For Each mdichild As Form In DirectCast(My.Forms.FrmMain, Form).MdiChildren
                    If Not Tools.Frm.IsFrmPageEdit(mdichild) Then Continue For
                    Dim PageEdit As Forms.FrmPageEdit = mdichild

                    PageEdit.PageConnection.Page.LinksPage.ReplaceAllLinksPath(OldPath, newPath)
                Next
                ZenleTro.Tools.Frm.WaitClose()
            End If
            Return True

        End Function

        ''' <summary>
        ''' Moves by delegating to Rename with the destination path.
        ''' </summary>
        Friend Function Move(ByVal sourcePath As String, ByVal DestinationPath As String) As Boolean
            Rename(sourcePath, DestinationPath)
        End Function

    End Class

End Namespace
