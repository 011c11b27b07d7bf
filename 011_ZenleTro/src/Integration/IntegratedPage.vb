' Ties one website page to a route of an integrated CMS system and produces the PHP and head code
' that page needs. The page looks up its IntegratedSystem by name through the project's installed
' systems, then looks up that system's IntegratedPageParams for its route. Either lookup yields
' Nothing when the name, route or system is missing. Load scans the route's import folder and
' builds one PageVariant per output file. The variant chosen through SetCurrentVariant supplies
' the head tags. Path helpers turn CMS-root-relative paths and URLs into paths relative to the
' page, and RenderInitCode and GetAllIncludeScripts build on them.
Namespace Integration
<Serializable>
Public Class IntegratedPage

    ''' <summary>
    ''' The website page being integrated. The path helpers return Nothing or pass the URL through
    ''' unchanged while it is Nothing.
    ''' </summary>
    Private _OEPage As WebElement.Page
    Private _SystemName As String
    Private _PageRoute As String
    Private _AssignedRoutes As String

#Region "Properties"

    Public ReadOnly Property SystemName As String
        Get
            Return Me._SystemName
        End Get
    End Property
    ''' <summary>
    ''' True only when the parent system can be resolved and that system was itself activated by
    ''' reading its XML.
    ''' </summary>
    Public ReadOnly Property Activated As Boolean
        Get
            Return (Not Me.ParentSystem Is Nothing AndAlso Me.ParentSystem.Activated)
        End Get
    End Property
    Public ReadOnly Property PageRoute As String
        Get
            Return Me._PageRoute
        End Get
    End Property

    Public Property AssignedRoutes As String
        Get
            Return Me._AssignedRoutes
        End Get
        Set(ByVal value As String)
            Me._AssignedRoutes = value
        End Set
    End Property

    ''' <summary>
    ''' Gives the route string written into the generated PHP. No assigned routes gives PageRoute,
    ''' "*" or a comma list such as "a,b" is returned as is, and a single route such as "a" gives
    ''' Nothing, so RenderInitCode then omits 'route'.
    ''' </summary>
    Public ReadOnly Property RealPageRoute As String
        Get
            If (String.IsNullOrEmpty(Me.AssignedRoutes)) Then Return Me.PageRoute

            If (Me.AssignedRoutes = "*" OrElse Me.AssignedRoutes.Contains(",")) Then
                Return Me.AssignedRoutes
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Kept out of serialization, so after deserialization ParentSystem looks the system up again
    ''' by SystemName.
    ''' </summary>
    <NonSerialized>
    Private _System As IntegratedSystem
    Public ReadOnly Property ParentSystem() As IntegratedSystem
        Get
            If (Me._System Is Nothing) Then Me._System = Me.GetParentSystem()
            Return Me._System
        End Get
    End Property
    ''' <summary>
    ''' Looked up again on every read, so it reflects the system's current Pages dictionary.
    ''' </summary>
    Public ReadOnly Property PageParams() As IntegratedPageParams
        Get
            Dim iSys As IntegratedSystem = Me.ParentSystem()
            If (iSys Is Nothing) Then Return Nothing

            Return iSys.Page(Me.PageRoute)
        End Get
    End Property

    Private _Variants As Dictionary(Of String, PageVariant)
    Public ReadOnly Property Variants() As Dictionary(Of String, PageVariant)
        Get
            If (Me._Variants Is Nothing) Then Me._Variants = New Dictionary(Of String, PageVariant)

            Return Me._Variants
        End Get
    End Property

    Private _CurrentVariantID As String
    ''' <summary>
    ''' An empty variant ID falls back to "default". The result is Nothing until Load has added a
    ''' variant with the selected ID.
    ''' </summary>
    Public ReadOnly Property CurrentVariant As PageVariant
        Get
            If (String.IsNullOrEmpty(Me._CurrentVariantID)) Then Me._CurrentVariantID = "default"

            Dim pv As PageVariant = Nothing
            Me.Variants.TryGetValue(Me._CurrentVariantID, pv)

            Return pv
        End Get
    End Property

