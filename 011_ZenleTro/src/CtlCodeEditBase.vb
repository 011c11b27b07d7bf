' Hosts a browser-based code editor page inside a WinForms control and links it to the host
' application in both directions. Toolbar and popup buttons call the Cmd methods, which run script
' functions in the page, or the browser's own clipboard methods, only once the browser reports it
' is initialized. The methods in the JS Callback region are the page's entry points: some read
' cached state (source, theme, script type, read-only flag, collapse memo, scroll position) and
' others report edits or block actions. Callbacks that touch UI or raise events are moved onto the
' control's thread with BeginInvoke or Invoke. CreateEditor must run before any command has an
' effect, and ApplyChange copies the page's current text back into the cached source before
' raising EdApplyChange.
Imports zenleTro.WebElement
Imports zenleTro.Tools
Imports CefSharp
Partial Public Class CtlCodeEditBase
    ''' <summary>
    ''' Win32 PostMessage queues the message to the window and returns without waiting for it to be
    ''' handled; ClosePopup is its only caller here.
    ''' </summary>
    Private Declare Auto Function PostMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Msg As UInt32, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer
    ''' <summary>
    ''' Stays Nothing until CreateEditor runs outside design mode. The WithEvents binding is what
    ''' connects the BrowserAfterNavigate and BrowserKeyDown handlers below.
    ''' </summary>
    Private WithEvents _CtlBrowser As CtlBrowser 'internal raison de blocage dans "ParentForm_Unload" (mettre un breakpoint sur [_Browser.Dispose() : Removing a handle that isn't in the table] si modification ... )
    ''' <summary>
    ''' Cached editor text, written by CreateEditor, UpdateSourceCode, JsUpdateSourceCode and
    ''' ApplyChange. It can lag behind what the user has typed until ApplyChange pulls the page
    ''' text.
    ''' </summary>
    Private _SourceCode As String
    ''' <summary>
    ''' Exposed read-only through Themes; the ThemeName setter does not check its value against this
    ''' list.
    ''' </summary>
    Private _Themes() As String = New String() {"default", "night", "monokai", "neat", "elegant", "cobalt", "eclipse", "rubyblue", "lesser-dark", "xq-dark"}
    Private _IsReadOnly As Boolean
    ''' <summary>
    ''' Stored and read back only by the page through JsSetScrollTop and JsGetScrollTop; nothing
    ''' else in this class uses it.
    ''' </summary>
    Private _ScrollTop As Integer
    ''' <summary>
    ''' Becomes True when navigation completes and is cleared before a browser refresh; ApplyChange
    ''' reads the editor text only while it is True.
    ''' </summary>
    Private _IsReady As Boolean
    ''' <summary>
    ''' Once True, JsChanged stops raising EdIsChanged; only the IsChanged setter can reset it.
    ''' </summary>
    Private _IsChanged As Boolean
    ''' <summary>
    ''' Used only when ApplicationConfig is Nothing; otherwise the theme lives in the configuration.
    ''' </summary>
    Private _ThemeName As String = "default"
    Private _ScriptType As WebElement.Common.EnuScriptType
    ''' <summary>
    ''' Collapse state kept as an opaque string for the page; _JsCollapseChanged compares new values
    ''' against it.
    ''' </summary>
    Private _MemoCollapse As String
    Private _IsDisabled As Boolean
    ''' <summary>
    ''' May be Nothing, in which case JsGetIntellisenseList serializes an empty dictionary instead.
    ''' </summary>
    Private _IntellisenseList As Dictionary(Of String, List(Of IntellisenseItem))
    Private _CollapseMode As EnuCollapseMode

    Public Sub New()
        ' Cet appel de méthode est requis par le concepteur.
        InitializeComponent()
        ' Ajoutez toute initialisation après l'appel de InitializeComponent().
    End Sub
    ''' <summary>
    ''' Disposes the browser first, then clears the remaining references held by this control.
    ''' </summary>
    Private Sub CtlCodeEditBase_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        GlobalConst.DisposeObj(_CtlBrowser)
        GlobalConst.DestroyLocalRefs(Me)
    End Sub

    ''' <summary>
    ''' Does nothing when no browser was created, for example in design mode or before CreateEditor.
    ''' </summary>
    Friend Sub StopBrowserControl()
        If Not CtlBrowser Is Nothing Then
            CtlBrowser.StopBrowserControl()
        End If
    End Sub


