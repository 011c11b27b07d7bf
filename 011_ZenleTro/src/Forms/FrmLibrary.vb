' Shows the site's file library as five tabs (image, audio, video, Flash and other), each backed
' by its own list control, in one of two modes. In Navigate mode the user browses, adds, renames,
' deletes and uploads files. In SelectLink mode an editor picks one file, whose path is returned
' through LinkValue and LinkType with DialogResult.Yes. Load arranges the layout for the mode and
' starts a timer, and the timer's tick opens the tabs, so the first folder reads happen after the
' form has appeared. All file operations go through one shared Library object whose queued work is
' exported before the form closes, and _ActiveCtlDXListFiles tells the toolbar commands which list
' to act on.
Imports ZenleTro.WebSite.SiteMap
Imports ZenleTro.Tools
Imports ZenleTro.WebElement.Common.Attributes
Imports ZenleTro.WebSite.UIAction
Imports ZenleTro.Modules


Namespace Forms
Friend NotInheritable Class FrmLibrary


    ''' <summary>
    ''' Chosen by the caller through the ShowDialog overload or the OpenMode property. It decides
    ''' which layout items and tabs are shown and whether a double-click picks a file.
    ''' </summary>
    Public Enum EnuOpenMode As Short
        SelectLink = 0
        Navigate = 1
    End Enum

    ''' <summary>
    ''' Set by the LinkValueChanged handler of whichever list last reported a value. It names the
    ''' tab of the last pick, which may differ from the tab that is open when the dialog closes.
    ''' </summary>
    Private _LinkType As WebElement.LinksManager.Link.EnuLinkType
    Private _LinkValue As String
    ''' <summary>
    ''' The list that toolbar commands, renames, deletes, uploads and view changes act on. It is
    ''' Nothing until a tab is loaded or selected, and IsOpen tests exactly that.
    ''' </summary>
    Private _ActiveCtlDXListFiles As ZenleTro.Controls.CtlListLibrary
    Private _OpenMode As EnuOpenMode
    ''' <summary>
    ''' Read without a null check by AsyncLoad_Tick in SelectLink mode, so the caller must set it
    ''' before showing the form that way. SaveAndExit sets it back to Nothing, so reusing the
    ''' instance needs a new value.
    ''' </summary>
    Private _Config As ZenleTro.WebElement.Common.Attributes.ConfigBiblio
    ''' <summary>
    ''' Queues the adds, renames, deletes and folder creations made in this dialog. Export is called
    ''' on it before a link is saved and again when the form closes.
    ''' </summary>
    Private _Library As New ZenleTro.WebSite.UIAction.Library
    ''' <summary>
    ''' Folder kinds whose list has already had OpenFirstFolder called. Because of this, revisiting
    ''' a tab keeps the folder the user navigated to instead of jumping back to the first folder.
    ''' </summary>
    Private _ListTabSynchro As New List(Of ZenleTro.Controls.CtlListLibrary.EnuFolderName)

    Friend Property Config() As ZenleTro.WebElement.Common.Attributes.ConfigBiblio
        Get
            Return _Config
        End Get
        Set(ByVal value As ZenleTro.WebElement.Common.Attributes.ConfigBiblio)
            _Config = value
        End Set
    End Property

    Friend ReadOnly Property LinkType() As ZenleTro.WebElement.LinksManager.Link.EnuLinkType
        Get
            Return _LinkType
        End Get
    End Property

    ''' <summary>
    ''' ShowDialog(OpenMode) overwrites this value, so the property only matters when the form is
    ''' shown some other way.
    ''' </summary>
    Friend Property OpenMode() As EnuOpenMode
        Get
            Return _OpenMode
        End Get
        Set(ByVal value As EnuOpenMode)
            _OpenMode = value
        End Set
    End Property

    ''' <summary>
    ''' Set by an editor before SelectLink to show the current link; the chosen file after Yes.
    ''' </summary>
    Friend Property LinkValue() As String
        Get
            Return _LinkValue
        End Get
        Set(ByVal value As String)
            _LinkValue = value
        End Set
    End Property

    ''' <summary>
    ''' True when the LinkValue given by the caller is a free URL and not a file of the library.
    ''' </summary>
    Friend Property ExternalUrl As Boolean

    ''' <summary>
    ''' No code in this class sets the active list back to Nothing, so once this returns True it
    ''' stays True for the life of the instance.
    ''' </summary>
    Friend Function IsOpen() As Boolean
        If _ActiveCtlDXListFiles Is Nothing Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Shadows only hides the base method: a call made through a Form-typed reference runs the base
    ''' ShowDialog and keeps whatever OpenMode was set before.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal OpenMode As FrmLibrary.EnuOpenMode) As DialogResult
        _OpenMode = OpenMode
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' If Export fails, the close is cancelled and the form stays open. The synchronisation lists
    ''' of all five controls are cleared either way, even when the close is cancelled.
    ''' </summary>
    Private Sub FrmDXListFiles_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If _Library.Export() = False Then
            e.Cancel = True
        End If
        CtlDXListFilesAudio.TeamClearSynchroList()
        CtlDXListFilesFlash.TeamClearSynchroList()
        CtlDXListFilesImage.TeamClearSynchroList()
        CtlDXListFilesOther.TeamClearSynchroList()
        CtlDXListFilesVideo.TeamClearSynchroList()
    End Sub

    Private Sub FrmFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Navigate hides the same four layout items that SelectLink shows. Upload is allowed only
        ' when an online connection exists and the current user has the site upload right.
        If _OpenMode = EnuOpenMode.Navigate Then
            LayoutControlItem2.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlItem3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlItem4.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlItem5.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            If Common.GlobalConfiguration.ExistOnlineConnection = True AndAlso Common.GlobalConfiguration.CurrentUser.SiteUploadRight = True Then
                BBI_UploadRessource.Enabled = True
            Else
                BBI_UploadRessource.Enabled = False
            End If
        Else
            ' All tabs start disabled in SelectLink mode; AsyncLoad_Tick then enables the pages of
            ' the kinds that _Config marks as active.
            XtraTabPageImage.PageEnabled = False
            XtraTabPageAudio.PageEnabled = False
            XtraTabPageVideo.PageEnabled = False
            XtraTabPageOther.PageEnabled = False
            XtraTabPageFlash.PageEnabled = False
            LayoutControlItem2.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlItem3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlItem4.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlItem5.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            BBI_UploadRessource.Enabled = False
            ' The current link of the caller is shown unless it is a free URL.
            If Not ExternalUrl AndAlso Not String.IsNullOrEmpty(_LinkValue) Then TextEditLinkValue.Text = _LinkValue
        End If
        ' Starting the timer here moves the tab loading out of Load, so it runs on a later tick of
        ' the message loop.
        AsyncLoad.Enabled = True
    End Sub

    Private Sub AsyncLoad_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AsyncLoad.Tick
        ' Disabled first so that the tick runs only once per Load.
        AsyncLoad.Enabled = False
        ' Navigate enables every tab but fills none of them; each list is filled when its tab is
        ' first selected.
        If _OpenMode = EnuOpenMode.Navigate Then
            LoadAllCtlDXListFiles()
        Else
            ' Each Load call below also selects its own tab, so the last active kind in the order
            ' audio, Flash, image, other, video ends up selected. For example, with image and
            ' audio active, audio is loaded first and then image, which leaves the image tab
            ' shown.
            If _Config.ActiveAudio = True Then XtraTabPageAudio.PageEnabled = True
            If _Config.ActiveFlash = True Then XtraTabPageFlash.PageEnabled = True
            If _Config.ActiveImage = True Then XtraTabPageImage.PageEnabled = True
            If _Config.ActiveOther = True Then XtraTabPageOther.PageEnabled = True
            If _Config.ActiveVideo = True Then XtraTabPageVideo.PageEnabled = True
            If _Config.ActiveAudio = True Then LoadCtlDXListFilesAudio()
            If _Config.ActiveFlash = True Then LoadCtlDXListFilesFlash()
            If _Config.ActiveImage = True Then LoadCtlDXListFilesImage()
            If _Config.ActiveOther = True Then LoadCtlDXListFilesOthers()
            If _Config.ActiveVideo = True Then LoadCtlDXListFilesVideo()
        End If

    End Sub

