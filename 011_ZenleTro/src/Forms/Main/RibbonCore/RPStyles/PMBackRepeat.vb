' Drives the background-repeat popup menu on the ribbon: it lists each CSS repeat value as a check
' button, shows which value the selected page elements share, and writes a chosen value to all of
' them. StartSelect must run first, because it captures the zone, style state and media key from
' the page editor and stores the shared value in the activator button's Tag. BeforePopup then
' copies that Tag into the shared _SelectedValue and ticks the matching item. A click on a value
' item or on the default button calls SaveResult, which applies the value and calls StartSelect
' again to refresh the activator.
Imports zenleTro.WebElement.StylesManager.StylesZone
Imports zenleTro.WebElement.StylesManager.CssItems


Namespace Forms.Main.RibbonCore.RPStyles
    Friend NotInheritable Class PMBackRepeat

        ''' <summary>
        ''' These shared fields are read from the main form when the class is first touched, so the
        ''' main form must already exist by then.
        ''' </summary>
        Private Shared _PMBackRepeat As DevExpress.XtraBars.PopupMenu = BaseForm.CurrentFrmMain.PMBackRepeat
        Private Shared _PMBackRepeatBBIDefault As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.PMBackRepeatBBIDefault
        Private Shared _TConvCssEnumRepeat As New zenleTro.WebElement.StylesManager.CssItems.Converter.TConvCssEnumRepeat

        ''' <summary>
        ''' SaveResult writes to the zone, state and media key captured here by StartSelect rather
        ''' than reading them again.
        ''' </summary>
        Private Shared _ZoneName As String
        Private Shared _StyleState As zenleTro.WebElement.StylesManager.StylesZone.EnuStyleState
        Private Shared _SelectedValue As zenleTro.WebElement.StylesManager.CssItems.CssEnum.Repeat
        ''' <summary>
        ''' This is the button that opened the menu; its Tag carries the shared value, and
        ''' SaveResult passes it back to StartSelect.
        ''' </summary>
        Private Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem
        Private Shared _MediaKey As String


        Public Shared ReadOnly Property SelectedValue() As zenleTro.WebElement.StylesManager.CssItems.CssEnum.Repeat
            Get
                Return _SelectedValue
            End Get

        End Property
        Friend Shared Sub BindEvents()

            AddHandler _PMBackRepeat.CloseUp, AddressOf PMBackRepeat_CloseUp
            AddHandler _PMBackRepeat.BeforePopup, AddressOf PMBackRepeat_BeforePopup
            AddHandler _PMBackRepeatBBIDefault.ItemClick, AddressOf PMBackRepeatBBIDefault_ItemClick

        End Sub
        ''' <summary>
        ''' The generated value items are placed first: the items already in the menu are
        ''' remembered, the menu is cleared, one check button is added per Repeat value except
        ''' novalue, and the remembered items are then appended again.
        ''' </summary>
        Friend Shared Sub Init()

            Dim preItems As New List(Of DevExpress.XtraBars.BarItem)
            For Each i As DevExpress.XtraBars.BarItemLink In _PMBackRepeat.ItemLinks
                preItems.Add(i.Item)
            Next

            BaseForm.CurrentFrmMain.ClearAllItemInPopupMenu(_PMBackRepeat)

            For Each v_Repeat As Object In [Enum].GetValues(GetType(zenleTro.WebElement.StylesManager.CssItems.CssEnum.Repeat))
                If v_Repeat = zenleTro.WebElement.StylesManager.CssItems.CssEnum.Repeat.novalue Then Continue For
                _PMBackRepeat.AddItem(PMNewItem(_TConvCssEnumRepeat.ConvertTo(v_Repeat, GetType(String)), CType(v_Repeat, zenleTro.WebElement.StylesManager.CssItems.CssEnum.Repeat)))
            Next

            For Each i As DevExpress.XtraBars.BarItem In preItems
                _PMBackRepeat.AddItem(i)
            Next

        End Sub
        ''' <summary>
        ''' The tick follows the current value; with novalue no generated item matches, since none
        ''' was created for it.
        ''' </summary>
        Private Shared Sub UpdateCheckItem()

            For Each i As DevExpress.XtraBars.BarItemLink In _PMBackRepeat.ItemLinks

                If TypeOf i.Item Is DevExpress.XtraBars.BarButtonItem Then

                    If i.Item.Tag = _SelectedValue Then
                        CType(i.Item, DevExpress.XtraBars.BarButtonItem).Down = True
                    Else
                        CType(i.Item, DevExpress.XtraBars.BarButtonItem).Down = False
                    End If
                End If

            Next

        End Sub
        ''' <summary>
        ''' The Tag holds the enum value, and MenuItemDown reads it back when the item is clicked.
        ''' </summary>
        Private Shared Function PMNewItem(ByVal caption As String, ByVal value As zenleTro.WebElement.StylesManager.CssItems.CssEnum.Repeat) As DevExpress.XtraBars.BarButtonItem

            Dim item As New DevExpress.XtraBars.BarButtonItem
            item.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
            AddHandler item.ItemClick, AddressOf MenuItemDown
            item.Caption = caption
            item.Tag = value
            Return item

        End Function
        Friend Shared Sub StartSelect(ByVal activatorItem As DevExpress.XtraBars.BarButtonItem)

            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState
            _MediaKey = BaseForm.CurrentFrmPageEdit.MediaKey

            Dim selectedRepeat As zenleTro.WebElement.StylesManager.CssItems.CssEnum.Repeat = zenleTro.WebElement.StylesManager.CssItems.CssEnum.Repeat.novalue
            ' Finds the value that all selected elements share. For example A, A gives A, while A
            ' then B resets to novalue and stops the loop. A novalue element does not block a
            ' later one, so novalue then A gives A. An empty selection leaves novalue.
            For Each ele As zenleTro.WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements


                Dim v_Repeat As zenleTro.WebElement.StylesManager.CssItems.CssEnum.Repeat = ele.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Background.Repeat

                If Not selectedRepeat = zenleTro.WebElement.StylesManager.CssItems.CssEnum.Repeat.novalue AndAlso Not selectedRepeat = v_Repeat Then
                    selectedRepeat = zenleTro.WebElement.StylesManager.CssItems.CssEnum.Repeat.novalue
                    Exit For
                End If

                selectedRepeat = v_Repeat

            Next

            ' BeforePopup later loads this Tag as the current value.
            activatorItem.Tag = selectedRepeat

            ' novalue (mixed or empty selection) shows the generic resource text with an ellipsis
            ' instead of a value name.
            If selectedRepeat = zenleTro.WebElement.StylesManager.CssItems.CssEnum.Repeat.novalue Then
                activatorItem.Caption = My.Resources.Text.Control._0082 & " ..."
            Else
                activatorItem.Caption = _TConvCssEnumRepeat.ConvertTo(selectedRepeat, GetType(String))
            End If

        End Sub
        ''' <summary>
        ''' The Pre snapshot is taken before the writes and the Post snapshot after them, so the
        ''' pair records the styles on both sides of the change. The page and the property grid are
        ''' then refreshed, and StartSelect re-derives the activator's Tag and caption.
        ''' </summary>
        Private Shared Sub SaveResult()

            If BaseForm.CurrentFrmPageEdit Is Nothing Then Return

            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, zenleTro.Tools.Enu.EnuSnapShootType.Pre)

            For Each ele As zenleTro.WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                ele.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Background.Repeat = _SelectedValue
            Next

            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, zenleTro.Tools.Enu.EnuSnapShootType.Post)

            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
            BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()

            StartSelect(_ActivatorItem)

        End Sub
        Private Shared Sub PMBackRepeat_BeforePopup(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

            ' The activator is taken to be the button whose Tag StartSelect filled; the assignment
            ' assumes it is a BarButtonItem.
            _ActivatorItem = _PMBackRepeat.Activator.item
            _SelectedValue = _ActivatorItem.Tag
            UpdateCheckItem()

        End Sub
        Private Shared Sub PMBackRepeat_CloseUp(ByVal sender As Object, ByVal e As EventArgs)

        End Sub
        Private Shared Sub PMBackRepeatBBIDefault_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            ' novalue is written to every selected element; StartSelect uses the same value to
            ' mean that no value is shared.
            _SelectedValue = zenleTro.WebElement.StylesManager.CssItems.CssEnum.Repeat.novalue
            SaveResult()

        End Sub
        Private Shared Sub MenuItemDown(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            Dim newItem As DevExpress.XtraBars.BarButtonItem = e.Item

            ' Clicking the value that is already selected saves nothing.
            If _SelectedValue = newItem.Tag Then Exit Sub

            ' A check button toggles on click. Its Tag becomes the new value only when it ends up
            ' down; otherwise the previous value is saved again.
            If newItem.Down Then _SelectedValue = newItem.Tag

            SaveResult()

        End Sub

    End Class
End Namespace
