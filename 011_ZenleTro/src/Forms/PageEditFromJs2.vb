' Exposes page-editor operations as public methods that take plain strings, numbers and
' JSON-encoded ID arrays, and applies them to the page held by BaseForm.CurrentFrmPageEdit. Most
' public members pass their arguments through _FrmMain.Invoke to a private underscore-prefixed
' worker, so the work runs on the main form's UI thread while the caller blocks until a result
' comes back. Each worker first checks that a page editor is open and returns early when none is.
' Every change to the page is placed between a Before and an After snapshot call on the editor,
' and the order is always snapshot, mutate, snapshot. Exceptions inside workers are caught and
' routed to TrapError, so callers get an empty or default result instead of an exception.
Imports System.Web
Imports System.Text
Imports System.IO
Namespace Forms
Public NotInheritable Class PageEditFromJs2

    ''' <summary>
    ''' Target form for every Invoke call in this class; it is set once in the constructor and must
    ''' already have a window handle before any Invoke-wrapped member is called.
    ''' </summary>
    Private _FrmMain As Main.FrmMain
    Friend Sub New(ByVal FrmMain As Main.FrmMain)
        _FrmMain = FrmMain
    End Sub

    ''' <summary>
    ''' Shared error sink for all catch blocks in this class; InfosParams carries optional context,
    ''' for example the element ID passed by _UpdateTextEdit.
    ''' </summary>
    Public Sub TrapError(Ex As Exception, Optional ByVal InfosParams As String = "")
        OEBug.Show(Ex, "PageEditFromJs", InfosParams)
    End Sub

