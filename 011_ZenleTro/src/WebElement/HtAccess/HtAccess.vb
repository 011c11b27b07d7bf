' Keeps a project's .htaccess commands and password files in memory and renders them to disk for
' upload. Commands are not removed at once: deletion only sets their Delete flag. SaveRender
' writes files from the live commands and reports which files to upload or delete, and
' CleanHtAccess then removes flagged commands and clears IsUpdate flags, so the expected order is
' edit, SaveRender, CleanHtAccess. Protection commands (type Security) are found by the site path
' of their link, and the shared methods apply page and folder deletes or renames to the open
' project's instance.
Imports ZenleTro.Tools.Common
Imports ZenleTro.Tools.Path
Imports ZenleTro.WebSite.SiteMap
Imports ZenleTro.WebSite.Config
Imports ZenleTro.Tools.WebService
Imports ZenleTro.Modules.ModMsgBox

Namespace WebElement.HtAccess

    <Serializable()> _
    Friend Class HtAccess
        Implements IDisposable

        ''' <summary>
        ''' All commands, including those flagged Delete until CleanHtAccess removes them; the
        ''' indexes returned by the lookup methods point into this list.
        ''' </summary>
        Private _ListHtCde As List(Of HtCommand)
        ''' <summary>
        ''' Password files used by user protections; SaveRender adds any missing one that it finds
        ''' through FindHtPassword.
        ''' </summary>
        Private _ListHtPasswrd As List(Of HtPasswd)

        Friend Property ListHtCde() As List(Of HtCommand)
            Get
                ' Created on first read, so the property never returns Nothing; ListHtPasswrd
                ' follows the same rule.
                If _ListHtCde Is Nothing Then
                    _ListHtCde = New List(Of HtCommand)
                End If
                Return _ListHtCde
            End Get
            Set(ByVal value As List(Of HtCommand))
                _ListHtCde = value
            End Set
        End Property

        Friend Property ListHtPasswrd() As List(Of HtPasswd)
            Get
                If _ListHtPasswrd Is Nothing Then
                    _ListHtPasswrd = New List(Of HtPasswd)
                End If
                Return _ListHtPasswrd
            End Get
            Set(ByVal value As List(Of HtPasswd))
                _ListHtPasswrd = value
            End Set
        End Property

        ''' <summary>
        ''' Disposes each command and drops the list; the password list is left as it is.
        ''' </summary>
        Friend Overridable Sub Dispose() Implements IDisposable.Dispose
            For Each Cde As HtCommand In _ListHtCde
                Cde.Dispose()
            Next
            _ListHtCde = Nothing
        End Sub

        Friend Function AddHtCommand(ByVal HtCde As HtCommand) As Boolean
            ' Contains relies on the command type's equality; an equal command is refused with
            ' False and the list stays unchanged.
            If ListHtCde.Contains(HtCde) Then
                Return False
            Else
                ListHtCde.Add(HtCde)
                Return True
            End If
        End Function
        ''' <summary>
        ''' Returns the index of the first non-deleted protection whose link's site path equals Path
        ''' exactly (ordinal, case-sensitive), or -1. Nothing entries are skipped. IsSecure,
        ''' DeleteCdePwdProtect and the shared page methods all rely on this index.
        ''' </summary>
        Friend Function ContainHtPwdProtectCde(ByVal Path As String) As Integer
            Dim pPath As String

            For Each Cde As HtCommand In ListHtCde
                If Cde Is Nothing OrElse Cde.Delete Then Continue For
                If Cde.Type = EnuType.Security Then
                    pPath = DirectCast(Cde, HtCdePwdProtect).Path.GetSitePath
                    If pPath.Equals(Path) Then Return ListHtCde.IndexOf(Cde)

                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Asks the user before flagging. A refusal returns False, as does an unknown ID. Only the
        ''' first command with that ID is flagged, and the list itself is unchanged until
        ''' CleanHtAccess.
        ''' </summary>
        Friend Function DeleteCommandByID(ByVal ID As String) As Boolean
            For Each Cde As HtCommand In ListHtCde
                If Cde.ID = ID Then
                    If Not OEMsgBox(String.Format(My.Resources.Text.Control._0156, Cde.Title, Cde.ToString), MsgBoxType.Question_YesNo) = MsgBoxReturn.Yes Then Return False
                    Cde.Delete = True
                    Return True
                End If
            Next
            Return False
        End Function

        Friend Function DeleteCdePwdProtect(ByVal Path As String) As OESuccess
            Dim Cde As HtCommand
            ' The question comes before the lookup, so a user may confirm and still get Err when
            ' no live protection exists for Path; No means the user declined.
            If Not OEMsgBox(My.Resources.Text.Control._0155, MsgBoxType.Question_YesNo) = MsgBoxReturn.Yes Then Return OESuccess.No
            Dim i As Integer = ContainHtPwdProtectCde(Path)
            If Not i >= 0 Then Return OESuccess.Err
            Cde = DirectCast(ListHtCde(i), HtCommand)
            Cde.Delete = True
            Return OESuccess.Yes
        End Function

        ''' <summary>
        ''' Index of the first command with this ID, deleted or not, or -1; PhysicalDeleteCommand
        ''' uses it to find the live entry.
        ''' </summary>
        Friend Function FindHtCde(ByVal Id As String) As Integer
            Dim index As Integer

            For Each Cde As HtCommand In ListHtCde
                If Cde.ID = Id Then Return index
                index += 1
            Next

            Return -1
        End Function
        ''' <summary>
        ''' Writes every .htaccess file under GlobalConfiguration.LocalRootPath and the password files, and fills the
        ''' upload and delete lists. With CompleteUpload every written file is listed for upload;
        ''' otherwise only files holding a command with IsUpdate set. Delete and IsUpdate flags are
        ''' left as they are; CleanHtAccess resets them.
        ''' </summary>
        Friend Function SaveRender(ByRef ListHtFileToUpload As List(Of InfoFile), ByRef ListHtFileToDelete As List(Of String), ByVal CompleteUpload As Boolean) As Boolean
            Dim IsUpdate As Boolean
            Dim HtAccessFilePath As String = String.Empty
            Dim ListHtAccessRendered As New List(Of String)
            Dim ListInMemory As New List(Of InfoFile)
            ' Key is the .htaccess path relative to the site root; the value holds the commands
            ' written into that file, in list order.
            Dim ListHtCodeInMemory As New Dictionary(Of String, List(Of HtCommand))
            Dim HtProtect As HtCdePwdProtect
            Dim Path As String
            Dim KeyValue As KeyValuePair(Of String, List(Of HtCommand))
            Dim htContent As String
            Dim CodeHt As HtCommand
            Dim HtPasswrd As HtPasswd

            'Création en mémoire d'un dictionary (clef= path) possédant une collection de commande
            For Each CodeHt In ListHtCde
                If CodeHt.IsUpdate Then IsUpdate = True
                If CodeHt.Delete Then Continue For
                ' Every live command that is not a protection goes into the root .htaccess;
                ' protections are grouped by folder in the next loop.
                If CodeHt.Type = EnuType.Security Then Continue For
                If Not ListHtCodeInMemory.ContainsKey(".htaccess") Then
                    ListHtCodeInMemory.Add(".htaccess", New List(Of HtCommand))
                End If
                ListHtCodeInMemory(".htaccess").Add(CodeHt)
            Next

            For Each CodeHt In ListHtCde
                If CodeHt.Type = EnuType.Security Then
                    HtProtect = DirectCast(CodeHt, HtCdePwdProtect)

                    Path = HtProtect.Path.GetSitePath
                    ' FindHtAccessFolder gives the folder itself or the parent of a file, so a
                    ' protected page puts its rule in its folder's file, and two protections in
                    ' one folder share one file.
                    HtAccessFilePath = CombinePath(FindHtAccessFolder(Path), ".htaccess", "/"c)

                    If HtProtect.Delete Then
                        ' A deleted protection's file is listed for deletion; the removal at the
                        ' end takes it off again when other commands still render that file.
                        If Not ListHtFileToDelete.Contains(HtAccessFilePath) Then ListHtFileToDelete.Add(HtAccessFilePath)
                    Else
                        'S'il n'existe pas le path 
                        If Not ListHtCodeInMemory.ContainsKey(HtAccessFilePath) Then
                            ListHtCodeInMemory.Add(HtAccessFilePath, New List(Of HtCommand))
                        End If
                        'On ajoute le code.
                        ListHtCodeInMemory(HtAccessFilePath).Add(HtProtect)
                        'S'il s'agit d'une protection par login on le sauvegarde
                        If HtProtect.TypProtect = HtCdePwdProtect.EnuTypProtect.User Then
                            ' Each user protection pulls its password into ListHtPasswrd so that
                            ' SaveHtPasswrdRender writes it.
                            HtPasswrd = FindHtPassword(HtProtect.IdHtpasswd)
                            If Not ListHtPasswrd.Contains(HtPasswrd) Then ListHtPasswrd.Add(HtPasswrd)
                        End If
                    End If
                End If
            Next

            For Each KeyValue In ListHtCodeInMemory
                ' Recomputed for each file: the file is uploaded when any command in it changed,
                ' or when CompleteUpload is set.
                IsUpdate = False
                Path = KeyValue.Key

                'Head
                htContent = HeadRender()

                For Each CodeHt In KeyValue.Value
                    htContent = String.Concat(htContent, CodeHt.Render, vbCrLf)
                    If CodeHt.IsUpdate Then IsUpdate = True
                Next

                ' The first failed write stops the save; files already written stay on disk and
                ' the lists are left partly filled.
                If Not WriteHtAccess(CombinePath(GlobalConfiguration.LocalRootPath, Path, "/"c), htContent) Then Return False
                ListHtAccessRendered.Add(Path)
               

                If IsUpdate Or CompleteUpload Then
                    GlobalConfiguration.WorkingSystem.CreateListingFolder(ListHtFileToUpload, Path)
                    ListHtFileToUpload.Add(New InfoFile(Path, CombinePath(GlobalConfiguration.LocalRootPath, Path, "/"c)))
                End If
            Next

            ' ListHtAccessRendered is passed as ListHtFileExist, so the password file names join
            ' the written files and are also kept off the delete list.
            If Not SaveHtPasswrdRender(ListHtPasswrd, ListHtFileToUpload, ListHtFileToDelete, ListHtAccessRendered, CompleteUpload) Then
                OEMsgBox(My.Resources.Text.MsgBox._0126, MsgBoxType.Err)
                Return False
            End If

            ' Example: a deleted protection on docs/a.dat put docs/.htaccess on the delete list;
            ' if another protection in docs is still live, that file was rewritten above and is
            ' taken off the list here, so it is uploaded rather than deleted.
            For Each ht As String In ListHtAccessRendered
                ListHtFileToDelete.Remove(ht)
            Next
            Return True
        End Function
        ''' <summary>
        ''' Root paths ("/" or empty) map to an empty folder, the site root. A path that IsDirectory
        ''' accepts is its own folder. Any other path uses its parent, which is empty when the
        ''' parent is the root.
        ''' </summary>
        Private Function FindHtAccessFolder(ByVal path As String) As String
            If path.Equals("/") Or path.Equals(String.Empty) Then Return String.Empty
            If IsDirectory(path) Then Return path
            If GetParentDirectory(path).Equals(String.Empty) Then Return String.Empty

            Return GetParentDirectory(path)

        End Function

        Friend Sub CleanHtAccess()
            ' Iterates a clone because PhysicalDeleteCommand removes from ListHtCde, and removing
            ' from a list that For Each is walking throws. PhysicalDeleteCommand looks up the live
            ' command by ID, so this works whether the clone holds the same objects or copies.
            For Each Cde As HtCommand In Serialization.Clone(_ListHtCde)
                If Cde.Delete Then PhysicalDeleteCommand(Cde)
            Next

            ' After this, every command and password counts as unchanged, so the next partial
            ' upload sends only what changes later.
            For Each Cde As HtCommand In ListHtCde
                Cde.IsUpdate = False
            Next
            For Each Ht As HtPasswd In ListHtPasswrd
                Ht.IsUpdate = False
            Next
        End Sub

        ''' <summary>
        ''' True only when a non-deleted protection exists for exactly this path.
        ''' </summary>
        Friend Function IsSecure(ByVal PagePath As String) As Boolean
            Dim i As Integer = ContainHtPwdProtectCde(PagePath)
            If i < 0 Then Return False
            If ListHtCde(i).Delete Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Returns the first password with this ID, or Nothing.
        ''' </summary>
        Friend Function FindHtPassword(ByVal ID As String) As HtPasswd
            For Each Pwd As HtPasswd In ListHtPasswrd
                If Pwd.Id = ID Then Return Pwd
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Default command of a project: the response headers that keep browsers from caching pages
        ''' and from falling back to an old rendering mode. Added once; an equal command already
        ''' there is kept. The free-script repair wraps the headers in IfModule when rendered.
        ''' </summary>
        Friend Sub CreateDefaultCde()
            Dim script As String = String.Join(vbNewLine, {
                "Header set Cache-Control ""private, max-age=0, must-revalidate""",
                "Header set X-UA-Compatible ""IE=8; IE=9; IE=10"""})
            For Each Cde As HtCommand In ListHtCde
                If Cde Is Nothing OrElse Cde.Delete OrElse Cde.Type <> EnuType.FreeScript Then Continue For
                ' This is only a substring test: any live free script that contains this text,
                ' whatever values it sets, stops the default from being added.
                If DirectCast(Cde, HtCdeFreeScript).FreeScript.Contains("Header set Cache-Control") Then Return
            Next
            AddHtCommand(New HtCdeFreeScript(script))
        End Sub

        ''' <summary>
        ''' The access rules of the open project; Nothing when no project is open.
        ''' </summary>
        Private Shared Function ProjectHtAccess() As HtAccess
            If GlobalConfiguration Is Nothing Then Return Nothing
            Return GlobalConfiguration.HtAccess
        End Function

        ''' <summary>
        ''' A deleted page loses its protection, without asking: the command is flagged Delete, so
        ''' the next save removes it from the .htaccess files.
        ''' </summary>
        Friend Shared Sub DeleteSecurePage(ByVal pagePath As String)
            Dim ht As HtAccess = ProjectHtAccess()
            If ht Is Nothing Then Exit Sub
            ' Only the first protection with this exact path is flagged, and nothing is asked,
            ' unlike DeleteCdePwdProtect.
            Dim i As Integer = ht.ContainHtPwdProtectCde(pagePath)
            If i < 0 Then Exit Sub
            ht.ListHtCde(i).Delete = True
        End Sub

        ''' <summary>
        ''' A renamed or moved page keeps its protection: the command's link points to the new
        ''' data path (for the given culture, Nothing for all).
        ''' </summary>
        Friend Shared Sub MoveSecurePage(ByVal oldPagePath As String, ByVal newPagePath As String, ByVal culture As String)
            Dim ht As HtAccess = ProjectHtAccess()
            If ht Is Nothing Then Exit Sub
            Dim i As Integer = ht.ContainHtPwdProtectCde(oldPagePath)
            If i < 0 Then Exit Sub
            Dim cde As HtCdePwdProtect = DirectCast(ht.ListHtCde(i), HtCdePwdProtect)
            cde.Path.UpdateLink(LinksManager.Link.EnuLinkType.AutoPage, newPagePath, culture)
            ' IsUpdate makes the next SaveRender upload the file that now holds the protection.
            cde.IsUpdate = True
        End Sub

        ''' <summary>
        ''' Protections of the renamed folder and of everything below it follow the new folder
        ''' path. For example, "docs" renamed "papers" moves "docs/a.dat" to "papers/a.dat".
        ''' </summary>
        Friend Shared Sub OnRenameFolder(ByVal oldFolderPath As String, ByVal newFolderPath As String)
            Dim ht As HtAccess = ProjectHtAccess()
            If ht Is Nothing Then Exit Sub
            Dim oldFolder As String = LinksManager.LinksMap.FormatPath(oldFolderPath)
            Dim newFolder As String = LinksManager.LinksMap.FormatPath(newFolderPath)
            If String.IsNullOrEmpty(oldFolder) Then Exit Sub
            For Each cde As HtCommand In ht.ListHtCde
                If cde Is Nothing OrElse cde.Delete OrElse cde.Type <> EnuType.Security Then Continue For
                Dim protect As HtCdePwdProtect = DirectCast(cde, HtCdePwdProtect)
                Dim path As String = LinksManager.LinksMap.FormatPath(protect.Path.GetSitePath)
                If String.Equals(path, oldFolder, StringComparison.OrdinalIgnoreCase) Then
                    path = newFolder
                ElseIf path.StartsWith(oldFolder & "/", StringComparison.OrdinalIgnoreCase) Then
                    path = CombinePath(newFolder, path.Substring(oldFolder.Length + 1), "/"c)
                Else
                    Continue For
                End If
                ' Passes Nothing as the culture, the value MoveSecurePage documents for all
                ' cultures. The IsUpdate flag marks the command for upload.
                protect.Path.UpdateLink(LinksManager.Link.EnuLinkType.AutoPage, path, Nothing)
                protect.IsUpdate = True
            Next
        End Sub

        ''' <summary>
        ''' Writes one .htaccess that holds only this protection under LocalRootPath\path, built
        ''' with backslashes, while the upload and existence entries use the "/" relative path. The
        ''' upload entry is added only when the command changed or CompleteUpload is set.
        ''' </summary>
        Private Function SaveFolderRender(ByVal htcde As HtCdePwdProtect, ByVal path As String, ByRef ListHtFileToUpload As List(Of InfoFile), ByRef ListHtFileExist As List(Of String), ByVal CompleteUpload As Boolean) As Boolean
            Dim localPath As String = CombinePath(GlobalConfiguration.LocalRootPath, path, "\"c)
            localPath = CombinePath(localPath, ".htaccess", "\"c)
            Dim relative As String

            Dim htcontent As String = HeadRender() & htcde.Render & vbCrLf

            If Not WriteHtAccess(localPath, htcontent) Then Return False


            relative = CombinePath(path, ".htaccess", "/"c)
            If htcde.IsUpdate Or CompleteUpload Then
                GlobalConfiguration.WorkingSystem.CreateListingFolder(ListHtFileToUpload, relative)
                ListHtFileToUpload.Add(New InfoFile(relative, CombinePath(GlobalConfiguration.LocalRootPath, relative, "/"c)))
            End If

            ListHtFileExist.Add(relative)
            Return True
        End Function

        Private Function WriteHtAccess(ByVal htAccessPath As String, ByVal strFile As String) As Boolean
            ' On failure the message names the full local path, and False tells the caller to
            ' stop.
            If Not OEIO.StreamWriter.WriteText(htAccessPath, strFile, False, True, True) = OESuccess.Yes Then
                OEMsgBox(My.Resources.Text.MsgBox._0127 & htAccessPath, MsgBoxType.Err)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Header at the top of every generated .htaccess: an Apache Files block with order
        ''' deny,allow and deny from all, so the server refuses requests for the .htaccess file
        ''' itself, followed by a blank line before the commands.
        ''' </summary>
        Private Function HeadRender() As String
            Dim render As String = String.Concat("#Protect .htaccess", vbCrLf)
            render = String.Concat(render, "<Files .htaccess>", vbCrLf)
            render = String.Concat(render, "order deny,allow", vbCrLf)
            render = String.Concat(render, "deny from all", vbCrLf)
            render = String.Concat(render, "</Files>", vbCrLf)
            render &= vbCrLf

            Return render
        End Function

        ''' <summary>
        ''' Index of the first entry with the same RelativePath, or -1; the other InfoFile fields
        ''' are not compared.
        ''' </summary>
        Private Function ListInfoFileContain(ByVal ListInfoFile As List(Of InfoFile), ByVal Search As InfoFile) As Integer
            Dim index As Integer
            For Each item As InfoFile In ListInfoFile
                If item.RelativePath = Search.RelativePath Then Return index
                index += 1
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Each password file is written by its own SaveRender and listed under the site root as
        ''' .htpasswd_ plus its Id. The first failure returns False. Every written name goes into
        ''' ListHtFileExist, whether it is uploaded or not.
        ''' </summary>
        Private Function SaveHtPasswrdRender(ByRef PasswordList As List(Of HtPasswd), ByRef ListHtFileToUpload As List(Of InfoFile), ByRef ListHtFileToDelete As List(Of String), ByRef ListHtFileExist As List(Of String), ByVal CompleteUpload As Boolean) As Boolean
            Dim Path As String
            For Each Ht As HtPasswd In PasswordList
                If Not Ht.SaveRender Then Return False
                Path = String.Concat(".htpasswd", "_", Ht.Id)
                If Ht.IsUpdate Or CompleteUpload Then
                    ListHtFileToUpload.Add(New InfoFile(Path, CombinePath(GlobalConfiguration.LocalRootPath, Path, "/"c)))
                End If
                ListHtFileExist.Add(Path)
            Next
            Return True
        End Function

        ''' <summary>
        ''' Removes the first command with this ID from the live list; an ID that is not found
        ''' leaves the list as it is.
        ''' </summary>
        Private Sub PhysicalDeleteCommand(ByVal HtCde As HtCommand)
            Dim index As Integer = FindHtCde(HtCde.ID)
            If index < 0 Then Exit Sub ' pas trouvé!
            ListHtCde.RemoveAt(index)
        End Sub
    End Class

End Namespace
