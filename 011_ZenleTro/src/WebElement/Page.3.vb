' Part of the Page class that keeps a dictionary of every element on the page, keyed by ID, and
' keeps it in step with the nested template tree. InitializeElementsCache fills it by walking the
' tree depth-first. The add, delete, replace and move routines change the tree through Templates
' and then update the dictionary, so lookups by ID or name can go to the cache instead of walking
' the tree. WriteHtmlFiles renders one HTML file per culture listed by LinksPage. It swaps the
' page culture for each render and then restores it.
Imports System.IO
Imports DevExpress.XtraLayout
Imports HtmlAgilityPack
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebElement.Skin
Imports zenleTro.WebSite

Namespace WebElement
Partial Public NotInheritable Class Page
    Implements IDisposable

    '<System.NonSerialized> Private _RenderSubMode As EnuTypeRenderSubMode
    '<NonSerialized> Private _ElementsCache As Dictionary(Of String, ElementBase)
    '<NonSerialized> Private _ElementsTemplatesCache As Dictionary(Of String, ElementBase)

#Region " ELEMENTS CACHE "

    ''' <summary>
    ''' Shows nothing when ConflictsID is empty. Otherwise it joins two resource texts with one line
    ''' per entry, written as "value = key", and shows them in a single error box.
    ''' </summary>
    Private Sub ShowConflictID()
        If ConflictsID.Count > 0 Then
            Dim msg As String = My.Resources.Text.MsgBox._0344
            msg = msg & vbCrLf & My.Resources.Text.MsgBox._0345
            For Each item In ConflictsID
                msg = msg & vbCrLf & item.Value & " = " & item.Key
            Next
            Modules.ModMsgBox.OEMsgBox(msg, Modules.ModMsgBox.MsgBoxType.Err, "")
        End If
    End Sub

    ''' <summary>
    ''' Needs _ElementsCache to be built first, because it walks only the cached page elements and
    ''' not the template ones. Each element gets masterPage and this page's TemplateLevel.
    ''' DataPagePath goes into both its template path and its data path, and elements reporting
    ''' IsDynamic(False) are queued for a sync with the page.
    ''' </summary>
    Private Sub InitializeElements(ByVal masterPage As Page)
        For Each element In _ElementsCache.Values
            element.Page = masterPage
            element.PageTemplateLevel = TemplateLevel
            element.PageTemplatePath = DataPagePath
            element.DataPagePath = DataPagePath

            If element.IsDynamic(False) Then zenleTro.DB.Exchange.DBSerialization.ScheduleElementSyncWithPage(element)
        Next
    End Sub

    ''' <summary>
    ''' Replaces any existing cache with a new dictionary, filled in tree order and with each
    ''' element's ConflictsIDNumber reset to 0.
    ''' </summary>
    Private Sub InitializeElementsCache()
        _ElementsCache = New Dictionary(Of String, ElementBase)
        For Each element In FindAllElements(Nothing, Nothing)
            element.ConflictsIDNumber = 0
            Try
                _ElementsCache.Add(element.ID, element)
            Catch ex As Exception
                element.ChangeID(element.ID & "_2")
                _ElementsCache.Add(element.ID, element)
                OEBug.Capture(ex, True, True, "")
            End Try
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Runs after the formatter deserializes the page; its body is empty, so no state is rebuilt
    ''' here.
    ''' </summary>
    <Runtime.Serialization.OnDeserialized()>
    Private Sub OnDeserialized(context As System.Runtime.Serialization.StreamingContext)
    End Sub

    ''' <summary>
    ''' Runs before the formatter serializes the page; its body is empty.
    ''' </summary>
    <Runtime.Serialization.OnSerializing()>
    Private Sub OnSerializing(context As System.Runtime.Serialization.StreamingContext)
    End Sub

    ''' <summary>
    ''' Loads the page file found by joining localRootPath and dataPagePath with '/'. It returns
    ''' quietly if deserialization gives Nothing. Otherwise it initializes the page with the links
    ''' page and exports through the instance overload, with the page-changed wait flag set to True.
    ''' </summary>
    Friend Shared Sub WriteHtmlFiles(ByVal dataPagePath As String, ByVal linksPage As LinksManager.LinksPage, ByVal localRootPath As String, Optional ByVal withServerScriptExt As Boolean = False, Optional ByVal uploadRootPath As String = Nothing)
        Dim tmpPage As Page = Serialization.DeserializeFile(Tools.Path.CombinePath(localRootPath, dataPagePath, "/"c), Serialization.EnuFileType.Page, Nothing)

        If tmpPage Is Nothing Then
            Return
        Else
            tmpPage.Initialize(dataPagePath, linksPage, Nothing)
            tmpPage.WriteHtmlFiles(uploadRootPath, True)
        End If
    End Sub

    Public Function GetHtmlFileName(Optional ByVal culture As String = "Current", Optional ByVal translateLink As Boolean = False, Optional ByVal translateFolders As Boolean = False) As String
        ' The requested culture is first passed through FormatCultureCurrent with the page's own
        ' culture, and the file name is then taken from LinksPage.
        culture = Tools.Various.FormatCultureCurrent(culture, Me.Culture)
        Return Tools.Path.GetHtmlFileName(LinksPage, culture, translateLink, translateFolders)
    End Function

    ''' <summary>
    ''' With no uploadRootPath, old HTML files are deleted and files are written under the local
    ''' root. With one, old files are kept and the render sub-mode becomes Upload. The Finally block
    ''' always sets the sub-mode back to Local, and errors are logged instead of thrown.
    ''' </summary>
    Friend Sub WriteHtmlFiles(Optional ByVal uploadRootPath As String = Nothing, Optional ByVal glPageChangedMsg_Wait As Boolean = True)

        Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0200, True)

        Dim currentCulture As String
        Dim i As Integer

        Try
            If String.IsNullOrEmpty(uploadRootPath) Then
                DeleteOldHtmlFiles()
                uploadRootPath = Tools.Common.GlobalConfiguration.LocalRootPath
            Else
                _RenderSubMode = EnuTypeRenderSubMode.Upload
            End If

            currentCulture = Culture

            ' Set on LinksPage before the file list is read from LinksPage, so the list is built
            ' after this flag is updated.
            LinksPage.ServerSiteScripting = RecursiveServerSiteScripting(Me)

            i = 0
            Dim listHtml = Tools.Path.GetListHtmlPagesName(LinksPage, False, False)
            ' The counter rises for every list entry, including entries with an empty file name
            ' that are skipped. With entries fr = "" and en = "index.html", en is rendered with
            ' ordinal 2.
            For Each item In listHtml
                Dim culture As String = item.Key
                i += 1
                If Not String.IsNullOrEmpty(item.Value) Then
                    Dim htmlFilePath As String = Tools.Path.CombinePath(uploadRootPath, item.Value, "/"c)

                    Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0201, item.Value), True)
                    ' The page culture is switched so this render produces the text for this
                    ' entry's culture.
                    Me.Culture = culture
                    RenderToFile(htmlFilePath, EnuTypeRenderMode.Export, Page.EnuIncludeCssType.ExternalFiles, i)
                End If
            Next


            ' External files are written once, after every culture's HTML file.
            WriteExternalFiles(Nothing)

            ' Restores the culture saved before the loop, so the caller sees the page in its
            ' original language.
            Me.Culture = currentCulture

            ' Sent only after every file has been written, with the caller's wait flag.
            PririRio.ProcessTools.SendPageChanged(DataPagePath, glPageChangedMsg_Wait)

        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        Finally
            _RenderSubMode = EnuTypeRenderSubMode.Local
        End Try

    End Sub


    ''' <summary>
    ''' Asks the work connection for the files associated with this page and skips names ending in
    ''' ".upd" or ".ope". Each remaining name is resolved against the page's parent folder under the
    ''' local root; with parent "a", "index.html" becomes LocalRootPath/a/index.html. A file is
    ''' deleted only when Exists reports Yes.
    ''' </summary>
    Friend Sub DeleteOldHtmlFiles()

        Dim parent As String = Tools.Path.GetParentDirectory(DataPagePath)
        Dim tabHtmlFiles As String() = Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.GetListAssociateFile(DataPagePath, "")

        For Each htmlFile In tabHtmlFiles

            If Not htmlFile.EndsWith(".upd") AndAlso Not htmlFile.EndsWith(".ope") Then
                Dim htmlFileFullPath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, Tools.Path.CombinePath(parent, htmlFile, "/"c), "/"c)
                If OEIO.File.Exists(htmlFileFullPath, True, True) = OESuccess.Yes Then
                    OEIO.File.Delete(htmlFileFullPath, True, True)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears each link's stored file first, then notifies the page elements only; template
    ''' elements are not included here.
    ''' </summary>
    Friend Sub RaiseOnPageSave()
        For Each link In LinksPage.Links
            link.ClearStoredFile()
        Next

        For Each Element In GetElementsCache(False)
            Element.OnPageSave()
        Next
    End Sub

    ''' <summary>
    ''' Notifies the page elements only, not the template ones.
    ''' </summary>
    Friend Sub RaiseOnPageInit()
        For Each Element In GetElementsCache(False)
            Element.OnPageInit()
        Next
    End Sub

    Friend Sub RaiseOnInitExternalFiles()
        ' Unlike the save and init hooks, this one also reaches the template elements.
        For Each Element In GetElementsCache(True)
            Element.OnInitExternalFiles()
        Next
    End Sub

    Public Function CreateRelativeLink(ByVal linkPath As String) As String
        Return Link.ConvertToRelativeLinkInPage(Me, linkPath)
    End Function

    ''' <summary>
    ''' Creates a new GUID serial and passes the same value to LinksPage, so the page and its links
    ''' carry one serial.
    ''' </summary>
    Public Sub NewSerial()
        _Serial = Tools.Various.CreateGUID
        LinksPage _
            .SetNewSerial(_Serial)
    End Sub

    Public Overrides Function ToString() As String
        Return "Page"
    End Function

    ''' <summary>
    ''' Does nothing for a null link, a page without ScriptManager, or an empty relative link. The
    ''' link is made relative to this page in the current culture and added once, because Contains
    ''' blocks duplicates.
    ''' </summary>
    Public Sub AddPreloadImage(ByVal link As Link)
        If link IsNot Nothing AndAlso ScriptManager IsNot Nothing Then
            Dim relLink As String = link.GetRelativeLink(Me, Culture, False)
            If Not String.IsNullOrEmpty(relLink) AndAlso Not ScriptManager.JSPreloadImages.Contains(relLink) Then
                ScriptManager.JSPreloadImages.Add(relLink)
            End If
        End If
    End Sub

    Public Sub LiveUpdateBodyTypeResize()
        ' Forwards only while an edit form is attached to the page.
        If ParentFrmPageEdit IsNot Nothing Then
            ParentFrmPageEdit.LiveUpdateBodyTypeResize()
        End If
    End Sub

    Friend Function GetJsonDataEdit(ByVal elements As List(Of ElementBase)) As String
        ' Turns the edit data of the given elements into one JSON string; SetJsonDataEdit reads it
        ' back as a list of WEDataEdit.
        Return Utils.JsonSerializer(ModDataEditTools.GetDataEdit(elements))
    End Function

    Friend Sub SetJsonDataEdit(ByVal jsonData As String, ByVal mKey As String)
        ' Deserializes the JSON into WEDataEdit items and applies them all to this page with mKey.
        ModDataEditTools.SetAllDataEdit(Me, Utils.JsonDeSerializer(jsonData, GetType(List(Of WEDataEdit))), mKey)
    End Sub

#Region "FIND ELEMENT"


    ''' <summary>
    ''' Builds a new list on each call, so callers may change it without touching the caches. When
    ''' requested, template elements come first, followed by page elements.
    ''' </summary>
    Public Function GetElementsCache(Optional ByVal withTemplates As Boolean = False) As List(Of ElementBase)
        Dim array As List(Of ElementBase) = New List(Of ElementBase)
        If withTemplates Then array.AddRange(ElementsTemplatesCache.Values)
        array.AddRange(_ElementsCache.Values)
        Return array
    End Function

    Public Function GetElementsTemplatesCache() As List(Of ElementBase)
        Dim array As List(Of ElementBase) = New List(Of ElementBase)
        array.AddRange(ElementsTemplatesCache.Values)
        Return array
    End Function

    ''' <summary>
    ''' Depth-first, parent before children, appending to one shared list. A root template holding
    ''' A, which holds B, followed by C, gives [A, B, C]. With no start template it begins at the
    ''' page's Templates.
    ''' </summary>
    Private Function FindAllElements(ByVal startArray As List(Of ElementBase), ByVal startTemplates As Templates) As List(Of ElementBase)
        If startArray Is Nothing Then startArray = New List(Of ElementBase)
        If startTemplates Is Nothing Then startTemplates = Templates
        For Each element As ElementBase In startTemplates.Elements
            startArray.Add(element)
            startArray = FindAllElements(startArray, element.Templates)
        Next
        Return startArray
    End Function

    ''' <summary>
    ''' A linear scan over the cache using ordinal, case-sensitive equality. It returns the first
    ''' match in dictionary order, or Nothing.
    ''' </summary>
    Public Function FindElementByName(ByVal name As String) As ElementBase
        For Each kvp As System.Collections.Generic.KeyValuePair(Of String, ElementBase) In _ElementsCache
            If String.Equals(kvp.Value.Name, name) Then
                Return kvp.Value
            End If
        Next
        Return Nothing
    End Function

    Public Function FindElementByID(ByVal id As String) As ElementBase
        Dim element As ElementBase = Nothing
        ' TryGetValue leaves element as Nothing when the ID is absent; a Nothing id throws
        ' ArgumentNullException.
        _ElementsCache.TryGetValue(id, element)
        Return element
    End Function


    ''' <summary>
    ''' FindElementByID L'element rendu par le BaseLayer
    ''' </summary>
    Public Function FindBaseLayerElementByID(ByVal id As String) As ElementBase
        Dim element As ElementBase = Nothing
        ' Reads the field directly and returns Nothing while the template cache has not been
        ' built.
        If _ElementsTemplatesCache Is Nothing Then Return Nothing

        If _ElementsTemplatesCache.TryGetValue(id, element) Then
            Return element
        Else
            Return Nothing
        End If
    End Function

#End Region

#Region "ADD ELEMENT"

    ''' <summary>
    ''' Removes the element and all its descendants by ID; IDs that are not cached are ignored.
    ''' </summary>
    Private Sub ElementsCacheRemove(ByVal delElement As ElementBase)
        Dim array As List(Of ElementBase) = New List(Of ElementBase)
        array.Add(delElement)
        array = FindAllElements(array, delElement.Templates)
        For Each element As ElementBase In array
            If _ElementsCache.ContainsKey(element.ID) Then _ElementsCache.Remove(element.ID)
        Next
    End Sub

    ''' <summary>
    ''' Adds the element and all its descendants, overwriting entries that already use the same ID.
    ''' </summary>
    Private Sub ElementsCacheAdd(ByVal newElement As ElementBase)
        Dim array As List(Of ElementBase) = New List(Of ElementBase)
        array.Add(newElement)
        array = FindAllElements(array, newElement.Templates)
        For Each element As ElementBase In array
            If _ElementsCache.ContainsKey(element.ID) Then
                _ElementsCache(element.ID) = element
            Else
                _ElementsCache.Add(element.ID, element)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Acts only if the ID is already cached. The new element's descendants are then processed
    ''' recursively, but each is stored only when its ID is already present, so new child IDs are
    ''' not added here.
    ''' </summary>
    Private Sub ElementsCacheReplace(ByVal id As String, ByVal newElement As ElementBase)
        If _ElementsCache.ContainsKey(id) Then
            _ElementsCache(id) = newElement
            Dim array As List(Of ElementBase) = newElement.FindAllElements
            If array.Count > 0 Then
                For Each childElement As ElementBase In array
                    ElementsCacheReplace(childElement.ID, childElement)
                Next
            End If
        End If
    End Sub

    Friend Sub DeleteElementByID(ByVal id As String)
        ' The public form always starts at the page root and disposes of the removed element.
        DeleteElementByID(id, Nothing, True)
    End Sub

    ''' <summary>
    ''' At each level, removal from the current Templates is tried first, then the search moves into
    ''' each child's templates. Return ends only the current level of recursion. With dispose False
    ''' the element stays usable and can be added again, which the move routines rely on.
    ''' </summary>
    Private Sub DeleteElementByID(ByVal id As String, ByVal startTemplates As Templates, ByVal dispose As Boolean)
        If startTemplates Is Nothing Then startTemplates = Templates

        For Each element As ElementBase In startTemplates.Elements
            If startTemplates.DeleteElementByID(id) Then
                'Suppression de l'element et de ces enfants
                ZindexRemove(id)
                ' Looked up after it leaves the template tree but before it leaves the cache,
                ' because the cache lookup is the only way to reach it now.
                Dim de As ElementBase = FindElementByID(id)
                ElementsCacheRemove(de)
                If dispose Then de.Dispose()
                Return
            Else
                'Recherche dans les enfants.
                DeleteElementByID(id, element.Templates, dispose)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mirrors the delete search, but True is passed up the recursion so the first successful
    ''' replace stops the whole search. The cache entries follow the replacement, and the new
    ''' element is bound to this page.
    ''' </summary>
    Friend Function ReplaceElement(ByVal id As String, ByVal newElement As ElementBase, ByVal startTemplates As Templates) As Boolean
        If startTemplates Is Nothing Then startTemplates = Templates
        For Each element As ElementBase In startTemplates.Elements
            If startTemplates.ReplaceElementByID(id, newElement) Then
                'Rempacement de l'element et de ces enfants
                ElementsCacheReplace(id, newElement)
                newElement.UpdatePage(Me, False)
                Return True
            Else
                'Recherche dans les enfants.
                If ReplaceElement(id, newElement, element.Templates) Then Return True
            End If
        Next
        Return False
    End Function


    ''' <summary>
    ''' Removes a leading "WE" and any " (n)" suffix, then numbers from 2 until the name is unused.
    ''' "WEText (3)" becomes "Text"; if "Text" exists, "Text (2)" is tried next, and so on.
    ''' </summary>
    Friend Function NewElementName(ByVal name As String) As String
        If name.StartsWith("WE") Then name = name.Substring(2, name.Length - 2)

        Dim index = name.IndexOf(" (")
        If index > 0 Then name = name.Substring(0, index)

        Dim idx = 1
        Dim newName = name
        While FindElementByName(newName) IsNot Nothing
            idx += 1
            newName = name & " (" & idx & ")"
        End While
        Return newName
    End Function

    Friend Function AddElementByType(ByVal weName As String, ByVal parentID As String, ByVal templateName As String, ByRef elementMap As SiteMap.ElementMap,
                                     Optional ByVal lineIndex As Integer = -1, Optional ByVal posIndex As Integer = -1,
                                     Optional ByVal newLineIndex As Integer = -1,
                                     Optional ByVal cssLeft As Integer = 0, Optional ByVal cssTop As Integer = 0) As String

        ' The type comes from the element registry. Without a registry entry, only names
        ' containing ".WEPack" or "WEIntegratedBlock" map to a type; any other name returns
        ' Nothing and adds nothing.
        Dim ei As ElementItem = Tools.Common.MemoryElements.FindControlByTypeName(weName)

        Dim elementType As System.Type
        Dim newElement As ElementBase
        If ei IsNot Nothing Then
            elementType = ei.Type
        Else
            If weName.Contains(".WEPack") Then
                elementType = GetType(Packs.WEPack)
            ElseIf weName.Contains("WEIntegratedBlock") Then
                elementType = GetType(Integration.Elements.WEIntegratedBlockDBG)
            Else
                Return Nothing
            End If
        End If

        newElement = Tools.WebElem.CreateElementInstance(elementType, Me, parentID, templateName)
        ' Assigning to the function name sets the return value, and the cleanup and tracking below
        ' still run.
        AddElementByType = AddElement(newElement, elementMap, lineIndex, posIndex, newLineIndex, cssLeft, cssTop, True)

        ' A failure while removing the new-element file or reloading the toolbox is only logged,
        ' so the element stays added.
        Try
            If ei IsNot Nothing AndAlso ei.IsNew Then
                ei.DeleteNewFile()
                BaseForm.CurrentFrmMain.CtlToolsBox.LoadElements()
            End If
        Catch ex As Exception
            OEBug.Capture(ex, False, False, "")
        End Try

        Tools.Various.GanalyticsTracking(Tools.Various.EnuGTrackMode.Action, "Add Element : " & newElement.UniqueName)
    End Function

    Friend Function AddElement(ByVal element As ElementBase, ByRef elementMap As WebSite.SiteMap.ElementMap,
                                Optional ByVal lineIndex As Integer = -1, Optional ByVal posIndex As Integer = -1,
                                Optional ByVal newLineIndex As Integer = -1,
                                Optional ByVal cssLeft As Object = 0, Optional ByVal cssTop As Object = 0,
                                Optional ByVal updatePage As Boolean = True) As String

        ' HiddenEdit elements always go into XBody's "Hidden" template, whatever parent the caller
        ' gave.
        If element.ElementType = ElementBase.EnuElementType.HiddenEdit Then
            element.ParentID = "XBody"
            element.TemplateName = "Hidden"
        End If

        ' The parent must already be cached; FindElementByID returns Nothing otherwise, and the
        ' next line then fails.
        Dim parentElement As ElementBase = FindElementByID(element.ParentID)
        Dim parentTemplate As Template = parentElement.Templates(element.TemplateName)

        ' Relative templates ignore coordinates and clear all four offsets. Absolute templates
        ' clamp negative values to 0, except directly under XBody, where negative offsets are
        ' kept.
        If parentTemplate.PositionMode = StylesManager.CssItems.CssEnum.PositionMode.relative Then
            cssLeft = Nothing
            cssTop = Nothing
            element.StylesSkin.BaseDiv("DEFAULT").Left.SetCss("")
            element.StylesSkin.BaseDiv("DEFAULT").Right.SetCss("")
            element.StylesSkin.BaseDiv("DEFAULT").Top.SetCss("")
            element.StylesSkin.BaseDiv("DEFAULT").Bottom.SetCss("")
        Else
            If Not element.ParentID.Equals("XBody") Then
                If IsNumeric(cssLeft) AndAlso cssLeft < 0 Then cssLeft = 0
                If IsNumeric(cssTop) AndAlso cssTop < 0 Then cssTop = 0
            End If
        End If

        ' IsNumeric(Nothing) is False, so cleared coordinates skip this block. Grid snapping
        ' rounds up: left 23 with GridWidth 10 gives Ceiling(2.3) * 10 = 30px. Setting left clears
        ' right, and setting top clears bottom.
        If IsNumeric(cssLeft) Then
            If GridActivate Then cssLeft = Math.Ceiling(cssLeft / GridWidth) * GridWidth
            element.StylesSkin.BaseDiv("DEFAULT").Left.SetCss(cssLeft & "px")
            element.StylesSkin.BaseDiv("DEFAULT").Right.SetCss("")
        End If

        If IsNumeric(cssTop) Then
            If GridActivate Then cssTop = Math.Ceiling(cssTop / GridHeight) * GridHeight
            element.StylesSkin.BaseDiv("DEFAULT").Top.SetCss(cssTop & "px")
            element.StylesSkin.BaseDiv("DEFAULT").Bottom.SetCss("")
        End If

        ' PageEdit elements outside XBody that have no width or height take the value from their
        ' skin model.
        If Not element.IsXBody And element.ElementType = ElementBase.EnuElementType.PageEdit Then
            If String.IsNullOrEmpty(element.StylesSkin.BaseDiv("DEFAULT").Width.ToCss) Then
                element.StylesSkin.BaseDiv("DEFAULT").Width.SetCss(element.StylesSkin.StylesSkinModel.BaseDiv("DEFAULT").Width.ToCss())
            End If
            If String.IsNullOrEmpty(element.StylesSkin.BaseDiv("DEFAULT").Height.ToCss) Then
                element.StylesSkin.BaseDiv("DEFAULT").Height.SetCss(element.StylesSkin.StylesSkinModel.BaseDiv("DEFAULT").Height.ToCss())
            End If
        End If
        element.StylesSkin.BaseDiv("DEFAULT").PositionType = parentTemplate.PositionMode

        ' Placed one above the highest z-index found for this parent and element.
        element.Zindex = ZindexMax(parentElement, element) + 1

        ' The element goes into the template first, then the cache, then gets its added-to-page
        ' callback. The move routines pass updatePage False because the element is already bound
        ' to the page.
        parentTemplate.AddElement(element, lineIndex, posIndex, newLineIndex, Nothing)
        If updatePage Then element.UpdatePage(Me, True)

        ElementsCacheAdd(element)
        element.OnAddedToThePage(updatePage)

        ' The map returned to the caller records the element, its new parent and its template
        ' name.
        elementMap = New SiteMap.ElementMap(element, parentElement, element.TemplateName, Nothing)

        Return element.ID
    End Function