#Region "Gestionnaire Tab Pages"

    ''' <summary>
    ''' Raised whenever a tab is selected, including when a Load method sets SelectedTabPage. That
    ''' re-entry calls the same Load method again, which finds its kind already in _ListTabSynchro
    ''' and its page already selected.
    ''' </summary>
    Private Sub XtraTabControl_SelectedPageChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles XtraTabControl.SelectedPageChanged

        ' Guards against a change event that carries no page.
        If e.Page Is Nothing Then Exit Sub

        ' Matches on the designer names of the pages. A page whose name is not listed leaves the
        ' previous list active, and that list's folder is then shown.
        Select Case e.Page.Name
            Case "XtraTabPageImage"
                _ActiveCtlDXListFiles = CtlDXListFilesImage
                BarButtonAddFile.Caption = My.Resources.Text.Control._0094
                LoadCtlDXListFilesImage()
            Case "XtraTabPageVideo"
                _ActiveCtlDXListFiles = CtlDXListFilesVideo
                BarButtonAddFile.Caption = My.Resources.Text.Control._0095
                LoadCtlDXListFilesVideo()
            Case "XtraTabPageAudio"
                _ActiveCtlDXListFiles = CtlDXListFilesAudio
                BarButtonAddFile.Caption = My.Resources.Text.Control._0096
                LoadCtlDXListFilesAudio()
            Case "XtraTabPageOther"
                _ActiveCtlDXListFiles = CtlDXListFilesOther
                BarButtonAddFile.Caption = My.Resources.Text.Control._0097
                LoadCtlDXListFilesOthers()
            Case "XtraTabPageFlash"
                _ActiveCtlDXListFiles = CtlDXListFilesFlash
                BarButtonAddFile.Caption = My.Resources.Text.Control._0098
                LoadCtlDXListFilesFlash()
        End Select

        ' Makes the folder label follow the newly active list.
        AffectFolderPath(_ActiveCtlDXListFiles.FullFolderName)

    End Sub

    ''' <summary>
    ''' Used only in Navigate mode; it enables the pages without opening any folder.
    ''' </summary>
    Private Sub LoadAllCtlDXListFiles()
        XtraTabPageImage.PageEnabled = True
        XtraTabPageAudio.PageEnabled = True
        XtraTabPageVideo.PageEnabled = True
        XtraTabPageOther.PageEnabled = True
        XtraTabPageFlash.PageEnabled = True
    End Sub

    ''' <summary>
    ''' Every Load method follows the same steps: enable the page, open the first folder only once
    ''' per dialog, select the page, make its list active and set the EraseLink tooltip for that
    ''' kind.
    ''' </summary>
    Private Sub LoadCtlDXListFilesImage()
        XtraTabPageImage.PageEnabled = True
        ' The kind is added after OpenFirstFolder and before the page is selected, so the
        ' re-entrant call made through SelectedPageChanged skips the folder open.
        If _ListTabSynchro.Contains(ZenleTro.Controls.CtlListLibrary.EnuFolderName.Image) = False Then
            CtlDXListFilesImage.OpenFirstFolder(ZenleTro.Controls.CtlListLibrary.EnuFolderName.Image)
            _ListTabSynchro.Add(ZenleTro.Controls.CtlListLibrary.EnuFolderName.Image)
        End If
        XtraTabControl.SelectedTabPage = XtraTabPageImage
        _ActiveCtlDXListFiles = CtlDXListFilesImage
        EraseLink.ToolTip = My.Resources.Text.Control._0201
    End Sub

    Private Sub LoadCtlDXListFilesAudio()
        XtraTabPageAudio.PageEnabled = True
        If _ListTabSynchro.Contains(ZenleTro.Controls.CtlListLibrary.EnuFolderName.Audio) = False Then
            CtlDXListFilesAudio.OpenFirstFolder(ZenleTro.Controls.CtlListLibrary.EnuFolderName.Audio)
            _ListTabSynchro.Add(ZenleTro.Controls.CtlListLibrary.EnuFolderName.Audio)
        End If
        XtraTabControl.SelectedTabPage = XtraTabPageAudio
        _ActiveCtlDXListFiles = CtlDXListFilesAudio
        EraseLink.ToolTip = My.Resources.Text.Control._0202
    End Sub

    Private Sub LoadCtlDXListFilesVideo()
        XtraTabPageVideo.PageEnabled = True
        If _ListTabSynchro.Contains(ZenleTro.Controls.CtlListLibrary.EnuFolderName.Video) = False Then
            CtlDXListFilesVideo.OpenFirstFolder(ZenleTro.Controls.CtlListLibrary.EnuFolderName.Video)
            _ListTabSynchro.Add(ZenleTro.Controls.CtlListLibrary.EnuFolderName.Video)
        End If
        XtraTabControl.SelectedTabPage = XtraTabPageVideo
        _ActiveCtlDXListFiles = CtlDXListFilesVideo
        EraseLink.ToolTip = My.Resources.Text.Control._0203
    End Sub

    Private Sub LoadCtlDXListFilesFlash()
        XtraTabPageFlash.PageEnabled = True
        If _ListTabSynchro.Contains(ZenleTro.Controls.CtlListLibrary.EnuFolderName.Flash) = False Then
            CtlDXListFilesFlash.OpenFirstFolder(ZenleTro.Controls.CtlListLibrary.EnuFolderName.Flash)
            _ListTabSynchro.Add(ZenleTro.Controls.CtlListLibrary.EnuFolderName.Flash)
        End If
        XtraTabControl.SelectedTabPage = XtraTabPageFlash
        _ActiveCtlDXListFiles = CtlDXListFilesFlash
        EraseLink.ToolTip = My.Resources.Text.Control._0204
    End Sub

    Private Sub LoadCtlDXListFilesOthers()
        XtraTabPageImage.PageEnabled = True
        XtraTabPageAudio.PageEnabled = True
        XtraTabPageVideo.PageEnabled = True
        XtraTabPageOther.PageEnabled = True
        XtraTabPageFlash.PageEnabled = True
        If _ListTabSynchro.Contains(ZenleTro.Controls.CtlListLibrary.EnuFolderName.Other) = False Then
            CtlDXListFilesOther.OpenFirstFolder(ZenleTro.Controls.CtlListLibrary.EnuFolderName.Other)
            _ListTabSynchro.Add(ZenleTro.Controls.CtlListLibrary.EnuFolderName.Other)
        End If
        XtraTabControl.SelectedTabPage = XtraTabPageOther
        _ActiveCtlDXListFiles = CtlDXListFilesOther
        EraseLink.ToolTip = My.Resources.Text.Control._0205
    End Sub

#End Region

#Region "Changer le mode de vue"

    Private Sub BarButtonView_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles BarButtonView.Popup
        LoadCheckedView()
    End Sub

    ''' <summary>
    ''' Brings the view menu's check marks in line with the active list's icon size each time the
    ''' menu opens. A size other than the two handled leaves both checks as they were.
    ''' </summary>
    Private Sub LoadCheckedView()
        Select Case _ActiveCtlDXListFiles.SizeIcon
            Case ZenleTro.Controls.CtlListLibrary.EnuSizeIcon.Size128x128
                BarViewLargeIcon.Checked = True
            Case ZenleTro.Controls.CtlListLibrary.EnuSizeIcon.Size48x48
                BarViewSmallIcon.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Checking one size unchecks the other. That fires the other handler, which does nothing
    ''' because its Checked test is False, so the two handlers cannot loop.
    ''' </summary>
    Private Sub BarViewLargeIcon_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarViewLargeIcon.CheckedChanged

        'Affecte la nouvelle taille d'icone
        If BarViewLargeIcon.Checked = True Then
            _ActiveCtlDXListFiles.SizeIcon = ZenleTro.Controls.CtlListLibrary.EnuSizeIcon.Size128x128
            BarViewSmallIcon.Checked = False
        End If
    End Sub

    Private Sub BarViewSmallIcon_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarViewSmallIcon.CheckedChanged
        If BarViewSmallIcon.Checked = True Then
            _ActiveCtlDXListFiles.SizeIcon = ZenleTro.Controls.CtlListLibrary.EnuSizeIcon.Size48x48
            BarViewLargeIcon.Checked = False
        End If
    End Sub

#End Region

#Region "Affectation de la valeur du lien"

    ''' <summary>
    ''' All five lists send their label edits to RenameItem; its Boolean result is not used here.
    ''' </summary>
    Private Sub CtlDXListFilesImage_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles CtlDXListFilesImage.AfterLabelEdit
        RenameItem(sender, e)
    End Sub

    Private Sub CtlDXListFilesFlash_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles CtlDXListFilesFlash.AfterLabelEdit
        RenameItem(sender, e)
    End Sub

    Private Sub CtlDXListFilesVideo_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles CtlDXListFilesVideo.AfterLabelEdit
        RenameItem(sender, e)
    End Sub

    Private Sub CtlDXListFilesOther_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles CtlDXListFilesOther.AfterLabelEdit
        RenameItem(sender, e)
    End Sub

    Private Sub CtlDXListFilesAudio_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles CtlDXListFilesAudio.AfterLabelEdit
        RenameItem(sender, e)
    End Sub

    ''' <summary>
    ''' A double-click saves and closes only in SelectLink mode; in Navigate mode it is ignored
    ''' here.
    ''' </summary>
    Private Sub CtlDXListFilesImage_LinkDoubleClick() Handles CtlDXListFilesImage.LinkDoubleClick
        If _OpenMode = EnuOpenMode.SelectLink Then
            SaveAndExit()
        End If
    End Sub

    Private Sub CtlDXListFilesFlash_LinkDoubleClick() Handles CtlDXListFilesFlash.LinkDoubleClick
        If _OpenMode = EnuOpenMode.SelectLink Then
            SaveAndExit()
        End If
    End Sub

    Private Sub CtlDXListFilesVideo_LinkDoubleClick() Handles CtlDXListFilesVideo.LinkDoubleClick
        If _OpenMode = EnuOpenMode.SelectLink Then
            SaveAndExit()
        End If
    End Sub

    Private Sub CtlDXListFilesOther_LinkDoubleClick() Handles CtlDXListFilesOther.LinkDoubleClick
        If _OpenMode = EnuOpenMode.SelectLink Then
            SaveAndExit()
        End If
    End Sub

    Private Sub CtlDXListFilesAudio_LinkDoubleClick() Handles CtlDXListFilesAudio.LinkDoubleClick
        If _OpenMode = EnuOpenMode.SelectLink Then
            SaveAndExit()
        End If
    End Sub

    ''' <summary>
    ''' Each handler records the link kind of its own tab and copies the control's value into the
    ''' text box. SaveAndExit later reads the text box, not the control.
    ''' </summary>
    Private Sub CtlDXListFilesAudio_LinkValueChanged() Handles CtlDXListFilesAudio.LinkValueChanged
        _LinkType = WebElement.LinksManager.Link.EnuLinkType.BiblioAudio
        TextEditLinkValue.Text = CtlDXListFilesAudio.LinkValue
    End Sub

    Private Sub CtlDXListFilesFlash_LinkValueChanged() Handles CtlDXListFilesFlash.LinkValueChanged
        _LinkType = WebElement.LinksManager.Link.EnuLinkType.BiblioFlash
        TextEditLinkValue.Text = CtlDXListFilesFlash.LinkValue
    End Sub

    Private Sub CtlDXListFilesImage_LinkValueChanged() Handles CtlDXListFilesImage.LinkValueChanged
        _LinkType = WebElement.LinksManager.Link.EnuLinkType.BiblioImage
        TextEditLinkValue.Text = CtlDXListFilesImage.LinkValue
    End Sub

    Private Sub CtlDXListFilesOther_LinkValueChanged() Handles CtlDXListFilesOther.LinkValueChanged
        _LinkType = WebElement.LinksManager.Link.EnuLinkType.BiblioOther
        TextEditLinkValue.Text = CtlDXListFilesOther.LinkValue
    End Sub

    Private Sub CtlDXListFilesVideo_LinkValueChanged() Handles CtlDXListFilesVideo.LinkValueChanged
        _LinkType = WebElement.LinksManager.Link.EnuLinkType.BiblioVideo
        TextEditLinkValue.Text = CtlDXListFilesVideo.LinkValue
    End Sub

