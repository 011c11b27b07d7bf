''' <summary>
''' The code editor of one script block (the page code panel and FrmScriptBlock): it shows the
''' block's code in the chosen culture and writes the edits back into the block on ApplyChange.
''' Its context menu adds the language of the code and, for the blocks of the page, whether the
''' block is active.
''' </summary>
Public Class CtlCodeEdit
    Inherits CtlCodeEditBase

    Private _ScriptBlock As WebElement.Common.ScriptBlock
    Private _Culture As String
    Private _ElementID As String
    Private _EditorCreated As Boolean
    Private WithEvents _BSILanguage As DevExpress.XtraBars.BarSubItem
    Private WithEvents _BCIActive As DevExpress.XtraBars.BarCheckItem

    ''' <summary>
    ''' The user picked a language: the page block re-renders the page in it.
    ''' </summary>
    Public Event ChangePageCulture(sender As CtlCodeEdit, culture As String)
    ''' <summary>
    ''' The user switched the block on or off (ScriptBlock.Disabled is already set).
    ''' </summary>
    Public Event ChangeEnabled(sender As CtlCodeEdit, enabled As Boolean)

    Public Sub New()
        MyBase.New()
        _BSILanguage = New DevExpress.XtraBars.BarSubItem(BMPopup, My.Resources.Text.Control._0133)
        _BCIActive = New DevExpress.XtraBars.BarCheckItem(BMPopup, True)
        _BCIActive.Caption = My.Resources.Text.Control._0271
        PMContext.AddItem(_BSILanguage).BeginGroup = True
        PMContext.AddItem(_BCIActive)
    End Sub

    <System.ComponentModel.Browsable(False)>
    Public Property ScriptBlock As WebElement.Common.ScriptBlock
        Get
            Return _ScriptBlock
        End Get
        Set(value As WebElement.Common.ScriptBlock)
            _ScriptBlock = value
            LoadScriptBlock()
        End Set
    End Property

    ''' <summary>
    ''' Culture of the code shown (Nothing: the default one).
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property Culture As String
        Get
            Return _Culture
        End Get
        Set(value As String)
            _Culture = value
            LoadScriptBlock()
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property ElementID As String
        Get
            Return _ElementID
        End Get
        Set(value As String)
            _ElementID = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the code of this culture when the block has some for it; else the culture stays.
    ''' </summary>
    Public Sub SetCultureIfExists(culture As String)
        If _ScriptBlock IsNot Nothing AndAlso _ScriptBlock.Code.ValueExist(culture) Then
            Me.Culture = culture
        End If
    End Sub

    ''' <summary>
    ''' Creates the editor on the first block, then reloads it with the block's code.
    ''' </summary>
    Private Sub LoadScriptBlock()
        If _ScriptBlock Is Nothing Then Exit Sub
        If Not _EditorCreated Then
            _EditorCreated = True
            CreateEditor(_ScriptBlock.Code.GetValue(_Culture), _ScriptBlock.Type, _ScriptBlock.Collapse.GetValue(_Culture), _ScriptBlock.Disabled)
        Else
            ScriptType = _ScriptBlock.Type
            IsDisabled = _ScriptBlock.Disabled
            UpdateSourceCode(_ScriptBlock.Code.GetValue(_Culture), _ScriptBlock.Collapse.GetValue(_Culture))
        End If
        IsChanged = False
    End Sub

    Public Overrides Sub RefreshEditor(Optional applyChange As Boolean = True)
        If _ScriptBlock Is Nothing Then
            MyBase.RefreshEditor(applyChange)
        Else
            If applyChange Then Me.ApplyChange()
            LoadScriptBlock()
        End If
    End Sub

    ''' <summary>
    ''' The editor text goes back into the block, in the culture shown.
    ''' </summary>
    Private Sub CtlCodeEdit_EdApplyChange(sender As CtlCodeEditBase) Handles Me.EdApplyChange
        If _ScriptBlock Is Nothing OrElse IsReadOnly Then Exit Sub
        _ScriptBlock.Code.SetValue(SourceCode, _Culture)
        _ScriptBlock.Collapse.SetValue(MemoCollapse, _Culture)
    End Sub

    Private Sub PMContext_BeforePopup(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles PMContext.BeforePopup
        _BSILanguage.ClearLinks()
        For Each language As WebSite.Config.Language In Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage()
            Dim item As New DevExpress.XtraBars.BarCheckItem(BMPopup, String.Equals(Tools.Various.FormatCulture(language.Code), Tools.Various.FormatCulture(_Culture), StringComparison.OrdinalIgnoreCase))
            item.Caption = language.Name
            item.Tag = language.Code
            AddHandler item.ItemClick, AddressOf LanguageItem_ItemClick
            _BSILanguage.AddItem(item)
        Next
        ' Only a block of the page can be switched off; the page code itself is read only.
        Dim isBlock = _ScriptBlock IsNot Nothing AndAlso _ScriptBlock.Type <> WebElement.Common.EnuScriptType.Page
        _BCIActive.Visibility = If(isBlock, DevExpress.XtraBars.BarItemVisibility.Always, DevExpress.XtraBars.BarItemVisibility.Never)
        If isBlock Then _BCIActive.Checked = Not _ScriptBlock.Disabled
    End Sub

    Private Sub LanguageItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim culture = CStr(e.Item.Tag)
        If _ScriptBlock IsNot Nothing AndAlso _ScriptBlock.Type = WebElement.Common.EnuScriptType.Page Then
            RaiseEvent ChangePageCulture(Me, culture)
        Else
            Me.ApplyChange()
            Me.Culture = culture
        End If
    End Sub

    Private Sub _BCIActive_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles _BCIActive.ItemClick
        If _ScriptBlock Is Nothing Then Exit Sub
        _ScriptBlock.Disabled = Not _BCIActive.Checked
        IsDisabled = _ScriptBlock.Disabled
        RaiseEvent ChangeEnabled(Me, Not _ScriptBlock.Disabled)
    End Sub

End Class
