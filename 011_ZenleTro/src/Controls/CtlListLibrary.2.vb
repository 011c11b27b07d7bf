' A list view for browsing one media library folder tree (images, video, audio, flash or other
' files) and picking a file from it. OpenFirstFolder sets the root folder, the search pattern, the
' icon size and a resumed subfolder, then calls LoadListFiles. LoadListFiles fills the list from a
' FilesMap, adds a parent entry, restores the earlier selection, can start a rename, and builds
' thumbnails. Double-clicking a folder entry moves the view down or up a level. Any other
' double-click, and every selection change, is reported through events. Each item's Tag holds its
' FilesMap, which the selection, navigation and thumbnail code all cast back.
Namespace Controls
Friend NotInheritable Class CtlListLibrary

#Region "Declaration des evenements"
	Public Event ListKeyDown(ByVal e As KeyEventArgs)
	Public Event LinkValueChanged()
	Public Event LinkDoubleClick()
	Public Event AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs)
	Public Event ChangeFolderPath(ByVal FolderPath As String)
#End Region

#Region "Declaration des variables Locales"
	''' <summary>
	''' File path of the current selection. It is set in SelectedIndexChanged and is empty when a
	''' folder or parent entry is selected.
	''' </summary>
	Private _LinkValue As String
	''' <summary>
	''' Root path of the chosen library, set by OpenFirstFolder. While it is empty, IsOpen returns
	''' False.
	''' </summary>
	Private _FirstFolder As String
	''' <summary>
	''' Path relative to _FirstFolder with "/" separators; it is empty at the root.
	''' </summary>
	Private _SubFolders As String
	Private _ListFiles As New List(Of String)
	Private _ListFolders As New List(Of String)
	Private _SearchPatern As String
	Private _FolderName As EnuFolderName
	Private _SizeIcon As EnuSizeIcon
	''' <summary>
	''' Folder paths already synchronized once. LoadListFiles uses this list to choose between
	''' Syncro and Local loading.
	''' </summary>
	Private _ListFolderPathSynchro As New List(Of String)
	''' <summary>
	''' Index of the last selected item, reapplied after each reload. It is not reset on navigation,
	''' so the same position is reselected in the new folder if that position exists.
	''' </summary>
	Private _OldSelectedIndex As Integer
	''' <summary>
	''' When set, the next LoadListFiles starts label editing on the item with this FilePath, then
	''' clears the value.
	''' </summary>
	Private _AutoBeginEditFilePath As String
#End Region

#Region "Declaration des énumérations"
	''' <summary>
	''' Syncro is used on the first load of a path and Local on later loads of the same path.
	''' </summary>
	Public Enum EnuModeLoad
		Local
		Syncro
	End Enum

	Public Enum EnuFolderName
		Image
		Video
		Audio
		Other
		Flash
	End Enum

	Public Enum EnuSizeIcon
		Size128x128
		Size48x48
	End Enum

#End Region

#Region "Fonctions Propriétés"
	Friend Function FunctionReturnMe() As CtlListLibrary
		Return Me
	End Function
#End Region

