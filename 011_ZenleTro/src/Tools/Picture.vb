' Picture keeps loaded images in a shared three-level cache and offers helpers to save, convert,
' size and compare bitmaps. The cache is keyed by element ID, then by group name, then by file
' path. All OpenBitmap2 overloads lead to the first one, which fills the cache and reloads stale
' entries. The CloseBitmap overloads and CloseAllBitmap dispose entries and remove them from that
' same cache. When no element is given, both sides use the "ALL" bucket, so opening and closing
' without an element stay matched.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Imports DevExpress.XtraEditors
Imports zenleTro.WebSite.SiteMap
Imports zenleTro.WebElement

Namespace Tools
Public Class Picture

   ''' <summary>
   ''' Compare uses the C runtime's memcmp to test two locked pixel buffers byte for byte.
   ''' </summary>
   <DllImport("msvcrt.dll", EntryPoint:="memcmp", CallingConvention:=CallingConvention.Cdecl)>
   Private Shared Function memcmp(ByVal b1 As IntPtr, ByVal b2 As IntPtr, ByVal count As UIntPtr) As Integer
   End Function

   ''' <summary>
   ''' The outer key is the element ID or "ALL", and the middle key is the group name. The inner key
   ''' is the file path, prefixed with "width_height_" when a resize config is given.
   ''' </summary>
   Friend Shared OBitmapCache As New Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, OBitmap)))

   ''' <summary>
   ''' Returns Nothing for an empty path, an invalid or missing file, or a load that produced no
   ''' bitmap. Otherwise it returns the cached instance, so repeated calls with the same key share
   ''' one OBitmap.
   ''' </summary>
   Friend Shared Function OpenBitmap2(filePath As String, resizeConfig As PictureResizeConfig, Optional groupName As String = "DEFAULT", Optional element As String = "ALL", Optional showLoadError As Boolean = True) As OBitmap
      If String.IsNullOrEmpty(filePath) Then Return Nothing
      Dim infosImgFile As New OEIO.FileInfo(filePath)
      If Not infosImgFile.IsValide = OESuccess.Yes Then Return Nothing
      If Not infosImgFile.Exists = True Then Return Nothing

      Dim dicElement As Dictionary(Of String, Dictionary(Of String, OBitmap)) = Nothing
      Dim dicImg As Dictionary(Of String, OBitmap) = Nothing
      ' Missing element and group levels are created on demand, so later lookups and closes find
      ' them.
      If Not OBitmapCache.TryGetValue(element, dicElement) Then
         dicElement = New Dictionary(Of String, Dictionary(Of String, OBitmap))
         OBitmapCache.Add(element, dicElement)
      End If
      If Not dicElement.TryGetValue(groupName, dicImg) Then
         dicImg = New Dictionary(Of String, OBitmap)
         dicElement.Add(groupName, dicImg)
      End If

      Dim oBitmap As OBitmap = Nothing
      Dim key As String
      ' For example, a config of 200x150 on "c:\a.png" gives the key "200_150_c:\a.png". So the
      ' same file at different sizes gets separate entries, and an unresized load uses the bare
      ' path.
      If resizeConfig Is Nothing Then
         key = filePath
      Else
         key = resizeConfig.Format.Width & "_" & resizeConfig.Format.Height & "_" & filePath
      End If
      If dicImg.TryGetValue(key, oBitmap) Then
         oBitmap.GroupName = groupName
         ' Reloads in place when the file's last write time no longer matches the cached one or
         ' the bitmap is missing. A missing bitmap covers a previous failed load.
         If Not oBitmap.LastWriteTime.Equals(infosImgFile.LastWriteTime) _
            Or oBitmap.Bitmap Is Nothing Then
            '!!!! image is different , must be reload
            oBitmap.LoadBitmap(infosImgFile, resizeConfig, showLoadError)
         End If
      Else
         ' The new entry is stored even if loading fails. The next call then retries the load
         ' through the Bitmap Is Nothing branch above.
         oBitmap = New OBitmap
         oBitmap.GroupName = groupName
         oBitmap.LoadBitmap(infosImgFile, resizeConfig, showLoadError)
         dicImg.Add(key, oBitmap)
      End If

      If oBitmap.Bitmap Is Nothing Then
         Return Nothing
      Else
         Return oBitmap
      End If
   End Function

   Friend Shared Function OpenBitmap2(filePath As String, Optional groupName As String = "DEFAULT") As OBitmap
      Return OpenBitmap2(filePath, Nothing, groupName)
   End Function

   ''' <summary>
   ''' The element's ID selects the outer bucket instead of "ALL".
   ''' </summary>
   Friend Shared Function OpenBitmap2(element As WebElement.Elements.ElementBase, filePath As String, Optional groupName As String = "DEFAULT") As OBitmap
      Return OpenBitmap2(filePath, Nothing, groupName, element.ID)
   End Function

   Friend Shared Function OpenBitmap2(element As WebElement.Elements.ElementBase, filePath As String, resizeConfig As PictureResizeConfig, Optional groupName As String = "DEFAULT") As OBitmap
      Return OpenBitmap2(filePath, resizeConfig, groupName, element.ID)
   End Function

   ''' <summary>
   ''' Searches every group of the element for this exact instance by reference, then disposes and
   ''' removes it. Exit Sub right after Remove is required, because the dictionary being enumerated
   ''' has just changed and continuing the loop would throw.
   ''' </summary>
   Friend Shared Sub CloseBitmap(element As WebElement.Elements.ElementBase, oBitmap As OBitmap)
      Dim elementName As String = "ALL"
      If element IsNot Nothing Then elementName = element.ID

      Dim dicElement As Dictionary(Of String, Dictionary(Of String, OBitmap)) = Nothing
      If OBitmapCache.TryGetValue(elementName, dicElement) Then
         For Each dicImg As Dictionary(Of String, OBitmap) In dicElement.Values
            For Each item In dicImg
               If ReferenceEquals(item.Value, oBitmap) Then
                  item.Value.Dispose()
                  dicImg.Remove(item.Key)
                  Exit Sub
               End If
            Next
         Next
      End If
   End Sub

   Friend Shared Sub CloseBitmap(oBitmap As OBitmap)
      CloseBitmap(Nothing, oBitmap)
   End Sub

   ''' <summary>
   ''' Disposes every bitmap of the element across all its groups, then drops the whole element
   ''' bucket. The removal happens after the loops so it does not disturb their enumeration.
   ''' </summary>
   Friend Shared Sub CloseBitmap(element As WebElement.Elements.ElementBase)
      Dim elementName As String = "ALL"
      If element IsNot Nothing Then elementName = element.ID

      Dim dicElement As Dictionary(Of String, Dictionary(Of String, OBitmap)) = Nothing
      If OBitmapCache.TryGetValue(elementName, dicElement) Then
         For Each dicImg As Dictionary(Of String, OBitmap) In dicElement.Values
            For Each img In dicImg.Values
               img.Dispose()
            Next
         Next
         OBitmapCache.Remove(elementName)
      End If
   End Sub

   Friend Shared Sub CloseBitmap(groupName As String)
      CloseBitmap(Nothing, groupName)
   End Sub

   ''' <summary>
   ''' Like the element-wide close, but limited to one group. Other groups of the same element stay
   ''' cached.
   ''' </summary>
   Friend Shared Sub CloseBitmap(element As WebElement.Elements.ElementBase, groupName As String)
      Dim elementName As String = "ALL"
      If element IsNot Nothing Then elementName = element.ID

      Dim dicElement As Dictionary(Of String, Dictionary(Of String, OBitmap)) = Nothing
      If OBitmapCache.TryGetValue(elementName, dicElement) Then
         Dim dicImg As Dictionary(Of String, OBitmap) = Nothing
         If dicElement.TryGetValue(groupName, dicImg) Then
            For Each img In dicImg.Values
               img.Dispose()
            Next
            dicElement.Remove(groupName)
         End If
      End If
   End Sub

   ''' <summary>
   ''' Disposes every cached bitmap, then empties the cache. Later OpenBitmap2 calls load from disk
   ''' again.
   ''' </summary>
   Friend Shared Sub CloseAllBitmap()
      For Each dicElement As Dictionary(Of String, Dictionary(Of String, OBitmap)) In OBitmapCache.Values
         For Each dicImg As Dictionary(Of String, OBitmap) In dicElement.Values
            For Each img In dicImg.Values
               img.Dispose()
            Next
         Next
      Next
      OBitmapCache.Clear()
   End Sub

   ''' <summary>
   ''' Silently does nothing for a null bitmap or empty path, and creates the target folder when it
   ''' is missing. Each save is retried once after 100 ms if the first attempt throws. Any remaining
   ''' failure is logged through OEBug instead of being thrown to the caller.
   ''' </summary>
   Public Shared Sub SaveToFile(bitmap As Bitmap, path As String)
      Try
         If bitmap Is Nothing Then Exit Sub
         If String.IsNullOrEmpty(path) Then Exit Sub

         Dim infosFile As New FileInfo(path)
         Dim infosDir As IO.DirectoryInfo = infosFile.Directory
         If Not infosDir.Exists Then infosDir.Create()

         Dim imgformat = ImageFormatByExt(OEIO.Path.GetExtension(path))
         ' JPEG is written with its encoder at quality 100 rather than the default quality used by
         ' the plain Save overload.
         If imgformat.Equals(ImageFormat.Jpeg) Then
            Dim qualityParam As New EncoderParameter(System.Drawing.Imaging.Encoder.Quality, 100)
            Dim codec As ImageCodecInfo = GetEncoderInfo("image/jpeg")
            Dim parameters As New EncoderParameters(1)
            parameters.Param(0) = qualityParam
            Try
               bitmap.Save(path, codec, parameters)
            Catch ex As Exception
               Threading.Thread.Sleep(100)
               bitmap.Save(path, codec, parameters)
            End Try
         Else
            Try
               bitmap.Save(path, imgformat)
            Catch ex As Exception
               Threading.Thread.Sleep(100)
               bitmap.Save(path, imgformat)
            End Try

            ' A saved PNG is then passed to the external optipng tool, which rewrites the file on
            ' disk.
            If imgformat.Equals(ImageFormat.Png) Then
               FrmOptimizeImage.RunProcess("optipng.exe", "-quiet """ & path & """")
            End If
         End If


      Catch ex As Exception
         OEBug.Capture(ex, True, True, "SaveToFile - image: " & path)
      End Try
   End Sub

   ''' <summary>
   ''' On any decoding error it logs the error and returns Nothing.
   ''' </summary>
   Public Shared Function ByteArrayToImage(byteArrayIn As Byte()) As Image
      Try
         Using dmsStream As New MemoryStream(byteArrayIn)
            Dim returnImage As Image = Image.FromStream(dmsStream)
            Return returnImage
         End Using
      Catch ex As Exception
         OEBug.Capture(ex)
         Return Nothing
      End Try
   End Function

   ''' <summary>
   ''' Always encodes as PNG, whatever the source format was. The ByRef parameter is not reassigned.
   ''' </summary>
   Public Shared Function ImageToByteArray(ByRef imageIn As Image) As Byte()
      Try
         Using msStream As New MemoryStream()
            imageIn.Save(msStream, ImageFormat.Png)
            Dim returnBytes As Byte() = msStream.ToArray()
            Return returnBytes
         End Using
      Catch ex As Exception
         OEBug.Capture(ex)
         Return Nothing
      End Try
   End Function

   Public Shared Function ConvertToGrayscale(original As Bitmap) As Bitmap
      ' The Bitmap constructor with width and height creates a 32bpp ARGB image, so alpha survives
      ' the drawing.
      Dim newBitmap As New Bitmap(original.Width, original.Height)
      Dim g As Graphics = Graphics.FromImage(newBitmap)
      ' Each row gives how much of red, green and blue feeds every output channel. All three
      ' outputs become 0.3R + 0.59G + 0.11B, and alpha is kept. Pure red (255,0,0) becomes about
      ' (76,76,76).
      Dim colorMatrix As New ColorMatrix(New Single()() _
      {
         New Single() {0.3F, 0.3F, 0.3F, 0, 0},
         New Single() {0.59F, 0.59F, 0.59F, 0, 0},
         New Single() {0.11F, 0.11F, 0.11F, 0, 0},
         New Single() {0, 0, 0, 1, 0},
         New Single() {0, 0, 0, 0, 1}
      })
      Dim attributes As New ImageAttributes()

      attributes.SetColorMatrix(colorMatrix)
      g.DrawImage(original, New Rectangle(0, 0, original.Width, original.Height), _
         0, 0, original.Width, original.Height, GraphicsUnit.Pixel, attributes)
      g.Dispose()
      Return newBitmap
   End Function

   ''' <summary>
   ''' Linear search over the installed encoders using a case-sensitive MIME match. Returns Nothing
   ''' when none matches.
   ''' </summary>
   Public Shared Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo
      Dim j As Integer
      Dim encoders As ImageCodecInfo()
      encoders = ImageCodecInfo.GetImageEncoders()
      For j = 0 To encoders.Length - 1
         If encoders(j).MimeType = mimeType Then Return encoders(j)
      Next j
      Return Nothing
   End Function

   ''' <summary>
   ''' Any extension other than .png or .gif maps to JPEG, including .bmp and an empty string.
   ''' </summary>
   Public Shared Function ImageFormatByExt(ByVal extension As String) As Imaging.ImageFormat
      Select Case extension.ToLower
         Case ".png"
            Return System.Drawing.Imaging.ImageFormat.Png
         Case ".gif"
            Return System.Drawing.Imaging.ImageFormat.Gif
         Case Else
            Return System.Drawing.Imaging.ImageFormat.Jpeg
      End Select
   End Function

   Public Shared Function IsImage(filePath As String) As Boolean
      ' Matching uses exact equality against the lowercased extension with its leading dot. Listed
      ' extensions match only if written that same way.
      Dim ext As String = OEIO.Path.GetExtension(filePath).ToLower
      Dim imagesMap As List(Of FilesMap.ListExtension) = FilesMap.GetListExtension(Enu.FilesMapType.Image)
      For Each element In imagesMap
         For Each imgExt As String In element.Extension
            If imgExt.Equals(ext) Then
               Return True
            End If
         Next
      Next
      Return False
   End Function

   ''' <summary>
   ''' For example, with source 800x600 and max 200x200, widthRatio is 0.25 and heightRatio is about
   ''' 0.333. Auto takes the smaller ratio, giving 200x150, which fits inside the box. HPriority
   ''' gives 266x200 after truncation.
   ''' </summary>
   Public Shared Function ProportionalSize(sourceSize As Size, maxSize As Size, mode As EnuProportionalMode) As Size
      Dim widthRatio As Single = 0
      Dim heightRatio As Single = 0
      Dim ratio As Single = 0
      Dim newH As Integer = 0
      Dim newW As Integer = 0

      widthRatio = CSng(maxSize.Width) / CSng(sourceSize.Width)
      heightRatio = CSng(maxSize.Height) / CSng(sourceSize.Height)

      Select Case mode
         Case EnuProportionalMode.Auto
            If heightRatio < widthRatio Then
               ratio = heightRatio
            Else
               ratio = widthRatio
            End If
         Case EnuProportionalMode.HPriority
            ratio = heightRatio
         Case EnuProportionalMode.WPriority
            ratio = widthRatio
      End Select
      newH = Math.Truncate(sourceSize.Height * ratio)
      newW = Math.Truncate(sourceSize.Width * ratio)

      ' Very small ratios can truncate a side to zero, so each side is kept at least 1 pixel.
      If newH = 0 Then newH = 1
      If newW = 0 Then newW = 1

      Return New Size(newW, newH)
   End Function

   Public Shared Function Compare(b1 As Bitmap, b2 As Bitmap) As Boolean
      ' Two Nothing bitmaps count as equal, and exactly one Nothing counts as different.
      If (b1 Is Nothing) <> (b2 Is Nothing) Then
         Return False
      End If

      If b1 Is Nothing Then
         Return True
      End If

      If b1.Size <> b2.Size Then
         Return False
      End If

      ' Both bitmaps are locked as 32bpp ARGB. Images with different pixel formats are therefore
      ' compared by color in one common layout.
      Dim bd1 As BitmapData = b1.LockBits(New Rectangle(New Point(0, 0), b1.Size), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
      Dim bd2 As BitmapData = b2.LockBits(New Rectangle(New Point(0, 0), b2.Size), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)

      Try
         Dim i1 As IntPtr = bd1.Scan0
         Dim i2 As IntPtr = bd2.Scan0
         ' The sizes and lock format match, so bd1's stride times the height covers both buffers.
         Dim count As Integer = bd1.Stride * b1.Height
         Return memcmp(i1, i2, count) = 0
      Finally

         ' Finally unlocks both bitmaps even when the comparison throws.
         b1.UnlockBits(bd1)
         b2.UnlockBits(bd2)
      End Try
   End Function

   ''' <summary>
   ''' Auto fits the source inside the max size. WPriority and HPriority scale to match only the
   ''' width or only the height, so the other side may exceed the max.
   ''' </summary>
   Public Enum EnuProportionalMode
      Auto
      WPriority
      HPriority
   End Enum

   Public Class PictureResizeConfig

      ''' <summary>
      ''' Format's width and height also form part of the cache key in OpenBitmap2.
      ''' </summary>
      Friend Property Format As Size
      Friend Property PriorityResize As Enu.EnuPriorityImageResize
      Friend Property WithBorder As Boolean
      Friend Property WithOutSizeVerification As Boolean
      Friend Property Thumbnail As Boolean
      ''' <summary>
      ''' Stays Transparent unless the constructor that takes a background color is used.
      ''' </summary>
      Friend Property BackgroundColor As Color = Color.Transparent

      Public Sub New(pFormat As Size, pPriorityResize As Enu.EnuPriorityImageResize,
                     Optional pWithBorder As Boolean = False, Optional pWithOutSizeVerification As Boolean = False
                     )
         Me.Format = pFormat
         Me.PriorityResize = pPriorityResize
         Me.WithBorder = pWithBorder
         Me.WithOutSizeVerification = pWithOutSizeVerification
      End Sub

      Public Sub New(pFormat As Size, pPriorityResize As Enu.EnuPriorityImageResize, pjpgBackgroundColor As Color,
                     Optional pWithBorder As Boolean = False, Optional pWithOutSizeVerification As Boolean = False
                     )
         Me.Format = pFormat
         Me.PriorityResize = pPriorityResize
         Me.WithBorder = pWithBorder
         Me.WithOutSizeVerification = pWithOutSizeVerification
         Me.BackgroundColor = pjpgBackgroundColor
      End Sub

      ''' <summary>
      ''' Thumbnail configs leave PriorityResize at its default value and WithOutSizeVerification at
      ''' False.
      ''' </summary>
      Public Sub New(pFormat As Size, thumbnail As Boolean, Optional withBorder As Boolean = False)
         Me.Format = pFormat
         Me.Thumbnail = thumbnail
         Me.WithBorder = withBorder
      End Sub


   End Class

End Class
End Namespace
