' Wraps a CefSharp WebView in a user control that builds the view only once the control's window
' handle exists outside the designer, and disposes it when the handle goes away. Until then, the
' startup address, settings, bound object and zoom are only stored. StartBrowserControl applies
' them all in one pass when it creates the view. Engine events arrive off the UI thread and are
' marshalled onto it before being re-raised as the Browser* events. Navigation goes through
' Navigate, which applies the authorization and external-address rules and keeps its own
' back/forward counters, moved only by Navigate, Back and Forward.
Imports CefSharp
Imports CefSharp.WinForms

Public Class CtlBrowser

    Private _BrowserControl As WebView
    Private _BrowserControlHandler As BrowserControlHandler
    Private _BrowserSettings As CefSharp.BrowserSettings
    Private _IsWebBrowserContextMenuEnabled As Boolean = True
    Private _ShortcutsEnabled As Boolean = True
    ''' <summary>
    ''' Read only when StartBrowserControl builds default settings; settings passed in keep their
    ''' own value.
    ''' </summary>
    Private _PageCacheDisabled As Boolean
    ''' <summary>
    ''' Address the view opens when it is created; the settings constructor keeps it when given a
    ''' null or empty url.
    ''' </summary>
    Private _StartupUrl As String = "about:blank"
    Private _BoundObject As Object
    Private _Title As String
    Private _AuthorizeNavigation As Boolean = True
    Private _LoadErrorHandler As EventHandler(Of LoadErrorEventArgs)
    Private _HistoryCount As Integer
    ''' <summary>
    ''' Position in the counted history and its length: -1 and 0 before the view exists, 0 and 1
    ''' right after StartBrowserControl.
    ''' </summary>
    Private _HistoryIndex As Integer = -1
    ''' <summary>
    ''' Kept so a zoom set before the view exists is applied when it is created.
    ''' </summary>
    Private _ZoomLevel As Integer = 100
    Private _Wait As WaitChrome

    Public Event BrowserConsoleMessage(sender As Object, e As ConsoleMessageEventArgs)
    Public Event BrowserKeyDown(sender As Object, e As BrowserKeyEventArgs)
    Public Event BrowserAfterNavigate(sender As Object, uri As Uri)
    Public Event BrowserBeforeNavigate(sender As Object, Url As String)
    Public Event BrowserTitleChanged(sender As Object, Title As String)
    ''' <summary>
    ''' Raised before each request of the view; abord is read by nothing.
    ''' </summary>
    Public Event BrowserBeforeBrowse(sender As Object, request As IRequest, navigationType As NavigationType, isRedirect As Boolean, ByRef abord As Boolean)
    ''' <summary>
    ''' The download events of the view (a file the view does not show). The view of CefSharp 1
    ''' used here starts no download, so they are raised by nothing yet.
    ''' </summary>
    Public Event BrowserFileDownloadStarted(sender As Object, typeMime As String, fileName As String, fileSize As Long, ByRef abord As Boolean)
    Public Event BrowserFileDownloadProgress(sender As Object, percentage As Integer, ByRef abord As Boolean)
    Public Event BrowserFileDownloadCompleted(sender As Object, typeMime As String, fileName As String, tempFile As String)

    ''' <summary>
    ''' The settings of the view; the engine reads the ones it knows.
    ''' </summary>
    Public Class BrowserSettings
        Inherits CefSharp.BrowserSettings
        Public Property DomPasteDisabled As Boolean
        Public Property WebSecurityDisabled As Boolean
        Public Property FileAccessFromFileUrlsAllowed As Boolean
        Public Property UniversalAccessFromFileUrlsAllowed As Boolean
        Public Property JavaScriptOpenWindowsDisallowed As Boolean
        Public Property FullscreenEnabled As Boolean
        Public Property HistoryDisabled As Boolean
        Public Property HyperlinkAuditingDisabled As Boolean
        Public Property JavaDisabled As Boolean
        Public Property ShrinkStandaloneImagesToFit As Boolean
        Public Property TabToLinksDisabled As Boolean
        Public Property UserStyleSheetEnabled As Boolean
    End Class

    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub New(ByVal PageCacheDisabled As Boolean)
        InitializeComponent()
        _PageCacheDisabled = PageCacheDisabled
    End Sub
    ''' <summary>
    ''' A view opening url with these settings; the page's script reaches boundObject.
    ''' </summary>
    Public Sub New(ByVal settings As CefSharp.BrowserSettings, ByVal url As String, Optional ByVal boundObject As Object = Nothing)
        InitializeComponent()
        _BrowserSettings = settings
        If settings IsNot Nothing Then _PageCacheDisabled = settings.PageCacheDisabled
        If Not String.IsNullOrEmpty(url) Then _StartupUrl = url
        _BoundObject = boundObject
    End Sub
    Private Sub CtlBrowser_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        If Not IsInDesignMode() Then
            StartBrowserControl()
        End If
    End Sub
    Private Sub CtlBrowser_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
        If Not IsInDesignMode() Then
            StopBrowserControl()
        End If
    End Sub
    Private Sub CtlBrowser_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
    ''' <summary>
    ''' DesignMode is only True for a control sitting directly on a design surface; walking the
    ''' parent chain also catches this control nested inside a container that is being designed.
    ''' </summary>
    Private Function IsInDesignMode() As Boolean
        If DesignMode = True Then
            Return True
        End If
        Dim p As Control = Parent
        While Not p Is Nothing
            Dim s As ComponentModel.ISite = p.Site
            If Not s Is Nothing Then
                If s.DesignMode = True Then Return True
            End If
            p = p.Parent
        End While
        Return False
    End Function
    Private Sub StartBrowserControl()
        ' Guards against a second view when the handle is re-created or the public overload calls
        ' in.
        If _BrowserControl IsNot Nothing Then Exit Sub
        ' Defaults are built only when no settings were given, so TextAreaResizeDisabled and the
        ' stored PageCacheDisabled apply only in that case.
        If _BrowserSettings Is Nothing Then
            _BrowserSettings = New BrowserSettings()
            _BrowserSettings.TextAreaResizeDisabled = True
            _BrowserSettings.PageCacheDisabled = _PageCacheDisabled
        End If
        ' These two are set on whichever settings object is used, including one passed in by the
        ' caller.
        _BrowserSettings.LocalStorageDisabled = True
        _BrowserSettings.ApplicationCacheDisabled = True

        _BrowserControl = New WebView(_StartupUrl, _BrowserSettings)
        ' The startup page counts as the first history entry.
        _HistoryCount = 1
        _HistoryIndex = 0

        _BrowserControl.Dock = DockStyle.Fill
        ' Reads the property, so a BoundObject set after construction but before the handle exists
        ' is still passed to the view.
        _BrowserControl.BoundObject = BoundObject
        Me.Controls.Add(_BrowserControl)

        _BrowserControlHandler = New BrowserControlHandler(Me)
        _BrowserControl.BeforePopupHandler = _BrowserControlHandler
        _BrowserControl.BeforeResourceLoadHandler = _BrowserControlHandler
        _BrowserControl.AfterResponseHandler = _BrowserControlHandler

        ' Each AddHandler here is matched by a RemoveHandler in StopBrowserControl.
        AddHandler _BrowserControl.PropertyChanged, AddressOf HandleBrowserPropertyChanged
        AddHandler _BrowserControl.ConsoleMessage, AddressOf HandleConsoleMessage
        AddHandler _BrowserControl.BrowserKeyEvent, AddressOf HandleKeyDown
        AddHandler _BrowserControl.LoadError, AddressOf HandleLoadError
        ' The view now exists, so a zoom stored earlier takes effect here.
        SetZoomLevel(_ZoomLevel)
    End Sub
    ''' <summary>
    ''' Opens url with these settings (a control made by the designer starts on about:blank); the
    ''' page's script reaches boundObject.
    ''' </summary>
    Public Sub StartBrowserControl(ByVal url As String, ByVal settings As CefSharp.BrowserSettings, ByVal boundObject As Object)
        _StartupUrl = url
        _BrowserSettings = settings
        _BoundObject = boundObject
        ' Without a view: if the handle exists, the view starts now; otherwise HandleCreated
        ' starts it later with the values just stored. With a running view, the new settings are
        ' not applied. Only the bound object changes, and the url is loaded with authorize True,
        ' which bypasses AuthorizeNavigation and moves the history counters.
        If _BrowserControl Is Nothing Then
            If IsHandleCreated AndAlso Not IsInDesignMode() Then StartBrowserControl()
        Else
            _BrowserControl.BoundObject = boundObject
            Navigate(url, True)
        End If
    End Sub
    Public Sub StopBrowserControl()
        If _BrowserControl Is Nothing Then Exit Sub
        ' Detaching before Dispose keeps late engine events from reaching this control. The
        ' history counters are left as they are and reset when StartBrowserControl builds the next
        ' view.
        RemoveHandler _BrowserControl.PropertyChanged, AddressOf HandleBrowserPropertyChanged
        RemoveHandler _BrowserControl.ConsoleMessage, AddressOf HandleConsoleMessage
        RemoveHandler _BrowserControl.BrowserKeyEvent, AddressOf HandleKeyDown
        RemoveHandler _BrowserControl.LoadError, AddressOf HandleLoadError

        Controls.Remove(_BrowserControl)
        _BrowserControl.Dispose()
        ' Clearing the field lets StartBrowserControl build a new view if the handle is created
        ' again.
        _BrowserControl = Nothing
    End Sub
    ''' <summary>
    ''' A failed load goes to the handler set by CustomLoadErrorHandler, else to the error log.
    ''' </summary>
    Private Sub HandleLoadError(sender As Object, e As LoadErrorEventArgs)
        ' The engine raises this off the UI thread. BeginInvoke reposts this same method so it
        ' runs again on the UI thread without blocking the engine.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of Object, LoadErrorEventArgs)(AddressOf HandleLoadError), sender, e)
            Exit Sub
        End If
        If _LoadErrorHandler IsNot Nothing Then
            _LoadErrorHandler(Me, e)
        Else
            OELog.Write("Load error : " & e.FailedUrl & " - " & e.ErrorText, OELog.EnuLogType.Err)
        End If
    End Sub
    Public Sub CustomLoadErrorHandler(ByVal handler As EventHandler(Of LoadErrorEventArgs))
        _LoadErrorHandler = handler
    End Sub
    Public Sub RestoreDefLoadErrorHandler()
        _LoadErrorHandler = Nothing
    End Sub
    Private Sub HandleKeyDown(sender As Object, e As BrowserKeyEventArgs)
        ' Invoke waits until the UI thread has handled the key, so BrowserKeyDown subscribers run
        ' before the engine's thread continues.
        If Me.InvokeRequired Then Me.Invoke(New Action(Of BrowserKeyEventArgs)(AddressOf _HandleKeyDown), e)
    End Sub
    Private Sub _HandleKeyDown(e As BrowserKeyEventArgs)
        ' Only events whose Type is 0 are handled. With ShortcutsEnabled, code 116 reloads the
        ' page with the flag True before the key is re-raised to subscribers.
        If e.Type = 0 Then
            If ShortcutsEnabled Then
                Select Case e.Code
                    Case 116
                        _BrowserControl.Reload(True)
                End Select
            End If
            RaiseEvent BrowserKeyDown(Me, e)
        End If
    End Sub
    Private Sub HandleConsoleMessage(sender As Object, e As ConsoleMessageEventArgs)
        If Me.InvokeRequired Then Me.BeginInvoke(New Action(Of ConsoleMessageEventArgs)(AddressOf _HandleConsoleMessage), e)
    End Sub
    Private Sub _HandleConsoleMessage(e As ConsoleMessageEventArgs)
        Try
            ' The source is cut to its file name before logging. A failure while logging is
            ' captured rather than thrown back into the engine's callback.
            Tools.Various.AddJsLog("Source : " & OEIO.Path.GetFileName(e.Source, True, True) & " - Line : " & e.Line & " - Msg : " & e.Message)
        Catch ex As Exception
            OEBug.Capture(ex, True)
        End Try
    End Sub
    Private Sub HandleBrowserPropertyChanged(sender As Object, e As ComponentModel.PropertyChangedEventArgs)
        Try
            ' BeginInvoke only queues the work, so this Try covers the posting, not
            ' _HandleBrowserPropertyChanged itself.
            If Me.InvokeRequired Then Me.BeginInvoke(New Action(Of ComponentModel.PropertyChangedEventArgs)(AddressOf _HandleBrowserPropertyChanged), e)
        Catch ex As Exception
            OEBug.Capture(ex, True)
        End Try
    End Sub
    Private Sub _HandleBrowserPropertyChanged(e As ComponentModel.PropertyChangedEventArgs)
        ' Only Title and IsLoading are forwarded; other property names are ignored.
        Select Case e.PropertyName
            Case "Title"
                RaiseEvent BrowserTitleChanged(Me, _BrowserControl.Title)
            Case "IsLoading"
                ' The loading flag turning True is reported as BrowserBeforeNavigate with the
                ' address at that moment. Turning False, it is reported as BrowserAfterNavigate.
                If _BrowserControl.IsLoading = True Then
                    RaiseEvent BrowserBeforeNavigate(Me, _BrowserControl.Address)
                Else
                    Dim uri As Uri = Nothing
                    ' uri stays Nothing when the address is not an absolute URI, such as an empty
                    ' one, so subscribers can receive Nothing.
                    Uri.TryCreate(_BrowserControl.Address, UriKind.Absolute, uri)
                    RaiseEvent BrowserAfterNavigate(Me, uri)
                End If
        End Select
    End Sub
    ''' <summary>Mono repaints an enabled change (a modal dialog opening or closing) through Refresh, where .NET invalidates: that repaint reloads no page.</summary>
    Private _EnabledChanging As Boolean
    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        ' Finally clears the flag even when an EnabledChanged handler throws, so later Refresh
        ' calls reload the page again.
        _EnabledChanging = True
        Try
            MyBase.OnEnabledChanged(e)
        Finally
            _EnabledChanging = False
        End Try
    End Sub
    Public Overrides Sub Refresh()
        ' Outside an enabled change, Refresh reloads the page with the flag True; errors are shown
        ' rather than thrown.
        If _EnabledChanging Then MyBase.Refresh() : Return
        Try
            _BrowserControl.Reload(True)
        Catch ex As Exception
            OEBug.Show(ex, "", "Refresh")
        End Try
    End Sub
    Public Function InvokeScript(Script As String, TimeOut As Integer) As Object
        Try
            ' TimeOut is in seconds: 30 gives TimeSpan(0, 0, 30). A failure is shown and yields
            ' Nothing, so callers cannot tell it apart from a script that returned nothing.
            Return _BrowserControl.EvaluateScript(Script, New TimeSpan(0, 0, TimeOut))
        Catch ex As Exception
            OEBug.Show(ex, "", "Script:" & Script)
            Return Nothing
        End Try
    End Function
    Public Function InvokeScriptWaitResult(Script As String, TimeOut As Integer) As Object
        Return InvokeScript(Script, TimeOut)
    End Function
    Public Function InvokeScript(Script As String) As Object
        Try
            ' Same as the two-argument form, with a fixed limit of 10 seconds.
            Return _BrowserControl.EvaluateScript(Script, New TimeSpan(0, 0, 10))
        Catch ex As Exception
            OEBug.Show(ex, "", "Script:" & Script)
            Return Nothing
        End Try
    End Function
    Public Sub Navigate(Url As String)
        Navigate(Url, False)
    End Sub
    ''' <summary>
    ''' While AuthorizeNavigation is False only a load made with authorize True goes through.
    ''' </summary>
    Public Sub Navigate(Url As String, authorize As Boolean)
        If Not (authorize OrElse AuthorizeNavigation) Then Exit Sub
        If DisabledLoadingExternalUrl AndAlso (Url.StartsWith("http://", StringComparison.OrdinalIgnoreCase) OrElse Url.StartsWith("https://", StringComparison.OrdinalIgnoreCase)) Then Exit Sub
        Try
            _BrowserControl.Load(Url)
            ' A new load drops any forward entries. At index 0 of count 3 (after two Backs),
            ' Navigate gives index 1 and count 2, so CanGoForward becomes False. The counters move
            ' only if Load did not throw.
            _HistoryIndex += 1
            _HistoryCount = _HistoryIndex + 1
        Catch ex As Exception
            OEBug.Show(ex, "", "Url:" & Url)
        End Try
    End Sub
    Public ReadOnly Property CanGoBack As Boolean
        Get
            ' The counters decide, not the engine; links followed inside the page do not change
            ' them.
            Return _HistoryIndex > 0
        End Get
    End Property
    Public ReadOnly Property CanGoForward As Boolean
        Get
            Return _HistoryIndex < _HistoryCount - 1
        End Get
    End Property
    ''' <summary>
    ''' Loads made by the page itself follow this; Navigate(url, True) always loads.
    ''' </summary>
    Public Property AuthorizeNavigation As Boolean
        Get
            Return _AuthorizeNavigation
        End Get
        Set(value As Boolean)
            _AuthorizeNavigation = value
        End Set
    End Property
    ''' <summary>
    ''' True keeps the view on local pages: Navigate skips http and https addresses.
    ''' </summary>
    Public Property DisabledLoadingExternalUrl As Boolean
    Friend Property ParentFrmPageEdit As Forms.FrmPageEdit
    ''' <summary>
    ''' Zoom in percent (100 = normal).
    ''' </summary>
    Public Sub SetZoomLevel(ByVal zoomPercent As Integer)
        _ZoomLevel = zoomPercent
        ' The new size is the control's font size scaled by the percent: 8.25 at 150 gives 12.375.
        ' Before the view exists, the value is only stored.
        If _BrowserControl IsNot Nothing Then _BrowserControl.Font = New Font(Me.Font.FontFamily, Me.Font.Size * zoomPercent / 100.0F)
    End Sub
    ''' <summary>
    ''' The wait window shown over the application while the view works (a download for example).
    ''' </summary>
    Public Sub WaitOpen(text1 As String, text2 As String, iconType As Tools.Frm.WaitIconType)
        ' One wait window is created on first use and then reused. The icon type is passed across
        ' to the Wait enum by its numeric value.
        If _Wait Is Nothing Then _Wait = New WaitChrome
        _Wait.Open(text1, text2, CType(iconType, Wait.WaitIconType))
    End Sub
    Public Sub WaitClose()
        If _Wait IsNot Nothing Then _Wait.Close()
    End Sub
    Public Sub Undo()
        _BrowserControl.Undo()
    End Sub
    Public Sub Redo()
        _BrowserControl.Redo()
    End Sub
    Public Sub Copy()
        _BrowserControl.Copy()
    End Sub
    Public Sub Cut()
        _BrowserControl.Undo()
        _BrowserControl.Cut()
    End Sub
    Public Sub Paste()
        _BrowserControl.Paste()
    End Sub
    Public Sub ShowDevTools()
        _BrowserControl.ShowDevTools()
    End Sub
    Public Sub CloseDevTools()
        _BrowserControl.CloseDevTools()
    End Sub
    Public Sub Back()
        ' The counter moves only when going back is allowed, but the engine is asked to go back in
        ' every case.
        If CanGoBack Then _HistoryIndex -= 1
        _BrowserControl.Back()
    End Sub
    Public Sub Forward()
        ' Same pattern as Back: the counter is guarded, the engine call is not.
        If CanGoForward Then _HistoryIndex += 1
        _BrowserControl.Forward()
    End Sub
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property Title As String
        Get
            ' Empty string until the view exists and is initialized.
            If IsBrowserInitialized = False Then Return String.Empty
            Return _BrowserControl.Title
        End Get
    End Property
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property IsBrowserInitialized As Boolean
        Get
            Try
                ' A missing view throws inside the Try and gives False. In design mode nothing is
                ' returned, so the Boolean default False comes back.
                If Not IsInDesignMode() Then Return _BrowserControl.IsBrowserInitialized
            Catch
                Return False
            End Try
        End Get
    End Property
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property IsLoading As Boolean
        Get
            Return _BrowserControl.IsLoading
        End Get
    End Property
    <ComponentModel.Browsable(False)>
    Public Property BoundObject As Object
        Get
            Return _BoundObject
        End Get
        Set(value As Object)
            ' Only stored; a running view gets a new bound object through the public
            ' StartBrowserControl.
            _BoundObject = value
        End Set
    End Property
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property Url As String
        Get
            If IsBrowserInitialized = False Then Return String.Empty
            ' The blank startup page reads as Nothing, distinct from the String.Empty of an
            ' uninitialized view.
            If _BrowserControl.Address.Equals("about:blank") Then
                Return Nothing
            Else
                Return _BrowserControl.Address
            End If
        End Get
    End Property
    Public Property StartupUrl As String
        Get
            Return _StartupUrl
        End Get
        Set(value As String)
            ' Used only when the view is next created; setting it does not navigate.
            _StartupUrl = value
        End Set
    End Property
    Public Property IsWebBrowserContextMenuEnabled As Boolean
        Get
            Return _IsWebBrowserContextMenuEnabled
        End Get
        Set(value As Boolean)
            ' Returned by HandleBeforeMenu of the handler class.
            _IsWebBrowserContextMenuEnabled = value
        End Set
    End Property
    Public Property ShortcutsEnabled As Boolean
        Get
            Return _ShortcutsEnabled
        End Get
        Set(value As Boolean)
            ' Read by _HandleKeyDown for the reload shortcut.
            _ShortcutsEnabled = value
        End Set
    End Property
    Public Property PageCacheDisabled As Boolean
        Get
            Return _PageCacheDisabled
        End Get
        Set(value As Boolean)
            ' Affects only the default settings built when the view starts.
            _PageCacheDisabled = value
        End Set
    End Property


    ''' <summary>
    ''' Called through the handler for each resource the view requests. It always reports
    ''' NavigationType.Other and isRedirect False.
    ''' </summary>
    Private Sub OnBeforeBrowse(request As IRequest)
        Dim abord As Boolean = False
        RaiseEvent BrowserBeforeBrowse(Me, request, NavigationType.Other, False, abord)
    End Sub

    ''' <summary>
    ''' Receives the view's callbacks and passes resource loads back to the owning control through
    ''' the reference kept from its constructor; one instance is made per started view.
    ''' </summary>
    Private Class BrowserControlHandler
        Implements IBeforePopup, IBeforeResourceLoad, IAfterResponse, IBeforeMenu

        Private _CtlBrowser As CtlBrowser
        Public Sub New(ByVal CtlBrowser As CtlBrowser)
            _CtlBrowser = CtlBrowser
        End Sub

        Public Sub HandleSetCookie(ByVal cookie As String) Implements IAfterResponse.HandleSetCookie
        End Sub

        Public Function HandleBeforePopup(ByVal url As String, ByRef x As Integer, ByRef y As Integer, ByRef width As Integer, ByRef height As Integer) As Boolean Implements IBeforePopup.HandleBeforePopup
            Return False
        End Function
        Public Sub HandleBeforeResourceLoad(ByVal browserControl As IWebBrowser, ByVal requestResponse As IRequestResponse) Implements IBeforeResourceLoad.HandleBeforeResourceLoad
            _CtlBrowser.OnBeforeBrowse(requestResponse.Request)
        End Sub
        Public Function HandleBeforeMenu() As Boolean Implements IBeforeMenu.HandleBeforeMenu
            Return _CtlBrowser.IsWebBrowserContextMenuEnabled
        End Function
    End Class
End Class