#End Region

#Region "Evènement touche clavier"

    ''' <summary>
    ''' All five lists pass key presses to CtlDXListKeyDown, where only Delete has an effect.
    ''' </summary>
    Private Sub CtlDXListFilesAudio_KeyDown(ByVal e As System.Windows.Forms.KeyEventArgs) Handles CtlDXListFilesAudio.ListKeyDown
        CtlDXListKeyDown(e.KeyCode)
    End Sub

    Private Sub CtlDXListFilesFlash_KeyDown(ByVal e As System.Windows.Forms.KeyEventArgs) Handles CtlDXListFilesFlash.ListKeyDown
        CtlDXListKeyDown(e.KeyCode)
    End Sub

    Private Sub CtlDXListFilesImage_KeyDown(ByVal e As System.Windows.Forms.KeyEventArgs) Handles CtlDXListFilesImage.ListKeyDown
        CtlDXListKeyDown(e.KeyCode)
    End Sub

    Private Sub CtlDXListFilesOther_KeyDown(ByVal e As System.Windows.Forms.KeyEventArgs) Handles CtlDXListFilesOther.ListKeyDown
        CtlDXListKeyDown(e.KeyCode)
    End Sub

    Private Sub CtlDXListFilesVideo_KeyDown(ByVal e As System.Windows.Forms.KeyEventArgs) Handles CtlDXListFilesVideo.ListKeyDown
        CtlDXListKeyDown(e.KeyCode)
    End Sub


#End Region

#Region "Affectation de l'URL du dossier courant"

    ''' <summary>
    ''' Each list reports folder changes here, so the label follows navigation inside any tab.
    ''' </summary>
    Private Sub CtlDXListFilesImage_ChangeFolderPath(ByVal FolderPath As String) Handles CtlDXListFilesImage.ChangeFolderPath
        AffectFolderPath(FolderPath)
    End Sub

    Private Sub CtlDXListFilesAudio_ChangeFolderPath(ByVal FolderPath As String) Handles CtlDXListFilesAudio.ChangeFolderPath
        AffectFolderPath(FolderPath)
    End Sub

    Private Sub CtlDXListFilesFlash_ChangeFolderPath(ByVal FolderPath As String) Handles CtlDXListFilesFlash.ChangeFolderPath
        AffectFolderPath(FolderPath)
    End Sub

    Private Sub CtlDXListFilesOther_ChangeFolderPath(ByVal FolderPath As String) Handles CtlDXListFilesOther.ChangeFolderPath
        AffectFolderPath(FolderPath)
    End Sub

    Private Sub CtlDXListFilesVideo_ChangeFolderPath(ByVal FolderPath As String) Handles CtlDXListFilesVideo.ChangeFolderPath
        AffectFolderPath(FolderPath)
    End Sub

    Private Sub AffectFolderPath(ByVal FolderPath As String)

        Label_FolderPath.Text = FolderPath

    End Sub


