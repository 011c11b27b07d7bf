' Two serializable gallery types. GalleryBlock keeps a gallery as parallel lists that share one
' index per image: up to three per-format link lists, an info list and a name list. Add, Update,
' Delete and MoveAt each change every list at the same position, so index i names the same image
' everywhere. The sizes given to the constructors decide which format lists are used; a format
' left as an empty Size is skipped. GalleryImageInfo holds a localized title and comment, the date
' an image was added and its original pixel size.
Namespace WebElement.DataType

    <Serializable()> _
    Public Class GalleryBlock

#Region " Properties "
        ''' <summary>
        ''' ListImage1, ListImage2 and ListImage3 hold one entry per image for Format1, Format2 and
        ''' Format3. Entry i lines up with ListImageName(i) and ListImageInfo(i). Each list is
        ''' created empty on first read.
        ''' </summary>
        Private _ListImage1 As List(Of LinksManager.Link)
        Friend Property ListImage1() As List(Of LinksManager.Link)
            Get
                If _ListImage1 Is Nothing Then _ListImage1 = New List(Of LinksManager.Link)
                Return _ListImage1
            End Get
            Set(ByVal value As List(Of LinksManager.Link))
                _ListImage1 = value
            End Set
        End Property

        Private _ListImage2 As List(Of LinksManager.Link)
        Friend Property ListImage2() As List(Of LinksManager.Link)
            Get
                If _ListImage2 Is Nothing Then _ListImage2 = New List(Of LinksManager.Link)
                Return _ListImage2
            End Get
            Set(ByVal value As List(Of LinksManager.Link))
                _ListImage2 = value
            End Set
        End Property

        Private _ListImage3 As List(Of LinksManager.Link)
        Friend Property ListImage3() As List(Of LinksManager.Link)
            Get
                If _ListImage3 Is Nothing Then _ListImage3 = New List(Of LinksManager.Link)
                Return _ListImage3
            End Get
            Set(ByVal value As List(Of LinksManager.Link))
                _ListImage3 = value
            End Set
        End Property

        Private _ListImageInfo As List(Of GalleryImageInfo)
        Friend Property ListImageInfo() As List(Of GalleryImageInfo)
            Get
                If _ListImageInfo Is Nothing Then _ListImageInfo = New List(Of GalleryImageInfo)
                Return _ListImageInfo
            End Get
            Set(ByVal value As List(Of GalleryImageInfo))
                _ListImageInfo = value
            End Set
        End Property

        ''' <summary>
        ''' The names act as the gallery's uniqueness key. Add refuses a name that is already
        ''' listed, and Update refuses a name held by another entry.
        ''' </summary>
        Private _ListImageName As List(Of String)
        Friend Property ListImageName() As List(Of String)
            Get
                If _ListImageName Is Nothing Then _ListImageName = New List(Of String)
                Return _ListImageName
            End Get
            Set(ByVal value As List(Of String))
                _ListImageName = value
            End Set
        End Property

        ''' <summary>
        ''' A zero Size (IsEmpty) means the format is not used. Add, Update and Delete skip that
        ''' format's list, and the parameterless constructor leaves all three formats empty.
        ''' </summary>
        Private _Format1 As System.Drawing.Size
        Friend Property Format1() As System.Drawing.Size
            Get
                If _Format1.IsEmpty Then _Format1 = Nothing
                Return _Format1
            End Get
            Set(ByVal value As System.Drawing.Size)
                _Format1 = value
            End Set
        End Property

        Private _Format2 As System.Drawing.Size
        Friend Property Format2() As System.Drawing.Size
            Get
                If _Format2.IsEmpty Then _Format2 = Nothing
                Return _Format2
            End Get
            Set(ByVal value As System.Drawing.Size)
                _Format2 = value
            End Set
        End Property

        Private _Format3 As System.Drawing.Size
        Friend Property Format3() As System.Drawing.Size
            Get
                If _Format3.IsEmpty Then _Format3 = Nothing
                Return _Format3
            End Get
            Set(ByVal value As System.Drawing.Size)
                _Format3 = value
            End Set
        End Property

        Private _GalleryForderLink As LinksManager.Link
        Friend Property GalleryForderLink() As LinksManager.Link
            Get
                ' The folder link is built on the first read while no link is assigned. Because of
                ' that, reading the property can create a directory on disk under
                ' GlobalConfiguration.LocalRootPath.
                If _GalleryForderLink Is Nothing Then
                    _GalleryForderLink = New LinksManager.Link
                    ' The relative path is "WEFiles/Image/Gallery/" followed by a new GUID, so
                    ' every gallery that builds its own link gets a separate folder. That relative
                    ' path, not the local one, is stored in the Folder link.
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

#Region " Docteur "

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Formats that are not passed stay empty, so only the listed formats get per-image
        ''' entries.
        ''' </summary>
        Public Sub New(ByVal PFormat1 As Drawing.Size)
            Me.Format1 = PFormat1
        End Sub

        Public Sub New(ByVal PFormat1 As Drawing.Size, ByVal PFormat2 As Drawing.Size)
            Me.Format1 = PFormat1
            Me.Format2 = PFormat2
        End Sub

        Public Sub New(ByVal PFormat1 As Drawing.Size, ByVal PFormat2 As Drawing.Size, ByVal PFormat3 As Drawing.Size)
            Me.Format1 = PFormat1
            Me.Format2 = PFormat2
            Me.Format3 = PFormat3
        End Sub

#End Region

#Region " Public Shared "
        ''' <summary>
        ''' Adds one image. It appends an entry to each format list that has a non-empty format,
        ''' then to the info and name lists, so all lists grow together. It returns the new position
        ''' through the ByRef ID and True, or False if the name is already present.
        ''' </summary>
        Friend Function Add(ByVal FileName As String, ByVal SourceImage As System.Drawing.Image, ByRef ID As Integer, ByVal Culture As String) As Boolean
            ' A duplicate returns False before any list changes and before SourceImage is
            ' disposed, so in that case the caller still owns the image.
            If ListImageName.Contains(FileName) Then Return False

            If Format1.IsEmpty = False Then
                ListImage1.Add(CreateLinkImage(Format1, SourceImage, 1, FileName, True))
            End If

            If Format2.IsEmpty = False Then
                ListImage2.Add(CreateLinkImage(Format2, SourceImage, 2, FileName, True))
            End If

            If Format3.IsEmpty = False Then
                ListImage3.Add(CreateLinkImage(Format3, SourceImage, 3, FileName, True))
            End If

            ' String.Format(FileName, "") replaces a {0} placeholder in the name with nothing. For
            ' example, "sea{0}.jpg" gives the title "sea.jpg". A name with other unbalanced braces
            ' makes String.Format throw a FormatException.
            Dim ImageInfo As New GalleryImageInfo(String.Format(FileName, ""), Now, Culture, SourceImage.Size)
            ListImageInfo.Add(ImageInfo)
            ListImageName.Add(FileName)

            ' The name was just appended and is unique, so IndexOf returns the last index. With
            ' three images already stored, ID becomes 3.
            ID = ListImageName.IndexOf(FileName)

            ' The source image is disposed here. After a successful Add, the caller must not use
            ' it again.
            SourceImage.Dispose()

            Return True
        End Function

        ''' <summary>
        ''' Replaces the image at position ID in every active format list and renames that entry. It
        ''' returns False (boxed as Object) if another entry already uses FileName; otherwise it
        ''' returns True.
        ''' </summary>
        Friend Function Update(ByVal ID As Integer, ByVal SourceImage As System.Drawing.Image, ByVal FileName As String) As Object
            Dim ListImage As New List(Of String)
            ListImage = Serialization.Clone(ListImageName)
            ' Removing position ID before the Contains check leaves out the entry's own current
            ' name. For example, with names ["a","b"], updating ID 0 to "a" passes, but updating
            ' it to "b" returns False.
            ListImage.RemoveAt(ID)
            If ListImage.Contains(FileName) Then Return False

            If Format1.IsEmpty = False Then
                ListImage1(ID) = CreateLinkImage(Format1, SourceImage, 1, FileName, True)
            End If

            If Format2.IsEmpty = False Then
                ListImage2(ID) = CreateLinkImage(Format2, SourceImage, 2, FileName, True)
            End If

            If Format3.IsEmpty = False Then
                ListImage3(ID) = CreateLinkImage(Format3, SourceImage, 3, FileName, True)
            End If

            ' Only the original size and the name change. The info entry's title, date and comment
            ' stay as they were.
            ListImageInfo(ID).OriginalSize = SourceImage.Size
            ListImageName(ID) = FileName
            ' As in Add, the image is disposed only on the success path. The early False return
            ' leaves it with the caller.
            SourceImage.Dispose()
            Return True
        End Function

        Private Function CreateLinkImage(ByVal Format As Drawing.Size, ByVal SourceImage As System.Drawing.Image, ByVal number As Integer, ByVal FileName As String, ByVal WithOutSizeVerification As Boolean) As LinksManager.Link

            Return Nothing

        End Function

        ''' <summary>
        ''' Removes position Id from each active format list and from the info and name lists. This
        ''' keeps the indexes aligned, and every later image moves down by one.
        ''' </summary>
        Friend Sub Delete(ByVal Id As Integer)
            If Format1.IsEmpty = False Then ListImage1.RemoveAt(Id)
            If Format2.IsEmpty = False Then ListImage2.RemoveAt(Id)
            If Format3.IsEmpty = False Then ListImage3.RemoveAt(Id)
            ListImageInfo.RemoveAt(Id)
            ListImageName.RemoveAt(Id)
        End Sub

        ''' <summary>
        ''' Moves one image in every list. The old slot is set to Nothing, the item is inserted at
        ''' FinalIndex, and then the first Nothing is removed. For [A,B,C], moving 0 to 2 gives
        ''' [Nothing,B,A,C] and then [B,A,C]. Moving 2 to 0 gives [C,A,B,Nothing] and then [C,A,B].
        ''' </summary>
        Friend Sub MoveAt(ByVal currentID As Integer, ByVal FinalIndex As Integer)

            Dim l As LinksManager.Link = ListImage1(currentID)
            ListImage1(currentID) = Nothing
            ListImage1.Insert(FinalIndex, l)
            ' Remove(Nothing) drops the first Nothing entry. That entry is the vacated slot only
            ' while no earlier entry in the list is Nothing.
            ListImage1.Remove(Nothing)

            l = ListImage2(currentID)
            ListImage2(currentID) = Nothing
            ListImage2.Insert(FinalIndex, l)
            ListImage2.Remove(Nothing)

            l = ListImage3(currentID)
            ListImage3(currentID) = Nothing
            ListImage3.Insert(FinalIndex, l)
            ListImage3.Remove(Nothing)

            Dim i As GalleryImageInfo = ListImageInfo(currentID)
            ListImageInfo(currentID) = Nothing
            ListImageInfo.Insert(FinalIndex, i)
            ListImageInfo.Remove(Nothing)

            Dim s As String = ListImageName(currentID)
            ListImageName(currentID) = Nothing
            ListImageName.Insert(FinalIndex, s)
            ListImageName.Remove(Nothing)

        End Sub

        ''' <summary>
        ''' The display text comes from the Text resource, not from the gallery's contents.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return My.Resources.Text.WebElement._0019
        End Function

