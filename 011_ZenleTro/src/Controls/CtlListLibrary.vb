' A WinForms user control that browses one media library root (image, video, audio, flash or
' other) as a list of folders and files. It reports navigation, selection, renames and drag moves
' to its host through events. OpenFirstFolder picks the root and search pattern and restores a
' saved subfolder. LoadListFiles then fills the ListView from the working system's resource
' listing, tagging each item with its FilesMap, resets the image lists and builds thumbnails one
' item at a time; an interrupted run resumes when the control becomes visible again. The shown
' code moves and renames nothing itself: it raises MoveFiles and AfterLabelEdit for the host to
' act on.
Imports DevExpress.XtraEditors
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports zenleTro.Modules

Namespace Controls
Friend NotInheritable Class CtlListLibrary

#Region " Propriétés "
    Public Enum EnuFolderName
        Image
        Video
        Audio
        Other
        Flash
    End Enum

    Private _LinkValue As String
    Private _FirstFolder As String
    Private _SubFolders As String
    Private _ListFiles As New List(Of String)
    Private _ListFolders As New List(Of String)
    Private _SearchPatern As String

    Private _FolderName As EnuFolderName
    Public Enum EnuSizeIcon
        Size128x128
        Size48x48
    End Enum
    Private _SizeIcon As EnuSizeIcon
    Public Enum EnuModeLoad
        Local
        Syncro
    End Enum
    Private _ListFolderPathSynchro As New List(Of String)
    ''' <summary>
    ''' Position of the last selected item. After each reload the item at this same position is
    ''' selected again, so after entering a folder the item at that index in the new listing is
    ''' selected, whatever it is.
    ''' </summary>
    Private _OldSelectedIndex As Integer
    ''' <summary>
    ''' Path of an item to put into label editing on the next LoadListFiles; it is cleared after
    ''' that load, so it applies once.
    ''' </summary>
    Private _AutoBeginEditFilePath As String
    ''' <summary>
    ''' Set from outside while LoadAllThumbnail is running, since that loop calls
    ''' Application.DoEvents; the loop resets it to False when it stops.
    ''' </summary>
    Private _AbordLoadThumbnail As Boolean
#End Region

#Region " Declaration Events "
    Public Event ListKeyDown(e As System.Windows.Forms.KeyEventArgs)
    Public Event LinkValueChanged()
    Public Event LinkDoubleClick()
    Public Event AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs)
    Public Event ChangeFolderPath(ByVal folderPath As String)
    Public Event MoveFiles(ByVal files As List(Of zenleTro.WebSite.SiteMap.FilesMap), ByVal folderPath As WebSite.SiteMap.FilesMap)
#End Region

#Region " Properties "
    Friend Property AutoBeginEditFilePath As String
        Get
            Return _AutoBeginEditFilePath
        End Get
        Set(value As String)
            _AutoBeginEditFilePath = value
        End Set
    End Property

    Friend ReadOnly Property LinkValue As String
        Get
            Return _LinkValue
        End Get
    End Property

    Friend Property FolderName As zenleTro.Controls.CtlListLibrary.EnuFolderName
        Get
            Return _FolderName
        End Get
        Set(ByVal Value As zenleTro.Controls.CtlListLibrary.EnuFolderName)
            _FolderName = Value
        End Set
    End Property

    Friend ReadOnly Property FullFolderName As String
        Get
            ' Root folder and relative subfolder joined with "/"; this is the path actually listed
            ' by LoadListFiles.
            Return Tools.Path.CombinePath(_FirstFolder, SubFolders, "/"c)
        End Get
    End Property

    Friend Property SubFolders As String
        Get
            ' Nothing is turned into an empty string, so callers and CombinePath always receive a
            ' string.
            If _SubFolders Is Nothing Then _SubFolders = ""
            Return _SubFolders
        End Get
        Set(value As String)
            _SubFolders = value
            ' Every assignment raises ChangeFolderPath, including each intermediate value written
            ' while parent navigation rebuilds the path segment by segment.
            RaiseEvent ChangeFolderPath(FullFolderName)
        End Set
    End Property

    Friend ReadOnly Property SelectedItems As System.Windows.Forms.ListView.SelectedListViewItemCollection
        Get
            ' Only the first selected item is checked: if it is the ".." parent entry it is
            ' deselected before the collection is returned.
            If ListView.SelectedItems.Count > 0 AndAlso CType(ListView.SelectedItems(0).Tag, WebSite.SiteMap.FilesMap).FileType = Tools.Enu.FilesMapType.ParentFolder Then ListView.SelectedItems(0).Selected = False
            Return ListView.SelectedItems
        End Get
    End Property

    Friend ReadOnly Property Items As System.Windows.Forms.ListView.ListViewItemCollection
        Get
            Return ListView.Items
        End Get
    End Property

    Friend Property SizeIcon As EnuSizeIcon
        Get
            Return _SizeIcon
        End Get
        Set(ByVal Value As EnuSizeIcon)
            _SizeIcon = Value
            ' The choice is saved to the application config, which the Load handler reads back on
            ' the next start.
            Tools.Common.ApplicationConfig.LibrarySizeIcon = Value
            ' CreateThumbnail adds each image to both lists together, so an item's ImageIndex
            ' stays valid whichever list is shown.
            Select Case _SizeIcon
                Case EnuSizeIcon.Size128x128
                    ListView.LargeImageList = ICList128x128
                Case EnuSizeIcon.Size48x48
                    ListView.LargeImageList = ICList48x48
            End Select
        End Set
    End Property

    Public Property AbordLoadThumbnail As Boolean
        Get
            Return _AbordLoadThumbnail
        End Get
        Set(value As Boolean)
            _AbordLoadThumbnail = value
        End Set
    End Property

#End Region

    Private Sub CtlListLibrary_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Restores the saved icon size; the cast assumes the stored value is one of the two enum
        ' members, otherwise no image list is assigned.
        _SizeIcon = CType(Tools.Common.ApplicationConfig.LibrarySizeIcon, EnuSizeIcon)
        Select Case _SizeIcon
            Case EnuSizeIcon.Size128x128
                ListView.LargeImageList = ICList128x128
            Case EnuSizeIcon.Size48x48
                ListView.LargeImageList = ICList48x48
        End Select
    End Sub

    Friend Function FunctionReturnMe() As CtlListLibrary
        Return Me
    End Function

#Region " Function "
    Friend Function IsOpen() As Boolean
        ' The control counts as open once OpenFirstFolder has set a root folder.
        If String.IsNullOrEmpty(_FirstFolder) Then
            Return False
        Else
            Return True
        End If

    End Function

    Friend Sub OpenFirstFolder(ByVal folderName As EnuFolderName)
        ' Each case sets the root from the structure path, the wildcard pattern for that file
        ' type, and the subfolder last left for that library, if a global configuration is loaded.
        Me.FolderName = folderName
        Select Case Me.FolderName
            Case EnuFolderName.Image
                _FirstFolder = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Files_Image, "", "")
                _SearchPatern = WebSite.SiteMap.FilesMap.GetListExtensionWidcard(Tools.Enu.FilesMapType.Image)
                If Not Tools.Common.GlobalConfiguration Is Nothing Then
                    SubFolders = Tools.Common.ApplicationConfig.ResumedlibraryFolder(Tools.Common.GlobalConfiguration.LocalRootPath, EnuFolderName.Image)
                End If
            Case EnuFolderName.Video
                _FirstFolder = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Files_Video, "", "")
                _SearchPatern = WebSite.SiteMap.FilesMap.GetListExtensionWidcard(Tools.Enu.FilesMapType.Video)
                If Not Tools.Common.GlobalConfiguration Is Nothing Then
                    SubFolders = Tools.Common.ApplicationConfig.ResumedlibraryFolder(Tools.Common.GlobalConfiguration.LocalRootPath, EnuFolderName.Video)
                End If
            Case EnuFolderName.Audio
                _FirstFolder = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Files_Audio, "", "")
                _SearchPatern = WebSite.SiteMap.FilesMap.GetListExtensionWidcard(Tools.Enu.FilesMapType.Audio)
                If Not Tools.Common.GlobalConfiguration Is Nothing Then
                    SubFolders = Tools.Common.ApplicationConfig.ResumedlibraryFolder(Tools.Common.GlobalConfiguration.LocalRootPath, EnuFolderName.Audio)
                End If
            Case EnuFolderName.Flash
                _FirstFolder = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Files_Flash, "", "")
                _SearchPatern = WebSite.SiteMap.FilesMap.GetListExtensionWidcard(Tools.Enu.FilesMapType.Flash)
                If Not Tools.Common.GlobalConfiguration Is Nothing Then
                    SubFolders = Tools.Common.ApplicationConfig.ResumedlibraryFolder(Tools.Common.GlobalConfiguration.LocalRootPath, EnuFolderName.Flash)
                End If
            Case EnuFolderName.Other
                _FirstFolder = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Files_Other, "", "")
                ' The "other" library lists every file, without an extension filter.
                _SearchPatern = "*.*"
                If Not Tools.Common.GlobalConfiguration Is Nothing Then
                    SubFolders = Tools.Common.ApplicationConfig.ResumedlibraryFolder(Tools.Common.GlobalConfiguration.LocalRootPath, EnuFolderName.Other)
                End If
        End Select
        LoadListFiles()
        ' Raised after the load with the root folder alone, while the SubFolders setter above
        ' already reported the combined path.
        RaiseEvent ChangeFolderPath(_FirstFolder)
    End Sub

    Friend Sub LoadListFiles()

        ListView.Items.Clear()

        ' Same value as FullFolderName, computed from the root and the normalized subfolder.
        Dim searchPath As String = Tools.Path.CombinePath(_FirstFolder, SubFolders, "/"c)
        'Chargement de la liste
        Dim map As WebSite.SiteMap.FilesMap = Tools.Common.GlobalConfiguration.WorkingSystem.RessourceListing(searchPath, _SearchPatern)
        ' The ".." entry is added before the listing is checked, so it stays even when the listing
        ' fails and the user can still go back. Its FilePath is the root; the upward path is
        ' computed from _SubFolders on double-click.
        If Not String.IsNullOrEmpty(_SubFolders) Then
            'On ajoute pour le retour
            Dim filesMap As New WebSite.SiteMap.FilesMap
            filesMap.FileType = Tools.Enu.FilesMapType.ParentFolder
            filesMap.FileName = My.Resources.Text.Control._0033 '".." Retour dossier parent"
            filesMap.FilePath = _FirstFolder
            AddItem(filesMap)
        End If


        ' A failed listing shows an error and stops here, so no folders, files or thumbnails are
        ' loaded.
        If map Is Nothing Then
            OError.ShowUserError("01 4 1 20", searchPath, "", "")
            Return
        End If

        'On ajoute les répértoires.
        For Each filesMap As WebSite.SiteMap.FilesMap In map.CollFolder
            AddItem(filesMap)
        Next

        'on charge les fichiers
        For Each filesMap As WebSite.SiteMap.FilesMap In map.CollFile
            ' Files ending in ".upd" are hidden; the comparison is case-sensitive, so ".UPD" would
            ' still be listed.
            If Not String.Equals(filesMap.Extension, ".upd") Then AddItem(filesMap)
        Next

        'On finalise
        ListView.Refresh()
        Dim item As ListViewItem
        ' Selection is restored only if the index still exists: with 5 items and a stored index of
        ' 7 nothing is selected.
        If ListView.Items.Count - 1 >= _OldSelectedIndex Then
            item = ListView.Items.Item(_OldSelectedIndex)

            If Not item Is Nothing Then
                item.Selected = True
                With item
                    .EnsureVisible()
                    .Focused = True
                End With
            End If
        End If

        If Not String.IsNullOrEmpty(_AutoBeginEditFilePath) Then
            For Each listItem As ListViewItem In ListView.Items
                Dim filesMap As WebSite.SiteMap.FilesMap = CType(listItem.Tag, WebSite.SiteMap.FilesMap)
                ' The target is matched on the trimmed path, and the parent entry is excluded
                ' because its FilePath is the root.
                If filesMap.FileType <> Tools.Enu.FilesMapType.ParentFolder AndAlso filesMap.FilePath = _AutoBeginEditFilePath.Trim Then
                    listItem.EnsureVisible()
                    listItem.BeginEdit()
                End If
            Next
            _AutoBeginEditFilePath = String.Empty
        End If

        'On charge les miniatures
        Call ClearOldThumbnail()
        Call LoadAllThumbnail()
    End Sub

    Friend Sub ClearOldThumbnail()
        ' Resets the image lists to their base icons. CreateThumbnail returns fixed indices 0 to 4
        ' for folder, parent, video, audio and flash, so the base lists must keep those icons at
        ' those positions.
        _LoadThumbnailComplete = False
        ICList128x128.Images.Clear()
        ICList48x48.Images.Clear()
        For Each img As Image In ICList128x128Base.Images
            ICList128x128.Images.Add(img)
        Next
        For Each img As Image In ICList48x48Base.Images
            ICList48x48.Images.Add(img)
        Next
    End Sub

#Region " Synchronisation "
    Friend Sub TeamClearSynchroList()
        _ListFolderPathSynchro.Clear()
    End Sub

#End Region
#End Region

#Region " Thumbnail management "
    ''' <summary>
    ''' Returns the ImageIndex for an item. Images get new thumbnails of 128 and 48 pixels, other
    ''' media types use fixed base icons, and any other file uses the shell's default icon, cached
    ''' by FilePath. -1 means no image was produced.
    ''' </summary>
    Private Function CreateThumbnail(ByVal filesMap As WebSite.SiteMap.FilesMap) As Integer
        Dim bmp48 As OBitmap = Nothing
        Dim bmp128 As OBitmap = Nothing
        Select Case filesMap.FileType
            Case Tools.Enu.FilesMapType.Image
                bmp128 = Tools.Picture.OpenBitmap2(filesMap.FullFilePath, New Tools.Picture.PictureResizeConfig(
                         New Size(128, 128), True, True), "BiblioImageThumb128", "ALL", True)
                ' Returning -1 leaves the item without an image, so a later LoadAllThumbnail run
                ' tries it again. Nothing has been added to either list yet, which keeps the two
                ' lists aligned.
                If bmp128 Is Nothing Then
                    ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0215, filesMap.FileName), ModMsgBox.MsgBoxType.Err, "")
                    bmp128 = New OBitmap(My.Resources.Image.Common.NullBitmap)
                    Return -1
                End If

                bmp48 = Tools.Picture.OpenBitmap2(filesMap.FullFilePath, New Tools.Picture.PictureResizeConfig(
                         New Size(48, 48), True, True), "BiblioImageThumb48", "ALL", True)
                If bmp48 Is Nothing Then
                    ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0215, filesMap.FileName), ModMsgBox.MsgBoxType.Err, "")
                    bmp48 = New OBitmap(My.Resources.Image.Common.NullBitmap)
                    Return -1
                End If

                ' Both lists receive one image under the same key, so the index taken from the 128
                ' list also fits the 48 list.
                ICList128x128.Images.Add(filesMap.FilePath, bmp128.Bitmap)
                ICList48x48.Images.Add(filesMap.FilePath, bmp48.Bitmap)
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
                ' A file whose path is already a key in both lists reuses its existing image
                ' instead of adding a duplicate.
                If ICList48x48.Images(filesMap.FilePath) Is Nothing OrElse ICList128x128.Images(filesMap.FilePath) Is Nothing Then

                    Try
                        ' If the shell icon cannot be read or resized, a blank bitmap is used
                        ' instead, so the list still gains an entry and the indices stay paired.
                        bmp128 = New OBitmap(ShellAPIIcone.GetDefaultIcon(filesMap.FullFilePath, ShellAPIIcone.IconSize.LargeIcon).ToBitmap)
                        bmp128.ProportionalThumbnail(128, 128, True)

                    Catch ex As Exception
                        bmp128 = New OBitmap(New Bitmap(128, 128))
                    End Try
                    ICList128x128.Images.Add(filesMap.FilePath, (bmp128).Bitmap)
                    Try
                        bmp48 = New OBitmap(ShellAPIIcone.GetDefaultIcon(filesMap.FullFilePath, ShellAPIIcone.IconSize.LargeIcon).ToBitmap)
                        bmp48.ProportionalThumbnail(48, 48, True)

                    Catch ex As Exception
                        bmp48 = New OBitmap(New Bitmap(148, 148))
                    End Try
                    ICList48x48.Images.Add(filesMap.FilePath, (bmp48).Bitmap)
                    Return ICList128x128.Images.Count - 1
                Else
                    Return ICList48x48.Images.IndexOfKey(filesMap.FilePath)
                End If
        End Select
    End Function

    Private _LoadThumbnailComplete As Boolean
    Private _LoadThumbnailInProgress As Boolean

    Private Sub LoadAllThumbnail()
        Try
            _LoadThumbnailInProgress = True
            _AbordLoadThumbnail = False
            _LoadThumbnailComplete = False
            For Each item As ListViewItem In ListView.Items
                ' Items that already have an image are skipped, so a resumed run continues where
                ' an aborted one stopped.
                If item.ImageIndex > -1 Then Continue For
                item.ImageIndex = CreateThumbnail(CType(item.Tag, WebSite.SiteMap.FilesMap))
                ListView.Update()
                ' DoEvents keeps the UI responsive and lets other code set AbordLoadThumbnail. It
                ' can also raise VisibleChanged, which _LoadThumbnailInProgress keeps from
                ' starting a second run.
                Application.DoEvents()
                ' On abort, _LoadThumbnailComplete stays False, so the next VisibleChanged resumes
                ' the run.
                If AbordLoadThumbnail Then
                    _AbordLoadThumbnail = False
                    Exit Sub
                End If
            Next
            _LoadThumbnailComplete = True
        Finally
            _LoadThumbnailInProgress = False
        End Try
    End Sub

