' Serializable gallery model that holds a list of image entries and one gallery folder on disk.
' Each nested GalleryImageInfo keeps a link to the stored original picture, up to three links for
' resized copies, page and text data, and an UpdateSize flag. Building an entry from a source
' picture stores the original and sets the flag. Resize then writes the resized copies into the
' gallery folder and clears the flag, so entries are built and added first and Resize runs
' afterwards. Add, Update, Delete and MoveAt only edit the list by index.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Web.UI.Design
Imports DevExpress.Utils
Imports DevExpress.Utils.Design

Namespace WebElement.DataType

    <Serializable()> _
    Public Class GalleryImages

#Region " Properties "
        ''' <summary>
        ''' Within this class, GalleryImageInfo refers to the nested class below, not to the
        ''' namespace-level class of the same name.
        ''' </summary>
        <WebElement.Common.Attributes.ContainsLinks()> _
        Private _Images As List(Of GalleryImageInfo)
        <WebElement.Common.Attributes.EditListOf.IsListOfObject()> _
        Public Property Images() As List(Of GalleryImageInfo)
            Get
                If _Images Is Nothing Then _Images = New List(Of GalleryImageInfo)
                Return _Images
            End Get
            Set(ByVal value As List(Of GalleryImageInfo))
                _Images = value
            End Set
        End Property

        ''' <summary>
        ''' Each size records the Format of the last resize config that Resize applied for that
        ''' slot. Resize skips a slot when its config is Nothing, and that slot's size then stays
        ''' unchanged.
        ''' </summary>
        Friend Property Size1 As System.Drawing.Size
        Friend Property Size2 As System.Drawing.Size
        Friend Property Size3 As System.Drawing.Size

        Private _GalleryForderLink As LinksManager.Link
        Public Property GalleryForderLink() As LinksManager.Link
            Get
                ' The constructor already assigns a folder link, so this lazy branch runs only
                ' after the link has been set to Nothing. When it does run, it creates another
                ' GUID folder on disk.
                If _GalleryForderLink Is Nothing Then
                    _GalleryForderLink = New LinksManager.Link
                    Dim GalleryPath As String = "WEFiles/Image/Gallery/" & Tools.Various.CreateGUID
                    Dim GalleryPathLocal As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, GalleryPath, "/"c)
                    Tools.Common.GlobalConfiguration.WorkingSystem.FolderCreateLocal(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, GalleryPath, "/"c))
                    _GalleryForderLink.UpdateLink(LinksManager.Link.EnuLinkType.Folder, GalleryPath, Nothing)
                End If
                Return _GalleryForderLink
            End Get
            Set(ByVal value As LinksManager.Link)
                _GalleryForderLink = value
            End Set
        End Property

#End Region

#Region " Public Method "
        ''' <summary>
        ''' Every new instance creates a fresh folder "WEFiles/Image/Gallery/&lt;GUID&gt;" under the
        ''' local root. It then stores the relative path as a Folder link, which Resize later uses
        ''' as the target for resized files.
        ''' </summary>
        Public Sub New()
            _GalleryForderLink = New LinksManager.Link
            Dim GalleryPath As String = "WEFiles/Image/Gallery/" & Tools.Various.CreateGUID
            Dim GalleryPathLocal As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, GalleryPath, "/"c)
            Tools.Common.GlobalConfiguration.WorkingSystem.FolderCreateLocal(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, GalleryPath, "/"c))
            _GalleryForderLink.UpdateLink(LinksManager.Link.EnuLinkType.Folder, GalleryPath, Nothing)
        End Sub

        ''' <summary>
        ''' Appends the entry without resizing it. An entry built with the nested constructor has
        ''' UpdateSize set to True, so the next Resize call produces its sized copies.
        ''' </summary>
        Public Sub Add(ByVal Image As GalleryImageInfo)
            Me.Images.Add(Image)
        End Sub

        ''' <summary>
        ''' Replaces the entry at Index. List indexing throws ArgumentOutOfRangeException when Index
        ''' is outside the list.
        ''' </summary>
        Public Sub Update(ByVal Index As Integer, ByVal Image As GalleryImageInfo)
            Me.Images.Item(Index) = Image
        End Sub

        Public Sub Delete(ByVal Index As Integer)
            Me.Images.RemoveAt(Index)
        End Sub

        ''' <summary>
        ''' Uses the same Nothing-placeholder move as GalleryBlock.MoveAt. For [A,B,C], moving 0 to
        ''' 2 gives [B,A,C], because the insert happens before the placeholder is removed.
        ''' </summary>
        Public Sub MoveAt(ByVal OriginIndex As Integer, ByVal DestinationIndex As Integer)
            Dim GalleryImageInfo As GalleryImageInfo = Me.Images.Item(OriginIndex)
            Me.Images.Item(OriginIndex) = Nothing
            Me.Images.Insert(DestinationIndex, GalleryImageInfo)
            Me.Images.Remove(Nothing)
        End Sub

        ''' <summary>
        ''' Writes up to three resized copies of each selected entry into the gallery folder. An
        ''' entry is selected when it is flagged UpdateSize or when ResizeAllPictures is True. Each
        ''' non-Nothing config opens the original through Element, resized by that config, stores
        ''' the result in the matching LinkSize slot, and closes the bitmap.
        ''' </summary>
        Public Sub Resize(ByVal Element As Elements.ElementBase, ByVal ResizeConfig1 As Tools.Picture.PictureResizeConfig, ByVal ResizeConfig2 As Tools.Picture.PictureResizeConfig, ByVal ResizeConfig3 As Tools.Picture.PictureResizeConfig, ByVal ResizeAllPictures As Boolean)
            For Each imageInfo As GalleryImageInfo In Me.Images
                ' Unflagged entries are skipped unless every picture must be resized, for example
                ' after the formats change.
                If imageInfo.UpdateSize = False And ResizeAllPictures = False Then Continue For

                Dim LocalFileLink As String = imageInfo.LinkOrigin.GetIOPath(Nothing)
                ' An entry whose original has no local IO path is skipped and keeps its flag.
                If LocalFileLink Is Nothing OrElse String.IsNullOrEmpty(LocalFileLink) Then Continue For

                ' If the original file is missing, UpdateSize stays True, so a later Resize tries
                ' the entry again.
                If OEIO.File.Exists(LocalFileLink, True, True) = OESuccess.Yes Then
                    Dim LocalFileName As String = Tools.Path.GetFileOrFolderName(imageInfo.LinkOrigin.GetSitePath(Nothing), False)
                    Dim Extension As String = Tools.Path.GetFileExtention(LocalFileLink)
                    ' FilePath keeps a {0} slot between the name and the extension, and
                    ' String.Format fills it with "_1", "_2" or "_3". For example, with name "sea"
                    ' and extension ".jpg", slot 2 becomes "<gallery folder>/sea_2.jpg".
                    Dim FilePath As String = Tools.Path.CombinePath(Me.GalleryForderLink.GetSitePath(Nothing), LocalFileName & "{0}" & Extension, "/"c)

                    If Not ResizeConfig1 Is Nothing Then
                        Me.Size1 = ResizeConfig1.Format
                        Dim B As OBitmap = Element.OpenBitmap(LocalFileLink, ResizeConfig1, "DEFAULT")
                        Me.CreateLinkImage(imageInfo.LinkSize1, B.Bitmap, String.Format(FilePath, "_1"))
                        Element.CloseBitmap(B)
                    End If
                    If Not ResizeConfig2 Is Nothing Then
                        Me.Size2 = ResizeConfig2.Format
                        Dim B As OBitmap = Element.OpenBitmap(LocalFileLink, ResizeConfig2, "DEFAULT")
                        Me.CreateLinkImage(imageInfo.LinkSize2, B.Bitmap, String.Format(FilePath, "_2"))
                        Element.CloseBitmap(B)
                    End If
                    If Not ResizeConfig3 Is Nothing Then
                        Me.Size3 = ResizeConfig3.Format
                        Dim B As OBitmap = Element.OpenBitmap(LocalFileLink, ResizeConfig3, "DEFAULT")
                        Me.CreateLinkImage(imageInfo.LinkSize3, B.Bitmap, String.Format(FilePath, "_3"))
                        Element.CloseBitmap(B)
                    End If
                    ' The flag is cleared only after the file was found and every configured slot
                    ' was written.
                    imageInfo.UpdateSize = False
                End If
            Next
        End Sub

