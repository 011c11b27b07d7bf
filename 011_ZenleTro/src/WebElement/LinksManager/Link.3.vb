' Represents one link as per-culture maps of site paths, local source files and link types, and
' turns those maps into usable URLs. UpdateLink, CreateLinkByFile and CreateLinkByResX fill the
' maps and refresh the file and image sizes. GetLink resolves a culture's link in one of two ways:
' page and URL types come straight from the stored path, while auto types go through the site
' file, the source file or an in-memory copy written to a temp file. GetRelativeLink, ToCss and
' GetIOPath build on GetLink, and ReplaceAllLinksPath rewrites site paths after a file or folder
' rename. Lazy getters recreate empty maps, so an instance still answers after Dispose or
' ClearStoredFile.
Imports System.Web.HttpUtility
Imports HtmlAgilityPack
Imports Newtonsoft.Json
Imports ZenleTro.WebElement.DataType
Imports ZenleTro.Tools
Imports System.Text
Imports CefSharp.WinForms
Imports System.Web.Script.Serialization
Imports Newtonsoft

Namespace WebElement.LinksManager

    ''' <summary>
    ''' Binary serialization stores every field except _DebugPath. For Json.NET, Links is the only
    ''' public property not marked JsonIgnore, so JSON output carries resolved links rather than the
    ''' raw maps.
    ''' </summary>
    <Serializable()> Public Class Link
        Implements IComparable, IDisposable

#Region "Property"

        ''' <summary>
        ''' Short identifier made by NewID; the ID getter regenerates it when it has been cleared.
        ''' </summary>
        Private _ID As String

        Private _Version As Integer

        ''' <summary>
        ''' Compared first in CompareTo and set only through IDElement.
        ''' </summary>
        Private _IDElement As String

        ''' <summary>
        ''' NonSerialized excludes it from binary serialization, so it is Nothing after
        ''' deserialization.
        ''' </summary>
        <NonSerialized()> Private _DebugPath As String

        ''' <summary>
        ''' Site path per culture key, read through LocalizableSitePath, which creates the map on
        ''' demand.
        ''' </summary>
        Private _LocalizableLinkPath As ZenleTro.WebElement.DataType.LocalizableString
        ''' <summary>
        ''' Local source file path per culture, usually a temp copy; UpdateLink blanks it and the
        ''' Create methods fill it.
        ''' </summary>
        Private _LocalizableSourcePath As ZenleTro.WebElement.DataType.LocalizableString
        ''' <summary>
        ''' Read only when LinksType builds its map, as the value of the first DEFAULT entry.
        ''' </summary>
        Private _LinkType As EnuLinkType
        ''' <summary>
        ''' In-memory copy of the file, filled by StoreFile and used by GetLink when the disk file
        ''' cannot serve the link.
        ''' </summary>
        Private _LinkSourceFile As LinkSourceFile

        ''' <summary>
        ''' Link type per culture key; GetLinkType falls back to the DEFAULT entry when a culture
        ''' has none.
        ''' </summary>
        Private _LinksType As Dictionary(Of String, EnuLinkType)
        Private _LinkTarget As LinkTarget
        Private _BannedFromUpload As Boolean
        ''' <summary>
        ''' Set by UpdateFileSize and CreateLinkByFile, and keeps its previous value when the file
        ''' is missing.
        ''' </summary>
        Private _FileSize As Long
        Private _ImageSize As System.Drawing.Size

        Private _Culture As String

#End Region

        ' effacement temporaire 
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Disposes the path maps and the stored copy, then drops the references. Later reads
            ' go through the lazy getters and get fresh empty instances, and ID gets a new value.
            If _LocalizableLinkPath IsNot Nothing Then
                _LocalizableLinkPath.Dispose()
            End If

            If _LocalizableSourcePath IsNot Nothing Then
                _LocalizableSourcePath.Dispose()
            End If

            If _LinkSourceFile IsNot Nothing Then
                _LinkSourceFile.Dispose()
            End If

            If _LinksType IsNot Nothing Then
                _LinksType.Clear()
            End If

            _ID = Nothing

            _IDElement = Nothing

            _LocalizableLinkPath = Nothing
            _LocalizableSourcePath = Nothing
            _LinkSourceFile = Nothing
            _LinksType = Nothing

        End Sub