#End Region

    End Class


#Region " GalleryImageInfo "

    ''' <summary>
    ''' Stores data about one gallery image. Title and Comment are LocalizableString values that are
    ''' created empty on first read, so SetValue can be called on them at once.
    ''' </summary>
    <Serializable()> _
    Public Class GalleryImageInfo
        Private _Title As LocalizableString
        Friend Property Title() As LocalizableString
            Get
                If _Title Is Nothing Then _Title = New LocalizableString
                Return _Title
            End Get
            Set(ByVal value As LocalizableString)
                _Title = value
            End Set
        End Property

        Private _AddDate As DateTime
        Friend Property AddDate() As DateTime
            Get
                Return _AddDate
            End Get
            Set(ByVal value As DateTime)
                _AddDate = value
            End Set
        End Property

        Private _Comment As LocalizableString
        Friend Property Comment() As LocalizableString
            Get
                If _Comment Is Nothing Then _Comment = New LocalizableString
                Return _Comment
            End Get
            Set(ByVal value As LocalizableString)
                _Comment = value
            End Set
        End Property

        Private _OriginalSize As System.Drawing.Size
        Friend Property OriginalSize() As System.Drawing.Size
            Get
                Return _OriginalSize
            End Get
            Set(ByVal value As System.Drawing.Size)
                _OriginalSize = value
            End Set
        End Property

        ''' <summary>
        ''' This overload sets only the title for the given culture. AddDate keeps the default
        ''' DateTime, and OriginalSize stays an empty Size.
        ''' </summary>
        Public Sub New(ByVal PTitle As String, ByVal Culture As String)
            Me.Title.SetValue(PTitle, Culture)
        End Sub

        Public Sub New(ByVal PTitle As String, ByVal PAddDate As DateTime, ByVal Culture As String, ByVal POriginalSize As System.Drawing.Size)
            Me.Title.SetValue(PTitle, Culture)
            Me.AddDate = PAddDate
            Me.OriginalSize = POriginalSize
        End Sub

        Public Sub New(ByVal PTitle As String, ByVal PAddDate As DateTime, ByVal PComment As String, ByVal Culture As String, ByVal POriginalSize As System.Drawing.Size)
            Me.Title.SetValue(PTitle, Culture)
            Me.AddDate = PAddDate
            Me.Comment.SetValue(PComment, Culture)
            Me.OriginalSize = POriginalSize
        End Sub

    End Class

#End Region

End Namespace