#Region "Propriétés"

	Friend Property AutoBeginEditFilePath() As String
		Get
			Return _AutoBeginEditFilePath
		End Get
		Set(ByVal value As String)
			_AutoBeginEditFilePath = value
		End Set
	End Property

	Friend ReadOnly Property LinkValue() As String
		Get
			Return _LinkValue
		End Get
	End Property

	Friend Property FolderName() As EnuFolderName
		Get
			Return _FolderName
		End Get
		Set(ByVal value As EnuFolderName)
			_FolderName = value
		End Set
	End Property

	''' <summary>
	''' Root joined to SubFolders with "/" by CombinePath; this is the path that LoadListFiles
	''' lists.
	''' </summary>
	Friend ReadOnly Property FullFolderName() As String
		Get
			Return ZenleTro.Tools.Path.CombinePath(_FirstFolder, SubFolders, "/"c)
		End Get
	End Property

	Friend Property SubFolders() As String
		Get
			' Returns an empty string instead of Nothing, so callers and CombinePath never receive
			' Nothing.
			If IsNothing(_SubFolders) Then
				_SubFolders = ""
			End If
			Return _SubFolders
		End Get
		Set(ByVal value As String)
			' Every assignment raises ChangeFolderPath, including each step of the rebuild loop in
			' parent navigation.
			_SubFolders = value
			RaiseEvent ChangeFolderPath(FullFolderName)
		End Set
	End Property

	Friend ReadOnly Property SelectedItems() As System.Windows.Forms.ListView.SelectedListViewItemCollection
		Get
			' If the first selected item is the parent entry, it is deselected before returning.
			' This getter can therefore change the selection and raise SelectedIndexChanged.
			If Me.ListView.SelectedItems.Count > 0 Then
				If CType(ListView.SelectedItems(0).Tag, ZenleTro.WebSite.SiteMap.FilesMap).FileType = Tools.Enu.FilesMapType.ParentFolder Then
					ListView.SelectedItems(0).Selected = False
				End If
			End If
			Return Me.ListView.SelectedItems
		End Get
	End Property

	Friend ReadOnly Property Items() As System.Windows.Forms.ListView.ListViewItemCollection
		Get
			Return Me.ListView.Items
		End Get
	End Property

	Friend Property SizeIcon() As EnuSizeIcon
		Get
			Return _SizeIcon
		End Get
		Set(ByVal value As EnuSizeIcon)
			_SizeIcon = value

			' CreateThumbnail fills both image lists under the same keys, so switching between
			' them needs no reload.
			Select Case _SizeIcon
				Case EnuSizeIcon.Size128x128
					ListView.LargeImageList = ICList128x128

				Case EnuSizeIcon.Size48x48
					ListView.LargeImageList = ICList48x48

			End Select
		End Set
	End Property
#End Region