#Region "Events"
    ''' <summary>
    ''' Handed to the page as a raw integer by JsCollapseMode (Auto 0, CodeBlock 1, None 2), so
    ''' reordering members changes what the page receives.
    ''' </summary>
    Enum EnuCollapseMode
        Auto
        CodeBlock
        None
    End Enum

    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property Themes() As String()
        Get
            Return _Themes
        End Get
    End Property

    ''' <summary>
    ''' The setter raises EdMemoCollapseChanged on every assignment, even when the value is
    ''' unchanged. CreateEditor and UpdateSourceCode write the field directly, so they raise
    ''' nothing.
    ''' </summary>
    Public Property MemoCollapse() As String
        Get
            Return _MemoCollapse
        End Get
        Set(value As String)
            _MemoCollapse = value
            RaiseEvent EdMemoCollapseChanged(Me, value)
        End Set
    End Property


    Public Property CollapseMode() As EnuCollapseMode
        Get
            Return _CollapseMode
        End Get
        Set(value As EnuCollapseMode)
            _CollapseMode = value
        End Set
    End Property

    ''' <summary>
    ''' The setter raises EdReadOnlyChanged and then syncs the toolbar; the page learns the value
    ''' only by calling JsGetReadOnly.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property IsReadOnly() As Boolean
        Get
            Return _IsReadOnly
        End Get
        Set(value As Boolean)
            _IsReadOnly = value
            RaiseEvent EdReadOnlyChanged(Me, value)
            UpdateReadOnlyButton()
        End Set
    End Property


    ''' <summary>
    ''' Getter precedence: a disabled editor always reports "disabled", then the configured theme,
    ''' then the local field. The setter pushes the theme to the page immediately only when a
    ''' configuration exists; otherwise it just stores the value.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property ThemeName() As String
        Get
            If IsDisabled Then Return "disabled"
            If ApplicationConfig IsNot Nothing Then
                Return ApplicationConfig.CodeEditThemeName
            Else
                Return _ThemeName
            End If
        End Get
        Set(value As String)
            If ApplicationConfig IsNot Nothing Then
                ApplicationConfig.CodeEditThemeName = value
                CmdUpdateTheme(value)
            Else
                _ThemeName = value
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property IsChanged() As Boolean
        Get
            Return _IsChanged
        End Get
        Set(value As Boolean)
            _IsChanged = value
        End Set
    End Property


    ''' <summary>
    ''' Re-sends the theme through ThemeName, so setting True sends UpdateTheme('disabled') and
    ''' setting False restores the configured or local theme.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property IsDisabled() As Boolean
        Get
            Return _IsDisabled
        End Get
        Set(value As Boolean)
            _IsDisabled = value
            CmdUpdateTheme(ThemeName)
        End Set
    End Property


    ' Controls
    <System.ComponentModel.Browsable(False)>
    Private ReadOnly Property CtlBrowser() As CtlBrowser
        Get
            Return _CtlBrowser
        End Get
    End Property

    ''' <summary>
    ''' False in design mode. The empty Catch turns any failure into False, including the exception
    ''' raised when CreateEditor has not yet created the browser, and every Cmd method relies on
    ''' this guard.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property IsBrowserInitialized() As Boolean
        Get
            Try
                If Not IsInDesignMode Then Return CtlBrowser.IsBrowserInitialized
            Catch

            End Try
            Return False
        End Get
    End Property


    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property SourceCode() As String
        Get
            Return _SourceCode
        End Get
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property ScriptType() As WebElement.Common.EnuScriptType
        Get
            Return _ScriptType
        End Get
        Set(value As WebElement.Common.EnuScriptType)
            _ScriptType = value
        End Set
    End Property

    ''' <summary>
    ''' True only for the custom and Html script types; the page reads it through JsActivateTern.
    ''' </summary>
    Public ReadOnly Property ActivateTern() As Boolean
        Get
            Select Case ScriptType
                Case WebElement.Common.EnuScriptType.custom, WebElement.Common.EnuScriptType.Html
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property


    ''' <summary>
    ''' The block events below are raised on the control's thread because their callbacks go through
    ''' BeginInvoke.
    ''' </summary>
    Public Event EdUserSave(sender As CtlCodeEditBase)
    Public Event EdIsChanged(sender As CtlCodeEditBase)
    Public Event EdReadOnlyChanged(sender As CtlCodeEditBase, value As Boolean)
    Public Event EdMemoCollapseChanged(sender As CtlCodeEditBase, value As String)
    ''' <summary>
    ''' The handler fills value ByRef; with no handler attached, JsEdGetSelectedHtmlID returns
    ''' Nothing.
    ''' </summary>
    Public Event EdGetSelectedHtmlID(sender As CtlCodeEditBase, ByRef value As String)
    Public Event EdBlockAdd(sender As CtlCodeEditBase, scriptType As WebElement.Common.EnuScriptType, scriptPosition As WebElement.Common.EnuScriptPosition)
    Public Event EdBlockShow(sender As CtlCodeEditBase, elemID As String)
    Public Event EdBlockDelete(sender As CtlCodeEditBase, elemID As String)
    Public Event EdBlockMoveUp(sender As CtlCodeEditBase, keyName As String, scriptPosition As WebElement.Common.EnuScriptPosition, scriptType As WebElement.Common.EnuScriptType)
    Public Event EdBlockMoveDown(sender As CtlCodeEditBase, keyName As String, scriptPosition As WebElement.Common.EnuScriptPosition, scriptType As WebElement.Common.EnuScriptType)
    Public Event EdApplyChange(sender As CtlCodeEditBase)


