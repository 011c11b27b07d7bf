' Picture keeps a shared three-level cache of OBitmap objects, keyed first by the owning element's
' ID ("ALL" when there is no element), then by group name, then by file path. When a resize config
' is given, the path key is prefixed with the target width and height. Every OpenBitmap2 overload
' funnels into the first one, which reuses a cached entry and reloads it when the file's last
' write time changed or its bitmap is empty. Entries belong to the cache: the CloseBitmap
' overloads and CloseAllBitmap dispose them and remove them. The other helpers save by extension,
' convert images to and from PNG bytes, find encoders, recognise image extensions and scale sizes
' proportionally.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO

Imports ZenleTro.WebSite
Imports ZenleTro.WebSite.SiteMap

Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.Elements
Imports ZenleTro.Tools
Imports ZenleTro.Enu
Imports ZenleTro.Tools.OEIO

Namespace Tools
Public Class Picture

    ''' <summary>
    ''' Used by ProportionalSize. Auto takes the smaller of the width and height ratios so the
    ''' result fits both limits. WPriority scales by the width ratio alone, and HPriority by the
    ''' height ratio alone.
    ''' </summary>
    Public Enum EnuProportionalMode
        Auto
        WPriority
        HPriority
    End Enum
 
#Region "Cache"
    'Elément englobant d'un Groupe de Bitmap
    Friend Shared OBitmapCache As New Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, OBitmap)))
#End Region

#Region "Open / Close"
    ''' <summary> Chargement du bitmap dans le cache ou mise à jours du bitmap via la date de dernière modification</summary>
    ''' <param name="FilePath">Chemin du fichier</param>
    ''' <param name="Element">Identifiant de l'élément propriétaire ("ALL" par défaut)</param>
    Friend Shared Function OpenBitmap2(ByVal FilePath As String, ResizeConfig As PictureResizeConfig, Optional ByVal GroupName As String = "DEFAULT", Optional ByVal Element As String = "ALL") As OBitmap
        ' An invalid or missing file returns Nothing before the cache is touched.
        Dim OEFile As New OEIO.FileInfo(FilePath, False, False)
        If OEFile.IsValide = OESuccess.Yes AndAlso OEFile.Exists(True, True) Then

            ' Cache - Element
            Dim OBitmapElement As Dictionary(Of String, Dictionary(Of String, OBitmap)) = Nothing
            ' Element and group dictionaries are created on first use and kept even if the bitmap
            ' later fails to load.
            If OBitmapCache.TryGetValue(Element, OBitmapElement) = False Then
                OBitmapElement = New Dictionary(Of String, Dictionary(Of String, OBitmap))
                OBitmapCache.Add(Element, OBitmapElement)
            End If

            ' Cache - Group
            Dim OBitmapGroup As Dictionary(Of String, OBitmap) = Nothing
            If OBitmapElement.TryGetValue(GroupName, OBitmapGroup) = False Then
                OBitmapGroup = New Dictionary(Of String, OBitmap)
                OBitmapElement.Add(GroupName, OBitmapGroup)
            End If

            ' For example, a 200x150 config for "a.jpg" gives "200_150_a.jpg". The same file can
            ' therefore be cached unresized and at several sizes. Other config options are not
            ' part of the key, so two configs with equal Format share one entry.
            Dim KeyName As String
            If ResizeConfig Is Nothing Then
                KeyName = FilePath
            Else
                KeyName = ResizeConfig.Format.Width & "_" & ResizeConfig.Format.Height & "_" & FilePath
            End If

            ' Instance
            Dim OBitmap As OBitmap = Nothing
            ' On a hit, both conditions are evaluated, and LoadBitmap runs again when the stored
            ' write time differs or the earlier load left no bitmap.
            If OBitmapGroup.TryGetValue(KeyName, OBitmap) Then
                OBitmap.GroupName = GroupName
                If OBitmap.LastWriteTime.Equals(OEFile.LastWriteTime(True, True)) = False Or OBitmap.Bitmap Is Nothing Then OBitmap.LoadBitmap(OEFile, ResizeConfig)
            Else
                ' The new entry is added even when LoadBitmap yields no bitmap. A later call then
                ' finds it and retries the load because Bitmap is Nothing.
                OBitmap = New OBitmap
                OBitmap.GroupName = GroupName
                OBitmap.LoadBitmap(OEFile, ResizeConfig)
                OBitmapGroup.Add(KeyName, OBitmap)
            End If

            ' Cache
            If OBitmap.Bitmap Is Nothing Then
                Return Nothing
            Else
                Return OBitmap
            End If

        Else : Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Without an element, the bitmap is stored under "ALL".
    ''' </summary>
    Friend Shared Function OpenBitmap2(ByVal FilePath As String, Optional ByVal GroupName As String = "DEFAULT") As OBitmap
        Return OpenBitmap2(FilePath:=FilePath, ResizeConfig:=Nothing, GroupName:=GroupName, Element:="ALL")
    End Function
    ''' <summary>
    ''' Element.ID is read directly, so Element must not be Nothing here, unlike in CloseBitmap.
    ''' </summary>
    Friend Shared Function OpenBitmap2(ByVal Element As ElementBase, ByVal FilePath As String, Optional ByVal GroupName As String = "DEFAULT") As OBitmap
        Return OpenBitmap2(FilePath:=FilePath, ResizeConfig:=Nothing, GroupName:=GroupName, Element:=Element.ID)
    End Function
    Friend Shared Function OpenBitmap2(ByVal Element As ElementBase, ByVal FilePath As String, ResizeConfig As PictureResizeConfig, Optional ByVal GroupName As String = "DEFAULT") As OBitmap
        Return OpenBitmap2(FilePath:=FilePath, ResizeConfig:=ResizeConfig, GroupName:=GroupName, Element:=Element.ID)
    End Function

    ''' <summary>
    ''' Matches by reference across all groups of the element. It disposes the match and removes it,
    ''' then exits at once. Leaving right after Remove matters, because continuing to enumerate a
    ''' dictionary that was just modified would throw.
    ''' </summary>
    Friend Shared Sub CloseBitmap(ByVal Element As ElementBase, ByVal OBitmap As OBitmap)
        Dim ID As String = "ALL"
        ' A Nothing element maps to the "ALL" entry used by the element-less OpenBitmap2
        ' overloads.
        If Element IsNot Nothing Then ID = Element.ID
        Dim OBitmapElement As Dictionary(Of String, Dictionary(Of String, OBitmap)) = Nothing
        If OBitmapCache.TryGetValue(ID, OBitmapElement) Then
            For Each itemG As Dictionary(Of String, OBitmap) In OBitmapElement.Values
                For Each OBitmapR As KeyValuePair(Of String, OBitmap) In itemG
                    If Object.ReferenceEquals(OBitmapR.Value, OBitmap) Then
                        OBitmapR.Value.Dispose() : itemG.Remove(OBitmapR.Key) : Exit Sub
                    End If
                Next
            Next
        End If
    End Sub
    Friend Shared Sub CloseBitmap(ByVal OBitmap As OBitmap)
        CloseBitmap(Element:=Nothing, OBitmap:=OBitmap)
    End Sub
    ''' <summary>
    ''' Disposes every bitmap of the element in all its groups, then drops the element's whole entry
    ''' so the next open rebuilds it.
    ''' </summary>
    Friend Shared Sub CloseBitmap(ByVal Element As ElementBase)
        Dim ID As String = "ALL"
        If Element IsNot Nothing Then ID = Element.ID
        Dim OBitmapElement As Dictionary(Of String, Dictionary(Of String, OBitmap)) = Nothing
        If OBitmapCache.TryGetValue(ID, OBitmapElement) Then
            For Each OBitmapGroup As Dictionary(Of String, OBitmap) In OBitmapElement.Values
                For Each OBitmap As OBitmap In OBitmapGroup.Values
                    OBitmap.Dispose()
                Next
            Next
            OBitmapCache.Remove(ID)
        End If
    End Sub
    Friend Shared Sub CloseBitmap(ByVal GroupName As String)
        CloseBitmap(Element:=Nothing, GroupName:=GroupName)
    End Sub
    ''' <summary>
    ''' Only the named group under the element is disposed and removed. Other groups of the same
    ''' element stay cached.
    ''' </summary>
    Friend Shared Sub CloseBitmap(ByVal Element As ElementBase, ByVal GroupName As String)
        Dim ID As String = "ALL"
        If Element IsNot Nothing Then ID = Element.ID
        Dim OBitmapElement As Dictionary(Of String, Dictionary(Of String, OBitmap)) = Nothing
        If OBitmapCache.TryGetValue(ID, OBitmapElement) Then
            Dim OBitmapGroup As Dictionary(Of String, OBitmap) = Nothing
            If OBitmapElement.TryGetValue(GroupName, OBitmapGroup) Then
                For Each OBitmap As OBitmap In OBitmapGroup.Values
                    OBitmap.Dispose()
                Next
                OBitmapElement.Remove(GroupName)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Disposes every cached bitmap before clearing, so no entry is dropped without being disposed.
    ''' </summary>
    Friend Shared Sub CloseAllBitmap()
        For Each OBitmapElement As Dictionary(Of String, Dictionary(Of String, OBitmap)) In OBitmapCache.Values
            For Each OBitmapGroup As Dictionary(Of String, OBitmap) In OBitmapElement.Values
                For Each OBitmap As OBitmap In OBitmapGroup.Values
                    OBitmap.Dispose()
                Next
            Next
        Next
        OBitmapCache.Clear()
    End Sub
