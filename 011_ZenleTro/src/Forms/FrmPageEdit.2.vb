' Implements the page editor window. It renders a page model to a temporary HTML file and shows it
' in an embedded browser, either a CtlBrowser when Common.ActiveChromium is set or a Windows Forms
' WebBrowser, and keeps the model, the browser view and the main window's panels in step. The
' selection lives in Selected and is changed through InternalSelectElements and SelectElements,
' after which ActivateSelectedElements refreshes the property panels, the hidden-element bar and
' the size editors. Small edits are pushed to the page through ToJS as CSS or HTML fragments,
' while RefreshPage and UpdateEditor re-render the whole file. Undo and redo use serialized
' Before/After snapshots held in _PageSnapShoot with a cursor _PageSnapShootIndex, and the edit
' paths here record a Before snapshot, change the model, then record an After snapshot.
Imports System.ComponentModel
Imports ZenleTro.Tools.Frm
Imports ZenleTro.Tools
Imports ZenleTro.WebElement.Elements
Imports ZenleTro.Forms.Main

Namespace Forms
Partial Friend NotInheritable Class FrmPageEdit

#Region "Fonctions Inserts Additional"
    ''' <summary>
    ''' Enables and labels the lock menu item from the lock state of the selection. MyState starts
    ''' at 1, a value no Boolean converts to, so it means "not decided": a locked element converts
    ''' to -1 and an unlocked one to 0. The first element sets the state, and any later element that
    ''' differs resets it to 1 and stops the loop. An empty or mixed selection therefore disables
    ''' the item, while a uniform one picks the matching caption.
    ''' </summary>
    Friend Sub UpdateContextMenu()
        Dim MyState As Integer = 1
        For Each TmpElement As WebElement.Elements.ElementBase In Selected.Elements
            If MyState = 1 Then
                MyState = TmpElement.Locked
            Else
                If TmpElement.Locked <> MyState Then
                    MyState = 1
                    Exit For
                End If
            End If
        Next
        Select Case MyState
            Case 1
                MenuBBILock.Enabled = False
            ' Every selected element is locked, since True converts to -1.
            Case -1
                MenuBBILock.Enabled = True
                MenuBBILock.Text = My.Resources.Text.Control._0209
            ' Every selected element is unlocked.
            Case 0
                MenuBBILock.Enabled = True
                MenuBBILock.Text = My.Resources.Text.Control._0210
        End Select
    End Sub
    Private Sub MenuWEItemZindexNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuWEItemZindexNext.Click

    End Sub

    Private Sub MenuWEItemZindexBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuWEItemZindexBack.Click

    End Sub

    Private Sub MenuWEItemZindexLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuWEItemZindexLast.Click

    End Sub

    Private Sub MenuWEItemZindexFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuWEItemZindexFirst.Click

    End Sub

    ''' <summary>
    ''' Flips Locked on each selected element separately, so in a mixed selection the locked ones
    ''' unlock and the unlocked ones lock. The Before and After snapshots of the selected elements,
    ''' taken without CSS, bracket the change so that one undo restores the previous flags. The HTML
    ''' of the selection is then re-sent to the browser.
    ''' </summary>
    Private Sub MenuBBILock_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuBBILock.Click
        AddPageSnapShootSelectedElements(SnapShoot.EnuSnapShootType.Before, False)
        Dim AnySelectedElement As WebElement.Elements.ElementBase
        For Each AnySelectedElement In Selected.Elements
            If AnySelectedElement.Locked Then
                AnySelectedElement.Locked = False
            Else
                AnySelectedElement.Locked = True
            End If
        Next
        AddPageSnapShootSelectedElements(SnapShoot.EnuSnapShootType.After, False)
        LiveUpdateHtmlSelected()
    End Sub


    Private Sub MenuBBIDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuBBIDelete.Click

    End Sub

    ''' <summary>
    ''' Duplicates through the clipboard: the selection is copied and then pasted as new elements,
    ''' so the system clipboard ends up holding the duplicated elements.
    ''' </summary>
    Private Sub MenuBBIDuplicate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuBBIDuplicate.Click
        ClipboardCopy()
        ClipboardPaste()
    End Sub

#End Region

#Region "Pages Functions"

    ''' <summary>
    ''' Regenerates the CSS of every style zone of each given element and sends it to the page in
    ''' one call under the "OEBase" target. The render mode is set to Editor first, so the generated
    ''' output uses the editor mode. An empty list still makes the call, with an empty table.
    ''' </summary>
    Friend Sub LiveUpdateStyles(ByVal Elements As List(Of WebElement.Elements.ElementBase))
        PageConnection.Page.RenderMode = WebElement.Page.EnuTypeRenderMode.Editor
        Dim StylesTable As New List(Of WebElement.StylesManager.StylesJsCssBlock)
        For Each AnyElement As WebElement.Elements.ElementBase In Elements
            StylesTable.AddRange(AnyElement.StylesSkin.ToJsCss(AnyElement))
        Next
        ToJS.LiveUpdateCssClass(StylesTable, "OEBase")
    End Sub
    ''' <summary>
    ''' Limits the update to one style zone per element. -1 is passed in place of a style state,
    ''' which is the value the snapshot code in this form uses for "every state". The call assumes
    ''' each element has a zone named ZoneName.
    ''' </summary>
    Friend Sub LiveUpdateStyles(ByVal Elements As List(Of WebElement.Elements.ElementBase), ZoneName As String)
        PageConnection.Page.RenderMode = WebElement.Page.EnuTypeRenderMode.Editor
        Dim StylesTable As New List(Of WebElement.StylesManager.StylesJsCssBlock)
        For Each AnyElement As WebElement.Elements.ElementBase In Elements
            StylesTable.AddRange(AnyElement.StylesSkin.FindStylesZone(ZoneName).ToJsCss(AnyElement, -1))
        Next
        ToJS.LiveUpdateCssClass(StylesTable, "OEBase")
    End Sub
    ''' <summary>
    ''' Limits the update to one zone and one style state of each element, for example only the
    ''' Normal state of "BaseDiv".
    ''' </summary>
    Friend Sub LiveUpdateStyles(ByVal Elements As List(Of WebElement.Elements.ElementBase), ByVal ZoneName As String, ByVal StyleState As WebElement.StylesManager.StylesZone.EnuStyleState)
        PageConnection.Page.RenderMode = WebElement.Page.EnuTypeRenderMode.Editor
        Dim StylesTable As New List(Of WebElement.StylesManager.StylesJsCssBlock)
        For Each AnyElement As WebElement.Elements.ElementBase In Elements
            StylesTable.AddRange(AnyElement.StylesSkin.FindStylesZone(ZoneName).ToJsCss(AnyElement, StyleState))
        Next
        ToJS.LiveUpdateCssClass(StylesTable, "OEBase")
    End Sub
    ''' <summary>
    ''' Single-element form of the zone update. The element's zone CSS goes straight to ToJS without
    ''' a list.
    ''' </summary>
    Friend Sub LiveUpdateStyles(ByVal Element As WebElement.Elements.ElementBase, ByVal ZoneName As String)
        PageConnection.Page.RenderMode = WebElement.Page.EnuTypeRenderMode.Editor
        ToJS.LiveUpdateCssClass(Element.StylesSkin.FindStylesZone(ZoneName).ToJsCss(Element, -1), "OEBase")
    End Sub
    ''' <summary>
    ''' Single-element form covering all zones. RestaurePageSnapShoot calls it for each restored
    ''' element recorded with CSS.
    ''' </summary>
    Friend Sub LiveUpdateStyles(ByVal Element As WebElement.Elements.ElementBase)
        PageConnection.Page.RenderMode = WebElement.Page.EnuTypeRenderMode.Editor
        ToJS.LiveUpdateCssClass(Element.StylesSkin.ToJsCss(Element), "OEBase")
    End Sub
    Friend Sub LiveUpdateStyles(ByVal Element As WebElement.Elements.ElementBase, ZoneName As String, ByVal StyleState As WebElement.StylesManager.StylesZone.EnuStyleState)
        PageConnection.Page.RenderMode = WebElement.Page.EnuTypeRenderMode.Editor
        ToJS.LiveUpdateCssClass(Element.StylesSkin.FindStylesZone(ZoneName).ToJsCss(Element, StyleState), "OEBase")
    End Sub
    ''' <summary>
    ''' Re-sends the HTML of one element, or of a list, after setting the render mode to Editor.
    ''' RestaurePageSnapShoot uses the list form with only the elements it actually replaced.
    ''' </summary>
    Friend Sub LiveUpdateHtmlElement(ByVal Element As WebElement.Elements.ElementBase)
        PageConnection.Page.RenderMode = WebElement.Page.EnuTypeRenderMode.Editor
        ToJS.LiveUpdateHtmlElement(Element)
    End Sub
    Friend Sub LiveUpdateHtmlElement(ByVal Elements As List(Of WebElement.Elements.ElementBase))
        PageConnection.Page.RenderMode = WebElement.Page.EnuTypeRenderMode.Editor
        ToJS.LiveUpdateHtmlElement(Elements)
    End Sub
    ''' <summary>
    ''' Pushes the CSS of the element's skin model under the "OEBaseSkin" target, rendered against
    ''' the whole page. An element without a skin model leaves the browser as it is.
    ''' </summary>
    Friend Sub LiveUpdateStylesSkin(ByVal Element As WebElement.Elements.ElementBase)
        PageConnection.Page.RenderMode = WebElement.Page.EnuTypeRenderMode.Editor
        Dim StylesSkinModel As WebElement.StylesManager.StylesSkinModel = Element.StylesSkin.StylesSkinModel
        If StylesSkinModel Is Nothing Then Exit Sub
        ToJS.LiveUpdateCssClass(StylesSkinModel.ToJsCss(PageConnection.Page), "OEBaseSkin")
    End Sub
    ''' <summary>
    ''' Variant that takes the skin model directly instead of reading it from an element.
    ''' </summary>
    Friend Sub LiveUpdateStylesSkin(ByVal StylesSkinModel As WebElement.StylesManager.StylesSkinModel)
        PageConnection.Page.RenderMode = WebElement.Page.EnuTypeRenderMode.Editor
        ToJS.LiveUpdateCssClass(StylesSkinModel.ToJsCss(PageConnection.Page), "OEBaseSkin")
    End Sub
    ''' <summary>
    ''' Shortcuts that apply the live updates to the current selection.
    ''' </summary>
    Friend Sub LiveUpdateStylesSelected(ByVal ZoneName As String, ByVal StyleState As WebElement.StylesManager.StylesZone.EnuStyleState)
        LiveUpdateStyles(Selected.Elements, ZoneName, StyleState)
    End Sub
    Friend Sub LiveUpdateStylesSelected()
        LiveUpdateStyles(Selected.Elements)
    End Sub
    ''' <summary>
    ''' Re-sends the selection's HTML. Unlike the other live updates, it calls ToJS directly and
    ''' leaves RenderMode as it is.
    ''' </summary>
    Friend Sub LiveUpdateHtmlSelected()
        ToJS.LiveUpdateHtmlElement(Selected.Elements)
    End Sub


    ''' <summary>
    ''' Rebuilds Selected from element IDs without touching the browser or the panels. The style
    ''' state returns to Normal, and the element list is cleared before the IDs are resolved against
    ''' the page.
    ''' </summary>
    Friend Sub InternalSelectElements(ByVal IDArray() As String, ByVal ZoneName As String, ByVal PropertyName As String, ByVal IsTextEdit As Boolean)
        Selected.StyleState = WebElement.StylesManager.StylesZone.EnuStyleState.Normal
        ' An empty or null zone keeps the zone of the previous selection.
        If Not String.IsNullOrEmpty(ZoneName) Then Selected.ZoneName = ZoneName
        Selected.IsTextEdit = IsTextEdit
        Selected.PropertyName = PropertyName
        Selected.Elements.Clear()
        If IDArray.Length > 0 Then
            Dim AnyElement As WebElement.Elements.ElementBase
            For Each AnyID As String In IDArray
                AnyElement = PageConnection.Page.FindElementByID(AnyID)
                ' IDs that no longer exist on the page are skipped, and an ID given twice is added
                ' only once.
                If AnyElement Is Nothing Then Continue For
                If Not Selected.Elements.Contains(AnyElement) Then Selected.Elements.Add(AnyElement)
                ' If any selected element lacks the current zone, the whole selection falls back
                ' to "BaseDiv". For example, a zone present on the first element but missing on
                ' the second ends as "BaseDiv" once the second is added.
                If AnyElement.StylesSkin.FindStylesZone(Selected.ZoneName) Is Nothing Then Selected.ZoneName = "BaseDiv"
            Next
        End If
    End Sub
    Friend Sub InternalSelectElements(ByVal ID As String, ByVal ZoneName As String, ByVal PropertyName As String, ByVal TextEdit As Boolean)
        ' Wraps a single ID in a one-item array.
        InternalSelectElements(New String() {ID}, ZoneName, PropertyName, TextEdit)
    End Sub
    ''' <summary>
    ''' Entry point for changing the selection. It updates the model first, then marks the same IDs
    ''' in the browser, then refreshes the panels; this order matters because
    ''' ActivateSelectedElements reads Selected. ToJS receives the ZoneName argument as given, not
    ''' the possibly adjusted Selected.ZoneName.
    ''' </summary>
    Friend Sub SelectElements(ByVal IDArray() As String, Optional ByVal ZoneName As String = "")
        InternalSelectElements(IDArray, ZoneName, "", False)
        ToJS.UpdateSelectedByID(IDArray, ZoneName)
        ActivateSelectedElements()
    End Sub
    ''' <summary>
    ''' Passes an empty array, so the model's list is cleared, the browser is told that no IDs are
    ''' selected and the panels reset. The zone is kept because an empty zone is ignored.
    ''' </summary>
    Friend Sub SelectClearAll()
        SelectElements(New String() {}, "")
    End Sub

    Friend Sub SelectElements(ByVal ID As String, Optional ByVal ZoneName As String = "")
        SelectElements(New String() {ID}, ZoneName)
    End Sub

    ''' <summary>
    ''' Refreshes everything bound to the selection: the main window's panels, the pressed state of
    ''' the hidden-element buttons and the size and position editors. It then gives focus back to
    ''' the main window and activates the selected zone in the page.
    ''' </summary>
    Friend Sub ActivateSelectedElements()
        FrmMain.LoadRP()
        HiddenElementCheckSelected()
        ActivateSizeAndPosition()
        FrmMain.Focus()
        ToJS.ActiveSelected(Selected.ZoneName)
    End Sub


    ''' <summary>
    ''' Creates the JS bridges before InitializeComponent, then builds the browser in code. It is a
    ''' CtlBrowser when Common.ActiveChromium is set. Otherwise it is a Windows Forms WebBrowser
    ''' with new windows blocked, script errors hidden, its own shortcuts off and navigation
    ''' disabled, so that key handling goes through WebBrowser_PreviewKeyDown.
    ''' </summary>
    Friend Sub New(ByVal PageConn As WebElement.PageConn, ByVal OpenAsync As Boolean)
        _ToJS = New PageEditToJs(Me)
        _FromJS = New PageEditFromJs(Me)

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()
        _PageConnection = PageConn
        _OpenAsync = OpenAsync
        ' Ajoutez toute initialisation après l'appel InitializeComponent().
        AddHandler Me.Activated, AddressOf FrmBrilavikWebEdit_Activated
        If Common.ActiveChromium Then
            WebBrowser = New CtlBrowser(True)
            WebBrowser.ShortcutsEnabled = False
        Else
            WebBrowser = New System.Windows.Forms.WebBrowser
            AddHandler CType(WebBrowser, System.Windows.Forms.WebBrowser).NewWindow, AddressOf WebBrowser_NewWindow
            AddHandler CType(WebBrowser, System.Windows.Forms.WebBrowser).PreviewKeyDown, AddressOf WebBrowser_PreviewKeyDown
            WebBrowser.ScriptErrorsSuppressed = True
            WebBrowser.WebBrowserShortcutsEnabled = False
            WebBrowser.AllowNavigation = False
        End If
        ' These settings are applied late-bound through the Object-typed field, so both browser
        ' types must expose these members.
        WebBrowser.IsWebBrowserContextMenuEnabled = False
        WebBrowser.Dock = DockStyle.Fill
        ' FromJS is the object that scripts in the loaded page can call back into.
        WebBrowser.ObjectForScripting = _FromJS
        Me.Controls.Add(WebBrowser)

        ' A second, hidden Windows Forms browser for the source view. It shares FromJS, but only
        ' ShowSource adds it to Controls.
        WebBrowserSource = New System.Windows.Forms.WebBrowser
        WebBrowserSource.ObjectForScripting = _FromJS
        WebBrowserSource.Visible = False
        WebBrowserSource.Dock = DockStyle.Fill
        WebBrowserSource.ScriptErrorsSuppressed = True
        BBISource.Caption = My.Resources.Text.Control._0250

    End Sub

    ''' <summary>
    ''' Once set, FormClosing lets the close go through and Activated does nothing.
    ''' </summary>
    Friend Property IsClosing As Boolean

    ''' <summary>
    ''' Temporary file the page is rendered to for editing, built as "HTMLEdit_" plus the page
    ''' Serial plus ".htm" in the temp folder, with "/" as the separator.
    ''' </summary>
    Private ReadOnly Property EditorPath() As String
        Get
            Return Path.CombinePath(CStr(Path.GetTempDirectory), "HTMLEdit_" & PageConnection.Page.Serial & ".htm", "/"c)
        End Get
    End Property
    ''' <summary>
    ''' Set to False by UpdateEditor and to True by EndEditorLoading, so it stays False while a
    ''' render is loading.
    ''' </summary>
    Friend Property EditorIsReady() As Boolean


    ''' <summary>
    ''' Set by the first Activated event. A later activation is what starts a deferred render for a
    ''' page opened with OpenAsync.
    ''' </summary>
    Friend ReadOnly Property IsLoaded As Boolean
    Friend Property FromJS As PageEditFromJs
    Friend Property Selected As New SelectedInfos
    Friend ReadOnly Property PageConnection As WebElement.PageConn
        Get
            Return _PageConnection
        End Get
    End Property
    Friend ReadOnly Property DataPagePath As String
        Get
            Return _PageConnection.DataPagePath
        End Get

    End Property
    Friend Property ToJS As PageEditToJs
    ''' <summary>
    ''' Current zoom percent. It starts at 100 and is changed by SetZoom, only within 50 to 200.
    ''' </summary>
    Friend ReadOnly Property ZoomValue() As Integer = 100

    Friend ReadOnly Property Rights() As WebSite.Users.Rights
        Get
            Return _PageConnection.Rights
        End Get
    End Property
    ''' <summary>
    ''' The setter updates the caption only when the flag actually changes, adding or removing the "
    ''' *" marker through CreateFormText.
    ''' </summary>
    Friend Property PageUpdated() As Boolean
        Set(ByVal value As Boolean)
            If value <> _PageUpdated Then
                _PageUpdated = value
                Me.Text = CreateFormText(value)
            End If
        End Set
        Get
            Return _PageUpdated
        End Get
    End Property
    ''' <summary>
    ''' True while the first render is still deferred to a later activation. It is cleared once
    ''' StartPageRender has run.
    ''' </summary>
    Private _OpenAsync As Boolean
    ''' <summary>
    ''' Lazily built list of template paths this page must not use as its own template. For a page
    ''' that is not a template it stays empty. For a template it holds the template itself plus
    ''' every template whose template chain leads back to it, because choosing one of those would
    ''' form a loop. UpdateForbiddenTemplatePathList rebuilds it.
    ''' </summary>
    Friend ReadOnly Property ForbiddenTemplatePathList As List(Of String)
        Get
            If _ForbiddenTemplatePathList Is Nothing Then
                _ForbiddenTemplatePathList = New List(Of String)
                If Tools.File.IsTemplate(DataPagePath) Then
                    ForbiddenTemplatePathSearch()
                End If
            End If

            Return _ForbiddenTemplatePathList
        End Get
    End Property
    ''' <summary>
    ''' Undo history of serialized Before/After states. _PageSnapShootIndex equals Count right after
    ''' a recording and points at the restored entry after an undo or redo. _MaxSnapShoot caps the
    ''' list at 50 entries by dropping the oldest.
    ''' </summary>
    Private _PageSnapShoot As New List(Of SnapShoot)
    Private _PageSnapShootIndex As Integer
    Private _MaxSnapShoot As Integer = 50


    Private Sub FrmPageEdit_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Writes the field rather than the property, because the setter skips the caption when the
        ' value is unchanged; the caption is therefore set explicitly on the next line.
        _PageUpdated = False
        Me.Text = CreateFormText(False)
        ' Fills the connection speed menu used by UpdateBarInfos.
        LoadPageTimeSpeed()
    End Sub

    ''' <summary>
    ''' Tears the editor down in a fixed order: unhook events, stop and dispose both browsers,
    ''' dispose every snapshot and the page objects, clear the fields, detach from the main window,
    ''' then force a garbage collection. After it runs, members that read PageConnection, Selected
    ''' or WebBrowser can no longer be used.
    ''' </summary>
    Friend Sub InternalDispose()

        RemoveHandler Me.Activated, AddressOf FrmBrilavikWebEdit_Activated
        If WebBrowser IsNot Nothing Then
            ' Only the Windows Forms browser had extra handlers attached in the constructor, so
            ' only it has them removed.
            If TypeOf WebBrowser Is System.Windows.Forms.WebBrowser Then
                WebBrowser.Stop()
                RemoveHandler CType(WebBrowser, System.Windows.Forms.WebBrowser).NewWindow, AddressOf WebBrowser_NewWindow
                RemoveHandler CType(WebBrowser, System.Windows.Forms.WebBrowser).PreviewKeyDown, AddressOf WebBrowser_PreviewKeyDown
            End If
            Me.Controls.Remove(WebBrowser)
            WebBrowser.Dispose()
        End If
        If WebBrowserSource IsNot Nothing Then
            WebBrowserSource.Stop()
            Me.Controls.Remove(WebBrowserSource)
            WebBrowserSource.Dispose()
        End If
        WebBrowser = Nothing
        WebBrowserSource = Nothing
        If _PageSnapShoot IsNot Nothing Then
            For Each AnySnapShoot As SnapShoot In _PageSnapShoot
                AnySnapShoot.Dispose()
            Next
            _PageSnapShoot.Clear()
        End If

        If _OldPage IsNot Nothing Then
            _OldPage.Dispose()
        End If
        If _PageConnection IsNot Nothing Then
            _PageConnection.Dispose()
        End If
        If _Selected IsNot Nothing Then
            _Selected.Dispose()
        End If
        _OldPage = Nothing
        _PageConnection = Nothing
        _Selected = Nothing
        _ZoomValue = Nothing
        _PageSnapShoot = Nothing
        _PageSnapShootIndex = Nothing
        _MaxSnapShoot = Nothing
        _PageUpdated = Nothing
        _ForbiddenTemplatePathList = Nothing
        _ToJS = Nothing
        _FromJS = Nothing
        _EditorIsReady = Nothing
        _OpenAsync = Nothing
        _IsLoaded = Nothing

        FrmMain.Controls.Remove(Me)

        GC.Collect()
    End Sub
    ''' <summary>
    ''' Cancels every close unless IsClosing is already set. A close started by the user is handed
    ''' to the page-edit close action instead, and a close for any other reason is refused.
    ''' </summary>
    Private Sub FrmBrilavikWebEdit_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        If _IsClosing Then Exit Sub
        If e.CloseReason = CloseReason.UserClosing Then
            WebSite.UIAction.PageEdit.Close(Me)
        End If
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Makes this form the current editor and brings the shared panels up to date. On the first
    ''' activation _IsLoaded is still False, so a page opened with OpenAsync is rendered on a later
    ''' activation that finds no URL loaded. Once a URL exists, the selection, undo buttons, site
    ''' map focus and info bar are refreshed.
    ''' </summary>
    Private Sub FrmBrilavikWebEdit_Activated(ByVal sender As Object, ByVal e As EventArgs)
        If WebBrowser Is Nothing Then Exit Sub
        If _IsClosing Then Exit Sub
        BaseForm.CurrentFrmPageEdit = Me
        If _IsLoaded Then
            If _OpenAsync Then
                If WebBrowser.Url Is Nothing Then
                    StartPageRender()
                    _OpenAsync = False
                End If
            End If
        End If
        _IsLoaded = True
        If WebBrowser.Url IsNot Nothing Then
            ActivateSelectedElements()
            UpdateBBISnapShootState()

            FrmMain.CtldXSiteMap.AssignmentFocusNode(DataPagePath)
            UpdateBarInfos()
        End If
    End Sub

    ''' <summary>
    ''' Writes the title into the page model only; nothing is sent to the browser here.
    ''' </summary>
    Friend Sub SetTitlePage(ByVal title As String)
        _PageConnection.Page.Title.SetValue(title, Nothing)
    End Sub

    ''' <summary>
    ''' Updates the page's template link, then calls ReInitialize so the page is rebuilt with the
    ''' new link in place. Nothing is sent to the browser here.
    ''' </summary>
    Friend Sub SetTemplatePath(ByVal templatePath As String)
        _PageConnection.Page.PageTemplateLink.UpdateLink(WebElement.LinksManager.Link.EnuLinkType.PageTemplate, templatePath, Nothing)
        _PageConnection.Page.ReInitialize()
    End Sub
    ''' <summary>
    ''' Builds a JPG thumbnail named after the page serial under Common\Thumbnail in the local root.
    ''' The editor file is first copied to a ".tmpcapture.htm" sibling, so a later render of
    ''' EditorPath cannot change the file while the capture runs. For example, "HTMLEdit_7.htm"
    ''' becomes "HTMLEdit_7.tmpcapture.htm".
    ''' </summary>
    Private Sub CreatePageThumbnail()

        Dim NewThumbnailPath As String = Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, "Common\Thumbnail\" & PageConnection.Page.Serial & ".jpg", "/"c)
        Dim MyEditorPath As String = EditorPath
        Dim MyEditorPathCapture As String = IO.Path.ChangeExtension(MyEditorPath, ".tmpcapture.htm")
        OEIO.File.Copy(MyEditorPath, MyEditorPathCapture, True, False, False)
        ' Any previous thumbnail is removed before the new capture starts.
        OEIO.File.Delete(NewThumbnailPath, False, False)
        ' Starts a hidden screenshot executable from the startup folder, with both paths quoted,
        ' and does not wait for it. A failure to start is swallowed and leaves no thumbnail.
        Using TheProcess As New Process
            Try
                With TheProcess.StartInfo
                    .WindowStyle = ProcessWindowStyle.Hidden
                    .FileName = Application.StartupPath & "\WebScreenshot.exe"
                    .Arguments = """" & MyEditorPathCapture & """" & " " & """" & NewThumbnailPath & """"
                End With
                TheProcess.Start()
            Catch ex As Exception
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Reopens the stored version of the page in a separate connection and rewrites its HTML files,
    ''' so the written HTML matches the stored data rather than the unsaved edits. A page not
    ''' present in the working system exits early.
    ''' </summary>
    Friend Sub RestaureOldHTLM()
        If Not Common.GlobalConfiguration.WorkingSystem.PageExist(DataPagePath) Then Exit Sub
        Dim OldPageConn As New WebElement.PageConn
        OldPageConn.OpenDataPage(DataPagePath, PageConnection.Rights, False)
        OldPageConn.Page.WriteHtmlFiles(True)
        OldPageConn.Dispose()
    End Sub


    ''' <summary>
    ''' Visualisation de la page
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub UpdateEditor()
        ' Renders the full page to EditorPath in editor mode, then loads it: Navigate on the first
        ' load, and Refresh afterwards because the file path stays the same. EditorIsReady stays
        ' False and the loading indicator shows until EndEditorLoading runs.
        ShowLoading()
        EditorIsReady = False
        PageConnection.Page.RenderToFile(EditorPath, WebElement.Page.EnuTypeRenderMode.Editor, True)
        If WebBrowser.Url Is Nothing Then
            WebBrowser.Navigate("file:///" & EditorPath)
        Else
            WebBrowser.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Saves any text being edited in the page back to the model before re-rendering, since the
    ''' render reads the model. The info bar is then updated with ForceUpdate False.
    ''' </summary>
    Friend Sub RefreshPage()
        ToJS.SaveTextEdit()
        UpdateEditor()
        UpdateBarInfos(False)
    End Sub
    Friend Sub BeforeSave()
        ' Flushes in-page text editing to the model so that the save includes it.
        ToJS.SaveTextEdit()

    End Sub
    ''' <summary>
    ''' After a save, the modified flag is cleared, the page is re-rendered and a thumbnail is
    ''' captured. UpdateEditor writes EditorPath before navigating, so the copy that
    ''' CreatePageThumbnail takes already holds the saved page.
    ''' </summary>
    Friend Sub AfterSave()

        PageUpdated = False
        RefreshPage()
        CreatePageThumbnail()
    End Sub
    ''' <summary>
    ''' While text is being edited, the browser copies the selected text. Otherwise a deep clone of
    ''' the selected elements goes on the clipboard under the custom "OElements" format, so later
    ''' edits to the page do not change what will be pasted.
    ''' </summary>
    Friend Sub ClipboardCopy()
        If ToJS.TextEditIsActivated Then
            WebBrowser.Document.ExecCommand("Copy", False, Nothing)
        Else
            Dim NewDataObject As New DataObject
            NewDataObject.SetData("OElements", Serialization.Clone(Selected.Elements))
            Clipboard.SetDataObject(NewDataObject)
        End If

    End Sub

    ''' <summary>
    ''' Element cut is a copy followed by a delete with no confirmation prompt. Text cut goes
    ''' through the browser and then saves the edited text.
    ''' </summary>
    Friend Sub ClipboardCut()
        If ToJS.TextEditIsActivated Then
            WebBrowser.Document.ExecCommand("Cut", False, Nothing)
            BaseForm.CurrentFrmPageEdit.ToJS.SaveTextEdit()
        Else
            ClipboardCopy()
            DeleteSelectedElement(False)
        End If

    End Sub
    ''' <summary>
    ''' While text is being edited, the text is pasted through the page script. Otherwise only data
    ''' in the "OElements" format is used and anything else is ignored. The whole page is
    ''' snapshotted before and after, so a single undo removes every pasted element.
    ''' </summary>
    Friend Sub ClipboardPaste()
        If ToJS.TextEditIsActivated Then
            ToJS.ExecJs("WEEdTextEdit.Paste()")
            BaseForm.CurrentFrmPageEdit.ToJS.SaveTextEdit()
            Exit Sub
        End If
        Dim NewDataObject As IDataObject = Clipboard.GetDataObject()

        If NewDataObject.GetDataPresent("OElements") Then
            AddPageSnapShootPage(SnapShoot.EnuSnapShootType.Before)
            Dim ElementsList As List(Of WebElement.Elements.ElementBase) = NewDataObject.GetData("OElements")
            For Each AnElement As WebElement.Elements.ElementBase In ElementsList
                ' The body element is skipped, so it is never pasted into itself.
                If CStr(AnElement.ID) = "XBody" Then Continue For
                ' Each pasted element is re-parented to the body's "Content" template, whatever
                ' its origin.
                AnElement.ParentID = "XBody"
                AnElement.TemplateName = "Content"
                Dim Decal As Integer
                ' An element whose ID already exists on the page is placed 5 units right and down,
                ' so the copy does not sit exactly on the original; for example left 120, top 40
                ' becomes 125, 45.
                If PageConnection.Page.FindElementByID(AnElement.ID) IsNot Nothing Then
                    Decal = 5
                End If
                PageConnection.Page.AddElement(AnElement, -1, -1, -1, AnElement.StylesSkin.BaseDiv.BaseStyles.Left.GetNumber + Decal, AnElement.StylesSkin.BaseDiv.BaseStyles.Top.GetNumber + Decal, True)
            Next
            AddPageSnapShootPage(SnapShoot.EnuSnapShootType.After)
            ' The pasted list becomes the selection before the refresh draws it.
            Selected.Elements = ElementsList
            RefreshPage()
        End If
    End Sub

#End Region

#Region "Hiddens Functions"

    ''' <summary>
    ''' Rebuilds the hidden-element bar from the body's "Hidden" template. The bar is hidden when
    ''' that template is empty; otherwise it is cleared and given one dropdown button per element.
    ''' The method exits when no page is loaded.
    ''' </summary>
    Friend Sub HiddenElementLoad()
        If PageConnection.Page Is Nothing Then Exit Sub
        Dim HiddenElements As List(Of WebElement.Elements.ElementBase) = PageConnection.Page.XBody.Templates("Hidden").Elements
        If HiddenElements.Count = 0 Then
            Bar2.Visible = False
            Exit Sub
        End If
        Bar2.Visible = True
        Bar2.ItemLinks.Clear()
        For Each AnElement As WebElement.Elements.ElementBase In HiddenElements
            Bar2.AddItem(NewHiddenElement(AnElement))
        Next
    End Sub

    ''' <summary>
    ''' Builds the button for one hidden element, with its caption, toolbox icon and tooltip from
    ''' the element info and the element ID in Tag. Its dropdown lists one item per sortable
    ''' property, each tagged with a two-item array {element ID, property name}, followed by
    ''' Duplicate and Delete entries. Opening the dropdown selects the element, and the Duplicate
    ''' and Delete handlers then act on it through Selected.
    ''' </summary>
    Private Function NewHiddenElement(ByVal Element As WebElement.Elements.ElementBase) As BarCheckAndDropDownButton
        Dim NewPopupMenu As New DevExpress.XtraBars.PopupMenu
        NewPopupMenu.Manager = BarManager1
        Dim BBI101 As New BarCheckAndDropDownButton

        BBI101.Caption = Element.Name
        ' The icon is cloned so the button holds its own image instead of sharing the element
        ' info's image.
        BBI101.Glyph = CType(Element.ElementInfo.ToolBoxIco.Clone(), Image)
        BBI101.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        BBI101.Tag = Element.ID
        BBI101.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        BBI101.DropDownControl = NewPopupMenu
        CreateToolTip(BBI101, Element.ElementInfo.ToolBoxCaption, Element.ElementInfo.ToolBoxDescription)
        Dim ImagePath As String
        Dim NewBBI As DevExpress.XtraBars.BarButtonItem
        For Each AnySortProperty As WebElement.Elements.SortProperty In Element.ElementInfo.SortPropertyList
            ImagePath = Path.CombinePath(Path.GetStructurePath(Enu.StructureType.Application, "", ""), "HTMLEdit\css\images\menu\" & AnySortProperty.ImageName, "/"c)
            NewBBI = New DevExpress.XtraBars.BarButtonItem
            NewBBI.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Default
            ' A menu image is used only when its file exists in the application's menu image
            ' folder.
            If IO.File.Exists(ImagePath) Then NewBBI.Glyph = New Bitmap(ImagePath)
            NewBBI.Caption = AnySortProperty.Name
            NewBBI.Tag = New String() {CStr(BBI101.Tag), AnySortProperty.PropertyName}
            NewPopupMenu.AddItem(NewBBI)
            AddHandler NewBBI.ItemClick, AddressOf HiddenElementMenuButtonItemClick
        Next
        Dim BBI102 As New DevExpress.XtraBars.BarButtonItem
        BBI102.Glyph = ImageList1.Images(1)
        BBI102.Caption = My.Resources.Text.Control._0211
        ' BeginGroup draws a separator between the property items and the Duplicate/Delete items.
        NewPopupMenu.AddItem(BBI102).BeginGroup = True
        AddHandler BBI102.ItemClick, AddressOf HiddenElementBBIDuplicateItemClick
        Dim BBI103 As New DevExpress.XtraBars.BarButtonItem
        BBI103.Glyph = ImageList1.Images(0)
        BBI103.Caption = My.Resources.Text.Control._0212
        NewPopupMenu.AddItem(BBI103)
        AddHandler BBI103.ItemClick, AddressOf HiddenElementBBIDeleteItemClick
        AddHandler BBI101.ItemClick, AddressOf HiddenElementClick
        AddHandler BBI101.ItemDoubleClick, AddressOf HiddenElementDoubleClick
        AddHandler BBI101.DropDownControl.Popup, AddressOf HiddenElementDropDownControlPopup
        AddHandler BBI101.DownChanged, AddressOf HiddenElementDownChanged

        Return BBI101
    End Function

    ''' <summary>
    ''' Relies on the element having been selected when the dropdown opened.
    ''' </summary>
    Private Sub HiddenElementBBIDuplicateItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ClipboardCopy()
        ClipboardPaste()
    End Sub
    ''' <summary>
    ''' Deletes the current selection after a confirmation prompt.
    ''' </summary>
    Private Sub HiddenElementBBIDeleteItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        DeleteSelectedElement(True)
    End Sub
    ''' <summary>
    ''' Mirrors the pressed state of a hidden-element button into the page, selecting or unselecting
    ''' the element whose ID is stored in the button's Tag.
    ''' </summary>
    Private Sub HiddenElementDownChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim ActiveHiddenDropDownButton As BarCheckAndDropDownButton = sender
        If ActiveHiddenDropDownButton.Down Then
            ToJS.HiddenElementTriggerSelect(ActiveHiddenDropDownButton.Tag.ToString)
        Else
            ToJS.HiddenElementTriggerUnSelect(ActiveHiddenDropDownButton.Tag.ToString)
        End If
    End Sub
    ''' <summary>
    ''' Opening the dropdown selects its element, so the menu's actions apply to that element.
    ''' </summary>
    Private Sub HiddenElementDropDownControlPopup(ByVal sender As Object, ByVal e As EventArgs)
        Dim ActiveHiddenPopupMenu As DevExpress.XtraBars.PopupMenu = sender
        Dim ActiveHiddenDropDownButton As BarCheckAndDropDownButton = ActiveHiddenPopupMenu.Activator.item
        HiddenElementSelect(ActiveHiddenDropDownButton)
    End Sub
    ''' <summary>
    ''' The Tag holds {element ID, property name}. The property editor opens before the element is
    ''' selected.
    ''' </summary>
    Private Sub HiddenElementMenuButtonItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim ObjectArray() As Object = e.Item.Tag
        FromJS.OpenSortProperty(ObjectArray(0), ObjectArray(1))
        SelectElements(ObjectArray(0).ToString)
    End Sub
    Private Sub HiddenElementSelect(ByVal DropDownButton As BarCheckAndDropDownButton)
        SelectElements(DropDownButton.Tag.ToString)
    End Sub
    Private Sub HiddenElementClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        HiddenElementSelect(e.Item)
    End Sub
    Private Sub HiddenElementDoubleClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        HiddenElementSelect(e.Item)
    End Sub

    ''' <summary>
    ''' Sets the pressed state of every hidden-element button from the selection. Each button's
    ''' state is written once per selected element, so the last element in Selected.Elements decides
    ''' it. With one selected element only its button ends up pressed, and with none the buttons
    ''' keep their current state.
    ''' </summary>
    Friend Sub HiddenElementCheckSelected()

        For Each AnyItemLinks As DevExpress.XtraBars.BarItemLink In Bar2.ItemLinks
            For Each AnyElement As WebElement.Elements.ElementBase In Selected.Elements
                If Equals(AnyItemLinks.Item.Tag, AnyElement.ID) Then
                    CType(AnyItemLinks.Item, DevExpress.XtraBars.BarButtonItem).Down = True
                Else
                    CType(AnyItemLinks.Item, DevExpress.XtraBars.BarButtonItem).Down = False
                End If
            Next
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Affichage du symbole de chargement
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ShowLoading()
        WaitOpen(My.Resources.Text.Wait._0172, WaitIconType.Loading, True)
    End Sub

    ''' <summary>
    ''' Masquage du symbole de chargement
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub HideLoading()
        WaitClose()
    End Sub

    ''' <summary>
    ''' This and GetCtlStyles return the main window's panels, or Nothing when this form has no MDI
    ''' parent.
    ''' </summary>
    Private Function GetCtlProperty() As Controls.CtlProperty
        If MdiParent Is Nothing Then Return Nothing
        Return CType(Me.MdiParent, Main.FrmMain).CtlProperty
    End Function

    Private Function GetCtlStyles() As Controls.CtlStyles
        If MdiParent Is Nothing Then Return Nothing
        Return CType(Me.MdiParent, Main.FrmMain).CtlStyles
    End Function