#Region "Editor commands"
    ''' <summary>
    ''' Copy, Paste and Cut use the browser's own methods, while the other commands call named
    ''' script functions. All of them are no-ops until the browser is initialized.
    ''' </summary>
    Public Sub CmdCopy()
        If IsBrowserInitialized Then
            CtlBrowser.Copy()
        End If
    End Sub

    Public Sub CmdPaste()
        If IsBrowserInitialized Then
            CtlBrowser.Paste()
        End If
    End Sub

    Public Sub CmdCut()
        If IsBrowserInitialized Then
            CtlBrowser.Cut()
        End If
    End Sub

    Public Sub CmdUndo()
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("Undo()")
        End If
    End Sub

    Public Sub CmdRedo()
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("Redo()")
        End If
    End Sub

    Public Sub CmdToggleComment()
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("ToggleComment()")
        End If
    End Sub

    ''' <summary>
    ''' Builds a call such as UpdateTheme('monokai') from the given name.
    ''' </summary>
    Public Sub CmdUpdateTheme(themeName As String)
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("UpdateTheme('" & themeName & "')")
        End If
    End Sub

    ''' <summary>
    ''' Double quotes are escaped before the code is wrapped in a double-quoted script string, so
    ''' code a"b becomes WriteCode("a\"b").
    ''' </summary>
    Public Sub CmdWriteCode(code As String)
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("WriteCode(""" & code.Replace("""", "\""") & """)")
        End If
    End Sub

    ''' <summary>
    ''' The line is appended as a bare number, so ("bad token", 12) becomes ShowError("bad
    ''' token",12).
    ''' </summary>
    Public Sub CmdShowError(message As String, line As Integer)
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("ShowError(""" & message.Replace("""", "\""") & """," & line & ")")
        End If
    End Sub

    ''' <summary>
    ''' Called by RefreshEditor and UpdateSourceCode after the cached fields have changed.
    ''' </summary>
    Private Sub CmdReloadEditor()
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("ReloadEditor()")
        End If
    End Sub

    ''' <summary>
    ''' Acts only when ScriptType is PageHtml; for other script types the call does nothing.
    ''' </summary>
    Public Sub CmdSelectHtmlID(id As String)
        If IsBrowserInitialized And ScriptType = WebElement.Common.EnuScriptType.PageHtml Then
            CtlBrowser.InvokeScript("SelectHtmlID(""" & id & """)")
        End If
    End Sub


    Public Sub CmdFind()
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("Find()")
        End If
    End Sub

    Public Sub CmdFindNext()
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("FindNext()")
        End If
    End Sub

    Public Sub CmdFindPrev()
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("FindPrev()")
        End If
    End Sub


    Public Sub CmdFindReplace()
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("FindReplace()")
        End If
    End Sub

    Public Sub CmdFindReplaceAll()
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("FindReplaceAll()")
        End If
    End Sub

    Public Sub CmdTernRename()
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("TernRename()")
        End If
    End Sub

    Public Sub CmdTernShowType()
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("TernShowType()")
        End If
    End Sub

    Public Sub CmdTernShowDocs()
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("TernShowDocs()")
        End If
    End Sub

    Public Sub CmdTernJumpToDef()
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("TernJumpToDef()")
        End If
    End Sub

    Public Sub CmdTernSelectName()
        If IsBrowserInitialized Then
            CtlBrowser.InvokeScript("TernSelectName()")
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Creates an empty editor with script type None and default options.
    ''' </summary>
    Public Sub CreateEditor()
        CreateEditor("", WebElement.Common.EnuScriptType.None)
    End Sub

    ''' <summary>
    ''' Stores all state before the browser exists, so the values are in place whenever the page
    ''' queries them. In design mode only the fields are set and no browser is created, so every Cmd
    ''' method stays inert.
    ''' </summary>
    Public Sub CreateEditor(sourceCode As String, scriptType As WebElement.Common.EnuScriptType, Optional memoCollapse As String = "", Optional disabled As Boolean = False, Optional intellisenseList As Dictionary(Of String, List(Of IntellisenseItem)) = Nothing)
        _SourceCode = sourceCode
        _MemoCollapse = memoCollapse
        _IsDisabled = disabled
        _ScriptType = scriptType
        _IntellisenseList = intellisenseList
        If Not IsInDesignMode Then
            Dim cefSettings As New CtlBrowser.BrowserSettings
            cefSettings.PageCacheDisabled = True
            _CtlBrowser = New CtlBrowser(cefSettings, WebElement.Utils.HTMLEditPath(True) & "\CodeEdit\Start.html", Me)
            _CtlBrowser.Dock = DockStyle.Fill
            ' Browser shortcuts and its built-in context menu are turned off; keys go through
            ' BrowserKeyDown, and the page opens this control's popup through JsOpenContextMenu.
            _CtlBrowser.ShortcutsEnabled = False
            _CtlBrowser.AuthorizeNavigation = False
            _CtlBrowser.IsWebBrowserContextMenuEnabled = False
            Controls.Add(_CtlBrowser)
            ' Syncs the toolbar with IsReadOnly as soon as the editor exists.
            UpdateReadOnlyButton()
        End If
    End Sub


    ''' <summary>
    ''' By default calls ApplyChange first, so _SourceCode holds the typed text before the page
    ''' reloads.
    ''' </summary>
    Public Overridable Sub RefreshEditor(Optional applyChange As Boolean = True)
        If applyChange Then Me.ApplyChange()
        CmdReloadEditor()
    End Sub

    ''' <summary>
    ''' memoCollapse defaults to Nothing, which clears the stored collapse state. The field is
    ''' written directly, so EdMemoCollapseChanged is not raised.
    ''' </summary>
    Public Sub UpdateSourceCode(sourceCode As String, Optional memoCollapse As String = Nothing)
        _SourceCode = sourceCode
        _MemoCollapse = memoCollapse
        CmdReloadEditor()
    End Sub

    ''' <summary>
    ''' Hides only the editing items when read-only; Copy, Find, FindNext and FindPrev stay visible
    ''' in both modes.
    ''' </summary>
    Private Sub UpdateReadOnlyButton()
        If IsReadOnly Then
            Me.BBICut.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.BBIPaste.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.BBIUndo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.BBIRedo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.BBIFindReplace.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.BBIFindReplaceAll.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            Me.BBICut.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Me.BBIPaste.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Me.BBIUndo.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Me.BBIRedo.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Me.BBIFindReplace.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Me.BBIFindReplaceAll.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End If
    End Sub

    ''' <summary>
    ''' Applies one visibility value to every item in the named BMPopup category.
    ''' </summary>
    Private Sub ActivateButtonCategorie(catName As String, visible As DevExpress.XtraBars.BarItemVisibility)
        Dim cat As DevExpress.XtraBars.BarManagerCategory = BMPopup.Categories(catName)
        For i = 0 To cat.GetItemCount - 1
            cat.GetItem(i).Visibility = visible
        Next
    End Sub

    ''' <summary>
    ''' The Tern group is shown only in "javascript" mode on an editable editor. The menu opens at
    ''' the current mouse position.
    ''' </summary>
    Private Sub OpenContextMenu(modeName As String, word As String)
        Select Case modeName
            Case "javascript"
                If Not IsReadOnly Then
                    ActivateButtonCategorie("GrpTern", DevExpress.XtraBars.BarItemVisibility.Always)
                Else
                    ActivateButtonCategorie("GrpTern", DevExpress.XtraBars.BarItemVisibility.Never)
                End If
            Case Else
                ActivateButtonCategorie("GrpTern", DevExpress.XtraBars.BarItemVisibility.Never)
        End Select
        PMContext.ShowPopup(System.Windows.Forms.Cursor.Position)
    End Sub