#Region "Page"

    ''' <summary>
    ''' Invoke returns Object, and the result is converted back to Integer when it is returned here.
    ''' </summary>
    Public Function GetPageTemplateLevel() As Integer
        Return _FrmMain.Invoke(New Func(Of Integer)(AddressOf _GetPageTemplateLevel))
    End Function

    Private Function _GetPageTemplateLevel() As Integer
        ' Returning Nothing from an Integer function yields 0, so the caller cannot tell "no
        ' editor open" apart from a template level of 0.
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return Nothing
        Return BaseForm.CurrentFrmPageEdit.PageConnection.Page.TemplateLevel
    End Function

    Public Sub FrmMainFocus()
        _FrmMain.Invoke(New Action(AddressOf _FrmMainFocus))
    End Sub

    Private Sub _FrmMainFocus()
        _FrmMain.Focus()
    End Sub

    ''' <summary>
    ''' Cleaning runs on the UI thread like the other calls; the cleaned HTML travels back through
    ''' Invoke's Object result.
    ''' </summary>
    Public Function CleanHtmlEditor(ByVal Html As String) As String
        Return _FrmMain.Invoke(New Func(Of String, String)(AddressOf _CleanHtmlEditor), Html)
    End Function

    Private Function _CleanHtmlEditor(ByVal Html As String) As String
        Return XHTMLCleaner.CleanLocalizableHtmlEditor(Html)
    End Function

    Public Sub HiddenElementLoad()
        _FrmMain.Invoke(New Action(AddressOf _HiddenElementLoad))
    End Sub

    Private Sub _HiddenElementLoad()
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
        BaseForm.CurrentFrmPageEdit.HiddenElementLoad()
    End Sub

    Public Sub HiddenElementCheckSelected()
        _FrmMain.Invoke(New Action(AddressOf _HiddenElementCheckSelected))
    End Sub

    Private Sub _HiddenElementCheckSelected()
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
        BaseForm.CurrentFrmPageEdit.HiddenElementCheckSelected()
    End Sub

#End Region

#Region "Element"

    Public Sub ProcessStart(ByVal Url As String)
        _FrmMain.Invoke(New Action(Of String)(AddressOf _ProcessStart), Url)
    End Sub

    Private Sub _ProcessStart(ByVal Url As String)
        Tools.Various.ProcessStart(Url, "")
    End Sub

    ''' <summary>
    ''' IDJsArray is a JSON array of element IDs; an empty array selects every element, as
    ''' _GetJsonDataEdit shows.
    ''' </summary>
    Public Function GetJsonDataEdit(ByVal IDJsArray As String) As String
        Return _FrmMain.Invoke(New Func(Of String, String)(AddressOf _GetJsonDataEdit), IDJsArray)
    End Function
    ''' <summary>
    ''' With no IDs, every element comes from AllElementsCache(False). With IDs, only those found on
    ''' the page are kept. For example, ["a","zz"] where "zz" does not exist gives a list containing
    ''' only "a". If none of the given IDs match, the list stays empty and does not fall back to all
    ''' elements.
    ''' </summary>
    Private Function _GetJsonDataEdit(ByVal IDJsArray As String) As String
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return Nothing
        Try
            Dim IDElements() As String = WebElement.Utils.JsonDeSerializer(IDJsArray, GetType(String()))
            Dim Elements As List(Of WebElement.Elements.ElementBase)
            If IDElements.Length > 0 Then
                Elements = New List(Of WebElement.Elements.ElementBase)
                For Each ElementID As String In IDElements
                    Dim Element As WebElement.Elements.ElementBase = BaseForm.CurrentFrmPageEdit.PageConnection.Page.FindElementByID(ElementID)
                    If Element Is Nothing Then Continue For
                    Elements.Add(Element)
                Next
            Else
                Elements = BaseForm.CurrentFrmPageEdit.PageConnection.Page.AllElementsCache(False)
            End If
            Return BaseForm.CurrentFrmPageEdit.PageConnection.Page.GetJsonDataEdit(Elements)
        Catch Ex As Exception
            TrapError(Ex)
            ' A failure returns an empty string, not Nothing, so callers can tell an error apart
            ' from having no open editor.
            Return String.Empty
        End Try
    End Function

    Public Function GetLocalizedString(ByVal Name As String) As String
        Return _FrmMain.Invoke(New Func(Of String, String)(AddressOf _GetLocalizedString), Name)
    End Function

    Private Function _GetLocalizedString(ByVal Name As String) As String
        ' Looks up the name in the JsEditor resource table; the ResourceManager chooses the text
        ' by the current UI culture.
        Return My.Resources.Text.JsEditor.ResourceManager.GetString(Name)
    End Function

    Public Sub SetElementData(ByVal ID As String, ByVal Data As String)
        _FrmMain.Invoke(New Action(Of String, String)(AddressOf _SetElementData), ID, Data)
    End Sub

    ''' <summary>
    ''' An unknown ID is ignored quietly; otherwise the raw Data string is passed to the element to
    ''' interpret.
    ''' </summary>
    Private Sub _SetElementData(ByVal ID As String, ByVal Data As String)
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
        Dim Element As WebElement.Elements.ElementBase
        Element = BaseForm.CurrentFrmPageEdit.PageConnection.Page.FindElementByID(ID)
        If Element Is Nothing Then Return
        Element.OnDataFromJs(Data)
    End Sub

#End Region

#Region "Edit"

    ''' <summary>
    ''' Runs on the calling thread, unlike the Invoke-wrapped members, and sets the editor's
    ''' WebBrowser property directly.
    ''' </summary>
    Public Sub AllowNavigation(ByVal Value As Boolean)
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
        Try
            BaseForm.CurrentFrmPageEdit.WebBrowser.AllowNavigation = Value
        Catch Ex As Exception
            TrapError(Ex)
        End Try
    End Sub

    ''' <summary>
    ''' The three wait-dialog members call Tools.Frm straight away, without marshalling through
    ''' _FrmMain.
    ''' </summary>
    Public Sub WaitSetText(ByVal Text As String)
        Tools.Frm.WaitSetText2(Text)
    End Sub

    Public Sub WaitOpen(ByVal Text As String)
        Tools.Frm.WaitOpen(Text, Tools.Frm.WaitIconType.Loading, True)
    End Sub

    Public Sub WaitClose()
        Tools.Frm.WaitClose()
    End Sub

#End Region

#Region "Page"

    Public Sub SetJsonDataEdit(ByVal JsonData As String)
        _FrmMain.Invoke(New Action(Of String)(AddressOf _SetJsonDataEdit), JsonData)
    End Sub

    ''' <summary>
    ''' The style snapshots of the selection in the "BaseDiv" zone bracket the data change so it can
    ''' be undone. The two property grids are then re-read so they show the values that
    ''' SetJsonDataEdit just applied.
    ''' </summary>
    Private Sub _SetJsonDataEdit(ByVal JsonData As String)
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
        Try
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles("BaseDiv", WebElement.StylesManager.StylesZone.EnuStyleState.None, FrmPageEdit.SnapShoot.EnuSnapShootType.Before)
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.SetJsonDataEdit(JsonData)
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles("BaseDiv", WebElement.StylesManager.StylesZone.EnuStyleState.None, FrmPageEdit.SnapShoot.EnuSnapShootType.After)
            My.Forms.FrmMain.CtlProperty.PropertyGrid.RetrieveFields()
            My.Forms.FrmMain.CtlStyles.CtlStylesCss.PropertyGrid.RetrieveFields()
        Catch Ex As Exception
            TrapError(Ex)
        End Try
    End Sub

    Public Sub UpdatePageSizeAndPosition()
        _FrmMain.Invoke(New Action(AddressOf _UpdatePageSizeAndPosition))
    End Sub

    Private Sub _UpdatePageSizeAndPosition()
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
        ' Size and position are refreshed only when exactly one element is selected; with zero or
        ' several selected, nothing happens.
        If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 1 Then
            Dim Element As WebElement.Elements.ElementBase = BaseForm.CurrentFrmPageEdit.Selected.Elements.Item(0)
            BaseForm.CurrentFrmPageEdit.UpdateSizeAndPosition(Element)
        End If
    End Sub

    Public Sub SetXbodyTemplateHeight(ByVal ZoneName As String, ByVal Height As String)
        _FrmMain.Invoke(New Action(Of String, String)(AddressOf _SetXbodyTemplateHeight), ZoneName, Height)
    End Sub

    ''' <summary>
    ''' Height is a CSS value string applied through SetCss to the named styles zone of XBody's
    ''' skin. The XBody style snapshots before and after make the change undoable.
    ''' </summary>
    Private Sub _SetXbodyTemplateHeight(ByVal ZoneName As String, ByVal Height As String)
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
        Try
            BaseForm.CurrentFrmPageEdit.AddSnapShootStyles(BaseForm.CurrentFrmPageEdit.PageConnection.Page.XBody, FrmPageEdit.SnapShoot.EnuSnapShootType.Before)
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.XBody.StylesSkin.FindStylesZone(ZoneName).BaseStyles.Height.SetCss(Height)
            BaseForm.CurrentFrmPageEdit.AddSnapShootStyles(BaseForm.CurrentFrmPageEdit.PageConnection.Page.XBody, FrmPageEdit.SnapShoot.EnuSnapShootType.After)
        Catch Ex As Exception
            TrapError(Ex)
        End Try
    End Sub

    Public Function Render() As String
        Return _FrmMain.Invoke(New Func(Of String)(AddressOf _Render))
    End Function

    ''' <summary>
    ''' The wait text is updated before rendering. The page is rendered in Editor mode with the
    ''' second flag set to True, the same flag used by _RenderSource.
    ''' </summary>
    Private Function _Render() As String
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return Nothing
        Try
            Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0176)
            Return BaseForm.CurrentFrmPageEdit.PageConnection.Page.Render(WebElement.Page.EnuTypeRenderMode.Editor, True)
        Catch Ex As Exception
            TrapError(Ex)
            Return String.Empty
        End Try
    End Function

    Public Function RenderSource(ByVal TypeRenderMode As Short) As String
        Return _FrmMain.Invoke(New Func(Of Short, String)(AddressOf _RenderSource), TypeRenderMode)
    End Function

    ''' <summary>
    ''' Builds a two-column HTML view. The left column lists line numbers, one for each
    ''' CRLF-separated line of the rendered code, and the right column holds the HTML-encoded code.
    ''' For example, code of "a" CRLF "b" CRLF "c" gives 1, 2 and 3 on the left. Output split only
    ''' by LF counts as a single line. TypeRenderMode is passed to Render as a Short value.
    ''' </summary>
    Private Function _RenderSource(ByVal TypeRenderMode As Short) As String
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return Nothing
        Dim Sb As New Text.StringBuilder
        Dim Code As String = BaseForm.CurrentFrmPageEdit.PageConnection.Page.Render(TypeRenderMode, True)
        ' Encoding happens before the split; this is harmless because HtmlEncode leaves CR and LF
        ' unchanged, and it keeps markup inside the pre block as visible text.
        Code = HttpUtility.HtmlEncode(Code)
        Sb.AppendLine("<div class='Left'>")
        Sb.AppendLine("<pre>")
        Dim Parts() As String = Split(Code, vbCrLf)
        Dim i As Integer = 1
        For Each item As String In Parts
            Sb.AppendLine(i)
            i = i + 1
        Next
        Sb.AppendLine("</pre>")
        Sb.AppendLine("</div>")
        Sb.AppendLine("<div class='Right'>")
        Sb.AppendLine("<pre><code>")
        Sb.AppendLine(Code)
        Sb.AppendLine("</code></pre>")
        Sb.AppendLine("</div>")
        Return Sb.ToString
    End Function

    Public Sub RaiseResizeEnd(ByVal ID As String)
        _FrmMain.Invoke(New Action(Of String)(AddressOf _RaiseResizeEnd), ID)
    End Sub

    Private Sub _RaiseResizeEnd(ByVal ID As String)
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
        Try
            ' If the ID is unknown, FindElementByID's result is dereferenced directly; any
            ' resulting exception is caught below.
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.FindElementByID(ID).OnResizeEnd()
        Catch Ex As Exception
            TrapError(Ex)
        End Try
    End Sub

    Public Sub OpenSortProperty(ByVal ID As String, ByVal PropertyName As String)
        _FrmMain.Invoke(New Action(Of String, String)(AddressOf _OpenSortProperty), ID, PropertyName)
    End Sub

    ''' <summary>
    ''' PropertyName chooses the action. "SortEditStyleSkin" opens the style models on the Styles
    ''' ribbon page. The lock and unlock cases switch to the Selection page, toggle Locked between
    ''' element snapshots, push the change to the live HTML and restart selection. An empty name
    ''' does nothing.
    ''' </summary>
    Private Sub _OpenSortProperty(ByVal ID As String, ByVal PropertyName As String)
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
        Try
            If String.IsNullOrEmpty(PropertyName) Then Exit Sub
            Dim Element As WebElement.Elements.ElementBase = BaseForm.CurrentFrmPageEdit.PageConnection.Page.FindElementByID(ID)
            Select Case PropertyName
                Case "SortEditStyleSkin"
                    SelectRibbonPage("RPStyles")
                    Main.RibbonCore.RPStyles.GDDModels.OpenGDDModels()
                Case "SortEditUnlock"
                    SelectRibbonPage("RPSelection")
                    ' The third argument False is passed the same way to both the Before and After
                    ' snapshots, so the undo pair matches.
                    BaseForm.CurrentFrmPageEdit.AddPageSnapShootElement(Element, FrmPageEdit.SnapShoot.EnuSnapShootType.Before, False)
                    Element.Locked = False
                    BaseForm.CurrentFrmPageEdit.AddPageSnapShootElement(Element, FrmPageEdit.SnapShoot.EnuSnapShootType.After, False)
                    BaseForm.CurrentFrmPageEdit.LiveUpdateHtmlElement(Element)
                    Main.RibbonCore.RPSelection.RPGElement.StartSelect()
                Case "SortEditLock"
                    SelectRibbonPage("RPSelection")
                    BaseForm.CurrentFrmPageEdit.AddPageSnapShootElement(Element, FrmPageEdit.SnapShoot.EnuSnapShootType.Before, False)
                    Element.Locked = True
                    BaseForm.CurrentFrmPageEdit.AddPageSnapShootElement(Element, FrmPageEdit.SnapShoot.EnuSnapShootType.After, False)
                    BaseForm.CurrentFrmPageEdit.LiveUpdateHtmlElement(Element)
                    Main.RibbonCore.RPSelection.RPGElement.StartSelect()
                Case Else
                    MsgBox("A faire")
            End Select
        Catch Ex As Exception
            TrapError(Ex)
        End Try
    End Sub

    Public Function RenderElement(ByVal ID As String) As String
        Return _FrmMain.Invoke(New Func(Of String, String)(AddressOf _RenderElement), ID)
    End Function

    ''' <summary>
    ''' When the ID is not found, a critical message box formatted with the ID and a line break is
    ''' shown, and an empty string is returned.
    ''' </summary>
    Private Function _RenderElement(ByVal ID As String) As String
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return Nothing
        Try
            Dim Element As WebElement.Elements.ElementBase = BaseForm.CurrentFrmPageEdit.PageConnection.Page.FindElementByID(ID)
            If Not Element Is Nothing Then Return Element.ToHtml(WebElement.Page.EnuTypeRenderMode.Editor)
            Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0151, ID, vbCrLf), Modules.ModMsgBox.MsgBoxType.Critique, "")
            Return String.Empty
        Catch Ex As Exception
            TrapError(Ex)
            Return String.Empty
        End Try
    End Function

