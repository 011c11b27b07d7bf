' PageXbody is the page body element: it renders its style zones, then the elements of the
' "Hidden" template of the page and of each page template above it, and it wraps every template in
' a cached TemplateFusionMultiLayers object that is resynced before line or element index lookups.
' Before rendering, and outside the editor, it writes CSS blocks for the full-width and
' auto-relative height modes. In AutoAdapt mode it registers an external client script. When
' exporting an absolute "Content" template, it also builds a table of bottom and height links and
' writes it out as a JavaScript variable. That table lives only while HeightControl is AutoAdapt.
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Page
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.Common
Imports System.ComponentModel
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.Elements.ElementBase.EnuElementType
Imports zenleTro.WebElement.StylesManager.CssItems.CssBase

Namespace Elements
    <Serializable()> Friend Class PageXbody
        Inherits ElementZonables

        ''' <summary>
        ''' Passed with the auto-height client script registration in OnInitExternalFiles.
        ''' </summary>
        Private Const ScriptVersion As Integer = 2


        ''' <summary>
        ''' Propriétès XBody à partir de la version 1.17 - depuis on suit le N° Build de l'application.
        ''' </summary>
        Friend Enum EnuXBodyHeightControl As Integer
            ''' <summary>
            ''' Adds no height CSS and no script.
            ''' </summary>
            Normal = 0
            ''' <summary>
            ''' Registers WEXBodyAutoHeight.js and, on export of an absolute Content template,
            ''' writes the WEXBodyAutoHeightTree variable; it is also the only value for which
            ''' AutoHeight_Tree returns a dictionary.
            ''' </summary>
            AutoAdapt = 1
            ''' <summary>
            ''' Outside the editor, writes a header CSS block that sets the XBodyContent zone height
            ''' to auto.
            ''' </summary>
            AutoRelative = 2
        End Enum
        Friend Enum EnuXBodyWidthControl As Integer
            ''' <summary>
            ''' Writes no width CSS.
            ''' </summary>
            Normal = 0
            ''' <summary>
            ''' Outside the editor, writes a header CSS block that forces 100% width with auto side
            ''' margins on the body and its DivContent, XBodyContent and XBodyFooter zones.
            ''' </summary>
            FullWidth = 1
        End Enum
        ''' <summary>
        ''' Moving this away from AutoAdapt makes the next read of AutoHeight_Tree drop the stored
        ''' tree.
        ''' </summary>
        Private _HeightControl As EnuXBodyHeightControl = EnuXBodyHeightControl.Normal
        <Browsable(False), PageUpdateMode(PageUpdateMode.EnuUpdateMode.Element)>
        Friend Property HeightControl As EnuXBodyHeightControl
            Get
                Return _HeightControl
            End Get
            Set(ByVal value As EnuXBodyHeightControl)
                _HeightControl = value
            End Set
        End Property
        Private _WidthControl As EnuXBodyWidthControl = EnuXBodyWidthControl.Normal
        <Browsable(False), PageUpdateMode(PageUpdateMode.EnuUpdateMode.Element)>
        Friend Property WidthControl As EnuXBodyWidthControl
            Get
                Return _WidthControl
            End Get
            Set(ByVal value As EnuXBodyWidthControl)
                _WidthControl = value
            End Set
        End Property

        ''' <summary>
        ''' Always True for this element, whatever its state.
        ''' </summary>
        Public Overrides ReadOnly Property IsXBody As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' The element type, its name "XBody" and the width-only resize mode are fixed here, so
        ''' every body instance starts out the same.
        ''' </summary>
        Public Sub New(ByVal page As Page, ByVal parentID As String, ByVal templateName As String)
            MyBase.New(EnuElementType.PageEdit, "XBody", page, parentID, templateName)
            TypeResize = EnuTypeResize.Width
        End Sub

        Protected Overrides Function OnGetInfo() As ElementInfo
            Dim eInfo As New ElementInfo(Me)
            ' The caption comes from a resource string, so it follows the application culture
            ' rather than the element's state.
            eInfo.UserInfos.CurrentCaption = My.Resources.Text.WebElement._0047
            Return eInfo
        End Function

        Protected Friend Overrides Sub OnOpen()
            ' The prefix and the "Hidden" template are set before MyBase.OnOpen runs, so the base
            ' open already sees them; "Body" is the only zone added on top of the base ones.
            StylesZonePrefix = "XBody"
            Dim zones As New List(Of ConfigStylesZone)()

            zones.Add(New ConfigStylesZone("Body", My.Resources.Text.Other._0036, My.Resources.Text.Other._0037))

            ' RenderHidden looks this template up by name on each page, so it must exist; its
            ' elements are absolutely positioned.
            Templates.SetTemplate("Hidden", CssItems.CssEnum.PositionMode.absolute, CssItems.CssEnum.Overflow.novalue)
            Locked = False
            MyBase.OnOpen(zones, True)
        End Sub

        ''' <summary>
        ''' Only a change to the Width or TypeResize style of the BaseDiv zone in the Normal state
        ''' triggers a live body resize update on the page; every call still reaches the base
        ''' handler afterwards.
        ''' </summary>
        Protected Friend Overrides Sub OnCssAfterUpdate(zoneName As String, styleState As StylesZone.EnuStyleState, ByVal styleName As CssBase.EnuStyleName, ByVal mediaQuery As String)
            Select Case styleState
                Case StylesZone.EnuStyleState.Normal
                    Select Case zoneName
                        Case "BaseDiv"
                            Select Case styleName
                                Case CssBase.EnuStyleName.Width, CssBase.EnuStyleName.TypeResize
                                    Page.LiveUpdateBodyTypeResize()
                            End Select
                    End Select
            End Select
            MyBase.OnCssAfterUpdate(zoneName, styleState, styleName, mediaQuery)
        End Sub

        ''' <summary>
        ''' Adjusts the passed zone config in place before the base handler sees it; zones whose
        ''' names are not listed here pass through unchanged.
        ''' </summary>
        Protected Friend Overrides Sub OnLoadStyleZones(ByRef configStylesZones As ConfigStylesZone)
            Select Case configStylesZones.Name
                Case "BaseDiv" 'Cette feuille de style n'est pas éditable
                    configStylesZones.UIDisabledRibbon.Add(StylesZone.EnuDisabledRibbonType.NoEditable)
                ' The content and footer zones get orders 1 and 2 and cannot be edited, like
                ' BaseDiv.
                Case "XBodyContent"
                    configStylesZones.Order = 1
                    configStylesZones.UIDisabledRibbon.Add(StylesZone.EnuDisabledRibbonType.NoEditable)
                Case "XBodyFooter"
                    configStylesZones.Order = 2
                    configStylesZones.UIDisabledRibbon.Add(StylesZone.EnuDisabledRibbonType.NoEditable)
                ' Body gets order -150, far below the other zones, and its ribbon blocks new list
                ' items, tables, images and links.
                Case "Body"
                    configStylesZones.Order = -150
                    configStylesZones.UIDisabledRibbon.Add(StylesZone.EnuDisabledRibbonType.NewLi)
                    configStylesZones.UIDisabledRibbon.Add(StylesZone.EnuDisabledRibbonType.NewTable)
                    configStylesZones.UIDisabledRibbon.Add(StylesZone.EnuDisabledRibbonType.Image)
                    configStylesZones.UIDisabledRibbon.Add(StylesZone.EnuDisabledRibbonType.Link)
                ' DivContent keeps its order but is set to the Standard level and blocks new list
                ' items.
                Case "DivContent"
                    configStylesZones.Level = StylesZone.EnuLevel.Standard
                    configStylesZones.UIDisabledRibbon.Add(StylesZone.EnuDisabledRibbonType.NewLi)
            End Select

            MyBase.OnLoadStyleZones(configStylesZones)
        End Sub

        ''' <summary>
        ''' When IDs are being refreshed, each template's line IDs are renumbered after the base
        ''' update has run.
        ''' </summary>
        Friend Overrides Sub UpdatePage(ByVal page As Page, ByVal withID As Boolean)
            MyBase.UpdatePage(page, withID)

            If withID = True Then
                For Each item In Templates.Templates
                    item.Value.UpdateLineIDs()
                Next
            End If
        End Sub

        ''' <summary>
        ''' Template position modes are updated before anything is written. The zones are rendered
        ''' only when Generate succeeds, and the hidden elements always come last, just inside the
        ''' closing tag.
        ''' </summary>
        Protected Friend Overrides Sub Render(writer As HtmlWriter)
            UpdateTemplatesPositionMode()
            RenderBeginTag(writer, "", "")
            Dim renderContainerZones As New RenderContainerZones(SectionsMedia)
            If renderContainerZones.Generate() = True Then
                renderContainerZones.Render(writer, Page.RenderMode, Me)
            End If
            RenderHidden(Page, writer)
            RenderEndTag(writer)
        End Sub

        ''' <summary>
        ''' Walks up the page chain through PageTemplate until it reaches Nothing, so the current
        ''' page's hidden elements are written before those of each template above it. The render
        ''' mode and culture are always taken from this element's own page, not from startPage. In
        ''' Export every hidden element is written; otherwise an element is written only if it is
        ''' visible for the page culture.
        ''' </summary>
        Friend Sub RenderHidden(startPage As Page, writer As HtmlWriter)
            If startPage Is Nothing Then
                Return
            End If

            For Each line In startPage.XBody.Templates("Hidden").TemplateLines
                For Each [Element] As ElementBase In line.Elements
                    If (Page.RenderMode = EnuTypeRenderMode.Export) OrElse [Element].IsVisiblePerLanguage(Page.Culture) Then
                        [Element].Render(writer)
                    End If
                Next
            Next
            RenderHidden(startPage.PageTemplate, writer)
        End Sub

        ''' <summary>
        ''' Keeps elements whose sort criteria are not negative, storing the criteria
        ''' integer-divided by 10000 (35012 gives 3). Only those that have both a bottom and a
        ''' height value, with bottom above zero, and whose resize mode is None or Width are kept
        ''' for the tree.
        ''' </summary>
        Private Sub GenerateAutoHeightTree(ByVal elements As List(Of ElementBase), treeName As String, ByVal writer As HtmlWriter)
            'Elimine les noeuds qui sont supportés et génère une liste "Clé valeur" propre au canvas
            Dim cleanHierarchy As New List(Of String)()
            Dim elementOrder As New Dictionary(Of String, Integer)

            Dim topByElemID As New Dictionary(Of String, Integer)
            Dim heightByElemID As New Dictionary(Of String, Integer)

            For Each [element] As ElementBase In elements
                Dim elemID As String = [element].ID
                Dim idOrder As Integer = [element].BufferedSortCriteria
                If idOrder >= 0 Then
                    idOrder = idOrder \ 10000 'Enleve les tris secondaires
                    elementOrder(elemID) = idOrder
                    Dim bottom As Integer = -1
                    Dim height As Integer = 0
                    If [element].JSValsAndUnits.TryGetValue("bottom", bottom) AndAlso [element].JSValsAndUnits.TryGetValue("height", height) AndAlso bottom > 0 Then
                        'Ajustement de la hauteur si nécessaire
                        If [element].TypeResize = EnuTypeResize.None Or [element].TypeResize = EnuTypeResize.Width Then
                            topByElemID(elemID) = bottom
                            heightByElemID(elemID) = height
                        End If
                    End If
                End If
            Next

            ' A non-empty list guarantees that the first MoveNext below succeeds.
            If topByElemID.Count < 1 Then Return 'Stop si aucun contenu
            cleanHierarchy.AddRange(topByElemID.Keys)
            'Trie la liste des éléments par la valeur x du canvas
            cleanHierarchy.Sort(Function(a As String, b As String) topByElemID(a).CompareTo(topByElemID(b)))
            ' Without this, entries from an earlier export would stay mixed in with the new ones.
            AutoHeight_Tree.Clear()

            Dim precStartElementID As String
            Dim precStartBottom As Integer
            Dim precStartHeight As Integer

            Dim lstElements As List(Of String).Enumerator = cleanHierarchy.GetEnumerator()
            lstElements.MoveNext()
            precStartElementID = lstElements.Current
            precStartBottom = topByElemID(precStartElementID)
            precStartHeight = heightByElemID(precStartElementID)

            ' Elements are visited in insertion order. Example: sorted bottoms A=5 and B=12, with
            ' orders A=3, C=7 and D=15. A is skipped. C (7>5) links A to C and moves on to B, but
            ' 7 is not above 12. D (15>12) links B to D, the list is exhausted, and the loop
            ' stops.
            For Each idOrd As KeyValuePair(Of String, Integer) In elementOrder
                Dim elemID As String = idOrd.Key
                Dim elemOrder As Integer = idOrd.Value
                If elemID = precStartElementID Then Continue For 'Pas le même élément
                Dim notEnded As Boolean = False
                While elemOrder > precStartBottom 'Controle si l'élément possède au moins une colonne de décalage à la fin de bloc
                    'Une fin de bloc vient d'être détecté
                    Dim ahTree As New AutoHeightData
                    ahTree.I = elemID
                    ahTree.B = precStartBottom
                    ahTree.H = precStartHeight

                    AutoHeight_Tree(precStartElementID) = ahTree
                    If lstElements.MoveNext() = False Then 'Passage au bloc suivant
                        notEnded = True
                        Exit While
                    End If
                    precStartElementID = lstElements.Current
                    precStartBottom = topByElemID(precStartElementID)
                    precStartHeight = heightByElemID(precStartElementID)
                End While
                If notEnded = True Then Exit For
            Next

            ' Blocks that no later element closed are still written, with an empty link.
            For Each elemID In topByElemID.Keys
                If AutoHeight_Tree.ContainsKey(elemID) = False Then
                    Dim ahTree As New AutoHeightData
                    ahTree.I = ""
                    ahTree.B = topByElemID(elemID)
                    ahTree.H = heightByElemID(elemID)
                    AutoHeight_Tree(elemID) = ahTree
                End If
            Next

            Dim jAutoHeightTree As String = Utils.JsonSerializer(AutoHeight_Tree)

            ' The tree goes into a JavaScript variable at the end of the body, and it is skipped
            ' in the editor.
            WriteScriptBlock("WEXBodyAutoHeightTree", "    var WEXBodyAutoHeightTree = " & jAutoHeightTree & ";", EnuScriptType.Javascript, EnuScriptPosition.EndBody, True)
        End Sub

        ''' <summary>
        ''' The two CSS blocks are independent, so full width and auto-relative height can both be
        ''' written on the same page.
        ''' </summary>
        Private Sub WriteFullWidth_AutoRelHeight()
            If Page.RenderMode = EnuTypeRenderMode.Editor Then Return

            If WidthControl = EnuXBodyWidthControl.FullWidth Then
                Dim cssSourceFullWidth As String = "#XBody, #XBody .OESZ_DivContent, #XBody .OESZ_XBodyContent, #XBody .OESZ_XBodyFooter {" + vbCrLf +
                        "  width:" + vbTab + vbTab + vbTab + "100% !important;" + vbCrLf +
                        "  margin-left:" + vbTab + vbTab + "auto; " + vbCrLf +
                        "  margin-right: " + vbTab + "auto;" + vbCrLf +
                        "}" + vbCrLf
                WriteScriptBlock("WEXBodyAutoWidth", cssSourceFullWidth, EnuScriptType.Css, EnuScriptPosition.Header, True)
            End If

            If HeightControl = EnuXBodyHeightControl.AutoRelative Then
                Dim cssSourceAutoHeight As String = "#XBody .OESZ_XBodyContent {" + vbCrLf +
                        "  height:" + vbTab + "auto;" + vbCrLf +
                        "}" + vbCrLf
                WriteScriptBlock("WEXBodyAutoHeight", cssSourceAutoHeight, EnuScriptType.Css, EnuScriptPosition.Header, True)
            End If
        End Sub

        ''' <summary>
        ''' The client script is registered only in AutoAdapt mode, before the base files.
        ''' </summary>
        Protected Friend Overrides Sub OnInitExternalFiles()
            If HeightControl = EnuXBodyHeightControl.AutoAdapt Then
                ScriptsAddExternal(EnuScriptType.Javascript, "ElementsLibrary\Common\Client\WEXBodyAutoHeight.js", "WEFiles/Client/WEXBodyAutoHeight.js", ScriptVersion)
            End If

            MyBase.OnInitExternalFiles()
        End Sub

        ''' <summary>
        ''' The CSS blocks are queued before the base pre-render step runs.
        ''' </summary>
        Protected Friend Overrides Sub OnPageBeforeRender(mode As Page.EnuTypeRenderMode)
            WriteFullWidth_AutoRelHeight()

            MyBase.OnPageBeforeRender(mode)
        End Sub

        ''' <summary>
        ''' With noEditor left True, nothing is queued in editor mode; otherwise one named block
        ''' with the given position and type is added.
        ''' </summary>
        Private Sub WriteScriptBlock(name As String, code As String, type As EnuScriptType, position As EnuScriptPosition, Optional noEditor As Boolean = True)
            If noEditor = True And Page.RenderMode = EnuTypeRenderMode.Editor Then
                Return
            End If
            Dim scriptblock As New ScriptBlock(name)
            scriptblock.Position = position
            scriptblock.Type = type
            scriptblock.Code.SetValue(code, Nothing)
            ScriptsAddBlock(scriptblock)
        End Sub

        ''' <summary>
        ''' Every template is rendered through its fusion object, and activateWrapperInsideLines is
        ''' not used.
        ''' </summary>
        Public Overrides Sub RenderTemplate(writer As HtmlWriter, templateName As String, Optional activateWrapperInsideLines As Boolean = False)
            RenderTemplateElements(writer, templateName)
        End Sub

        ''' <summary>
        ''' Marked NonSerialized, so the tree is not part of the serialized element.
        ''' </summary>
        <NonSerialized()>
        Private _AutoHeight_Tree As Dictionary(Of String, AutoHeightData)
        ''' <summary>
        ''' auto height. Cette propriétè est sérializable désérializable par extension.
        '''     Valable que si la propriété HeightControl = EnuXBodyHeightControl.AutoAdapt
        ''' </summary>
        <Browsable(False)>
        Private Property AutoHeight_Tree As Dictionary(Of String, AutoHeightData)
            Get
                ' Reading the property in any other mode also clears the stored tree, so a stale
                ' tree never survives a mode change.
                If HeightControl <> EnuXBodyHeightControl.AutoAdapt Then
                    _AutoHeight_Tree = Nothing
                    Return Nothing
                End If
                If _AutoHeight_Tree Is Nothing Then
                    _AutoHeight_Tree = New Dictionary(Of String, AutoHeightData)
                End If
                Return _AutoHeight_Tree
            End Get
            Set(value As Dictionary(Of String, AutoHeightData))
                _AutoHeight_Tree = value
            End Set
        End Property


        Private _TemplateFusions As Dictionary(Of String, TemplateFusionMultiLayers)
        <Browsable(False)> _
            Default Friend ReadOnly Property TemplateFusion(templateName As String) As TemplateFusionMultiLayers
            Get
                ' Caches one fusion object per template name; it is created on the first request
                ' and reused after that. A null or empty name returns Nothing and caches nothing.
                If _TemplateFusions Is Nothing Then
                    _TemplateFusions = New Dictionary(Of String, TemplateFusionMultiLayers)
                End If
                If String.IsNullOrEmpty(templateName) Then Return Nothing
                Dim _TemplateFusion As TemplateFusionMultiLayers = Nothing
                If _TemplateFusions.TryGetValue(templateName, _TemplateFusion) = False Then
                    _TemplateFusion = New TemplateFusionMultiLayers(Me, templateName)
                    _TemplateFusions.Add(templateName, _TemplateFusion)
                End If
                Return _TemplateFusion
            End Get
        End Property

        ''' <summary>
        ''' The fused layers are rendered with the template's position mode. The auto-height tree is
        ''' built only for the absolute "Content" template, in AutoAdapt mode and in Export.
        ''' </summary>
        Private Sub RenderTemplateElements(ByVal writer As HtmlWriter, ByVal templateName As String)
            Dim _tpl As Template = Templates(templateName)
            With TemplateFusion(templateName)
                ' Démarrage du rendus des lignes
                .RenderTemplateContent(writer, _tpl.PositionMode)
                If templateName = "Content" AndAlso _tpl IsNot Nothing AndAlso _tpl.PositionMode = CssItems.CssEnum.PositionMode.absolute AndAlso HeightControl = EnuXBodyHeightControl.AutoAdapt Then
                    If Page.RenderMode = EnuTypeRenderMode.Export Then

                        GenerateAutoHeightTree(.GetAllRenderedElements, "XBodyContent", writer)

                    End If

                End If
            End With
        End Sub

        ''' <summary>
        ''' A forced recalculation always resyncs from the template; otherwise the fusion object
        ''' resyncs only if it decides it needs to.
        ''' </summary>
        Private Function _GetAndUpdateTemplateFusion(templateName As String, forceRecalculate As Boolean) As TemplateFusionMultiLayers
            Dim tf As TemplateFusionMultiLayers = TemplateFusion(templateName)
            If forceRecalculate Then
                tf.SyncFromTemplate()
            Else
                tf.SyncIfNeeded()
            End If
            Return tf
        End Function

        ''' <summary>
        ''' forceRecalculate defaults to True, so each call resyncs the fusion unless the caller
        ''' passes False.
        ''' </summary>
        Friend Function FindElementLineIndex_FusionedLayers(templateName As String, elemID As String, Optional forceRecalculate As Boolean = True, Optional includingFusionedLines As Boolean = True) As Integer
            Return _GetAndUpdateTemplateFusion(templateName, forceRecalculate).FindPageLinePreceedingElement(elemID, includingFusionedLines)
        End Function

        Friend Function FindElementIndex_FusionedLayers(templateName As String, elemID As String, Optional forceRecalculate As Boolean = True) As Integer
            Return _GetAndUpdateTemplateFusion(templateName, forceRecalculate).FindPageElementPreceedingBaseLayerElement(elemID)
        End Function

    End Class


    Friend Class AutoHeightData
        Public B As Integer
        Public H As Integer
        Public I As String
    End Class

End Namespace
