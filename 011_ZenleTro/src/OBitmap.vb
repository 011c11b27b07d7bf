' OBitmap holds one GDI+ bitmap together with a load count, the source file's last write time and
' a group name. LoadBitmap reads the whole file into a MemoryStream that stays referenced,
' normalizes the resolution, then either fits the image to a resize config or caps very large
' images. Every geometric operation (Resize, ProportionalResize, ProportionalThumbnail, Crop)
' draws into a new bitmap and swaps it in through ClearBitmap, so later calls always see the
' latest result. Width, Height and Length report 0 while no bitmap is held, for example after a
' failed load.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports Drawing = System.Drawing

Public Class OBitmap
    Implements IDisposable

    Private _Bitmap As Bitmap
    Private _Count As Integer
    Private _LastWriteTime As DateTime
    Private _GroupName As String

    ''' <summary>
    ''' Backing stream for a bitmap loaded from file; GDI+ needs the stream it decoded from to stay
    ''' open while the image is used, so it lives as long as _Bitmap and is released only by
    ''' ClearBitmap.
    ''' </summary>
    Private _MemoryStream As MemoryStream

    Public Sub Dispose() Implements IDisposable.Dispose
        ClearBitmap()
        _Count = Nothing
        _LastWriteTime = Nothing
        _GroupName = Nothing
    End Sub

    ''' <summary>
    ''' Drops the bitmap reference and empties the backing stream. SetLength(0) must come before
    ''' Capacity = 0, because setting a capacity below the current length throws; any exception,
    ''' such as on an already closed stream, is swallowed so clearing never fails.
    ''' </summary>
    Public Sub ClearBitmap()
        _Bitmap = Nothing
        If _MemoryStream IsNot Nothing Then
            Try
                _MemoryStream.Position = 0
                _MemoryStream.SetLength(0)
                _MemoryStream.Capacity = 0
            Catch ex As Exception
            End Try
            _MemoryStream = Nothing
        End If
    End Sub

    Public Sub New()

    End Sub

    Public Sub New(bitmap As Bitmap)
        _Bitmap = bitmap
    End Sub

    ''' <summary>
    ''' Clearing first releases any file-backed stream, so a bitmap assigned from outside never ends
    ''' up paired with an old stream.
    ''' </summary>
    Public Property Bitmap As Bitmap
        Set(value As Bitmap)
            ClearBitmap()
            _Bitmap = value
        End Set
        Get
            Bitmap = _Bitmap
        End Get
    End Property

    ''' <summary>
    ''' Recomputed on every read by encoding the image as BMP into a temporary stream, so each call
    ''' costs a full encode.
    ''' </summary>
    Friend ReadOnly Property Length As Long
        Get
            If _Bitmap Is Nothing Then
                Length = 0
            Else
                Using ms As New MemoryStream
                    _Bitmap.Save(ms, ImageFormat.Bmp)
                    Length = ms.GetBuffer.Length
                End Using
            End If
        End Get
    End Property

    Friend ReadOnly Property LastWriteTime As DateTime
        Get
            LastWriteTime = _LastWriteTime
        End Get
    End Property

    ''' <summary>
    ''' Incremented once per successful LoadBitmap.
    ''' </summary>
    Friend Property Count As Long
        Get
            Count = _Count
        End Get
        Set(value As Long)
            _Count = value
        End Set
    End Property

    Friend Property GroupName As String
        Get
            GroupName = _GroupName
        End Get
        Set(value As String)
            _GroupName = value
        End Set
    End Property

    Public ReadOnly Property Width As Integer
        Get
            If _Bitmap Is Nothing Then
                Width = 0
            Else
                Width = _Bitmap.Width
            End If
        End Get
    End Property

    Public ReadOnly Property Height As Integer
        Get
            If _Bitmap Is Nothing Then
                Height = 0
            Else
                Height = _Bitmap.Height
            End If
        End Get
    End Property

    ''' <summary>
    ''' On success the bitmap, LastWriteTime and Count are updated together; on any exception the
    ''' bitmap is cleared, so Width and Height become 0 while LastWriteTime and Count keep their
    ''' previous values, and the error is reported only when showLoadError is set.
    ''' </summary>
    Friend Sub LoadBitmap(fileInfo As OEIO.FileInfo, resizeConfig As Tools.Picture.PictureResizeConfig, Optional showLoadError As Boolean = True)
        Try
            ClearBitmap()
            ' The file is copied into memory so its handle is closed when this Using block ends,
            ' while the bitmap keeps decoding from _MemoryStream.
            Using reader As New BinaryReader(File.OpenRead(fileInfo.FullName(True, True)))
                _MemoryStream = New MemoryStream
                _MemoryStream.Write(reader.ReadBytes(reader.BaseStream.Length), 0, reader.BaseStream.Length)
                _Bitmap = CType(Bitmap.FromStream(_MemoryStream), Bitmap)
            End Using
            ' Only when both resolutions exceed 96 dpi; a 300 x 72 dpi image keeps its resolution.
            If _Bitmap.VerticalResolution > 96 And _Bitmap.HorizontalResolution > 96 Then
                _Bitmap.SetResolution(96, 96)
            End If
            ' A config whose format already matches the image in both dimensions falls through to
            ' SizeMemoryLimiter, the same as having no config.
            If resizeConfig IsNot Nothing AndAlso (Not _Bitmap.Width = resizeConfig.Format.Width Or Not _Bitmap.Height = resizeConfig.Format.Height) Then
                If resizeConfig.Thumbnail Then
                    ProportionalThumbnail(resizeConfig.Format.Width, resizeConfig.Format.Height, resizeConfig.BackgroundColor, resizeConfig.WithBorder)
                Else
                    ProportionalResize(resizeConfig, resizeConfig.BackgroundColor)
                End If
            Else
                SizeMemoryLimiter()
            End If
            _LastWriteTime = fileInfo.LastWriteTime(True, True)
            _Count += 1
        Catch ex As Exception
            ClearBitmap()
            If showLoadError Then OEBug.Capture(ex, True, True, "Path : " & fileInfo.FullName(True, True))
        End Try
    End Sub

    Private Sub SizeMemoryLimiter()
        If _Bitmap IsNot Nothing Then
            ' Both sides must exceed 1280: a 3000 x 800 image is left untouched, while a 2560 x
            ' 1920 image is fitted into 1280 x 1280.
            If _Bitmap.Size.Width > 1280 And _Bitmap.Size.Height > 1280 Then
                Resize(Tools.Picture.ProportionalSize(_Bitmap.Size, New Size(1280, 1280), Tools.Picture.EnuProportionalMode.Auto))
            End If
        End If
    End Sub

    Public Sub SaveToFile(path As String)
        If _Bitmap IsNot Nothing Then
            Tools.Picture.SaveToFile(_Bitmap, path)
        End If
    End Sub

    ''' <summary>
    ''' Draws the current image at imgSize, placed at the offsets, onto a new canvas of bgSize
    ''' cleared to backColor, then replaces _Bitmap. Canvas sides of zero or less are raised to 1
    ''' because a Bitmap cannot be created with a zero dimension.
    ''' </summary>
    Private Sub Resize(imgSize As Size, bgSize As Size, xOffset As Integer, yOffset As Integer, widthBorder As Boolean, backColor As Drawing.Color)
        If _Bitmap IsNot Nothing Then
            If bgSize.Width <= 0 Then bgSize.Width = 1
            If bgSize.Height <= 0 Then bgSize.Height = 1
            Dim nImage As New Bitmap(bgSize.Width, bgSize.Height)
            Using ngraphic As Graphics = Graphics.FromImage(nImage)
                ngraphic.Clear(backColor)
                ngraphic.CompositingMode = Drawing2D.CompositingMode.SourceOver
                ngraphic.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                ngraphic.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                ngraphic.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                ngraphic.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
                ngraphic.DrawImage(_Bitmap, xOffset, yOffset, imgSize.Width, imgSize.Height)
                If widthBorder Then
                    ' The rectangle is one pixel smaller in each direction, so its right and
                    ' bottom edges stay inside the canvas.
                    ngraphic.DrawRectangle(Pens.Gray, New Rectangle(0, 0, bgSize.Width - 1, bgSize.Height - 1))
                End If
            End Using
            ClearBitmap()
            _Bitmap = nImage
        End If
    End Sub

    Public Sub Resize(imgSize As Size)
        ' The canvas equals the target size and there is no offset, so the image is stretched to
        ' exactly imgSize without keeping its aspect ratio.
        Resize(imgSize, imgSize, 0, 0, False, Color.Transparent)
    End Sub

    ''' <summary>
    ''' Draws in place on the current bitmap, in red 10-pixel bold Arial, so that the text ends 5
    ''' pixels from the right and bottom edges.
    ''' </summary>
    Public Sub DrawWatermark(text As String)
        If _Bitmap IsNot Nothing Then
            Using g As Graphics = Graphics.FromImage(_Bitmap)
                Dim brush As Brush = New SolidBrush(Color.Red)
                Dim drawFont As Font = New Font("Arial", 10, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim stringSize As New SizeF
                stringSize = g.MeasureString(text, drawFont)
                Dim pt As New Point(_Bitmap.Width - (CInt(stringSize.Width) + 5), _Bitmap.Height - (CInt(stringSize.Height) + 5))
                g.DrawString(text, drawFont, brush, pt)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' An empty Format only shows a message and leaves the image unchanged; errors are captured
    ''' rather than thrown.
    ''' </summary>
    Public Sub ProportionalResize(resizeConfig As Tools.Picture.PictureResizeConfig, backColor As Drawing.Color)
        Try
            If _Bitmap Is Nothing Then Exit Sub
            If resizeConfig.Format.IsEmpty Then
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0191, Modules.ModMsgBox.MsgBoxType.Err, "")
                Exit Sub
            End If

            Dim xOffset As Integer = 0
            Dim yOffset As Integer = 0
            If resizeConfig.WithOutSizeVerification Then
                ' With this flag set, an image smaller than the format in either dimension is left
                ' unchanged.
                If _Bitmap.Width < resizeConfig.Format.Width Or _Bitmap.Height < resizeConfig.Format.Height Then Exit Sub
            End If

            Dim imgSize As Size
            Dim bgSize As Size
            Select Case resizeConfig.PriorityResize
                Case Tools.Enu.EnuPriorityImageResize.None
                    ' None mode keeps the canvas at the full format, shrinks the image only if it
                    ' is larger and centres it. For a 400 x 300 image and an 800 x 600 format the
                    ' offsets are 200 and 150; because Integer takes the rounded Double, (801 -
                    ' 400) / 2 = 200.5 gives 200.
                    If _Bitmap.Width > resizeConfig.Format.Width Or _Bitmap.Height > resizeConfig.Format.Height Then
                        imgSize = Tools.Picture.ProportionalSize(_Bitmap.Size, resizeConfig.Format, Tools.Picture.EnuProportionalMode.Auto)
                        If resizeConfig.Format.Height > imgSize.Height Then yOffset = (resizeConfig.Format.Height - imgSize.Height) / 2
                        If resizeConfig.Format.Width > imgSize.Width Then xOffset = (resizeConfig.Format.Width - imgSize.Width) / 2
                    Else
                        If resizeConfig.Format.Height > _Bitmap.Height Then yOffset = (resizeConfig.Format.Height - _Bitmap.Height) / 2
                        If resizeConfig.Format.Width > _Bitmap.Width Then xOffset = (resizeConfig.Format.Width - _Bitmap.Width) / 2
                        imgSize = _Bitmap.Size
                    End If

                    bgSize = New Size(resizeConfig.Format.Width, resizeConfig.Format.Height)
                ' Vertical, Horizontal and Proportionnal make the canvas the size of the image, so
                ' there is no padding and the offsets stay 0.
                Case Tools.Enu.EnuPriorityImageResize.Vertical
                    If _Bitmap.Height > resizeConfig.Format.Height Then
                        imgSize = Tools.Picture.ProportionalSize(_Bitmap.Size, resizeConfig.Format, Tools.Picture.EnuProportionalMode.HPriority)
                    Else
                        imgSize = _Bitmap.Size
                    End If

                    bgSize = New Size(imgSize.Width, imgSize.Height)
                Case Tools.Enu.EnuPriorityImageResize.Horizontal
                    If _Bitmap.Width > resizeConfig.Format.Width Then
                        imgSize = Tools.Picture.ProportionalSize(_Bitmap.Size, resizeConfig.Format, Tools.Picture.EnuProportionalMode.WPriority)
                    Else
                        imgSize = _Bitmap.Size
                    End If

                    bgSize = New Size(imgSize.Width, imgSize.Height)
                Case Tools.Enu.EnuPriorityImageResize.Proportionnal
                    If _Bitmap.Width > resizeConfig.Format.Width Or _Bitmap.Height > resizeConfig.Format.Height Then
                        imgSize = Tools.Picture.ProportionalSize(_Bitmap.Size, resizeConfig.Format, Tools.Picture.EnuProportionalMode.Auto)
                    Else
                        imgSize = _Bitmap.Size
                    End If

                    bgSize = New Size(imgSize.Width, imgSize.Height)
                ' Any other priority value leaves the image unchanged.
                Case Else
                    Exit Sub
            End Select
            Resize(imgSize, bgSize, xOffset, yOffset, resizeConfig.WithBorder, backColor)
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try
    End Sub

    Public Sub ProportionalResize(resizeConfig As Tools.Picture.PictureResizeConfig)
        ProportionalResize(resizeConfig, Color.Transparent)
    End Sub

    ''' <summary>
    ''' Scales the image down only when it is larger than width x height, then pads it centred on a
    ''' canvas of exactly that size. For a 100 x 50 image and a 150 x 150 target the offsets are
    ''' CInt(100 / 2) = 50 vertically and CInt(50 / 2) = 25 horizontally.
    ''' </summary>
    Public Sub ProportionalThumbnail(width As Integer, height As Integer, backColor As Drawing.Color, Optional border As Boolean = True)
        If _Bitmap IsNot Nothing Then
            Dim xOffset As Integer = 0
            Dim yOffset As Integer = 0

            Dim imgSize As Size
            If _Bitmap.Width > width Or _Bitmap.Height > height Then
                imgSize = Tools.Picture.ProportionalSize(_Bitmap.Size, New Size(width, height), Tools.Picture.EnuProportionalMode.Auto)
            Else
                imgSize = _Bitmap.Size
            End If
            If height <> imgSize.Height Then yOffset = CInt((height - imgSize.Height) / 2)
            If width <> imgSize.Width Then xOffset = CInt((width - imgSize.Width) / 2)

            ' The scaling happens here, once; the following Resize draws the thumbnail at its own
            ' size and only adds the padding, background and border.
            Dim bm As Bitmap = CType(_Bitmap.GetThumbnailImage(imgSize.Width, imgSize.Height, Nothing, System.IntPtr.Zero), Bitmap)
            ClearBitmap()
            _Bitmap = bm
            Dim bgSize As Size = New Size(width, height)
            Resize(New Size(imgSize.Width, imgSize.Height), bgSize, xOffset, yOffset, border, backColor)
        End If
    End Sub

    Public Sub ProportionalThumbnail(width As Integer, height As Integer, Optional border As Boolean = True)
        ProportionalThumbnail(width, height, Color.Transparent, border)
    End Sub


    ''' <summary>
    ''' Copies the given source rectangle, in pixels, into a new bitmap of the rectangle's size;
    ''' parts of the rectangle outside the source stay transparent. A zero or negative size makes
    ''' the Bitmap constructor throw, and nothing here catches that.
    ''' </summary>
    Public Sub Crop(cropX As Integer, cropY As Integer, cropWidth As Integer, cropHeight As Integer)
        If _Bitmap IsNot Nothing Then
            Dim rect As Rectangle = New Rectangle(cropX, cropY, cropWidth, cropHeight)
            Dim bmp As Bitmap = New Bitmap(rect.Width, rect.Height)

            Using g As Graphics = Graphics.FromImage(bmp)
                g.DrawImage(_Bitmap, New Rectangle(0, 0, bmp.Width, bmp.Height), rect, GraphicsUnit.Pixel)
            End Using

            ClearBitmap()
            _Bitmap = bmp
        End If
    End Sub
End Class