#End Region

#Region "ToolsBox"

    ''' <summary>
    ''' The optional indexes default to -1 and the CSS offsets to 0 when the caller omits them; all
    ''' seven values are forwarded unchanged.
    ''' </summary>
    Public Function AddElementByToolsBox(ByVal ParentID As String, ByVal TemplateName As String, Optional ByVal LineIndex As Integer = -1,
                                         Optional ByVal PosIndex As Integer = -1, Optional ByVal NewLineIndex As Integer = -1, Optional ByVal CssLeft As Integer = 0,
                                         Optional ByVal CssTop As Integer = 0) As String

        Return _FrmMain.Invoke(New DelegateAddElementByToolsBox(AddressOf _AddElementByToolsBox), ParentID, TemplateName, LineIndex, PosIndex, NewLineIndex, CssLeft, CssTop)
    End Function

    ''' <summary>
    ''' Has the same seven-parameter signature as _AddElementByToolsBox, so Invoke can pass the
    ''' arguments in this exact order.
    ''' </summary>
    Public Delegate Function DelegateAddElementByToolsBox(ByVal ParentID As String, ByVal TemplateName As String, ByVal LineIndex As Integer, ByVal PosIndex As Integer, ByVal NewLineIndex As Integer, ByVal CssLeft As Integer, ByVal CssTop As Integer) As String

    ''' <summary>
    ''' The element type comes from the shared Tools.Common.ToolsBoxDragData and not from the
    ''' parameters; when it is empty, nothing is added. After the whole-page snapshots around
    ''' AddElementByType, the new element's skin and styles are pushed live. Elements with external
    ''' or shared scripts are selected and the page is fully refreshed, returning an empty string.
    ''' Otherwise the new ID is returned. An empty result therefore means nothing was added, an
    ''' error occurred, or the page was reloaded.
    ''' </summary>
    Private Function _AddElementByToolsBox(ByVal ParentID As String, ByVal TemplateName As String, ByVal LineIndex As Integer, ByVal PosIndex As Integer,
                                           ByVal NewLineIndex As Integer, ByVal CssLeft As Integer, ByVal CssTop As Integer) As String
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return Nothing
        Try
            Dim ElementType As String = Tools.Common.ToolsBoxDragData
            If String.IsNullOrEmpty(ElementType) Then Return String.Empty
            BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(FrmPageEdit.SnapShoot.EnuSnapShootType.Before)
            Dim ID As String = BaseForm.CurrentFrmPageEdit.PageConnection.Page.AddElementByType(ElementType, ParentID, TemplateName, LineIndex, PosIndex, NewLineIndex, CssLeft, CssTop)
            BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(FrmPageEdit.SnapShoot.EnuSnapShootType.After)
            Dim Element As WebElement.Elements.ElementBase = BaseForm.CurrentFrmPageEdit.PageConnection.Page.FindElementByID(ID)
            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSkin(Element)
            BaseForm.CurrentFrmPageEdit.LiveUpdateStyles(Element)
            Dim AutoOpenProperty As String = Element.ElementInfo.AutoOpenProperty
            If Element.ExternalScripts.Count > 0 Or Element.SharedScripts.Count > 0 Then
                BaseForm.CurrentFrmPageEdit.InternalSelectElements(ID, "BaseDiv", "", False)
                BaseForm.CurrentFrmPageEdit.RefreshPage()
                Return String.Empty
            End If
            Return ID
        Catch Ex As Exception
            TrapError(Ex)
            Return String.Empty
        End Try
    End Function

    Public Function DragToolsBoxIsActivated() As Boolean
        Return _FrmMain.Invoke(New Func(Of Boolean)(AddressOf _DragToolsBoxIsActivated))
    End Function

    ''' <summary>
    ''' Reads the tools box drag flag on the UI thread, through the Invoke wrapper above.
    ''' </summary>
    Private Function _DragToolsBoxIsActivated() As Boolean
        Return My.Forms.FrmMain.CtlToolsBox.DragToolsBoxIsActivated
    End Function

#End Region

#Region "UpdateText"

    Public Function UpdateTextEdit(ByVal ID As String, ByVal PropertyName As String, ByVal Html As String) As String
        Return _FrmMain.Invoke(New Func(Of String, String, String, String)(AddressOf _UpdateTextEdit), ID, PropertyName, Html)
    End Function

    ''' <summary>
    ''' Finds the property by exact, case-sensitive name and treats its value as LocalizableHtml. It
    ''' stores the HTML for the page culture, then reads the stored value back, so the caller
    ''' receives the value the data type actually kept. If no property matches, or an error occurs
    ''' before the read-back, the incoming Html is returned unchanged. The selected elements are
    ''' snapshotted before and after the change for undo.
    ''' </summary>
    Private Function _UpdateTextEdit(ByVal ID As String, ByVal PropertyName As String, ByVal Html As String) As String
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return Nothing
        Try
            BaseForm.CurrentFrmPageEdit.AddPageSnapShootSelectedElements(FrmPageEdit.SnapShoot.EnuSnapShootType.Before, False)
            Dim Element As WebElement.Elements.ElementBase = BaseForm.CurrentFrmPageEdit.PageConnection.Page.FindElementByID(ID)
            For Each [Property] As Reflection.PropertyInfo In Element.GetType.GetProperties
                If String.Equals([Property].Name, PropertyName) Then
                    Dim Data As WebElement.DataType.LocalizableHtml = [Property].GetValue(Element, Nothing)
                    Data.SetHtmlValue(Html, BaseForm.CurrentFrmPageEdit.PageConnection.Page.Culture)
                    Html = Data.GetValue(BaseForm.CurrentFrmPageEdit.PageConnection.Page.Culture)
                End If
            Next
            BaseForm.CurrentFrmPageEdit.AddPageSnapShootSelectedElements(FrmPageEdit.SnapShoot.EnuSnapShootType.After, False)
        Catch Ex As Exception
            ' The element ID is passed as extra context so the error report shows which element
            ' failed.
            TrapError(Ex, ID)
        End Try
        Return Html
    End Function