#End Region

    ''' <summary>
    ''' Closing without setting DialogResult returns Cancel from ShowDialog. FormClosing still
    ''' exports the library and can keep the form open.
    ''' </summary>
    Private Sub ButtonAbord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAbord.Click
        Me.Close()
    End Sub

    Private Sub CtlDXListKeyDown(ByVal KeyCode As System.Windows.Forms.Keys)
        ' Any key other than Delete is ignored.
        Select Case KeyCode
            Case Keys.Delete

                DeleteItem()

        End Select
    End Sub

    Private Sub ButtonSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelect.Click
        SaveAndExit()
    End Sub

    ''' <summary>
    ''' Returns Yes with an empty LinkValue so the caller can clear its link. None of the
    ''' SaveAndExit checks run here, but FormClosing still exports and can cancel the close.
    ''' </summary>
    Private Sub EraseLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EraseLink.Click
        _LinkValue = String.Empty
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub BarButtonDelete_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonDelete.ItemClick
        DeleteItem()
    End Sub

    Private Sub BBI_UploadRessource_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_UploadRessource.ItemClick
        UploadItem()
    End Sub

#Region "Renommer un fichier"

    Private Function RenameItem(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) As Boolean
        ' The edit is cancelled first, so the list never keeps the typed text by itself. On
        ' success the list is reloaded from the library instead, and an empty label simply returns
        ' False.
        e.CancelEdit = True
        If e.Label Is Nothing OrElse String.IsNullOrEmpty(e.Label) Then
            Return False
        End If

        ' The label holds the name without its extension, so the item's extension is appended to
        ' both the old name and the new name.
        Dim SelectedItem As FilesMap = CType(CType(sender, ListView).Items(e.Item).Tag, FilesMap)
        Dim newNameFile As String = e.Label & SelectedItem.Extension
        Dim OldName As String = CType(sender, ListView).Items(e.Item).Text & SelectedItem.Extension
        Dim OldVirtualPath As String = SelectedItem.FilePath
        ' Example: item text "photo" with extension ".jpg" and label "beach" gives "beach.jpg",
        ' joined with "/" onto the active list's folder.
        Dim NewVirtualPath As String = Path.CombinePath(_ActiveCtlDXListFiles.FullFolderName, newNameFile, "/"c)

        ' Confirming an unchanged name ends here and the Library is not called; Exit Function
        ' returns False in that case.
        If OldVirtualPath = NewVirtualPath Then Exit Function

        ' A rename refused by the Library leaves both the item and its FilesMap untouched.
        If _Library.Rename(OldVirtualPath, NewVirtualPath) = False Then
            Exit Function
        End If

        _ActiveCtlDXListFiles.LoadListFiles()

        ' Cuts the old file name off the end of each stored path and appends the new one. For
        ' example, ".../img/photo.jpg" loses its last 9 characters, "photo.jpg", and becomes
        ' ".../img/beach.jpg".
        SelectedItem.FullFilePath = SelectedItem.FullFilePath.Substring(0, SelectedItem.FullFilePath.Length - OldName.Length) & newNameFile
        SelectedItem.FileName = newNameFile
        SelectedItem.FilePath = SelectedItem.FilePath.Substring(0, SelectedItem.FilePath.Length - OldName.Length) & newNameFile

    End Function

