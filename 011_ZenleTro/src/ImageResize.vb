''' <summary>
''' Builds resized copies of an element's image for one media key, keeping the resulting link and
''' the size reached. BuildImage walks every site path key of the source link. For each key it opens
''' the bitmap, resizes it through GetSize, writes it under a derived name into the shared
''' _ImageLink, and closes the bitmap. GetSize fills a zero width or height in proportion to the
''' source. IsEmpty reports whether BuildImage has created a link yet.
''' </summary>
<Serializable>
Public Class ImageResize

    Private _ElementBase As WebElement.Elements.ElementBase
    Private _MediaKey As String
    Private _ImageLink As WebElement.LinksManager.Link
    ''' <summary>
    ''' Size actually produced by BuildImage; while it equals NewSize, BuildImage returns True
    ''' without rebuilding.
    ''' </summary>
    Private _ImageSize As Size
    Private _NewSize As Size

    Public Sub New(elementBase As WebElement.Elements.ElementBase, mKey As String, newSize As Size)
        _ElementBase = elementBase
        _MediaKey = mKey
        _NewSize = newSize
    End Sub

    Public ReadOnly Property MediaKey As String
        Get
            Return _MediaKey
        End Get
    End Property

    Public ReadOnly Property ImageLink As WebElement.LinksManager.Link
        Get
            Return _ImageLink
        End Get
    End Property

    Public ReadOnly Property ImageSize As Size
        Get
            Return _ImageSize
        End Get
    End Property

    ''' <summary>
    ''' The getter wraps a non-nullable Size, so it always has a value, even when that value is
    ''' Size.Empty.
    ''' </summary>
    Public Property NewSize As Size?
        Get
            Return _NewSize
        End Get
        Set(value As Size?)
            _NewSize = value
        End Set
    End Property

    Public Function IsEmpty() As Boolean
        If _ImageLink Is Nothing Then Return True
        Return False
    End Function

    Public Overloads Function GetSize(originSize As Size) As Size
        Dim value As Size
        If NewSize.HasValue Then
            value = NewSize
        Else
            value = ImageSize
        End If

        'resolve img with proportion
        If value.Width = 0 And value.Height > 0 And Not originSize.IsEmpty Then
            ' Width missing: scale by the height ratio, e.g. origin 400x200 with target 0x100
            ' gives width round(400*0.5)=200, so 200x100.
            value.Width = CInt(Math.Round(originSize.Width * (CSng(value.Height) / originSize.Height), 0))
        ElseIf value.Height = 0 And value.Width > 0 And Not originSize.IsEmpty Then
            ' Mirror case, e.g. origin 400x200 with target 100x0 gives height round(200*0.25)=50.
            ' When both dimensions are zero or the origin is empty, the value is returned
            ' unchanged.
            value.Height = CInt(Math.Round(originSize.Height * (CSng(value.Width) / originSize.Width), 0))
        End If

        Return value
    End Function

    Public Function BuildImage(imageOrigine As WebElement.LinksManager.Link) As Boolean
        Dim oBitmap As zenleTro.OBitmap
        Dim ioPath As String
        Dim xKey As String
        Dim nPath As String

        Try
            'if ImageSize = Newsize then the image has the good size
            If Equals(ImageSize, NewSize) Then Return True

            'Check imageOrigine
            If imageOrigine Is Nothing Then Return False

            'Check newsize
            If Not NewSize.HasValue Then Return False

            'get OrigineImage
            ioPath = _ElementBase.LinkGetIOPath(imageOrigine, "Current")
            ' With no IO path for the current source, there is nothing to resize.
            If String.IsNullOrEmpty(ioPath) Then Return False

            ' GIF sources are refused, and nothing is built.
            If Tools.Picture.ImageFormatByExt(IO.Path.GetExtension(ioPath)).Equals(Drawing.Imaging.ImageFormat.Gif) Then Return False

            'Build Link for resizeImage
            For Each xKey In imageOrigine.GetListSitePath().Keys
                ' Each site path key gets its own resized file, stored under that key in the same
                ' _ImageLink.
                nPath = _ElementBase.LinkGetIOPath(imageOrigine, xKey)
                oBitmap = _ElementBase.OpenBitmap(nPath, "DEFAULT")
                If oBitmap Is Nothing Then Return False

                ' For element ID 12, media key "M" and key "DEFAULT", the suffix is "-12-M"; a
                ' DEFAULT media key or DEFAULT path key adds nothing.
                Dim newName As String = "-" & _ElementBase.ID
                If Not String.Equals(MediaKey, "DEFAULT") Then newName &= "-" & MediaKey
                If Not xKey.Equals("DEFAULT") Then newName &= "-" & xKey

                ' Source "photo.JPG" becomes "WEFiles/Image/WEImage/photo-12-M.jpg", with the
                ' extension lowercased.
                Dim _ImagePath As String = "WEFiles/Image/WEImage/" & IO.Path.GetFileNameWithoutExtension(nPath) & newName & IO.Path.GetExtension(nPath).ToLower

                ' The target is computed from each opened bitmap's own size, so proportional
                ' filling follows that source.
                oBitmap.Resize(GetSize(oBitmap.Bitmap.Size))

                ' Created on the first key only; later keys add their resource to the same link.
                If _ImageLink Is Nothing Then _ImageLink = New WebElement.LinksManager.Link()

                _ElementBase.LinkCreateAutoRessourceByBitmap(_ImageLink, WebElement.LinksManager.Link.EnuLinkType.ElementImage, oBitmap.Bitmap, _ImagePath, xKey)

                _ElementBase.CloseBitmap(oBitmap)

                'Contrôle taille du fichier
                If imageOrigine.GetFilesSize(xKey) < _ImageLink.GetFilesSize(xKey) Then Return False

                ' Reached only when this key's resized file is no larger than its source;
                ' otherwise False returns first. Sizes set by earlier keys then remain.
                _ImageSize = NewSize
            Next

            Return True
        Catch ex As Exception
            ' Any exception is reported and turned into False, so callers see failure only through
            ' the return value.
            OEBug.Capture(ex, True, True, "")
            Return False
        End Try
    End Function

End Class
