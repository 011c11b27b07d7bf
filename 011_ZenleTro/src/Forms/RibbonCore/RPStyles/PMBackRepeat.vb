' Backs the background-repeat popup menu. Init rebuilds the menu with one check item per
' CssEnum.Repeat value, captioned through TConvCssEnumRepeat. StartSelect takes the current zone,
' style state and media key from the selection and finds the repeat value shared by all selected
' elements. It stores that value in the activator button's Tag and caption. BeforePopup copies the
' Tag into _SelectedValue and ticks the matching item. A click on an item or on the default item
' writes the value to every selected element between undo snapshots and calls StartSelect again.
' CssEnum.Repeat.novalue serves both as "mixed" and as the reset value.
Imports DevExpress.XtraBars
Imports zenleTro.WebElement.StylesManager.CssItems.Converter
Imports zenleTro.WebElement.StylesManager.CssItems
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement.Elements
Imports zenleTro.Tools.Enu

Namespace Forms.RibbonCore.RPStyles

    Friend NotInheritable Class PMBackRepeat

        ''' <summary>
        ''' Both are read from the main form when the class is first used, so CurrentFrmMain must
        ''' already exist by then.
        ''' </summary>
        Private Shared _PMBackRepeat As PopupMenu = CurrentFrmMain.PMBackRepeat
        Private Shared _PMBackRepeatBBIDefault As BarButtonItem = CurrentFrmMain.PMBackRepeatBBIDefault

        Private Shared _TConvCssEnumRepeat As New TConvCssEnumRepeat
        Private Shared _SelectedValue As CssEnum.Repeat
        Private Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem
        Private Shared _ZoneName As String
        Private Shared _StyleState As StylesZone.EnuStyleState
        Private Shared _MediaKey As String
        Public Shared ReadOnly Property SelectedValue As CssEnum.Repeat
            Get
                Return _SelectedValue
            End Get
        End Property

        Friend Shared Sub BindEvents()
            AddHandler _PMBackRepeat.CloseUp, AddressOf PMBackRepeat_CloseUp
            AddHandler _PMBackRepeat.BeforePopup, AddressOf PMBackRepeat_BeforePopup
            AddHandler _PMBackRepeatBBIDefault.ItemClick, AddressOf PMBackRepeatBBIDefault_ItemClick
        End Sub

        Friend Shared Sub Init()
            ' Items already placed on the menu, such as the default item, are set aside before the
            ' menu is cleared. They are re-added after the generated items, so they end up at the
            ' bottom.
            Dim itemEvent As New List(Of BarItem)
            For Each myBILink As BarItemLink In _PMBackRepeat.ItemLinks
                itemEvent.Add(myBILink.Item)
            Next
            CurrentFrmMain.ClearAllItemInPopupMenu(_PMBackRepeat)

            'ajout de tous les éléments enum
            For Each v In [Enum].GetValues(GetType(CssEnum.Repeat))
                ' novalue is not offered as a choice; it is reached only through the default item.
                If Not v = CssEnum.Repeat.novalue Then
                    _PMBackRepeat.AddItem(PMNewItem(CType(_TConvCssEnumRepeat.ConvertTo(v, GetType(String)), String), CType(v, CssEnum.Repeat)))
                End If
            Next

            For Each item As BarItem In itemEvent
                _PMBackRepeat.AddItem(item)
            Next
        End Sub

        ''' <summary>
        ''' Sets Down on each button item whose Tag equals _SelectedValue and clears it on all the
        ''' others, so the check marks show the current value.
        ''' </summary>
        Private Shared Sub UpdateCheckItem()
            For Each myBILink As BarItemLink In _PMBackRepeat.ItemLinks
                If TypeOf myBILink.Item Is DevExpress.XtraBars.BarButtonItem Then
                    If myBILink.Item.Tag = _SelectedValue Then
                        CType(myBILink.Item, DevExpress.XtraBars.BarButtonItem).Down = True
                    Else
                        CType(myBILink.Item, DevExpress.XtraBars.BarButtonItem).Down = False
                    End If
                End If
            Next
        End Sub

        Private Shared Function PMNewItem(caption As String, value As CssEnum.Repeat) As BarButtonItem
            Dim ItemEnter As New BarButtonItem With {.ButtonStyle = BarButtonStyle.Check}
            AddHandler ItemEnter.ItemClick, AddressOf MenuItemDown
            ItemEnter.Caption = caption
            ItemEnter.Tag = value
            Return ItemEnter
        End Function

        Friend Shared Sub StartSelect(activatorItem As BarButtonItem)
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState
            _MediaKey = CurrentFrmPageEdit.MediaKey

            ' novalue means both "nothing seen yet" and "mixed". For example, values A, A, B end
            ' as novalue when B is reached. Values novalue then A end as A, because a novalue at
            ' the start never counts as a mismatch.
            Dim newValue As CssEnum.Repeat = CssEnum.Repeat.novalue

            For Each element As ElementBase In CurrentFrmPageEdit.Selected.Elements
                Dim Value As CssEnum.Repeat = element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Background.Repeat
                If newValue <> CssEnum.Repeat.novalue AndAlso newValue <> Value Then
                    newValue = CssEnum.Repeat.novalue
                    Exit For
                End If
                newValue = Value
            Next
            activatorItem.Tag = newValue
            ' A mixed or unset value shows a generic resource label followed by an ellipsis;
            ' otherwise the caption is the converter's text for the value.
            If newValue = CssEnum.Repeat.novalue Then
                activatorItem.Caption = My.Resources.Text.Control._0082 & " ..."
            Else
                activatorItem.Caption = CType(_TConvCssEnumRepeat.ConvertTo(newValue, GetType(String)), String)
            End If
        End Sub

        Private Shared Sub SaveResult()
            If CurrentFrmPageEdit IsNot Nothing Then

                CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.Before)

                For Each element As ElementBase In CurrentFrmPageEdit.Selected.Elements
                    element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Background.Repeat = _SelectedValue
                Next

                CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.After)

                CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()

                ' Re-reading the selection refreshes the button's Tag and caption to match what
                ' was just applied.
                StartSelect(_ActivatorItem)
            End If
        End Sub

        Private Shared Sub PMBackRepeat_BeforePopup(sender As Object, e As System.ComponentModel.CancelEventArgs)
            _ActivatorItem = _PMBackRepeat.Activator.item
            ' The Tag set by the last StartSelect becomes the starting value, and the matching
            ' item is ticked.
            _SelectedValue = _ActivatorItem.Tag
            UpdateCheckItem()
        End Sub

        Private Shared Sub PMBackRepeat_CloseUp(sender As Object, e As EventArgs)

        End Sub

        Private Shared Sub PMBackRepeatBBIDefault_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Resets the repeat of every selected element to novalue.
            _SelectedValue = CssEnum.Repeat.novalue
            SaveResult()
        End Sub

        Private Shared Sub MenuItemDown(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim clickedItem As DevExpress.XtraBars.BarButtonItem = e.Item
            ' Clicking the value that is already current does nothing. Otherwise the clicked value
            ' is adopted only if the check item is now Down, and the result is saved in either
            ' case.
            If Not _SelectedValue = clickedItem.Tag Then
                If clickedItem.Down Then
                    _SelectedValue = clickedItem.Tag
                End If
                SaveResult()
            End If
        End Sub
    End Class

End Namespace
