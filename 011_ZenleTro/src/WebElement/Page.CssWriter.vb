' Partial Page class code that renders the page's head metadata and writes its companion files:
' exported element properties as JavaScript and PHP variable files, a minified element stylesheet,
' and the link tags for template, base and font stylesheets. Meta tags are gathered by walking
' from the page up through its PageTemplate chain, and the nearest page wins for each key. Element
' data comes from reflecting over properties that carry the ExportVar attribute. The JS and PHP
' builders set LinksManager.Link.CurrentlyGeneratedPage to this page while they run and clear it
' afterwards. CSS is built from style skin models, per-element styles and media-query groups,
' emitted in the order of the MediaQueryTools collection.
Imports System.Text.RegularExpressions
Imports System.Reflection
Imports System.Text
Imports System.ComponentModel

Namespace WebElement

    Partial Public NotInheritable Class Page
        Implements IDisposable

#Region "Properties"

#End Region

#Region "Meta"
        ''' <summary>
        ''' Writes dir from the first configured language whose Code equals Culture, then writes
        ''' lang. When no language matches, no dir attribute is written.
        ''' </summary>
        Private Sub RenderCultureAttr(writer As Common.HtmlWriter)
            For Each language As WebSite.Config.Language In Tools.Common.GlobalConfiguration.ListLanguage.ListLanguage
                If language.Code.Equals(Culture) Then
                    writer.WriteAttribute("dir", language.Dir)
                    Exit For
                End If
            Next
            ' The "DEFAULT" culture is not itself a language code, so lang falls back to the
            ' default language's TrueCode. Any other culture is lowercased as is, for example "FR"
            ' gives lang="fr".
            If Culture.Equals("DEFAULT") Then
                writer.WriteAttribute("lang", Tools.Common.GlobalConfiguration.ListLanguage.GetDefaultLanguage().TrueCode.ToLower())
                Return
            End If
            writer.WriteAttribute("lang", Culture.ToLower())
        End Sub

        ''' <summary>
        ''' Returns the value multiplied by 8, so 4 gives 32.
        ''' </summary>
        Private Function OctetToByte(value As Long) As Long
            Return value * 8L
        End Function

        ''' <summary>
        ''' The name argument is placed inside the opening tag, so a key such as name="description"
        ''' becomes part of the tag text as &lt;meta name="description" content="..."/&gt;.
        ''' </summary>
        Private Sub WriteMeta(writer As Common.HtmlWriter, name As String, content As String)
            writer.WriteOpenTag("meta " & name)
            writer.WriteAttribute("content", content)
            writer.WriteSelfCloseTag()
        End Sub

        ''' <summary>
        ''' Walks recursively from startPage up its PageTemplate chain, filling one shared
        ''' dictionary. Each key is added only if it is not already present, so a value from the
        ''' page overrides the same key on any of its templates. Empty values are skipped, which
        ''' lets a template supply the value instead.
        ''' </summary>
        Private Function FindPageMeta(startPage As Page, Optional ByRef currentList As Dictionary(Of String, String) = Nothing) As Dictionary(Of String, String)
            ' On the first call no list is passed and a new one is created. Recursive calls pass
            ' the same dictionary ByRef, so every level adds to one result.
            If currentList Is Nothing Then currentList = New Dictionary(Of String, String)
            Dim value As String

            'description
            If Not currentList.ContainsKey("name=""description""") Then
                value = startPage.Description.GetValue(Culture)
                If Not String.IsNullOrEmpty(value) Then currentList.Add("name=""description""", value)
            End If

            'keywords
            Dim homeKeywords As DataType.LocalizableString
            Dim inheritedKeywords As String
            If Not currentList.ContainsKey("name=""keywords""") Then
                value = startPage.Keywords.GetValue(Culture)
                ' IsDefaultPage and _KeywordsHomeNotInherits belong to the page being rendered
                ' (Me), not to startPage. Home keywords are therefore merged at whichever level
                ' first reaches this point. If the page's own keywords are empty but the home
                ' keywords are not, the key is filled at the first level and templates can no
                ' longer add keywords.
                If Not (IsDefaultPage Or _KeywordsHomeNotInherits) Then
                    homeKeywords = Tools.Common.GlobalConfiguration.GetHomePageKeywords()
                    inheritedKeywords = ""
                    If homeKeywords IsNot Nothing Then inheritedKeywords = homeKeywords.GetValue(Culture)
                    value = _JoinKeywords(value, inheritedKeywords)
                End If
                If Not String.IsNullOrEmpty(value) Then currentList.Add("name=""keywords""", value)
            End If

            'other meta tags
            For Each meta As KeyValuePair(Of String, DataType.LocalizableString) In startPage.MetaTags
                ' Custom meta keys follow the same nearest-page-wins rule as description and
                ' keywords.
                If Not currentList.ContainsKey(meta.Key) Then
                    value = meta.Value.GetValue(Culture)
                    If Not String.IsNullOrEmpty(value) Then currentList.Add(meta.Key, value)
                End If
            Next

            ' Recursion ends at a page without a template. The finished dictionary is returned up
            ' the call chain unchanged.
            If startPage.PageTemplate IsNot Nothing Then
                Return FindPageMeta(startPage.PageTemplate, currentList)
            Else
                Return currentList
            End If
        End Function

        ''' <summary>
        ''' Merges the page's keywords onto the inherited ones. Only trailing commas on the
        ''' inherited side are stripped. If either side holds a comma, the two are joined with a
        ''' comma, otherwise with a space. Example: "a, b," and "c" give "a, b,c"; "home" and "page"
        ''' give "home page"; "a,b" and ",x" give "a,b,x".
        ''' </summary>
        Private Function _JoinKeywords(pageKW As String, inheritedKW As String) As String
            If String.IsNullOrEmpty(inheritedKW) Then
                If pageKW Is Nothing Then
                    Return ""
                Else
                    Return pageKW
                End If
            ElseIf String.IsNullOrEmpty(pageKW) Then
                Return inheritedKW
            Else
                ' Removes repeated trailing commas with their spaces, so "a, ,," becomes "a". Then
                ' joining adds exactly one separator.
                inheritedKW = inheritedKW.Trim()
                Do While inheritedKW.EndsWith(",")
                    inheritedKW = inheritedKW.Substring(0, inheritedKW.Length - 1).Trim()
                Loop
                pageKW = pageKW.Trim()
                ' A comma on either side marks the list as comma-separated, so a comma is used as
                ' the joiner. When pageKW already starts with a comma, no second comma is added.
                If inheritedKW.Contains(",") OrElse pageKW.Contains(",") Then
                    If Not pageKW.StartsWith(",") Then
                        Return inheritedKW & "," & pageKW
                    Else
                        Return inheritedKW & pageKW
                    End If
                Else
                    Return inheritedKW & " " & pageKW
                End If
            End If
        End Function

        ''' <summary>
        ''' Meta tags and the favicon are written only when RenderMode is not 0. The meta tags come
        ''' in the order FindPageMeta added them, page values first and then template values.
        ''' </summary>
        Private Sub RenderAllMeta(writer As Common.HtmlWriter)
            Dim favIconLink As String
            If RenderMode <> 0 Then
                For Each meta As KeyValuePair(Of String, String) In FindPageMeta(Me)
                    WriteMeta(writer, meta.Key, meta.Value)
                Next

                'favicon
                favIconLink = Tools.Common.GlobalConfiguration.FavIcon.GetRelativeLink(Me, Nothing, False)
                ' An empty link means no favicon is configured, so no link tag is written.
                ' AddVersionParam is applied to the href.
                If Not String.IsNullOrEmpty(favIconLink) Then
                    writer.WriteOpenTag("link")
                    writer.WriteAttribute("rel", "shortcut icon")
                    writer.WriteAttribute("href", AddVersionParam(favIconLink))
                    writer.WriteSelfCloseTag()
                End If
            End If
        End Sub
#End Region

#Region "Ellement"

#Region "Script"
        '<NonSerialized>
        'Private _BufferVarJS As String ' (declared in Page.vb; one declaration builds)
        Private Sub RenderBufferVarJsToFile()
            ' The buffered script text is written to VarJsFilePath under the local root. When the
            ' buffer is empty, any existing file is deleted so that an outdated variable file does
            ' not stay next to the page.
            Dim js As String = _BufferVarJS
            Dim filePath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, VarJsFilePath, "/"c)
            If String.IsNullOrEmpty(js) Then
                If OEIO.File.Exists(filePath, True, True) = OESuccess.Yes Then
                    OEIO.File.Delete(filePath, True, True)
                End If
            Else
                OEIO.StreamWriter.WriteText(filePath, js, False, True, True)
            End If
        End Sub

        ''' <summary>
        ''' Same write-or-delete rule as the JS buffer, but the PHP text is generated here from the
        ''' given elements through RenderVarPhp.
        ''' </summary>
        Private Sub RenderVarPhpToFile(allElements As List(Of Elements.ElementBase))
            Dim php As String = RenderVarPhp(allElements)
            Dim filePath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, VarPhpFilePath, "/"c)
            If String.IsNullOrEmpty(php) Then
                If OEIO.File.Exists(filePath, True, True) = OESuccess.Yes Then
                    OEIO.File.Delete(filePath, True, True)
                End If
            Else
                OEIO.StreamWriter.WriteText(filePath, php, False, True, True)
            End If
        End Sub

        ''' <summary>
        ''' Produces one "var &lt;ScriptVarName&gt; = &lt;json&gt;" line per variable name, mapping
        ''' element ID to that element's JS-exported properties. It adds one more line per shared
        ''' variable name for elements directly derived from GElement. Any exception is logged and
        ''' the result is an empty string.
        ''' </summary>
        Friend Function RenderVarJs(allElements As List(Of Elements.ElementBase)) As String
            Try
                ' Set for the whole serialization and reset in Finally, so this shared static does
                ' not stay pointing at this page after a success or a failure.
                LinksManager.Link.CurrentlyGeneratedPage = Me
                Dim output As New IO.StringWriter()
                Dim listAllElement As New Generic.Dictionary(Of String, Generic.Dictionary(Of String, Object))
                Dim OESharedElements As New Generic.Dictionary(Of String, Object)

                ' Elements are grouped by ScriptVarName. Within a group, only the first element
                ' with a given ID is recorded, and elements with no exported properties are left
                ' out.
                For Each element As Elements.ElementBase In allElements
                    'VarName
                    If Not listAllElement.ContainsKey(element.ElementInfo.ScriptVarName) Then listAllElement.Add(element.ElementInfo.ScriptVarName, New Generic.Dictionary(Of String, Object))

                    'config objet
                    Dim listVarCreated As Generic.Dictionary(Of String, Object) = CreateVarConf(element, Common.Attributes.ExportVar.EnuVarType.Js)

                    'record js json for each elements
                    If listVarCreated.Count > 0 AndAlso listAllElement(element.ElementInfo.ScriptVarName).ContainsKey(element.ID) = False Then listAllElement(element.ElementInfo.ScriptVarName).Add(element.ID, listVarCreated)

                    'shared varElements if class inherit GElements
                    If element.GetType().BaseType.Name.Equals("GElement") AndAlso Not OESharedElements.ContainsKey(element.ElementInfo.ScriptSharedVarName) Then
                        'get pro GData (in elements GElement extends)
                        Dim gDataProperty As PropertyInfo = element.GetType.GetProperty("GData")
                        ' The exact base type name "GElement" is compared, so only direct
                        ' subclasses qualify. Each ScriptSharedVarName is built once, from the
                        ' first such element found.
                        If gDataProperty IsNot Nothing Then
                            Dim gData As Object = gDataProperty.GetValue(element, Nothing)
                            If gData IsNot Nothing Then
                                Dim ResBuffer As New Generic.Dictionary(Of String, Generic.Dictionary(Of String, Object))
                                Dim ResTextBuffer As New Generic.Dictionary(Of String, Object)
                                Dim resImgBuffer As New Generic.Dictionary(Of String, Object)
                                Dim resFileBuffer As New Generic.Dictionary(Of String, Object)

                                ResBuffer.Add("Text", ResTextBuffer)
                                ResBuffer.Add("Images", resImgBuffer)
                                ResBuffer.Add("Files", resFileBuffer)

                                'Get ResXTextUser
                                For Each res As Object In gData.ResXListTextUser()
                                    ' gData is late-bound, so these list methods and the key,
                                    ' value and Text members are resolved at run time. A repeated
                                    ' key makes Add throw, which ends in the Catch and gives an
                                    ' empty result.
                                    ResTextBuffer.Add(res.key, res.value.Text)
                                Next
                                'Get ResXFileImage
                                For Each res As Object In gData.ResXListFileImage()
                                    ' Image resources are read from a property named
                                    ' "ResXFileImg_" plus the key, for example "ResXFileImg_Logo"
                                    ' for key "Logo". A missing property or a Nothing link leaves
                                    ' that key out.
                                    Dim propRes As PropertyInfo = element.GetType.GetProperty("ResXFileImg_" & res.key)
                                    If propRes IsNot Nothing Then
                                        Dim linkRes As LinksManager.Link = propRes.GetValue(element, Nothing)
                                        If linkRes IsNot Nothing Then resImgBuffer.Add(res.key, linkRes)
                                    End If
                                Next
                                'Get ResXFileOther
                                For Each res As Object In gData.ResXListFileOther()
                                    Dim propRes As PropertyInfo = element.GetType.GetProperty("ResXFileOther_" & res.key)
                                    If propRes IsNot Nothing Then
                                        Dim linkRes As LinksManager.Link = propRes.GetValue(element, Nothing)
                                        If linkRes IsNot Nothing Then resFileBuffer.Add(res.key, linkRes)
                                    End If
                                Next

                                ' The shared object has the shape
                                ' {"Text":{...},"Images":{...},"Files":{...}}, and each of the
                                ' three groups may be empty.
                                OESharedElements.Add(element.ElementInfo.ScriptSharedVarName, ResBuffer)
                            End If
                        End If
                    End If
                Next

                'add all elements json to output
                For Each o As Generic.KeyValuePair(Of String, Generic.Dictionary(Of String, Object)) In listAllElement
                    ' Variable names whose elements exported nothing still have an entry in
                    ' listAllElement, so they are skipped here instead of being written as empty
                    ' objects.
                    If o.Value.Count = 0 Then Continue For
                    output.WriteLine("var " & o.Key & " = " & Utils.JsonSerializer(o.Value))
                Next

                'add all SharedElements json to output
                For Each o As Generic.KeyValuePair(Of String, Object) In OESharedElements
                    output.WriteLine("var " & o.Key & " = " & Utils.JsonSerializer(o.Value))
                Next

                ' Closing a StringWriter keeps its buffer, so ToString still returns the full
                ' text.
                output.Close()
                Return output.ToString
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            Finally
                LinksManager.Link.CurrentlyGeneratedPage = Nothing
            End Try
            Return ""
        End Function

        ''' <summary>
        ''' Lists the element's properties through TypeDescriptor and keeps each one whose ExportVar
        ''' attribute targets vType or All, keyed by property name. Only the first ExportVar
        ''' attribute is checked. The attribute is read through the component type with
        ''' DeclaredOnly, public and instance binding flags.
        ''' </summary>
        Private Function CreateVarConf(element As Elements.ElementBase, vType As Common.Attributes.ExportVar.EnuVarType) As Dictionary(Of String, Object)
            Dim listValue As New Generic.Dictionary(Of String, Object)
            Dim subProp = TypeDescriptor.GetProperties(element)
            For Each prop As PropertyDescriptor In subProp
                'export js only for exportable properties from attribute
                Dim customAttr As Common.Attributes.ExportVar() = prop.ComponentType.GetProperty(prop.Name, BindingFlags.DeclaredOnly Or BindingFlags.Instance Or BindingFlags.Public).GetCustomAttributes(GetType(Common.Attributes.ExportVar), True)
                ' Example: a property marked Js is exported for the JS file but not the PHP file,
                ' while one marked All goes to both.
                If customAttr.Length > 0 AndAlso (vType = customAttr(0).VarType Or customAttr(0).VarType = Common.Attributes.ExportVar.EnuVarType.All) Then listValue.Add(prop.Name, prop.GetValue(element))
            Next
            Return listValue
        End Function

        ''' <summary>
        ''' Builds a PHP script that assigns each ScriptVarName a single-quoted JSON string. It adds
        ''' the site upload directory and any dynamic-database additions. Unlike the JS version, IDs
        ''' are added without a duplicate check, so a repeated ID throws into the Catch and the
        ''' result is "". When nothing is exported, the result is empty and RenderVarPhpToFile
        ''' deletes the file.
        ''' </summary>
        Friend Function RenderVarPhp(allElements As List(Of Elements.ElementBase)) As String
            Try
                LinksManager.Link.CurrentlyGeneratedPage = Me
                Dim output As New IO.StringWriter()
                Dim listAllElement As New Generic.Dictionary(Of String, Generic.Dictionary(Of String, Object))
                Dim PhpStart As Boolean
                Dim json As String
                For Each element As Elements.ElementBase In allElements
                    Dim varName As String = element.ElementInfo.ScriptVarName
                    If Not listAllElement.ContainsKey(varName) Then listAllElement.Add(varName, New Generic.Dictionary(Of String, Object))

                    'config objet
                    Dim listVarCreated As Generic.Dictionary(Of String, Object) = CreateVarConf(element, Common.Attributes.ExportVar.EnuVarType.Php)

                    'boucle catégorie
                    If listVarCreated.Count > 0 Then listAllElement(varName).Add(element.ID, listVarCreated)
                Next

                'Create var dynamic
                Dim varAdds As String = ""
                ' For dynamic databases, DB may add more entries to listAllElement and return
                ' extra PHP text through varAdds, before the JSON loop writes it out.
                If DB.IsDynamic Then DB.DynAddToVarConf(listAllElement, allElements, varAdds, False)

                'boucle creation var json
                For Each catData As Generic.KeyValuePair(Of String, Generic.Dictionary(Of String, Object)) In listAllElement
                    If catData.Value.Count = 0 Then Continue For
                    ' The "<?php" header and the site variables are written lazily before the
                    ' first non-empty category. An all-empty page yields no PHP at all.
                    If PhpStart = False Then
                        output.WriteLine("<?php")
                        RenderSiteVarPhp(output)
                        PhpStart = True
                    End If
                    json = Utils.JsonSerializer(catData.Value)
                    ' Backslashes are doubled before quotes are escaped. In the reverse order, the
                    ' backslash added before each quote would be doubled too. Example: it's
                    ' becomes it\'s, and \n becomes \\n inside the single-quoted literal.
                    json = Replace(json, "\", "\\")
                    json = Replace(json, "'", "\'")
                    output.WriteLine("$" & catData.Key & " = '" & json & "';")
                Next

                'add global config
                If PhpStart AndAlso Not String.IsNullOrEmpty(varAdds) Then output.WriteLine(varAdds)

                ' Extra dynamic lines are written only if the PHP header was opened above. Without
                ' any category they are dropped.
                output.Close()
                Return output.ToString
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            Finally
                LinksManager.Link.CurrentlyGeneratedPage = Nothing
            End Try
            Return ""
        End Function

        ''' <summary>
        ''' Writes $OESiteUploadDirectory. It holds the FTP upload directory when the online
        ''' connection is an FTP connection, and an empty string in every other case, including when
        ''' there is no connection.
        ''' </summary>
        Private Sub RenderSiteVarPhp(ByRef stream As IO.StringWriter)
            Dim uploadDirectory As String = String.Empty
            If Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection IsNot Nothing AndAlso Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.TypeConnection = WebSite.Config.BrilavikConnectionType.Ftp Then
                uploadDirectory = CType(Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection, WebSite.Connection.FTPConnection).UploadDirectory
            End If
            stream.WriteLine("$OESiteUploadDirectory = """ & uploadDirectory & """;")
        End Sub

        'Css elements Skin
        Private Function RenderCssElementsSkin(elements As List(Of Elements.ElementBase), Optional withStylesLinks As Boolean = True, Optional withMediaQueries As Boolean = True) As String
            ' Each skin model used by the given elements is rendered once through
            ' FilterByElements, rather than once per element. Media-query CSS is appended
            ' afterwards when requested.
            Dim strCss As New StringBuilder
            For Each skin As StylesManager.StylesSkinModel In Tools.Common.MemoryElements.CurrentStylesModels.FilterByElements(elements)
                strCss.Append(skin.ToCss(Me, withStylesLinks))
            Next
            If withMediaQueries Then strCss.Append(RenderCssElementsSkin_MediaQueries(elements))
            Return strCss.ToString
        End Function
        'Css elements Skin Media Queries
        Private Function RenderCssElementsSkin_MediaQueries(elements As List(Of Elements.ElementBase)) As String
            ' Skin media queries are produced only in Export mode and are empty otherwise.
            ' ToMediaCss adds each skin's rules to the medias dictionary under the media key.
            If RenderMode = EnuTypeRenderMode.Export Then
                Dim strCss As New StringBuilder
                Dim medias As New Generic.Dictionary(Of String, String)

                For Each skin As StylesManager.StylesSkinModel In Tools.Common.MemoryElements.CurrentStylesModels.FilterByElements(elements)
                    skin.ToMediaCss(Me, medias)
                Next
                ' Blocks are emitted in the order of the MediaQueryTools collection, not skin
                ' order, so breakpoints cascade the same way on every page. Keys with no collected
                ' rules produce nothing.
                For Each query As Common.MediaQuery In Common.MediaQueryTools.GetMediaQueries.Values
                    If medias.ContainsKey(query.Key) Then strCss.Append("@media ").Append(query.Code).Append(" {").Append(medias.Item(query.Key)).Append("}")
                Next

                Return strCss.ToString
            End If
            Return ""
        End Function
        ''' <summary>
        ''' True as soon as any element, including template elements when withTemplates is set, uses
        ''' a skin whose ParentModelName equals modelName exactly.
        ''' </summary>
        Friend Function UsesStylesSkinModel(modelName As String, withTemplates As Boolean) As Boolean
            For Each element As Elements.ElementBase In GetElementsCache(withTemplates)
                If element.StylesSkin.ParentModelName.Equals(modelName) Then Return True
            Next
            Return False
        End Function

        'Css elements
        Private Function RenderCssElements(elements As List(Of Elements.ElementBase), Optional withStylesLinks As Boolean = True) As String
            Dim strCss As New StringBuilder
            For Each element As Elements.ElementBase In elements
                ' For zonable elements, the default sections media styles zone is rendered first
                ' and without style links. The element's own rules come after it, so they win on
                ' equal specificity.
                If TypeOf element Is Elements.ElementZonables Then
                    Dim defaultSections As Elements.ElementBase = CType(element, Elements.ElementZonables).GetDefaultSectionsMediaStylesZone
                    strCss.Append(defaultSections.StylesSkin.ToCss(defaultSections, False))
                End If
                strCss.Append(element.StylesSkin.ToCss(element, withStylesLinks))
            Next
            Return strCss.ToString
        End Function
        'Css elements Media Queries
        Private Function GetElementsMediaQueries(elements As List(Of Elements.ElementBase)) As Dictionary(Of String, String)
            ' All elements add to one dictionary keyed by media key, so rules for the same
            ' breakpoint from different elements end up in a single group.
            Dim dicoStyles As New Generic.Dictionary(Of String, String)
            For Each element As Elements.ElementBase In elements
                If TypeOf element Is Elements.ElementZonables Then
                    Dim defaultSections As Elements.ElementBase = CType(element, Elements.ElementZonables).GetDefaultSectionsMediaStylesZone
                    defaultSections.StylesSkin.ToMediaCss(defaultSections, dicoStyles)
                End If
                element.StylesSkin.ToMediaCss(element, dicoStyles)
            Next
            Return dicoStyles
        End Function
        Private Function RenderCssElementsMediaQueries(elements As List(Of Elements.ElementBase)) As String
            Dim strCss As New StringBuilder

            Dim medias As Generic.Dictionary(Of String, String) = GetElementsMediaQueries(elements)
            For Each query As Common.MediaQuery In Common.MediaQueryTools.GetMediaQueries.Values
                If medias.ContainsKey(query.Key) Then
                    strCss.Append("@media ")
                    strCss.Append(query.Code)
                    strCss.Append(" {")
                    strCss.Append(medias.Item(query.Key))
                    strCss.Append("}")
                End If
            Next
            Return strCss.ToString
        End Function
        Private Sub RenderCssElementsBlockMediaQueries(writer As Common.HtmlWriter, elements As List(Of Elements.ElementBase))
            ' Used only when RenderMode is 0 and a non-default media key is selected. It writes
            ' one CSS block per media query up to and including the current MediaKey.
            If RenderMode = 0 AndAlso Not String.Equals(MediaKey, "DEFAULT") Then
                Dim medias As Generic.Dictionary(Of String, String) = GetElementsMediaQueries(elements)

                For Each query As Common.MediaQuery In Common.MediaQueryTools.GetMediaQueries.Values
                    If medias.ContainsKey(query.Key) Then
                        RenderAddCssBlock(writer, "OEBase|Media|" & query.Key, medias.Item(query.Key), query.Code)
                    ElseIf String.Equals(query.Key, MediaKey) Then
                        RenderAddCssBlock(writer, "OEBase|Media|" & query.Key, "", query.Code)
                    End If
                    ' The selected media key always gets a block, even an empty one. The loop
                    ' stops there, so later queries in the collection are not rendered.
                    If String.Equals(query.Key, MediaKey) Then Exit Sub
                Next
            End If
        End Sub

        'css to file
        Private Sub RenderCssToFile()
            ' GetElementsCache(False) takes the page's elements without template elements;
            ' templates supply their own stylesheets through RenderCssFileTemplate.
            Dim allElementCache As List(Of Elements.ElementBase) = GetElementsCache(False)
            Dim cssPath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, CssFilePath, "/"c)
            ' Order matters for the cascade: skins and their media queries first, then element
            ' rules, then element media queries, so later rules override earlier ones.
            Dim cssContent As String = RenderCssElementsSkin(allElementCache) & RenderCssElements(allElementCache) & RenderCssElementsMediaQueries(allElementCache)
            ' If minification throws, the error is logged and the unminified CSS is still written.
            Try
                cssContent = CodeMinifier.MinifyStyleSheet(cssContent)
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try

            OEIO.StreamWriter.WriteText(cssPath, "/*MinVersion*/" & vbCrLf & cssContent, False, True, True)
        End Sub
#End Region

#Region "RenderHTML page"
        ''' <summary>
        ''' Collects CssFilePath from the page and then from each template up the chain, so for page
        ''' P with template T with template R the list is P, T, R.
        ''' </summary>
        Private Function CreateCssFileTemplateList(pageT As Page, Optional templateList As List(Of String) = Nothing) As List(Of String)
            If templateList Is Nothing Then templateList = New List(Of String)
            templateList.Add(pageT.CssFilePath)
            If pageT.PageTemplate IsNot Nothing Then CreateCssFileTemplateList(pageT.PageTemplate, templateList)
            Return templateList
        End Function
        ''' <summary>
        ''' The list is reversed so the outermost template loads first and the page's own stylesheet
        ''' last. For P, T, R this gives R as OETemplate1, T as OETemplate2 and P as OETemplate3, so
        ''' the page overrides its templates.
        ''' </summary>
        Private Sub RenderCssFileTemplate(pageT As Page, writer As Common.HtmlWriter)
            RenderAddDebugComment(writer, "RenderCssFileTemplate")
            Dim index As Integer
            Dim listCSS As List(Of String) = CreateCssFileTemplateList(pageT)
            listCSS.Reverse()
            For Each pathCss As String In listCSS
                index += 1
                RenderAddCssFile(writer, pathCss, "OETemplate" & index)
            Next
        End Sub
        Private Sub RenderBaseLinksFilesCss(writer As Common.HtmlWriter)
            RenderAddDebugComment(writer, "RenderBaseLinksFilesCss")
            'Lien Css
            Dim zenletroCss As String = Tools.Common.GlobalConfiguration.GetSiteSyncFileForCurrentVersion("WEFiles/Css/zenleTro.css", IIf(IntegrationIsActive, ".int", ""), New Integer() {2})
            If ((RenderMode <> EnuTypeRenderMode.Export AndAlso Debugger.IsAttached) Or RenderDebugMode) And Not RenderMode = EnuTypeRenderMode.Source Then
                Dim path As String = Tools.Path.CombinePath(Tools.Path.GetVSSProjectPath(), "SiteSync/", "/"c)
                RenderAddCssFile(writer, "file:///" & Tools.Path.CombinePath(path, zenletroCss, "/"c), "zenleTro")
            Else
                'Lien Css de zenleTro
                RenderAddCssFile(writer, zenletroCss, "zenleTro")
            End If

            'Lien font internet
            If Tools.Common.GlobalConfiguration.SiteFontsOnline.Count > 0 Then
                ' Only entries that are complete <link href=...> tags are written, as raw HTML.
                ' Any other form of entry is ignored.
                Dim fontLinks As List(Of String) = Tools.Common.GlobalConfiguration.GetSiteFontsOnlineLinks()
                If fontLinks IsNot Nothing AndAlso fontLinks.Count > 0 Then
                    For Each link As String In fontLinks
                        If link.StartsWith("<link href=") AndAlso link.EndsWith(">") Then '<link href='//fonts.googleapis.com/css?family=Bilbo+Swash+Caps' rel='stylesheet' type='text/css'>
                            writer.WriteHtmlBlock(link, False, False)
                        End If
                    Next
                End If
            End If

            ' Local site fonts share one stylesheet at a fixed relative path, linked whenever at
            ' least one font is configured.
            If Tools.Common.GlobalConfiguration.SiteFonts.Count > 0 Then
                RenderAddCssFile(writer, "Files/Fonts/Fonts.css", "siteFonts")
            End If
        End Sub
#End Region


#End Region
    End Class

End Namespace