#End Region

    Private Sub _CtlBrowser_BrowserAfterNavigate(sender As Object, uri As Uri) Handles _CtlBrowser.BrowserAfterNavigate
        _IsReady = True
    End Sub

    ''' <summary>
    ''' Modifiers is a bit mask in which bit value 1 is treated as shift. Code 83 applies the change
    ''' and saves only when bit value 2 is set and shift is not; with Modifiers = 3 the Else branch
    ''' runs instead, so code 83 does nothing there.
    ''' </summary>
    Private Sub _CtlBrowser_BrowserKeyDown(sender As Object, e As BrowserKeyEventArgs) Handles _CtlBrowser.BrowserKeyDown
        Dim isShift As Boolean = (e.Modifiers And 1) > 0
        If (e.Modifiers And 2) > 0 And Not isShift Then
            Select Case e.Code
                Case 83
                    ApplyChange()
                    RaiseEvent EdUserSave(Me)
            End Select
        Else
            Select Case e.Code
                Case 116
                    ApplyChange()
                    ' Clearing _IsReady before the refresh keeps ApplyChange from reading the page
                    ' until navigation completes again.
                    _IsReady = False
                    CtlBrowser.Refresh()
                Case 123
                    ApplyChange()
                    ' Applies the pending edits before opening the preview, so the preview sees
                    ' the current text.
                    Forms.RibbonCore.App.PMNavigator.OpenPrevisu(Nothing)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Closes at most one open SubMenuControlForm, the first one found, and ignores any exception.
    ''' JsMouseDown schedules it on the control's thread.
    ''' </summary>
    Private Sub ClosePopup()
        Try
            'L'appel de cette méthode WM_NCLBUTTONDOWN + message NCButton.None + message HitTestValues.HTCLOSE permet de fermer le popup
            PostMessage(Me.Handle, &HA1, 0, 0)
            For Each form As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
                If TypeOf form Is DevExpress.XtraBars.Forms.SubMenuControlForm Then
                    CType(form, DevExpress.XtraBars.Forms.SubMenuControlForm).Close()
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Combines three checks. DesignMode covers a directly sited control, LicenseManager covers
    ''' construction in the designer, and walking the Parent chain catches this control nested
    ''' inside another control that is being designed.
    ''' </summary>
    Friend ReadOnly Property IsInDesignMode() As Boolean
        Get
            If Me.DesignMode Then Return True
            If System.ComponentModel.LicenseManager.UsageMode = System.ComponentModel.LicenseUsageMode.Designtime Then Return True
            Dim ctl As System.Windows.Forms.Control = Me
            Do While ctl IsNot Nothing
                If ctl.Site IsNot Nothing AndAlso ctl.Site.DesignMode Then Return True
                ctl = ctl.Parent
            Loop
            Return False
        End Get
    End Property

