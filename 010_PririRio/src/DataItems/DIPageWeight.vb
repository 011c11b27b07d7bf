' Collects, for each project culture, the page's HTML size and the resource files it references,
' so that CultureInfo.SumUpWeights can later turn them into weight, missing-file and compression
' results. Reset empties each culture's four resource dictionaries, and CalculatePageCodeSize
' stores the raw and gzip HTML sizes. AddLink, AddLinkByURL and AddWebFont all route URLs through
' _AddLinkInfo, which files each one into a category dictionary of the CultureInfo that InsureInfo
' creates on demand. ApplyAllParsedLinks then enriches the entries already recorded, so it only
' has effect after the Add calls. ClearOnEndPageAnalysis drops all per-culture state at once.
Imports zenleTro.WebElement
Imports zenleTro.DB
Imports zenleTro.PririRio
Imports PririRio.GLTools

Namespace DataItems

  ''' <summary>
  ''' Purpose: deal with page weight and media files
  ''' </summary>
  ''' <remarks></remarks>
  <Serializable()> _
  Partial Friend Class DIPageWeight
    Inherits DataItemBase

    ''' <summary>
    ''' Identifier returned by UniqueID for this data item.
    ''' </summary>
    Public Const cID As String = "PageWeight"

    ''' <summary>
    ''' Maps a culture key to its CultureInfo. It is created lazily by InfoCultures, so setting it
    ''' to Nothing only postpones creation of a fresh, empty map.
    ''' </summary>
    Private _Info As Dictionary(Of String, CultureInfo)

    Public Overrides Function UniqueID() As String
      Return cID
    End Function

    ''' <summary>
    ''' Discards every culture's resources and sizes; the next InfoCultures access starts from an
    ''' empty dictionary.
    ''' </summary>
    Friend Overrides Sub ClearOnEndPageAnalysis()
      _Info = Nothing
    End Sub

    Friend Sub Reset()
      ' Creates missing CultureInfo objects for every project culture and empties their
      ' dictionaries. PageCodeSize() with no argument addresses the uncompressed size only.
      Dim projCultures As List(Of String) = Me.Manager.LinkedModuleManager.GetOEProject.Cultures
      For Each sCult In projCultures
        Dim i As CultureInfo = InsureInfo(sCult)
        i.LocFonts.Clear()
        i.LocImageSources.Clear()
        i.LocOtherResources.Clear()
        i.LocScripts.Clear()
        i.PageCodeSize() = 0
      Next
    End Sub

    ''' <summary>
    ''' Calculates page HTML code weight, updates DIStats object
    ''' </summary>
    Friend Sub CalculatePageCodeSize(ByVal dPage As DIPageSrcHTML)
      Dim projCultures As List(Of String) = Me.Manager.LinkedModuleManager.GetOEProject.Cultures
      For Each sCult In projCultures
        Dim i As CultureInfo = InsureInfo(sCult)
        ' A culture without page source is skipped, so its previously stored sizes stay as they
        ' are.
        Dim ps As String = dPage(sCult)
        If ps Is Nothing Then Continue For
        ' Compressed size is kept only when gzip actually shrinks the page. For example, 40000 raw
        ' bytes compressing to 9000 store 9000, while a tiny page whose gzip output (header
        ' included) is larger stores the raw length again.
        Dim cd() As Byte = GZip.StringToArray(ps)
        i.PageCodeSize() = cd.Length
        Dim css As Byte() = GZip.Compress(cd)
        If css IsNot Nothing AndAlso css.Length > 0 AndAlso css.Length < i.PageCodeSize Then
          i.PageCodeSize(True) = css.Length
        Else
          i.PageCodeSize(True) = i.PageCodeSize()
        End If
      Next
    End Sub

    Friend Sub AddLink(ByVal l As LinksManager.Link, ByVal dPageLinks As DIPageLinks, ByVal projCultures As List(Of String))
      ' Empty links contribute nothing.
      If l Is Nothing OrElse l.IsEmpty(Nothing) Then Exit Sub

      ' Only site paths for cultures that belong to the project are recorded.
      For Each slng As String In l.GetListSitePath.Keys
        If Not projCultures.Contains(slng) Then Continue For

        Dim url As String = l.GetSitePath(slng)
        ' CSS-background and untyped links are not weighed through this path.
        If String.IsNullOrEmpty(url) OrElse l.GetLinkType(slng) = LinksManager.Link.EnuLinkType.CSSBackground OrElse _
           l.GetLinkType(slng) = LinksManager.Link.EnuLinkType.None Then Continue For
        ' Made relative to the page so that keys match the relative URLs stored in the culture
        ' dictionaries.
        url = LinksManager.Link.ConvertToRelativeLink(PageRelPath, url)
        Dim tp As LinksManager.Link.EnuLinkType = l.GetLinkType(slng)
        Dim dFile As WeightData = _AddLinkInfo(url, tp, slng, l)
        ' Nothing comes back for unmapped link types, page links and ignored files. A used link is
        ' then retried by URL with type None, so its file extension picks the category and the
        ' entry is marked used.
        If dFile Is Nothing Then
          ' !!! url is not copied to home folder !!!
          If dPageLinks.IsLinkUsed(l, slng, True, Nothing) Then
            AddLinkByURL(url, slng, LinksManager.Link.EnuLinkType.None, True)
            ' report this file as missing (though it is really used)
          End If
        End If
      Next

    End Sub

    ''' <summary>
    ''' The culture defaults to the shared "DEFAULT" bucket.
    ''' </summary>
    Friend Sub AddLinkByURL(ByVal url As String, Optional ByVal culture As String = "DEFAULT", _
                            Optional ByVal lType As LinksManager.Link.EnuLinkType = LinksManager.Link.EnuLinkType.None, _
                            Optional ByVal confirmAsUsed As Boolean = True)
      If String.IsNullOrEmpty(url) Then Exit Sub
      Dim url_denominator As String = GLTools.RemoveURLParams(url)

      ' Untyped and internal-resource links are classified by extension. For example,
      ' "img/Logo.PNG" gives "png" and therefore Image, while a name without a dot, a font or an
      ' unknown extension records nothing.
      If lType = LinksManager.Link.EnuLinkType.None OrElse lType = LinksManager.Link.EnuLinkType.InternRes Then
        ' guess link type by extension (internal resources found in the sources too)
        Dim i As Integer = url_denominator.LastIndexOf(".")
        If i < 0 Then Exit Sub
        Dim sExt As String = url_denominator.Substring(i + 1).ToLower
        Select Case sExt
          Case "js" : lType = LinksManager.Link.EnuLinkType.Script
          Case "css" : lType = LinksManager.Link.EnuLinkType.conCSS
          Case "jpg", "jpeg", "png", "gif", "bmp", "ico"
            lType = LinksManager.Link.EnuLinkType.Image
          Case "ttf" : Exit Sub ' fonts
          Case "woff", "eot" : Exit Sub
          Case "dat", "tdat" ' tdat = old format for video
            Exit Sub

          Case Else
            Exit Sub
        End Select
      End If

      ' Marking as used also applies when _AddLinkInfo returns an entry that already existed.
      Dim res As WeightData = _AddLinkInfo(url_denominator, lType, culture)
      If confirmAsUsed AndAlso Not res Is Nothing Then res.IsUsed = True
    End Sub

    ''' <summary>
    ''' Runs over every culture's parsed links and only updates resources already recorded; unknown
    ''' URLs are skipped.
    ''' </summary>
    Friend Sub ApplyAllParsedLinks(ByVal dPageLinks As DIPageLinks)
      For Each itm In dPageLinks.LinksFromSources_AllCultures
        Dim lng As String = itm.Key
        Dim pLinks As DIPageLinks.ParsedLinks = itm.Value
        For Each plink In pLinks.Links
          Dim lPath As String = plink.Value.URLWithoutParams
          If String.IsNullOrEmpty(lPath) Then Continue For
          ' Info falls back to the DEFAULT culture when this culture has no entry.
          Dim cInfo As CultureInfo = Me.Info(lng)
          Dim wData As WeightData = cInfo.FindResourceByURL(lPath)
          If wData Is Nothing Then Continue For
          wData.ApplyParsedLink(plink.Value)
        Next
      Next
    End Sub

    ''' <summary>
    ''' Adds a webfont to the DIPageWeight object - for those which are licences/deactivated but the DEFAULT value is used
    ''' </summary>
    Friend Sub AddWebFont(ByVal lPath As String, ByVal fontInfo As DIWebFonts.SWebFont)

      ' The font dictionary is passed explicitly, so the link-type switch in _AddLinkInfo is
      ' bypassed and the -1 type is never examined.
      Dim cInfo As CultureInfo = InsureInfo("DEFAULT")
      Dim wData As WeightData = _AddLinkInfo(lPath, -1, "DEFAULT", , , cInfo.LocFonts)
      If Not wData Is Nothing Then wData.IsUsed = True
    End Sub

    ''' <summary>
    ''' Compared against the path after every "../" has been removed, so
    ''' "../WEFiles/Image/empty.png" is excluded as well.
    ''' </summary>
    Private Shared CIgnoredFiles() As String = {"WEFiles/Image/empty.png", "Files/Fonts/Fonts.css"}

    ''' <summary>
    ''' Selects the analysis WeightData.CompressionScore applies: image surface ratio, script
    ''' whitespace, or none.
    ''' </summary>
    Enum EnuFileType As Integer
      General
      Image
      Script
    End Enum

    ''' <summary>
    ''' Adds new weight item (or returns existing one) to the DIStats object -- only if it has not empty params
    ''' </summary>
    Private Function _AddLinkInfo(ByVal lPath As String, ByVal lType As LinksManager.Link.EnuLinkType, ByVal culture As String, _
                                  Optional ByVal l As LinksManager.Link = Nothing, Optional ByVal tp As EnuFileType = EnuFileType.General, _
                                  Optional ByVal dict As Dictionary(Of String, WeightData) = Nothing) As WeightData
      ' Every culture touched here gets a CultureInfo, even if no entry is finally added.
      Dim cInfo As CultureInfo = InsureInfo(culture)

      If Not String.IsNullOrEmpty(lPath) Then lPath = GLTools.RemoveURLParams(lPath)

      ' Link types map to categories as follows: image, sound and WE-image go to images with type
      ' Image; media goes to other resources; script and CSS go to scripts with type Script; page
      ' links return Nothing. None, external links and unlisted types leave dict empty, so Nothing
      ' is returned below.
      If dict Is Nothing Then
        ' analyse passed file type and locate appropriate dictionary for it
        Select Case lType
          Case LinksManager.Link.EnuLinkType.None : Exit Select
          Case LinksManager.Link.EnuLinkType.ExtAnchor : Exit Select
          Case LinksManager.Link.EnuLinkType.ExtLink : Exit Select
          Case LinksManager.Link.EnuLinkType.Image, LinksManager.Link.EnuLinkType.Sound, LinksManager.Link.EnuLinkType.WEImage
            dict = cInfo.LocImageSources : tp = EnuFileType.Image

          Case LinksManager.Link.EnuLinkType.Media : dict = cInfo.LocOtherResources
          Case LinksManager.Link.EnuLinkType.Script, LinksManager.Link.EnuLinkType.conCSS
            dict = cInfo.LocScripts : tp = EnuFileType.Script
          Case LinksManager.Link.EnuLinkType.Page : Return Nothing
        End Select
      End If

      ' try to find existing item and return it if found
      If dict Is Nothing Then Return Nothing
      ' One entry per key per dictionary; a repeated URL returns the first entry, and the type and
      ' link passed on later calls are ignored.
      If dict.ContainsKey(lPath) Then Return dict(lPath)

      ' create a new WeightData item
      Dim url_denominator As String = lPath.Replace("../", "")

      ' do not take these files into account
      If url_denominator = CIgnoredFiles(0) OrElse url_denominator = CIgnoredFiles(1) Then Return Nothing

      ' The new entry is stored under the parameter-stripped path that is used for lookups.
      Dim dData As New WeightData(Me, lPath, tp, l)
      dict(lPath) = dData
      Return dData
    End Function

    ''' <summary>
    ''' Pairs of (size in bytes, score) handed to F_Interpolation for the HTML item: 16 KB scores
    ''' 100, 32 KB 50, 64 KB 25. Element 0 (16384) also decides which size message SumUpWeights
    ''' shows.
    ''' </summary>
    Public Shared C_HTMLSize_size_score As Object = New Double() {16 * 1024, 100, 32 * 1024, 50, 64 * 1024, 25} ' HTML size in bytes, score
    ''' <summary>
    ''' The same layout applies to the total of page plus resources. SumUpWeights compares the total
    ''' with element 0 (150 KB) and each category with element 2 (400 KB).
    ''' </summary>
    Public Shared C_TotalSize_size_score As Object = New Double() {150 * 1024, 100, 400 * 1024, 50, 600 * 1024, 25}  ' img+script+other+page resources size in bytes, score

    ''' <summary>
    ''' Base serials; SumUpWeights appends "_" and the upper-cased category, giving for example
    ''' "W_MISSING_IMAGES".
    ''' </summary>
    Public Class TRSerials
      ''' <summary>Page weight general serial (1-4) + 1 (or more) - for files exceeded page size, including total page weight summary</summary>
      Public Const AllSizes As String = "W_SIZES"
      ''' <summary>Page weight general serial (1-4) + 2 - for uncompressed images and JS files </summary>
      Public Const NonCompressed As String = "W_UNCOMPR"
      ''' <summary>Page weight general serial (1-4) + 3 - for missing files </summary>
      Public Const Missing As String = "W_MISSING"
      ''' <summary>Page weight general serial (1-4) + 4 - for total page weight </summary>
      Public Const TotalWeight As String = "W_TOTAL"
    End Class

    ''' <summary>
    ''' Weight (160) given to the HTML-size result item; CW_TotalSize plays the same role for the
    ''' total-weight item.
    ''' </summary>
    Public Const CW_HTMLSize As Integer = 5 * 32
    Public Const CW_TotalSize As Integer = 5 * 32


    ''' <summary>
    ''' Declares titles, icon types, child formats and weights for each base serial and its
    ''' per-category variants, under the same serial strings SumUpWeights emits.
    ''' </summary>
    Protected Overrides Sub RegisterTResults()
      Dim trsInfo As String
      Dim trsSerial As String = ""
      trsInfo = ""
      trsSerial = TRSerials.TotalWeight
      ParamsTResult.RegisterTitle_Type_Token_Addr(trsSerial, My.Res.Analysis._0004, My.Res.Analysis._0005, EnuIconType.Hint, "<1>", "4", False)
      ParamsTResult.RegisterChildItemsParams(trsSerial, My.Res.Analysis._0006, Nothing, False, Nothing, Nothing, -1)


      trsSerial = TRSerials.AllSizes
      trsInfo = My.Res.Analysis._0007
      ParamsTResult.RegisterTitle_Type_Token_Addr(trsSerial, My.Res.Analysis._0008, trsInfo, EnuIconType.Info, "<1>", "5", False)
      ParamsTResult.RegisterTitle_Type(trsSerial & "_IMAGES", My.Res.Analysis._0009, trsInfo, EnuIconType.Info, False)
      ParamsTResult.RegisterTitle_Type(trsSerial & "_FONTS", My.Res.Analysis._0010, trsInfo, EnuIconType.Info, False)
      ParamsTResult.RegisterTitle_Type(trsSerial & "_SCRIPTS", My.Res.Analysis._0011, trsInfo, EnuIconType.Info, False)

      ParamsTResult.RegisterChildItemsParams(trsSerial & "_IMAGES", My.Res.Analysis._0012 & Environment.NewLine & "{0}", Nothing, False, Nothing, Nothing, -1)
      ParamsTResult.RegisterChildItemsParams(trsSerial & "_FONTS", My.Res.Analysis._0013 & Environment.NewLine & "{0}", Nothing, False, Nothing, Nothing, -1)
      ParamsTResult.RegisterChildItemsParams(trsSerial & "_SCRIPTS", My.Res.Analysis._0014 & Environment.NewLine & "{0}", Nothing, False, Nothing, Nothing, -1)

      ParamsTResult.RegisterChildItemsParams(trsSerial, My.Res.Analysis._0015 & Environment.NewLine & "{0}", Nothing, False, Nothing, Nothing, -1)

      ' as of now suppose that small uncompressed images - at least <= 10 KB 
      ' - are ok and it makes no sense to compress those a lot
      ParamsTResult.RegisterXtraParams(trsSerial, C_ImgCompr_SmallImgWeight2, Date.MinValue)

      trsSerial = TRSerials.Missing
      trsInfo = My.Res.Analysis._0016
      ParamsTResult.RegisterTitle_Type_Token_Addr(trsSerial, My.Res.Analysis._0017, trsInfo, EnuIconType.Error, "<1><2>", "3", False)
      ParamsTResult.RegisterWeight(trsSerial, 100, C_ImgCompr_PNGCoefficient, 0.025, 0.01)
      ParamsTResult.RegisterChildItemsParams(trsSerial, My.Res.Analysis._0018, Nothing, False, Nothing, Nothing, -1)
      ParamsTResult.RegisterTitle_Type(trsSerial & "_IMAGES", My.Res.Analysis._0019, trsInfo, EnuIconType.Error, False)
      ParamsTResult.RegisterTitle_Type(trsSerial & "_FONTS", My.Res.Analysis._0020, trsInfo, EnuIconType.Error, False)
      ParamsTResult.RegisterTitle_Type(trsSerial & "_SCRIPTS", My.Res.Analysis._0021, trsInfo, EnuIconType.Error, False)


      trsSerial = TRSerials.NonCompressed
      trsInfo = My.Res.Analysis._0022
      ParamsTResult.RegisterTitle_Type_Token_Addr(trsSerial, My.Res.Analysis._0023, trsInfo, EnuIconType.Warning, "<1>", "4", False)
      ParamsTResult.RegisterWeight(trsSerial, -1, C_ImgCompr_PNGCoefficient, 0.02, 0.005)
      ParamsTResult.RegisterTitle_Type(trsSerial & "_IMAGES", My.Res.Analysis._0024, trsInfo, EnuIconType.Warning, False)
      ParamsTResult.RegisterTitle_Type(trsSerial & "_SCRIPTS", My.Res.Analysis._0025, trsInfo, EnuIconType.Warning, False)

      ParamsTResult.RegisterChildItemsParams(trsSerial, My.Res.Analysis._0026, Nothing, False, Nothing, Nothing, -1)
      ParamsTResult.RegisterChildItemsParams(trsSerial & "_SCRIPTS", My.Res.Analysis._0027, Nothing, False, Nothing, Nothing, -1)

      ' as of now suppose that small uncompressed images - at least <= 10 KB 
      ' - are ok and it makes no sense to compress those a lot
      ParamsTResult.RegisterXtraParams(trsSerial, C_ImgCompr_SmallImgWeight2, Date.MinValue)


    End Sub

