' Emits the head resources of a rendered page through a Common.HtmlWriter: script and stylesheet
' links, inline style and script blocks, the page-info object and the validator rules. Render
' mode, debugger state and site configuration decide which paths are used. RenderAllLinksFilesCss
' and RenderAllLinksFilesJs fix the order of output, and each file link goes through
' RenderAddCssFile or RenderAddJsFile. Those two write any URL containing "//" unchanged, and
' otherwise add a last-write version stamp and make the path relative. Inline blocks go through
' RenderAddJsBlock and RenderAddCssBlock, which minify only in Export mode. The nested
' UpdateLanguage class rewrites culture-keyed data in elements and in the page DB when the
' project's default language changes, using shared static lists held under one lock.
Imports System.Reflection
Imports System.Text

Namespace WebElement
Partial Public NotInheritable Class Page
    Implements IDisposable

    ''' <summary>
    ''' This field is excluded from serialization.
    ''' </summary>
    '<NonSerialized()>
    'Private _BufferVarJS As String ' (declared in Page.vb; one declaration builds)

#Region "Render"

    Private Sub RenderBaseLinksFilesJs(ByVal writer As Common.HtmlWriter)
        If ((RenderMode <> EnuTypeRenderMode.Export AndAlso Debugger.IsAttached) Or RenderDebugMode) And Not (RenderMode = EnuTypeRenderMode.Source) Then
            Dim siteSyncPath As String = Tools.Path.CombinePath(Tools.Path.GetVSSProjectPath(), "SiteSync/", "/"c)
            RenderAddJsFile(writer, "file:///" & Tools.Path.CombinePath(siteSyncPath, "WEFiles/Client/jQuery/1.10.2.js", "/"c), False)
            RenderAddJsFile(writer, "file:///" & Tools.Path.CombinePath(siteSyncPath, "WEFiles/Client/jQuery/migrate.js", "/"c), False)
            ' In debug, the "*.debug.js" files of the Common folder take the place of the
            ' oe.min.js bundle that the other branch adds.
            For Each debugFile As String In System.IO.Directory.GetFiles(Tools.Path.CombinePath(siteSyncPath, "WEFiles/Client/Common", "/"c), "*.debug.js")
                RenderAddJsFile(writer, "file:///" & debugFile, False)
            Next
        Else
            ' When the configured version is exactly "1.10.2", an Export upload links the public
            ' CDN copy and every other mode links the copy bundled under WEFiles.
            If Tools.Common.ExpertSiteConfig.JqueryVersion.Equals("1.10.2") Then
                If RenderMode = EnuTypeRenderMode.Export AndAlso RenderSubMode = EnuTypeRenderSubMode.Upload Then
                    RenderAddJsFile(writer, "https://ajax.googleapis.com/ajax/libs/jquery/1.10.2/jquery.min.js", False)
                Else
                    RenderAddJsFile(writer, "WEFiles/Client/jQuery/1.10.2.js", False)
                End If
            Else
                Dim jqueryPath As String = Tools.Common.ExpertSiteConfig.JqueryVersion
                ' A value longer than 10 characters that contains a slash is taken as a path;
                ' anything else is taken as a version number. For example, "2.1.4" becomes a
                ' Google CDN URL, while "js/lib/jquery-custom.js" is turned into a relative link
                ' because it starts with neither "/" nor "http".
                If jqueryPath.Length > 10 AndAlso (jqueryPath.Contains("/") OrElse jqueryPath.Contains("\")) Then
                    If Not (jqueryPath.StartsWith("/") OrElse jqueryPath.ToLower().StartsWith("http")) Then
                        jqueryPath = CreateRelativeLink(jqueryPath)
                    End If
                Else
                    jqueryPath = "https://ajax.googleapis.com/ajax/libs/jquery/" & Tools.Common.ExpertSiteConfig.JqueryVersion & "/jquery.min.js"
                End If
                RenderAddJsFile(writer, jqueryPath, False)
            End If
            ' The migrate plugin is added unless the configuration turns it off, and it always
            ' comes after jQuery so that it loads after it.
            If Not Tools.Common.ExpertSiteConfig.JqueryNotMigratePlugin Then
                RenderAddJsFile(writer, "WEFiles/Client/jQuery/migrate.js", False)
            End If
            RenderAddJsFile(writer, "WEFiles/Client/Common/oe.min.js", False)
        End If

        ' Editor scripts and CSS are added after jQuery and the common scripts in both branches,
        ' because the editor code is loaded last.
        If RenderMode = EnuTypeRenderMode.Editor Then
            RenderEditorLinksFiles(writer)
        End If
    End Sub

    Private Sub RenderEditorLinksFiles(ByVal writer As Common.HtmlWriter)
        RenderAddDebugComment(writer, "RenderEditorLinksFiles")
        ' With a debugger attached, the loose editor sources are linked: the Ext folder first,
        ' then the js folder. Within each folder the order is whatever Directory.GetFiles returns.
        If Debugger.IsAttached Then
            For Each extFile As String In System.IO.Directory.GetFiles(System.IO.Path.Combine(Tools.Path.GetVSSProjectPath(), "HTMLEdit\js\Ext"), "*.js")
                RenderAddJsFile(writer, "file:///" & extFile, False)
            Next
            For Each jsFile As String In System.IO.Directory.GetFiles(System.IO.Path.Combine(Tools.Path.GetVSSProjectPath(), "HTMLEdit\js"), "*.js")
                RenderAddJsFile(writer, "file:///" & jsFile, False)
            Next
        Else
            RenderAddJsFile(writer, Utils.EditorModJSPath() & "/Editor.min.js", False)
        End If
        ' The editor stylesheet is always linked with the id "BrilavikEdit", whichever way the
        ' scripts were loaded.
        RenderAddCssFile(writer, Utils.EditorModCSSPath() & "/BrilavikEdit.css", "BrilavikEdit")
    End Sub

    ''' <summary>
    ''' includeCss chooses between linking the external CSS file and writing the generated CSS
    ''' inline. Blocks are written template first and page second, so page rules come later in the
    ''' cascade than template rules. An enum value not listed here writes nothing.
    ''' </summary>
    Private Sub RenderElementCss(ByVal writer As Common.HtmlWriter, ByVal includeCss As EnuIncludeCssType)
        Select Case includeCss
            Case EnuIncludeCssType.ExternalFiles
                ' The template's CSS file is linked only when the page has a template. It is
                ' written before the page's own file, which gets the id "OEBase".
                If PageTemplate IsNot Nothing Then
                    RenderCssFileTemplate(PageTemplate, writer)
                End If
                RenderAddDebugComment(writer, "RenderElementCss")
                RenderAddCssFile(writer, CssFilePath, "OEBase")

            ' Order: template skins, template rules, template media queries, then page skins, page
            ' rules and page media queries.
            Case EnuIncludeCssType.InternalAll
                Dim templateElements As List(Of Elements.ElementBase) = GetElementsTemplatesCache()
                Dim pageElements As List(Of Elements.ElementBase) = GetElementsCache(False)
                RenderAddDebugComment(writer, "OETemplateSkin")
                RenderAddCssBlock(writer, "OETemplateSkin", RenderCssElementsSkin(templateElements, True, True), Nothing)
                RenderAddDebugComment(writer, "OETemplate")
                RenderAddCssBlock(writer, "OETemplate", RenderCssElements(templateElements, True), Nothing)
                RenderCssElementsBlockMediaQueries(writer, templateElements)
                RenderAddDebugComment(writer, "OEBaseSkin")
                RenderAddCssBlock(writer, "OEBaseSkin", RenderCssElementsSkin(pageElements, True, True), Nothing)
                RenderAddDebugComment(writer, "OEBase")
                RenderAddCssBlock(writer, "OEBase", RenderCssElements(pageElements, True), Nothing)
                RenderCssElementsBlockMediaQueries(writer, pageElements)

            ' Skin blocks are left out here, and media queries are written only for the page
            ' elements, not for the template elements.
            Case EnuIncludeCssType.InternalElements
                Dim pageElements As List(Of Elements.ElementBase) = GetElementsCache(False)
                RenderAddDebugComment(writer, "OETemplate")
                RenderAddCssBlock(writer, "OETemplate", RenderCssElements(GetElementsTemplatesCache(), True), Nothing)
                RenderAddDebugComment(writer, "OEBase")
                RenderAddCssBlock(writer, "OEBase", RenderCssElements(pageElements, True), Nothing)
                RenderCssElementsBlockMediaQueries(writer, pageElements)

            Case EnuIncludeCssType.InternalSkins
                RenderAddDebugComment(writer, "OETemplateSkin")
                RenderAddCssBlock(writer, "OETemplateSkin", RenderCssElementsSkin(GetElementsTemplatesCache(), True, True), Nothing)
                RenderAddDebugComment(writer, "OEBaseSkin")
                RenderAddCssBlock(writer, "OEBaseSkin", RenderCssElementsSkin(GetElementsCache(False), True, True), Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' In Editor mode the variable script is written inline from allElements. In any other mode, a
    ''' separate "(var).js" file is linked only when _BufferVarJS holds content.
    ''' </summary>
    Private Sub RenderElementVarJs(ByVal writer As Common.HtmlWriter, ByVal allElements As List(Of Elements.ElementBase))
        RenderAddDebugComment(writer, "RenderElementVarJs")
        If RenderMode = EnuTypeRenderMode.Editor Then
            RenderAddJsBlock(writer, RenderVarJs(allElements))
            Exit Sub
        End If
        If Not String.IsNullOrEmpty(_BufferVarJS) Then
            ' The extension is removed from the page path. For example, "site/index.html" becomes
            ' "site/index(var).js". DataPagePath must contain a dot, or Substring receives -1 and
            ' throws.
            Dim varJsPath As String = DataPagePath.Substring(0, DataPagePath.LastIndexOf("."))
            varJsPath = varJsPath & "(var)" & ".js"
            RenderAddJsFile(writer, varJsPath, False)
        End If
    End Sub

    ''' <summary>
    ''' Order: base CSS links, the early head tags from the CMS integration, the element CSS, then
    ''' the CSS files registered with the ScriptManager.
    ''' </summary>
    Private Sub RenderAllLinksFilesCss(ByVal writer As Common.HtmlWriter, ByVal includeCss As EnuIncludeCssType, Optional ByVal allElements As List(Of Elements.ElementBase) = Nothing)
        RenderBaseLinksFilesCss(writer)
        AddCMSIntegrationCode(zenleTro.Integration.IntegratedPage.EnuIntegrationRenderParts.HeadTags_Early, allElements, writer)
        RenderElementCss(writer, includeCss)
        RenderScriptManagerScriptFiles(writer, Common.EnuScriptType.Css)
    End Sub

    ''' <summary>
    ''' jQuery and the common scripts come first, so the variable script and the scripts registered
    ''' with the ScriptManager can use them.
    ''' </summary>
    Private Sub RenderAllLinksFilesJs(ByVal writer As Common.HtmlWriter, ByVal allElements As List(Of Elements.ElementBase))
        RenderBaseLinksFilesJs(writer)
        RenderElementVarJs(writer, allElements)
        RenderScriptManagerScriptFiles(writer, Common.EnuScriptType.Javascript)
    End Sub

    ''' <summary>
    ''' Appends "v=" plus the file's last-write time in whole seconds (Ticks \ 10000000). It joins
    ''' with "&amp;" when the path already has a query and with "?" otherwise. For example,
    ''' "css/site.css" becomes "css/site.css?v=&lt;seconds&gt;". Any exception is swallowed and the
    ''' path comes back unchanged. An empty or null path is returned as is.
    ''' </summary>
    Private Function AddVersionParam(ByVal rootPath As String) As Object
        Try
            If String.IsNullOrEmpty(rootPath) Then Return rootPath

            Dim filePath As String = rootPath
            If filePath.IndexOf("//") < 0 Then
                filePath = System.IO.Path.Combine(Tools.Common.GlobalConfiguration.LocalRootPath, rootPath)
            End If
            filePath = filePath.Replace("file:///", "")
            If filePath.IndexOf("//") < 0 Then
                Dim lastWrite As DateTime = DateTime.MinValue
                lastWrite = System.IO.File.GetLastWriteTime(filePath)
                Dim version As String = (lastWrite.Ticks \ 10000000L).ToString()
                If rootPath.Contains("?") Then
                    rootPath = rootPath & "&v=" & version
                Else
                    rootPath = rootPath & "?v=" & version
                End If
            End If
        Catch ex As Exception
        End Try
        Return rootPath
    End Function

    Private Sub RenderAddCssFile(ByVal writer As Common.HtmlWriter, ByVal rootPath As String, Optional ByVal id As String = Nothing)
        writer.WriteOpenTag("link")
        If id IsNot Nothing Then
            writer.WriteAttribute("id", id)
        End If
        writer.WriteAttribute("rel", "stylesheet")
        writer.WriteAttribute("type", "text/css")
        If rootPath.Contains("//") Then
            writer.WriteAttribute("href", rootPath)
        Else
            rootPath = CStr(AddVersionParam(rootPath))
            writer.WriteAttribute("href", CreateRelativeLink(rootPath))
        End If
        writer.WriteSelfCloseTag()
    End Sub

    Private Sub RenderAddJsFile(ByVal writer As Common.HtmlWriter, ByVal rootPath As String, Optional ByVal [async] As Boolean = False)
        writer.WriteOpenTag("script")
        writer.WriteAttribute("type", "text/javascript")
        ' async is written as raw text inside the open tag, after the type attribute, as a bare
        ' attribute with no value.
        If [async] Then
            writer.WriteInlineText(" async")
        End If
        If rootPath.Contains("//") Then
            writer.WriteAttribute("src", rootPath)
        Else
            rootPath = CStr(AddVersionParam(rootPath))
            writer.WriteAttribute("src", CreateRelativeLink(rootPath))
        End If
        writer.WriteCloseTag()
        writer.WriteEndTag("script", False)
    End Sub

    ''' <summary>
    ''' In Export mode, JavaScript is minified when AutoMinifie is JavaScript or All. If minifying
    ''' fails, the error is logged and the unminified code is written.
    ''' </summary>
    Private Sub RenderAddJsBlock(ByVal writer As Common.HtmlWriter, ByVal js As String)
        Dim minifie As WebSite.Config.SiteConfig.SiteConfigExpert.MinifieType = Tools.Common.ExpertSiteConfig.AutoMinifie
        If minifie = WebSite.Config.SiteConfig.SiteConfigExpert.MinifieType.JavaScript OrElse minifie = WebSite.Config.SiteConfig.SiteConfigExpert.MinifieType.All Then
            If RenderMode = EnuTypeRenderMode.Export Then
                Try
                    js = CodeMinifier.MinifyJavaScript(js)
                Catch ex As Exception
                    OEBug.Capture(ex, True, True, "")
                End Try
            End If
        End If
        writer.WriteOpenTag("script")
        writer.WriteAttribute("type", "text/javascript")
        writer.WriteCloseTag()
        writer.WriteJsBlock(js)
        writer.WriteEndTag("script", False)
    End Sub

    ''' <summary>
    ''' CSS is minified on the same rule as JavaScript, using the CSS or All setting. The media
    ''' attribute is written only when it is non-empty.
    ''' </summary>
    Private Sub RenderAddCssBlock(ByVal writer As Common.HtmlWriter, ByVal id As String, ByVal css As String, Optional ByVal media As String = Nothing)
        Dim minifie As WebSite.Config.SiteConfig.SiteConfigExpert.MinifieType = Tools.Common.ExpertSiteConfig.AutoMinifie
        If minifie = WebSite.Config.SiteConfig.SiteConfigExpert.MinifieType.CSS OrElse minifie = WebSite.Config.SiteConfig.SiteConfigExpert.MinifieType.All Then
            If RenderMode = EnuTypeRenderMode.Export Then
                Try
                    css = CodeMinifier.MinifyStyleSheet(css)
                Catch ex As Exception
                    OEBug.Capture(ex, True, True, "")
                End Try
            End If
        End If
        writer.WriteOpenTag("style")
        writer.WriteAttribute("id", id)
        writer.WriteAttribute("type", "text/css")
        If Not String.IsNullOrEmpty(media) Then
            writer.WriteAttribute("media", media)
        End If
        writer.WriteCloseTag()
        writer.WriteHtmlBlock(css, False, False)
        writer.WriteEndTag("style", False)
    End Sub

    Private Sub RenderAddDebugComment(ByVal writer As Common.HtmlWriter, ByVal text As String)
        ' A marker comment is written only when Tools.Common.ModeProd is true; otherwise these
        ' calls write nothing.
        If Tools.Common.ModeProd Then
            writer.WriteComment(text)
        End If
    End Sub

    ''' <summary>
    ''' Links each registered file whose type matches scriptType, in the enumeration order of
    ''' ScriptFiles.Values. Any other type is skipped.
    ''' </summary>
    Private Sub RenderScriptManagerScriptFiles(ByVal writer As Common.HtmlWriter, ByVal scriptType As Common.EnuScriptType)
        RenderAddDebugComment(writer, "RenderScriptManagerScriptFiles :" & scriptType.ToString())
        For Each scriptFile As Common.ScriptManager.ScriptFile In ScriptManager.ScriptFiles.Values
            If scriptFile.ScriptType = scriptType Then
                Select Case scriptFile.ScriptType
                    Case Common.EnuScriptType.Javascript
                        RenderAddJsFile(writer, scriptFile.RootPath, False)
                    Case Common.EnuScriptType.Css
                        RenderAddCssFile(writer, scriptFile.RootPath, Nothing)
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' ScriptBlocks is keyed first by position and then by script type. Inside each type group the
    ''' SortedDictionary returns blocks in key order, and they are joined into one output block per
    ''' type.
    ''' </summary>
    Private Sub RenderScriptManagerScriptBlocks(ByVal writer As Common.HtmlWriter, ByVal scriptPosition As Common.EnuScriptPosition)
        If ScriptManager.ScriptBlocks.ContainsKey(scriptPosition) Then
            For Each scriptGroup As KeyValuePair(Of Common.EnuScriptType, SortedDictionary(Of String, Common.ScriptBlock)) In ScriptManager.ScriptBlocks(scriptPosition)
                Dim sb As New StringBuilder()
                ' The StartDocument position gets no marker comment.
                If scriptPosition <> Common.EnuScriptPosition.StartDocument Then
                    RenderAddDebugComment(writer, "RenderScriptManager:" & scriptGroup.Key.ToString())
                End If
                Dim index As Integer = 0
                ' lastIndex counts every block in the group, including disabled ones, while index
                ' counts only the enabled blocks that are written.
                Dim lastIndex As Integer = scriptGroup.Value.Count - 1
                Dim needSemicolon As Boolean = False
                For Each scriptItem As KeyValuePair(Of String, Common.ScriptBlock) In scriptGroup.Value
                    If Not scriptItem.Value.Disabled Then
                        If RenderMode = EnuTypeRenderMode.Source Then
                            sb.AppendLine(CStr(Tools.WebElem.CreateScriptBlock(scriptItem.Value, Culture, index, lastIndex)))
                            index += 1
                        Else
                            Dim code As String = scriptItem.Value.Code.GetValue(Culture)
                            Tools.WebElem.ClearScript(scriptItem.Value.Type, code)
                            If Not String.IsNullOrEmpty(code) AndAlso scriptGroup.Key = Common.EnuScriptType.Javascript Then
                                ' Once a JavaScript block ends without ";", needSemicolon stays
                                ' set, so each later non-empty block in the group is preceded by
                                ' ";" and a line break. For example, "a()" followed by "b();"
                                ' gives "a()", then ";", then "b();".
                                If needSemicolon Then
                                    sb.Append(";" & vbCrLf)
                                End If
                                If Not code.Replace(vbCr, "").Replace(vbLf, "").Trim().EndsWith(";") Then
                                    needSemicolon = True
                                End If
                            End If
                            sb.AppendLine(code)
                        End If
                    End If
                Next

                Dim script As String = sb.ToString()
                If Not String.IsNullOrEmpty(script) Then
                    ' Each type has its own writer: a script tag, a style tag with the id
                    ' "OEScriptManager", a PHP block, or raw HTML for any other type.
                    Select Case scriptGroup.Key
                        Case Common.EnuScriptType.Javascript
                            RenderAddJsBlock(writer, script)
                        Case Common.EnuScriptType.Css, Common.EnuScriptType.styles
                            RenderAddCssBlock(writer, "OEScriptManager", script, Nothing)
                        Case Common.EnuScriptType.Php
                            writer.WritePhpBlock(script, True)
                        Case Else
                            writer.WriteHtmlBlock(script, False, scriptPosition = Common.EnuScriptPosition.StartDocument)
                    End Select
                End If
            Next
        End If

        ' In Source mode an edit block is written for the position even when it has no script
        ' blocks.
        If RenderMode = EnuTypeRenderMode.Source Then
            writer.WriteSourceEditBlock(scriptPosition)
        End If
    End Sub

    Private Sub RenderPageInfo(ByVal writer As Common.HtmlWriter)
        Dim info As New PageInfo()
        ' PageAssociatePath is the page path without its extension. For example, "pages/home.html"
        ' becomes "pages/home".
        info.PageAssociatePath = DataPagePath.Substring(0, DataPagePath.LastIndexOf("."))
        info.PagePath = DataPagePath
        info.Culture = Culture
        info.RenderMode = RenderMode.ToString()
        info.OEVersion = Tools.Various.FormatedOEVersion("-")
        info.RelativePath = CreateRelativeLink("")
        info.PHPVersion = "phpOK"

        Dim languageCode As String = Culture
        ' The culture value "DEFAULT" is replaced by the TrueCode of the configured default
        ' language, so client code always gets a real language code.
        If Culture = "DEFAULT" Then
            languageCode = Tools.Common.GlobalConfiguration.ListLanguage.GetDefaultLanguage().TrueCode
        End If
        info.LanguageCode = languageCode

        RenderAddDebugComment(writer, "RenderPageInfo")
        ' The info object is serialized to JSON as the global variable WEInfoPage.
        ' AddIntegrationInfoJS can add integration data before the block is written.
        Dim js As String = "var WEInfoPage = " & Utils.JsonSerializer(info) & ";"
        AddIntegrationInfoJS(js)
        RenderAddJsBlock(writer, js)
    End Sub

    Private Sub RenderValidators(ByVal writer As Common.HtmlWriter)
        Dim validators As New Dictionary(Of String, List(Of DataType.Validator.JsRule))
        Dim validator As DataType.Validator
        Dim allElements As List(Of Elements.ElementBase) = GetElementsCache(True)

        For Each element As Elements.ElementBase In allElements
            ' Reflection finds each property whose type is exactly DataType.Validator. Only
            ' validators that have rules are converted into JsRules for the current culture.
            For Each prop As PropertyInfo In element.GetType().GetProperties()
                If prop.PropertyType Is GetType(DataType.Validator) Then
                    validator = CType(prop.GetValue(element, Nothing), DataType.Validator)
                    If validator.Rules.Count <> 0 Then
                        Dim jsRules As New List(Of DataType.Validator.JsRule)
                        For Each rule As DataType.Validator.Rule In validator.Rules
                            Dim jsRule As New DataType.Validator.JsRule(Culture, rule)
                            jsRules.Add(jsRule)
                        Next
                        ' Dictionary.Add throws on a repeated key, so each element ID can be
                        ' registered only once.
                        validators.Add(element.ID, jsRules)
                    End If
                End If
            Next
        Next

        ' The WEEdValidators block is written only when at least one element has rules.
        If validators.Count > 0 Then
            RenderAddDebugComment(writer, "RenderValidators")
            RenderAddJsBlock(writer, "var WEEdValidators = " & Utils.JsonSerializer(validators))
        End If
    End Sub

#End Region

#Region "Class"

    Partial Friend Class UpdateLanguage

        ''' <summary>
        ''' Limits reflection to the instance fields declared on the type itself, public and
        ''' non-public; inherited members are left out.
        ''' </summary>
        Private Const BfAll2 As BindingFlags = BindingFlags.DeclaredOnly Or _
                                                     BindingFlags.Instance Or _
                                                     BindingFlags.NonPublic Or _
                                                     BindingFlags.Public

        ''' <summary>
        ''' Profondeur d'analyse maximale
        ''' </summary>
        ''' <remarks>Apres l'analyse, les objets sont passé par referance donc se sont toujours les meme.
        ''' Des qu'un Object est récupéré il est ajouté à _ProcessedList.
        ''' Un parent ne peux pas etre un objet déja dans _ProcessedList.
        ''' Ceci est pour eviter les boucles infini.
        ''' La limite de la profondeur ajoute une secu suplementaire.</remarks>
        Private Const MaxRecursionDepth As Integer = 120

        ''' <summary>
        ''' This and the next two flags are reset before each element is walked, so state from one
        ''' element's walk does not carry into the next.
        ''' </summary>
        Private Shared _RecursiveInsideLink As Boolean

        Private Shared _RecursiveInsideScriptBlock As Integer

        Private Shared _RecursiveInsideFItem As Boolean

        ''' <summary>
        ''' Liste des parents
        ''' Comme ces objets sont typé Object, il n'y a que les referance qui sont ajouté
        ''' Comme les objets sont des Class se seront toujours les meme objets qui seron modifié par referance
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared _RecursiveParentList As New List(Of Object)

        ''' <summary>
        ''' Liste des objets deja analysé
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared _ProcessedList As New List(Of Object)


        ''' <summary>
        ''' Set by FixDefaultCultureIfChanged to true when exactly one language is active.
        ''' </summary>
        Private Shared _OneLangMode As Boolean = False

        ''' <summary>
        ''' Maps each Type to an array of FieldInfo.
        ''' </summary>
        Private Shared _ReflectionInfos As New Dictionary(Of Type, FieldInfo())

        Private Shared _TypePageXBody As Type = GetType(zenleTro.Elements.PageXbody)

        Private Shared _TypeTemplateLine As Type = GetType(Common.TemplateLine)

        ''' <summary>
        ''' An array of types: String, Object, PageXbody, Page, StylesSkin and Pointer.
        ''' </summary>
        Private Shared _TypeFiltered() As System.Type = {GetType(String), _
                                                                                     GetType(Object), _
                                                                                     GetType(zenleTro.Elements.PageXbody), _
                                                                                     GetType(Page), _
                                                                                     GetType(StylesManager.StylesSkin), _
                                                                                     GetType(Pointer)}

        ''' <summary>
        ''' Lance MAJ de la DB dans toutes les language des éléments HTML et FItem
        ''' Si aucun changement de language par defaut il ne se passe rien
        ''' Change le language par defaut de Page.LastDefaultCulture
        ''' </summary>
        ''' <remarks></remarks>
        Friend Shared Sub FixDefaultCultureIfChanged(ByVal page As Page,
                                                     Optional ByVal allElements As System.Collections.Generic.List(Of Elements.ElementBase) = Nothing)

            ' _RecursiveParentList also serves as the lock object, so only one thread at a time
            ' uses the shared static lists and flags. Exit Sub inside SyncLock still releases the
            ' lock.
            SyncLock _RecursiveParentList
                Dim listL As ArrayList = Tools.Common.GlobalConfiguration.ListLanguage.ListLanguage

                If listL Is Nothing Then Exit Sub

                Dim newDefValue As String = ""
                Dim nbrActive As Integer = 0

                ' If several languages are marked as default, the last one in the list wins.
                ' Active languages are counted whatever their default flag.
                For i As Integer = 0 To listL.Count - 1
                    If TypeOf (listL(i)) Is zenleTro.WebSite.Config.Language Then
                        Dim l As zenleTro.WebSite.Config.Language = listL(i)
                        If l.DefaultLanguage Then
                            newDefValue = l.TrueCode.ToUpper
                        End If
                        If l.Active Then
                            nbrActive += 1
                        End If
                    End If
                Next

                _OneLangMode = (nbrActive = 1)

                ' Nothing happens unless a default exists and its upper-case code differs from the
                ' one last recorded on the page.
                If Not String.IsNullOrEmpty(newDefValue) AndAlso newDefValue <> page.LastDefaultCulture Then

                    ' When the page has no recorded default yet, no data is rewritten; the new
                    ' code is only recorded.
                    If Not String.IsNullOrEmpty(page.LastDefaultCulture) Then

                        Try

                            If allElements Is Nothing Then
                                allElements = page.GetElementsCache(True)
                            End If

                            ' Both lists are cleared before and after each walk, so objects seen
                            ' in one walk are not skipped in the next.
                            _RecursiveParentList.Clear()
                            _ProcessedList.Clear()

                            For Each element As Elements.ElementBase In allElements
                                _RecursiveInsideLink = False
                                _RecursiveInsideScriptBlock = 0
                                _RecursiveInsideFItem = False
                                RecursiveLangUpdate(element,
                                                    page.LastDefaultCulture,
                                                    newDefValue,
                                                    False)
                            Next

                            _RecursiveParentList.Clear()
                            _ProcessedList.Clear()

                            ' The page is marked as processed before its DB is walked, so the walk
                            ' does not go back into the page itself.
                            _ProcessedList.Add(page)
                            RecursiveLangUpdate(page.DB, page.LastDefaultCulture, newDefValue, False)

                            _RecursiveParentList.Clear()
                            _ProcessedList.Clear()
                        Catch ex As Exception
                            OEBug.Capture(ex, True, True, "")
                        End Try

                    End If

                    ' The new default is recorded even if the update threw, because the exception
                    ' is caught and logged above. For example, moving from "FR" to "EN" runs the
                    ' FR→EN update once, then stores "EN".
                    page.LastDefaultCulture = newDefValue
                End If
            End SyncLock


        End Sub

        Private Shared _LsCounter As Integer = 0

        ''' <summary>
        ''' Makes newL the project's default language, optionally deactivates the old default, then
        ''' updates the pages. It returns False for an empty or unknown code and on any exception.
        ''' </summary>
        Friend Shared Function UpdateProjectDefaultLang(ByVal newL As String, Optional ByVal desactivateOldDefault As Boolean = True) As Boolean

            Try
                If String.IsNullOrEmpty(newL) Then Return False

                newL = newL.ToUpper

                ' oldL starts equal to newL, so when no default is configured the switch is
                ' skipped. The page update below then runs with the same code for both old and
                ' new.
                Dim oldL As String = newL

                If Not Tools.Common.GlobalConfiguration Is Nothing AndAlso
                    Not Tools.Common.GlobalConfiguration.ListLanguage Is Nothing AndAlso
                    Not Tools.Common.GlobalConfiguration.ListLanguage.GetDefaultLanguage Is Nothing Then

                    oldL = Tools.Common.GlobalConfiguration.ListLanguage.GetDefaultLanguage.TrueCode.ToUpper
                End If


                If oldL <> newL Then

                    If Tools.Common.GlobalConfiguration.ListLanguage.GetLanguage(newL) Is Nothing Then Return False

                    ' The new default is set before the old language is looked up again and
                    ' deactivated.
                    Tools.Common.GlobalConfiguration.ListLanguage.SetDefaultLanguage(newL)

                    Dim lOld As WebSite.Config.Language = Tools.Common.GlobalConfiguration.ListLanguage.GetLanguage(oldL)

                    If Not lOld Is Nothing Then
                        If desactivateOldDefault Then
                            lOld.Active = False
                        End If
                    End If

                    ' The ribbon's language menu is reloaded so it shows the changed default and
                    ' active flags.
                    zenleTro.Forms.RibbonCore.RPPage.PMLanguage.Reload(BaseForm.CurrentFrmMain.BBIPageManagementLanguage)
                End If

                ' The page update runs whether or not the default changed, and its result is
                ' returned.
                If UpdatePagesOnDefaultLangModif(oldL, newL) Then Return True
                Return False

            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                Return False
            End Try
        End Function

        Friend Shared Function UpdatePagesOnDefaultLangModif(ByVal oldL As String, ByVal newL As String) As Boolean

            ' Runs UpdatePagesOnDefaultLangModif through Tools.Frm.Wait.RunFunction, with the two
            ' codes packed into a Wait.ActionArg, a wait message and a loading icon, and returns
            ' its Boolean result.
            Return Tools.Frm.Wait.RunFunction(Of Boolean)(AddressOf UpdatePagesOnDefaultLangModif, _
            New Wait.ActionArg(Of String, String)(oldL, newL), My.Resources.Text.Wait._0197, "", Wait.WaitIconType.Loading)


        End Function

    End Class

#End Region

End Class
End Namespace