#Region "Element Actions Functions"



    ''' <summary>
    ''' Deletes the selection after filtering out locked elements and the body; while text is being
    ''' edited, it deletes the selected text instead. With Alert set, the user confirms against a
    ''' list of element names, one per line. The whole page is snapshotted before and after, so undo
    ''' restores every removed element, and the body is selected afterwards.
    ''' </summary>
    Friend Sub DeleteSelectedElement(ByVal Alert As Boolean)

        If ToJS.TextEditIsActivated Then
            ToJS.DeleteSelectedText(46)
            Exit Sub
        End If

        Dim My_Line As String = Constants.vbCrLf
        Dim TempElementsList As New List(Of WebElement.Elements.ElementBase)
        For Each AnySelectedElement As WebElement.Elements.ElementBase In Selected.Elements
            If Not AnySelectedElement.Locked And Not AnySelectedElement.ID.Equals("XBody") Then
                TempElementsList.Add(AnySelectedElement)
            End If
        Next
        ' When nothing deletable is left, there is no prompt and no snapshot.
        If TempElementsList.Count = 0 Then Exit Sub
        For Each AnySelectedElement As WebElement.Elements.ElementBase In TempElementsList
            My_Line = My_Line & Constants.vbCrLf & AnySelectedElement.Name
        Next
        Dim MyNote As String
        ' The question text is singular or plural depending on the count.
        If TempElementsList.Count > 1 Then
            MyNote = My.Resources.Text.Question._0022
        Else
            MyNote = My.Resources.Text.Question._0023
        End If
        If Alert Then
            ' Any answer other than Yes leaves the page untouched.
            Dim myMessage As DialogResult = Modules.ModMsgBox.OEMsgBox(MyNote & My_Line, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "")
            If myMessage <> System.Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If
        AddPageSnapShootPage(SnapShoot.EnuSnapShootType.Before)
        For Each AnySelectedElement As WebElement.Elements.ElementBase In TempElementsList
            ' OnDelete lets an element refuse deletion; a refused element stays on the page.
            If Not AnySelectedElement.OnDelete Then Continue For
            ' Visible elements are removed from the browser's DOM first and then from the model,
            ' so no re-render is needed. Hidden elements exist only in the bar, which is rebuilt.
            ' Elements of any other type are left in place.
            Select Case AnySelectedElement.ElementType
                Case WebElement.Elements.ElementBase.EnuElementType.PageEdit
                    ToJS.LiveUpdateDeleteElement(AnySelectedElement)
                    PageConnection.Page.DeleteElementByID(AnySelectedElement.ID)
                Case WebElement.Elements.ElementBase.EnuElementType.HiddenEdit
                    PageConnection.Page.DeleteElementByID(AnySelectedElement.ID)
                    HiddenElementLoad()
            End Select

        Next

        AddPageSnapShootPage(SnapShoot.EnuSnapShootType.After)
        ' Clearing first means SelectElements starts from an empty list.
        Selected.Elements.Clear()
        SelectElements("XBody")
    End Sub

    ''' <summary>
    ''' Applies optical zoom through the browser's ActiveX instance, late-bound, for values from 50
    ''' to 200 inclusive. Values outside that range are ignored, so Ctrl+Add at 200 does nothing.
    ''' The value is stored before ToJS.SetZoom runs, which takes no argument.
    ''' </summary>
    Friend Sub SetZoom(ByVal ZoomValue As Integer)
        If ZoomValue < 50 Or ZoomValue > 200 Then Exit Sub
        Dim ComObject As Object = WebBrowser.ActiveXInstance
        ComObject.ExecWB(Exec.OLECMDID_OPTICAL_ZOOM, ExecOpt.OLECMDEXECOPT_DONTPROMPTUSER, ZoomValue, IntPtr.Zero)
        _ZoomValue = ZoomValue
        ToJS.SetZoom()
    End Sub

#End Region

#Region "Controles HTMLEditors ( Chrome v8 )"

#Region "Composants"

    ''' <summary>
    ''' Source view browser. It is created in the constructor but sits in Controls only while the
    ''' source is shown.
    ''' </summary>
    Private WebBrowserSource As System.Windows.Forms.WebBrowser
    ''' <summary>
    ''' Typed as Object because it holds either a CtlBrowser or a Windows Forms WebBrowser; all of
    ''' its members are called late-bound.
    ''' </summary>
    Friend WebBrowser As Object
    ''' <summary>
    ''' OLE command ID and execution options used by the ExecWB call in SetZoom.
    ''' </summary>
    Private Enum Exec
        OLECMDID_OPTICAL_ZOOM = 63
    End Enum

    Private Enum ExecOpt
        OLECMDEXECOPT_DODEFAULT = 0
        OLECMDEXECOPT_PROMPTUSER = 1
        OLECMDEXECOPT_DONTPROMPTUSER = 2
        OLECMDEXECOPT_SHOWHELP = 100
    End Enum


    ''' <summary>
    ''' Rebuilds the forbidden template list, but only for a template page; other pages keep
    ''' whatever list they already have.
    ''' </summary>
    Friend Sub UpdateForbiddenTemplatePathList()
        If PageConnection.Page.IsTemplate = False Then Exit Sub
        _ForbiddenTemplatePathList = New List(Of String)
        ForbiddenTemplatePathSearch()
    End Sub
    ''' <summary>
    ''' Seeds the list with this template and loads the site's links map. It then gathers the
    ''' templates currently open in editors, keyed by data path, and starts the recursive search
    ''' from this template. Without a links map, only the template itself is listed.
    ''' </summary>
    Private Sub ForbiddenTemplatePathSearch()
        _ForbiddenTemplatePathList.Add(DataPagePath)
        Dim LinksMapConn As New WebElement.LinksManager.LinksMapConnection(False)
        If LinksMapConn.LinksMap Is Nothing Then Exit Sub
        Dim TemplateList() As String = Common.GlobalConfiguration.WorkingSystem.GetTemplatesList
        Dim TemplateOpen As New Dictionary(Of String, FrmPageEdit)
        For Each FrmOpen As Form In FrmMain.MdiChildren
            If Not TypeOf FrmOpen Is FrmPageEdit Then Continue For
            Dim FrmPageEdit As FrmPageEdit = FrmOpen
            If FrmPageEdit.PageConnection.Page.IsTemplate Then
                TemplateOpen.Add(FrmPageEdit.PageConnection.Page.DataPagePath, FrmPageEdit)
            End If

        Next
        ForbiddenTemplatePathSearch(LinksMapConn.LinksMap, DataPagePath, TemplateList, TemplateOpen)
    End Sub
    ''' <summary>
    ''' Adds every template whose own template link equals TemplatePath, then searches again from
    ''' that template, so the list grows along whole chains. For example, if B uses A and C uses B,
    ''' a search from A adds B and then C. An open template's link is read from its editor's
    ''' in-memory page; other templates are read from the links map.
    ''' </summary>
    Private Sub ForbiddenTemplatePathSearch(ByVal linkMap As WebElement.LinksManager.LinksMap, ByVal TemplatePath As String, ByVal templateList() As String, ByVal TemplateOpen As Dictionary(Of String, FrmPageEdit))
        Dim LinksPage As WebElement.LinksManager.LinksPage
        For Each AnyTemplate As String In templateList
            ' Converts the template name to the same full-path form as TemplatePath before
            ' comparing.
            AnyTemplate = Path.GetStructurePath(Enu.StructureType.Templates, "", AnyTemplate)
            ' The template being searched from is not counted as its own child.
            If String.Equals(AnyTemplate, TemplatePath) Then Continue For
            If TemplateOpen.ContainsKey(AnyTemplate) Then
                Dim LinkPath As String = TemplateOpen(AnyTemplate).PageConnection.Page.PageTemplateLink.GetLink(Nothing)
                If Not String.Equals(LinkPath, TemplatePath) Then Continue For
                _ForbiddenTemplatePathList.Add(AnyTemplate)
                ForbiddenTemplatePathSearch(linkMap, AnyTemplate, templateList, TemplateOpen)
            Else
                LinksPage = linkMap.FindLinksPage(AnyTemplate)
                If LinksPage Is Nothing Then Continue For
                For Each AnyLink As WebElement.LinksManager.Link In LinksPage.Links
                    If AnyLink.GetLinkType(Nothing) = WebElement.LinksManager.Link.EnuLinkType.PageTemplate Then
                        Dim LinkPath As String = AnyLink.GetLink(Nothing)

                        If Not String.Equals(LinkPath, TemplatePath) Then Continue For
                        _ForbiddenTemplatePathList.Add(AnyTemplate)
                        ForbiddenTemplatePathSearch(linkMap, AnyTemplate, templateList, TemplateOpen)
                    End If
                Next
            End If
        Next
    End Sub


    ''' <summary>
    ''' Blocks pop-up windows from the editor page.
    ''' </summary>
    Private Sub WebBrowser_NewWindow(ByVal sender As Object, ByVal e As CancelEventArgs)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Routes editor keys. Ctrl shortcuts cover the clipboard, zoom in steps of 25, undo/redo
    ''' (text-level while text is edited, snapshot-level otherwise) and select-all during text
    ''' editing. Every Ctrl combination returns before the plain-key handling, so Ctrl+Delete does
    ''' not delete elements.
    ''' </summary>
    Private Sub WebBrowser_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.C
                    ClipboardCopy()
                Case Keys.X
                    ClipboardCut()
                Case Keys.V
                    ClipboardPaste()
                Case Keys.Add
                    SetZoom(_ZoomValue + 25)
                Case Keys.Subtract
                    SetZoom(_ZoomValue - 25)
                Case Keys.Z
                    If ToJS.TextEditIsActivated Then
                        ToJS.UndoText()
                    Else
                        UndoPageSnapShoot()
                    End If
                Case Keys.Y
                    If ToJS.TextEditIsActivated Then
                        ToJS.RedoText()
                    Else
                        RedoPageSnapShoot()
                    End If
                Case Keys.A
                    If ToJS.TextEditIsActivated Then ToJS.SelectAllText()

            End Select
            Exit Sub
        End If
        Select Case e.KeyCode
            Case Keys.Delete
                ' Delete asks for confirmation before removing elements.
                DeleteSelectedElement(True)
            Case Keys.F5
                ' F5 re-applies the page template and then re-renders.
                PageConnection.Page.InitializePageTemplate(Nothing)
                RefreshPage()

            Case Keys.Up
            Case Keys.Down
            Case Keys.Left
            Case Keys.Right
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Finishes a render: refreshes the selection-bound panels and undo buttons, focuses the page
    ''' in the site map and updates the info bar, then hides the loading indicator. EditorIsReady is
    ''' set last, so it is True only once all of that is done.
    ''' </summary>
    Friend Sub EndEditorLoading()
        ActivateSelectedElements()
        UpdateBBISnapShootState()

        FrmMain.CtldXSiteMap.AssignmentFocusNode(DataPagePath)
        UpdateBarInfos()
        HideLoading()
        EditorIsReady = True
    End Sub

#End Region

    ''' <summary>
    ''' Renders the page, and shows the elements dock pane if it is set to auto-hide.
    ''' </summary>
    Friend Sub StartPageRender()
        UpdateEditor()
        If FrmMain.DockPaneElements.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide Then FrmMain.DockPaneElements.Show()
    End Sub

    ''' <summary>
    ''' Shows the page size and an estimated download time. The selected speed in Tag is divided by
    ''' 8 and the size by 1024. For example, at the default 1024 the divider is 128, so a page of
    ''' 262144 bytes gives 256 / 128 = 2 s.
    ''' </summary>
    Friend Sub UpdateBarInfos(Optional ByVal ForceUpdate As Boolean = False)
        Dim MyPageSize As Long = PageConnection.Page.GetAllPageSize(ForceUpdate)
        BSIValuePageSize.Caption = Tools.Various.SizeWriting(MyPageSize)
        ' Every speed in the menu divides evenly by 8, giving 32, 64, 128, 256 or 640.
        Dim SpeedDivider As Integer = CInt(BSIPageTimeSpeed.Tag / 8)
        BSIValuePageTime.Caption = CStr(Math.Round((MyPageSize / 1024) / SpeedDivider, 2)) & " s"
    End Sub
    ''' <summary>
    ''' Fills the speed menu with five speeds. Values above 1000 are shown divided by 1024, so 2048
    ''' reads "2Mb/s" while 512 reads "512Kb/s". The default is 1024, shown with a fixed caption
    ''' until a speed is picked.
    ''' </summary>
    Private Sub LoadPageTimeSpeed()
        BSIPageTimeSpeed.ItemLinks.Clear()
        For Each AnySpeed As Integer In New Integer() {256, 512, 1024, 2048, 5120}
            Dim SpeedName As String = String.Empty
            If AnySpeed > 1000 Then
                SpeedName = CStr(AnySpeed / 1024) & "Mb/s"
            Else
                SpeedName = CStr(AnySpeed) & "Kb/s"
            End If
            Dim NewBBI As New DevExpress.XtraBars.BarButtonItem(BarManager1, SpeedName)
            NewBBI.Tag = AnySpeed
            AddHandler NewBBI.ItemClick, AddressOf BSIPageTimeSpeedItem_Click
            BSIPageTimeSpeed.ItemLinks.Add(NewBBI)
        Next
        BSIPageTimeSpeed.Tag = 1024
        BSIPageTimeSpeed.Caption = My.Resources.Text.Control._0213
    End Sub
    ''' <summary>
    ''' Stores the picked speed in the parent item's Tag, uses its label as the caption and
    ''' recomputes the estimate.
    ''' </summary>
    Private Sub BSIPageTimeSpeedItem_Click(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        BSIPageTimeSpeed.Tag = e.Item.Tag
        BSIPageTimeSpeed.Caption = e.Item.Caption
        UpdateBarInfos()
    End Sub
    ''' <summary>
    ''' Refreshes the page's links from its elements, then passes ForceUpdate True to the size
    ''' query.
    ''' </summary>
    Private Sub BBIActualiseBarInfos_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIActualiseBarInfos.ItemClick
        PageConnection.Page.UpdateLinksPageFromElements()
        UpdateBarInfos(True)
    End Sub

    ''' <summary>
    ''' Builds the window caption from a "(Chromium) : " prefix when that browser is active, the
    ''' default page's fixed label or the file name without extension, and " *" when modified. For
    ''' example, a modified "news.page" gives "news *".
    ''' </summary>
    Private Function CreateFormText(ByVal Updated As Boolean) As String
        Dim TitleText As String = ""

        If Common.ActiveChromium Then TitleText = "(Chromium) : "

        If String.Equals(Common.GlobalConfiguration.DefaultFileName, DataPagePath) Then
            TitleText &= My.Resources.Text.Control._0087
        Else
            TitleText &= IO.Path.GetFileNameWithoutExtension(DataPagePath)
        End If

        If Updated Then TitleText &= " *"
        Return TitleText
    End Function


    ''' <summary>
    ''' Writes the Left editor's value into the single selected element and updates only its BaseDiv
    ''' CSS. The equality check returns when the editor merely shows the current value, which
    ''' happens when UpdateSizeAndPosition fills the editors and raises this event.
    ''' </summary>
    Private Sub BEILeft_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles BEILeft.EditValueChanged
        If Selected.Elements.Count = 1 Then
            If BEILeft.EditValue Is Nothing Then Exit Sub
            If Selected.Elements(0).StylesSkin.BaseDiv.BaseStyles.Left.Value.Equals(BEILeft.EditValue.ToString) Then Exit Sub
            Selected.Elements(0).StylesSkin.BaseDiv.BaseStyles.Left.Value = BEILeft.EditValue
            LiveUpdateStyles(Selected.Elements(0), "BaseDiv")
        End If
    End Sub
    ''' <summary>
    ''' Same rule as Left, applied to Top.
    ''' </summary>
    Private Sub BEITop_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles BEITop.EditValueChanged
        If Selected.Elements.Count = 1 Then
            If BEITop.EditValue Is Nothing Then Exit Sub
            If Selected.Elements(0).StylesSkin.BaseDiv.BaseStyles.Top.Value.Equals(BEITop.EditValue.ToString) Then Exit Sub
            Selected.Elements(0).StylesSkin.BaseDiv.BaseStyles.Top.Value = BEITop.EditValue
            LiveUpdateStyles(Selected.Elements(0), "BaseDiv")
        End If
    End Sub
    ''' <summary>
    ''' The width edit is skipped when it equals the element's value or its skin model's value. "0"
    ''' switches the width to auto without touching the stored value; any other value turns auto off
    ''' and stores the value. The editors are then refilled from the element.
    ''' </summary>
    Private Sub BEIWidth_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles BEIWidth.EditValueChanged, BEIWidth.ItemClick
        If Selected.Elements.Count = 1 Then
            If BEIWidth.EditValue Is Nothing Then Exit Sub
            Dim NewValue As String = BEIWidth.EditValue.ToString
            If Selected.Elements(0).StylesSkin.BaseDiv.BaseStyles.Width.Value.Equals(NewValue) Then Exit Sub
            If Selected.Elements(0).StylesSkin.StylesSkinModel.BaseDiv.BaseStyles.Width.Value.Equals(NewValue) Then Exit Sub
            If NewValue.Equals("0") = False Then
                Selected.Elements(0).StylesSkin.BaseDiv.BaseStyles.Width.Auto = False
                Selected.Elements(0).StylesSkin.BaseDiv.BaseStyles.Width.Value = NewValue
            Else
                Selected.Elements(0).StylesSkin.BaseDiv.BaseStyles.Width.Auto = True
            End If
            LiveUpdateStyles(Selected.Elements(0), "BaseDiv")

            UpdateSizeAndPosition(Selected.Elements(0))
        End If
    End Sub
    ''' <summary>
    ''' Height follows the same rules as width, with "0" meaning auto.
    ''' </summary>
    Private Sub BEIHeight_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles BEIHeight.EditValueChanged
        If Selected.Elements.Count = 1 Then
            If BEIHeight.EditValue Is Nothing Then Exit Sub
            Dim NewValue As String = BEIHeight.EditValue.ToString
            If Selected.Elements(0).StylesSkin.BaseDiv.BaseStyles.Height.Value.Equals(NewValue) Then Exit Sub
            If Selected.Elements(0).StylesSkin.StylesSkinModel.BaseDiv.BaseStyles.Height.Value.Equals(NewValue) Then Exit Sub
            If NewValue.Equals("0") = False Then
                Selected.Elements(0).StylesSkin.BaseDiv.BaseStyles.Height.Auto = False
                Selected.Elements(0).StylesSkin.BaseDiv.BaseStyles.Height.Value = NewValue
            Else
                Selected.Elements(0).StylesSkin.BaseDiv.BaseStyles.Height.Auto = True
            End If
            LiveUpdateStyles(Selected.Elements(0), "BaseDiv")

            UpdateSizeAndPosition(Selected.Elements(0))
        End If
    End Sub


    ''' <summary>
    ''' Fills the four editors from one element's BaseDiv styles. Auto sizes show empty, and an
    ''' empty width or height shows the skin model's value; for example, an element with no width of
    ''' its own and a model width of 300 shows 300.
    ''' </summary>
    Friend Sub UpdateSizeAndPosition(ByVal Element As WebElement.Elements.ElementBase)
        BEILeft.EditValue = Element.StylesSkin.BaseDiv.BaseStyles.Left.Value
        BEITop.EditValue = Element.StylesSkin.BaseDiv.BaseStyles.Top.Value
        If Element.StylesSkin.BaseDiv.BaseStyles.Width.Auto Then
            BEIWidth.EditValue = Nothing
        Else
            If String.IsNullOrEmpty(Element.StylesSkin.BaseDiv.BaseStyles.Width.Value) Then
                BEIWidth.EditValue = Element.StylesSkin.StylesSkinModel.BaseDiv.BaseStyles.Width.Value
            Else
                BEIWidth.EditValue = Element.StylesSkin.BaseDiv.BaseStyles.Width.Value
            End If
        End If

        If Element.StylesSkin.BaseDiv.BaseStyles.Height.Auto Then
            BEIHeight.EditValue = Nothing
        Else
            If String.IsNullOrEmpty(Element.StylesSkin.BaseDiv.BaseStyles.Height.Value) Then
                BEIHeight.EditValue = Element.StylesSkin.StylesSkinModel.BaseDiv.BaseStyles.Height.Value
            Else
                BEIHeight.EditValue = Element.StylesSkin.BaseDiv.BaseStyles.Height.Value
            End If
        End If

    End Sub


    ''' <summary>
    ''' Clears the editors and enables only those that fit the selection. Values appear only for a
    ''' single element in the BaseDiv zone: the body allows width only, a locked element allows
    ''' nothing, the position editors need absolute positioning, and the resize type decides between
    ''' width, height or both. Any other selection disables all four.
    ''' </summary>
    Private Sub ActivateSizeAndPosition()
        BEILeft.EditValue = Nothing
        BEITop.EditValue = Nothing
        BEIWidth.EditValue = Nothing
        BEIHeight.EditValue = Nothing
        If Selected.Elements.Count = 1 And Selected.ZoneName.Equals("BaseDiv") Then
            Dim SelectedElement As WebElement.Elements.ElementBase = Selected.Elements(0)
            UpdateSizeAndPosition(SelectedElement)
            If SelectedElement.ID.Equals("XBody") Then
                BEILeft.Enabled = False
                BEITop.Enabled = False
                BEIWidth.Enabled = True
                BEIHeight.Enabled = False
            Else
                If Not SelectedElement.Locked Then
                    If SelectedElement.PositionType = WebElement.StylesManager.CssItems.CssEnum.PositionMode.absolute Then
                        BEILeft.Enabled = True
                        BEITop.Enabled = True
                    Else
                        BEILeft.Enabled = False
                        BEITop.Enabled = False
                    End If
                    Select Case SelectedElement.TypeResize
                        Case WebElement.Elements.ElementBase.EnuTypeResize.Height
                            BEIWidth.Enabled = False
                            BEIHeight.Enabled = True
                        Case WebElement.Elements.ElementBase.EnuTypeResize.Width
                            BEIWidth.Enabled = True
                            BEIHeight.Enabled = False
                        Case WebElement.Elements.ElementBase.EnuTypeResize.Both
                            BEIWidth.Enabled = True
                            BEIHeight.Enabled = True
                    End Select
                Else
                    BEILeft.Enabled = False
                    BEITop.Enabled = False
                    BEIWidth.Enabled = False
                    BEIHeight.Enabled = False
                End If
            End If
        Else
            BEILeft.Enabled = False
            BEITop.Enabled = False
            BEIWidth.Enabled = False
            BEIHeight.Enabled = False
        End If
    End Sub

#Region "Sources"

    ''' <summary>
    ''' Switches to the source view: clears the selection, hides the editor browser and shows the
    ''' source browser on the bundled Source.htm page.
    ''' </summary>
    Private Sub ShowSource()
        SelectClearAll()
        WebBrowser.Visible = False
        Me.Controls.Add(WebBrowserSource)
        WebBrowserSource.Visible = True
        WebBrowserSource.Navigate(Path.CombinePath(Application.StartupPath, "HTMLEdit\Source.htm", "/"c))
    End Sub

    ''' <summary>
    ''' Returns to the editor. The source browser is removed from Controls but kept for the next
    ''' use.
    ''' </summary>
    Private Sub HideSource()
        WebBrowserSource.Visible = False
        Me.Controls.Remove(WebBrowserSource)
        WebBrowser.Visible = True
        WebBrowser.Focus()

    End Sub

    ''' <summary>
    ''' Toggles the view based on the editor browser's visibility and swaps the button caption to
    ''' match.
    ''' </summary>
    Private Sub BBISource_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBISource.ItemClick
        If WebBrowser.Visible Then
            ShowSource()
            BBISource.Caption = My.Resources.Text.Control._0249
        Else
            HideSource()
            BBISource.Caption = My.Resources.Text.Control._0250
        End If

    End Sub

#End Region

#Region "Class"

    ''' <summary>
    ''' Holds the current selection: the elements, the active style zone (default "BaseDiv"), the
    ''' style state, the text-edit flag and the property name. Dispose only drops the references.
    ''' </summary>
    Friend NotInheritable Class SelectedInfos
        Implements IDisposable

        Public Property Elements As New List(Of WebElement.Elements.ElementBase)
        Public Property ElementsID() As String()
        Public Property ZoneName As String = "BaseDiv"
        Public Property StyleState As WebElement.StylesManager.StylesZone.EnuStyleState
        Public Property IsTextEdit As Boolean
        Public Property PropertyName As String = String.Empty


        Public Sub Dispose() Implements IDisposable.Dispose
            _Elements = Nothing
            _ElementsID = Nothing
            _ZoneName = Nothing
            _StyleState = Nothing
            _IsTextEdit = Nothing
            _PropertyName = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' Refreshes the page-language image in the main window once the editor is shown.
    ''' </summary>
    Private Sub FrmPageEdit_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        FrmMain.UpdateSelectedPageLanguageImage()

    End Sub

#End Region

#Region "SnapShoots"
    ''' <summary>
    ''' Undo is enabled when the cursor is above 0, and redo when the cursor is below the last
    ''' index; DisableAll turns both off. Right after a recording the cursor equals Count, so redo
    ''' is off.
    ''' </summary>
    Friend Sub UpdateBBISnapShootState(Optional ByVal DisableAll As Boolean = False)
        If _PageSnapShootIndex > 0 And DisableAll = False Then
            FrmMain.BBIAppUndo.Enabled = True
        Else
            FrmMain.BBIAppUndo.Enabled = False
        End If
        If _PageSnapShootIndex < _PageSnapShoot.Count - 1 And DisableAll = False Then
            FrmMain.BBIAppRedo.Enabled = True
        Else
            FrmMain.BBIAppRedo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Records one serialized snapshot together with the selected IDs. Recording while entries
    ''' already exist marks the page as modified. When the newest entry has the same type as the new
    ''' one, the new state overwrites it instead of being appended. Entries past the cursor, left
    ''' behind by undo, are cut off first, and the cursor then moves to Count.
    ''' </summary>
    Private Sub AddSnapShoot(ByVal SnapShootItem As Object, ByVal SnapShootType As SnapShoot.EnuSnapShootType)
        Dim SelectedIDS As New List(Of String)
        For Each AnySelectedElement As WebElement.Elements.ElementBase In Selected.Elements
            SelectedIDS.Add(AnySelectedElement.ID)
        Next
        Dim AfterSnapShoot As Boolean
        If _PageSnapShoot.Count > 0 Then
            PageUpdated = True

            ' With matching types, two Before recordings in a row, for example, leave only the
            ' second.
            If _PageSnapShoot(_PageSnapShoot.Count - 1).Type = SnapShootType Then AfterSnapShoot = True
        End If
        ' Cap: with the cursor at 50, the oldest entry is removed and the cursor moves down by one
        ' to follow it.
        If _PageSnapShootIndex >= _MaxSnapShoot Then
            _PageSnapShoot.RemoveAt(0)
            _PageSnapShootIndex -= 1
        End If

        ' Steps back over Before entries, then drops everything after the cursor. For example,
        ' history [B0, A1, B2, A3] after one undo has the cursor on B2; a new Before steps back to
        ' A1, removes B2 and A3 and appends, giving [B0, A1, Bnew] with the cursor at 3.
        If _PageSnapShoot.Count - 1 > _PageSnapShootIndex Then
            While _PageSnapShoot(_PageSnapShootIndex).Type = SnapShoot.EnuSnapShootType.Before And _PageSnapShootIndex > 0
                _PageSnapShootIndex -= 1
            End While

            _PageSnapShoot.RemoveRange(_PageSnapShootIndex + 1, _PageSnapShoot.Count - 1 - _PageSnapShootIndex)
        End If

        If AfterSnapShoot Then
            ' Serializing at recording time freezes the state, so later edits to the live objects
            ' do not change the snapshot.
            _PageSnapShoot(_PageSnapShoot.Count - 1) = New SnapShoot(Serialization.SerializeToByteArray(SnapShootItem, False), SnapShootType, SelectedIDS.ToArray)
        Else
            _PageSnapShoot.Add(New SnapShoot(Serialization.SerializeToByteArray(SnapShootItem, False), SnapShootType, SelectedIDS.ToArray))
        End If


        ' Puts the cursor one past the last entry; undo starts by stepping down from here.
        _PageSnapShootIndex = _PageSnapShoot.Count
        UpdateBBISnapShootState()
    End Sub
    ''' <summary>
    ''' Records the z-index of every element keyed by ID, so a change of stacking order can be
    ''' undone.
    ''' </summary>
    Friend Sub AddPageSnapShootAllElementsIndex(ByVal SnapShootType As SnapShoot.EnuSnapShootType)
        Dim ElementsIndex As New Dictionary(Of String, Integer)
        For Each AnyElements As WebElement.Elements.ElementBase In PageConnection.Page.AllElementsCache(False)
            ElementsIndex.Add(AnyElements.ID, AnyElements.Zindex)
        Next


        AddSnapShoot(New SnapShootItemElementsIndex(ElementsIndex), SnapShootType)
    End Sub
    ''' <summary>
    ''' Element snapshots record the given elements, optionally with their CSS; a restore replaces
    ''' each element by ID.
    ''' </summary>
    Friend Sub AddPageSnapShootSelectedElements(ByVal SnapShootType As SnapShoot.EnuSnapShootType, ByVal WithCss As Boolean)
        AddSnapShoot(New SnapShootItemElements(Selected.Elements, WithCss), SnapShootType)
    End Sub
    Friend Sub AddPageSnapShootElements(ByVal Elements As List(Of WebElement.Elements.ElementBase), ByVal SnapShootType As SnapShoot.EnuSnapShootType, ByVal WithCss As Boolean)
        AddSnapShoot(New SnapShootItemElements(Elements, WithCss), SnapShootType)
    End Sub

    Friend Sub AddPageSnapShootElement(ByVal Element As WebElement.Elements.ElementBase, ByVal SnapShootType As SnapShoot.EnuSnapShootType, ByVal WithCss As Boolean)
        Dim ElementArray As New List(Of WebElement.Elements.ElementBase)
        ElementArray.Add(Element)
        AddSnapShoot(New SnapShootItemElements(ElementArray, WithCss), SnapShootType)
    End Sub
    ''' <summary>
    ''' Records the whole page. Restoring it replaces the page object and re-renders, which is what
    ''' paste and delete rely on when elements appear or disappear.
    ''' </summary>
    Friend Sub AddPageSnapShootPage(ByVal SnapShootType As SnapShoot.EnuSnapShootType)

        AddSnapShoot(PageConnection.Page, SnapShootType)
    End Sub

    Friend Sub AddPageSnapShootPage(ByVal Page As WebElement.Page, ByVal SnapShootType As SnapShoot.EnuSnapShootType)
        AddSnapShoot(Page, SnapShootType)
    End Sub

    ''' <summary>
    ''' Style snapshots record the StylesSkin of the given elements, optionally limited to one zone
    ''' and/or one style state; a Nothing zone and state -1 mean all of them.
    ''' </summary>
    Friend Sub AddSnapShootStyles(ByVal Element As WebElement.Elements.ElementBase, ByVal SnapShootType As SnapShoot.EnuSnapShootType)
        Dim ElementArray As New List(Of WebElement.Elements.ElementBase)
        ElementArray.Add(Element)
        AddSnapShoot(New SnapShootItemStyles(ElementArray), SnapShootType)
    End Sub
    Friend Sub AddSnapShootAllStyles(ByVal SnapShootType As SnapShoot.EnuSnapShootType)
        AddSnapShoot(New SnapShootItemStyles(PageConnection.Page.AllElementsCache(False)), SnapShootType)
    End Sub
    Friend Sub AddSnapShootSelectedStyles(ByVal ZoneName As String, ByVal StyleState As WebElement.StylesManager.StylesZone.EnuStyleState, ByVal SnapShootType As SnapShoot.EnuSnapShootType)
        AddSnapShoot(New SnapShootItemStyles(Selected.Elements, ZoneName, StyleState), SnapShootType)
    End Sub
    Friend Sub AddSnapShootSelectedStyles(ByVal StyleState As WebElement.StylesManager.StylesZone.EnuStyleState, ByVal SnapShootType As SnapShoot.EnuSnapShootType)
        ' Nothing as the zone keeps every zone but limits the restore to one style state.
        AddSnapShoot(New SnapShootItemStyles(Selected.Elements, Nothing, StyleState), SnapShootType)
    End Sub
    Friend Sub AddSnapShootSelectedStyles(ByVal SnapShootType As SnapShoot.EnuSnapShootType)
        AddSnapShoot(New SnapShootItemStyles(Selected.Elements), SnapShootType)
    End Sub
    Friend Sub AddSnapShootStyles(ByVal Elements As List(Of WebElement.Elements.ElementBase), ByVal SnapShootType As SnapShoot.EnuSnapShootType)
        AddSnapShoot(New SnapShootItemStyles(Elements), SnapShootType)
    End Sub
    ''' <summary>
    ''' While text is being edited, the browser's own undo runs and the text is saved. Otherwise the
    ''' cursor steps back to the previous Before entry and that entry is restored; for example, with
    ''' [B0, A1] and the cursor at 2, the cursor walks through A1 to B0 and B0 is restored.
    ''' PageUpdated is set even when there is nothing to undo.
    ''' </summary>
    Friend Sub UndoPageSnapShoot()
        PageUpdated = True
        If ToJS.TextEditIsActivated Then
            WebBrowser.Document.ExecCommand("Undo", False, Nothing)
            ToJS.SaveTextEdit()
            Exit Sub
        End If

        If _PageSnapShootIndex - 1 < 0 Then Exit Sub
        NewSnapShootIndex(SnapShoot.EnuSnapShootType.Before)
        RestaurePageSnapShoot(_PageSnapShoot(_PageSnapShootIndex))
        UpdateBBISnapShootState()
    End Sub
    ''' <summary>
    ''' Moves the cursor to the nearest earlier Before entry or the nearest later After entry,
    ''' stopping at either end of the list even if no entry of that type is found.
    ''' </summary>
    Private Sub NewSnapShootIndex(ByVal SnapShootType As SnapShoot.EnuSnapShootType)
        Select Case SnapShootType
            Case SnapShoot.EnuSnapShootType.Before
                While _PageSnapShootIndex > 0
                    _PageSnapShootIndex -= 1
                    If _PageSnapShoot(_PageSnapShootIndex).Type = SnapShoot.EnuSnapShootType.Before Then Exit While
                End While
            Case SnapShoot.EnuSnapShootType.After
                While _PageSnapShootIndex < _PageSnapShoot.Count - 1
                    _PageSnapShootIndex += 1
                    If _PageSnapShoot(_PageSnapShootIndex).Type = SnapShoot.EnuSnapShootType.After Then Exit While
                End While
        End Select
    End Sub
    ''' <summary>
    ''' Steps to the next After entry and restores it. For example, with [B0, A1] and the cursor on
    ''' B0 after an undo, the cursor moves to A1, and redo then disables because 1 is the last
    ''' index.
    ''' </summary>
    Friend Sub RedoPageSnapShoot()
        PageUpdated = True
        If _PageSnapShootIndex + 1 >= _PageSnapShoot.Count Then Exit Sub
        NewSnapShootIndex(SnapShoot.EnuSnapShootType.After)
        RestaurePageSnapShoot(_PageSnapShoot(_PageSnapShootIndex))
        UpdateBBISnapShootState()
    End Sub
    ''' <summary>
    ''' Restores a snapshot according to the type of its deserialized content. A Page replaces the
    ''' whole page, reselects the saved IDs and re-renders. Elements are swapped in by ID and only
    ''' the replaced ones are re-sent as HTML, plus their CSS when they were recorded with it. An
    ''' index map reapplies z-index values to elements still on the page, and styles are restored
    ''' per element, zone and state.
    ''' </summary>
    Private Sub RestaurePageSnapShoot(ByVal SnapShoot As SnapShoot)
        Dim MyItem As Object = Serialization.DeserializeFromByteArray(SnapShoot.Obj, False, Nothing)
        If TypeOf MyItem Is WebElement.Page Then
            _PageConnection.Page = MyItem
            _PageConnection.Page.ReInitialize()
            SelectElements(SnapShoot.SelectedID)
            RefreshPage()
        End If
        If TypeOf MyItem Is SnapShootItemElements Then
            WaitOpen(My.Resources.Text.Wait._0173, WaitIconType.Loading, True)
            Dim SnapShootItemElements As SnapShootItemElements = MyItem
            Dim LiveUpdateElements As New List(Of WebElement.Elements.ElementBase)
            For Each AnySnapShootElement As WebElement.Elements.ElementBase In SnapShootItemElements.Elements
                ' ReplaceElement reports whether the ID was found; the element is then looked up
                ' again so the live update uses the instance now in the page.
                If PageConnection.Page.ReplaceElement(AnySnapShootElement.ID, AnySnapShootElement, Nothing) Then
                    LiveUpdateElements.Add(PageConnection.Page.FindElementByID(AnySnapShootElement.ID))
                    If SnapShootItemElements.WithCss Then LiveUpdateStyles(AnySnapShootElement)
                End If
            Next
            LiveUpdateHtmlElement(LiveUpdateElements)
            WaitClose()
        End If
        If TypeOf MyItem Is SnapShootItemElementsIndex Then
            WaitOpen(My.Resources.Text.Wait._0174, WaitIconType.Loading, True)
            Dim SnapShootItemElementsIndex As SnapShootItemElementsIndex = MyItem

            For Each AnyElementIndex As KeyValuePair(Of String, Integer) In SnapShootItemElementsIndex.ElementsIndex
                Dim CurrentElement As WebElement.Elements.ElementBase = PageConnection.Page.FindElementByID(AnyElementIndex.Key)
                ' Elements deleted since the recording are skipped.
                If CurrentElement IsNot Nothing Then CurrentElement.Zindex = AnyElementIndex.Value
            Next
            ToJS.UpdateAllZIndex()
            WaitClose()
        End If
        If TypeOf MyItem Is SnapShootItemStyles Then
            WaitOpen(My.Resources.Text.Wait._0175, WaitIconType.Loading, True)
            Dim SnapShootItemStyles As SnapShootItemStyles = MyItem
            Dim SnapShootElement As WebElement.Elements.ElementBase
            For Each AnySnapShootElement As KeyValuePair(Of String, WebElement.StylesManager.StylesSkin) In SnapShootItemStyles.ElementsStylesSkin
                SnapShootElement = PageConnection.Page.FindElementByID(AnySnapShootElement.Key)
                ' Elements no longer on the page are skipped.
                If SnapShootElement Is Nothing Then Continue For
                For Each AnyElementZone As KeyValuePair(Of String, WebElement.StylesManager.StylesZone) In SnapShootElement.StylesSkin.StylesZones
                    ' A Nothing or empty zone name means every zone; otherwise only the recorded
                    ' zone is restored.
                    If SnapShootItemStyles.ZoneName <> Nothing And Not String.Equals(SnapShootItemStyles.ZoneName, AnyElementZone.Key) Then Continue For
                    Dim SnapShootStylesZone As WebElement.StylesManager.StylesZone = AnySnapShootElement.Value.FindStylesZone(AnyElementZone.Key)
                    ' Zones the snapshot does not contain are left as they are.
                    If SnapShootStylesZone Is Nothing Then Continue For
                    For Each StyleState As WebElement.StylesManager.StylesZone.EnuStyleState In WebElement.StylesManager.StylesZone.EnuStyleStateList
                        ' A recorded state of -1 means every style state.
                        If SnapShootItemStyles.StyleState <> -1 And Not SnapShootItemStyles.StyleState = StyleState Then Continue For

                        Dim SnapShootStyles As WebElement.StylesManager.Styles = SnapShootStylesZone.FindStyles(StyleState)
                        Dim CurrentStyles As WebElement.StylesManager.Styles = AnyElementZone.Value.FindStyles(StyleState)
                        Dim SnapShootStylesCss As String = SnapShootStyles.ToCss(SnapShootElement.Page)
                        Dim CurrentStylesCss As String = CurrentStyles.ToCss(SnapShootElement.Page)
                        ' Styles are replaced and re-sent only when their CSS text differs, so
                        ' unchanged states cause no browser update.
                        If String.Equals(SnapShootStylesCss, CurrentStylesCss) = False Then
                            AnyElementZone.Value.ReplaceStyles(StyleState, SnapShootStyles)
                            LiveUpdateStyles(SnapShootElement, AnyElementZone.Key, StyleState)
                        End If
                    Next
                Next


            Next
            WaitClose()
        End If
    End Sub


    ''' <summary>
    ''' One undo entry: the serialized state, whether it was taken before or after an edit, and the
    ''' IDs that were selected at that moment.
    ''' </summary>
    Friend NotInheritable Class SnapShoot
        Implements IDisposable
        Friend ReadOnly Property Obj As Byte()

        Friend ReadOnly Property Type As EnuSnapShootType

        Friend ReadOnly Property SelectedID As String()

        Public Sub New(ByVal Obj As Byte(), ByVal Type As EnuSnapShootType, ByVal SelectedID As String())
            _Obj = Obj
            _Type = Type
            _SelectedID = SelectedID
        End Sub

        Public Enum EnuSnapShootType As Short
            Before
            After
        End Enum


        Public Sub Dispose() Implements IDisposable.Dispose
            _Obj = Nothing
            _Type = Nothing
            _SelectedID = Nothing
        End Sub
    End Class



    ''' <summary>
    ''' Snapshot payload for elements. These payload classes are marked Serializable because
    ''' AddSnapShoot turns them into bytes. WithCss tells the restore whether to re-send each
    ''' element's CSS.
    ''' </summary>
    <Serializable()>
    Private Class SnapShootItemElements
        Friend ReadOnly Property Elements As List(Of WebElement.Elements.ElementBase)

        Friend ReadOnly Property WithCss As Boolean
        Public Sub New(ByVal Elements As List(Of WebElement.Elements.ElementBase), ByVal WithCss As Boolean)
            _Elements = Elements
            _WithCss = WithCss
        End Sub
    End Class

    ''' <summary>
    ''' Maps each element ID to its z-index.
    ''' </summary>
    <Serializable()>
    Private Class SnapShootItemElementsIndex
        Friend ReadOnly Property ElementsIndex As New Dictionary(Of String, Integer)
        Public Sub New(ByVal ElementsIndex As Dictionary(Of String, Integer))
            _ElementsIndex = ElementsIndex
        End Sub
    End Class
    ''' <summary>
    ''' Maps each element ID to its StylesSkin, with an optional zone filter. StyleState is a Short
    ''' so that -1 can mark every state.
    ''' </summary>
    <Serializable()>
    Private Class SnapShootItemStyles
        Friend ReadOnly Property ElementsStylesSkin As New Dictionary(Of String, WebElement.StylesManager.StylesSkin)
        Friend ReadOnly Property ZoneName As String
        Friend ReadOnly Property StyleState As Short
        Public Sub New(ByVal Elements As List(Of WebElement.Elements.ElementBase))
            For Each AnyElement As WebElement.Elements.ElementBase In Elements
                _ElementsStylesSkin.Add(AnyElement.ID, AnyElement.StylesSkin)
            Next
            _ZoneName = Nothing
            _StyleState = -1
        End Sub
        Public Sub New(ByVal Elements As List(Of WebElement.Elements.ElementBase), ByVal ZoneName As String, ByVal StyleState As WebElement.StylesManager.StylesZone.EnuStyleState)
            For Each AnyElement As WebElement.Elements.ElementBase In Elements
                _ElementsStylesSkin.Add(AnyElement.ID, AnyElement.StylesSkin)
            Next
            _ZoneName = ZoneName
            _StyleState = StyleState
        End Sub
    End Class
#End Region



End Class
End Namespace
