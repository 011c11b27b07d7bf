' Drives the page-language popup menu. Reload fills the menu with one check item per active
' language, each tagged with its Language, and StartSelect shows the current page's culture on the
' activator button, keeping the culture name in that button's Tag. Before the menu opens, the
' activator and its Tag are captured in shared fields and the matching item is pressed. Picking
' another language writes its code into the page's Culture between two snapshots and refreshes the
' editor and the activator.
Imports zenleTro.Tools
Imports zenleTro.Tools.Common

Namespace Forms.Main.RibbonCore.RPPage
Friend NotInheritable Class PMLanguage

    ''' <summary>
    ''' Read the first time the class is used, so the main form must exist by then; every method
    ''' works on this one menu instance.
    ''' </summary>
    Private Shared _PMLanguage As DevExpress.XtraBars.PopupMenu = BaseForm.CurrentFrmMain.PMLanguage
    ''' <summary>
    ''' Holds either the culture last captured from the activator's Tag or the code of the language
    ''' just picked; item codes are compared against it case-sensitively.
    ''' </summary>
    Private Shared _SelectedValue As String
    ''' <summary>
    ''' Holds the activator of the last popup so SaveResult can refresh that same button.
    ''' </summary>
    Private Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem

#Region "Propriétés"

    Public Shared ReadOnly Property SelectedValue() As String
        Get
            Return _SelectedValue
        End Get
    End Property

#End Region

#Region "Evènement"

    Friend Shared Sub BindEvents()
        ' Each call adds another pair of handlers, so this must run only once.
        AddHandler _PMLanguage.CloseUp, AddressOf PMLanguage_CloseUp
        AddHandler _PMLanguage.BeforePopup, AddressOf PMLanguage_BeforePopup
    End Sub

    Friend Shared Sub Init()
    End Sub

    Friend Shared Sub Reload(ByVal activatorItem As DevExpress.XtraBars.BarButtonItem)
        ' Clearing Tag makes StartSelect treat the culture as unknown and redraw the caption and
        ' flags.
        activatorItem.Tag = Nothing
        activatorItem.LargeGlyph = Nothing
        BaseForm.CurrentFrmMain.ClearAllItemInPopupMenu(_PMLanguage)

        For Each Language As zenleTro.WebSite.Config.Language In GlobalConfiguration.ListLanguage.ListOfActiveLanguage
            _PMLanguage.AddItem(PMNewItem(Language))
        Next

        StartSelect(activatorItem)

    End Sub

    Private Shared Sub UpdateCheckItem()
        For Each ItemLink As DevExpress.XtraBars.BarItemLink In _PMLanguage.ItemLinks
            If TypeOf ItemLink.Item Is DevExpress.XtraBars.BarButtonItem Then
                ' Every button in the menu is expected to carry a Language in Tag, as PMNewItem
                ' sets it.
                If DirectCast(ItemLink.Item.Tag, zenleTro.WebSite.Config.Language).Code = _SelectedValue Then
                    DirectCast(ItemLink.Item, DevExpress.XtraBars.BarButtonItem).Down = True
                Else
                    DirectCast(ItemLink.Item, DevExpress.XtraBars.BarButtonItem).Down = False
                End If
            End If
        Next
    End Sub

#End Region

#Region "Méthodes"

    Private Shared Function PMNewItem(ByVal language As zenleTro.WebSite.Config.Language) As DevExpress.XtraBars.BarButtonItem
        Dim Ret As New DevExpress.XtraBars.BarButtonItem
        Ret.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        AddHandler Ret.ItemClick, AddressOf MenuItemDown
        Ret.Caption = language.Name
        ' The default language gets a resource suffix after its name.
        If language.DefaultLanguage Then Ret.Caption &= " " & My.Resources.Text.Control._0132
        Ret.Tag = language
        Ret.Glyph = Nothing
        ' Image.Clone gives each item its own copy, separate from the language's flag image.
        Ret.Glyph = DirectCast(language.FlagImageSrc.Clone, Image)
        Return Ret
    End Function

    Friend Shared Sub StartSelect(ByVal activatorItem As DevExpress.XtraBars.BarButtonItem)
        ' Nothing is updated while no page editor is open.
        If CurrentFrmPageEdit Is Nothing Then Return
        ' The button is hidden when one or zero languages are active, since there is nothing to
        ' choose.
        If GlobalConfiguration.ListLanguage.ListOfActiveLanguage.Count > 1 Then
            activatorItem.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        Else
            activatorItem.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If
        ' The button is disabled in the code editor.
        If CurrentFrmPageEdit.EditorType = FrmPageEdit.EnuEditorType.CodeEditor Then
            activatorItem.Enabled = False
        Else
            activatorItem.Enabled = True
        End If

        Dim CultureExists As Boolean = False
        Dim CultureName As String = CurrentFrmPageEdit.PageConnection.Page.Culture

        'Affichage du drapeau et du nom de la culture associée à la page courante dans le combobox

        If Not activatorItem.Tag Is Nothing AndAlso activatorItem.Tag.ToUpper = CultureName.ToUpper Then
            CultureExists = True
        End If

        ' If Tag still holds the same culture, compared ignoring case ("fr" against "FR" counts as
        ' equal), the caption and flags are already right. Otherwise the caption is reset and the
        ' flags of the first active language whose code matches are shown. If no language matches,
        ' the glyphs stay as they were.
        If Not CultureExists Then
            activatorItem.Caption = My.Resources.Text.Control._0133
            For Each Language As zenleTro.WebSite.Config.Language In GlobalConfiguration.ListLanguage.ListOfActiveLanguage
                If Language.Code.ToUpper = CultureName.ToUpper Then
                    activatorItem.Glyph = Nothing
                    activatorItem.LargeGlyph = Nothing
                    activatorItem.Glyph = DirectCast(Language.FlagImageSrc.Clone, Image)
                    activatorItem.LargeGlyph = DirectCast(Language.FlagImageSrc32.Clone, Image)
                    Exit For
                End If
            Next
        End If
        ' The culture name is remembered for the next comparison, and PMLanguage_BeforePopup reads
        ' it as the current value.
        activatorItem.Tag = CultureName
    End Sub

    Private Shared Sub SaveResult()
        If CurrentFrmPageEdit Is Nothing Then Return
        ' The two snapshots bracket the Culture assignment, so the state before and after the
        ' change are both recorded.
        CurrentFrmPageEdit.AddPageSnapShootPage(Enu.EnuSnapShootType.MemoPreviousState)
        CurrentFrmPageEdit.PageConnection.Page.Culture = _SelectedValue
        CurrentFrmPageEdit.AddPageSnapShootPage(Enu.EnuSnapShootType.NewSelectionState)
        ' The selection is cleared before the editor reloads with the new culture.
        CurrentFrmPageEdit.Selected.Elements.Clear()
        CurrentFrmPageEdit.ReloadCurrentEditor()
        CurrentFrmPageEdit.PririRioReload()
        CurrentFrmPageEdit.OpenBarTitle()
        StartSelect(_ActivatorItem)
    End Sub

#End Region

#Region "Menu Contextuel Cultures"

    Private Shared Sub PMLanguage_BeforePopup(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        _ActivatorItem = _PMLanguage.Activator.item
        ' Tag holds the culture string that StartSelect stored.
        _SelectedValue = _ActivatorItem.Tag
        UpdateCheckItem()
    End Sub

    Private Shared Sub PMLanguage_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Shared Sub MenuItemDown(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim it As DevExpress.XtraBars.BarButtonItem = DirectCast(e.Item, DevExpress.XtraBars.BarButtonItem)
        ' Picking the language already in use does nothing.
        If _SelectedValue = DirectCast(it.Tag, zenleTro.WebSite.Config.Language).Code Then Return
        ' _SelectedValue changes only if the clicked item ends up pressed, but SaveResult runs in
        ' both cases.
        If it.Down Then _SelectedValue = DirectCast(it.Tag, zenleTro.WebSite.Config.Language).Code
        SaveResult()
    End Sub

#End Region

End Class
End Namespace