#End Region

#Region "MOVE ELEMENT"


    ''' <summary>
    ''' The element is detached without being disposed, given its new parent and template, and
    ''' re-added at left and top. The coordinates still go through AddElement's clamping and grid
    ''' snapping. Unknown IDs are ignored.
    ''' </summary>
    Private Sub MoveElementAbsToTemplate(ByVal id As String, ByVal parentID As String, ByVal templateName As String, ByRef listElementMap As List(Of SiteMap.ElementMap),
                                         Optional ByVal left As Integer = 0, Optional ByVal top As Integer = 0)

        Dim element As ElementBase = FindElementByID(id)

        If element Is Nothing Then Return

        DeleteElementByID(id, Nothing, False)

        element.TemplateName = templateName
        element.ParentID = parentID
        Dim elementMap As SiteMap.ElementMap = Nothing
        AddElement(element, elementMap, -1, -1, -1, left, top, False)
        If elementMap IsNot Nothing Then listElementMap.Add(elementMap)

    End Sub

    ''' <summary>
    ''' Moves several elements into a relative template. Relative elements that share a source
    ''' parent, template and line are grouped under an "a_" key so they stay on one line. Each
    ''' absolute element gets its own "x_n" group. The SortedDictionary uses string order, so "a_"
    ''' groups come before "x_" groups and "x_10" sorts before "x_2".
    ''' </summary>
    Private Sub MoveElementRelToTemplate(ByVal idArray As String(), ByVal parentID As String, ByVal templateName As String, ByRef listElementMap As List(Of SiteMap.ElementMap),
                                                Optional ByVal line As Integer = -1, Optional ByVal posInfo As TemplateFusionMultiLayers.InsertPosInfo = Nothing)
        Dim ligneIndexStart As Integer = -1
        Dim count As Integer = 0

        Dim parentElement As ElementBase = FindElementByID(parentID)

        If parentElement Is Nothing Then Return

        Dim dragElement As Boolean = (posInfo IsNot Nothing AndAlso parentElement.IsXBody)

        Dim template As Template = parentElement.Templates(templateName)
        If template Is Nothing Then Return


        Dim lineIndexStart As Integer = -1
        ' A line of -1 means appending after the template's last existing line.
        If line > -1 Then
            lineIndexStart = line
        Else
            lineIndexStart = template.TemplateLines.Count
        End If

        Dim arrayElemList As New SortedDictionary(Of String, List(Of ElementBase))

        For Each id In idArray
            Dim element As ElementBase = FindElementByID(id)
            ' Recorded before the move, so the map holds the element's old template name.
            listElementMap.Add(New SiteMap.ElementMap(element, parentElement, element.TemplateName, Nothing))

            If element.PositionType = StylesManager.CssItems.CssEnum.PositionMode.relative Then
                Dim elementLine As Integer = element.FindLineIndex
                Dim key As String = "a_" & element.ParentID & "_" & element.TemplateName & "_" & elementLine
                If arrayElemList.ContainsKey(key) Then
                    DirectCast(arrayElemList(key), List(Of ElementBase)).Add(element)
                Else
                    Dim templines As New List(Of ElementBase)
                    templines.Add(element)
                    arrayElemList.Add(key, templines)
                End If
            Else
                Dim templines As New List(Of ElementBase)
                templines.Add(element)
                arrayElemList.Add("x_" & count, templines)
            End If
            count += 1
        Next

        Dim listElemDeplace As New List(Of ElementBase)
        Dim templineOrderToChange As New Dictionary(Of String, TemplateLine)

        ' The first element of a group is inserted as a new line at lineIndexStart, and the rest
        ' join that line. lineIndexStart then advances so the next group goes on the following
        ' line.
        For Each templines As List(Of ElementBase) In arrayElemList.Values
            ligneIndexStart = -1
            count = 0
            For Each element In templines
                listElemDeplace.Add(element)

                Dim elementLine As Integer

                If element.ParentID.Equals(parentID) AndAlso element.TemplateName.Equals(templateName) Then
                    elementLine = element.FindLineIndex
                    If elementLine < lineIndexStart Then
                        If template.TemplateLines(elementLine).Elements.Count = 1 Then
                            lineIndexStart -= 1
                            ligneIndexStart -= 1
                        End If
                    End If
                End If
                DeleteElementByID(element.ID, Nothing, False)

                element.TemplateName = templateName
                element.ParentID = parentID

                If count = 0 Then
                    Dim elementMap As New SiteMap.ElementMap
                    AddElement(element, elementMap, , , lineIndexStart, , , False)
                    ligneIndexStart = lineIndexStart

                    lineIndexStart += 1
                    ' The new line is stored by ID so the line reordering below can find it.
                    templineOrderToChange(element.TemplateLine.ID) = element.TemplateLine
                Else
                    Dim elementMap As New SiteMap.ElementMap
                    AddElement(element, elementMap, ligneIndexStart, , , , , False)
                End If
                count += 1
            Next
        Next

        ' Runs only when position info was given and the parent is XBody; MoveElementToTemplate
        ' passes Nothing, so calls through it never reorder.
        If dragElement Then
            XBody(templateName).RecalculateLineOrderAfterElementManip(posInfo, listElemDeplace, templineOrderToChange)
        End If
    End Sub

    ''' <summary>
    ''' Chooses relative or absolute moving from the target template's PositionMode. leftArray and
    ''' topArray are read in parallel with idArray by index, and non-numeric entries become 0.
    ''' </summary>
    Friend Sub MoveElementToTemplate(ByVal idArray As String(), ByVal parentID As String, ByVal templateName As String,
                                     ByVal leftArray As String(), ByVal topArray As String(), ByRef listElementMap As List(Of SiteMap.ElementMap))

        Dim positionType As StylesManager.CssItems.CssEnum.PositionMode = FindElementByID(parentID).Templates.Templates(templateName).PositionMode

        If positionType = StylesManager.CssItems.CssEnum.PositionMode.relative Then

            MoveElementRelToTemplate(idArray, parentID, templateName, listElementMap, -1, Nothing)

        Else

            Dim i As Integer


            For Each id In idArray
                Dim left As Integer = 0
                Dim top As Integer = 0
                If IsNumeric(leftArray(i)) Then left = Convert.ToInt32(leftArray(i))
                If IsNumeric(topArray(i)) Then top = Convert.ToInt32(topArray(i))
                MoveElementAbsToTemplate(id, parentID, templateName, listElementMap, left, top)
                i += 1
            Next
        End If

    End Sub

    Friend Sub MoveElementToTemplate(ByVal elementID As String, ByVal parentID As String, ByVal templateName As String)

        ' Moves one element to position 0, 0; the element maps collected for it are discarded.
        MoveElementToTemplate(New String() {elementID}, parentID, templateName, New String() {"0"}, New String() {"0"}, New List(Of SiteMap.ElementMap))

    End Sub

#End Region


End Class

End Namespace