#Region "Misc events"

    Private Sub BBIFind_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIFind.ItemClick
        CmdFind()
    End Sub

    Private Sub BBIFindNext_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIFindNext.ItemClick
        CmdFindNext()
    End Sub

    Private Sub BBIFindPrev_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIFindPrev.ItemClick
        CmdFindPrev()
    End Sub

    Private Sub BBIFindReplace_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIFindReplace.ItemClick
        CmdFindReplace()
    End Sub

    Private Sub BBIFindReplaceAll_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIFindReplaceAll.ItemClick
        CmdFindReplaceAll()
    End Sub

    Private Sub BBITernVarRename_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBITernVarRename.ItemClick
        CmdTernRename()
    End Sub

    Private Sub BBITernJumpToDef_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBITernJumpToDef.ItemClick
        CmdTernJumpToDef()
    End Sub

    Private Sub BBITernShowDocs_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBITernShowDocs.ItemClick
        CmdTernShowDocs()
    End Sub

    Private Sub BBITernShowDef_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBITernShowDef.ItemClick
        CmdTernShowType()
    End Sub

    Private Sub BBITernVarUsage_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBITernVarUsage.ItemClick
        CmdTernSelectName()
    End Sub

    Private Sub BBICopy_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBICopy.ItemClick
        CmdCopy()
    End Sub

    Private Sub BBICut_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBICut.ItemClick
        CmdCut()
    End Sub

    Private Sub BBIPaste_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIPaste.ItemClick
        CmdPaste()
    End Sub

    Private Sub BBIUndo_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIUndo.ItemClick
        CmdUndo()
    End Sub

    Private Sub BBIRedo_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIRedo.ItemClick
        CmdRedo()
    End Sub

