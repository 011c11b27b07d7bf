Imports System.Reflection
Imports System.Runtime.Serialization
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.StylesManager

Namespace WebElement.Elements

    ''' <summary>
    ''' The overridable hooks, render helpers and state of the element that the page, the editor and
    ''' the derived elements use (PageXbody, ElementZonables, WEPack, WEDynamic, WEIntegratedBlockDBG).
    ''' </summary>
    Partial Public Class ElementBase

        ''' <summary>
        ''' Place of the element: in the flow of its parent's template line, or absolutely positioned.
        ''' Same values as CssEnum.PositionMode (relative = 0, absolute = 1).
        ''' </summary>
        Public Enum EnuPositionType As Short
            layout_content = 0
            absolute = 1
        End Enum

        Public Enum EnuElementPositionType As Short
            parent = 0
            absolute = 1
        End Enum

#Region "State"

        <NonSerialized()> Private _ConflictsIDNumber As Integer
        <NonSerialized()> Private _DataPagePath As String
        <NonSerialized()> Private _PageTemplatePath As String
        <NonSerialized()> Private _TemplateLine As TemplateLine
        <NonSerialized()> Private _RenderInlineBlockBreak As Boolean
        <NonSerialized()> Private _JSValsAndUnits As JsValsAndUnits
        <NonSerialized()> Private _BufferedSortCriteria As Integer = -1
        <OptionalField()> Private _VisiblePerLanguage As Dictionary(Of String, Boolean)

        ''' <summary>
        ''' The page body (PageXbody overrides this; a base element is the body when it got the ID "XBody").
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Public Overridable ReadOnly Property IsXBody As Boolean
            Get
                Return String.Equals(_ID, "XBody")
            End Get
        End Property

        ''' <summary>
        ''' True for elements with database content (WEDynamic).
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Public Overridable ReadOnly Property IsDynamic(Optional advancedTestAfterRender As Boolean = False) As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Number given to an element of a template page whose ID is already used on the page.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Friend Property ConflictsIDNumber As Integer
            Get
                Return _ConflictsIDNumber
            End Get
            Set(value As Integer)
                _ConflictsIDNumber = value
            End Set
        End Property

        ''' <summary>
        ''' Data path of the page the element was loaded from.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Friend Property DataPagePath As String
            Get
                Return _DataPagePath
            End Get
            Set(value As String)
                _DataPagePath = value
            End Set
        End Property

        ''' <summary>
        ''' Data path of the (template) page that holds the element.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Friend Property PageTemplatePath As String
            Get
                Return _PageTemplatePath
            End Get
            Set(value As String)
                _PageTemplatePath = value
            End Set
        End Property

        ''' <summary>
        ''' The template line the element was last rendered in.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Friend Property TemplateLine As TemplateLine
            Get
                Return _TemplateLine
            End Get
            Set(value As TemplateLine)
                _TemplateLine = value
            End Set
        End Property

        ''' <summary>
        ''' Set before rendering a relative element that another one follows on the same line.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Friend Property RenderInlineBlockBreak As Boolean
            Get
                Return _RenderInlineBlockBreak
            End Get
            Set(value As Boolean)
                _RenderInlineBlockBreak = value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)>
        Friend ReadOnly Property ActiveLinkEventState As Boolean
            Get
                Return _ActiveLinkEventState
            End Get
        End Property

        ''' <summary>
        ''' Values measured by the editor script (left, top, bottom, height... in px, and unit factors).
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Friend Property JSValsAndUnits As JsValsAndUnits
            Get
                If _JSValsAndUnits Is Nothing Then _JSValsAndUnits = New JsValsAndUnits
                Return _JSValsAndUnits
            End Get
            Set(value As JsValsAndUnits)
                _JSValsAndUnits = value
            End Set
        End Property

        ''' <summary>
        ''' Sort key of absolutely positioned elements: top * 10000 + left (px), -1 when unknown.
        ''' Computed by ResetBufferedCoordinates.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Friend ReadOnly Property BufferedSortCriteria As Integer
            Get
                Return _BufferedSortCriteria
            End Get
        End Property

        ''' <summary>
        ''' Culture code -> visible. A culture that is not listed is visible.
        ''' </summary>
        <LocalizableCatAtt("_Att13")>
        <LocalizableNameAtt("_0123_N")>
        <LocalizableDescrAtt("_0123_D")>
        <System.ComponentModel.Editor(GetType(Editors.UITypeVisiblePerLanguage), GetType(System.Drawing.Design.UITypeEditor))>
        <System.ComponentModel.TypeConverter(GetType(Editors.Converter.TConvVisiblePerLanguage))>
        Public Property VisiblePerLanguage As Dictionary(Of String, Boolean)
            Get
                If _VisiblePerLanguage Is Nothing Then _VisiblePerLanguage = New Dictionary(Of String, Boolean)
                Return _VisiblePerLanguage
            End Get
            Set(value As Dictionary(Of String, Boolean))
                _VisiblePerLanguage = value
            End Set
        End Property

        Friend Function IsVisiblePerLanguage(culture As String) As Boolean
            Dim visible As Boolean
            If _VisiblePerLanguage IsNot Nothing AndAlso Not String.IsNullOrEmpty(culture) AndAlso _VisiblePerLanguage.TryGetValue(culture, visible) Then Return visible
            Return True
        End Function

        ''' <summary>
        ''' Visibility of the element div in its default styles: Yes visible, No hidden, Nomodif
        ''' when not set.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Friend ReadOnly Property Visibility As Styles.EnuIgnoreYesNo
            Get
                Select Case StylesSkin.BaseDiv.BaseStylesDefault.Visibility
                    Case CssItems.CssEnum.Visibility.visible : Return Styles.EnuIgnoreYesNo.Yes
                    Case CssItems.CssEnum.Visibility.hidden : Return Styles.EnuIgnoreYesNo.No
                    Case Else : Return Styles.EnuIgnoreYesNo.Nomodif
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Yes when the element div is not displayed (display:none in its default styles), No when
        ''' another display is set.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Friend ReadOnly Property DisplayNone As Styles.EnuIgnoreYesNo
            Get
                Select Case StylesSkin.BaseDiv.BaseStylesDefault.Display
                    Case CssItems.CssEnum.Display.none : Return Styles.EnuIgnoreYesNo.Yes
                    Case CssItems.CssEnum.Display.novalue : Return Styles.EnuIgnoreYesNo.Nomodif
                    Case Else : Return Styles.EnuIgnoreYesNo.No
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Names of the properties the property grid hides for this element.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Friend Overridable ReadOnly Property HideProperties As List(Of String)
            Get
                Return New List(Of String)
            End Get
        End Property

        ''' <summary>
        ''' Value of the element property of that name (the editable texts are LocalizableHtml);
        ''' Nothing when the element has no such property.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Default Friend ReadOnly Property PropertyValue(propertyName As String) As Object
            Get
                If String.IsNullOrEmpty(propertyName) Then Return Nothing
                Return ReflectElementPropertyByName(propertyName)
            End Get
        End Property

        Friend Function ItemProperty(propertyName As String) As Object
            Return PropertyValue(propertyName)
        End Function

        ''' <summary>A text property (the link commands' target), or Nothing.</summary>
        Friend Function Properties(propertyName As String) As DataType.LocalizableHtml
            Return TryCast(PropertyValue(propertyName), DataType.LocalizableHtml)
        End Function

#End Region

#Region "Hooks"

        ''' <summary>
        ''' Description of the element (caption, pictures, property order...); derived elements
        ''' return their own.
        ''' </summary>
        Protected Overridable Function OnGetInfo() As ElementInfo
            Return New ElementInfo(Me)
        End Function

        ''' <summary>
        ''' Registers the element's external script files (ScriptsAddExternal); the page calls it
        ''' for every element before rendering.
        ''' </summary>
        Protected Friend Overridable Sub OnInitExternalFiles()
        End Sub

        ''' <summary>
        ''' Called after ChangeID gave the element a new ID.
        ''' </summary>
        Protected Overridable Sub OnIDUpdated(ByVal oldID As String)
        End Sub

        ''' <summary>
        ''' Called when RenderEndTag has closed the element.
        ''' </summary>
        Protected Overridable Sub OnAfterEndRender()
        End Sub

        ''' <summary>
        ''' Lets the element change the config of each of its style zones (order, level, disabled
        ''' ribbon groups) when the zones are set.
        ''' </summary>
        Protected Friend Overridable Sub OnLoadStyleZones(ByRef configStylesZones As ConfigStylesZone)
        End Sub

        Protected Friend Overridable Sub OnResetStyleZones()
        End Sub

        Protected Friend Overridable Sub OnCssBeforeUpdate(zoneName As String, styleState As StylesZone.EnuStyleState, styleName As CssBase.EnuStyleName, mediaQuery As String)
        End Sub

        Protected Friend Overridable Sub OnCssAfterUpdate(zoneName As String, styleState As StylesZone.EnuStyleState, styleName As CssBase.EnuStyleName, mediaQuery As String)
        End Sub

        ''' <summary>
        ''' Properties shown by the editor's property list; by default the element info's list.
        ''' </summary>
        Protected Friend Overridable Function OnGetPropertyList(current As List(Of SortProperty)) As List(Of SortProperty)
            Return current
        End Function

        ''' <summary>
        ''' Called with old ID -> new ID after elements were renumbered, so elements that keep IDs
        ''' of other elements can follow.
        ''' </summary>
        Protected Friend Overridable Sub OnListOfIDsUpdated(oldToNewElemIDs As Dictionary(Of String, String))
        End Sub

        ''' <summary>
        ''' Runs a short action ("Action:name" from the editor). Returns True when something changed.
        ''' </summary>
        Protected Friend Overridable Function OnShortAction(actionName As String) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' What the editor refreshes after the short action.
        ''' </summary>
        Protected Friend Overridable Function OnShortActionUpdateMode(actionName As String) As PageUpdateMode.EnuUpdateMode
            Return PageUpdateMode.EnuUpdateMode.Element
        End Function

        Protected Friend Overridable Sub OnBeginSyncLinks(modeUpdateLinksPage As Page.EnuModeUpdateLinksPage)
        End Sub

        Protected Friend Overridable Sub OnAfterDuplicate()
        End Sub

        Protected Friend Overridable Sub OnAddedToThePage(updatePage As Boolean)
        End Sub

        ''' <summary>
        ''' Called when a pack adds elements to the page: oldElements are those already there,
        ''' hiddenElements collects those the element hides.
        ''' </summary>
        Protected Friend Overridable Sub OnAddElementsUsingThisElement(oldElements As List(Of ElementBase), hiddenElements As List(Of ElementBase))
        End Sub

        ''' <summary>
        ''' True for elements built from a generic element definition.
        ''' </summary>
        Public Overridable Function IsGeneric() As Boolean
            Return False
        End Function

#End Region

#Region "ID, templates"

        ''' <summary>
        ''' Gives the element a new ID; its template children follow. The caller checks that the ID
        ''' is free on the page.
        ''' </summary>
        Friend Function ChangeID(newID As String) As Boolean
            If String.IsNullOrEmpty(newID) OrElse String.Equals(newID, _ID) Then Return False
            Dim oldID As String = _ID
            _ID = newID
            For Each child As ElementBase In Templates.Elements
                child.ParentID = newID
            Next
            OnIDUpdated(oldID)
            Return True
        End Function

        ''' <summary>
        ''' Every element in the templates of this one, at any depth (not this one).
        ''' </summary>
        Friend Function FindAllElements() As List(Of ElementBase)
            Dim result As New List(Of ElementBase)
            For Each child As ElementBase In Templates.Elements
                result.Add(child)
                result.AddRange(child.FindAllElements())
            Next
            Return result
        End Function

        ''' <summary>
        ''' Index of the line of the parent's template holding this element, -1 when not found.
        ''' </summary>
        Friend Function FindLineIndex() As Integer
            If Page Is Nothing OrElse String.IsNullOrEmpty(ParentID) Then Return -1
            Dim parent As ElementBase = Page.FindElementByID(ParentID)
            If parent Is Nothing Then Return -1
            Dim tpl As Template = parent.Templates(TemplateName)
            If tpl Is Nothing Then Return -1
            Return tpl.FindElementLineIndex(ID)
        End Function

        ''' <summary>
        ''' Class of the div of a template line: its horizontal and vertical alignment.
        ''' </summary>
        Friend Function GetClassTemplateLine(line As TemplateLine) As String
            If line Is Nothing Then Return "OETemplateLine"
            Return "OETemplateLine " & line.HAlign.ToString() & " " & line.VAlign.ToString()
        End Function

        ''' <summary>
        ''' Classes of a style zone div of the element (zone, element, events, level, centring,
        ''' user class).
        ''' </summary>
        Friend Function GetClassStyleZone(zoneName As String, Optional spaceBefore As Boolean = False) As String
            Dim zone As StylesZone = StylesSkin.GetZone(zoneName)
            If zone Is Nothing Then Return If(spaceBefore, " ", "") & GetStyleZoneClass(zoneName)
            Return zone.GetAllClass(Me, spaceBefore)
        End Function

        ''' <summary>
        ''' HTML of one template of the element.
        ''' </summary>
        Friend Function TemplateToHtml(mode As Page.EnuTypeRenderMode, templateName As String) As String
            Dim sb As New Text.StringBuilder
            Using sw As New IO.StringWriter(sb)
                Using w As New HtmlWriter(sw)
                    Page.RenderMode = mode
                    RenderTemplate(w, templateName, False)
                End Using
            End Using
            Return sb.ToString
        End Function

        Friend Function RenderZindex() As Integer
            Return ZindexRender()
        End Function

#End Region

#Region "Links, scripts"

        Public Function LinkGet(ByVal link As LinksManager.Link, Optional ByVal culture As String = "Current") As String
            Return GetLink(link, culture)
        End Function

        Public Function LinkGetIOPath(ByVal link As LinksManager.Link, Optional ByVal culture As String = "Current") As String
            Return GetLinkIOPath(link, culture)
        End Function

        ''' <summary>
        ''' Stores the bitmap as the automatic resource of the link.
        ''' </summary>
        Public Sub LinkCreateAutoRessourceByBitmap(ByVal link As LinksManager.Link, ByVal linkType As LinksManager.Link.EnuLinkType, ByVal bitmap As Drawing.Bitmap, ByVal linkPath As String, Optional ByVal culture As String = "Current")
            If culture = "Current" Then culture = Page.Culture
            link.CreateAutoRessourceByBitmap(linkType, bitmap, linkPath, culture)
        End Sub

        ''' <summary>
        ''' Every link of the element (links held in lists and dictionaries included).
        ''' </summary>
        Friend Function ReflectFindAllLink() As List(Of LinksManager.Link)
            Dim result As New List(Of LinksManager.Link)
            For Each prop In ReflectFindAllPropertyWithLink()
                Dim value As Object = prop.FieldInfo.GetValue(prop.PropertyObject)
                If TypeOf value Is LinksManager.Link Then
                    result.Add(DirectCast(value, LinksManager.Link))
                ElseIf TypeOf value Is List(Of LinksManager.Link) Then
                    result.AddRange(DirectCast(value, List(Of LinksManager.Link)))
                ElseIf TypeOf value Is Dictionary(Of String, LinksManager.Link) Then
                    result.AddRange(DirectCast(value, Dictionary(Of String, LinksManager.Link)).Values)
                End If
            Next
            result.RemoveAll(Function(l) l Is Nothing)
            Return result
        End Function

        ''' <summary>
        ''' Properties and fields of the element (at any access level) marked ConnectableData: the
        ''' dynamic data it offers to other elements, for the find-element window.
        ''' </summary>
        Friend Function ReflectFindAllDDynamique() As List(Of MemberInfo)
            Dim result As New List(Of MemberInfo)
            Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
            For Each m As MemberInfo In Me.GetType().GetMembers(flags)
                If (m.MemberType = MemberTypes.Property OrElse m.MemberType = MemberTypes.Field) AndAlso m.IsDefined(GetType(ConnectableData), True) Then result.Add(m)
            Next
            Return result
        End Function

        ''' <summary>
        ''' Adds a script file of the application folder (sourcePath) published at linkPath.
        ''' </summary>
        Protected Friend Sub ScriptsAddExternal(ByVal scriptType As EnuScriptType, ByVal sourcePath As String, ByVal linkPath As String, ByVal fileVersion As Integer)
            Dim link As New LinksManager.Link
            link.DebugPath = IO.Path.Combine(IO.Directory.GetParent(Application.StartupPath).Parent.FullName, sourcePath)
            sourcePath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, sourcePath)
            Select Case scriptType
                Case EnuScriptType.Css
                    link.CreateAutoRessourceByFile(LinksManager.Link.EnuLinkType.ElementCss, sourcePath, linkPath, fileVersion, Nothing)
                Case EnuScriptType.Javascript
                    link.CreateAutoRessourceByFile(LinksManager.Link.EnuLinkType.ElementJs, sourcePath, linkPath, fileVersion, Nothing)
                Case EnuScriptType.Php
                    link.CreateAutoRessourceByFile(LinksManager.Link.EnuLinkType.ElementPhp, sourcePath, linkPath, fileVersion, Nothing)
            End Select
            ExternalScripts.Add(link)
        End Sub

        Protected Friend Sub ScriptsAddBlock(ByVal scriptBlock As ScriptBlock, Optional ByVal weight As EnuScriptWeight = EnuScriptWeight.None)
            Page.ScriptManager.AddScriptBlock(Me, scriptBlock, weight)
        End Sub

        Protected Friend Sub ScriptsAddShared(ByVal sharedScript As EnuSharedScript)
            AddSharedScripts(sharedScript)
        End Sub

#End Region

#Region "Sort by coordinates"

        ''' <summary>
        ''' Recomputes BufferedSortCriteria of the elements: from the values measured by the editor
        ''' when there are some (useMeasured), else from the default styles.
        ''' </summary>
        Friend Shared Sub ResetBufferedCoordinates(elements As List(Of ElementBase), useMeasured As Boolean)
            If elements Is Nothing Then Return
            For Each el In elements
                Dim top As Integer = -1, left As Integer = -1
                Dim measured As Double
                If useMeasured AndAlso el.JSValsAndUnits.TryGetValue("top", measured) Then
                    top = CInt(Math.Round(measured))
                    If el.JSValsAndUnits.TryGetValue("left", measured) Then left = CInt(Math.Round(measured))
                End If
                If top < 0 OrElse left < 0 Then
                    Dim st As Styles = el.StylesSkin.BaseDiv.BaseStylesDefault
                    If top < 0 AndAlso Not st.Top.TryGetNumberPx(top, el, Nothing) Then top = -1
                    If left < 0 AndAlso Not st.Left.TryGetNumberPx(left, el, Nothing) Then left = 0
                End If
                If top < 0 Then
                    el._BufferedSortCriteria = -1
                Else
                    el._BufferedSortCriteria = top * 10000 + Math.Max(0, Math.Min(left, 9999))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Sorts the list in place, top to bottom then left to right.
        ''' </summary>
        Friend Shared Sub SortByCoordinates(elements As List(Of ElementBase))
            Tools.WebElem.SortElementsByCoords(elements, True)
        End Sub

#End Region

    End Class

End Namespace
