' Drives the ribbon's border-style popup menu for the elements selected in the page editor. Init
' rebuilds the menu with one check item per border-style value, and BindEvents hooks the menu
' events. StartSelect reads the selection's common border style into the activator button's Tag
' and caption. When the menu opens, that Tag becomes _SelectedValue and the matching item is
' pressed. A click writes the value into every selected element between before and after
' snapshots, live-updates the CSS, then calls StartSelect again. All state lives in shared fields,
' so StartSelect must have run before a save, because it sets the zone, state and media key that
' SaveResult writes to.
Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports zenleTro.Tools
Imports zenleTro.Tools.Enu
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement.StylesManager.Styles
Imports zenleTro.WebElement.StylesManager.StylesZone

Namespace Forms.RibbonCore.RPStyles
    Friend NotInheritable Class PMBorderStyle
        ''' <summary>
        ''' These shared fields are read from CurrentFrmMain when the class is first used, so the
        ''' main form and its menu items must exist by then.
        ''' </summary>
        Private Shared _PMBorderStyle As PopupMenu = CurrentFrmMain.PMBorderStyle
        Private Shared _PMBorderStyleBBIDefault As BarButtonItem = CurrentFrmMain.PMBorderStyleBBIDefault
        ''' <summary>
        ''' StartSelect captures the zone, state and media key, and SaveResult reuses them, so a
        ''' save writes to the same styles that were read.
        ''' </summary>
        Private Shared _ZoneName As String
        Private Shared _StyleState As EnuStyleState
        Private Shared _MediaKey As String
        ''' <summary>
        ''' novalue here stands for a mixed selection or a cleared border.
        ''' </summary>
        Private Shared _SelectedValue As CssItems.CssEnum.BorderStyle
        ''' <summary>
        ''' The button that opened the menu; each save rewrites its Tag and Caption.
        ''' </summary>
        Private Shared _ActivatorItem As BarButtonItem
        Private Shared _TConvCssEnumBorderStyle As New CssItems.Converter.TConvCssEnumBorderStyle

#Region " Propriétés "
        Public Shared ReadOnly Property SelectedValue As CssItems.CssEnum.BorderStyle
            Get
                Return _SelectedValue
            End Get
        End Property
