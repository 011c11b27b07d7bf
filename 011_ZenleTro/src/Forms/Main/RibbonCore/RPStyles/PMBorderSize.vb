' Drives the border-width popup menu: fixed 1 to 10 px check buttons, a spin editor for any width
' and a default button, all writing one integer width to the selected page elements. StartSelect
' derives the width that the selection shares (0 when none is shared) and stores it in the
' activator's Tag. BeforePopup loads that Tag into _SelectedValue and the spin editor, then ticks
' the matching button. Every change goes through SaveResult, which writes the width and calls
' StartSelect again.
Imports zenleTro.WebElement.StylesManager.StylesZone
Imports zenleTro.WebElement.StylesManager.CssItems

Namespace Forms.Main.RibbonCore.RPStyles
    Friend NotInheritable Class PMBorderSize

        Private Shared _PMBorderSize As DevExpress.XtraBars.PopupMenu = BaseForm.CurrentFrmMain.PMBorderSize
        Private Shared _PMBorderSizeBEISize As DevExpress.XtraBars.BarEditItem = BaseForm.CurrentFrmMain.PMBorderSizeBEISize
        Private Shared _PMBorderSizeBBIDefault As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.PMBorderSizeBBIDefault

        Private Shared _ZoneName As String
        Private Shared _StyleState As zenleTro.WebElement.StylesManager.StylesZone.EnuStyleState
        Private Shared _MediaKey As String
        ''' <summary>
        ''' Width in pixels; 0 stands both for no common width and for the default reset.
        ''' </summary>
        Private Shared _SelectedValue As Integer
        Private Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem

        ''' <summary>
        ''' The Integer is returned through implicit conversion, so 4 becomes "4".
        ''' </summary>
        Public Shared ReadOnly Property SelectedValue() As String
            Get
                Return _SelectedValue
            End Get

        End Property
        Friend Shared Sub BindEvents()

            AddHandler _PMBorderSize.CloseUp, AddressOf PMBorderSize_CloseUp
            AddHandler _PMBorderSize.BeforePopup, AddressOf PMBorderSize_BeforePopup
            AddHandler _PMBorderSizeBBIDefault.ItemClick, AddressOf PMBorderSizeBBIDefault_ItemClick
            ' Changes in the spin editor are handled on its repository editor, not on the bar
            ' item.
            AddHandler _PMBorderSizeBEISize.Edit.EditValueChanged, AddressOf PMBorderSizeBEISize_EditValueChanged

        End Sub
        ''' <summary>
        ''' The generated 1 to 10 px buttons are placed first: the items already in the menu are
        ''' remembered, the menu is cleared, and the remembered items are appended after the new
        ''' ones.
        ''' </summary>
        Friend Shared Sub Init()

            Dim preItems As New List(Of DevExpress.XtraBars.BarItem)
            For Each i As DevExpress.XtraBars.BarItemLink In _PMBorderSize.ItemLinks
                preItems.Add(i.Item)
            Next

            BaseForm.CurrentFrmMain.ClearAllItemInPopupMenu(_PMBorderSize)

            For Each value As Integer In {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}

                ' v is an implicit string copy that is converted back to Integer when passed to
                ' PMNewItem, so the Tag still holds the number.
                Dim v As String = value
                _PMBorderSize.AddItem(PMNewItem(v))
            Next

            For Each i As DevExpress.XtraBars.BarItem In preItems
                _PMBorderSize.AddItem(i)
            Next

        End Sub
        ''' <summary>
        ''' BarEditItem links such as the spin editor fail the type test and are skipped. A width
        ''' outside 1 to 10 leaves no button ticked.
        ''' </summary>
        Private Shared Sub UpdateCheckItem()

            For Each i As DevExpress.XtraBars.BarItemLink In _PMBorderSize.ItemLinks

                If TypeOf i.Item Is DevExpress.XtraBars.BarButtonItem Then

                    If i.Item.Tag = _SelectedValue Then
                        CType(i.Item, DevExpress.XtraBars.BarButtonItem).Down = True
                    Else
                        CType(i.Item, DevExpress.XtraBars.BarButtonItem).Down = False
                    End If
                End If

            Next

        End Sub
        Private Shared Function PMNewItem(ByVal size As Integer) As DevExpress.XtraBars.BarButtonItem

            Dim item As New DevExpress.XtraBars.BarButtonItem
            item.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
            AddHandler item.ItemClick, AddressOf MenuItemDown
            ' For example 3 becomes "3 px", matching the activator caption that StartSelect sets.
            item.Caption = size & " px"
            item.Tag = size
            Return item

        End Function
        Friend Shared Sub StartSelect(ByVal activatorItem As DevExpress.XtraBars.BarButtonItem)

            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState
            _MediaKey = BaseForm.CurrentFrmPageEdit.MediaKey

            Dim selectedSize As Integer = 0
            ' Reads each element's border width in px. Widths 2, 2 give 2 and the caption "2 px",
            ' while 2 then 3 resets to 0 and stops the loop. A width of 0 counts as no value yet,
            ' so 0 then 4 gives 4, and an empty selection gives 0.
            For Each ele As zenleTro.WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements


                Dim size As Integer = ele.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Border.Width.GetNumberPx(ele, Nothing)

                If selectedSize > 0 AndAlso Not selectedSize = size Then
                    selectedSize = 0
                    Exit For
                End If

                selectedSize = size

            Next

            activatorItem.Tag = selectedSize

            ' 0 shows the generic resource text with an ellipsis.
            If selectedSize = 0 Then
                activatorItem.Caption = My.Resources.Text.Control._0064 & " ..."
            Else
                activatorItem.Caption = selectedSize & " px"
            End If

        End Sub
        ''' <summary>
        ''' Writes the width into Border.Width.Value of every selected element between the Pre and
        ''' Post snapshots. It then refreshes the page and the property grid and re-derives the
        ''' activator through StartSelect.
        ''' </summary>
        Private Shared Sub SaveResult()

            If BaseForm.CurrentFrmPageEdit Is Nothing Then Return

            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, zenleTro.Tools.Enu.EnuSnapShootType.Pre)

            For Each ele As zenleTro.WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                ele.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Border.Width.Value = _SelectedValue
            Next

            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, zenleTro.Tools.Enu.EnuSnapShootType.Post)

            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
            BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()

            StartSelect(_ActivatorItem)

        End Sub
        Private Shared Sub PMBorderSizeBEISize_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs)

            ' The spin editor's value becomes the width directly, so widths beyond the 1 to 10
            ' buttons can be applied.
            _SelectedValue = CType(sender, DevExpress.XtraEditors.SpinEdit).EditValue
            UpdateCheckItem()
            SaveResult()

        End Sub
        Private Shared Sub PMBorderSize_BeforePopup(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

            _ActivatorItem = _PMBorderSize.Activator.item
            _SelectedValue = _ActivatorItem.Tag
            ' The spin editor is kept in step with the activator's width before the menu shows.
            _PMBorderSizeBEISize.EditValue = _SelectedValue

            UpdateCheckItem()

        End Sub
        Private Shared Sub PMBorderSize_CloseUp(ByVal sender As Object, ByVal e As EventArgs)

        End Sub
        Private Shared Sub PMBorderSizeBBIDefault_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            ' 0 is written as the width; StartSelect uses the same value when no width is shared.
            _SelectedValue = 0
            SaveResult()

        End Sub
        Private Shared Sub MenuItemDown(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            Dim newItem As DevExpress.XtraBars.BarButtonItem = e.Item

            ' Clicking the current width saves nothing. Otherwise a button that ends up down gives
            ' its Tag as the width, and SaveResult runs either way.
            If _SelectedValue = newItem.Tag Then Exit Sub

            If newItem.Down Then _SelectedValue = newItem.Tag

            SaveResult()

        End Sub

    End Class
End Namespace
