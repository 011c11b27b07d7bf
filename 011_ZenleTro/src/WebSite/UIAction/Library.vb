' Collects pending file-resource link actions (Add and Delete entries) while resources are added,
' deleted or renamed through the working system, and hands them over as one batch on Export. Each
' change asks the working system first and records an entry only when that call succeeds.
' ListContains and ListRemove look only at Add entries, so a path that is added and then deleted
' drops out instead of leaving two opposite entries. The public Rename runs the private overload
' behind the wait form.
Imports zenleTro.Modules
Imports zenleTro.Forms
Imports zenleTro.Tools

Namespace WebSite.UIAction
Friend NotInheritable Class Library
	Private _listAction As New List(Of WebElement.LinksManager.LinkAction)
	Private Shared _nbDelete As Integer = 0

	''' <summary>
	''' Builds a new list on each read, with Delete entries in front so deletes run before adds;
	''' each Delete goes to index 0, so deletes come out reversed: [AddA, DelB, AddC, DelD] gives
	''' [DelD, DelB, AddA, AddC].
	''' </summary>
	Friend ReadOnly Property ListAction As List(Of WebElement.LinksManager.LinkAction)
		Get
			Dim resultList As New List(Of WebElement.LinksManager.LinkAction)

			For Each Action In _listAction
				If Action.TypeAction = WebElement.LinksManager.LinkAction.EnuTypeAction.Delete Then
					resultList.Insert(0, Action)
				Else
					resultList.Add(Action)
				End If
			Next

			Return resultList
		End Get
	End Property

	''' <summary>
	''' True only when an Add entry matches the path; Delete entries for the same path are ignored.
	''' </summary>
	Private Function ListContains(ByVal path) As Boolean
		For Each Action In _listAction
			If Action.FilePath = path Then
				If Action.TypeAction = WebElement.LinksManager.LinkAction.EnuTypeAction.Add Then
					Return True
				End If
			End If
		Next

		Return False
	End Function

	''' <summary>
	''' Removes only the first matching Add entry.
	''' </summary>
	Private Sub ListRemove(ByVal path)
		For i = 0 To _listAction.Count - 1
			With _listAction.Item(i)
				If .FilePath = path Then
					If .TypeAction = WebElement.LinksManager.LinkAction.EnuTypeAction.Add Then
						_listAction.RemoveAt(i)
						' Leaving at once is required: RemoveAt shifts later items down, and the
						' loop bound was fixed at the start, so going on would read past the end.
						Exit For
					End If
				End If
			End With
		Next
	End Sub

	''' <summary>
	''' Returns True when there is no configuration or working system, or when the batch returns no
	''' entries; otherwise reports them and returns False.
	''' </summary>
	Friend Function Export() As Boolean
		If Common.GlobalConfiguration Is Nothing OrElse Common.GlobalConfiguration.WorkingSystem Is Nothing Then Return True
		Dim dico = Common.GlobalConfiguration.WorkingSystem.ExecuteListAction(ListAction)

		If dico.Count > 0 Then
			Dim msg = My.Resources.Text.MsgBox._0080
			Dim msg2 = My.Resources.Text.MsgBox._0081

			For Each arg In dico
				' Entries whose value is Delete go under the first heading, all others under the
				' second.
				If arg.Value = WebElement.LinksManager.LinkAction.EnuTypeAction.Delete Then
					msg &= vbCrLf & "- " & arg.Key
				Else
					msg2 &= vbCrLf & "- " & arg.Key
				End If
			Next

			Dim resultMsg As String = String.Empty
			' A heading is kept only if at least one path was appended to it, which shows as its
			' text differing from the original resource.
			If msg <> My.Resources.Text.MsgBox._0080 Then resultMsg = msg & vbCrLf
			If msg2 <> My.Resources.Text.MsgBox._0081 Then resultMsg &= msg2

			OError.ShowUserError("01 2 2 04", resultMsg, "", "")
			Return False
		End If

		Return True
	End Function

	''' <summary>
	''' True when no source was refused.
	''' </summary>
	Friend Function AutoAdd(ByVal sourcePath As String, ByVal destinationPath As String) As Boolean
		If Add(sourcePath, destinationPath, True).Count = 0 Then Return True
		Return False
	End Function

	Friend Function Add(ByVal sourcePath As String, ByVal destinationPath As String) As List(Of String)
		Return Add(sourcePath, destinationPath, False)
	End Function

	''' <summary>
	''' Returns the sources that could not be added; an empty list also covers a refusal to
	''' overwrite and a cancel.
	''' </summary>
	Private Function Add(ByVal sourcePath As String, ByVal destinationPath As String, ByVal auto As Boolean) As List(Of String)
		Dim listCancelExtention As New List(Of String)

		' A folder destination gets the source's file name appended with "/", so every entry is
		' keyed by a full file path.
		If Tools.Path.IsDirectory(destinationPath) = True Then
			destinationPath = Tools.Path.CombinePath(destinationPath, Tools.Path.GetFileOrFolderName(sourcePath, True), "/"c)
		End If

		' An existing Add entry means this session already added the path; overwriting needs a Yes
		' unless auto, then the old resource is deleted and its entry dropped.
		If ListContains(destinationPath) = True Then
			If auto = False AndAlso OEMsgBox(My.Resources.Text.Question._0004, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No Then
				Return listCancelExtention
			End If

			If Common.GlobalConfiguration.WorkingSystem.RessourceDelete(destinationPath) = False Then
				listCancelExtention.Add(sourcePath)
				Return listCancelExtention
			End If

			ListRemove(destinationPath)
		End If

		Dim result = Common.GlobalConfiguration.WorkingSystem.RessourceAdd(sourcePath, destinationPath, auto)

		' Canceled counts as nothing refused; any result other than Add or Update refuses the
		' source.
		If result = WebElement.LinksManager.LinkAction.EnuTypeAction.Canceled Then
			Return New List(Of String)
		ElseIf result <> WebElement.LinksManager.LinkAction.EnuTypeAction.Add _
			And Not result = WebElement.LinksManager.LinkAction.EnuTypeAction.Update _
		Then
			listCancelExtention.Add(sourcePath)
			Return listCancelExtention
		Else
			' On Update a Delete is recorded before the Add, so the export removes the old
			' resource first.
			If result = WebElement.LinksManager.LinkAction.EnuTypeAction.Update Then
				_listAction.Add(New WebElement.LinksManager.LinkAction(destinationPath, WebElement.LinksManager.LinkAction.EnuTypeAction.Delete, WebElement.LinksManager.LinkAction.EnuTypeLink.FileRessource))
			End If

			_listAction.Add(New WebElement.LinksManager.LinkAction(destinationPath, WebElement.LinksManager.LinkAction.EnuTypeAction.Add, WebElement.LinksManager.LinkAction.EnuTypeLink.FileRessource))

			' Outside auto mode the path derived by UpdateFilePath is also recorded as an Add.
			If auto = False Then
				_listAction.Add(New WebElement.LinksManager.LinkAction(Tools.File.UpdateFilePath(destinationPath), WebElement.LinksManager.LinkAction.EnuTypeAction.Add, WebElement.LinksManager.LinkAction.EnuTypeLink.FileRessource))
			End If

			Return New List(Of String)
		End If
	End Function

	''' <summary>
	''' Adds each source to the same folder and merges the refused sources.
	''' </summary>
	Friend Function Add(ByVal sourcesPath() As String, ByVal destinationFolderPath As String) As List(Of String)
		Dim listCancelExtention As New List(Of String)

		For Each sourcePath In sourcesPath
			Dim cancel = Add(sourcePath, destinationFolderPath)
			listCancelExtention.AddRange(cancel)
		Next

		Return listCancelExtention
	End Function

	''' <summary>
	''' Asks for the new folder's name under parentPath and creates it; returns its name, or Nothing
	''' when nothing was created.
	''' </summary>
	Friend Function FolderCreate(ByVal parentPath As String) As String
		Dim result As Various.NewFolderReturn = Various.FolderCreate(parentPath, String.Empty)
		If result Is Nothing Then Return Nothing
		Return result.FolderName
	End Function

	''' <summary>
	''' A path added in this session just loses its Add entry, so the export never sees it;
	''' otherwise a Delete is recorded.
	''' </summary>
	Friend Function Delete(ByVal elementPath As String) As Boolean
		If Common.GlobalConfiguration.WorkingSystem.RessourceDelete(elementPath) <> True Then Return False

		If ListContains(elementPath) Then
			ListRemove(elementPath)
		Else
			_listAction.Add(New WebElement.LinksManager.LinkAction(elementPath, WebElement.LinksManager.LinkAction.EnuTypeAction.Delete, WebElement.LinksManager.LinkAction.EnuTypeLink.FileRessource))
		End If

		Return True
	End Function

	''' <summary>
	''' Only for paths added in this session; renames on the local work connection and keeps the
	''' entries and the UpdateFilePath companion in step.
	''' </summary>
	Friend Function RenameAfterAdd(ByVal oldPath As String, ByVal newPath As String) As Boolean
		If Not ListContains(oldPath) Then Return False

		Dim connection As New Connection.LocalConnection(Config.ConnectionUsage.Work, Common.GlobalConfiguration.LocalRootPath)

		' Finds a free name: "img.png" taken gives "img_1.png"; if that is taken too, the
		' extension is stripped ("img_1"), two characters are cut ("img") and "_2.png" is
		' appended. It gives up when i reaches 100.
		If connection.Exist(newPath) Then
			Dim i As Integer = 1
			Dim ext As String = Tools.Path.GetFileExtention(newPath)
			newPath = newPath.Replace(ext, "_" & i & ext)

			While connection.Exist(newPath)
				i += 1

				If i = 100 Then Return False
				newPath = newPath.Replace(ext, "")
				newPath = newPath.Remove(newPath.Length - 2)
				newPath &= "_" & i & ext
			End While
		End If

		If connection.Rename(oldPath, newPath) Is Nothing Then Return False
		' The old companion is removed and the new one gets the current short date.
		connection.Delete(Tools.File.UpdateFilePath(oldPath))
		connection.WriteFile(Tools.File.UpdateFilePath(newPath), Now.ToShortDateString)

		ListRemove(oldPath)
		ListRemove(Tools.File.UpdateFilePath(oldPath))
		_listAction.Add(New WebElement.LinksManager.LinkAction(newPath, WebElement.LinksManager.LinkAction.EnuTypeAction.Add, WebElement.LinksManager.LinkAction.EnuTypeLink.FileRessource))
		_listAction.Add(New WebElement.LinksManager.LinkAction(Tools.File.UpdateFilePath(newPath), WebElement.LinksManager.LinkAction.EnuTypeAction.Add, WebElement.LinksManager.LinkAction.EnuTypeLink.FileRessource))
		Return True
	End Function

	''' <summary>
	''' Runs the private overload under the wait form, showing the new name, and returns its result.
	''' </summary>
	Friend Function Rename(ByVal oldPath As String, ByVal newPath As String) As Boolean
		Return Tools.Frm.Wait.RunFunction(Of Boolean)(AddressOf Rename, New Wait.ActionArg(Of String, String)(oldPath, newPath), String.Format(My.Resources.Text.Wait._0086, Tools.Path.GetFileOrFolderName(newPath, False)), "", Wait.WaitIconType.Loading)
	End Function

	Private Function Rename(ByVal actionArg As Wait.ActionArg(Of String, String)) As Boolean
		Dim oldPath As String = actionArg.Argument1
		Dim newPath As String = actionArg.Argument2
		Dim name = Tools.Path.GetFileOrFolderName(newPath, False)
		Various.BrilavikValidChar(name, False)

		Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0005, True)

		' The new path must match neither an Add entry of this session nor a resource already on
		' the work connection.
		If ListContains(newPath) Then
			OError.ShowUserError("01 2 0 10", "", "", "")
			Return False
		End If

		If Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(newPath) = zenleTro.OESuccess.Yes Then
			OError.ShowUserError("01 2 0 10", "", "", "")
			Return False
		End If

		Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0004, Tools.Path.GetFileOrFolderName(oldPath, False)), True)

		' A path added in this session has no links yet, so only the resource and its Add entry
		' change.
		If ListContains(oldPath) Then
			If Common.GlobalConfiguration.WorkingSystem.RessourceRename(oldPath, newPath, True) = False Then Return False
			ListRemove(oldPath)
			_listAction.Add(New WebElement.LinksManager.LinkAction(newPath, WebElement.LinksManager.LinkAction.EnuTypeAction.Add, WebElement.LinksManager.LinkAction.EnuTypeLink.FileRessource))
			Return True
		End If

		If Common.GlobalConfiguration.WorkingSystem.RessourceRename(oldPath, newPath, False) = False Then
			Return False
		End If

		' For other paths, every link in the stored links map is rewritten and saved; failing to
		' load or save returns False after the resource was already renamed.
		Dim linksMap As New WebElement.LinksManager.LinksMapConnection(True)
		If linksMap.LinksMap Is Nothing Then Return False

		linksMap.LinksMap.ReplaceAllLinksPath(oldPath, newPath)
		If linksMap.SaveLinksMap() = False Then Return False

		' For each open page editor: links are read from its elements, rewritten, then written
		' back, so elements show the new path; the order matters.
		For Each child As Form In BaseForm.CurrentFrmMain.MdiChildren
			If Tools.Frm.IsFrmPageEdit(child) Then
				Dim frmPage = DirectCast(child, FrmPageEdit)
				frmPage.PageConnection.Page.UpdateLinksPageFromElements()
				frmPage.PageConnection.Page.LinksPage.ReplaceAllLinksPath(oldPath, newPath)
				frmPage.PageConnection.Page.UpdateElementsLinksFromLinksPage()
			End If
		Next

		Return True
	End Function

End Class
End Namespace
