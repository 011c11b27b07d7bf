Imports PririRio.GLTools
Imports zenleTro.PririRio
Imports zenleTro.DB

Namespace DataItems

  #Region "DIPageStats.CultureInfo"
  Partial Friend Class DIPageWeight
    Inherits DataItemBase

    ''' <summary>
    ''' DIStats_CultureInfo: corresp. to (culture, stats for this culture)
    ''' </summary>
    <Serializable()> _
    Friend Class CultureInfo

      Private _Culture As String
      Private _P As DIPageWeight

      Private _PageCodeSize As Integer
      Private _PageCodeSizeCompressed As Integer
      ''' <summary>
      ''' The compressed flag picks the slot: True reads or writes the gzip size, False the plain
      ''' size.
      ''' </summary>
      Public Property PageCodeSize(Optional ByVal compressed As Boolean = False) As Integer
        Get
          If compressed Then Return _PageCodeSizeCompressed
          Return _PageCodeSize
        End Get
        Set(ByVal value As Integer)
          If compressed Then
            _PageCodeSizeCompressed = value
          Else
            _PageCodeSize = value
          End If
        End Set
      End Property

      Private _LocImageSources As Dictionary(Of String, WeightData)
      Public Property LocImageSources() As Dictionary(Of String, WeightData)
        Get
          ' The dictionary is created on first read, so this getter never returns Nothing, even
          ' after the setter was given Nothing. The three getters below work the same way.
          If _LocImageSources Is Nothing Then _LocImageSources = New Dictionary(Of String, WeightData)
          Return _LocImageSources
        End Get
        Set(ByVal value As Dictionary(Of String, WeightData))
          _LocImageSources = value
        End Set
      End Property

      Private _LocOtherResources As Dictionary(Of String, WeightData)
      Public Property LocOtherResources() As Dictionary(Of String, WeightData)
        Get
          If _LocOtherResources Is Nothing Then _LocOtherResources = New Dictionary(Of String, WeightData)
          Return _LocOtherResources
        End Get
        Set(ByVal value As Dictionary(Of String, WeightData))
          _LocOtherResources = value
        End Set
      End Property

      Private _LocScripts As Dictionary(Of String, WeightData)
      Public Property LocScripts() As Dictionary(Of String, WeightData)
        Get
          If _LocScripts Is Nothing Then _LocScripts = New Dictionary(Of String, WeightData)
          Return _LocScripts
        End Get
        Set(ByVal value As Dictionary(Of String, WeightData))
          _LocScripts = value
        End Set
      End Property

      Private _LocFonts As Dictionary(Of String, WeightData)
      Public Property LocFonts() As Dictionary(Of String, WeightData)
        Get
          If _LocFonts Is Nothing Then _LocFonts = New Dictionary(Of String, WeightData)
          Return _LocFonts
        End Get
        Set(ByVal value As Dictionary(Of String, WeightData))
          _LocFonts = value
        End Set
      End Property

      Public Sub New(ByVal parent As DIPageWeight, ByVal culture As String)
        _P = parent
        _Culture = culture
      End Sub

      Public Function FindResourceByURL(ByVal url As String) As WeightData
        ' A Nothing or empty URL returns Nothing before any lookup.
        If IsNothing(url) OrElse url = "" Then Return Nothing
        Dim res As WeightData = Nothing
        ' Parameters are stripped because _AddLinkInfo stores its keys without them.
        url = RemoveURLParams(url)
        ' OrElse stops at the first dictionary that holds the URL, so images win over other files,
        ' then scripts, then fonts. res stays Nothing when none match.
        Dim bFound As Boolean = LocImageSources.TryGetValue(url, res) OrElse LocOtherResources.TryGetValue(url, res) OrElse LocScripts.TryGetValue(url, res) OrElse LocFonts.TryGetValue(url, res)
        Return res
      End Function

      ''' <summary>
      ''' Sums up weights, creates the info items with the file lists and the TResult items for the total page weight
      ''' </summary>
      Public Sub SumUpWeights()
        Dim sCulture As String = _Culture
        Dim sSizeFormat As String

        ' first find HTML size to deduce all others from it
        Dim totalSum, totalSumGZip As Integer
        ' totalSum collects compressed sizes and totalSumGZip collects plain sizes. The texts and
        ' the score below read them that way.
        totalSum = 0 : totalSumGZip = 0


        Dim trPageWeights As TResult = _P.GetTResult(TRSerials.TotalWeight, sCulture)

        ' get total sizes to deduce compression factor
        Dim pageHTMLSize As Integer = Me.PageCodeSize(True)
        Dim pageHTMLSizeNoCompr As Integer = Me.PageCodeSize(False)

        Dim scoreHTMLSize As Integer = 1
        Dim weightHTMLSize As Integer = 0
        ' The score uses the compressed HTML size against C_HTMLSize_size_score. The weight is
        ' always CW_HTMLSize.
        Me._HTMLSizeScore(pageHTMLSize, scoreHTMLSize, weightHTMLSize)

        ' add size of HTML
        Dim itmLinkHTML As TResultItem = _P.AddTResultItem(trPageWeights, "SZ_HTML", String.Format(My.Res.Analysis._0128, ToKB(pageHTMLSizeNoCompr, False), ToKB(pageHTMLSize, False), IIf(pageHTMLSize <= C_HTMLSize_size_score(0), My.Res.Analysis._0129, My.Res.Analysis._0130)), "", scoreHTMLSize, weightHTMLSize)
        ' The compressed size is 0 when the page code was never measured for this culture, and
        ' then the HTML adds nothing to the totals.
        If pageHTMLSize > 0 Then
          totalSum += pageHTMLSize
          totalSumGZip += pageHTMLSizeNoCompr
        End If

        ' sort resources into categories
        Dim dicResources As New Dictionary(Of String, Dictionary(Of String, WeightData))
        ' Each key becomes a serial suffix ("images" gives "_IMAGES") and the lower-case category
        ' word in the summary text.
        dicResources.Add("images", LocImageSources)
        dicResources.Add("scripts", LocScripts)
        dicResources.Add("other", LocOtherResources)
        dicResources.Add("fonts", LocFonts)
        Dim ItmsWeights As New Dictionary(Of String, Double)
        ' Pie slices start with the compressed HTML size. File groups are added below under
        ' localized names.
        ItmsWeights(My.Res.Analysis._0140) = pageHTMLSize

        ' process categories
        For Each oItem In dicResources
          Dim catName As String = "_" & oItem.Key.ToUpper
          Dim catText As String = "" ' text that will be stored
          Dim catResources As New List(Of WeightData) ' used for the sorted list of files
          Dim trMissing As TResult = _P.GetTResult(TRSerials.Missing & catName, sCulture)
          Dim trUncompressed As TResult = _P.GetTResult(TRSerials.NonCompressed & catName, sCulture)
          Dim catSumGZip As Integer = 0
          Dim catSum As Integer = 0
          For Each oRes In oItem.Value
            Dim res As WeightData = oRes.Value
            Dim resXPath As String = oRes.Value.GetXPath()

            ' Missing files are reported only when used. Unused missing files are dropped without
            ' any entry.
            If res.FileMissing Then
              ' missing file
              If res.IsUsed Then
                Dim addResInfo As String = res.RelativeURL
                ' some special case: filtering missing files
                If res.RelativeURL = "Files/Fonts/" Then addResInfo = Nothing 'default font - do not report it
                ' Paths matching the ignore pattern are suppressed the same way, by clearing
                ' addResInfo.
                If RegExpDict.RX(RegExpDict.EnuRegExp.PATH_IgnoreMissingFiles).IsMatch(res.RelativeURL) Then addResInfo = Nothing
                If S1(addResInfo) Then
                  ' file is missing and not filtered - report it
                  '  if this file was present in the CSS file, add this name to the message
                  If S0(res.AllConcernedElements) Then
                    Dim resSrcInfo As String = res.OriginatingSourceFile
                    If S1(resSrcInfo) Then
                      addResInfo &= " " & String.Format(My.Res.Analysis._0223, resSrcInfo)
                    End If
                  End If
                  ' add TR item
                  _P.AddTResultItem(trMissing, resXPath, addResInfo, res.AllConcernedElements, 1, IIf(res.IsUsed, -1, 1))
                End If
              End If ' res.IsUsed
            Else
              ' file is present
              If res.IsUsed Then
                ' A present, used file still gets a zero-score, zero-weight entry in the
                ' missing-files result.
                _P.AddTResultItem(trMissing, resXPath, res.RelativeURL, res.AllConcernedElements, 0, 0)
                ' catSumGZip sums compressed sizes and catSum sums plain sizes.
                catSumGZip += res.FileSizeGZipped ' add to cat sum
                catSum += res.FileSize ' add to cat sum

                ' resource sum - for the pie graph
                Dim resGroupName As String = oItem.Key
                Select Case oItem.Key
                  Case "images" : resGroupName = My.Res.Analysis._0135
                  Case "fonts" : resGroupName = My.Res.Analysis._0136
                  Case "other" : resGroupName = My.Res.Analysis._0138
                  Case "scripts"
                    resGroupName = My.Res.Analysis._0137
                    If res.RelativeURL.ToLower.EndsWith(".css") Then
                      resGroupName &= " CSS"
                    ElseIf res.RelativeURL.ToLower.EndsWith(".js") Then
                      resGroupName &= " JS"
                    Else
                      resGroupName &= " - " & My.Res.Analysis._0138
                    End If
                End Select
                ' This capitalizes the first character. An empty localized group name would throw
                ' here.
                resGroupName = resGroupName.ToUpper()(0) & resGroupName.Substring(1)
                Dim resSum As Double = 0
                ' On a miss TryGetValue sets resSum to 0, so a new group starts from zero.
                ItmsWeights.TryGetValue(resGroupName, resSum)
                ' Slices are measured in compressed bytes, matching the HTML slice.
                resSum += res.FileSizeGZipped
                ItmsWeights(resGroupName) = resSum
                catResources.Add(res)

                ' Only images and scripts get a compression entry. Fonts and other files never do.
                If res.Type = EnuFileType.Image Or res.Type = EnuFileType.Script Then
                  ' The flagged range is 0 <= Optimized < 0.9. The cache value -1 means not yet
                  ' rated, and such a file lands in the passing branch.
                  If res.Optimized < 0.9 And res.Optimized >= 0 Then
                    ' file is not optimized
                    Dim resName As String = res.RelativeURL
                    If res.FileSize > 0 Then resName &= " (" & ToKB(res.FileSize, False) & My.Res.Analysis._0001 & ")"
                    ' For example, Optimized 0.5 gives Math.Round(0.5 * 50 + 1) = 26. The flagged
                    ' range yields scores from 1 to 46.
                    Dim itmU As TResultItem = _P.AddTResultItem(trUncompressed, resXPath, resName, res.AllConcernedElements, Me._CompressionScore(res.Optimized), res.CompressionScoreWeight)
                    If res.Type = EnuFileType.Image Then
                      ' add ImgOptimizator RunTool if possible
                      itmU.SetRunTool(My.Res.Analysis._0165, "ImgOptimizator", New String() {"File", res.RelativeURL}, 0)
                    End If
                  Else
                    ' Files rated as good and files not yet rated get a zero-score, zero-weight
                    ' entry.
                    _P.AddTResultItem(trUncompressed, resXPath, res.RelativeURL, res.AllConcernedElements, 0, 0)
                  End If
                End If
              End If
            End If
          Next


          ' sort resources
          If catResources.Count > 0 Then
            ' Sorts descending by compressed size, so the heaviest file is listed first.
            catResources.Sort(Function(r1, r2) r2.FileSizeGZipped.CompareTo(r1.FileSizeGZipped))

            For Each res In catResources
              Dim compressedSizeInfo As String = ""
              ' The compressed size is shown only when it differs from the plain one. Images never
              ' show it, because their gzip size is set equal to the plain size.
              If res.FileSizeGZipped <> res.FileSize Then
                compressedSizeInfo = String.Format(My.Res.Analysis._0134, ToKB(res.FileSizeGZipped, False))
              End If
              catText &= String.Format(My.Res.Analysis._0133, res.RelativeURL, ToKB(res.FileSize, False), compressedSizeInfo) & Environment.NewLine
            Next
            ' filesSizeGZip holds the plain category size and filesSizeGZipped holds the
            ' compressed one.
            Dim filesSizeGZip As String = ToKB(catSum, False)
            Dim filesSizeGZipped As String = ToKB(catSumGZip, False)
            Dim difftxt As String = ""
            ' This compares the formatted KB texts, not the byte counts.
            If filesSizeGZip <> filesSizeGZipped Then difftxt = String.Format(My.Res.Analysis._0134, filesSizeGZipped) & " "

            ' The plain size in KB is scaled back to bytes and compared with element 2 of
            ' C_TotalSize_size_score, which is 400 * 1024 = 409600.
            Dim catTotalSize As String = String.Format(My.Res.Analysis._0131, oItem.Key.ToLower, filesSizeGZip, difftxt, IIf(filesSizeGZip * 1024 <= C_TotalSize_size_score(2), My.Res.Analysis._0129, My.Res.Analysis._0132))
            ' The text is shown as HTML, so line breaks become <br> after the bold total is
            ' appended.
            catText = (catText & "<b>" & catTotalSize & "</b>").Replace(Environment.NewLine, "<br>")

            ' add info item with the list of all resources
            _P.AddTRI_Info(TRSerials.AllSizes & catName, sCulture, "1Item", catText, "")

          End If

          ' As for the HTML above, compressed sizes go into totalSum and plain sizes into
          ' totalSumGZip.
          totalSum += catSumGZip
          totalSumGZip += catSum

        Next

        ' put everything in the root TResult item
        Dim totalFilesSizeGZipped As String = ToKB(totalSum, False) & My.Res.Analysis._0001
        Dim totalFilesSize As String = ToKB(totalSumGZip, False) & My.Res.Analysis._0001
        sSizeFormat = totalFilesSize
        ' The compressed total is added only when it is smaller than the plain one.
        If totalSum < totalSumGZip Then sSizeFormat &= " " & String.Format(My.Res.Analysis._0134, ToKB(totalSum, False))

        ' The verdict compares the compressed total against element 0 of C_TotalSize_size_score,
        ' 150 * 1024 = 153600 bytes.
        sSizeFormat &= " " & IIf(totalSum <= C_TotalSize_size_score(0), My.Res.Analysis._0129, My.Res.Analysis._0132)

        ' add pie chart
        sSizeFormat &= String.Format(HTMLVisuals.RCWrapTag(True), HTMLVisuals.RoundChartFromDict(ItmsWeights, "_KB_", True, 1.0, Nothing, -1, _
                                                                My.Res.Analysis._0139, _
                                                                My.Res.Analysis._0003 & " " & totalFilesSizeGZipped, _
                                                                "narrowed", True))


        ' add total and compression score
        Dim itmTotal As TResultItem = _P.AddTResultItem(trPageWeights, "01_SZ_TOTAL", sSizeFormat, "", Me._TotalSizeScore(totalSum), CW_TotalSize)
        itmTotal.SetRunTool(My.Res.Analysis._0211, "RequestUpdate", New String() {"TInputSerial", "Resources"}, 0)
      End Sub

      Private Sub _HTMLSizeScore(ByVal sizeCompressed As Integer, ByRef scoreHS As Integer, ByRef weightHS As Integer)
        ' C_HTMLSize_size_score holds (bytes, score) pairs: 16 KB scores 100, 32 KB scores 50 and
        ' 64 KB scores 25.
        scoreHS = F_Interpolation(sizeCompressed, C_HTMLSize_size_score, False, True)
        weightHS = CW_HTMLSize
      End Sub

      Private Function _TotalSizeScore(ByVal size As Integer) As Integer
        Return F_Interpolation(size, C_TotalSize_size_score, False, True)
      End Function

      Private Function _CompressionScore(ByVal compression_0_to_1 As Double) As Integer
        ' Maps 0..1 onto 1..51: an input of 0 gives 1 and an input of 1 gives 51.
        Dim val As Integer = Math.Round(compression_0_to_1 * 50 + 1)
        Return val
      End Function

    End Class

    ''' <summary>
    ''' The rate limits are in bytes per pixel, as returned by CompressionRate. The SmallImgWeight
    ''' values are in KB and are multiplied by 1024 where used.
    ''' </summary>
    Const C_ImgCompr_Rate_Good As Double = 0.4, _
          C_ImgCompr_Rate_Bad As Double = 1.5, _
          C_ImgCompr_SmallImgWeight1 As Integer = 60, _
          C_ImgCompr_SmallImgWeight2 As Integer = 10, _
          C_ImgCompr_VerySmall_Ignore As Integer = 5, _
          C_ImgCompr_PNGCoefficient As Double = 0.1

    ''' <summary>
    ''' Data structure for fonts/css/js files to be analysed
    ''' </summary>
    <Serializable()> _
    Partial Friend Class WeightData

      ' file parameters
      Public Type As EnuFileType
      Public RelativeURL As String
      Public AbsPath As String
      Public FileMissing As Boolean
      Public FileSize As Integer
      Public FileSizeGZipped As Integer
      Public Optimized As Double

      ' source element IDs
      Public Elements As List(Of String)
      Public SrcFile As String

      ' file width/height
      Public Dims As System.Drawing.Size
      ' file is used within the page code
      Public IsUsed As Boolean

      ''' <summary>
      ''' Returns compression level (0..1): compressed_size/bitmap_surface_size 
      ''' </summary>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Function CompressionRate() As Double
        ' Files under 5 bytes get a rate of 0, which CompressionScore treats as unratable and
        ' scores 1.
        If Me.FileSize < 5 Then Return 0
        ' corner case: images without width/height - probably the video stub or incorrectly worked-out file (e.g. continuous growth of page)
        Dim cr As Double
        ' Dims <> Nothing compares with Size.Empty. Without a positive width and height the rate
        ' is 0.
        If Me.Dims <> Nothing AndAlso Me.Dims.Width > 0 AndAlso Me.Dims.Height > 0 AndAlso Me.FileSize > 0 Then
          cr = Me.Dims.Width * Me.Dims.Height
          ' The result is bytes per pixel and is not capped at 1: a 100 x 100 image of 20000 bytes
          ' gives 2.0.
          Return Me.FileSize / cr
        End If
        Return 0
      End Function

      Private Function ScaleScore(ByVal val As Double, ByVal badVal As Double, ByVal goodVal As Double, _
                                  ByVal badScore As Double, ByVal goodScore As Double) As Double

        ' A linear map clamped to [0, 1] that also works when goodVal is below badVal. With bad
        ' 1.5 and good 0.4, a val of 0.95 gives sx 0.5, halfway between badScore and goodScore.
        Dim sx As Double = F_LimitD((val - badVal) / (goodVal - badVal), 0, 1)
        Return badScore + (goodScore - badScore) * sx
      End Function

      Private Function ScaleCoeffByFileSize(ByVal size As Integer, ByVal largerSizeBound As Integer, ByVal smallerSizeBound As Integer, _
                                            ByVal coeffDegrade As Double) As Double

        If size >= largerSizeBound Then Return 1
        ' Returns 1 at or above largerSizeBound and 1/coeffDegrade at smallerSizeBound, and keeps
        ' falling below that. With bounds of 60 KB and 10 KB and a coefficient of 4, a 35 KB file
        ' gives 1/(1+3*0.5) = 0.4 and a 10 KB file gives 0.25. Equal bounds would divide by zero.
        Return 1 / (1 + (coeffDegrade - 1) * ((largerSizeBound - size) / (largerSizeBound - smallerSizeBound)))
      End Function

      ''' <summary>
      ''' Analyses file-to-bitmap-surface ratio: the lower (better) it is, the better
      ''' </summary>
      Private Function CompressionScore() As Double
        ' Missing files and files with an absolute URL always score 1.
        If Me.FileMissing OrElse Me.IsExternal Then Return 1 ' this makes no sense for missing files

        Select Case Me.Type
          Case EnuFileType.Image

            If Me.AbsPath.ToLower.EndsWith(".bmp") Then Return 0  ' BMP files shouldn't be used. Strictly.

            Dim val As Double = Me.CompressionRate
            ' Files without usable dimensions, or under 5 bytes, cannot be rated and score 1.
            If val <= 0 Then Return 1

            Dim isPng As Boolean = Me.AbsPath.ToLower.EndsWith(".png")
            ' PNG rates above 0.4 are cut to a tenth: 2.0 becomes 0.2 and then scores 1.
            If isPng AndAlso val > C_ImgCompr_Rate_Good Then val *= C_ImgCompr_PNGCoefficient

            ' The coefficient is 1 or less, so it lowers the rate of files under 60 KB compressed
            ' and moves their score toward good.
            If val > C_ImgCompr_Rate_Good Then
              ' degrade small images
              val *= ScaleCoeffByFileSize(Me.FileSizeGZipped, _
                                          C_ImgCompr_SmallImgWeight1 * 1024, C_ImgCompr_SmallImgWeight2 * 1024, _
                                          4)
            End If

            ' Rates at or below 0.4 score 1, and rates at or above 1.5 score 0.
            Dim score As Double = ScaleScore(val, C_ImgCompr_Rate_Bad, C_ImgCompr_Rate_Good, 0, 1)
            Return score
          Case EnuFileType.Script
            ' analyse script - check if there is a lot of whitespaces 
            ' typical web-design resource ratio is about 0.9 - 0.98
            If Me.FileSize > 0 AndAlso Not _TmpFileInfo Is Nothing Then
              ' Reuses the text kept by FileAnalyse_Apply_Cache. Otherwise it reads the file
              ' inside OperationLooper, which receives each exception.
              Dim fData As String = _TmpFileContents
              If fData Is Nothing Then
                Dim looper As New OperationLooper(8, 50, Nothing)
                While looper.NextIteration(fData)
                  Try
                    fData = IO.File.ReadAllText(GLTools.SafePath(AbsPath))
                  Catch ex As Exception
                    looper.OnException(ex, True)
                  End Try
                End While
              End If
              ' Empty or unreadable files score 1.
              If String.IsNullOrEmpty(fData) Then Return 1

              ' Keeps the unstripped text, since fData is altered below.
              _TmpFileContents = fData  ' temporary cache of sources to avoid double file reading
              If AbsPath.ToLower.EndsWith(".js") Then
                ' remove everything looking like JS code from comments (so likely commented-out code does not drop compression value)
                '  1) temporarily remove regular ML comments like _/*bla bla*/ (beware of "/*" and "*/" inlined inside JS quotes)
                fData = RegExpDict.RXRemoveFrom(fData, RegExpDict.EnuRegExp.MLComments)
                '  2) now remove quoted strings
                fData = RegExpDict.RXRemoveFrom(fData, RegExpDict.EnuRegExp.JSQuotedStringsAndRegExps)

                ' now comments "//" occur rather at the beginning or at the end (not inside of file)
                Dim idx2sl As Integer = fData.IndexOf("//")
                Dim lx2sl As Integer = fData.LastIndexOf("//")
                ' Any "//" in the middle of the file scores 0. In a 1000-character file, a single
                ' "//" at position 500 returns 0. A file with "//" only in the first 125
                ' characters, only from position 875 on, or not at all, passes.
                If lx2sl > fData.Length * 0.125 AndAlso idx2sl < fData.Length * 0.875 Then Return 0
              End If

              ' now count the relation between normal length and stripped-of-spaces length
              ' decent files should not have whitespaces more then, say, 10% of the total length
              Dim strippedData As String = RegExpDict.RXRemoveFrom(fData, RegExpDict.EnuRegExp.SpacesTabs)
              ' More than 10% whitespace fails: 1000 characters stripped to 880 is under 900, so
              ' this returns 0.
              If strippedData.Length < fData.Length * 0.9 Then Return 0 ' this file needs optimization in terms of whitespaces
            End If
        End Select
        ' General files, scripts of size 0 and scripts passing both checks score 1. Scripts only
        ' ever get 0 or 1.
        Return 1
      End Function

      ''' <summary>
      ''' Returns a number [1; max] which is proportional to space that such resource takes
      ''' </summary>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Function CompressionScoreWeight(Optional ByVal score As Double = 0) As Integer
        ' Empty or unmeasured files weigh 0, not 1.
        If FileSize <= 0 Then Return 0
        Const C_MaxVal As Integer = 50
        Dim weight As Integer = C_MaxVal
        Dim wIsGood As Integer = 100 * 1024
        Dim wIsBad As Integer = 50 * 1024
        Dim degradeBound As Integer = C_MaxVal * 1024
        Select Case Type
          ' Scripts start losing weight only below 25 KB, instead of 50 KB.
          Case EnuFileType.Script : degradeBound \= 2
        End Select
        ' A file of 150 KB compressed gives 50 + 50 KB * 10 / 50 KB = 60. A 10 KB script gives
        ' round(50 * 10 / 25) = 20. Between the lower bound and 100 KB the weight stays 50.
        If Me.FileSizeGZipped > wIsGood Then
          weight += Math.Round((FileSizeGZipped - wIsGood) * C_ImgCompr_SmallImgWeight2 / wIsBad)
        ElseIf Me.FileSizeGZipped < degradeBound Then
          weight = Math.Round(weight * Me.FileSizeGZipped / degradeBound)
        End If
        ' The floor of 1 keeps a tiny compressed file from weighing nothing.
        If weight < 1 Then weight = 1
        Return weight
      End Function

      ''' <summary>
      ''' Attaches all parameters for the DIStats object + DIPageLinks.Link object attributes (for all found SitePaths of the appropriate cultures)
      ''' </summary>
      Public Sub ApplyParsedLink(ByVal plink As DIPageLinks.ParsedLink)
        If Not plink Is Nothing Then
          If String.IsNullOrEmpty(plink.URLWithoutParams) Then Exit Sub
          ' compare relative paths - if incorrect, for the given file, the given resource is wrongly used but it again is complex parsing task for here
          If plink.URLWithoutParams <> RelativeURL Then Exit Sub
          ' This overwrites IsUsed, so a later non-resource link clears a flag set earlier.
          IsUsed = plink.IsResource

          ' element ID
          Dim elmID As String = plink.GetElementID()
          ' Element IDs are kept without duplicates, in order of first appearance.
          If Not String.IsNullOrEmpty(elmID) AndAlso Not Elements.Contains(elmID) Then Elements.Add(elmID)
          ' The last applied link decides SrcFile.
          SrcFile = plink.SrcFile
        End If
      End Sub

      Public Function GetXPath() As String
        ' The "R/" prefix plus the relative URL is the item key for TResult entries.
        Return "R/" & RelativeURL
      End Function

      Public Function AllConcernedElements() As String
        If Elements Is Nothing Then Return ""
        Return DBTools.StrMergeList(Elements, ",")
      End Function

      Public Function OriginatingSourceFile() As String
        If S0(Me.SrcFile) Then Return ""
        Return SrcFile
      End Function

      Public ReadOnly Property IsExternal() As Boolean
        Get
          ' Absolute URLs count as external and are not rated for compression.
          Return GLTools.URLIsAbsolute(Me.RelativeURL)
        End Get
      End Property

      Private _TmpFileInfo As IO.FileInfo
      Private _TmpFileContents As String

      ''' <summary>
      ''' Auxiliary serialisable class to store file information into the cache
      ''' </summary>
      <Serializable()> _
      Private Class FileInfoCached
        Public LastTime As Date = Nothing
        Public Size As Integer = 0
        Public SizeGZip As Integer = 0
        ''' <summary>
        ''' -1 marks "not rated yet", and SumUpWeights treats that as not flagged.
        ''' </summary>
        Public Optimized As Double = -1

        Public Shared Function FileAnalyse_Apply_Cache(ByVal p As DIPageWeight.WeightData, ByVal gp As DIPageWeight, ByVal resType As EnuFileType) As FileInfoCached
          Dim fName As String = p.AbsPath
          If S0(fName) Then Return Nothing
          ' There is one entry per absolute path in the manager cache, shared by every item that
          ' uses that path.
          Dim fInfoKey As String = "fileinfo:" & fName
          Dim fInfoCache As Dictionary(Of String, Object) = gp.Manager.DICache


          Dim x As FileInfoCached = gp.Manager.DICacheItem(fInfoKey)
          ' A new entry starts with LastTime Nothing, so the write-time check below triggers an
          ' analysis.
          If x Is Nothing Then x = New FileInfoCached : fInfoCache(fInfoKey) = x

          ' get file information
          Dim fInfo As New IO.FileInfo(SafePath(fName))
          ' Setting _TmpFileInfo enables the script checks in CompressionScore.
          p._TmpFileInfo = fInfo
          Dim fMissing As Boolean = Not fInfo.Exists
          p.FileMissing = fMissing
          If Not fMissing Then
            ' Sizes are recomputed only when the write time changed. Otherwise the cached values
            ' are reused.
            If Not fInfo.LastWriteTimeUtc.Equals(x.LastTime) Then
              ' update file information
              x.LastTime = fInfo.LastWriteTimeUtc
              x.Size = fInfo.Length
              ' Images are never gzipped and scripts always are. Other files are gzipped only up
              ' to 256 KB (262144 bytes).
              If Not (resType = EnuFileType.Image) And (resType = EnuFileType.Script Or x.Size <= 256 * 1024) Then
                ' analyse compression of scripts and of other files up to 256 KB
                Dim fRaw As Byte() = Nothing
                Dim looper As New OperationLooper(8, 50, Nothing)
                While looper.NextIteration(fRaw)
                  Try
                    fRaw = IO.File.ReadAllBytes(GLTools.SafePath(fName))
                  Catch ex As Exception
                    looper.OnException(ex, True)
                  End Try
                End While
                x.SizeGZip = GZip.Compress(fRaw).Length
                ' Caps the compressed size at the plain size, so compressed is never reported
                ' larger.
                If x.SizeGZip > x.Size Then x.SizeGZip = x.Size
                ' Keeps the decoded text so CompressionScore need not read the file again.
                If resType = EnuFileType.Script Then p._TmpFileContents = GZip.ArrayToString(fRaw)
              Else
                ' A file that is not analysed reports the same compressed and plain size.
                x.SizeGZip = x.Size
              End If
              ' Any change resets the rating so it is worked out again.
              x.Optimized = -1 ' will be calculated later
            End If
          Else
            ' Clearing LastTime forces a full analysis if the file appears again.
            x.LastTime = Nothing
            x.Optimized = -1 ' will be calculated later
          End If

          p.FileSize = x.Size
          p.FileSizeGZipped = x.SizeGZip
          p.Optimized = x.Optimized
          Return x
        End Function
      End Class

    End Class

  End Class

  #End Region

  End Namespace