#Region "Info"

    ''' <summary>
    ''' Returns Nothing for an empty culture; otherwise creates the culture's CultureInfo on first
    ''' use.
    ''' </summary>
    Protected Function InsureInfo(ByVal culture As String) As CultureInfo
      If String.IsNullOrEmpty(culture) Then Return Nothing
      If Not InfoCultures.ContainsKey(culture) Then InfoCultures(culture) = New CultureInfo(Me, culture)
      Return InfoCultures(culture)
    End Function

    ''' <summary>
    ''' Never returns Nothing, because an empty map is created on first read.
    ''' </summary>
    Friend Property InfoCultures() As Dictionary(Of String, CultureInfo)
      Get
        If _Info Is Nothing Then _Info = New Dictionary(Of String, CultureInfo)
        Return _Info
      End Get
      Set(ByVal value As Dictionary(Of String, CultureInfo))
        _Info = value
      End Set
    End Property

    ''' <summary>
    ''' Tries the exact culture, then DEFAULT, and returns Nothing if neither exists; asking for
    ''' DEFAULT directly does not retry. The setter ignores empty culture keys.
    ''' </summary>
    Friend Property Info(Optional ByVal culture As String = "DEFAULT") As CultureInfo
      Get
        Dim res As CultureInfo = Nothing
        If Not InfoCultures.TryGetValue(culture, res) Then
          If culture = "DEFAULT" OrElse Not InfoCultures.TryGetValue("DEFAULT", res) Then Return Nothing
        End If
        Return res
      End Get
      Set(ByVal value As CultureInfo)
        If Not String.IsNullOrEmpty(culture) Then InfoCultures(culture) = value
      End Set
    End Property

#End Region

  End Class

End Namespace