#Region " Compare "

        ''' <summary>
        ''' Works as an equality test. A non-Link argument, or the first differing element id, site
        ''' paths, source paths or type list, returns -1. When everything matches the function
        ''' reaches its end with no Return, so VB yields the default 0.
        ''' </summary>
        Friend Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo

            Dim Link As Link = TryCast(obj, Link)

            If Link Is Nothing Then
                Return -1
            End If

            If String.Compare(Me.IDElement, Link.IDElement) <> 0 Then
                Return -1
            End If

            If Me.LocalizableSitePath.CompareTo(Link.LocalizableSitePath) <> 0 Then
                Return -1
            End If

            If Me.LocalizableSourcePath.CompareTo(Link.LocalizableSourcePath) <> 0 Then
                Return -1
            End If

            ' Only the values of the two type maps are compared, through
            ' DictionaryExt.ValuesToList.
            If Not (DictionaryExt.ValuesToList(Me.LinksType).IsEqual(DictionaryExt.ValuesToList(Link.LinksType))) Then
                Return -1
            End If

        End Function

#End Region

#Region "New"

        ''' <summary>
        ''' The numbers are explicit and not in declaration order (CustomPage is 13). Serialized
        ''' links store these Short values, so existing members must keep their numbers.
        ''' </summary>
        Public Enum EnuLinkType As Short
            Empty = -1
            AutoPage = 0
            CustomPage = 13
            BiblioImage = 1
            BiblioAudio = 2
            BiblioVideo = 3
            BiblioOther = 4
            SkinImage = 5
            BiblioFlash = 6
            FreeUrl = 7
            PageTemplate = 8
            ElementJs = 9
            ElementPhp = 10
            ElementCss = 11
            Folder = 12
            ElementImage = 14
            ' add javascritAddLink Box in Biblio panel
            JavascriptPreformat = 15
        End Enum

        Friend Enum EnuLinkMode As Short
            User
            Auto
        End Enum

        ''' <summary>
        ''' Every new link gets an ID, a DEFAULT type of Empty and a default target; upload is
        ''' allowed unless the other overload says otherwise.
        ''' </summary>
        Sub New()
            NewID()
            SetLinkType(EnuLinkType.Empty, "DEFAULT")
            _LinkTarget = New LinkTarget()
            _BannedFromUpload = False

        End Sub

        Sub New(BannedFromUpload As Boolean)
            NewID()
            SetLinkType(EnuLinkType.Empty, "DEFAULT")
            _LinkTarget = New LinkTarget()
            _BannedFromUpload = BannedFromUpload

        End Sub

#End Region

        ''' <summary>
        ''' Length of the in-memory copy, or 0 when none is stored; reading it creates an empty
        ''' LinkSourceFile if none exists.
        ''' </summary>
        <JsonIgnore()> Public ReadOnly Property SourceFileSize As Long
            Get
                If Me.LinkSourceFile.BinSource Is Nothing Then
                    Return 0
                End If

                Return Me.LinkSourceFile.BinSource.Length
            End Get
        End Property

        <JsonIgnore()> Public ReadOnly Property FileSize As Long
            Get
                Return _FileSize
            End Get
        End Property

        <JsonIgnore()> Public ReadOnly Property ImageSize As System.Drawing.Size
            Get
                Return _ImageSize
            End Get
        End Property

        <JsonIgnore()> Friend Property DebugPath As String
            Get
                Return _DebugPath
            End Get
            Set(value As String)
                _DebugPath = value
            End Set
        End Property

        ''' <summary>
        ''' Never returns Nothing. A cleared target, as GetRelativeLink leaves it for
        ''' JavascriptPreformat, is replaced by a new LinkTarget on the next read.
        ''' </summary>
        <JsonIgnore()> Friend Property Target As LinkTarget
            Get
                If _LinkTarget Is Nothing Then
                    _LinkTarget = New LinkTarget()
                End If

                Return _LinkTarget
            End Get
            Set(value As LinkTarget)
                _LinkTarget = value
            End Set
        End Property

        <JsonIgnore()> Public ReadOnly Property ID As String
            Get
                ' An ID cleared by Dispose is regenerated here, so the value can change after
                ' Dispose.
                If _ID Is Nothing Then
                    NewID()
                End If

                Return _ID
            End Get
        End Property

        <JsonIgnore()> Friend Property Version As Integer
            Get
                Return _Version
            End Get
            Set(value As Integer)
                _Version = value
            End Set
        End Property

        <JsonIgnore()> Friend Property IDElement As String
            Get
                Return _IDElement

            End Get
            Set(value As String)
                _IDElement = value
            End Set
        End Property

#Region "Localized Links"

        ''' <summary>
        ''' Builds a new map holding GetLink's result for each site-path culture key. GetLink can
        ''' write temp files for auto types, so reading this property can touch the disk.
        ''' </summary>
        Public ReadOnly Property Links() As ZenleTro.WebElement.DataType.LocalizableString
            Get
                Dim Link As New ZenleTro.WebElement.DataType.LocalizableString()

                For Each LocalizableItem As String In Me.LocalizableSitePath.Items.Keys

                    Link.SetValue(Me.GetLink(LocalizableItem), LocalizableItem)

                Next

                Return Link

            End Get

        End Property

        Private Property LocalizableSitePath As ZenleTro.WebElement.DataType.LocalizableString
            Get
                If _LocalizableLinkPath Is Nothing Then
                    _LocalizableLinkPath = New ZenleTro.WebElement.DataType.LocalizableString
                End If

                Return _LocalizableLinkPath
            End Get
            Set(value As ZenleTro.WebElement.DataType.LocalizableString)
                _LocalizableLinkPath = value
            End Set
        End Property

        Private Property LocalizableSourcePath As ZenleTro.WebElement.DataType.LocalizableString
            Get
                If _LocalizableSourcePath Is Nothing Then
                    _LocalizableSourcePath = New ZenleTro.WebElement.DataType.LocalizableString
                End If

                Return _LocalizableSourcePath
            End Get
            Set(value As ZenleTro.WebElement.DataType.LocalizableString)
                _LocalizableSourcePath = value
            End Set
        End Property

        Private Property LinksType As Dictionary(Of String, EnuLinkType)
            Get
                ' The map always starts with a DEFAULT entry, which is the fallback that
                ' GetLinkType relies on.
                If _LinksType Is Nothing Then
                    _LinksType = New Dictionary(Of String, EnuLinkType)
                    _LinksType.Add("DEFAULT", _LinkType)
                End If

                Return _LinksType
            End Get
            Set(value As Dictionary(Of String, EnuLinkType))
                _LinksType = value
            End Set

        End Property

        Private Property LinkSourceFile As LinkSourceFile
            Get
                If _LinkSourceFile Is Nothing Then
                    _LinkSourceFile = New LinkSourceFile()
                End If
                Return _LinkSourceFile
            End Get
            Set(value As LinkSourceFile)
                _LinkSourceFile = value
            End Set
        End Property

#End Region

        <JsonIgnore()> Public Property BannedFromUpload As Boolean
            Get
                Return _BannedFromUpload
            End Get
            Set(value As Boolean)
                _BannedFromUpload = value
            End Set
        End Property

        ''' <summary>
        ''' The culture is normalized by FormatCulture before the lookup.
        ''' </summary>
        Public Function GetLinkType(Optional ByVal Culture As String = Nothing) As EnuLinkType
            ' noter que cette fonction devient public utiliser ds la libray 
            Culture = FormatCulture(Culture)
            Dim Type As EnuLinkType
            If Me.LinksType.ContainsKey(Culture) Then
                Type = Me.LinksType(Culture)
            Else
                Type = Me.LinksType("DEFAULT")
            End If

            Return Type

        End Function

        ''' <summary>
        ''' Auto types are the ones GetLink resolves through files (site file, source file or stored
        ''' copy) instead of returning the stored path.
        ''' </summary>
        Friend Function IsAuto(Optional ByVal Culture As String = Nothing) As Boolean

            Dim LinkType As EnuLinkType = Me.GetLinkType(Culture)

            ' link type
            Select Case LinkType

                ' link auto
                Case EnuLinkType.SkinImage,
                     EnuLinkType.ElementJs,
                     EnuLinkType.ElementPhp,
                     EnuLinkType.ElementCss,
                     EnuLinkType.ElementImage
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' Adds or overwrites the type for the normalized culture.
        ''' </summary>
        Public Sub SetLinkType(ByVal LinkType As EnuLinkType, Optional ByVal Culture As String = Nothing)
            Culture = FormatCulture(Culture)

            If Me.LinksType.ContainsKey(Culture) Then

                Me.LinksType(Culture) = LinkType

            Else
                Me.LinksType.Add(Culture, LinkType)
            End If
        End Sub

#Region  "ListSources"

        ' renvoi un string item contenant un fichier source s'il existe
        Friend Overloads Function GetListSourcesPath() As Dictionary(Of String, String)

            ' Copies only entries with a non-empty path, so cultures blanked by UpdateLink are
            ' left out.
            Dim ListSourcesPath As New Dictionary(Of String, String)

            For Each LocalizableItem As KeyValuePair(Of String, String) In Me.LocalizableSourcePath.Items

                If String.IsNullOrEmpty(LocalizableItem.Value) = True Then
                    Continue For
                End If

                ListSourcesPath.Add(LocalizableItem.Key, LocalizableItem.Value)

            Next

            Return ListSourcesPath
        End Function

        ' clear 
        Friend Sub ClearListSourcePath(Optional ByVal Culture As String = Nothing)
            ' A null or empty culture replaces the whole map; otherwise only that culture's entry
            ' is removed.
            If String.IsNullOrEmpty(Culture) Then
                LocalizableSourcePath = New ZenleTro.WebElement.DataType.LocalizableString()
            Else
                LocalizableSourcePath.RemoveByCulture(Culture)
            End If

        End Sub
#End Region

        Friend Overloads Sub ClearListSitePath(Optional ByVal Culture As String = Nothing)
            ' Same rule as ClearListSourcePath, applied to site paths.
            If String.IsNullOrEmpty(Culture) Then
                LocalizableSitePath = New ZenleTro.WebElement.DataType.LocalizableString()
            Else
                LocalizableSitePath.RemoveByCulture(Culture)
            End If

        End Sub

        ' renvoi un string item contenant un sitepath !!!! necessatirement
        Friend Overloads Function GetListSitePath() As Dictionary(Of String, String)

            ' Empty paths are skipped here too, and IsEmpty depends on that.
            Dim ListSitePath As New Dictionary(Of String, String)

            For Each LocalizableItem As KeyValuePair(Of String, String) In Me.LocalizableSitePath.Items

                If String.IsNullOrEmpty(LocalizableItem.Value) = True Then
                    Continue For
                End If

                ListSitePath.Add(LocalizableItem.Key, LocalizableItem.Value)

            Next

            Return ListSitePath
        End Function

        Friend Overloads Function LinkPathCount() As Integer

            ' Counts every culture entry, including those with empty paths that GetListSitePath
            ' skips.
            Return Me.LocalizableSitePath.Items.Count

        End Function

        ' for current Culture , 
        Public Overloads Function IsEmpty(Optional ByVal Culture As String = Nothing) As Boolean

            ' With no culture, the link is empty when no culture has a non-empty site path. With a
            ' culture, it is empty when that culture key has none. The key is used as given, not
            ' through FormatCulture. Falling off the end returns False.
            If Culture Is Nothing Then

                If (Me.GetListSitePath.Count = 0) Then
                    Return True
                End If

            Else

                If Me.GetListSitePath.ContainsKey(Culture) = False Then
                    Return True
                End If

            End If

        End Function

        Friend Sub UpdateFileSize()
            ' Measures the file at the IO path resolved with no culture; if that file does not
            ' exist, _FileSize is left unchanged.
            Dim IOPath As String = Me.GetIOPath()

            If OEIO.File.Exists(IOPath, True, True) = OESuccess.Yes Then
                Dim FileInfo As New OEIO.FileInfo(IOPath, True, True)
                _FileSize = FileInfo.Length(True, True)

            End If

        End Sub

        Public Sub UpdateLink(ByVal LinkType As EnuLinkType, ByVal LinkPath As String, Optional ByVal Culture As String = Nothing)

            Culture = FormatCulture(Culture)

            ' Pointing the link at a site path clears the culture's source path, so GetLink for
            ' auto types no longer falls back to an older temp source.
            Me.LocalizableSitePath.SetValue(LinkPath, Culture)
            Me.LocalizableSourcePath.SetValue(String.Empty, Culture)

            Me.SetLinkType(LinkType, Culture)

            'update filesize
            If IsImage(LinkType) = True Then
                ' open bitmap
                Dim OBitmap As OBitmap = ZenleTro.Tools.Picture.OpenBitmap2(Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, LinkPath, "/"), "DEFAULT")

                ' The bitmap is opened from LocalRootPath joined with LinkPath; if it cannot be
                ' opened, _ImageSize keeps its previous value.
                If OBitmap IsNot Nothing Then
                    ' update size

                    Me._ImageSize = OBitmap.Bitmap.Size

                    ZenleTro.Tools.Picture.CloseBitmap(OBitmap)

                End If


            End If

            ' The size is refreshed after the type is set, because GetIOPath depends on the type.
            Me.UpdateFileSize()

        End Sub

        ''' <summary>
        ''' Image types are the ones whose pixel size UpdateLink records.
        ''' </summary>
        Public Function IsImage(ByVal LinkType As EnuLinkType) As Boolean
            ' cette fonction permet de calculer l'imageSize
            Select Case LinkType
                Case EnuLinkType.BiblioImage, EnuLinkType.SkinImage, EnuLinkType.ElementImage
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' LinkPath must contain a dot, because the version tag is inserted before the last one.
        ''' For example, css/site.css becomes css/site_v, then FormatedOEVersion(), then .css. With
        ''' no dot, LastIndexOf gives -1 and Insert throws.
        ''' </summary>
        Public Sub CreateLinkByFile(ByVal LinkType As EnuLinkType, ByVal SourcePath As String, ByVal LinkPath As String, Optional ByVal Culture As String = Nothing)

            ' anciennement addlinkbyfile

            'addversion pour les css // js // and php 
            LinkPath = LinkPath.Insert(LinkPath.LastIndexOf("."), "_v" & FormatedOEVersion())

            ' A missing source shows a user error and leaves the link unchanged.
            If OEIO.File.Exists(SourcePath, True, True) <> OESuccess.Yes Then
                OError.ShowUserError("04 1 0 02", SourcePath, "", "")
                Return
            End If

            Dim SourceFileInfo As New OEIO.FileInfo(SourcePath, True, True)
            ' The size is recorded before the validity check, so an invalid file still updates
            ' _FileSize.
            _FileSize = SourceFileInfo.Length(True, True)

            If SourceFileInfo.IsValide() <> OESuccess.Yes Then
                Return

            End If

            'create source file
            Dim TempFilePath As String = Path.CombinePath(Tools.Path.GetTempDirectory(), OEIO.Path.GetRandomFileName(True, True) + SourceFileInfo.Extension(True, True), "/")

            ' The source is copied to a random temp name that keeps its extension. If the copy
            ' fails, nothing else changes, because the maps are written only after it succeeds.
            If SourceFileInfo.CopyTo(TempFilePath, True, True) Is Nothing Then
                Return
            End If

            Me.LocalizableSitePath.SetValue(LinkPath, Culture)
            Me.LocalizableSourcePath.SetValue(TempFilePath, Culture)
            Me.SetLinkType(LinkType, Culture)

        End Sub

        Public Function UpdateLinkByResX(ByVal Bitmap As Bitmap, Optional ByVal Culture As String = Nothing) As Boolean

            ' Overwrites the existing file in place by deleting it and saving the bitmap at the
            ' same IO path. Returns False when there is no IO path or the delete reports an error.
            Dim Path As String = Me.GetIOPath(Culture)

            If String.IsNullOrEmpty(Path) Then
                Return False
            End If

            If OEIO.File.Delete(Path, True, True) = OESuccess.Err Then
                Return False
            End If

            Tools.Picture.SaveToFile(Bitmap, Path)

            ' size
            _ImageSize = Bitmap.Size
            Me.UpdateFileSize()

            Return Tools.File.CreateUpdateFile(Me.LocalizableSitePath.GetValue(Culture))

        End Function

        ' pour gerer l'update 
        Public Sub CreateLinkByResX(ByVal LinkType As EnuLinkType, ByVal Bitmap As Bitmap, ByVal LinkPath As String, Optional ByVal Culture As String = Nothing)

            Dim Extension As String = OEIO.Path.GetExtension(LinkPath, True, True)

            ' Without an extension nothing is done, since the extension names the temp file
            ' written below.
            If String.IsNullOrEmpty(Extension) Then
                Return
            End If

            ' cause a forgotten bug restoring localizable 
            Me.LocalizableSitePath.Items.OnDeserialization(Nothing)

            ' si le sitepath = link path verifier si les valeurs de source sont differentes via la fonctions de size then upload
            If LinkPath = Me.LocalizableSitePath.GetValue(Culture) Then

                ' When the link already points at LinkPath, the file is overwritten in place
                ' first. Only if that fails does the code go on to create a new temp source.
                If UpdateLinkByResX(Bitmap, Culture) = True Then
                    Return
                End If

            End If
            ' The fallback saves the bitmap under a random temp name with LinkPath's extension and
            ' records it as the culture's source.
            Dim SourcePath As String = Path.CombinePath(Tools.Path.GetTempDirectory(), OEIO.Path.GetRandomFileName(True, True) + Extension, "/")
            ZenleTro.Tools.Picture.SaveToFile(Bitmap, SourcePath)

            Me.LocalizableSitePath.SetValue(LinkPath, Culture)
            Me.LocalizableSourcePath.SetValue(SourcePath, Culture)
            Me.SetLinkType(LinkType, Culture)

            'size
            Me.UpdateFileSize()

            ' The image size comes from the bitmap, not from the file on disk.
            _ImageSize = Bitmap.Size

        End Sub

        ''' <summary>
        ''' A directory oldPath rewrites every site path under it, while a file oldPath rewrites
        ''' only exact matches. Each changed culture is re-linked through UpdateLink, which keeps
        ''' the type, clears the source and refreshes the sizes. FreeUrl cultures are left as they
        ''' are.
        ''' </summary>
        Friend Sub ReplaceAllLinksPath(ByVal oldPath As String, ByVal NewPath As String)
            ' init la collection des path a updater
            Dim LinksPath As New Dictionary(Of String, String)

            ' mise a jour 
            If Tools.Path.IsDirectory(oldPath) = True Then
                LinksPath = Me.RenameFolderRessource(oldPath, NewPath)

            Else
                LinksPath = Me.RenameFileRessource(oldPath, NewPath)
            End If

            ' enumeration de la collection
            Dim LinkType As EnuLinkType

            For Each singleLinksPath As KeyValuePair(Of String, String) In LinksPath

                ' recuperation du type
                LinkType = Me.GetLinkType(singleLinksPath.Key)

                If LinkType.Equals(EnuLinkType.FreeUrl) Then
                    Continue For
                End If

                Me.UpdateLink(LinkType, singleLinksPath.Value, singleLinksPath.Key)

            Next
        End Sub

        ''' <summary>
        ''' Example with OldPath img and NewPath media: img/logo.png becomes media/logo.png and img
        ''' itself becomes media. img2/x.png is skipped because its remainder 2/x.png does not start
        ''' with /. An empty NewPath maps every match to an empty path.
        ''' </summary>
        Private Function RenameFolderRessource(ByVal OldPath As String, ByVal NewPath As String) As Dictionary(Of String, String)

            Dim LinksPath As New Dictionary(Of String, String)

            For Each itemLink As KeyValuePair(Of String, String) In Me.LocalizableSitePath.Items

                Dim SitePath As String = itemLink.Value

                ' request
                SitePath = SitePath
                OldPath = OldPath

                If SitePath.StartsWith(OldPath) Then
                    ' add request
                    Dim Difference As String = String.Empty

                    If String.Equals(SitePath, OldPath) = False Then

                        Difference = SitePath.Substring(OldPath.Length)

                        ' check first sep
                        If Not (Difference.StartsWith("/")) Then
                            Continue For
                        End If

                        If Difference.StartsWith("\") Then
                            Continue For
                        End If

                    End If

                    ' add default new path
                    If String.IsNullOrEmpty(NewPath) Then
                        LinksPath.Add(itemLink.Key, String.Empty)
                    Else
                        LinksPath.Add(itemLink.Key, NewPath & Difference)
                    End If

                End If

            Next

            Return LinksPath

        End Function

        ''' <summary>
        ''' Only exact matches are renamed, and an empty NewPath blanks the path.
        ''' </summary>
        Private Function RenameFileRessource(ByVal OldPath As String, ByVal NewPath As String) As Dictionary(Of String, String)

            Dim LinksPath As New Dictionary(Of String, String)

            For Each itemLink As KeyValuePair(Of String, String) In Me.LocalizableSitePath.Items
                Dim SitePath As String = itemLink.Value

                If String.Equals(SitePath, OldPath) Then

                    If String.IsNullOrEmpty(NewPath) Then

                        LinksPath.Add(itemLink.Key, String.Empty)
                    Else
                        LinksPath.Add(itemLink.Key, NewPath)
                    End If

                End If
            Next

            Return LinksPath

        End Function

        Private Function RenameFileOrTemplatePage(ByVal OldPath As String, ByVal NewPath As String) As Dictionary(Of String, String)
            Return Nothing
        End Function

#Region "File Edition"
        ' enregistre en ram le diskfile
        Friend Sub StoreFile()

            ' Only SkinImage links are loaded into memory, as a Bitmap with the file extension.
            ' Other types, and links with no IO path, leave the stored copy unchanged.
            Dim IOPath As String = Me.GetIOPath()

            If String.IsNullOrEmpty(IOPath) = False Then

                Dim LinkType As EnuLinkType = Me.GetLinkType()

                Select Case LinkType
                    Case EnuLinkType.SkinImage
                        LinkSourceFile.SetBinSource(New Bitmap(IOPath), OEIO.Path.GetExtension(IOPath, True, True))
                End Select

            End If

        End Sub

        Friend Sub ClearStoredFile()
            ' After disposal the field is cleared, so the next access creates a fresh empty
            ' LinkSourceFile.
            Me.LinkSourceFile.Dispose()
            Me.LinkSourceFile = Nothing
        End Sub
#End Region

        ''' <summary>
        ''' Exact, case-sensitive comparison against each culture's site path; with no match the
        ''' function ends without Return and yields False.
        ''' </summary>
        Friend Function LinkExist(ByVal LinkPath As String) As Boolean

            LinkPath = LinkPath

            For Each SitePath As String In Me.LocalizableSitePath.Items.Values

                If String.Equals(LinkPath, SitePath) Then
                    Return True
                End If

            Next

        End Function

        ''' <summary>
        ''' A plain prefix test, so img matches both img/a.png and img2/a.png.
        ''' </summary>
        Friend Function FolderExistInLink(ByVal FolderPath As String) As Boolean

            FolderPath = FolderPath

            For Each SitePath As String In Me.LocalizableSitePath.Items.Values

                If SitePath.StartsWith(FolderPath) Then
                    Return True
                End If

            Next

            Return False

        End Function

        ''' <summary>
        ''' Writes the stored copy to a random temp file with its extension, records that file as
        ''' the culture's source path, and returns it as a URI from Utils.PathToUri.
        ''' </summary>
        Private Function CreateLinkSourceFileTempFile(ByVal Culture As String) As String
            Dim FilePath As String = Path.CombinePath(Tools.Path.GetTempDirectory(), OEIO.Path.GetRandomFileName(True, True) + Me.LinkSourceFile.FileExtension, "/")
            Me.LinkSourceFile.SaveAs(FilePath)
            Me.LocalizableSourcePath.SetValue(FilePath, Culture)

            Return Utils.PathToUri(FilePath)
        End Function

        Private Function PageLinkToHtm(ByVal Link As String, ByVal culture As String) As String

            culture = FormatCulture(culture)

            ' Empty links stay empty. A page not found in LastLinksMap gives an empty string;
            ' otherwise the result is the page's HTML file name for the culture.
            If String.IsNullOrEmpty(Link) Then
                Return Link
            End If

            'recherche du htm sur la pagePath
            Dim FoundPage As LinksPage = ZenleTro.Tools.Common.LastLinksMap.FindLinksPage(Link)

            If FoundPage Is Nothing Then
                Return String.Empty
            End If

            Return ZenleTro.Tools.Path.GetHtmlFileName(FoundPage, culture)

        End Function


        Public Function GetSitePath(Optional ByVal Culture As String = Nothing) As String
            Return Me.LocalizableSitePath.GetValue(Culture)
        End Function

        ''' <summary>
        ''' Non-auto types return the stored path, with AutoPage mapped to its HTML file and Empty
        ''' to an empty string. Auto types try, in order: a new temp file when the stored copy's
        ''' serial differs from BinSourceSerial, the site file under LocalRootPath, the existing
        ''' source file as a URI, and the stored copy written to a temp file. If none applies, the
        ''' result is empty.
        ''' </summary>
        Friend Function GetLink(Optional ByVal Culture As String = Nothing) As String

            Dim LinkType As EnuLinkType = Me.GetLinkType(Culture)

            If Me.IsAuto(Culture) = False Then

                Select Case LinkType

                    Case EnuLinkType.AutoPage

                        'linksPage
                        Return PageLinkToHtm(Me.LocalizableSitePath.GetValue(Culture), Culture)
                    Case EnuLinkType.Empty

                        Return String.Empty
                    Case Else

                        Return Me.LocalizableSitePath.GetValue(Culture)
                End Select


            End If

            Dim SitePath As String = Me.LocalizableSitePath.GetValue(Culture)

            '' verification de si la version est updated dans la class linksource

            If String.Equals(Me.LinkSourceFile.FileSerial, LinkSourceFile.BinSourceSerial) = False Then

                Return Me.CreateLinkSourceFileTempFile(Culture)

            End If

            ' The site-file check is skipped when no global configuration is loaded.
            If ZenleTro.Tools.Common.GlobalConfiguration IsNot Nothing Then
                If OEIO.File.Exists(Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, SitePath, "/"), True, True) = OESuccess.Yes Then

                    Return SitePath
                End If
            End If

            Dim SourcePath As String = Me.LocalizableSourcePath.GetValue(Culture)

            If OEIO.File.Exists(SourcePath, True, True) = OESuccess.Yes Then
                Return Utils.PathToUri(SourcePath)

            End If

            If Me.LinkSourceFile.BinSource IsNot Nothing Then

                Return Me.CreateLinkSourceFileTempFile(Culture)

            End If

            Return String.Empty


        End Function

        ' recupere le link brute // pour affichage administration / relatif / 
        Friend Function GetBaseLink(Optional ByVal Culture As String = Nothing) As String

            Return Me.LocalizableSitePath.GetValue(Culture)

        End Function

        ''' <summary>
        ''' FreeUrl and JavascriptPreformat are handled before any path logic. File URIs, and calls
        ''' without a page, get GetLink's result unchanged. Editor rendering gets an absolute file
        ''' URI under LocalRootPath, and other modes get a path relative to the page's DataPagePath.
        ''' </summary>
        Friend Function GetRelativeLink(ByVal Page As Page, Optional ByVal Culture As String = Nothing) As String

            Dim GetLinkPath As String = Me.GetLink(Culture)

            ' Return an empty string if there is no link path.
            If String.IsNullOrEmpty(GetLinkPath) Then
                Return String.Empty
            End If

            Select Case Me.GetLinkType(Culture)

                Case EnuLinkType.FreeUrl

                    Return GetLinkPath

                Case EnuLinkType.JavascriptPreformat

                    ' Clearing the target makes the Target getter hand out a new default
                    ' LinkTarget next time. The stored link must be numeric, because CInt throws
                    ' on other text.
                    Me.Target = Nothing
                    Return JavaScriptLink.getScript(CInt(GetLinkPath))

            End Select

            If GetLinkPath.StartsWith("file:///") Then

                Return GetLinkPath

            End If

            If Page Is Nothing Then

                Return GetLinkPath

            End If

            If Page.RenderMode = Page.EnuTypeRenderMode.Editor Then

                ' do not work with 404type css
                Return "file:///" & Common.GlobalConfiguration.LocalRootPath & "/" & GetLinkPath
            End If

            Return ConvertToRelativeLink(Page.DataPagePath, GetLinkPath)

        End Function

        ''' <summary>
        ''' Example: base a/b/index.html and link a/c/img.png share only a, so the depth is 1. One
        ''' ../ climbs out of b, and the rest of the link gives ../c/img.png. A base without / keeps
        ''' no folders and returns the link unchanged.
        ''' </summary>
        Friend Shared Function ConvertToRelativeLink(ByVal BasePath As String, ByVal LinkPath As String) As String
            ' make paths same length by removing filenames:
            Dim BaseSplit() As String = BasePath.Split("/")

            ' Remove last item (e.g. Index.html) and calculate depth
            ReDim Preserve BaseSplit(BaseSplit.Length - 2)

            ' calculate depth
            Dim DepthIndex As Integer

            Dim LinkPathSplit() As String = LinkPath.Split("/")

            DepthIndex = 0

            For SplitIndex As Integer = 0 To Math.Min(BaseSplit.Length, LinkPathSplit.Length) - 1
                If Not (String.Equals(BaseSplit(SplitIndex), LinkPathSplit(SplitIndex))) Then Exit For
                DepthIndex = DepthIndex + 1
            Next

            ' insert more paths to return up to root
            Dim result As New System.Text.StringBuilder
            For i As Integer = DepthIndex To BaseSplit.Length - 1
                result.Append("../")
            Next

            ' append path below depth
            For i As Integer = DepthIndex To LinkPathSplit.Length - 1
                If i > DepthIndex Then result.Append("/")
                result.Append(LinkPathSplit(i))
            Next

            Return result.ToString

        End Function

        Friend Function ToCss(ByVal Page As Page) As String
            ' MAKE LINK:

            Dim LinkValue As String = Me.GetRelativeLink(Page)

            ' Wraps the relative link for the default culture as url("...") with double quotes; an
            ' empty link gives an empty string.
            If Not String.IsNullOrEmpty(LinkValue) Then
                Return "url(" + Chr(34) + LinkValue + Chr(34) + ")"
            End If

            Return String.Empty
        End Function


        ''' <summary>
        ''' Resolves the default culture's link, so for auto types this can create a temp file.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.GetLink()

        End Function

        Public Function GetIOPath(Optional ByVal Culture As String = Nothing) As String

            Dim LinkType As EnuLinkType = Me.GetLinkType(Culture)


            ' Only types other than FreeUrl and Empty have a disk path.
            If LinkType <> EnuLinkType.FreeUrl And LinkType <> EnuLinkType.Empty Then

                Dim Link As String = Me.GetLink(Culture)

                'verification avec path
                If String.IsNullOrEmpty(Link) Then
                    Return String.Empty
                End If

                If Link.StartsWith("file:///") Then
                    Return Link.Substring(8, Link.Length - 8)
                End If

                Return Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, Link, "/")

            End If

            Return String.Empty

        End Function


#Region "Utils"
        ''' <summary>
        ''' Keeps only the first group of a new GUID, which is eight hex digits.
        ''' </summary>
        Public Sub NewID()
            Me._ID = System.Guid.NewGuid.ToString().Split("-")(0)

        End Sub
#End Region

    End Class

End Namespace