#End Region

#Region "JS Callback"
    ''' <summary>
    ''' Reported to the page, which decides from it whether to enable Tern features.
    ''' </summary>
    Public Function JsActivateTern() As Boolean
        Return ActivateTern
    End Function


    ''' <summary>
    ''' Reads four definition files in a fixed order (browser, ecma5, oe, jquery), and the page
    ''' receives them by array position.
    ''' </summary>
    Public Function GetTernDefs() As String()
        Dim result(4 - 1) As String
        Dim pathDef As String = WebElement.Utils.HTMLEditPath(False) & "\CodeEdit\tern\defs\{0}.json"
        result(0) = OEIO.StreamReader.ReadText(String.Format(pathDef, "browser"), True, True)
        result(1) = OEIO.StreamReader.ReadText(String.Format(pathDef, "ecma5"), True, True)
        result(2) = OEIO.StreamReader.ReadText(String.Format(pathDef, "oe"), True, True)
        result(3) = OEIO.StreamReader.ReadText(String.Format(pathDef, "jquery"), True, True)
        Return result
    End Function


    ''' <summary>
    ''' Uses BeginInvoke to move the call onto the control's thread and return at once; the queued
    ''' call then runs OpenContextMenu.
    ''' </summary>
    Public Sub JsOpenContextMenu(modeName As String, word As String)
        Me.BeginInvoke(New Action(Of String, String)(AddressOf _JsOpenContextMenu), modeName, word)
    End Sub
    Private Sub _JsOpenContextMenu(modeName As String, word As String)
        OpenContextMenu(modeName, word)
    End Sub

    ''' <summary>
    ''' Raises the event synchronously on the calling thread and returns whatever a handler wrote
    ''' into result.
    ''' </summary>
    Public Function JsEdGetSelectedHtmlID() As String
        Dim result As String = Nothing
        RaiseEvent EdGetSelectedHtmlID(Me, result)
        Return result
    End Function

    ''' <summary>
    ''' Serializes an empty dictionary when no list was supplied, so the page always receives valid
    ''' JSON.
    ''' </summary>
    Public Function JsGetIntellisenseList() As String
        Return WebElement.Utils.JsonSerializer(IIf(_IntellisenseList Is Nothing, New Dictionary(Of String, List(Of IntellisenseItem)), _IntellisenseList))
    End Function


#Region "Function for collapse"
    ''' <summary>
    ''' Schedules ClosePopup on the control's thread without waiting for it.
    ''' </summary>
    Public Sub JsMouseDown()
        Me.BeginInvoke(New Action(AddressOf ClosePopup))
    End Sub
    ''' <summary>
    ''' Returns the enum ordinal, for example 1 for CodeBlock.
    ''' </summary>
    Public Function JsCollapseMode() As Integer
        Return CollapseMode
    End Function

    ''' <summary>
    ''' The integers are converted to the enum parameter types when EdBlockAdd is raised on the
    ''' control's thread.
    ''' </summary>
    Public Sub JsAddBlock(scriptType As Integer, scriptPosition As Integer)
        Me.BeginInvoke(New Action(Of Integer, Integer)(AddressOf _JsAddBlock), scriptType, scriptPosition)
    End Sub
    Private Sub _JsAddBlock(scriptType As Integer, scriptPosition As Integer)
        RaiseEvent EdBlockAdd(Me, scriptType, scriptPosition)
    End Sub

    Public Sub JsShowCodeEdit(elemID As String)
        Me.BeginInvoke(New Action(Of String)(AddressOf _JsShowCodeEdit), elemID)
    End Sub
    Private Sub _JsShowCodeEdit(elemID As String)
        RaiseEvent EdBlockShow(Me, elemID)
    End Sub

    Public Sub JsDeleteCodeEdit(elemID As String)
        Me.BeginInvoke(New Action(Of String)(AddressOf _JsDeleteCodeEdit), elemID)
    End Sub
    Private Sub _JsDeleteCodeEdit(elemID As String)
        RaiseEvent EdBlockDelete(Me, elemID)
    End Sub


    ''' <summary>
    ''' Replaces the cached text directly, without raising any event or touching IsChanged.
    ''' </summary>
    Public Sub JsUpdateSourceCode(newSourceCode As String)
        _SourceCode = newSourceCode
    End Sub

    Public Function JsGetSourceCode() As String
        Return SourceCode
    End Function

    Public Function JsScriptType() As Integer
        Return ScriptType
    End Function

    Public Function JsGetTheme() As String
        Return ThemeName
    End Function

    ''' <summary>
    ''' custom maps to "js" and Css maps to "css"; every other type, Html included, maps to
    ''' "custom".
    ''' </summary>
    Public Function JsGetLintType() As String
        Select Case ScriptType
            Case WebElement.Common.EnuScriptType.custom
                Return "js"
            Case WebElement.Common.EnuScriptType.Css
                Return "css"
            Case Else
                Return "custom"
        End Select
    End Function


    Public Function JsGetReadOnly() As Boolean
        Return IsReadOnly
    End Function

    Public Sub JsSetScrollTop(value As Integer)
        _ScrollTop = value
    End Sub

    Public Function JsGetScrollTop() As Integer
        Return _ScrollTop
    End Function

    Public Sub JsMoveUp(keyName As String, scriptPosition As Integer, scriptType As Integer)
        Me.BeginInvoke(New Action(Of String, Integer, Integer)(AddressOf _JsMoveUp), keyName, scriptPosition, scriptType)
    End Sub
    Private Sub _JsMoveUp(keyName As String, scriptPosition As Integer, scriptType As Integer)
        RaiseEvent EdBlockMoveUp(Me, keyName, scriptPosition, CType(scriptType, WebElement.Common.EnuScriptType))
    End Sub

    Public Sub JsMoveDown(keyName As String, scriptPosition As Integer, scriptType As Integer)
        Me.BeginInvoke(New Action(Of String, Integer, Integer)(AddressOf _JsMoveDown), keyName, scriptPosition, scriptType)
    End Sub

    Private Sub _JsMoveDown(keyName As String, scriptPosition As Integer, scriptType As Integer)
        RaiseEvent EdBlockMoveDown(Me, keyName, scriptPosition, CType(scriptType, WebElement.Common.EnuScriptType))
    End Sub

    ''' <summary>
    ''' Returns True for every elemID.
    ''' </summary>
    Public Function JsActiveMoveUp(elemID As String) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Returns False for every elemID.
    ''' </summary>
    Public Function JsActiveMoveDown(elemID As String) As Boolean
        Return False
    End Function