#Region "Methodes Publiques Generants des Evenements"
	''' <summary>
	''' Si la bibliothèque est deja ouverte, on retourne Vrai
	''' </summary>
	Friend Function IsOpen() As Boolean
		If String.IsNullOrEmpty(_FirstFolder) Then Return False

		Return True
	End Function

	Friend Sub OpenFirstFolder(ByVal FolderName As EnuFolderName)
		' Each case sets the root path, the search pattern (Other uses "*.*") and the icon size
		' (128 for images, 48 otherwise). It then resumes the stored subfolder only when a global
		' configuration exists.
		Me.FolderName = FolderName

		Select Case Me.FolderName
			Case EnuFolderName.Image
				_FirstFolder = ZenleTro.Tools.Path.GetStructurePath(Tools.Enu.StructureType.Files_Image, "", "")
				_SearchPatern = ZenleTro.WebSite.SiteMap.FilesMap.GetListExtensionWidcard(ZenleTro.Tools.Enu.FilesMapType.Image)
				SizeIcon = EnuSizeIcon.Size128x128
				If Tools.Common.GlobalConfiguration IsNot Nothing Then
					SubFolders = Tools.Common.ApplicationConfig.ResumedlibraryFolder(Tools.Common.GlobalConfiguration.LocalRootPath, EnuFolderName.Image)
				End If
			Case EnuFolderName.Video
				_FirstFolder = ZenleTro.Tools.Path.GetStructurePath(Tools.Enu.StructureType.Files_Video, "", "")
				_SearchPatern = ZenleTro.WebSite.SiteMap.FilesMap.GetListExtensionWidcard(ZenleTro.Tools.Enu.FilesMapType.Video)
				SizeIcon = EnuSizeIcon.Size48x48
				If Tools.Common.GlobalConfiguration IsNot Nothing Then
					SubFolders = Tools.Common.ApplicationConfig.ResumedlibraryFolder(Tools.Common.GlobalConfiguration.LocalRootPath, EnuFolderName.Video)
				End If

			Case EnuFolderName.Audio
				_FirstFolder = ZenleTro.Tools.Path.GetStructurePath(Tools.Enu.StructureType.Files_Audio, "", "")
				_SearchPatern = ZenleTro.WebSite.SiteMap.FilesMap.GetListExtensionWidcard(ZenleTro.Tools.Enu.FilesMapType.Audio)
				SizeIcon = EnuSizeIcon.Size48x48
				If Tools.Common.GlobalConfiguration IsNot Nothing Then
					SubFolders = Tools.Common.ApplicationConfig.ResumedlibraryFolder(Tools.Common.GlobalConfiguration.LocalRootPath, EnuFolderName.Audio)
				End If
			Case EnuFolderName.Flash
				_FirstFolder = ZenleTro.Tools.Path.GetStructurePath(Tools.Enu.StructureType.Files_Flash, "", "")
				_SearchPatern = ZenleTro.WebSite.SiteMap.FilesMap.GetListExtensionWidcard(ZenleTro.Tools.Enu.FilesMapType.Flash)
				SizeIcon = EnuSizeIcon.Size48x48
				If Tools.Common.GlobalConfiguration IsNot Nothing Then
					SubFolders = Tools.Common.ApplicationConfig.ResumedlibraryFolder(Tools.Common.GlobalConfiguration.LocalRootPath, EnuFolderName.Flash)
				End If
			Case EnuFolderName.Other
				_FirstFolder = ZenleTro.Tools.Path.GetStructurePath(Tools.Enu.StructureType.Files_Other, "", "")
				_SearchPatern = "*.*"
				SizeIcon = EnuSizeIcon.Size48x48
				If Tools.Common.GlobalConfiguration IsNot Nothing Then
					SubFolders = Tools.Common.ApplicationConfig.ResumedlibraryFolder(Tools.Common.GlobalConfiguration.LocalRootPath, EnuFolderName.Other)
				End If
		End Select

		' Must run after _FirstFolder and _SearchPatern are set, because LoadListFiles reads both.
		LoadListFiles()

		' Raised with the root path only; the SubFolders setter above has already raised the full
		' path.
		RaiseEvent ChangeFolderPath(_FirstFolder)
	End Sub

	Friend Sub LoadListFiles()
		Me.ListView.Items.Clear()

		Dim FilesMap As ZenleTro.WebSite.SiteMap.FilesMap
		Dim FullFolderName As String = ZenleTro.Tools.Path.CombinePath(_FirstFolder, SubFolders, "/"c)

		Dim ModeLoad As CtlListLibrary.EnuModeLoad
		' The path is recorded before synchronizing. Its first load synchronizes behind a wait
		' dialog, and every later load lists it locally until TeamClearSynchroList runs, even if
		' that first synchronization returned nothing.
		If _ListFolderPathSynchro.Contains(FullFolderName) Then
			ModeLoad = EnuModeLoad.Local
		Else
			_ListFolderPathSynchro.Add(FullFolderName)
			ModeLoad = EnuModeLoad.Syncro
		End If

		Select Case ModeLoad
			Case EnuModeLoad.Syncro
				Tools.Frm.WaitOpen(My.Resources.Text.Wait._0151, Tools.Frm.WaitIconType.Loading, False)
				FilesMap = Tools.Common.GlobalConfiguration.WorkingSystem.RessourceListAndSynchro(FullFolderName, _SearchPatern)
				Tools.Frm.WaitClose()

			Case EnuModeLoad.Local
				FilesMap = Tools.Common.GlobalConfiguration.WorkingSystem.RessourceListing(FullFolderName, _SearchPatern)
		End Select

		'Ajout du parent ..
		If Not String.IsNullOrEmpty(_SubFolders) Then
			Dim ParentFolderFile As New ZenleTro.WebSite.SiteMap.FilesMap
			ParentFolderFile.FileType = Tools.Enu.FilesMapType.ParentFolder
			ParentFolderFile.FileName = My.Resources.Text.Control._0033

			AddItem(ParentFolderFile)
		End If

		' On failure the list keeps only the parent entry, and the selection restore, auto-edit
		' and thumbnail steps are skipped.
		If FilesMap Is Nothing Then
			OError.ShowUserError("01 4 1 20", FullFolderName, "", "")
			Exit Sub
		End If

		' Boucle sur les dossiers
		Dim SubFolder As ZenleTro.WebSite.SiteMap.FilesMap
		' Folders are added before files, so in insertion order they come first.
		For Each SubFolder In FilesMap.CollFolder
			AddItem(SubFolder)
		Next


		'Boucle sur les fichiers
		Dim SubFile As ZenleTro.WebSite.SiteMap.FilesMap
		For Each SubFile In FilesMap.CollFile
			'Si c'est un fichier temporaire ... on annule
			If String.Equals(SubFile.Extension, ".upd") Then Continue For
			AddItem(SubFile)
		Next

		Me.ListView.Refresh()

		'Réinicialise la Selection
		If Me.ListView.Items.Count - 1 >= _OldSelectedIndex Then
			Dim ListViewItem As System.Windows.Forms.ListViewItem = Me.ListView.Items(_OldSelectedIndex)
			If Not ListViewItem Is Nothing Then
				With ListViewItem
					.Selected = True
					.EnsureVisible()
					.Focused = True
				End With
			End If
		End If

		'Si utilisé comme gestionnaire de fichiers ... le renommage auto
		If Not String.IsNullOrEmpty(_AutoBeginEditFilePath) Then
			Dim tmpFilesMap As ZenleTro.WebSite.SiteMap.FilesMap
			For Each tmpListViewItem As ListViewItem In ListView.Items
				tmpFilesMap = tmpListViewItem.Tag
				If tmpFilesMap.FileType = Tools.Enu.FilesMapType.ParentFolder Then Continue For
				If tmpFilesMap.FilePath = _AutoBeginEditFilePath.Trim Then
					tmpListViewItem.EnsureVisible()
					tmpListViewItem.BeginEdit()
				End If
			Next
			_AutoBeginEditFilePath = String.Empty
		End If

		' Runs last because it walks the items that were just added.
		LoadAllThumbnail()
	End Sub

	''' <summary>
	''' After this call, the next load of every path synchronizes again.
	''' </summary>
	Friend Sub TeamClearSynchroList()
		_ListFolderPathSynchro.Clear()
	End Sub

	'Renvoi l'index de l'image
	Private Function CreateThumbnail(ByVal FilesMap As ZenleTro.WebSite.SiteMap.FilesMap) As Integer
		Dim BitmapSource48x48 As OBitmap = Nothing
		Dim BitmapResult As OBitmap = Nothing
		Select Case FilesMap.FileType
			Case Tools.Enu.FilesMapType.Image
				BitmapResult = Tools.Picture.OpenBitmap2(FilesMap.FullFilePath, New Tools.Picture.PictureResizeConfig(New Size(128, 128), True, True), "BiblioImageThumb128", "ALL")
				If BitmapResult Is Nothing Then
					Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0215, FilesMap.FileName), Modules.ModMsgBox.MsgBoxType.Err, "")
					BitmapResult = New OBitmap(My.Resources.Image.Common.NullBitmap)
					Return -1
				End If

				BitmapSource48x48 = Tools.Picture.OpenBitmap2(FilesMap.FullFilePath, New Tools.Picture.PictureResizeConfig(New Size(48, 48), True, True), "BiblioImageThumb48", "ALL")
				If BitmapSource48x48 Is Nothing Then
					Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0215, FilesMap.FileName), Modules.ModMsgBox.MsgBoxType.Err, "")
					BitmapSource48x48 = New OBitmap(My.Resources.Image.Common.NullBitmap)
					Return -1
				End If

				ICList128x128.Images.Add(FilesMap.FilePath, BitmapResult.Bitmap)
				ICList48x48.Images.Add(FilesMap.FilePath, BitmapSource48x48.Bitmap)

				Return ICList128x128.Images.Count - 1
			Case Tools.Enu.FilesMapType.Video
				Return 2
			Case Tools.Enu.FilesMapType.Flash
				Return 4
			Case Tools.Enu.FilesMapType.Audio
				Return 3
			Case Tools.Enu.FilesMapType.Folder
				Return 0
			Case Tools.Enu.FilesMapType.ParentFolder
				Return 1
			Case Else
				' A shell icon is built only if either list lacks the key. Otherwise the existing
				' index is reused, so a repeated path adds nothing.
				If ICList48x48.Images.Item(FilesMap.FilePath) Is Nothing OrElse ICList128x128.Images.Item(FilesMap.FilePath) Is Nothing Then
					Try
						BitmapResult = New OBitmap(ShellAPIIcone.GetDefaultIcon(FilesMap.FullFilePath, ShellAPIIcone.IconSize.LargeIcon).ToBitmap)
						BitmapResult.ProportionalThumbnail(128, 128, True)
					Catch ex As Exception
						' A blank bitmap on failure still adds an entry, which keeps the two lists
						' the same length.
						BitmapResult = New OBitmap(New Bitmap(128, 128))
					End Try
					ICList128x128.Images.Add(FilesMap.FilePath, BitmapResult.Bitmap)

					Try
						BitmapSource48x48 = New OBitmap(ShellAPIIcone.GetDefaultIcon(FilesMap.FullFilePath, ShellAPIIcone.IconSize.LargeIcon).ToBitmap)
						BitmapSource48x48.ProportionalThumbnail(48, 48, True)
					Catch ex As Exception
						BitmapSource48x48 = New OBitmap(New Bitmap(148, 148))
					End Try
					ICList48x48.Images.Add(FilesMap.FilePath, BitmapSource48x48.Bitmap)
					Return ICList128x128.Images.Count - 1
				Else
					Return ICList48x48.Images.IndexOfKey(FilesMap.FilePath)
				End If
		End Select

	End Function

	Private Sub LoadAllThumbnail()
		' Both lists are reset to the base images, so the fixed indices used by CreateThumbnail
		' point at them and per-file thumbnails are appended after them.
		Me.ICList128x128.Images.Clear()
		Me.ICList48x48.Images.Clear()

		Dim Image As System.Drawing.Image
		For Each Image In Me.ICList128x128Base.Images
			Me.ICList128x128.Images.Add(Image)
		Next

		For Each Image In Me.ICList48x48Base.Images
			Me.ICList48x48.Images.Add(Image)
		Next

		Dim ListViewItem As ListViewItem
		For Each ListViewItem In ListView.Items
			' Items get their images one by one. DoEvents repaints between items, but it also lets
			' other UI events run while this loop is still going.
			ListViewItem.ImageIndex = CreateThumbnail(ListViewItem.Tag)
			Me.ListView.Update()
			Application.DoEvents()
		Next
	End Sub