#End Region

#Region " Private "
        ''' <summary>
        ''' Fills Link from the given image at FilePath and does nothing when the image is Nothing.
        ''' When a property is passed ByRef, Visual Basic writes the value back through the property
        ''' setter after the call.
        ''' </summary>
        Private Sub CreateLinkImage(ByRef Link As LinksManager.Link, ByVal ImageFormat As System.Drawing.Image, ByVal FilePath As String)
            If Not ImageFormat Is Nothing Then
                ' DirectCast requires a Bitmap. Any other Image subtype throws an
                ' InvalidCastException here.
                Link.CreateLinkByResX(LinksManager.Link.EnuLinkType.Image, DirectCast(ImageFormat, Bitmap), FilePath, Nothing)
            End If
        End Sub

#Region " GalleryImageInfo "
        ''' <summary>
        ''' One gallery entry. The attributes drive how the property grid and list editor show it.
        ''' LinkOrigin shows as an 80 by 80 picture column, and the Browsable(False) members stay
        ''' hidden from the grid.
        ''' </summary>
        <Serializable()> _
        Public Class GalleryImageInfo
            Private _LinkOrigin As LinksManager.Link
            <Editor(GetType(WebElement.Editors.UITypeLinkFileSkin), GetType(UITypeEditor))> _
            <TypeConverter(GetType(Editors.Converter.TConvLinkFile))> _
            <WebElement.Common.LocalizableNameAtt("_0062_N")> _
            <WebElement.Common.LocalizableDescrAtt("_0062_D")> _
            <WebElement.Common.LocalizableCatAtt("_Att12")> _
            <WebElement.Common.Attributes.EditListOf.ShowColumn(GetType(DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit), 80, 80)> _
            Public Property LinkOrigin() As LinksManager.Link
                Get
                    If _LinkOrigin Is Nothing Then _LinkOrigin = New LinksManager.Link(True)
                    Return _LinkOrigin
                End Get
                Set(ByVal value As LinksManager.Link)
                    _LinkOrigin = value
                End Set
            End Property

            ''' <summary>
            ''' LinkSize1, LinkSize2 and LinkSize3 are created empty on first read and filled by
            ''' Resize. They line up with Size1, Size2 and Size3 of the owning GalleryImages.
            ''' </summary>
            Private _LinkSize1 As LinksManager.Link
            <Browsable(False)> _
            Public Property LinkSize1() As LinksManager.Link
                Get
                    If _LinkSize1 Is Nothing Then _LinkSize1 = New LinksManager.Link
                    Return _LinkSize1
                End Get
                Set(ByVal value As LinksManager.Link)
                    _LinkSize1 = value
                End Set
            End Property

            Private _LinkSize2 As LinksManager.Link
            <Browsable(False)> _
            Public Property LinkSize2() As LinksManager.Link
                Get
                    If _LinkSize2 Is Nothing Then _LinkSize2 = New LinksManager.Link
                    Return _LinkSize2
                End Get
                Set(ByVal value As LinksManager.Link)
                    _LinkSize2 = value
                End Set
            End Property

            Private _LinkSize3 As LinksManager.Link
            <Browsable(False)> _
            Public Property LinkSize3() As LinksManager.Link
                Get
                    If _LinkSize3 Is Nothing Then _LinkSize3 = New LinksManager.Link
                    Return _LinkSize3
                End Get
                Set(ByVal value As LinksManager.Link)
                    _LinkSize3 = value
                End Set
            End Property

            Private _PageLink As LinksManager.Link
            <Editor(GetType(Editors.UITypeLinkPage), GetType(UITypeEditor))> _
            <TypeConverter(GetType(Editors.Converter.TConvLinkFile))> _
            <WebElement.Common.LocalizableNameAtt("_0077_N")> _
            <WebElement.Common.LocalizableDescrAtt("_0077_D")> _
            <WebElement.Common.LocalizableCatAtt("_Att12")> _
            Public Property PageLink() As LinksManager.Link
                Get
                    If _PageLink Is Nothing Then _PageLink = New LinksManager.Link
                    Return _PageLink
                End Get
                Set(ByVal value As LinksManager.Link)
                    _PageLink = value
                End Set
            End Property

            Private _Title As LocalizableString
            <WebElement.Common.LocalizableCatAtt("_Att12")> _
            <WebElement.Common.LocalizableNameAtt("_0063_N")> _
            <WebElement.Common.LocalizableDescrAtt("_0063_D")> _
            <WebElement.Common.Attributes.EditListOf.ShowColumn()> _
            <TypeConverter(GetType(Editors.Converter.TConvLocalizableString))> _
            Public Property Title() As LocalizableString
                Get
                    If _Title Is Nothing Then _Title = New LocalizableString
                    Return _Title
                End Get
                Set(ByVal value As LocalizableString)
                    _Title = value
                End Set
            End Property

            Private _AddDate As DateTime
            <WebElement.Common.LocalizableCatAtt("_Att12")> _
            <WebElement.Common.LocalizableNameAtt("_0065_N")> _
            <WebElement.Common.LocalizableDescrAtt("_0065_D")> _
            <WebElement.Common.Attributes.EditListOf.ShowColumn()> _
            <Editor(GetType(Editors.UITypeHTML), GetType(UITypeEditor))> _
            Public Property AddDate() As DateTime
                Get
                    Return _AddDate
                End Get
                Set(ByVal value As DateTime)
                    _AddDate = value
                End Set
            End Property

            Private _Comment As LocalizableString
            <WebElement.Common.LocalizableCatAtt("_Att12")> _
            <WebElement.Common.LocalizableNameAtt("_0064_N")> _
            <WebElement.Common.LocalizableDescrAtt("_0064_D")> _
            <WebElement.Common.Attributes.EditListOf.ShowColumn()> _
            <TypeConverter(GetType(Editors.Converter.TConvLocalizableString))> _
            Public Property Comment() As LocalizableString
                Get
                    If _Comment Is Nothing Then _Comment = New LocalizableString
                    Return _Comment
                End Get
                Set(ByVal value As LocalizableString)
                    _Comment = value
                End Set
            End Property

            Private _OriginalSize As System.Drawing.Size
            <Browsable(False)> _
            Public Property OriginalSize() As System.Drawing.Size
                Get
                    ' An empty size reads back as the default Size, so an unset original size
                    ' shows as 0 by 0.
                    If _OriginalSize.IsEmpty Then _OriginalSize = Nothing
                    Return _OriginalSize
                End Get
                Set(ByVal value As System.Drawing.Size)
                    _OriginalSize = value
                End Set
            End Property

            ''' <summary>
            ''' True means the sized copies are out of date. The constructor sets it, and Resize
            ''' clears it once the copies have been written.
            ''' </summary>
            Private _UpdateSize As Boolean
            <Browsable(False)> _
            Public Property UpdateSize() As Boolean
                Get
                    Return _UpdateSize
                End Get
                Set(ByVal value As Boolean)
                    _UpdateSize = value
                End Set
            End Property

            ''' <summary>
            ''' A GUID is created on the first read while the value is null or empty. After that the
            ''' same value is returned, so each entry has a stable identifier that is stored with
            ''' it.
            ''' </summary>
            Private _FrmGalleryImagesSerial As String
            <Browsable(False)> _
            Public Property FrmGalleryImagesSerial() As String
                Get
                    If String.IsNullOrEmpty(_FrmGalleryImagesSerial) Then _FrmGalleryImagesSerial = Tools.Various.CreateGUID()
                    Return _FrmGalleryImagesSerial
                End Get
                Set(ByVal value As String)
                    _FrmGalleryImagesSerial = value
                End Set
            End Property

            ''' <summary>
            ''' Builds an entry from a picture file. It sets the title from the file name and
            ''' extension and stamps the current time. It then opens the bitmap, records its pixel
            ''' size, stores it as the origin image in the destination folder, and flags the entry
            ''' for the next Resize.
            ''' </summary>
            Public Sub New(ByVal Element As Elements.ElementBase, ByVal OriginPath As String, ByVal DestinationFolderLink As LinksManager.Link, Optional ByVal Culture As String = Nothing)
                Dim PictureTitle As String = Tools.Path.GetFileOrFolderName(OriginPath, False)
                Tools.Path.InvalideChar(PictureTitle, False)
                Dim CurrentExtension As String = Tools.Path.GetFileExtention(OriginPath)
                ' The title is stored for the given culture. Culture defaults to Nothing when it
                ' is not passed.
                Me.Title.SetValue(PictureTitle & CurrentExtension, Culture)
                Me.AddDate = DateTime.Now

                Dim DestinationFolderLinkPath As String = DestinationFolderLink.GetSitePath(Culture)
                ' The target path joins the destination folder's site path with the file name that
                ' Tools.File.SearchExactFileName returns for this title and extension.
                Dim PathRename As String = Tools.Path.CombinePath(DestinationFolderLinkPath, Tools.File.SearchExactFileName(DestinationFolderLinkPath, Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection, PictureTitle, CurrentExtension), "/"c)

                Dim OB As OBitmap = Element.OpenBitmap(OriginPath, "DEFAULT")
                ' The original size is read before the bitmap is closed. For example, a 1600 by
                ' 1200 picture gives OriginalSize (1600, 1200).
                Me.OriginalSize = New Drawing.Size(OB.Bitmap.Width, OB.Bitmap.Height)
                Me.LinkOrigin.CreateLinkByResX(LinksManager.Link.EnuLinkType.Image, OB.Bitmap, PathRename, Nothing)
                ' Setting the flag makes the next Resize call create this entry's sized copies
                ' even when ResizeAllPictures is False.
                Me.UpdateSize = True
                Element.CloseBitmap(OB)
            End Sub

        End Class
#End Region

#End Region

    End Class

End Namespace