#End Region

#Region "Sauvegarde et Fermeture"

    ''' <summary>
    ''' Enregistre le lien et ferme le formulaire
    ''' </summary>
    Private Sub SaveAndExit()

        ' An empty selection shows a critical message and keeps the dialog open.
        If String.IsNullOrEmpty(TextEditLinkValue.Text) Then OEMsgBox(My.Resources.Text.MsgBox._0076, ModMsgBox.MsgBoxType.Critique, "") : Exit Sub

        ' The extension must pass the caller's filter in _Config; otherwise an information message
        ' is shown and nothing is saved.
        If SelectGoodExtension(Path.GetFileExtention(TextEditLinkValue.Text)) = False Then OEMsgBox(My.Resources.Text.MsgBox._0108, ModMsgBox.MsgBoxType.Info, "") : Exit Sub

        ' A failed export leaves the dialog open and nothing stored.
        If _Library.Export() = False Then Exit Sub

        ' Clearing the queued actions after a successful export keeps FormClosing's Export from
        ' running them a second time.
        _Library.ListAction.Clear()

        ' Any result other than OESuccess.Yes counts as a missing file. The export above has
        ' already happened at that point, so only the link assignment is skipped.
        If Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(TextEditLinkValue.Text) <> OESuccess.Yes Then OEMsgBox(My.Resources.Text.MsgBox._0077, ModMsgBox.MsgBoxType.Critique, "") : Exit Sub

        ' LinkValue is set only after every check has passed, so on a failure the caller's value
        ' stays unchanged.
        _LinkValue = TextEditLinkValue.Text

        Select Case CType(XtraTabControl.SelectedTabPage, DevExpress.XtraTab.XtraTabPage).Name
            Case "XtraTabPageAudio"

            Case "XtraTabPageFlash"

            Case "XtraTabPageImage"

            Case "XtraTabPageOther"

            Case "XtraTabPageVideo"

        End Select
        ' Setting DialogResult before Close is what makes ShowDialog return Yes; Close then runs
        ' FormClosing.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        _Config = Nothing
        Me.Close()

    End Sub

    Private Function SelectGoodExtension(selectExtent As String) As Boolean

        ' With no config, or with a null or empty filter, every extension is accepted.
        If _Config IsNot Nothing Then
            If _Config.ExtensionFilter Is Nothing OrElse _Config.ExtensionFilter.Length = 0 Then Return True

            Dim Free As String
            For Each Free In _Config.ExtensionFilter
                ' String.Equals compares ordinally, so a filter entry that differs from the
                ' extension only in letter case does not match.
                If String.Equals(Free, selectExtent) Then
                    Return True
                End If
            Next
            ' The filter has entries but none of them matched.
            Return False
        End If

        Return True

    End Function

#End Region

#Region "Ajouter un fichier"

    Private Sub BarButtonAddFile_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonAddFile.ItemClick

        Dim AddSysFile As New OpenFileDialog

        ' Browsing starts in the user's Documents folder.
        AddSysFile.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

        ' The file filter follows the selected tab; the Other tab uses a fixed resource text
        ' instead of a list built by FilesMap.
        Select Case CType(XtraTabControl.SelectedTabPage, DevExpress.XtraTab.XtraTabPage).Name
            Case "XtraTabPageImage"
                AddSysFile.Filter = FilesMap.GetListExtensionFileDialog(Tools.Enu.FilesMapType.Image)
            Case "XtraTabPageVideo"
                AddSysFile.Filter = FilesMap.GetListExtensionFileDialog(Tools.Enu.FilesMapType.Video)
            Case "XtraTabPageAudio"
                AddSysFile.Filter = FilesMap.GetListExtensionFileDialog(Tools.Enu.FilesMapType.Audio)
            Case "XtraTabPageOther"
                AddSysFile.Filter = My.Resources.Text.Control._0093
            Case "XtraTabPageFlash"
                AddSysFile.Filter = FilesMap.GetListExtensionFileDialog(Tools.Enu.FilesMapType.Flash)
        End Select

        AddSysFile.RestoreDirectory = True
        ' Several files can be added at once; all of them go to the active list's current folder.
        AddSysFile.Multiselect = True

        If AddSysFile.ShowDialog = Windows.Forms.DialogResult.OK Then

            'On ajoute les fichiers dans la bibliothèque
            Dim ExtractFiles As List(Of String) = _Library.Add(AddSysFile.FileNames, _ActiveCtlDXListFiles.FullFolderName)

            ' A nonzero count converts to True.
            If ExtractFiles.Count Then
                Dim ErrorName As String = String.Empty
                Dim Cpt As Integer = 0
                Dim MaxLength As Integer = 0
                ' Caps the listing at 14 names. With 20 entries, MaxLength is 14, names 0 to 13
                ' are appended and "..." is added at index 14; with 14 entries, MaxLength is 13
                ' and all 14 names are listed.
                If ExtractFiles.Count >= 15 Then
                    MaxLength = 14
                Else
                    MaxLength = ExtractFiles.Count - 1
                End If
                For Cpt = 0 To MaxLength
                    If Cpt = 14 Then
                        ErrorName &= "..."
                        Exit For
                    End If
                    ErrorName &= "- " & ExtractFiles(Cpt) & vbCrLf
                Next

                OError.ShowUserError("01 2 2 01", "", "", "")

            End If

            Dim RenameFiles As New List(Of String)

            ' For each file that was accepted, a library path is built under the current folder
            ' and passed to RenameAfterAdd, and the name is then collected for the notice below.
            For Each realPath As String In AddSysFile.FileNames

                If ExtractFiles.Contains(realPath) Then Continue For

                Dim FileName As String = Path.GetFileOrFolderName(realPath, False)
                Dim Extension As String = Path.GetFileExtention(realPath)
                Dim Name As String = FileName
                Dim ControlName As String = Path.CombinePath(_ActiveCtlDXListFiles.FullFolderName, Name, "/"c) & Extension
                Dim RealName As String

                ' Names for which Path.InvalideChar returns Nothing are skipped, so they are
                ' neither passed to RenameAfterAdd nor listed in the notice.
                If Path.InvalideChar(Name, False) Is Nothing Then Continue For

                RealName = Path.CombinePath(_ActiveCtlDXListFiles.FullFolderName, Name, "/"c) & Extension

                _Library.RenameAfterAdd(ControlName, RealName)

                RenameFiles.Add(FileName & Extension)
            Next

            If RenameFiles.Count Then

                Dim Message As String

                ' One collected file gets the singular message; two or more get the plural one,
                ' followed by one "- name" line per file.
                If RenameFiles.Count = 1 Then
                    Message = My.Resources.Text.MsgBox._0109
                Else
                    Message = My.Resources.Text.MsgBox._0110
                End If

                Dim rename As String

                For Each rename In RenameFiles
                    Message &= vbCrLf & "- " & rename
                Next

                OEMsgBox(Message, ModMsgBox.MsgBoxType.Info, My.Resources.Text.MsgBox._0111)
            End If

            'Recharge la liste des fichiers
            _ActiveCtlDXListFiles.LoadListFiles()

            ' After the reload, the first chosen file is selected in the list so the user can see
            ' where it went.
            If AddSysFile.FileNames.Length <= 0 Then Exit Sub

            Dim FileName2 As String = Path.GetFileOrFolderName(AddSysFile.FileNames(0), True)

            ' Clears the existing selection first so that only the new file ends up selected.
            For Each Col As ListViewItem In _ActiveCtlDXListFiles.ListView.SelectedItems
                Col.Selected = False
            Next

            For Each colItem As ListViewItem In _ActiveCtlDXListFiles.ListView.Items
                Dim FM As FilesMap = CType(colItem.Tag, FilesMap)
                ' The comparison is exact and case-sensitive. If no item matches, nothing stays
                ' selected.
                If String.Equals(FM.FileName & FM.Extension, FileName2) Then
                    colItem.Selected = True
                    Exit Sub
                End If
            Next

        End If

    End Sub

    Private Sub BarButtonAddFolder_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonAddFolder.ItemClick


        ' An empty result means no folder was created, and the list is left as it is.
        Dim NewFolderName As String = _Library.FolderCreate(_ActiveCtlDXListFiles.FullFolderName)

        If String.IsNullOrEmpty(NewFolderName) Then Exit Sub

        ' Set before LoadListFiles so that the reload can find the new folder's path; renaming it
        ' later goes through the AfterLabelEdit handlers.
        _ActiveCtlDXListFiles.AutoBeginEditFilePath = Path.CombinePath(_ActiveCtlDXListFiles.FullFolderName, NewFolderName, "/"c)
        _ActiveCtlDXListFiles.LoadListFiles()

    End Sub

#End Region

#Region "Supprimer un fichier"

    Private Sub DeleteItem()
        ' With nothing selected, no confirmation is shown.
        If _ActiveCtlDXListFiles.SelectedItems.Count <= 0 Then Exit Sub

        'Déclaré le message de confirmation
        Dim Message As String

        ' The plural message embeds the selection count between two resource texts.
        If _ActiveCtlDXListFiles.SelectedItems.Count = 1 Then
            'Message au singulier
            Message = My.Resources.Text.MsgBox._0070
        Else
            'Message au pluriel
            Message = My.Resources.Text.MsgBox._0071 & _ActiveCtlDXListFiles.SelectedItems.Count & My.Resources.Text.MsgBox._0072
        End If

        ' The link map is needed only to warn about items that are still used as links. If it is
        ' unavailable, the confirmation says so instead.
        Dim conn As New WebElement.LinksManager.LinksMapConnection(False)
        Dim LinksMapObj As ZenleTro.WebElement.LinksManager.LinksMap = conn.LinksMap

        If conn.LinksMap IsNot Nothing Then
            'Vérifie si certain élément sont utilisé dans des liens 
            Dim PosLink As Integer
            ' Stops at the first selected item that is still linked, so the warning names one path
            ' even when several items are linked. Files are looked up as links; folders are
            ' checked for any link inside them.
            For PosLink = 0 To _ActiveCtlDXListFiles.SelectedItems.Count - 1
                Dim selectedItem As ZenleTro.WebSite.SiteMap.FilesMap = CType(_ActiveCtlDXListFiles.SelectedItems(PosLink).Tag, ZenleTro.WebSite.SiteMap.FilesMap)
                If Path.IsDirectory(selectedItem.FilePath) = False Then
                    Dim MapLink As ZenleTro.WebElement.LinksManager.Link = LinksMapObj.FindLink(selectedItem.FilePath, Nothing, "")
                    If MapLink IsNot Nothing Then
                        Message &= vbCrLf & My.Resources.Text.MsgBox._0073 & " - " & selectedItem.FilePath
                        Exit For
                    End If
                Else
                    If LinksMapObj.FolderExistInLink(selectedItem.FilePath) = True Then
                        Message &= vbCrLf & My.Resources.Text.MsgBox._0073 & " - " & selectedItem.FilePath
                        Exit For
                    End If
                End If
            Next
        Else
            Message &= vbCrLf & My.Resources.Text.Control._0130
        End If

        ' Only an explicit No cancels; any other answer goes on to delete.
        If ModMsgBoxRich.OEMsgBoxRich(ModMsgBoxRich.MsgBoxRichType.ConfirmPlusYesNo, My.Resources.Text.MsgBox._0074, Message, My.Resources.Text.MsgBox._0075, FrmRichMsgBox.EnuRichMsgBoxImageType.Question, "", "", "") = ModMsgBoxRich.MsgBoxRichReturn.No Then Exit Sub

        'Déclare la liste d'erreur
        Dim ListErrors As New List(Of String)
        Dim ListItemCancelDelete As New List(Of ListViewItem)

        'Boucle qui regarde si on peu tous supprimés
        Dim Pos As Integer
        ' Deleted items are collected and removed from the list only after the loop. Removing them
        ' inside the loop would shift the indexes of SelectedItems while it is being walked.
        For Pos = 0 To _ActiveCtlDXListFiles.SelectedItems.Count - 1

            Dim seFileMap As ZenleTro.WebSite.SiteMap.FilesMap = CType(_ActiveCtlDXListFiles.SelectedItems(Pos).Tag, ZenleTro.WebSite.SiteMap.FilesMap)

            ' A failure does not stop the loop; the failed path is kept for one combined report.
            If Not _Library.Delete(seFileMap.FilePath) Then
                ListErrors.Add(seFileMap.FilePath)
            Else
                ListItemCancelDelete.Add(_ActiveCtlDXListFiles.SelectedItems(Pos))
            End If

        Next

        'si la suppression a réussit, on l'affiche pour le client
        Dim ItemDel As ListViewItem
        For Each ItemDel In ListItemCancelDelete
            _ActiveCtlDXListFiles.Items.Remove(ItemDel)
        Next

        ' Uses the same 14-name cap as the add path, and the built text is passed to
        ' ShowUserError.
        If ListErrors.Count Then

            Dim ErrorName As String = String.Empty
            Dim Cpt As Integer = 0
            Dim MaxLength As Integer = 0
            If ListErrors.Count >= 15 Then
                MaxLength = 14
            Else
                MaxLength = ListErrors.Count - 1
            End If

            For Cpt = 0 To MaxLength
                If Cpt = 14 Then
                    ErrorName &= "..."
                    Exit For
                End If
                ErrorName &= "- " & ListErrors.Item(Cpt) & vbCrLf
            Next

            OError.ShowUserError("01 2 2 02", ErrorName, "", "")

        End If

    End Sub

#End Region

#Region "UploadItem"

    Private Sub UploadItem()

        Dim ListFiles As New List(Of String)
        Dim i As Integer = 0

        ' Collects the library path of every selected item; with none selected the upload is not
        ' started.
        For i = 0 To _ActiveCtlDXListFiles.SelectedItems.Count - 1
            Dim sel As ZenleTro.WebSite.SiteMap.FilesMap = CType(_ActiveCtlDXListFiles.SelectedItems(i).Tag, ZenleTro.WebSite.SiteMap.FilesMap)
            ListFiles.Add(sel.FilePath)
        Next

        If ListFiles.Count = 0 Then Exit Sub

        ' Sets the shared upload type before CompleteUpload runs on the list.
        Common.Upload_CurrentType = Enu.TypeUpload.CompleteSelection

        WebSite.UIAction.Upload.CompleteUpload(ListFiles)

    End Sub

#End Region

#Region "Rafraichir"

    Private Sub BarButtonRefresh_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonRefresh.ItemClick

        ' The refresh reloads the list chosen by the selected tab's name, not
        ' _ActiveCtlDXListFiles.
        If XtraTabControl.SelectedTabPage Is Nothing Then Exit Sub

        ' The button stays disabled while the list reloads and is enabled again once LoadListFiles
        ' has returned.
        BarButtonRefresh.Enabled = False

        Select Case CType(XtraTabControl.SelectedTabPage, DevExpress.XtraTab.XtraTabPage).Name
            Case "XtraTabPageImage"
                CtlDXListFilesImage.LoadListFiles()
            Case "XtraTabPageVideo"
                CtlDXListFilesVideo.LoadListFiles()
            Case "XtraTabPageAudio"
                CtlDXListFilesAudio.LoadListFiles()
            Case "XtraTabPageOther"
                CtlDXListFilesOther.LoadListFiles()
            Case "XtraTabPageFlash"
                CtlDXListFilesFlash.LoadListFiles()
        End Select

        BarButtonRefresh.Enabled = True

    End Sub

#End Region

End Class
End Namespace