#End Region

    Private Sub CtlListLibrary_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Resumes thumbnail loading only when a previous run did not finish, none is running, the
        ' control is shown, and there are items.
        If Not _LoadThumbnailComplete And Not _LoadThumbnailInProgress And Me.Visible And ListView.Items.Count > 0 Then LoadAllThumbnail()
    End Sub

    Private Sub ListView_AfterLabelEdit(sender As Object, e As System.Windows.Forms.LabelEditEventArgs) Handles ListView.AfterLabelEdit
        RaiseEvent AfterLabelEdit(sender, e)
    End Sub

    Private Sub ListView_DoubleClick(sender As Object, e As System.EventArgs) Handles ListView.DoubleClick
        If ListView.SelectedItems.Count > 0 Then
            Dim tmp As WebSite.SiteMap.FilesMap = DirectCast(ListView.SelectedItems.Item(0).Tag, WebSite.SiteMap.FilesMap)
            Select Case tmp.FileType
                Case Tools.Enu.FilesMapType.Folder
                    ' Entering a folder appends its name to the relative path, then reloads.
                    SubFolders = Tools.Path.CombinePath(_SubFolders, tmp.FileName, "/"c)
                    LoadListFiles()
                Case Tools.Enu.FilesMapType.ParentFolder
                    ' Going up drops the last segment: "a/b/c" splits into three parts, the ReDim
                    ' keeps "a" and "b", and the path is rebuilt as "a/b". With "a" alone, the
                    ' array becomes empty and SubFolders stays "".
                    Dim aTmp As String() = Tools.Path.SlashConverter(_SubFolders, "/"c).Split("/"c)
                    ReDim Preserve aTmp(aTmp.Length - 2)
                    SubFolders = ""
                    For Each value As String In aTmp
                        SubFolders = Tools.Path.CombinePath(_SubFolders, value, "/"c)
                    Next
                    LoadListFiles()
                Case Else
                    ' For any other file the host decides what to do, usually by reading
                    ' LinkValue.
                    RaiseEvent LinkDoubleClick()
            End Select
        End If
    End Sub

    Private Sub ListView_KeyDown(sender As Object, e As KeyEventArgs) Handles ListView.KeyDown
        RaiseEvent ListKeyDown(e)
    End Sub

    Private Sub ListView_MouseDown(sender As Object, e As MouseEventArgs) Handles ListView.MouseDown
        ' A mouse press runs the selection logic again, so clicking an item that is already
        ' selected still raises LinkValueChanged.
        ListView_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub ListView_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListView.SelectedIndexChanged

        If ListView.SelectedIndices.Count > 0 Then _OldSelectedIndex = ListView.SelectedIndices(0)

        If ListView.SelectedItems.Count > 0 Then

            Dim filesMap As WebSite.SiteMap.FilesMap = CType(ListView.SelectedItems.Item(0).Tag, WebSite.SiteMap.FilesMap)
            ' Folders and the parent entry clear LinkValue; only files expose a path.
            If filesMap.FileType = Tools.Enu.FilesMapType.Folder Or filesMap.FileType = Tools.Enu.FilesMapType.ParentFolder Then
                _LinkValue = ""
            Else
                _LinkValue = filesMap.FilePath
            End If
            RaiseEvent LinkValueChanged()
        End If
    End Sub

    Private Sub CtlDXListFiles_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ListView.Refresh()
    End Sub

    Private Sub AddItem(ByVal filesMap As WebSite.SiteMap.FilesMap)
        ' ImageIndex is left at its default of -1, which marks the item for LoadAllThumbnail.
        Dim i As New ListViewItem(filesMap.FileName)
        With i
            .Tag = filesMap
        End With
        ListView.Items.Add(i)
    End Sub

    Friend Sub SelectFile(ByVal fileName As String)

        ListView.SelectedItems.Clear()
        For Each Item As ListViewItem In ListView.Items
            ' The item text is compared with what OEIO.Path.GetFileNameWithoutExtension returns
            ' for the given name; the first match is selected, focused and scrolled into view.
            If Item.Text.Equals(OEIO.Path.GetFileNameWithoutExtension(fileName, True, True)) Then
                Item.Selected = True
                ListView.FocusedItem = Item
                Item.EnsureVisible()
                ListView.Focus()
                Exit For
            End If
        Next
    End Sub

    Private Sub ListView_ItemDrag(sender As Object, e As System.Windows.Forms.ItemDragEventArgs) Handles ListView.ItemDrag
        ' The selected item collection itself is the drag data; the drag and drop handlers below
        ' check for this type.
        ListView.DoDragDrop(ListView.SelectedItems, DragDropEffects.Move)
    End Sub

    Private Sub ListView_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles ListView.DragOver
        If e.Data.GetDataPresent(GetType(System.Windows.Forms.ListView.SelectedListViewItemCollection)) Then

            Dim TargetItem As ListViewItem = Me.ListView.HitTest(Me.ListView.PointToClient(New Point(e.X, e.Y))).Item
            If Not TargetItem Is Nothing Then
                Dim targetFileType As Tools.Enu.FilesMapType = CType(TargetItem.Tag, WebSite.SiteMap.FilesMap).FileType
                ' A drop is allowed only onto a folder or the parent entry; over blank space the
                ' effect is left unchanged.
                If targetFileType = Tools.Enu.FilesMapType.Folder OrElse targetFileType = Tools.Enu.FilesMapType.ParentFolder Then
                    e.Effect = DragDropEffects.Move
                Else
                    e.Effect = DragDropEffects.None
                End If
            End If
        End If
    End Sub

    Private Sub ListView_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles ListView.DragEnter
        ' On entry, only the type of the dragged data is checked, and only when the pointer is
        ' over an item; DragOver then checks the target type.
        Dim TargetItem As ListViewItem = Me.ListView.HitTest(Me.ListView.PointToClient(New Point(e.X, e.Y))).Item
        If Not TargetItem Is Nothing Then
            If e.Data.GetDataPresent(GetType(System.Windows.Forms.ListView.SelectedListViewItemCollection)) Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub

    Private Sub ListView_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles ListView.DragDrop
        If e.Data.GetDataPresent(GetType(System.Windows.Forms.ListView.SelectedListViewItemCollection)) Then
            Dim TargetItem As ListViewItem = Me.ListView.HitTest(Me.ListView.PointToClient(New Point(e.X, e.Y))).Item
            If Not TargetItem Is Nothing Then
                Dim targetFilesMap As WebSite.SiteMap.FilesMap = CType(TargetItem.Tag, WebSite.SiteMap.FilesMap)
                Dim listItems As System.Windows.Forms.ListView.SelectedListViewItemCollection = CType(e.Data.GetData(GetType(System.Windows.Forms.ListView.SelectedListViewItemCollection)), System.Windows.Forms.ListView.SelectedListViewItemCollection)

                Dim filesMaps As New List(Of WebSite.SiteMap.FilesMap)
                For Each Item As Object In listItems
                    Dim filesMap As WebSite.SiteMap.FilesMap = CType(Item.Tag, WebSite.SiteMap.FilesMap)
                    ' The parent entry and the drop target itself are removed from the moved set,
                    ' so a folder is never moved into itself.
                    If filesMap.FileType <> Tools.Enu.FilesMapType.ParentFolder AndAlso Not targetFilesMap.FilePath.Equals(filesMap.FilePath) Then
                        filesMaps.Add(filesMap)
                    End If
                Next
                If filesMaps.Count = 0 Then Exit Sub
                Select Case targetFilesMap.FileType
                    Case Tools.Enu.FilesMapType.Folder, Tools.Enu.FilesMapType.ParentFolder
                        ' Nothing is moved here; the host receives the files and the target
                        ' FilesMap and performs the move.
                        RaiseEvent MoveFiles(filesMaps, targetFilesMap)
                End Select
            End If
        End If
    End Sub
End Class
End Namespace