#End Region

#Region "Page"

    Public Sub SelectRibbonPage(ByVal Name As String)
        _FrmMain.Invoke(New Action(Of String)(AddressOf _SelectRibbonPage), Name)
    End Sub

    ''' <summary>
    ''' Only "RPPage", "RPSelection" and "RPStyles" are recognised; any other name leaves the ribbon
    ''' as it is.
    ''' </summary>
    Private Sub _SelectRibbonPage(ByVal Name As String)
        Select Case Name
            Case "RPPage"
                My.Forms.FrmMain.Ribbon.SelectedPage = My.Forms.FrmMain.RPPage
            Case "RPSelection"
                My.Forms.FrmMain.Ribbon.SelectedPage = My.Forms.FrmMain.RPSelection
            Case "RPStyles"
                My.Forms.FrmMain.Ribbon.SelectedPage = My.Forms.FrmMain.RPStyles
        End Select
    End Sub

#End Region

#Region "Select"

    Public Sub SelectElements(ByVal IDJsArray As String, ByVal ZoneName As String, ByVal PropertyName As String, ByVal IsTextEdit As Boolean)
        _FrmMain.Invoke(New Action(Of String, String, String, Boolean)(AddressOf _SelectElements), IDJsArray, ZoneName, PropertyName, IsTextEdit)
    End Sub
    ''' <summary>
    ''' When IDJsArray is Nothing, the selection is not replaced, but the current selection is still
    ''' activated. This lets a caller re-activate without sending IDs.
    ''' </summary>
    Private Sub _SelectElements(ByVal IDJsArray As String, ByVal ZoneName As String, ByVal PropertyName As String, ByVal IsTextEdit As Boolean)
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
        Try
            If Not IDJsArray Is Nothing Then
                Dim ID() As String = WebElement.Utils.JsonDeSerializer(IDJsArray, GetType(String()))
                BaseForm.CurrentFrmPageEdit.InternalSelectElements(ID, ZoneName, PropertyName, IsTextEdit)
            End If
            BaseForm.CurrentFrmPageEdit.ActivateSelectedElements()
        Catch Ex As Exception
            TrapError(Ex)
        End Try
    End Sub

