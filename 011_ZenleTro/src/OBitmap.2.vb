' Wraps a single GDI+ bitmap that is loaded from a file, optionally fitted to a resize
' configuration, and then scaled, cropped or saved in place. Each transformation draws into a new
' bitmap; ClearBitmap then releases the previous bitmap and the memory stream it was decoded from,
' and the new bitmap is stored. LoadBitmap is the main entry point. It decodes the file, lowers
' the resolution, and then either applies the configuration's thumbnail or proportional resize or
' caps very large images at 1280 pixels. Count, GroupName and LastWriteTime are bookkeeping values
' that Dispose resets along with the image.
Imports OEIO = ZenleTro.IO

Public Class OBitmap
    Implements IDisposable

    Private _Bitmap As Bitmap = Nothing
    Private _Count As Integer

    Private _LastWriteTime As Date
    Private _GroupName As String
    ''' <summary>
    ''' Holds the decoded file bytes for as long as _Bitmap lives, because GDI+ needs the source
    ''' stream of Image.FromStream to stay open while the image is in use.
    ''' </summary>
    Private _MemoryStream As System.IO.MemoryStream

    ''' <summary>
    ''' Releases the stream before the bitmap and nulls both, so calling this twice or on an empty
    ''' instance does nothing.
    ''' </summary>
    Public Sub ClearBitmap()

        If _MemoryStream IsNot Nothing Then
            _MemoryStream.Close()
            _MemoryStream.Dispose()
            _MemoryStream = Nothing
        End If

        If _Bitmap IsNot Nothing Then
            _Bitmap.Dispose()
            _Bitmap = Nothing
        End If
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
        ClearBitmap()

        _Count = 0
        _LastWriteTime = Nothing
        _GroupName = Nothing
    End Sub

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Takes the given bitmap without a backing stream; a later ClearBitmap disposes it, so the
    ''' caller hands over ownership.
    ''' </summary>
    Public Sub New(ByVal Bitmap As Bitmap)
        _Bitmap = Bitmap
    End Sub

    Property Bitmap As Bitmap
        Set(ByVal Value As Bitmap)
            ' Disposes the current bitmap and stream before storing the new value, so a bitmap
            ' read earlier from this property becomes unusable.
            ClearBitmap()
            _Bitmap = Value
        End Set
        Get
            Bitmap = _Bitmap
        End Get
    End Property

    Friend ReadOnly Property Length As Long
        Get
            If _Bitmap Is Nothing Then
                Return 0
            Else
                ' Encodes the bitmap as BMP into a throwaway stream and reports the length of that
                ' stream's underlying buffer, so each read costs a full encode.
                Using MS As New System.IO.MemoryStream
                    _Bitmap.Save(MS, System.Drawing.Imaging.ImageFormat.Bmp)
                    Length = MS.GetBuffer().Length
                End Using
            End If
        End Get
    End Property

    Friend ReadOnly Property LastWriteTime As DateTime
        Get
            LastWriteTime = _LastWriteTime
        End Get

    End Property

    'Compteur de suppression
    Friend Property Count As Long
        Get
            Count = _Count
        End Get
        Set(ByVal Value As Long)
            _Count = Value
        End Set
    End Property

    Friend Property GroupName As String
        Get
            GroupName = _GroupName
        End Get
        Set(ByVal Value As String)
            _GroupName = Value
        End Set
    End Property

    ReadOnly Property Width As Integer
        Get
            If _Bitmap Is Nothing Then
                Return 0
            Else
                Return _Bitmap.Width
            End If
        End Get
    End Property

    ReadOnly Property Height As Integer
        Get
            If _Bitmap Is Nothing Then
                Return 0
            Else
                Return _Bitmap.Height
            End If
        End Get
    End Property

    Friend Sub LoadBitmap(ByVal FileInfo As OEIO.FileInfo, ByVal ResizeConfig As Tools.Picture.PictureResizeConfig)
        'BackColor et PriorityResize ne sont pas modifiables par la fonction LoadBitmap de cette classe.
        Try
            ClearBitmap()

            ' Reads the whole file into memory so the file handle closes when the Using ends,
            ' while the image keeps decoding from _MemoryStream.
            Using BinReader As New System.IO.BinaryReader(System.IO.File.OpenRead(FileInfo.FullName(True, True)))
                _MemoryStream = New System.IO.MemoryStream(BinReader.ReadBytes(BinReader.BaseStream.Length))
                _Bitmap = Image.FromStream(_MemoryStream)
            End Using

            ' Only when both resolutions exceed 96 dpi is the image set to 96 by 96; for example,
            ' 300x300 becomes 96x96, but 300x72 stays unchanged.
            If _Bitmap.VerticalResolution > 96 And _Bitmap.HorizontalResolution > 96 Then
                _Bitmap.SetResolution(96, 96)
            End If

            ' If a configuration is given and the image differs from its Format, the thumbnail or
            ' proportional resize runs and the 1280 cap is skipped; an exact size match or no
            ' configuration falls through to the cap instead.
            If ResizeConfig IsNot Nothing Then
                If _Bitmap.Width <> ResizeConfig.Format.Width Or _Bitmap.Height <> ResizeConfig.Format.Height Then
                    If ResizeConfig.Thumbnail Then
                        ProportionalThumbnail(ResizeConfig.Format.Width, ResizeConfig.Format.Height, ResizeConfig.BackgroundColor, ResizeConfig.WithBorder)
                    Else
                        ProportionalResize(ResizeConfig, ResizeConfig.BackgroundColor)
                    End If
                Else
                    GoTo SizeMemoryLimiter
                End If
            Else
