' Builds and normalizes file-system paths for the application: fixed locations on the machine and
' in the user profile, per-user app-data files, site-structure folders chosen by an enum, and
' per-language output names for pages. Most joins go through CombinePath, which cleans both sides
' with FormatPath, joins them with OEIO.Path.Combine and then sets every separator through
' SlashConverter. Other helpers tell reserved structure folders from user folders, split names
' from extensions, pick an unused folder name on a remote connection and sanitize element names
' while reporting what they replaced. The only shared state read is Common.GlobalConfiguration,
' for active languages, site name and local root.
Imports ZenleTro.WebSite.Connection

Namespace Tools
    Public NotInheritable Class Path
#Region "Get Path"
        ''' <summary>
        ''' Maps each active language code to that page's output file name. A code that appears
        ''' twice in the active list would make Dictionary.Add throw.
        ''' </summary>
        Friend Shared Function GetListHtmlPagesName(LinksPage As WebElement.LinksManager.LinksPage) As Dictionary(Of String, String)
            Dim Result As New Dictionary(Of String, String)
            For Each Lang In Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage
                Result.Add(Lang.Code, Path.GetHtmlFileName(LinksPage, Lang.Code))
            Next
            Return Result
        End Function

        ''' <summary>
        ''' Ext stays ".htm" unless the scripting kind is Php, Asp or Aspx. The culture "DEFAULT"
        ''' gets no language part, and other cultures are inserted in lower case before the
        ''' extension. For example, DataPagePath "pages/home.xml" with culture "FR" and Php gives
        ''' "pages/home.fr.php". A DataPagePath with no dot makes LastIndexOf return -1, and
        ''' Substring then throws.
        ''' </summary>
        Friend Shared Function GetHtmlFileName(LinksPage As WebElement.LinksManager.LinksPage, Culture As String) As String
            Dim Ext As String = ".htm"
            Select Case LinksPage.ServerSiteScripting
                Case WebElement.Page.EnuServerSiteScripting.Php
                    Ext = ".php"
                Case WebElement.Page.EnuServerSiteScripting.Asp
                    Ext = ".asp"
                Case WebElement.Page.EnuServerSiteScripting.Aspx
                    Ext = ".aspx"
            End Select
            If Culture.Equals("DEFAULT") Then
                Return LinksPage.DataPagePath.Substring(0, LinksPage.DataPagePath.LastIndexOf(".")) & Ext
            Else
                Return LinksPage.DataPagePath.Substring(0, LinksPage.DataPagePath.LastIndexOf(".")) & "." & Culture.ToLower & Ext
            End If
        End Function

        ''' <summary>
        ''' Absolute kinds come from the computer root, special folders, the application base
        ''' directory or the per-user app-data folder. Relative kinds are site-structure names that
        ''' only become absolute through rootPath. Any value not listed returns "" at once, skipping
        ''' rootPath and SecondaryPath.
        ''' </summary>
        Friend Shared Function GetStructurePath(Type As Enu.StructureType, Optional ByVal rootPath As String = "", Optional ByVal SecondaryPath As String = "") As String
            Dim result As String = ""
            Select Case Type
                Case Enu.StructureType.Ordinateur
                    result = "C:\"
                Case Enu.StructureType.Bureau
                    result = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                Case Enu.StructureType.Personnel
                    ' Personnel is the parent of the Personal (My Documents) folder, found through
                    ' OEIO.Directory.GetParent rather than read from a special folder.
                    result = OEIO.Directory.GetParent(Environment.GetFolderPath(Environment.SpecialFolder.Personal), True, True).FullName
                Case Enu.StructureType.MyDocument
                    result = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                Case Enu.StructureType.Temp
                    result = Environment.GetEnvironmentVariable("TEMP")
                Case Enu.StructureType.MyPictures
                    result = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
                Case Enu.StructureType.Application
                    result = AppDomain.CurrentDomain.BaseDirectory
                Case Enu.StructureType.ApplicationLocalConfig
                    ' The separator argument only sets the separators of the returned string. Both
                    ' sides are first normalized to "/" inside CombinePath.
                    result = CombinePath(AppDomain.CurrentDomain.BaseDirectory, "Config", "/")
                Case Enu.StructureType.ApplicationConfig
                    ' GetUserAppDataDirectory creates the folder if needed and may return Nothing,
                    ' which is then passed on to the caller.
                    result = GetUserAppDataDirectory("Config")
                Case Enu.StructureType.ApplicationConfigFile
                    result = CombinePath(GetUserAppDataDirectory("Config"), "Config.cfg", "/")
                Case Enu.StructureType.ApplicationOpenRecentProject
                    result = CombinePath(GetUserAppDataDirectory("Config"), "OpenRecentProject.cfg", "/")
                Case Enu.StructureType.SiteSync
                    result = CombinePath(AppDomain.CurrentDomain.BaseDirectory, "SiteSync", "\")
                Case Enu.StructureType.XmlUserDockManager
                    result = CombinePath(GetUserAppDataDirectory(), "UserDockManager.xml", "/")
                Case Enu.StructureType.XmlUserToolsBox
                    result = CombinePath(GetUserAppDataDirectory(), "UserToolsBox.xml", "/")
                Case Enu.StructureType.CustomDictionary
                    result = CombinePath(GetUserAppDataDirectory(), "CustomDictionary.txt", "/")
                Case Enu.StructureType.AdvFTPConfigFile
                    result = CombinePath(AppDomain.CurrentDomain.BaseDirectory, "Config\AdvFTPConfig.xml", "\")
                Case Enu.StructureType.Chromium
                    result = CombinePath(AppDomain.CurrentDomain.BaseDirectory, "Chromium", "\")
                Case Enu.StructureType.ChromiumCache
                    result = CombinePath(AppDomain.CurrentDomain.BaseDirectory, "Chromium\Cache", "\")
                Case Enu.StructureType.ChromiumLogFile
                    result = CombinePath(AppDomain.CurrentDomain.BaseDirectory, "Chromium\Log.txt", "\")
                Case Enu.StructureType.WebSiteModel
                    result = CombinePath(AppDomain.CurrentDomain.BaseDirectory, "Models", "\")
                Case Enu.StructureType.WebSiteModelDefault
                    result = CombinePath(AppDomain.CurrentDomain.BaseDirectory, "Models\Default", "\")
                Case Enu.StructureType.LogAppData
                    result = GetUserAppDataDirectory("LOG")
                Case Enu.StructureType.LogProject
                    ' LogProject and the "Common\..." entries below are relative to a project root
                    ' and stay relative when rootPath is empty.
                    result = "Common\LOG"

                Case Enu.StructureType.DefaultWebSiteFolder
                    result = Path.CombinePath(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "ZenleTro", "/")

                Case Enu.StructureType.Common
                    result = "Common"
                Case Enu.StructureType.Files
                    result = "Files"
                Case Enu.StructureType.Files_Audio
                    result = "Files\Audio"
                Case Enu.StructureType.Files_Flash
                    result = "Files\Flash"
                Case Enu.StructureType.Files_Image
                    result = "Files\Image"
                Case Enu.StructureType.Files_Media
                    result = "Files\Media"
                Case Enu.StructureType.Files_Other
                    result = "Files\Other"
                Case Enu.StructureType.Files_Video
                    result = "Files\Video"
                Case Enu.StructureType.Upload
                    result = "Upload"
                Case Enu.StructureType.Data
                    result = "Data"
                Case Enu.StructureType.Garbage

                    result = "Garbage"
                Case Enu.StructureType.WEFiles
                    result = "WEFiles"
                Case Enu.StructureType.WEFiles_Client
                    result = "WEFiles\Client"
                Case Enu.StructureType.WEFiles_Css
                    result = "WEFiles\Css"
                Case Enu.StructureType.WEFiles_Image
                    result = "WEFiles\Image"
                Case Enu.StructureType.WEFiles_Image_Skin
                    result = "WEFiles\Image\Skin"
                Case Enu.StructureType.WEFiles_Server
                    result = "WEFiles\Server"
                Case Enu.StructureType.Templates
                    result = "Templates"
                Case Enu.StructureType.templatesControls
                    result = "Templates" & "\Controls"

                Case Enu.StructureType.SiteMap
                    result = "sitemap.xml"
                Case Enu.StructureType.RobotSiteMap
                    result = "robots.txt"
                Case Enu.StructureType.Config
                    result = CombinePath(rootPath, "#.ope", "/")
                Case Enu.StructureType.ConfigLinkMap
                    result = "Common\Linkmap.cfg"
                Case Enu.StructureType.ConfigUser
                    result = "Common\user.cfg"
                Case Enu.StructureType.ConfigGarbage
                    result = "Common\Garbage.cfg"
                Case Enu.StructureType.ConfigLock
                    result = "Common\Lock.cfg"
                Case Enu.StructureType.ConfigSite
                    result = "Common\SiteConfig.cfg"
                Case Enu.StructureType.ConfigSiteUploadAllFileList
                    result = "Common\UploadAllFileList.cfg"
                Case Enu.StructureType.XmlUpload
                    result = "Common\DataFileSyncFtp.xml"
                Case Enu.StructureType.BrilavikTmp
                    result = "Common\TmpFTP"
                Case Enu.StructureType.Thumbnail
                    result = "Common\Thumbnail"
                Case Enu.StructureType.ProjectLock
                    result = "Common\project.lock"
                Case Enu.StructureType.PaletteFile
                    result = "Common\Palette.xml"
                Case Enu.StructureType.ElemFrame
                    result = "Common\ElemFrame"
                Case Else
                    Return ""
            End Select
            ' Both joins use CombinePath's default "/". Whenever rootPath or SecondaryPath is
            ' given, the result therefore uses forward slashes, whatever separator the case used.
            ' For example, Files_Image with rootPath "C:\Sites\A" becomes
            ' "C:/Sites/A/Files/Image".
            If Not String.IsNullOrEmpty(rootPath) Then
                result = CombinePath(rootPath, result)
            End If
            If Not String.IsNullOrEmpty(SecondaryPath) Then
                result = CombinePath(result, SecondaryPath)
            End If
            Return result
        End Function

        ''' <summary>
        ''' The folder is built with backslashes under LocalApplicationData. It is created when
        ''' OEIO.Directory.Exists does not report Yes. If creation returns Nothing, the method
        ''' returns Nothing instead of a path that does not exist.
        ''' </summary>
        Friend Shared Function GetUserAppDataDirectory(Optional ByVal SubFolder As String = "") As String
            Dim Path As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\ixviNix\ZenleTro"
            If Not String.IsNullOrEmpty(SubFolder) Then
                Path = Path & "\" & SubFolder
            End If
            If OEIO.Directory.Exists(Path, True, True) <> ZenleTro.OESuccess.Yes Then
                If OEIO.Directory.CreateDirectory(Path, True, True) Is Nothing Then Return Nothing
            End If
            Return Path
        End Function

        ''' <summary>
        ''' No return type is declared, so the result is typed Object. It is the OEIO temp path with
        ''' a product-named folder appended, created on demand in the same way as
        ''' GetUserAppDataDirectory.
        ''' </summary>
        Friend Shared Function GetTempDirectory()
            Dim TempPath As String = OEIO.Path.GetTempPath(True, True) & "ZenleTro"
            If String.IsNullOrEmpty(TempPath) Then Return Nothing
            If OEIO.Directory.Exists(TempPath, True, True) <> ZenleTro.OESuccess.Yes Then
                If OEIO.Directory.CreateDirectory(TempPath, True, True) Is Nothing Then Return Nothing
            End If
            Return TempPath
        End Function

        ''' <summary>
        ''' Tests a relative folder, converted to backslashes and lower case, against a fixed set of
        ''' reserved names. Only exact matches count, so "files\" with a trailing separator or a
        ''' deeper path such as "files\image\x" returns False. The SiteName case is read from the
        ''' global configuration on each call.
        ''' </summary>
        Friend Shared Function IsOEFixeFolder(ByVal FolderPath As String) As Boolean

            FolderPath = SlashConverter(FolderPath, "\")

            Select Case FolderPath.ToLower
                Case "Templates"
                    Return False
                Case "wefiles"
                    Return True
                Case "common"
                    Return True
                Case "garbage"
                    Return True
                Case "files"
                    Return True
                Case Common.GlobalConfiguration.SiteName
                    Return True
                Case "~editormodjs"
                    Return True
                Case "iwcfiles"
                    Return True
                Case "backup"
                    Return True
                Case "files\flash"
                    Return True
                Case "files\audio"
                    Return True
                Case "files\image"
                    Return True
                Case "files\media"
                    Return True
                Case "files\other"
                    Return True
                Case "files\video"
                    Return True
                Case "templates\controls"
                    Return True
                Case "wefiles\client"
                    Return True
                Case "wefiles\css"
                    Return True
                Case "wefiles\image"
                    Return True
                Case "wefiles\server"
                    Return True
                Case "data"
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Sandard file system struture 
        ''' </summary>
        ''' <param name="RelativePath">for exemple Files\Audio</param>
        Friend Shared Function IsOEFolder(ByVal RelativePath As String) As Boolean
            ' Lower-casing and dropping one trailing slash make "Files\Audio\" compare equal to
            ' "files/audio".
            RelativePath = SlashConverter(RelativePath, "/").ToLower()
            If RelativePath.EndsWith("/") Then RelativePath = RelativePath.Substring(0, RelativePath.Length - 1)

            Dim List As String() = {"Templates", "wefiles/*", "common/*", "garbage", "files", "backup", "files/flash", "files/audio", "files/image", "files/media", "files/other", "files/video", "templates/*", "data/*"}

            For Each folder As String In List
                If folder.EndsWith("/*") Then
                    If RelativePath.StartsWith(folder.Substring(0, folder.Length - 2)) Then
                        Return True
                    End If
                ElseIf RelativePath.Equals(folder) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Looks up a name under ParentRoot on the remote connection that Connection.Exist does not
        ''' report as existing. FormatName gets "{0}" appended if it has none. The placeholder is
        ''' filled first with "", then with "(1)", "(2)" and so on. For example, "New folder {0}"
        ''' with "New folder " taken gives "New folder (1)". The loop has no upper bound and ends
        ''' only when a free name is found.
        ''' </summary>
        Friend Shared Function SearchFolderName(ByVal ParentRoot As String, ByVal Connection As BrilavikConnection, ByVal FormatName As String) As String
            If Not FormatName.Contains("{0}") Then FormatName &= "{0}"
            Dim Result As String = String.Format(FormatName, "")
            Dim FullPath As String = CombinePath(ParentRoot, Result, "/")
            If Connection.Exist(FullPath) <> OESuccess.Yes Then Return Result
            Dim CanContinu = True
            Dim i As Integer = 1
            Dim TempFolderName As String
            While CanContinu
                TempFolderName = "(" & i.ToString & ")"
                Result = String.Format(FormatName, TempFolderName)
                FullPath = CombinePath(ParentRoot, Result, "/")
                If Connection.Exist(FullPath) <> OESuccess.Yes Then Exit While
                i += 1
            End While
            Result = Result.Trim
            Return Result
        End Function

        ''' <summary>
        ''' Indique si le chemin saisie dans est un fichier ou un dossier
        ''' </summary>
        Friend Shared Function IsDirectory(ByVal Path As String) As Boolean
            ' The test is a heuristic on the text alone, with no file-system access. Empty or
            ' dot-less input counts as a directory, and a dotted name with no slash counts as a
            ' file. Otherwise the path is a directory only when the last slash comes after the
            ' last dot. So "a.b/c" is a directory and "dir/file.txt" is a file.
            If String.IsNullOrEmpty(Path) Then Return True
            If Path.Contains("\") Then Path = Path.Replace("\", "/")
            If Not Path.Contains(".") Then
                Return True
            Else
                If Not Path.Contains("/") Then Return False
                If Path.LastIndexOf("/") > Path.LastIndexOf(".") Then Return True Else Return False
            End If
        End Function

        ''' <summary>
        ''' Directories return their last "/"-separated segment. A trailing slash leaves an empty
        ''' segment, and the original Path is then returned unchanged. Files go through OEIO, with
        ''' or without the extension.
        ''' </summary>
        Public Shared Function GetFileOrFolderName(Path As String, Optional WithExtenction As Boolean = True) As String
            If IsDirectory(Path) Then
                Dim result As String = Path.Replace("\", "/")
                If Not result.Contains("/") Then Return result
                result = result.Substring(result.LastIndexOf("/") + 1)
                If result = String.Empty Then Return Path
                Return result.Substring(result.LastIndexOf("/") + 1)
            Else
                If WithExtenction Then
                    Return OEIO.Path.GetFileName(Path, True, True)
                Else
                    Return OEIO.Path.GetFileNameWithoutExtension(Path, True, True)
                End If
            End If
        End Function

        Public Shared Function GetFileExtention(ByVal path As String) As String
            Return OEIO.Path.GetExtension(path, True, True)
        End Function

        ''' <summary>
        ''' Takes everything from the first dot, so "archive.tar.gz" gives ".tar.gz".
        ''' GetFileExtention, by contrast, defers to OEIO.Path.GetExtension.
        ''' </summary>
        Friend Shared Function GetAssociatFileExtention(ByVal Path As String) As String
            If Not Path.Contains(".") Then
                Return String.Empty
            Else
                Return Path.Substring(Path.IndexOf("."))
            End If
        End Function

        ''' <summary>
        ''' The OEIO directory name is passed through FormatPath, so the parent comes back with
        ''' forward slashes and no leading or trailing slash.
        ''' </summary>
        Friend Shared Function GetParentDirectory(ByVal Path As String) As String
            Return FormatPath(OEIO.Path.GetDirectoryName(Path, True, True))
        End Function

        ''' <summary>
        ''' For example, "\\Site\\Files\\" becomes "/Site/Files/", then "Site/Files/", then
        ''' "Site/Files". A drive root such as "C:\" becomes "C:/" and keeps its trailing slash,
        ''' because it ends in ":/". A leading slash is always removed, which makes rooted
        ''' Unix-style paths relative.
        ''' </summary>
        Friend Shared Function FormatPath(ByVal Path As String) As String
            If String.IsNullOrEmpty(Path) Then Return Path
            Path = Path.Replace("\", "/")
            ' The replacement repeats because one pass over "///" still leaves "//".
            While Path.Contains("//")
                Path = Path.Replace("//", "/")
            End While
            If Path.StartsWith("/") Then Path = Path.Remove(0, 1)
            If Path.EndsWith(":/") Then Return Path
            If Path.EndsWith("/") Then Path = Path.Remove(Path.LastIndexOf("/"))
            Return Path
        End Function

        ''' <summary>
        ''' Any TypeSlash other than "\" produces forward slashes.
        ''' </summary>
        Friend Shared Function SlashConverter(ByVal str As String, Optional ByVal TypeSlash As Char = "/"c) As String
            If TypeSlash = "\" Then
                Return str.Replace("/", "\")
            Else
                Return str.Replace("\", "/")
            End If
        End Function

        ''' <summary>
        ''' Removes the OEIO invalid file-name characters and every dot, then trims. So "my.page?"
        ''' gives "mypage" and an extension is not kept.
        ''' </summary>
        Public Shared Function FormatElementName(ByVal TempFileName As String) As String
            Dim InvalideChar As Char() = OEIO.Path.GetInvalidFileNameChars(True, True)
            For Each c As Char In InvalideChar
                If TempFileName.Contains(c) Then TempFileName = TempFileName.Replace(c, "")
            Next
            TempFileName = TempFileName.Replace(".", "")
            Return TempFileName.Trim
        End Function

        ''' <summary>
        ''' Removes the extension before sanitizing and appends it again afterwards, so its dot is
        ''' not replaced with "_". ElementName is updated in place through ByRef.
        ''' </summary>
        Friend Shared Function InvalideCharWithExt(ByRef ElementName As String, ByVal IsPath As Boolean) As String()
            Dim Ext As String = GetFileExtention(ElementName)
            ElementName = GetFileOrFolderName(ElementName, False)
            Dim Result As String() = InvalideChar(ElementName, IsPath)
            ElementName &= Ext
            Return Result
        End Function

        ''' <summary>
        ''' Sanitizes ElementName in place and returns the offending characters found, or Nothing
        ''' when there were none. Path mode replaces OEIO invalid path characters and a fixed list
        ''' of separators, wildcards and dots with "_". Name mode first replaces characters that
        ''' change in a code-page/ASCII round trip. It then replaces anything other than letters,
        ''' digits, "_", "-" and whitespace.
        ''' </summary>
        Friend Shared Function InvalideChar(ByRef ElementName As String, ByVal IsPath As Boolean) As String()
            Dim Result As String() = New String() {}
            ElementName = ElementName.Trim
            'Check invalid Char
            If IsPath Then
                Dim InvalidePathChar As Char() = OEIO.Path.GetInvalidPathChars(True, True)
                For Each c As Char In InvalidePathChar
                    If ElementName.Contains(c) Then
                        ' The array grows by one per hit. Replace removes every occurrence of c
                        ' before the next check, so each character is recorded once per loop.
                        ReDim Preserve Result(Result.Length)
                        Result(Result.Length - 1) = c.ToString
                        ElementName = ElementName.Replace(c, "_")
                    End If
                Next
                Dim InvalideNotAllowCharInPath As Char() = New Char() {"?"c, "/"c, "\"c, ":"c, "*"c, "<"c, ">"c, "|"c, "."c}
                For Each c As Char In InvalideNotAllowCharInPath
                    If ElementName.Contains(c) Then
                        ReDim Preserve Result(Result.Length)
                        Result(Result.Length - 1) = c.ToString
                        ElementName = ElementName.Replace(c, "_")
                    End If
                Next
                If Result.Length = 0 Then Return Nothing Else Return Result
            Else

                ' Encoding.ASCII.GetString turns each byte above 127 into "?". Characters outside
                ' ASCII therefore differ between StrAscii and ElementName and are reported by the
                ' index loop. For example, "café" becomes "caf?" and "é" is reported.
                Dim TextEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(1251)
                Dim BytesTemp As Byte() = TextEncoding.GetBytes(ElementName)
                Dim StrAscii As String = System.Text.Encoding.ASCII.GetString(BytesTemp)
                Dim StrAsAscci As Char() = ElementName.ToCharArray
                Dim StrAscciTemp As Char() = StrAscii.ToCharArray
                If Not String.Equals(StrAscii, ElementName) Then
                    For i As Integer = 0 To StrAsAscci.Length - 1
                        If Not StrAsAscci(i).Equals(StrAscciTemp(i)) Then
                            ReDim Preserve Result(Result.Length)
                            Result(Result.Length - 1) = StrAsAscci(i).ToString
                        End If
                    Next
                    ElementName = StrAscii
                End If

                ' Works on the possibly ASCII-converted name. A "?" produced above fails the
                ' pattern, is reported as well, and becomes "_", so "café" ends as "caf_".
                For Each i As Char In ElementName.ToCharArray
                    If (System.Text.RegularExpressions.Regex.Match(i, "^[a-zA-Z0-9_-]$", System.Text.RegularExpressions.RegexOptions.IgnorePatternWhitespace).Success) Then
                        Continue For
                    End If
                    ' Whitespace is neither reported nor replaced, so spaces remain in the name.
                    If (System.Text.RegularExpressions.Regex.Match(i, "\s", System.Text.RegularExpressions.RegexOptions.None).Success) Then
                        Continue For
                    End If
                    ReDim Preserve Result(Result.Length)
                    Result(Result.Length - 1) = i.ToString
                    ElementName = ElementName.Replace(i, "_")
                Next
                If Result.Length = 0 Then Return Nothing Else Return Result
            End If
        End Function

        ''' <summary>
        ''' FormatPath strips a leading slash from RightPath, so it is joined as a relative segment
        ''' rather than replacing leftPath. A Nothing result from OEIO.Path.Combine is returned as
        ''' Nothing before separator conversion.
        ''' </summary>
        Public Shared Function CombinePath(ByVal leftPath As String, ByVal RightPath As String, Optional ByVal SlashConverter As Char = "/"c) As String
            leftPath = FormatPath(leftPath)
            RightPath = FormatPath(RightPath)
            Dim res As String = OEIO.Path.Combine(leftPath, RightPath, True, True)
            If res Is Nothing Then Return Nothing
            Return Path.SlashConverter(res, SlashConverter)
        End Function

        ''' <summary>
        ''' Resolves a site-relative path under the configured local root, with forward slashes. It
        ''' returns Nothing when the global configuration has not been created.
        ''' </summary>
        Public Shared Function IOSitePath(ByVal SiteRootPath As String) As String
            If Common.GlobalConfiguration Is Nothing Then Return Nothing
            Return CombinePath(Common.GlobalConfiguration.LocalRootPath, SiteRootPath)
        End Function
#End Region
    End Class
End Namespace
