' Hosts a code editor page inside an embedded browser control and keeps the editor's text,
' language mode and colour theme in step with the toolbar menus around it. Setting this control as
' the browser's bound object lets page script call the public Js* methods to read the cached text,
' mode and theme and to push edited text back. When the browser is running, properties call named
' editor functions through InvokeScript. Each property checks IsBrowserInitialized first, so
' values set before the page loads are only cached and are handed to the page when it asks for
' them.
Imports System.Web
Imports ZenleTro.WebElement

Public Class CtlCodeEdit
    ''' <summary>
    ''' Theme names offered in the style menu; the constructor builds one check item per entry, in
    ''' this order.
    ''' </summary>
    Private _Themes As String() = {"default", "night", "monokai", "neat", "elegant", "cobalt", "eclipse", "rubyblue", "lesser-dark", "xq-dark"}
    Private _SourceCode As String
    Private _ScriptType As Common.EnuScriptType
    <System.ComponentModel.Browsable(False)> _
    Friend ReadOnly Property Themes As String()
        Get
            Return _Themes
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
    Friend Property SourceCode As String
        Get
            ' Refreshes the cache from the live editor first, so callers get the current text
            ' rather than the last value assigned.
            UpdateSourceCode()
            Return _SourceCode
        End Get
        Set(value As String)
            _SourceCode = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Friend Property ScriptType As Common.EnuScriptType
        Get
            Return _ScriptType
        End Get
        Set(value As Common.EnuScriptType)
            _ScriptType = value
            ' Syncs the mode menu before telling the editor, so the menu matches even when the
            ' browser is not running yet.
            CheckSelectedMode()
            If IsBrowserInitialized = True Then
                CtlBrowser.InvokeScript("UpdateMode('" & ScriptTypeToMIME(value) & "')")
            End If
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Private Property Theme As String
        Get
            ' Stored in the application configuration rather than a field, so the chosen theme
            ' carries over to other instances.
            Return ZenleTro.Tools.Common.ApplicationConfig.CodeEditThemeName
        End Get
        Set(value As String)
            ZenleTro.Tools.Common.ApplicationConfig.CodeEditThemeName = value
            If IsBrowserInitialized = True Then
                CtlBrowser.InvokeScript("UpdateTheme('" & value & "')")
            End If
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Friend ReadOnly Property Modified As Boolean
        Get
            If IsBrowserInitialized = True Then
                ' When the browser is not initialized, no Return runs and the property yields the
                ' Boolean default, False.
                Return CtlBrowser.InvokeScript("GetIsModified()")
            End If
        End Get
    End Property
    Private Sub UpdateSourceCode()
        If IsBrowserInitialized = False Then Exit Sub
        Dim NewSourceCode As String = CtlBrowser.InvokeScript("GetEditorText()")
        ' A Nothing result from the script call leaves the previously cached text in place.
        If NewSourceCode IsNot Nothing Then
            _SourceCode = NewSourceCode
        End If
    End Sub
    <System.ComponentModel.Browsable(False)> _
    Friend ReadOnly Property IsBrowserInitialized As Boolean
        Get
            Try
                ' Outside design mode the browser's own flag is returned; in design mode no Return
                ' runs, giving False, and any exception from the browser is also reported as
                ' False.
                If IsInDesignMode() = False Then
                    Return CtlBrowser.IsBrowserInitialized
                End If
            Catch
                Return False
            End Try
        End Get
    End Property
    Public Sub JsUpdateSourceCode(ByVal NewSourceCode As String)
        _SourceCode = NewSourceCode
    End Sub
    Public Function JsGetSourceCode() As String
        Return _SourceCode
    End Function
    Public Function JsGetModeMIME() As String
        Return ScriptTypeToMIME(ScriptType)
    End Function
    Public Function JsGetTheme() As String
        Return Theme
    End Function
    Public Sub New()
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        If IsInDesignMode() = True Then Exit Sub
        ' Going through the property, not the field, also checks the HTML menu item.
        ScriptType = Common.EnuScriptType.Html
        ' BeginUpdate and EndUpdate bracket the loop so the menu is rebuilt once rather than per
        ' item.
        BSIStyles.BeginUpdate()
        For Each Theme As String In Themes
            ' Me.Theme is the saved setting; the loop variable Theme shadows it, so the qualifier
            ' is required. Only the item matching the saved name starts checked.
            If Me.Theme.Equals(Theme) = True Then
                BSIStyles.AddItem(NewThemeItem(Theme, True))
            Else
                BSIStyles.AddItem(NewThemeItem(Theme, False))
            End If
        Next
        BSIStyles.EndUpdate()
        ' Binding this control exposes its public Js* methods to the page loaded from StartupUrl.
        CtlBrowser.BoundObject = Me
        CtlBrowser.PageCacheDisabled = True
        CtlBrowser.ShortcutsEnabled = False
        CtlBrowser.StartupUrl = WebElement.Utils.HTMLEditPath & "\CodeEdit\Start.htm"
    End Sub
    Private Function NewThemeItem(ByVal ThemeName As String, ByVal Checked As Boolean) As DevExpress.XtraBars.BarCheckItem
        Dim NewItem As New DevExpress.XtraBars.BarCheckItem()
        ' Every theme item gets the same group index, so the bar manager treats them as one group
        ' where checking one unchecks the others.
        NewItem.GroupIndex = 69147
        NewItem.Caption = ThemeName
        NewItem.Checked = Checked
        AddHandler NewItem.ItemClick, AddressOf ThemeItemClick
        Return NewItem
    End Function
    Private Sub ThemeItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Skips the config write and the script call when the clicked theme is already active.
        If Theme.Equals(e.Item.Caption) = False Then
            Theme = e.Item.Caption
        End If
    End Sub
    Private Function IsInDesignMode() As Boolean
        ' DesignMode is only true for the control sited directly on the designer, so the loop
        ' walks up the parents to catch hosting inside another designed control.
        If Me.DesignMode Then Return True
        Dim ParentControl As Control = Me.Parent
        While (ParentControl IsNot Nothing)
            If ParentControl.Site IsNot Nothing Then
                If ParentControl.Site.DesignMode Then Return True
            End If
            ParentControl = ParentControl.Parent
        End While
        Return False
    End Function
    Private Sub BarButtonItem3_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBICopy.ItemClick
        CtlBrowser.Copy()
    End Sub

    Private Sub BarButtonItem5_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIPaste.ItemClick
        CtlBrowser.Paste()
    End Sub

    Private Sub BarButtonItem4_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBICut.ItemClick
        CtlBrowser.Cut()
    End Sub

    Private Sub BarButtonItem6_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIUndo.ItemClick
        CtlBrowser.InvokeScript("Undo()")
    End Sub

    Private Sub BarButtonItem7_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIRedo.ItemClick
        CtlBrowser.InvokeScript("Redo()")
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIUncomment.ItemClick
        ' The Uncomment button passes true and the Comment button below passes false.
        CtlBrowser.InvokeScript("CommentSelection(true)")
    End Sub

    Private Sub BarButtonItem2_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIComment.ItemClick
        CtlBrowser.InvokeScript("CommentSelection(false)")
    End Sub

    Private Sub BarButtonItem8_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIIndent.ItemClick
        CtlBrowser.InvokeScript("AutoFormatSelection()")
    End Sub
    Private Function ScriptTypeToMIME(ByVal ScriptType As Common.EnuScriptType) As String
        ' For example Php yields "application/x-httpd-php"; any type not listed yields an empty
        ' string.
        Select Case ScriptType
            Case Common.EnuScriptType.Html
                Return "text/html"
            Case Common.EnuScriptType.Javascript
                Return "application/json"
            Case Common.EnuScriptType.Php
                Return "application/x-httpd-php"
            Case Common.EnuScriptType.Css
                Return "text/css"
            Case Else
                Return ""
        End Select
    End Function
    Private Sub CheckSelectedMode()
        ' A type with no matching menu item leaves the current checks unchanged.
        Select Case ScriptType
            Case Common.EnuScriptType.Html
                BSIModeHTML.Checked = True
            Case Common.EnuScriptType.Javascript
                BSIModeJavascript.Checked = True
            Case Common.EnuScriptType.Php
                BSIModePHP.Checked = True
            Case Common.EnuScriptType.Css
                BSIModeCSS.Checked = True
        End Select
    End Sub

    Private Sub BSIModeHTML_CheckedChanged(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BSIModeHTML.CheckedChanged
        ' The guard stops the loop in which setting ScriptType re-checks this item through
        ' CheckSelectedMode and raises CheckedChanged again.
        If ScriptType <> Common.EnuScriptType.Html Then
            ScriptType = Common.EnuScriptType.Html
        End If
    End Sub

    Private Sub BSIModeJavascript_CheckedChanged(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BSIModeJavascript.CheckedChanged
        If ScriptType <> Common.EnuScriptType.Javascript Then
            ScriptType = Common.EnuScriptType.Javascript
        End If
    End Sub

    Private Sub BSIModePHP_CheckedChanged(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BSIModePHP.CheckedChanged
        If ScriptType <> Common.EnuScriptType.Php Then
            ScriptType = Common.EnuScriptType.Php
        End If
    End Sub

    Private Sub BSIModeCSS_CheckedChanged(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BSIModeCSS.CheckedChanged
        If ScriptType <> Common.EnuScriptType.Css Then
            ScriptType = Common.EnuScriptType.Css
        End If
    End Sub
End Class