SizeMemoryLimiter:
                SizeMemoryLimiter()
            End If

            ' This line and the counter increment run only after a successful decode. On any
            ' exception, the image is cleared, the failure is reported with the file path, and the
            ' previous LastWriteTime and Count are kept.
            _LastWriteTime = FileInfo.LastWriteTime(True, True)
            _Count += 1
        Catch ex As Exception
            ClearBitmap()
            ZenleTro.OEBug.Capture(ex, True, True, "Chemin du fichier : " & FileInfo.FullName(True, True))
        End Try
    End Sub

    Private Sub SizeMemoryLimiter()
        If _Bitmap Is Nothing Then Exit Sub
        ' The cap applies only when both sides exceed 1280: 4000x3000 is scaled to fit 1280x1280,
        ' while 4000x1000 is left alone.
        If _Bitmap.Size.Width > 1280 And _Bitmap.Size.Height > 1280 Then
            Resize(Tools.Picture.ProportionalSize(_Bitmap.Size, New Size(1280, 1280), Tools.Picture.EnuProportionalMode.Auto))
        End If
    End Sub

    Sub SaveToFile(ByVal Path As String)
        If _Bitmap Is Nothing Then Exit Sub
        ZenleTro.Tools.Picture.SaveToFile(_Bitmap, Path)
    End Sub

    ''' <summary>
    ''' Draws the current image at ImgSize, offset inside a canvas of BgSize filled with BackColor,
    ''' then replaces _Bitmap with the canvas. The optional gray border is drawn one pixel inside
    ''' the right and bottom edges so that it stays visible.
    ''' </summary>
    Private Sub Resize(ByVal ImgSize As Size, ByVal BgSize As Size, ByVal XOffset As Integer, ByVal YOffset As Integer, ByVal WidthBorder As Boolean, ByVal BackColor As Color)
        'Ne génère aucune erreur
        If _Bitmap Is Nothing Then Exit Sub
        ' Only negative sizes are raised to 1; a zero width or height is passed through unchanged.
        If BgSize.Width < 0 Then BgSize.Width = 1
        If BgSize.Height < 0 Then BgSize.Height = 1
        Dim NewBitmap As New Bitmap(BgSize.Width, BgSize.Height)

        Using G As Graphics = Graphics.FromImage(NewBitmap)
            G.Clear(BackColor)

            G.CompositingMode = Drawing2D.CompositingMode.SourceOver
            G.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            G.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            G.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            G.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality

            G.DrawImage(_Bitmap, XOffset, YOffset, ImgSize.Width, ImgSize.Height)


            If WidthBorder Then G.DrawRectangle(Pens.Gray, New Rectangle(0, 0, BgSize.Width - 1, BgSize.Height - 1))
        End Using

        ClearBitmap()
        _Bitmap = NewBitmap

    End Sub

    ''' <summary>
    ''' Stretches to exactly ImgSize without keeping the aspect ratio, on a transparent background.
    ''' </summary>
    Public Sub Resize(ByVal ImgSize As Size)
        Resize(ImgSize, ImgSize, 0, 0, False, Color.Transparent)
    End Sub


    Public Sub ProportionalResize(ByVal ResizeConfig As Tools.Picture.PictureResizeConfig, ByVal BackColor As Color)
        'Ne genère aucune erreur meme avec de grosses images !!!

        Try
            If _Bitmap Is Nothing Then Exit Sub
            If ResizeConfig.Format.IsEmpty Then
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0191, Modules.ModMsgBox.MsgBoxType.Err, "")
                Exit Sub
            End If

            Dim NewImageSize As System.Drawing.Size
            Dim NewBgSize As System.Drawing.Size

            Dim XOffset As Integer = 0
            Dim YOffset As Integer = 0

            ' With this flag set, an image smaller than Format in either dimension is left
            ' untouched.
            If ResizeConfig.WithOutSizeVerification Then
                If _Bitmap.Width < ResizeConfig.Format.Width Or _Bitmap.Height < ResizeConfig.Format.Height Then
                    Exit Sub
                End If
            End If

            Select Case ResizeConfig.PriorityResize
                ' None keeps the canvas at exactly Format and centers the image, which is shrunk
                ' proportionally only if it overflows. Because "/" yields a Double that is rounded
                ' on assignment to Integer, Format width 201 with an image width of 150 gives 51/2
                ' = 25.5, which rounds to an XOffset of 26.
                Case Tools.Enu.EnuPriorityImageResize.None

                    If _Bitmap.Width > ResizeConfig.Format.Width Or _Bitmap.Height > ResizeConfig.Format.Height Then
                        NewImageSize = Tools.Picture.ProportionalSize(_Bitmap.Size, ResizeConfig.Format, Tools.Picture.EnuProportionalMode.Auto)

                        If ResizeConfig.Format.Height > NewImageSize.Height Then YOffset = (ResizeConfig.Format.Height - NewImageSize.Height) / 2
                        If ResizeConfig.Format.Width > NewImageSize.Width Then XOffset = (ResizeConfig.Format.Width - NewImageSize.Width) / 2

                    Else
                        If ResizeConfig.Format.Height > _Bitmap.Height Then YOffset = (ResizeConfig.Format.Height - _Bitmap.Height) / 2
                        If ResizeConfig.Format.Width > _Bitmap.Width Then XOffset = (ResizeConfig.Format.Width - _Bitmap.Width) / 2

                        NewImageSize = _Bitmap.Size
                    End If

                    NewBgSize = New Size(ResizeConfig.Format.Width, ResizeConfig.Format.Height)

                ' Vertical, Horizontal and Proportionnal shrink by height, width or both
                ' respectively, and the canvas equals the new image size, so the offsets stay 0
                ' and no padding appears.
                Case Tools.Enu.EnuPriorityImageResize.Vertical
                    If _Bitmap.Height > ResizeConfig.Format.Height Then
                        NewImageSize = Tools.Picture.ProportionalSize(_Bitmap.Size, ResizeConfig.Format, Tools.Picture.EnuProportionalMode.HPriority)
                    Else
                        NewImageSize = _Bitmap.Size
                    End If

                    NewBgSize = New Size(NewImageSize.Width, NewImageSize.Height)
                Case Tools.Enu.EnuPriorityImageResize.Horizontal
                    If _Bitmap.Width > ResizeConfig.Format.Width Then
                        NewImageSize = Tools.Picture.ProportionalSize(_Bitmap.Size, ResizeConfig.Format, Tools.Picture.EnuProportionalMode.WPriority)
                    Else
                        NewImageSize = _Bitmap.Size
                    End If

                    NewBgSize = New Size(NewImageSize.Width, NewImageSize.Height)
                Case Tools.Enu.EnuPriorityImageResize.Proportionnal
                    If _Bitmap.Width > ResizeConfig.Format.Width Or _Bitmap.Height > ResizeConfig.Format.Height Then
                        NewImageSize = Tools.Picture.ProportionalSize(_Bitmap.Size, ResizeConfig.Format, Tools.Picture.EnuProportionalMode.Auto)
                    Else
                        NewImageSize = _Bitmap.Size
                    End If

                    NewBgSize = New Size(NewImageSize.Width, NewImageSize.Height)
                ' Any other priority value returns without changing the image.
                Case Else
                    Exit Sub
            End Select

            'Effectue la modification de la taille de l'image
            Resize(NewImageSize, NewBgSize, XOffset, YOffset, ResizeConfig.WithBorder, BackColor)

        Catch ex As Exception
            ZenleTro.OEBug.Capture(ex, True, True, "")
        End Try
    End Sub

    Public Sub ProportionalResize(ByVal ResizeConfig As Tools.Picture.PictureResizeConfig)
        ProportionalResize(ResizeConfig, Color.Transparent)
    End Sub

    ''' <summary>
    ''' Shrinks proportionally with GetThumbnailImage first, then pads the result onto a Width by
    ''' Height canvas in BackColor, centered, with a border by default. An image already inside the
    ''' box keeps its size and is only centered.
    ''' </summary>
    Public Sub ProportionalThumbnail(ByVal Width As Integer, ByVal Height As Integer, ByVal BackColor As Color, Optional ByVal Border As Boolean = True)
        If _Bitmap Is Nothing Then Exit Sub
        Dim XOffset As Integer = 0
        Dim YOffset As Integer = 0
        Dim NewImageSize As System.Drawing.Size
        Dim NewBitmap As Bitmap

        If _Bitmap.Width > Width Or _Bitmap.Height > Height Then
            NewImageSize = Tools.Picture.ProportionalSize(_Bitmap.Size, New Size(Width, Height), Tools.Picture.EnuProportionalMode.Auto)
        Else
            NewImageSize = _Bitmap.Size
        End If

        ' Offsets use the same rounding as in ProportionalResize; a 100-pixel-high image in a 150
        ' box gives a YOffset of 25.
        If Height <> NewImageSize.Height Then YOffset = (Height - NewImageSize.Height) / 2
        If Width <> NewImageSize.Width Then XOffset = (Width - NewImageSize.Width) / 2

        ' The thumbnail is stored as _Bitmap before Resize, because Resize always draws from
        ' _Bitmap.
        NewBitmap = _Bitmap.GetThumbnailImage(NewImageSize.Width, NewImageSize.Height, Nothing, IntPtr.Zero)
        ClearBitmap()
        _Bitmap = NewBitmap

        Resize(New Size(NewImageSize.Width, NewImageSize.Height), New Size(Width, Height), XOffset, YOffset, Border, BackColor)
    End Sub

    Public Sub ProportionalThumbnail(ByVal Width As Integer, ByVal Height As Integer, Optional ByVal Border As Boolean = True)
        ProportionalThumbnail(Width, Height, Color.Transparent, Border)
    End Sub

    ''' <summary>
    ''' Copies the selected rectangle at 1:1 pixel scale into a new bitmap of that size; any part of
    ''' the rectangle outside the source is left empty.
    ''' </summary>
    Public Sub Crop(ByVal CropX As Integer, ByVal CropY As Integer, ByVal CropWidth As Integer, ByVal CropHeight As Integer)
        If _Bitmap Is Nothing Then Exit Sub
        Dim SelectionRectangle As Rectangle = New Rectangle(CropX, CropY, CropWidth, CropHeight)
        Dim NewBitmap As Bitmap
        NewBitmap = New Bitmap(SelectionRectangle.Width, SelectionRectangle.Height)

        Using G As Graphics = Graphics.FromImage(NewBitmap)
            G.DrawImage(_Bitmap, New Rectangle(0, 0, NewBitmap.Width, NewBitmap.Height), SelectionRectangle, GraphicsUnit.Pixel)
        End Using

        ClearBitmap()
        _Bitmap = NewBitmap
    End Sub

End Class