#End Region

    Public Function JsGetMemoCollapse() As String
        Return MemoCollapse
    End Function

    ''' <summary>
    ''' Uses a synchronous Invoke and raises EdIsChanged only on the first change after IsChanged is
    ''' reset; later calls return at once.
    ''' </summary>
    Public Sub JsChanged()
        If Not _IsChanged Then
            Me.Invoke(New Action(AddressOf _JsChanged))
            _IsChanged = True

        End If
    End Sub

    Private Sub _JsChanged()
        RaiseEvent EdIsChanged(Me)
    End Sub

    ''' <summary>
    ''' Waits, through Invoke, until _JsCollapseChanged has run on the control's thread.
    ''' </summary>
    Public Sub JsCollapseChanged(memo As String)
        Me.Invoke(New Action(Of String)(AddressOf _JsCollapseChanged), memo)
    End Sub

    ''' <summary>
    ''' EdIsChanged fires only when the memo differs, but the property assignment raises
    ''' EdMemoCollapseChanged every time. With "a" stored and "a" received, only
    ''' EdMemoCollapseChanged fires.
    ''' </summary>
    Private Sub _JsCollapseChanged(memo As String)
        If Not String.Equals(memo, Me.MemoCollapse) Then
            RaiseEvent EdIsChanged(Me)
        End If
        Me.MemoCollapse = memo
    End Sub
