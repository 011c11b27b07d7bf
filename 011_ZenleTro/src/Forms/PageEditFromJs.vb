' Gives the page editor's embedded browser script a set of entry points into the desktop editor.
' It reads and changes the edited page, renders HTML, drives selection and the ribbon, and opens
' property editors. The class is COM-visible and wraps the owning FrmPageEdit, which every call
' reaches through its PageConnection.Page. Structural and style changes are wrapped in
' Before/After snapshot pairs on that form. Property editing is deferred through a short one-shot
' timer, and the class itself serves as the IWindowsFormsEditorService that the property editors
' call back into. After an insert that forces a page refresh, the timer is held in
' _AutoOpenSortProperty until EndPageLoading runs.
Imports System.Collections.Generic
Imports System.Text
Imports System.Reflection
Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.Elements
Imports System.IO
Imports System.Security.Permissions
Imports ZenleTro.Tools
Imports ZenleTro.Modules
Imports System.ComponentModel
Imports ZenleTro.WebElement.StylesManager
Imports System.Drawing.Design
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports System.Runtime.InteropServices

Namespace Forms
    ''' <summary>
    ''' Full trust is demanded and the type is COM-visible, because its public members are called
    ''' from outside managed code; several take JSON string arrays of element IDs.
    ''' </summary>
    <PermissionSet(SecurityAction.Demand, Name:="FullTrust")>
    <ComVisible(True)>
    Public NotInheritable Class PageEditFromJs
        Implements IWindowsFormsEditorService

        ''' <summary>
        ''' The owning edit form, set once by the constructor; every page, selection and snapshot
        ''' operation here goes through it.
        ''' </summary>
        Private _FrmPageEdit As FrmPageEdit

        Friend Sub New(FrmPageEdit As FrmPageEdit)
            Me._FrmPageEdit = FrmPageEdit
        End Sub

        ''' <summary>
        ''' Holds the auto-open timer for a freshly inserted element whose scripts require a page
        ''' refresh; EndPageLoading starts it and clears it, so it fires at most once per insert.
        ''' </summary>
        Private _AutoOpenSortProperty As TimerOpenSortProperty
        ''' <summary>
        ''' One-shot timer that carries the element and the property name whose editor should open;
        ''' TimerOpenSortProperty_Tick stops it on its first tick.
        ''' </summary>
        Private Class TimerOpenSortProperty
            Inherits Timer

            Private _Element As ElementBase
            Private _PropertyName As String

            Public Sub New(Element As ElementBase, PropertyName As String)
                _Element = Element
                _PropertyName = PropertyName
                ' 100 ms delay, so the editor opens on a later message-loop tick, after the
                ' calling method has returned, and not inside that call.
                Interval = 100
            End Sub

            Public ReadOnly Property Element As ElementBase
                Get
                    Return _Element
                End Get
            End Property

            Public ReadOnly Property PropertyName As String
                Get
                    Return _PropertyName
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Central error sink for this bridge; InfosParams adds context, for example the element ID
        ''' in UpdateTextEdit.
        ''' </summary>
        Public Sub TrapError(Ex As Exception, Optional InfosParams As String = "")
            OEBug.Show(Ex, "PageEditFromJs", InfosParams)
        End Sub

        ''' <summary>
        ''' Left empty, together with DropDownControl: drop-down style editors get no hosted
        ''' drop-down from this service, and only modal dialogs are shown.
        ''' </summary>
        Public Sub CloseDropDown() Implements IWindowsFormsEditorService.CloseDropDown
        End Sub

        Public Sub DropDownControl(control As Control) Implements IWindowsFormsEditorService.DropDownControl

        End Sub

        ''' <summary>
        ''' Modal editors opened by a UITypeEditor come here through the service container built in
        ''' TimerOpenSortProperty_Tick; if showing fails, the error is reported and the function
        ''' yields the default DialogResult, None.
        ''' </summary>
        Public Function ShowDialog(dialog As Form) As DialogResult Implements IWindowsFormsEditorService.ShowDialog
            Try
                Return dialog.ShowDialog()
            Catch ex As Exception
                TrapError(ex)
            End Try
        End Function

        Public Function GetPageTemplateLevel() As Integer
            Return _FrmPageEdit.PageConnection.Page.TemplateLevel
        End Function

        ''' <summary>
        ''' Returns the VB Boolean-to-Integer value: -1 when the rendered CSS for that zone and
        ''' state is empty, 0 otherwise. "OE_Over" maps to MouseOver and "OE_Down" to MouseDown; any
        ''' other class name keeps the enum's default value.
        ''' </summary>
        Public Function CssIsEmpty(ID As String, ZoneName As String, ClassName As String) As Integer
            Dim State As StylesZone.EnuStyleState
            Select Case ClassName
                Case "OE_Over"
                    State = StylesZone.EnuStyleState.MouseOver
                Case "OE_Down"
                    State = StylesZone.EnuStyleState.MouseDown
            End Select
            ' No null check here: an unknown ID or zone name raises an exception to the caller.
            Dim Element As WebElement.Elements.ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(ID)
            Dim CssString As String = Element.StylesSkin.FindStylesZone(ZoneName).FindStyles(State).ToCss(_FrmPageEdit.PageConnection.Page)
            Return CInt(String.IsNullOrEmpty(CssString))
        End Function

        Public Sub FrmMainFocus()
            FrmMain.Focus()
        End Sub

        Public Function CleanHtmlEditor(Html As String) As String
            Return XHTMLCleaner.CleanLocalizableHtmlEditor(Html)
        End Function

        Public Sub HiddenElementLoad()
            _FrmPageEdit.HiddenElementLoad()
        End Sub

        Public Sub HiddenElementCheckSelected()
            _FrmPageEdit.HiddenElementCheckSelected()
        End Sub

        Public Sub ProcessStart(Url As String)
            Various.ProcessStart(Url, "")
        End Sub

        ''' <summary>
        ''' The IDs arrive as a JSON string array. Unknown IDs are skipped, so ["a","x"] with only
        ''' "a" on the page yields data for one element, while an empty array [] means every element
        ''' from the page's cache.
        ''' </summary>
        Public Function GetJsonDataEdit(IDJsArray As String) As String
            Try
                Dim ArrayID() As String = DirectCast(Utils.JsonDeSerializer(IDJsArray, GetType(String())), String())
                Dim ListElements As List(Of ElementBase)
                If ArrayID.Length > 0 Then
                    ListElements = New List(Of ElementBase)
                    For Each ID As String In ArrayID
                        Dim Element As ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(ID)
                        If Element Is Nothing Then Continue For
                        ListElements.Add(Element)
                    Next
                Else
                    ListElements = _FrmPageEdit.PageConnection.Page.AllElementsCache(False)
                End If

                ' On any failure the error is reported and an empty string is returned, not a
                ' partial result.
                Return _FrmPageEdit.PageConnection.Page.GetJsonDataEdit(ListElements)
            Catch ex As Exception
                TrapError(ex)
                Return String.Empty
            End Try
        End Function

        Public Function GetLocalizedString(Name As String) As String
            Return My.Resources.Text.JsEditor.ResourceManager.GetString(Name)
        End Function

        ''' <summary>
        ''' Unknown IDs are ignored silently; the element itself interprets the data string.
        ''' </summary>
        Public Sub SetElementData(ID As String, Data As String)
            Dim Element As WebElement.Elements.ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(ID)
            If Element Is Nothing Then Exit Sub
            Element.OnDataFromJs(Data)
        End Sub


        Public Sub AllowNavigation(Value As Boolean)
            Try
                _FrmPageEdit.WebBrowser.AllowNavigation = Value
            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

        Public Sub WaitSetText(Text As String)
            Tools.Frm.WaitSetText2(Text)
        End Sub

        Public Sub WaitOpen(Text As String)
            Tools.Frm.WaitOpen(Text, Tools.Frm.WaitIconType.Loading, True)
        End Sub

        Public Sub WaitClose()
            Tools.Frm.WaitClose()
        End Sub

        ''' <summary>
        ''' The whole JSON update is bracketed by Before/After snapshots of the selected elements'
        ''' "BaseDiv" styles, and both property grids are refreshed afterwards so they show the
        ''' values just applied.
        ''' </summary>
        Public Sub SetJsonDataEdit(JsonData As String)
            Try
                _FrmPageEdit.AddSnapShootSelectedStyles("BaseDiv", StylesZone.EnuStyleState.None, FrmPageEdit.SnapShoot.EnuSnapShootType.Before)

                _FrmPageEdit.PageConnection.Page.SetJsonDataEdit(JsonData)

                _FrmPageEdit.AddSnapShootSelectedStyles("BaseDiv", StylesZone.EnuStyleState.None, FrmPageEdit.SnapShoot.EnuSnapShootType.After)

                FrmMain.CtlProperty.PropertyGrid.RetrieveFields()
                FrmMain.CtlStyles.CtlStylesCss.PropertyGrid.RetrieveFields()

            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Acts only when exactly one element is selected; with none or several, nothing is
        ''' updated.
        ''' </summary>
        Public Sub UpdatePageSizeAndPosition()
            If _FrmPageEdit.Selected.Elements.Count <> 1 Then Exit Sub
            Dim Element As WebElement.Elements.ElementBase = _FrmPageEdit.Selected.Elements(0)
            _FrmPageEdit.UpdateSizeAndPosition(Element)
        End Sub

        ''' <summary>
        ''' Changes the height of one XBody style zone; the Height string is handed unchanged to
        ''' SetCss, between Before/After snapshots of XBody's styles.
        ''' </summary>
        Public Sub SetXbodyTemplateHeight(ZoneName As String, Height As String)
            Try
                _FrmPageEdit.AddSnapShootStyles(_FrmPageEdit.PageConnection.Page.XBody, FrmPageEdit.SnapShoot.EnuSnapShootType.Before)

                Dim StylesZone As StylesManager.StylesZone = _FrmPageEdit.PageConnection.Page.XBody.StylesSkin.FindStylesZone(ZoneName)
                StylesZone.BaseStyles.Height.SetCss(Height)

                _FrmPageEdit.AddSnapShootStyles(_FrmPageEdit.PageConnection.Page.XBody, FrmPageEdit.SnapShoot.EnuSnapShootType.After)

            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Updates the wait text first, then renders the whole page in Editor mode; a failure
        ''' returns an empty string.
        ''' </summary>
        Public Function Render() As String
            Try
                Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0176)

                Return _FrmPageEdit.PageConnection.Page.Render(Page.EnuTypeRenderMode.Editor, True)

            Catch ex As Exception
                TrapError(ex)
                Return String.Empty
            End Try
        End Function

        ''' <summary>
        ''' Builds a two-column source view: a left &lt;pre&gt; gutter of line numbers and a right
        ''' &lt;pre&gt;&lt;code&gt; block holding the HTML-encoded render. The render mode arrives
        ''' as a Short and is cast to EnuTypeRenderMode.
        ''' </summary>
        Public Function RenderSource(TypeRenderMode As Short) As String
            Dim Content As New StringBuilder
            Dim Html As String = _FrmPageEdit.PageConnection.Page.Render(CType(TypeRenderMode, Page.EnuTypeRenderMode), True)

            'si php dans le code affiché
            Html = Web.HttpUtility.HtmlEncode(Html)

            Content.AppendLine("<div class='Left'>")
            Content.AppendLine("<pre>")
            ' Lines are counted on CRLF only. For example, an encoded render of three
            ' CRLF-separated lines produces the gutter 1, 2, 3, one per line; LF-only breaks count
            ' as a single line.
            Dim Lines As String() = Split(Html, vbCrLf)
            Dim j As Integer = 1
            For Each s In Lines
                Content.AppendLine(CStr(j))
                j += 1
            Next
            Content.AppendLine("</pre>")
            Content.AppendLine("</div>")

            Content.AppendLine("<div class='Right'>")
            Content.AppendLine("<pre><code>")
            Content.AppendLine(Html)
            Content.AppendLine("</code></pre>")
            Content.AppendLine("</div>")

            Return Content.ToString
        End Function

        ''' <summary>
        ''' An unknown ID makes FindElementByID's result null, and the resulting exception is
        ''' reported through TrapError.
        ''' </summary>
        Public Sub RaiseResizeEnd(ID As String)
            Try
                _FrmPageEdit.PageConnection.Page.FindElementByID(ID).OnResizeEnd()
            Catch ex As Exception
                TrapError(ex)
            End Try

        End Sub

        ''' <summary>
        ''' Three property names are handled at once: "SortEditStyleSkin" opens the style models
        ''' gallery, while "SortEditLock" and "SortEditUnlock" set Locked between Before/After
        ''' element snapshots and then refresh the element's HTML. Any other name opens that
        ''' property's editor through a delayed timer.
        ''' </summary>
        Public Sub OpenSortProperty(ID As String, PropertyName As String)
            Try
                If String.IsNullOrEmpty(PropertyName) Then Exit Sub
                Dim Element As ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(ID)

                Select Case PropertyName
                    Case "SortEditStyleSkin"
                        SelectRibbonPage("RPStyles")
                        Main.RibbonCore.RPStyles.GDDModels.OpenGDDModels()
                    Case "SortEditUnlock"
                        SelectRibbonPage("RPSelection")
                        _FrmPageEdit.AddPageSnapShootElement(Element, FrmPageEdit.SnapShoot.EnuSnapShootType.Before, False)
                        Element.Locked = False
                        _FrmPageEdit.AddPageSnapShootElement(Element, FrmPageEdit.SnapShoot.EnuSnapShootType.After, False)
                        _FrmPageEdit.LiveUpdateHtmlElement(Element)
                        Main.RibbonCore.RPSelection.RPGElement.StartSelect()
                    Case "SortEditLock"
                        SelectRibbonPage("RPSelection")
                        _FrmPageEdit.AddPageSnapShootElement(Element, FrmPageEdit.SnapShoot.EnuSnapShootType.Before, False)
                        Element.Locked = True
                        _FrmPageEdit.AddPageSnapShootElement(Element, FrmPageEdit.SnapShoot.EnuSnapShootType.After, False)
                        _FrmPageEdit.LiveUpdateHtmlElement(Element)
                        Main.RibbonCore.RPSelection.RPGElement.StartSelect()
                    Case Else
                        SelectRibbonPage("RPSelection")
                        Dim Timer As New TimerOpenSortProperty(Element, PropertyName)
                        AddHandler Timer.Tick, AddressOf TimerOpenSortProperty_Tick
                        Timer.Start()
                End Select


            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Stops the sender first, so each timer opens its editor once. The property is found by
        ''' name (case-insensitive), its UITypeEditor runs with this object as the editor service,
        ''' and a change is recognised only when the returned object is a different reference from
        ''' the one read.
        ''' </summary>
        Public Sub TimerOpenSortProperty_Tick(sender As Object, e As EventArgs)
            Dim TimerOpenSortProperty As TimerOpenSortProperty = DirectCast(sender, TimerOpenSortProperty)
            TimerOpenSortProperty.Stop()

            Dim ctlProperties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(TimerOpenSortProperty.Element)
            Dim ctlProperty As PropertyDescriptor = ctlProperties.Find(TimerOpenSortProperty.PropertyName, True)

            Dim propertyEditor As UITypeEditor = DirectCast(ctlProperty.GetEditor(GetType(UITypeEditor)), UITypeEditor)
            Dim valueEditorService As IServiceContainer = New ServiceContainer()

            valueEditorService.AddService(GetType(IWindowsFormsEditorService), Me)
            Dim PropertyValue As Object = ctlProperty.GetValue(TimerOpenSortProperty.Element)

            Dim newPropertyValue As Object = propertyEditor.EditValue(New Editors.ITypeDescriptorContextImpl(TimerOpenSortProperty.PropertyName, TimerOpenSortProperty.Element), valueEditorService, PropertyValue)
            If Not Object.ReferenceEquals(PropertyValue, newPropertyValue) Then
                Dim ListElementsBefore As New List(Of ElementBase)
                ' A clone of the element is taken before SetValue, so
                ' PageUpdateElementByPropertyMode receives the prior state alongside the updated
                ' element.
                ListElementsBefore.Add(Serialization.Clone(Of ElementBase)(TimerOpenSortProperty.Element))
                ctlProperty.SetValue(TimerOpenSortProperty.Element, newPropertyValue)
                Various.PageUpdateElementByPropertyMode(ListElementsBefore, TimerOpenSortProperty.Element, TimerOpenSortProperty.PropertyName)
            End If

        End Sub

        ''' <summary>
        ''' Returns the element's Editor-mode HTML; for an unknown ID it shows a critical message
        ''' containing the ID and returns an empty string.
        ''' </summary>
        Public Function RenderElement(ID As String) As String
            Try
                Dim Element As WebElement.Elements.ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(ID)
                If Element IsNot Nothing Then
                    Return Element.ToHtml(Page.EnuTypeRenderMode.Editor)
                Else
                    ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0151, ID, vbCrLf), ModMsgBox.MsgBoxType.Critique, "")
                    Return String.Empty
                End If

            Catch ex As Exception
                TrapError(ex)
                Return String.Empty
            End Try

        End Function

        ''' <summary>
        ''' Inserts the control type currently being dragged from the tools box; if no drag data is
        ''' set, nothing happens and an empty string is returned. The returned ID tells the caller
        ''' what was inserted, and an empty result means either nothing was added or the page was
        ''' fully refreshed.
        ''' </summary>
        Public Function AddElementByToolsBox(ParentID As String, TemplateName As String, Optional LineIndex As Integer = -1, Optional PosIndex As Integer = -1, Optional NewLineIndex As Integer = -1, Optional CssLeft As Integer = 0, Optional CssTop As Integer = 0) As String

            Try
                Dim CtlName As String = Common.ToolsBoxDragData
                If String.IsNullOrEmpty(CtlName) Then
                    Return String.Empty
                End If

                _FrmPageEdit.AddPageSnapShootPage(FrmPageEdit.SnapShoot.EnuSnapShootType.Before)

                Dim ID As String = _FrmPageEdit.PageConnection.Page.AddElementByType(CtlName, ParentID, TemplateName, LineIndex, PosIndex, NewLineIndex, CssLeft, CssTop)
                _FrmPageEdit.AddPageSnapShootPage(FrmPageEdit.SnapShoot.EnuSnapShootType.After)

                Dim NewElement As ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(ID)
                _FrmPageEdit.LiveUpdateStylesSkin(NewElement)
                _FrmPageEdit.LiveUpdateStyles(NewElement)
                Dim PropertyName As String = NewElement.ElementInfo.AutoOpenProperty
                ' Elements that need external or shared scripts cannot be inserted in place: the
                ' element is selected and the whole page refreshed. Any auto-open editor is parked
                ' in _AutoOpenSortProperty until EndPageLoading runs.
                If NewElement.ExternalScripts.Count > 0 Or NewElement.SharedScripts.Count > 0 Then
                    If Not String.IsNullOrEmpty(PropertyName) Then
                        _AutoOpenSortProperty = New TimerOpenSortProperty(NewElement, PropertyName)
                    End If
                    _FrmPageEdit.InternalSelectElements(ID, "BaseDiv", "", False)
                    _FrmPageEdit.RefreshPage()
                    Return String.Empty
                Else
                    ' Without scripts, the auto-open editor starts right away on its 100 ms timer,
                    ' and the new ID is returned to the caller.
                    If Not String.IsNullOrEmpty(PropertyName) Then
                        Dim Timer As New TimerOpenSortProperty(NewElement, PropertyName)
                        AddHandler Timer.Tick, AddressOf TimerOpenSortProperty_Tick
                        Timer.Start()
                    End If
                    Return ID
                End If

            Catch ex As Exception
                TrapError(ex)
                Return String.Empty
            End Try

        End Function

        Public Function DragToolsBoxIsActivated() As Boolean
            Return FrmMain.CtlToolsBox.DragToolsBoxIsActivated
        End Function

        ''' <summary>
        ''' Finds the named LocalizableHtml property by exact, case-sensitive name and stores the
        ''' HTML for the page culture. It then returns the value read back for that culture, which
        ''' is the stored form rather than the raw input.
        ''' </summary>
        Public Function UpdateTextEdit(ID As String, PropertyName As String, Html As String) As String
            Try
                _FrmPageEdit.AddPageSnapShootSelectedElements(FrmPageEdit.SnapShoot.EnuSnapShootType.Before, False)
                Dim Element As WebElement.Elements.ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(ID)

                For Each PropertyInfo As Reflection.PropertyInfo In Element.GetType.GetProperties
                    If String.Equals(PropertyInfo.Name, PropertyName) Then
                        Dim LocalizableHtml As DataType.LocalizableHtml = DirectCast(PropertyInfo.GetValue(Element, Nothing), DataType.LocalizableHtml)
                        LocalizableHtml.SetHtmlValue(Html, _FrmPageEdit.PageConnection.Page.Culture)
                        Html = LocalizableHtml.GetValue(_FrmPageEdit.PageConnection.Page.Culture)
                    End If
                Next

                _FrmPageEdit.AddPageSnapShootSelectedElements(FrmPageEdit.SnapShoot.EnuSnapShootType.After, False)

            Catch ex As Exception
                TrapError(ex, ID)
            End Try

            ' If no property matches, or an exception occurs, the incoming Html is returned as it
            ' was passed in.
            Return Html

        End Function

        ''' <summary>
        ''' Only "RPPage", "RPSelection" and "RPStyles" switch the ribbon; any other name leaves it
        ''' unchanged.
        ''' </summary>
        Public Sub SelectRibbonPage(Name As String)
            Select Case Name
                Case "RPPage"
                    FrmMain.Ribbon.SelectedPage = FrmMain.RPPage
                Case "RPSelection"
                    FrmMain.Ribbon.SelectedPage = FrmMain.RPSelection
                Case "RPStyles"
                    FrmMain.Ribbon.SelectedPage = FrmMain.RPStyles
            End Select
        End Sub

        ''' <summary>
        ''' A null IDJsArray leaves the current selection as it is, but ActivateSelectedElements
        ''' still runs, so script can reactivate the existing selection.
        ''' </summary>
        Public Sub SelectElements(IDJsArray As String, ZoneName As String, PropertyName As String, IsTextEdit As Boolean)
            Try
                If IDJsArray IsNot Nothing Then
                    Dim ArrayID() As String = DirectCast(Utils.JsonDeSerializer(IDJsArray, GetType(String())), String())
                    _FrmPageEdit.InternalSelectElements(ArrayID, ZoneName, PropertyName, IsTextEdit)
                End If

                _FrmPageEdit.ActivateSelectedElements()

            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub


        ''' <summary>
        ''' Compares IDs exactly; when no selected element matches, or an error is trapped, the
        ''' function falls through to the default value, False.
        ''' </summary>
        Private Function FindExistSelectedElementByID(ID As String) As Boolean
            Try
                For Each Element As ElementBase In _FrmPageEdit.Selected.Elements
                    If String.Equals(ID, Element.ID) Then
                        Return True
                    End If
                Next

            Catch ex As Exception
                TrapError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Called once the editor page has finished loading. A pending auto-open timer from
        ''' AddElementByToolsBox is wired and started here, and the field is cleared so a later load
        ''' does not reopen it.
        ''' </summary>
        Public Sub EndPageLoading()
            Try
                _FrmPageEdit.EndEditorLoading()
                If _AutoOpenSortProperty IsNot Nothing Then
                    AddHandler _AutoOpenSortProperty.Tick, AddressOf TimerOpenSortProperty_Tick
                    _AutoOpenSortProperty.Start()
                    _AutoOpenSortProperty = Nothing
                End If

            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub


        Public Function GetWebBrowserMajorVersion() As Integer
            Return _FrmPageEdit.WebBrowser.Version.Major

        End Function

        ''' <summary>
        ''' Shows the element context menu at the cursor; it is skipped when nothing is selected or
        ''' when the first selected element is XBody.
        ''' </summary>
        Public Sub OpenContextMenuElement()
            Try
                If _FrmPageEdit.Selected.Elements.Count < 1 Then Exit Sub
                If String.Equals(_FrmPageEdit.Selected.Elements(0).ID, "XBody") Then Exit Sub
                _FrmPageEdit.UpdateContextMenu()
                _FrmPageEdit.ContextMenuWE.Show(Cursor.Position)

            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

        Public Sub AddJsLog(Line As String)
        End Sub

        ''' <summary>
        ''' Reduces the script file path to its file name and joins four resource labels with the
        ''' file, line and message on separate lines. It then shows the error report form modally
        ''' and disposes it afterwards.
        ''' </summary>
        Public Sub RaiseError(ErrorMessage As String, FileName As String, LineNumber As Integer)
            Try
                FileName = Path.GetFileName(FileName)
                Dim Msg As New StringBuilder
                Msg.Append(My.Resources.Text.Control._0216)
                Msg.Append(vbCrLf)
                Msg.Append(My.Resources.Text.Control._0217)
                Msg.Append(FileName)
                Msg.Append(vbCrLf)
                Msg.Append(My.Resources.Text.Control._0218)
                Msg.Append(LineNumber)
                Msg.Append(vbCrLf)
                Msg.Append(My.Resources.Text.Control._0219)
                Msg.Append(ErrorMessage)
                Dim FrmError As New FrmSendError(Msg.ToString, "JS", CStr(LineNumber), FileName)
                FrmError.ShowDialog()
                FrmError.Dispose()

            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

        Public Function EditorModJSPath() As String
            Try
                Return Utils.EditorModJSPath

            Catch ex As Exception
                TrapError(ex)
                Return String.Empty
            End Try
        End Function

        Public Function EditorModCSSPath() As String
            Try
                Return Utils.EditorModCSSPath

            Catch ex As Exception
                TrapError(ex)
                Return String.Empty
            End Try
        End Function


        ''' <summary>
        ''' The three JSON arrays are positional: ID i moves with Left(i) and Top(i), which are
        ''' parsed with CInt. The Left and Top arrays must be at least as long as the ID array, and
        ''' one Before/After page snapshot pair covers the whole batch.
        ''' </summary>
        Public Sub MoveControlTemplate(IDJsArray As String, ParentID As String, TemplateName As String, LeftJsArray As String, TopJsArray As String)
            Try
                Dim ArrayID() As String = DirectCast(Utils.JsonDeSerializer(IDJsArray, GetType(String())), String())
                Dim LeftArrayID() As String = DirectCast(Utils.JsonDeSerializer(LeftJsArray, GetType(String())), String())
                Dim TopArrayID() As String = DirectCast(Utils.JsonDeSerializer(TopJsArray, GetType(String())), String())
                Dim I As Integer
                _FrmPageEdit.AddPageSnapShootPage(FrmPageEdit.SnapShoot.EnuSnapShootType.Before)
                For Each ID As String In ArrayID
                    _FrmPageEdit.PageConnection.Page.MoveControlTemplate(ID, ParentID, TemplateName, CInt(LeftArrayID(I)), CInt(TopArrayID(I)))
                    I += 1
                Next
                _FrmPageEdit.AddPageSnapShootPage(FrmPageEdit.SnapShoot.EnuSnapShootType.After)

            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' The whole ID array is moved in one page call, between a single pair of page snapshots.
        ''' </summary>
        Public Sub MoveControlToSide(IDJsArray As String, DestID As String, SideName As Page.EnuSideName)
            Try
                Dim ArrayID() As String = DirectCast(Utils.JsonDeSerializer(IDJsArray, GetType(String())), String())
                _FrmPageEdit.AddPageSnapShootPage(FrmPageEdit.SnapShoot.EnuSnapShootType.Before)
                _FrmPageEdit.PageConnection.Page.MoveControlToSide(ArrayID, DestID, SideName)
                _FrmPageEdit.AddPageSnapShootPage(FrmPageEdit.SnapShoot.EnuSnapShootType.After)

            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

    End Class

End Namespace