#End Region

#Region "Function ( Save - Convert Size - ByteArray |-| Image)"
    ''' <summary>
    ''' Enregistre une image existante
    ''' </summary>
    Public Shared Sub SaveToFile(Bitmap As Bitmap, Path As String)
        ' A Nothing bitmap is silently ignored.
        If Bitmap Is Nothing Then Exit Sub

        ' ImageFormat
        Dim ImageFormat As ImageFormat = ImageFormatByExt(Extension:=OEIO.Path.GetExtension(Path, True, True))

        ' Save
        If ImageFormat.Equals(ImageFormat.Jpeg) Then
            ' JPEG goes through the encoder found by MIME type with quality set to 100. Other
            ' formats use the default Save for the format.
            Dim encodeParams As New EncoderParameters(1)
            Dim encodeParam As New EncoderParameter(Encoder.Quality, 100L)
            Dim encodeInfo As ImageCodecInfo = GetEncoderInfo("image/jpeg")

            encodeParams.Param(0) = encodeParam
            Bitmap.Save(Path, encodeInfo, encodeParams)
        Else
            Bitmap.Save(Path, ImageFormat)
        End If
    End Sub


    Public Shared Function ByteArrayToImage(ByVal byteArrayIn As Byte()) As Image
        Try
            ' Any failure is reported through OEBug.Capture, and Nothing is returned instead of
            ' throwing.
            Using ms As New IO.MemoryStream(byteArrayIn)
                Return Image.FromStream(ms)
            End Using
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
            Return Nothing
        End Try
    End Function
    Public Shared Function ImageToByteArray(ByRef imageIn As Image) As Byte()
        Try
            Using ms As New IO.MemoryStream()
                ' The output is always PNG, whatever format the image had. Failures are captured
                ' and give Nothing.
                imageIn.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                Return ms.ToArray()
            End Using
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Describes a target resize. Format's width and height also become part of the OpenBitmap2
    ''' cache key.
    ''' </summary>
    Public Class PictureResizeConfig
        Friend Property Format As Size
        Friend Property PriorityResize As Enu.EnuPriorityImageResize
        Friend Property WithBorder As Boolean
        Friend Property Thumbnail As Boolean
        Friend Property WithOutSizeVerification As Boolean
        ''' <summary>
        ''' Stays transparent unless the constructor taking a background colour is used.
        ''' </summary>
        Friend Property BackgroundColor As Color = Color.Transparent

        Public Sub New(PFormat As Size, PPriorityResize As Enu.EnuPriorityImageResize, Optional PWithBorder As Boolean = False, Optional PWithOutSizeVerification As Boolean = False)
            Format = PFormat
            PriorityResize = PPriorityResize
            WithBorder = PWithBorder
            WithOutSizeVerification = PWithOutSizeVerification
        End Sub
        Public Sub New(PFormat As Size, PPriorityResize As Enu.EnuPriorityImageResize, PJPGBackgroundColor As Color, Optional PWithBorder As Boolean = False, Optional PWithOutSizeVerification As Boolean = False)
            Format = PFormat
            PriorityResize = PPriorityResize
            WithBorder = PWithBorder
            WithOutSizeVerification = PWithOutSizeVerification
            BackgroundColor = PJPGBackgroundColor
        End Sub
        ''' <summary>
        ''' This thumbnail constructor leaves PriorityResize, WithOutSizeVerification and
        ''' BackgroundColor at their defaults.
        ''' </summary>
        Public Sub New(PFormat As Size, Thumbnail As Boolean, Optional WithBorder As Boolean = False)
            Format = PFormat
            Me.Thumbnail = Thumbnail
            Me.WithBorder = WithBorder
        End Sub
    End Class

    ''' <summary>
    ''' Linear search of the installed GDI+ encoders with an exact, case-sensitive MIME comparison.
    ''' Returns Nothing when none matches.
    ''' </summary>
    Public Shared Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo
        Dim i As Integer
        Dim j As ImageCodecInfo()
        j = ImageCodecInfo.GetImageEncoders()
        For i = 0 To j.Length - 1
            If j(i).MimeType = mimeType Then
                Return j(i)
            End If
        Next i
        Return Nothing
    End Function


    Public Shared Function ImageFormatByExt(ByVal Extension As String) As Drawing.Imaging.ImageFormat
        ' Lowercasing makes the match case-insensitive. The extension is expected with its leading
        ' dot, as in ".png".
        Select Case Extension.ToLower
            Case ".png" : Return ImageFormat.Png
            Case ".gif" : Return ImageFormat.Gif
            Case Else : Return ImageFormat.Jpeg
        End Select
    End Function

    Public Shared Function IsImage(FilePath As String) As Boolean
        ' The lowercased extension is compared exactly with every extension listed for the Image
        ' file-map type. Any match returns True.
        Dim ext As String = OEIO.Path.GetExtension(FilePath, True, True).ToLower
        For Each ListExt As ZenleTro.WebSite.SiteMap.FilesMap.ListExtension In ZenleTro.WebSite.SiteMap.FilesMap.GetListExtension(Enu.FilesMapType.Image)
            For Each e As String In ListExt.Extension
                If e.Equals(ext) Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Calcul d'un prportionnel de Image par rapport aux dimentions d'un rectangle contenant
    ''' </summary>
    ''' <param name="SourceSize">Dimention de l'image</param>
    ''' <param name="MaxSize">Dimention du rectangle max</param>
    Public Shared Function ProportionalSize(ByVal SourceSize As Drawing.Size, ByVal MaxSize As Drawing.Size, ByVal Mode As EnuProportionalMode) As Drawing.Size
        Dim Percent As Single = 0
        Dim Percent_H, Percent_W As Single
        Percent_H = 0
        Percent_W = 0

        ' Example: an 800x600 source with a 200x200 maximum gives a width ratio of 0.25 and a
        ' height ratio of about 0.333. Auto picks 0.25, giving 200x150. HPriority gives 266x200,
        ' which exceeds the maximum width.
        Percent_W = CType(MaxSize.Width, Single) / CType(SourceSize.Width, Single)
        Percent_H = CType(MaxSize.Height, Single) / CType(SourceSize.Height, Single)

        Select Case Mode
            Case EnuProportionalMode.Auto
                If Percent_H < Percent_W Then Percent = Percent_H Else Percent = Percent_W
            Case EnuProportionalMode.HPriority
                Percent = Percent_H
            Case EnuProportionalMode.WPriority
                Percent = Percent_W
        End Select

        ' Truncation rounds down. A dimension that truncates to 0 is raised to 1, so the size is
        ' never empty. For example, 1000x3 into 100x100 with Auto scales by 0.1: the height of 0.3
        ' becomes 0 and then 1, giving 100x1.
        Dim Height As Integer = System.Math.Truncate(SourceSize.Height * Percent)
        Dim Width As Integer = System.Math.Truncate(SourceSize.Width * Percent)
        If Height = 0 Then Height = 1
        If Width = 0 Then Width = 1
        Dim Size As New Drawing.Size(Width, Height)
        Return Size
    End Function

#End Region


End Class
End Namespace
