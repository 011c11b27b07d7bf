' Drives the new-project screen shown in an embedded CefSharp browser. A shared instance keeps one
' NewProjectCreateActions builder, caches values in a string dictionary, and builds an HTML
' fragment from a local template. Navigation always passes through a local wait page and installs
' a load-error handler. If loading fails, that handler switches the builder offline and loads the
' local page instead. DoCreate disposes and resets the builder after a successful create, so the
' next navigation starts a fresh builder through _Init.
Imports System.Threading
Imports System.Web
Imports CefSharp
Imports zenleTro.Forms
Imports zenleTro.BaseForm
Imports zenleTro.Tools
Imports zenleTro.WebElement
Imports zenleTro.Modules

Namespace WebSite
    Public Class NewProjCreator
        ''' <summary>
        ''' Shared instance that callers use, so the builder, cached values and HTML persist between
        ''' navigations.
        ''' </summary>
        Public Shared Main As New NewProjCreator()

        Public Sub New()
            _Params = New Dictionary(Of String, String)()
        End Sub
        ''' <summary>
        ''' Looking up a missing key returns "" rather than throwing. Setting a value with a null or
        ''' empty key is silently ignored.
        ''' </summary>
        Default Public Property Params(ByVal st As String) As String
            Get
                If Not _Params.ContainsKey(st) Then Return ""
                Return _Params(st)
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(st) Then _Params(st) = value
            End Set
        End Property
        ''' <summary>
        ''' Each access asks for the open page views and prefers CurrentFrmPageView when one is set.
        ''' If none are open, it creates, parents and shows a new welcome page view, so reading this
        ''' property can open a window.
        ''' </summary>
        Friend ReadOnly Property BrowsePageView As FrmPageView
            Get
                Dim ret As List(Of FrmPageView) = Frm.GetAllOpenPageView()
                If Not ret Is Nothing AndAlso ret.Count > 0 Then
                    If (Not CurrentFrmPageView Is Nothing) Then
                        Return CurrentFrmPageView
                    Else
                        Return ret(0)
                    End If
                Else
                    Dim pv As New FrmPageView(Path.GetExternalUrl("welcome"), Nothing, False, False)
                    pv.Tag = "welcome"
                    pv.MdiParent = CurrentFrmMain
                    pv.Show()
                    Return pv
                End If
            End Get
        End Property
        Public Property ProjName As String
            Get
                ' The builder's value overwrites the cached one whenever a builder exists. The
                ' dictionary only serves the value while no builder is present.
                If Not _ProjectBuilder Is Nothing Then Me("ProjName") = _ProjectBuilder.XtGetProjName()
                Return Me("ProjName")
            End Get
            Set(value As String)
                ' Without a builder the assignment is dropped entirely, including the cache. The
                ' validity flag read by DoCreate is true only when XtChangeProjName returns a
                ' non-empty string.
                If _ProjectBuilder Is Nothing Then Return
                Me("ProjName") = value
                Dim s As String = _ProjectBuilder.XtChangeProjName(value)
                _LastValidProjectName = (s <> "")
            End Set
        End Property
        Public Property ProjPath As String
            Get
                If Not _ProjectBuilder Is Nothing Then Me("ProjPath") = _ProjectBuilder.XtGetProjPath()
                Return Me("ProjPath")
            End Get
            Set(value As String)
                If _ProjectBuilder Is Nothing Then Return
                Me("ProjPath") = value
                _ProjectBuilder.XtChangeProjPath(value)
            End Set
        End Property
        ''' <summary>
        ''' Reloading is skipped when a positive id already matches the startup model (IDs compared
        ''' as strings). Otherwise XtSetModel runs under a wait dialog if id is non-negative or
        ''' startup verification is done. The model fields are re-synced in every case.
        ''' </summary>
        Public Sub SetModel(Optional ByVal id As Integer = -1)
            If _ProjectBuilder Is Nothing Then _Init()
            If Not (id > 0 AndAlso Not OnlineModel.StartupModel Is Nothing AndAlso _
                OnlineModel.StartupModel.ID = id.ToString()) Then
                If id >= 0 Or _StartupModelVerified Then _
                    Frm.Wait.RunAction(AddressOf _ProjectBuilder.XtSetModel, New Wait.ActionArg(Of Integer)(id), My.Resources.Text.Other._0094, "", Wait.WaitIconType.Loading)
            End If

            _SyncModelInfo()
        End Sub

        Public Sub NavigatorNewProject()
            Try
                ' The first call builds the HTML inside _Init. Later calls regenerate it so it
                ' reflects current name, language and model.
                If Not _Initialised Then
                    _Init()
                Else
                    GenerateHtmlCode()
                End If

                Dim bOnline As Boolean = My.Computer.Network.IsAvailable
                Dim url As String = Path.GetExternalUrl("NewProject")
                If Not _ProjectBuilder Is Nothing Then
                    _ProjectBuilder.XTSetOffline(Not bOnline)
                End If
                If Not bOnline Then
                    ' When offline, the page is rebuilt without online parts and the local
                    ' template file is loaded directly instead of the external URL.
                    GenerateHtmlCode(False)
                    url = _LocalNewHtml()
                End If
                Dim ctlBr As CtlBrowser
                If BrowsePageView Is Nothing Then Exit Sub
                ctlBr = BrowsePageView.CtlBrowser
                If ctlBr Is Nothing Then Exit Sub
                _lastBrowser = ctlBr
                ' Remembering the browser lets _LoadFailHandler and
                ' _RestoreDefaultLoadErrorHandler detach the custom handler from the same control
                ' later.
                ctlBr.CustomLoadErrorHandler(AddressOf _LoadFailHandler)

                ' The target is URL-encoded into the OpenPage query of the local wait page rather
                ' than navigated to directly.
                _NavigateSafe(ctlBr, _LocalPageWait() & "?OpenPage=" & HttpUtility.UrlEncode(url))

                _ActivatePageView()
            Catch ex As Exception : OEBug.Capture(ex, True, True, "") : End Try
        End Sub
        Public Sub OpenModelLibrary()
            Try
                Dim url As String = _LocalPageWait() & "?OpenPage=" & HttpUtility.UrlEncode(Path.GetExternalUrl("WebsiteModels"))
                ' Detaches the handler from any previously used browser before attaching it to the
                ' current one.
                _RestoreDefaultLoadErrorHandler()
                Dim ctlBr As CtlBrowser
                If BrowsePageView Is Nothing Then Exit Sub
                ctlBr = BrowsePageView.CtlBrowser
                If ctlBr Is Nothing Then Exit Sub
                _lastBrowser = ctlBr
                ctlBr.CustomLoadErrorHandler(AddressOf _LoadFailHandler)

                _NavigateSafe(ctlBr, url)
            Catch ex As Exception : OEBug.Capture(ex, True, True, "") : End Try
        End Sub
        Public Sub DoCreate()
            ' The guard flag is shared, so a second call from any instance during creation returns
            ' immediately. Finally clears it on every exit path, including the invalid-name exit.
            If _CreationInProgress Then Exit Sub
            Try
                _CreationInProgress = True
                ' The flag starts false and is only set by the ProjName setter. Creation is
                ' therefore refused until a name has been accepted by the builder.
                If Not _LastValidProjectName Then
                    OEMsgBox(My.Resources.Text.Other._0095, MsgBoxType.Err, "")
                    Exit Sub
                End If
                ' keepParams carries the cached name and path over into the new builder.
                If _ProjectBuilder Is Nothing Then _Init(True)
                If _ProjectBuilder.XtDoCreate() Then
                    _ProjectBuilder.Dispose()
                    _ProjectBuilder = Nothing
                    'Clean select model
                    Reset()
                    _NavigatorOpenOESiteHomePage()
                End If
            Catch ex As Exception : OEBug.Capture(ex, True, True, "") : Finally : _CreationInProgress = False : End Try
        End Sub
        Public Function GetNewHtml() As Object
            ' Fetching the HTML also drops the custom load-error handler. Load errors after this
            ' point no longer fall back to the offline page.
            _RestoreDefaultLoadErrorHandler()
            Return _HtmlCode
        End Function
        Public Function IsCurrProjNameValid() As Boolean
            Return _LastValidProjectName
        End Function
        Public Function BrowseProjPath() As String
            ' Goes through the ProjPath setter, so the chosen path is cached and pushed back to
            ' the builder.
            ProjPath = _ProjectBuilder.XtBrowseProjPath()
            Return ProjPath
        End Function
        Public Function GetLangList() As List(Of String)
            If _ProjectBuilder Is Nothing Then Return Nothing
            Return _ProjectBuilder.XtGetLangList()
        End Function
        Public Function GetCurrLang() As Integer
            If _ProjectBuilder Is Nothing Then Return -1
            Return _ProjectBuilder.XtGetLangInd()
        End Function
        Public Function SelectLang(ByVal lang As String) As Boolean
            If _ProjectBuilder Is Nothing Then Return False
            Return _ProjectBuilder.XtChangeLang(lang)
        End Function
        Public Sub SelectLangInd(ByVal lang As Integer)
            If _ProjectBuilder Is Nothing Then Exit Sub
            _ProjectBuilder.XtChangeLangInd(lang)
        End Sub
        ''' <summary>
        ''' Disposes the builder and clears all cached state. The shared startup-model and creation
        ''' flags are left as they are.
        ''' </summary>
        Public Sub Reset()
            If Not _ProjectBuilder Is Nothing Then _ProjectBuilder.Dispose()
            _ProjectBuilder = Nothing
            _Params.Clear()
            _HtmlCode = ""
            _Initialised = False
        End Sub