#End Region

#Region "Methodes Privées Generants des Evenements"
	Private Sub ListView_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles ListView.AfterLabelEdit
		RaiseEvent AfterLabelEdit(sender, e)
	End Sub

	Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView.DoubleClick
		If Me.ListView.SelectedItems.Count <= 0 Then Exit Sub
		Dim FilesMap As ZenleTro.WebSite.SiteMap.FilesMap = CType(Me.ListView.SelectedItems(0).Tag, ZenleTro.WebSite.SiteMap.FilesMap)

		Select Case FilesMap.FileType
			Case Tools.Enu.FilesMapType.Folder
				' Appends the folder name; the setter raises ChangeFolderPath before the reload.
				SubFolders = Tools.Path.CombinePath(_SubFolders, FilesMap.FileName, "/"c)
				LoadListFiles()

			Case Tools.Enu.FilesMapType.ParentFolder
				' Drops the last path segment and rebuilds the rest: "a/b/c" gives {"a","b"}, then
				' "a", then "a/b". With one segment, ReDim leaves an empty array and SubFolders
				' stays "".
				Dim SubFoldersArray() As String = Tools.Path.SlashConverter(_SubFolders, "/"c).Split("/"c)
				ReDim Preserve SubFoldersArray(SubFoldersArray.Length - 2)

				SubFolders = ""
				For Each Folder As String In SubFoldersArray
					SubFolders = Tools.Path.CombinePath(_SubFolders, Folder, "/"c)
				Next

				LoadListFiles()

			Case Else
				RaiseEvent LinkDoubleClick()
		End Select
	End Sub

	Private Sub ListView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView.KeyDown
		RaiseEvent ListKeyDown(e)
	End Sub

	Private Sub ListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView.SelectedIndexChanged
		' Remembered so that LoadListFiles can reselect the same position after a reload.
		If ListView.SelectedIndices.Count > 0 Then
			_OldSelectedIndex = ListView.SelectedIndices(0)
		End If


		If Me.ListView.SelectedItems.Count <= 0 Then Exit Sub
		Dim FilesMap As ZenleTro.WebSite.SiteMap.FilesMap = CType(Me.ListView.SelectedItems(0).Tag, ZenleTro.WebSite.SiteMap.FilesMap)

		' LinkValueChanged fires on every non-empty selection, with an empty LinkValue for folder
		' and parent entries.
		If FilesMap.FileType = Tools.Enu.FilesMapType.Folder Or FilesMap.FileType = Tools.Enu.FilesMapType.ParentFolder Then
			_LinkValue = ""
		Else
			_LinkValue = FilesMap.FilePath
		End If
		RaiseEvent LinkValueChanged()
	End Sub

	Private Sub CtlDXListFiles_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		Me.ListView.Refresh()
	End Sub

	''' <summary>
	''' Stores the FilesMap in Tag for the other methods; the image index is assigned later by
	''' LoadAllThumbnail.
	''' </summary>
	Private Sub AddItem(FilesMap As ZenleTro.WebSite.SiteMap.FilesMap)
		Dim tmpListViewItem As New ListViewItem(FilesMap.FileName)
		tmpListViewItem.Tag = FilesMap
		ListView.Items.Add(tmpListViewItem)
	End Sub
#End Region

End Class
End Namespace
