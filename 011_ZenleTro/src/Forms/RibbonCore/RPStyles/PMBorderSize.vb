' Backs the border-width popup menu. Init rebuilds the menu with check items for 1 to 10 px,
' placed ahead of the items it already held, such as the size spin editor and the default item.
' StartSelect finds the pixel width shared by the selected elements and stores it in the activator
' button's Tag and caption. BeforePopup loads that value into the spin editor and the check marks.
' A listed size, a spin editor change or the default item writes the width to every selected
' element between undo snapshots and then calls StartSelect again. The value 0 stands both for
' "mixed" and for the reset width.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement.Elements
Imports zenleTro.Tools.Enu

Namespace Forms.RibbonCore.RPStyles

    Friend NotInheritable Class PMBorderSize

        ''' <summary>
        ''' These are read from the main form when the class is first used, so CurrentFrmMain must
        ''' already exist by then.
        ''' </summary>
        Private Shared _PMBorderSize As PopupMenu = CurrentFrmMain.PMBorderSize
        Private Shared _PMBorderSizeBEISize As BarEditItem = CurrentFrmMain.PMBorderSizeBEISize
        Private Shared _PMBorderSizeBBIDefault As BarButtonItem = CurrentFrmMain.PMBorderSizeBBIDefault

        Private Shared _SelectedValue As Integer
        Private Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem
        Private Shared _ZoneName As String
        Private Shared _StyleState As StylesZone.EnuStyleState
        Private Shared _MediaKey As String
        Public Shared ReadOnly Property SelectedValue As String
            Get
                Return _SelectedValue
            End Get
        End Property

        Friend Shared Sub BindEvents()
            AddHandler _PMBorderSize.CloseUp, AddressOf PMBorderSize_CloseUp
            AddHandler _PMBorderSize.BeforePopup, AddressOf PMBorderSize_BeforePopup
            AddHandler _PMBorderSizeBBIDefault.ItemClick, AddressOf PMBorderSizeBBIDefault_ItemClick
            AddHandler _PMBorderSizeBEISize.Edit.EditValueChanged, AddressOf PMBorderSizeBEISize_EditValueChanged
        End Sub

        Friend Shared Sub Init()
            ' Items already on the menu are set aside, the menu is cleared, and those items are
            ' appended after the generated sizes.
            Dim itemEvent As New List(Of BarItem)
            For Each myBILink As BarItemLink In _PMBorderSize.ItemLinks
                itemEvent.Add(myBILink.Item)
            Next
            CurrentFrmMain.ClearAllItemInPopupMenu(_PMBorderSize)

            'ajout des epaisseurs 1 a 10
            Dim array As Integer() = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
            Dim v As String
            For i As Integer = 0 To array.Length - 1
                v = array(i)
                _PMBorderSize.AddItem(PMNewItem(CType(v, Integer)))
            Next

            'ajout des items generiques (automatique ou autres)
            For Each item As BarItem In itemEvent
                _PMBorderSize.AddItem(item)
            Next
        End Sub

        ''' <summary>
        ''' Sets Down on each button item whose Tag equals _SelectedValue and clears it on all the
        ''' others. A width not in the list leaves every size item unticked.
        ''' </summary>
        Private Shared Sub UpdateCheckItem()
            For Each myBILink As BarItemLink In _PMBorderSize.ItemLinks
                If TypeOf myBILink.Item Is DevExpress.XtraBars.BarButtonItem Then
                    If myBILink.Item.Tag = _SelectedValue Then
                        CType(myBILink.Item, DevExpress.XtraBars.BarButtonItem).Down = True
                    Else
                        CType(myBILink.Item, DevExpress.XtraBars.BarButtonItem).Down = False
                    End If
                End If
            Next
        End Sub

        Private Shared Function PMNewItem(size As Integer) As BarButtonItem
            Dim ItemEnter As New BarButtonItem With {.ButtonStyle = BarButtonStyle.Check}
            AddHandler ItemEnter.ItemClick, AddressOf MenuItemDown
            ItemEnter.Caption = size & " px"
            ItemEnter.Tag = size
            Return ItemEnter
        End Function

        Friend Shared Sub StartSelect(activatorItem As BarButtonItem)
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState
            _MediaKey = CurrentFrmPageEdit.MediaKey

            ' 0 means both "nothing seen yet" and "mixed", and widths are read in pixels through
            ' GetNumberPx. For example, widths 2, 2, 3 give 0 at the third element, while 0 then 4
            ' gives 4, because a zero at the start never counts as a mismatch.
            Dim newValue As Integer = 0
            For Each element As ElementBase In CurrentFrmPageEdit.Selected.Elements
                Dim Value As Integer = element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Border.Width.GetNumberPx(element, Nothing)
                If newValue > 0 AndAlso newValue <> Value Then
                    newValue = 0
                    Exit For
                End If
                newValue = Value
            Next
            activatorItem.Tag = newValue
            ' A mixed or zero width shows a generic resource label followed by an ellipsis;
            ' otherwise the caption is the width, such as "4 px".
            If newValue = 0 Then
                activatorItem.Caption = My.Resources.Text.Control._0064 & " ..."
            Else
                activatorItem.Caption = newValue & " px"
            End If
        End Sub

        Private Shared Sub SaveResult()
            If CurrentFrmPageEdit IsNot Nothing Then

                CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.Before)

                For Each element As ElementBase In CurrentFrmPageEdit.Selected.Elements
                    ' The chosen width is stored in Border.Width.Value of each selected element.
                    element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Border.Width.Value = _SelectedValue
                Next

                CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.After)

                CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()

                StartSelect(_ActivatorItem)
            End If

        End Sub

        Private Shared Sub PMBorderSizeBEISize_EditValueChanged(sender As Object, e As EventArgs)
            ' A size typed in the spin editor is applied at once. UpdateCheckItem ticks a listed
            ' size when it matches: for example, 4 ticks "4 px", while 12 ticks none.
            _SelectedValue = CType(sender, SpinEdit).EditValue
            UpdateCheckItem()
            SaveResult()
        End Sub

        Private Shared Sub PMBorderSize_BeforePopup(sender As Object, e As System.ComponentModel.CancelEventArgs)
            _ActivatorItem = _PMBorderSize.Activator.item
            _SelectedValue = _ActivatorItem.Tag
            ' The spin editor is preloaded with the current width, so it opens on the selection's
            ' value.
            _PMBorderSizeBEISize.EditValue = _SelectedValue
            UpdateCheckItem()
        End Sub

        Private Shared Sub PMBorderSize_CloseUp(sender As Object, e As EventArgs)

        End Sub

        Private Shared Sub PMBorderSizeBBIDefault_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Writes 0 to all selected elements, which is the same value StartSelect reports for
            ' mixed widths.
            _SelectedValue = 0
            SaveResult()
        End Sub

        Private Shared Sub MenuItemDown(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim clickedItem As DevExpress.XtraBars.BarButtonItem = e.Item
            ' Clicking the width that is already current does nothing. Otherwise the width is
            ' adopted only if the check item is now Down, and the result is saved in either case.
            If Not _SelectedValue = clickedItem.Tag Then
                If clickedItem.Down Then
                    _SelectedValue = clickedItem.Tag
                End If
                SaveResult()
            End If
        End Sub

    End Class

End Namespace