#End Region

    ''' <summary>
    ''' Does nothing, and raises no event, unless the editor is ready and editable. DoEvents lets
    ''' pending messages run before the page text is requested, and any exception from it is
    ''' ignored.
    ''' </summary>
    Public Sub ApplyChange()
        If _IsReady And Not IsReadOnly Then
            Try
                System.Windows.Forms.Application.DoEvents()
            Catch ex As Exception

            End Try
            Dim newSourceCode As String = CtlBrowser.InvokeScriptWaitResult("GetEditorText()", 10)
            ' A Nothing result keeps the previous cached text, yet EdApplyChange is still raised.
            If Not newSourceCode Is Nothing Then _SourceCode = newSourceCode
            RaiseEvent EdApplyChange(Me)
        End If
    End Sub

    ''' <summary>
    ''' Item type serialized into the list sent to the page; the third constructor stores the enum
    ''' member's name, so Prty becomes "Prty".
    ''' </summary>
    Public Class IntellisenseItem
        Public Value As String
        Public Help As String
        Public Tip As String
        Public TypeName As String
        Public Enum EnuType
            Prty = 1
        End Enum
        Public Sub New(pValue As String)
            Value = pValue
        End Sub
        Public Sub New(pValue As String, pHelp As String)
            Value = pValue
            Help = pHelp
        End Sub
        Public Sub New(pValue As String, pHelp As String, pIcon As EnuType)
            Value = pValue
            Help = pHelp
            TypeName = pIcon.ToString
        End Sub
    End Class
End Class