#Region "Private"
        Private Sub _Init(Optional ByVal keepParams As Boolean = False)
            Dim p1 As String = Nothing, p2 As String = Nothing
            ' Name and path are read before Reset clears the dictionary and disposes the builder.
            ' They are re-applied after the new builder exists.
            If keepParams Then p1 = Me.ProjName : p2 = Me.ProjPath

            If Not _ProjectBuilder Is Nothing Then Reset()
            _ProjectBuilder = New NewProjectCreateActions()
            _ProjectBuilder.XTInit()

            ' Startup-model initialisation runs once per process, because the flag is shared.
            If Not _StartupModelVerified Then
                OnlineModel.InitStartupModelNow()
                _StartupModelVerified = True
            End If

            _SyncModelInfo()
            GenerateHtmlCode()
            _Initialised = True

            If keepParams Then
                If Not String.IsNullOrEmpty(p1) Then Me.ProjName = p1
                If Not String.IsNullOrEmpty(p2) Then Me.ProjPath = p2
            End If
        End Sub

        ''' <summary>
        ''' Fields are cleared first, so a missing model or one without a download URL leaves all
        ''' three empty. GenerateHtmlCode treats that as "no model".
        ''' </summary>
        Private Sub _SyncModelInfo()
            Me("MName") = ""
            Me("MDesc") = ""
            Me("MImg") = ""

            Dim model As OnlineModel = OnlineModel.StartupModel
            If Not model Is Nothing Then
                If Not String.IsNullOrEmpty(CStr(model.URLDownload)) Then
                    Me("MName") = CStr(model.Name)
                    Me("MDesc") = CStr(model.Description)
                    Me("MImg") = CStr(model.ImageURL)
                End If
            End If
        End Sub

        Private Function _LocalNewHtml() As String
            ' A trailing backslash is ensured before the file name, then all backslashes become
            ' forward slashes for use as a browser URL.
            Dim s As String = WebElement.Utils.HTMLEditPath(True)
            If Not s.EndsWith("\") Then s += "\"
            s += "NewProject_local.htm"
            s = s.Replace("\", "/")
            Return s
        End Function
        Private Function _LocalPageWait() As String
            Dim s As String = WebElement.Utils.HTMLEditPath(True) & "/ExtPageLoad.htm"
            Return s.Replace("\", "/")
        End Function

        Private Sub GenerateHtmlCode(Optional online As Boolean = True)
            _HtmlCode = ""
            ' Re-applying the name through the setter refreshes the validity flag against the
            ' current builder.
            ProjName = ProjName

            Dim s As String = _LocalNewHtml()
            ' Turns the URL form back into a file-system path so the template can be read from
            ' disk.
            Dim st As String = s.Replace("file:///", "").Replace("/", "\")
            Dim fi As New OEIO.FileInfo(st, True, True)
            If fi.Exists(True, True) = OESuccess.Yes Then
                s = System.IO.File.ReadAllText(st)
                If String.IsNullOrEmpty(s) Then Exit Sub
                'Region Div NPContents
                Dim i As Integer = s.IndexOf("<div id=""NPContents""")
                ' A missing start or end marker, an empty file, or an empty language list leaves
                ' _HtmlCode as "".
                If i < 0 Then Exit Sub
                Dim j As Integer = s.IndexOf("<!--End NPContents--></div>")
                If j < 0 Then Exit Sub
                ' Keeps everything from the NPContents opening tag up to the end marker, then
                ' closes the div. The display:none is removed so the extracted fragment is
                ' visible.
                Dim t As String = s.Substring(i, j - i) & "</div>"
                t = t.Replace("div id=""NPContents"" style=""display:none;", "div id=""NPContents"" style=""")

                'Add Language
                i = t.IndexOf("<select id=""NPLang""")
                If i < 0 Then Exit Sub
                ' i moves just past the '>' of the select's opening tag, and j points at its
                ' closing tag. Everything between them is replaced by the generated options.
                i = t.IndexOf(">", i) + 1
                j = t.IndexOf("</select>", i)
                Dim st2 As String = "", l As List(Of String) = GetLangList()
                ' A null list (no builder) skips every substitution, so _HtmlCode stays "".
                If Not l Is Nothing Then
                    If l.Count < 1 Then Exit Sub
                    For Each ss As String In l
                        ' Each language string is used as both option value and text. For example,
                        ' "English" gives <option value="English">English</option>.
                        st2 &= String.Format("<option value=""{0}"">{0}</option>", ss)
                    Next
                    t = t.Substring(0, i) & st2 & t.Substring(j)
                    'Add Model Name and Img
                    Dim st3 As String, im As String
                    st3 = My.Resources.Text.Other._0087
                    ' The model name and description are HTML-encoded before insertion. Model
                    ' details are shown only when online.
                    If online AndAlso Me("MName") <> "" Then
                        st3 = [String].Format("{0}: {1}", My.Resources.Text.Other._0086, HttpUtility.HtmlEncode(Me("MName")))
                        Dim des As String = Me("MDesc")
                        If Not [String].IsNullOrEmpty(des) Then
                            If des.Length > 640 Then
                                des = des.Substring(0, 160) & "..."
                            End If
                            st3 &= [String].Format("<br/><span class=""NPModelDescr"">{0}</span>", HttpUtility.HtmlEncode(des))
                        End If
                    Else
                        ' With no model to show, the default-model block is hidden. When offline,
                        ' the other-model block is hidden as well.
                        t = t.Replace("id=""NPDefaultModel""", "id=""NPDefaultModel"" style=""display:none;""")
                        If Not online Then
                            t = t.Replace("id=""NPOtherModel""", "id=""NPOtherModel"" style=""display:none;""")
                        Else
                            Dim chModelTable As String = ""
                            Dim ii As Integer = t.IndexOf("<!--Choose Model-->")
                            Dim jj As Integer = t.IndexOf("<!--End Choose Model-->")
                            ' When online with no model, the Choose Model markup is cut from its
                            ' place and appended inline into the __MN label. It is preceded by
                            ' eight &nbsp;.
                            If ii > 0 And jj > 0 Then
                                ii = t.IndexOf("<", ii + 1)
                                chModelTable = t.Substring(ii, jj - ii)
                                t = t.Substring(0, ii) & t.Substring(jj)
                                st3 &= [String].Format("{0}<span style=""position:relative; top:-5px;"">{1}</span>", New String("&"c, 8).Replace("&", "&nbsp;"), chModelTable)
                            End If
                        End If
                    End If
                    ' Whatever label was built replaces the __MN placeholder. It is the plain
                    ' resource text when no model is shown.
                    t = t.Replace("__MN", st3)

                    im = "Files/Image/d_nomodel.png"
                    If online AndAlso Me("MImg") <> "" Then
                        im = HttpUtility.HtmlAttributeEncode(Me("MImg"))
                    End If
                    t = t.Replace("http://__MI", im)

                    If Not online Then
                        t = t.Replace("id=""NPLinkOtherModel""", "id=""NPLinkOtherModel"" style=""display:none;""")
                    End If
                    'Add Language
                    t = t.Replace("__CHMODEL", My.Resources.Text.Other._0088)
                    t = t.Replace("__CHDEFMODEL", My.Resources.Text.Other._0093)
                    t = t.Replace("__NPTName", My.Resources.Text.Other._0090)
                    t = t.Replace("__NPTFolder", My.Resources.Text.Other._0091)
                    t = t.Replace("__NPTChangePath", My.Resources.Text.Other._0176)
                    t = t.Replace("__NPTLanguage", My.Resources.Text.Other._0092)
                    t = t.Replace("__BC", My.Resources.Text.Other._0089)

                    ' Online pages have their <style> blocks removed via DBTools.RemoveBlocks. The
                    ' offline fragment keeps them.
                    If online Then t = zenleTro.DB.DBTools.RemoveBlocks(t, "<style", "</style>")
                    _HtmlCode = t
                End If
            End If
        End Sub
        ''' <summary>
        ''' Makes up to four attempts, pumping messages and sleeping 100 ms between attempts but not
        ''' after the last. It returns false if the browser never initialised or every Navigate
        ''' threw.
        ''' </summary>
        Private Function _NavigateSafe(ctlBrowser As CtlBrowser, url As String) As Boolean
            Dim b As Boolean = True
            For i As Integer = 1 To 4
                b = True
                Try
                    If ctlBrowser.IsBrowserInitialized Then
                        ctlBrowser.Navigate(url)
                    Else
                        b = False
                    End If
                Catch ex As Exception : OEBug.Capture(ex, True, True, "") : b = False : End Try
                If b Then Exit For
                If i <> 4 Then
                    System.Windows.Forms.Application.DoEvents()
                    Thread.Sleep(100)
                End If
            Next
            Return b
        End Function
        ''' <summary>
        ''' Marks the builder offline and rebuilds offline HTML. It then detaches itself from the
        ''' browser, so it handles a failure only once, and loads the local page.
        ''' </summary>
        Private Sub _LoadFailHandler(sender As Object, e As LoadErrorEventArgs)
            If Not _ProjectBuilder Is Nothing Then _ProjectBuilder.XTSetOffline(True)
            Try
                GenerateHtmlCode(False)
                Dim ctlBr As CtlBrowser = _lastBrowser
                ' Falls back to the current page view's browser when none was remembered.
                If ctlBr Is Nothing Then ctlBr = BrowsePageView.CtlBrowser
                If ctlBr Is Nothing Then Exit Sub
                ctlBr.RestoreDefLoadErrorHandler()
                _lastBrowser = Nothing
                Dim url As String = _LocalNewHtml()
                _NavigateSafe(ctlBr, _PageURLAccordingToCulture(url))

            Catch ex As Exception : OEBug.Capture(ex, True, True, "") : End Try
        End Sub
        ''' <summary>
        ''' Detaches the custom handler from the remembered browser and forgets that browser, so no
        ''' fallback fires later.
        ''' </summary>
        Private Sub _RestoreDefaultLoadErrorHandler()
            If Not _lastBrowser Is Nothing Then _lastBrowser.RestoreDefLoadErrorHandler()
            _lastBrowser = Nothing
        End Sub
        Private Sub _NavigatorOpenOESiteHomePage()
            If BrowsePageView Is Nothing Then Exit Sub
            If BrowsePageView.CtlBrowser Is Nothing Then Exit Sub
            Dim s As String = Path.GetExternalUrl("welcome")
            _NavigateSafe(BrowsePageView.CtlBrowser, s)
        End Sub
        Private Sub _ActivatePageView()
            If Not BrowsePageView Is Nothing Then BrowsePageView.Focus()
        End Sub
        ''' <summary>
        ''' For any UI language other than French, ".en" is inserted before the last dot. For
        ''' example, "x/NewProject_local.htm" becomes "x/NewProject_local.en.htm".
        ''' </summary>
        Private Shared Function _PageURLAccordingToCulture(url As String) As String
            Dim s As String = Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.ToLower
            If Not String.IsNullOrEmpty(s) AndAlso s <> "fr" Then
                Dim idx As Integer = url.LastIndexOf(".")
                If idx < 0 Then Return url
                url = url.Substring(0, idx) & ".en" & url.Substring(idx)
            End If
            Return url
        End Function
#End Region
        ''' <summary>
        ''' Shared across instances, so startup-model initialisation in _Init happens once per
        ''' process.
        ''' </summary>
        Private Shared _StartupModelVerified As Boolean
        ''' <summary>
        ''' The browser that currently carries _LoadFailHandler, or Nothing once the default handler
        ''' has been restored.
        ''' </summary>
        Private _lastBrowser As CtlBrowser
        Private _Initialised As Boolean
        Private _ProjectBuilder As NewProjectCreateActions
        Private _Params As Dictionary(Of String, String)
        Private _LastValidProjectName As Boolean
        ''' <summary>
        ''' The last generated fragment. It is "" after Reset or when generation stopped early.
        ''' </summary>
        Private _HtmlCode As String
        ''' <summary>
        ''' Shared re-entry guard used by DoCreate.
        ''' </summary>
        Private Shared _CreationInProgress As Boolean
    End Class
End Namespace