#End Region

        Friend Shared Sub BindEvents()
            AddHandler _PMBorderStyle.CloseUp, AddressOf PMBorderStyle_CloseUp
            AddHandler _PMBorderStyle.BeforePopup, AddressOf PMBorderStyle_BeforePopup
            AddHandler _PMBorderStyleBBIDefault.ItemClick, AddressOf PMFontSizeBBIDefault_ItemClick
        End Sub

        ''' <summary>
        ''' Existing links such as the default button are kept aside, the menu is cleared, the enum
        ''' items are added, and the kept items are appended, so they always follow the generated
        ''' list.
        ''' </summary>
        Friend Shared Sub Init()
            Dim miscMenuItem As New List(Of BarItem)
            For Each item As BarItemLink In _PMBorderStyle.ItemLinks : miscMenuItem.Add(item.Item) : Next
            CurrentFrmMain.ClearAllItemInPopupMenu(_PMBorderStyle)

            For Each borderStyle As Object In [Enum].GetValues(GetType(CssItems.CssEnum.BorderStyle))
                ' novalue gets no item of its own; the default button sets it instead.
                If borderStyle = CssItems.CssEnum.BorderStyle.novalue Then Continue For
                ' The caption comes from the converter's text, while the Tag keeps the enum value
                ' that UpdateCheckItem and MenuItemDown compare against.
                _PMBorderStyle.AddItem(PMNewItem(_TConvCssEnumBorderStyle.ConvertTo(borderStyle, GetType(String)), borderStyle))
            Next

            For Each item In miscMenuItem : _PMBorderStyle.AddItem(item) : Next
        End Sub

        ''' <summary>
        ''' Presses every button whose Tag equals _SelectedValue and releases the rest, so at most
        ''' the matching value appears checked.
        ''' </summary>
        Private Shared Sub UpdateCheckItem()
            For Each item As BarItemLink In _PMBorderStyle.ItemLinks
                If TypeOf item.Item Is BarButtonItem Then
                    If item.Item.Tag = _SelectedValue Then
                        CType(item.Item, BarButtonItem).Down = True
                    Else
                        CType(item.Item, BarButtonItem).Down = False
                    End If
                End If
            Next
        End Sub

        Private Shared Function PMNewItem(ByVal caption As String, ByVal value As CssItems.CssEnum.BorderStyle) As BarButtonItem
            Dim ResultItem As New BarButtonItem
            AddHandler ResultItem.ItemClick, AddressOf MenuItemDown
            ResultItem.ButtonStyle = BarButtonStyle.Check
            ResultItem.Caption = caption
            ResultItem.Tag = value
            Return ResultItem
        End Function

        ''' <summary>
        ''' Folds the selected elements' border styles into one value. The first style is kept, and
        ''' any later different one turns the result into novalue and stops the loop. For example,
        ''' solid then solid gives solid, while solid then dashed gives novalue. An empty selection
        ''' leaves novalue.
        ''' </summary>
        Friend Shared Sub StartSelect(ByVal activatorItem As DevExpress.XtraBars.BarButtonItem)
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState
            _MediaKey = CurrentFrmPageEdit.MediaKey

            Dim resChildSize As CssItems.CssEnum.BorderStyle = CssItems.CssEnum.BorderStyle.novalue
            For Each item As ElementBase In CurrentFrmPageEdit.Selected.Elements
                Dim borderStyle As CssItems.CssEnum.BorderStyle = item.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Border.Style
                If resChildSize <> CssItems.CssEnum.BorderStyle.novalue AndAlso resChildSize <> borderStyle Then
                    resChildSize = CssItems.CssEnum.BorderStyle.novalue
                    Exit For
                End If
                resChildSize = borderStyle
            Next
            activatorItem.Tag = resChildSize
            ' A mixed or unset value shows a resource text followed by " ..." instead of a style
            ' name.
            If resChildSize = CssItems.CssEnum.BorderStyle.novalue Then
                activatorItem.Caption = My.Resources.Text.Control._0081 & " ..."
            Else
                activatorItem.Caption = _TConvCssEnumBorderStyle.ConvertTo(resChildSize, GetType(String))
            End If

            DisabledChildStyle(resChildSize)
        End Sub

        ''' <summary>
        ''' The border size and color buttons are enabled only when a visible style is set; both
        ''' none and novalue disable them.
        ''' </summary>
        Private Shared Sub DisabledChildStyle(ByVal borderStyle As CssItems.CssEnum.BorderStyle)
            If borderStyle = CssItems.CssEnum.BorderStyle.novalue Or borderStyle = CssItems.CssEnum.BorderStyle.none Then
                CurrentFrmMain.BBIElementBorderSize.Enabled = False
                CurrentFrmMain.BBIElementBorderColor.Enabled = False
            Else
                CurrentFrmMain.BBIElementBorderSize.Enabled = True
                CurrentFrmMain.BBIElementBorderColor.Enabled = True
            End If
        End Sub

        ''' <summary>
        ''' The steps run in a fixed order: a before snapshot, the writes, an after snapshot, a live
        ''' CSS update, a grid refresh, and a re-read through StartSelect.
        ''' </summary>
        Private Shared Sub SaveResult()
            If CurrentFrmPageEdit Is Nothing Then Exit Sub

            'Sauvegarde le snapshootbefore
            CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.before)

            'Sauvegarde le style
            For Each item As ElementBase In CurrentFrmPageEdit.Selected.Elements
                Dim style As Styles = item.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState)
                'Sauvegarde le style directement dans le css
                style.Border.Style = _SelectedValue

                ' Choosing none or the default also clears the width and color, so no stale border
                ' settings stay behind.
                If _SelectedValue = CssItems.CssEnum.BorderStyle.none Or _SelectedValue = CssItems.CssEnum.BorderStyle.novalue Then
                    'Remet la taille à zero
                    style.Border.Width.SetCss("")
                    style.Border.Color = Nothing
                End If
            Next

            'Sauvegarde le snapshootafter
            CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.after)

            'Sauvegarde le contenu dans le controlecss
            'Avec LiveUpdate, on met le css à jour directement
            CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
            CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()

            ' Re-reading updates the activator caption and re-applies DisabledChildStyle for the
            ' new value.
            StartSelect(_ActivatorItem)
        End Sub

        Private Shared Sub PMBorderStyle_BeforePopup(sender As Object, e As CancelEventArgs)
            ' The popup reads its starting value from the activator's Tag, which StartSelect
            ' filled.
            _ActivatorItem = _PMBorderStyle.Activator.item
            _SelectedValue = CType(_ActivatorItem.Tag, CssItems.CssEnum.BorderStyle)
            UpdateCheckItem()
        End Sub

        Private Shared Sub PMBorderStyle_CloseUp(sender As Object, e As EventArgs)
        End Sub

        Private Shared Sub PMFontSizeBBIDefault_ItemClick(sender As Object, e As ItemClickEventArgs)
            ' novalue goes through the same path as none in SaveResult, so width and color are
            ' cleared too.
            _SelectedValue = CssItems.CssEnum.BorderStyle.novalue
            SaveResult()
        End Sub

        Private Shared Sub MenuItemDown(ByVal sender As Object, ByVal e As ItemClickEventArgs)
            Dim Item As BarButtonItem = e.Item
            ' Clicking the value that is already selected does nothing, which avoids an extra pair
            ' of snapshots.
            If _SelectedValue = Item.Tag Then Exit Sub
            If Item.Down Then
                _SelectedValue = CType(Item.Tag, CssItems.CssEnum.BorderStyle)
            End If
            SaveResult()
        End Sub

    End Class
End Namespace