#End Region

#Region "FrmMain"

    Public Sub EndPageLoading()
        _FrmMain.Invoke(New Action(AddressOf _EndPageLoading))
    End Sub

    Private Sub _EndPageLoading()
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
        Try
            BaseForm.CurrentFrmPageEdit.EndEditorLoading()
        Catch Ex As Exception
            TrapError(Ex)
        End Try
    End Sub

    Public Sub OpenContextMenuElement()
        _FrmMain.Invoke(New Action(AddressOf _OpenContextMenuElement))
    End Sub

    ''' <summary>
    ''' The menu is not shown when nothing is selected or when the first selected element has the ID
    ''' "XBody". Otherwise the menu is rebuilt and then shown at the current mouse cursor position.
    ''' </summary>
    Private Sub _OpenContextMenuElement()
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
        Try
            If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count < 1 Then Return
            If String.Equals(BaseForm.CurrentFrmPageEdit.Selected.Elements(0).ID, "XBody") Then Return
            BaseForm.CurrentFrmPageEdit.UpdateContextMenu()
            BaseForm.CurrentFrmPageEdit.ContextMenuWE.Show(Cursor.Position)
        Catch Ex As Exception
            TrapError(Ex)
        End Try
    End Sub

    Public Sub RaiseError(ByVal ErrorMessage As String, ByVal FileName As String, ByVal LineNumber As Integer)
        _FrmMain.Invoke(New Action(Of String, String, Integer)(AddressOf _RaiseError), ErrorMessage, FileName, LineNumber)
    End Sub

    ''' <summary>
    ''' Only the file name is kept from the path. The message is built from four resource labels
    ''' followed by the file name, line number and error text, each on its own line. The send-error
    ''' dialog is shown modally, then disposed once it closes.
    ''' </summary>
    Private Sub _RaiseError(ByVal ErrorMessage As String, ByVal FileName As String, ByVal LineNumber As Integer)
        Try
            FileName = Path.GetFileName(FileName)
            Dim Sb As New StringBuilder
            Sb.Append(My.Resources.Text.Control._0216)
            Sb.Append(vbCrLf)
            Sb.Append(My.Resources.Text.Control._0217)
            Sb.Append(FileName)
            Sb.Append(vbCrLf)
            Sb.Append(My.Resources.Text.Control._0218)
            Sb.Append(LineNumber)
            Sb.Append(vbCrLf)
            Sb.Append(My.Resources.Text.Control._0219)
            Sb.Append(ErrorMessage)
            Dim Frm As New FrmSendError(Sb.ToString, "JS", CStr(LineNumber), FileName)
            Frm.ShowDialog()
            Frm.Dispose()
        Catch Ex As Exception
            TrapError(Ex)
        End Try
    End Sub

#End Region

#Region "Resources"

    ''' <summary>
    ''' Called directly on the calling thread. A failure is reported and returns an empty path
    ''' instead of throwing.
    ''' </summary>
    Public Function EditorModJSPath() As String
        Try
            Return WebElement.Utils.EditorModJSPath()
        Catch Ex As Exception
            TrapError(Ex)
            Return String.Empty
        End Try
    End Function

    Public Function EditorModCSSPath() As String
        Try
            Return WebElement.Utils.EditorModCSSPath
        Catch Ex As Exception
            TrapError(Ex)
            Return String.Empty
        End Try
    End Function

#End Region

#Region "MoveControls"

    Public Sub MoveControlTemplate(ByVal IDJsArray As String, ByVal ParentID As String, ByVal TemplateName As String, ByVal LeftJsArray As String, ByVal TopJsArray As String)
        _FrmMain.Invoke(New Action(Of String, String, String, String, String)(AddressOf _MoveControlTemplate), IDJsArray, ParentID, TemplateName, LeftJsArray, TopJsArray)
    End Sub

    ''' <summary>
    ''' Lefts and Tops are read at the same position as IDs and converted with CInt. For example,
    ''' IDs ["x","y"] with Lefts ["10","20"] moves y to left 20. If either array is shorter than
    ''' IDs, or holds a non-numeric value, the exception goes to TrapError and the After snapshot is
    ''' skipped.
    ''' </summary>
    Private Sub _MoveControlTemplate(ByVal IDJsArray As String, ByVal ParentID As String, ByVal TemplateName As String, ByVal LeftJsArray As String, ByVal TopJsArray As String)
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
        Try
            Dim IDs() As String = WebElement.Utils.JsonDeSerializer(IDJsArray, GetType(String()))
            Dim Lefts() As String = WebElement.Utils.JsonDeSerializer(LeftJsArray, GetType(String()))
            Dim Tops() As String = WebElement.Utils.JsonDeSerializer(TopJsArray, GetType(String()))
            BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(FrmPageEdit.SnapShoot.EnuSnapShootType.Before)
            Dim i As Integer
            For Each Id As String In IDs
                BaseForm.CurrentFrmPageEdit.PageConnection.Page.MoveControlTemplate(Id, ParentID, TemplateName, CInt(Lefts(i)), CInt(Tops(i)))
                i = i + 1
            Next
            BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(FrmPageEdit.SnapShoot.EnuSnapShootType.After)
        Catch Ex As Exception
            TrapError(Ex)
        End Try
    End Sub

    ''' <summary>
    ''' The side value is passed through Invoke with a delegate declared with a Short parameter, and
    ''' the worker takes the EnuSideName enum.
    ''' </summary>
    Public Sub MoveControlToSide(ByVal IDJsArray As String, ByVal DestID As String, ByVal SideName As WebElement.Page.EnuSideName)
        _FrmMain.Invoke(New Action(Of String, String, Short)(AddressOf _MoveControlToSide), IDJsArray, DestID, SideName)
    End Sub

    ''' <summary>
    ''' All IDs are moved in a single MoveControlToSide call, with one whole-page snapshot pair
    ''' around it, so the move is undone as one step.
    ''' </summary>
    Private Sub _MoveControlToSide(ByVal IDJsArray As String, ByVal DestID As String, ByVal SideName As WebElement.Page.EnuSideName)
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
        Try
            Dim IDs() As String = WebElement.Utils.JsonDeSerializer(IDJsArray, GetType(String()))
            BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(FrmPageEdit.SnapShoot.EnuSnapShootType.Before)
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.MoveControlToSide(IDs, DestID, SideName)
            BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(FrmPageEdit.SnapShoot.EnuSnapShootType.After)
        Catch Ex As Exception
            TrapError(Ex)
        End Try
    End Sub

#End Region

End Class
End Namespace