#End Region

    Private Function GetParentSystem() As IntegratedSystem
        ' A Nothing route is rejected here because the later route lookup in the system's Pages
        ' dictionary cannot take a Nothing key.
        If (String.IsNullOrEmpty(Me.SystemName) OrElse Me.PageRoute Is Nothing) Then Return Nothing

        Dim iis As InstalledIntegratedSystems = ItgTools.GetProjIntegratedSystems()
        If (iis Is Nothing) Then Return Nothing

        Return iis.GetSystem(Me.SystemName)
    End Function

    Public Sub New(ByVal oePage As WebElement.Page, ByVal pageParams As IntegratedPageParams)
        ' pageParams and its ParentSystem must not be Nothing, since both names are read from
        ' them.
        Me.New(oePage, pageParams.ParentSystem.Name, pageParams.Route)
    End Sub
    Public Sub New(ByVal oePage As WebElement.Page, ByVal pSystemName As String, ByVal pPageRoute As String)
        Me._OEPage = oePage
        Me._SystemName = pSystemName
        Me._PageRoute = pPageRoute
    End Sub

    ''' <summary>
    ''' Returns False without touching Variants when the route has no page parameters. Past that
    ''' point Variants is rebuilt from scratch, so a failure leaves it empty or only partly filled.
    ''' </summary>
    Public Function Load() As Boolean
        If (Me.PageParams Is Nothing) Then Return False

        Try
            Me._Variants = New Dictionary(Of String, PageVariant)

            Dim pathFolder As String = Me.PageParams.PathImportFolder()
            Dim di As New OEIO.DirectoryInfo(pathFolder, True, True)

            Dim filesOut As OEIO.FileInfo() = di.GetFiles("orig-out.*", IO.SearchOption.TopDirectoryOnly, True, True)
            If (filesOut Is Nothing OrElse filesOut.Length < 1) Then Return False

            For Each fi As OEIO.FileInfo In filesOut
                ' The variant ID is the next-to-last dot segment: "orig-out.mobile.php" gives
                ' "mobile", while "orig-out.php" has only two segments and stays "default".
                Dim name As String = fi.Name(True, True)
                Dim segments As String() = name.Split("."c)
                Dim variantID As String = "default"
                If (segments.Length > 2) Then variantID = segments(segments.Length - 2)

                If (Not String.IsNullOrEmpty(variantID)) Then
                    ' A second file with the same variant ID replaces the earlier entry before it
                    ' is imported again.
                    Me._Variants(variantID) = New PageVariant(Me, variantID)
                    Me._Variants(variantID).Import()
                End If
            Next

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Sub SetCurrentVariant(ByVal variantID As String)
        Me._CurrentVariantID = variantID
    End Sub

    Public Function Path_Page_to_CMSRoot() As String
        If (Me._OEPage Is Nothing) Then Return Nothing

        ' The trailing slash matters because RenderInitCode appends "oe-wrapper-index.php"
        ' directly to this string.
        Dim result As String = Tools.Path.CombinePath(ItgTools.ReverseRelPath(Me._OEPage.DataPagePath), Me.ParentSystem().Path, "/"c)
        If (Not result.EndsWith("/")) Then result += "/"

        Return result
    End Function
    Public Function Path_Abs_FolderToOE() As String
        Return Me.ParentSystem().Path_Folder_ToOE()
    End Function
    Public Function GetAllIncludeScripts() As Dictionary(Of String, String)
        ' Keys stay the absolute file paths. Only the values, which are relative to the includes
        ' folder, are rewritten.
        Dim dicResult As Dictionary(Of String, String) = Me.ParentSystem().GetAllIncludeScripts()
        If (dicResult Is Nothing) Then Return Nothing

        Dim pathToCMSRoot As String = Tools.Path.CombinePath(Me.Path_Page_to_CMSRoot(), "oe/to-oe/includes/", "/"c)

        ' Keys are copied first because assigning through the indexer while enumerating
        ' dicResult.Keys would make the enumeration throw.
        Dim lstAbsPaths As New List(Of String)(dicResult.Keys)
        For Each absPath As String In lstAbsPaths
            ' For example the value "js/a.js" becomes the page-to-CMS-root path followed by
            ' "oe/to-oe/includes/js/a.js".
            Dim relPath As String = Tools.Path.CombinePath(pathToCMSRoot, dicResult(absPath), "/"c)
            dicResult(absPath) = relPath
        Next

        Return dicResult
    End Function

    Public Function TransformURL_CMSRoot_into_Page(ByVal url As Object) As String
        If (url Is Nothing OrElse Me._OEPage Is Nothing) Then Return CStr(url)

        ' Absolute and root URLs already resolve the same from any page. Only relative URLs are
        ' rebased onto the CMS root.
        If (ItgTools.URLIsAbsolute(CStr(url)) OrElse ItgTools.URLIsRoot(CStr(url))) Then Return CStr(url)


        Return Tools.Path.CombinePath(Me.Path_Page_to_CMSRoot(), CStr(url), "/"c)
    End Function
    Public Function TransformPath_Abs_To_Rel(ByVal absLocalPath As String, Optional ByVal toPage As Boolean = False) As String
        If (String.IsNullOrEmpty(absLocalPath)) Then
            absLocalPath = ""
        ElseIf (absLocalPath.StartsWith("file:///")) Then
            absLocalPath = absLocalPath.Replace("file:///", "")
        End If

        Dim result As String = ""
        Dim rootAbs As String = ItgTools.AbsPath("")
        ' A path longer than the project root is taken to lie under it. The root's length in
        ' characters is cut, backslashes become slashes and a leading slash is dropped. Shorter or
        ' empty input leaves result as "".
        If (rootAbs.Length < absLocalPath.Length) Then 'must be already abs:
            result = absLocalPath.Substring(rootAbs.Length).Replace("\", "/")
            If (result.StartsWith("/")) Then result = result.Substring(1)
        End If

        If (toPage) Then
            ' The toPage branch needs _OEPage to be set.
            Dim absPage As String = Me._OEPage.DataPagePath().Replace("\", "/")
            Dim rel As String = ItgTools.ReverseRelPath(absPage)
            If (rel.Length > 0) Then
                ' For a page at "pages/sub/a.dat" the folder is "pages/sub/". The path
                ' "pages/sub/img.png" becomes "img.png", the folder itself becomes "", and
                ' anything else is prefixed with rel.
                Dim absFolder As String = DB.DBTools.AllExceptLastInSplit(absPage, "/") + "/"
                If (result.StartsWith(absFolder)) Then
                    If (result = absFolder) Then
                        result = ""
                    Else
                        result = result.Substring(absFolder.Length)
                    End If
                Else
                    result = Tools.Path.CombinePath(rel, result, "/"c)
                End If
            End If
        End If

        Return result
    End Function

#Region "Add Code/Run Integration"

    ''' <summary>
    ''' Returns Nothing for Nothing input, otherwise only the WEIntegratedBlockDBG elements in their
    ''' original order.
    ''' </summary>
    Private Function GetAllCMSElements(ByVal allElements As List(Of WebElement.Elements.ElementBase)) As List(Of WebElement.Elements.ElementBase)
        If (allElements Is Nothing) Then Return Nothing

        Dim lstCMSElements As New List(Of WebElement.Elements.ElementBase)

        For Each eleBase As WebElement.Elements.ElementBase In allElements
            If (TypeOf eleBase Is Elements.WEIntegratedBlockDBG) Then lstCMSElements.Add(eleBase)
        Next

        Return lstCMSElements
    End Function

    ''' <summary>
    ''' Each member selects one branch of AddCMSIntegrationCode.
    ''' </summary>
    Public Enum EnuIntegrationRenderParts As Integer
        PHPInitCode
        HeadTags_Early
        HeadTags_Late
    End Enum

    ''' <summary>Return page integration code (if defined).</summary>
    Friend Function AddCMSIntegrationCode(ByVal codeType As EnuIntegrationRenderParts, ByVal renderMode As WebElement.Page.EnuTypeRenderMode,
                                          Optional ByVal allElements As List(Of WebElement.Elements.ElementBase) = Nothing) As String
        Dim result As String = ""

        Select Case codeType
            Case EnuIntegrationRenderParts.PHPInitCode

                result += Me.RenderInitCode(allElements)

            Case EnuIntegrationRenderParts.HeadTags_Early
                result += Me.CurrentVariant.Head.RenderEarlyTags(renderMode)

            Case EnuIntegrationRenderParts.HeadTags_Late
                result += Me.CurrentVariant.Head.RenderLateTags(renderMode)

        End Select


        Return result
    End Function

    Public Function RenderInitCode(Optional ByVal allElements As List(Of WebElement.Elements.ElementBase) = Nothing) As String
        ' Inactive systems, or pages without a website page, get no PHP at all.
        If (Not Me.Activated) Then Return ""

        Dim pathToCMSRoot As String = Me.Path_Page_to_CMSRoot()
        If (pathToCMSRoot Is Nothing) Then Return ""

        'collect render-params:
        Dim lstCMSElements = Me.GetAllCMSElements(allElements)
        Dim dicRenderParams As New Dictionary(Of String, Object)

        For Each eleCMS As Elements.WEIntegratedBlockDBG In lstCMSElements
            Dim eleParams As Dictionary(Of String, Object) = eleCMS.PHPRenderParams()
            ' Only elements with non-empty parameters are kept, keyed by BlockFullID. A later
            ' element with the same ID replaces an earlier one.
            If (eleParams IsNot Nothing AndAlso eleParams.Count > 0) Then dicRenderParams(eleCMS.BlockFullID) = eleParams
        Next

        Dim sb As New System.Text.StringBuilder
        Dim globNS As String = vbTab


        sb.AppendLine("<?php")

        sb.Append(globNS).AppendLine("define('OEPAGEINTEGRATED', true);")

        sb.Append(globNS).AppendLine("$GLOBALS['oeintParams'] = array(")
        If (Not String.IsNullOrEmpty(Me.RealPageRoute)) Then
            sb.Append(globNS & vbTab).AppendLine(String.Format("'route' => '{0}',", Me.RealPageRoute))
        End If
        If (Not dicRenderParams Is Nothing AndAlso dicRenderParams.Count > 0) Then
            ' The JSON is wrapped in a PHP nowdoc, which PHP takes literally, so quotes and $ in
            ' the JSON need no escaping. The closing marker sits on its own line with the comma
            ' after it.
            sb.Append(globNS & vbTab).AppendLine(String.Format("'render' => <<<'__NOWDOC__END'{0}{1}{0}__NOWDOC__END{0},", vbCrLf, WebElement.Utils.JsonSerializer(dicRenderParams)))
        End If
        sb.Append(globNS).AppendLine(");")


        ' The wrapper is included from the CMS root, reached through the page-relative path with
        ' its guaranteed trailing slash.
        sb.Append(globNS).AppendLine(String.Format("include_once '{0}oe-wrapper-index.php';", pathToCMSRoot))
        sb.Append("?>")

        Dim result As String = sb.ToString()
        If (result Is Nothing) Then result = ""

        Return result
    End Function

#End Region

End Class
End Namespace
