' Fills a popup menu with one check item for each background-repeat value and writes the chosen
' value to every selected page element. Init builds the generated items ahead of the menu's
' existing items, such as the default entry. StartSelect works out the selection's common repeat
' value, stores it on the activating button's Tag and captions the button. BeforePopup copies that
' Tag into the shared selection and checks the matching item. A click on a value item or on the
' default item runs SaveResult, which writes the value inside undo snapshots and then calls
' StartSelect again to refresh the button.
Namespace Forms.Main.RibbonCore.RPStyles

    Friend NotInheritable Class PMBackRepeat

        ''' <summary>
        ''' Shared state holds one popup session at a time: the zone and state captured by
        ''' StartSelect, and the value and button captured in BeforePopup.
        ''' </summary>
        Private Shared _ZoneName As String
        Private Shared _StyleState As WebElement.StylesManager.StylesZone.EnuStyleState
        Private Shared _SelectedValue As WebElement.StylesManager.CssItems.CssEnum.Repeat
        Private Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem

        ' Not event
        Private Shared _PMBackRepeat As DevExpress.XtraBars.PopupMenu = My.Forms.FrmMain.PMBackRepeat
        Private Shared _PMBackRepeatBBIDefault As DevExpress.XtraBars.BarButtonItem = My.Forms.FrmMain.PMBackRepeatBBIDefault
        Private Shared _TConvCssEnumRepeat As New WebElement.StylesManager.CssItems.Converter.TConvCssEnumRepeat

        Public Shared ReadOnly Property SelectedValue() As WebElement.StylesManager.CssItems.CssEnum.Repeat
            Get
                Return PMBackRepeat._SelectedValue
            End Get
        End Property


#Region " Initialized "

        Friend Shared Sub BindEvents()

            AddHandler PMBackRepeat._PMBackRepeat.CloseUp, AddressOf PMBackRepeat_CloseUp
            AddHandler PMBackRepeat._PMBackRepeat.BeforePopup, AddressOf PMBackRepeat_BeforePopup

            AddHandler PMBackRepeat._PMBackRepeatBBIDefault.ItemClick, AddressOf PMBackRepeatBBIDefault_ItemClick

        End Sub

        Friend Shared Sub Init()

            ' All items exist
            Dim AllItems As New List(Of DevExpress.XtraBars.BarItem)

            ' Save exist items (Exist = not remove at next line)
            For Each ItemLink As DevExpress.XtraBars.BarItemLink In PMBackRepeat._PMBackRepeat.ItemLinks
                AllItems.Add(ItemLink.Item)
            Next

            ' Clear all
            My.Forms.FrmMain.ClearAllItemInPopupMenu(PMBackRepeat._PMBackRepeat)
            ' ------------------------------------------------

            For Each Item As Object In [Enum].GetValues(GetType(WebElement.StylesManager.CssItems.CssEnum.Repeat))

                ' novalue is left out of the list because it is the "no common value" marker, and
                ' it is only written through the default item.
                If Item = WebElement.StylesManager.CssItems.CssEnum.Repeat.novalue Then Continue For

                ' The caption comes from the converter and the enum value is kept in Tag, which
                ' UpdateCheckItem and MenuItemDown compare against.
                PMBackRepeat._PMBackRepeat.AddItem(PMBackRepeat.PMNewItem(PMBackRepeat._TConvCssEnumRepeat.ConvertTo(Item, GetType(String)), Item))

            Next

            ' Add items exist (Exist = not remove at last line :) )
            For Each Item As DevExpress.XtraBars.BarItem In AllItems
                PMBackRepeat._PMBackRepeat.AddItem(Item)
            Next

        End Sub

#End Region

        ''' <summary>
        ''' Checks only the button whose Tag equals _SelectedValue and unchecks every other
        ''' BarButtonItem, so at most the matching value appears pressed.
        ''' </summary>
        Private Shared Sub UpdateCheckItem()

            ' Is state or no
            For Each ItemLink As DevExpress.XtraBars.BarItemLink In PMBackRepeat._PMBackRepeat.ItemLinks

                If TypeOf (ItemLink.Item) Is DevExpress.XtraBars.BarButtonItem Then

                    'Standard Selection BarItem
                    If ItemLink.Item.Tag = _SelectedValue Then
                        CType(ItemLink.Item, DevExpress.XtraBars.BarButtonItem).Down = True
                    Else
                        CType(ItemLink.Item, DevExpress.XtraBars.BarButtonItem).Down = False
                    End If

                End If

            Next
        End Sub

        Private Shared Function PMNewItem(ByVal Caption As String, ByVal Value As WebElement.StylesManager.CssItems.CssEnum.Repeat) As DevExpress.XtraBars.BarButtonItem

            Dim Item As New DevExpress.XtraBars.BarButtonItem
            ' Check style lets the item show a pressed state and report it through Down in
            ' MenuItemDown.
            Item.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check

            AddHandler Item.ItemClick, AddressOf PMBackRepeat.MenuItemDown

            Item.Caption = Caption
            Item.Tag = Value

            Return Item

        End Function

#Region " Now & Save "

        Friend Shared Sub StartSelect(ByVal ActivatorItem As DevExpress.XtraBars.BarButtonItem)

            ' Zone and state are captured here from the editor's current selection, and SaveResult
            ' later writes to that same pair.
            PMBackRepeat._ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            PMBackRepeat._StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState
            '------------------------------------------------------------------------------------------

            Dim HeaderValue As WebElement.StylesManager.CssItems.CssEnum.Repeat = WebElement.StylesManager.CssItems.CssEnum.Repeat.novalue

            For Each Element As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements

                Dim ElementValue As WebElement.StylesManager.CssItems.CssEnum.Repeat = Element.StylesSkin.FindStylesZone(PMBackRepeat._ZoneName).FindStyles(PMBackRepeat._StyleState).Background.Repeat

                ' novalue works as "no header yet". For example, A and A give A; A and B give
                ' novalue and stop the loop; novalue followed by A gives A, because a novalue
                ' header is not compared.
                If HeaderValue <> WebElement.StylesManager.CssItems.CssEnum.Repeat.novalue AndAlso HeaderValue <> ElementValue Then
                    HeaderValue = WebElement.StylesManager.CssItems.CssEnum.Repeat.novalue : Exit For
                End If

                HeaderValue = ElementValue

            Next

            ' Selections
            ActivatorItem.Tag = HeaderValue

            If HeaderValue = WebElement.StylesManager.CssItems.CssEnum.Repeat.novalue Then
                ' A mixed or empty selection shows a generic resource caption followed by " ..."
                ' instead of a value name.
                ActivatorItem.Caption = My.Resources.Text.Control._0082 & " ..."
            Else
                ActivatorItem.Caption = PMBackRepeat._TConvCssEnumRepeat.ConvertTo(HeaderValue, GetType(String))
            End If

        End Sub

        Private Shared Sub SaveResult()

            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(PMBackRepeat._ZoneName, PMBackRepeat._StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.BeginInsert)

            For Each Element As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                ' Every selected element gets the same enum value in the captured zone and state.
                Element.StylesSkin.FindStylesZone(PMBackRepeat._ZoneName).FindStyles(PMBackRepeat._StyleState).Background.Repeat = PMBackRepeat._SelectedValue
            Next

            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(PMBackRepeat._ZoneName, PMBackRepeat._StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.EndInsert)
            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(PMBackRepeat._ZoneName, PMBackRepeat._StyleState)

            ' Refreshes the button's Tag and caption from the values just written.
            StartSelect(PMBackRepeat._ActivatorItem)

        End Sub

#End Region

        Private Shared Sub PMBackRepeat_BeforePopup(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

            PMBackRepeat._ActivatorItem = CType(PMBackRepeat._PMBackRepeat.Activator.item, DevExpress.XtraBars.BarButtonItem)
            ' The Tag holds the header computed by StartSelect, so StartSelect has to run before
            ' the menu opens.
            PMBackRepeat._SelectedValue = PMBackRepeat._ActivatorItem.Tag
            '-------------------------------------------------------------------------

            PMBackRepeat.UpdateCheckItem()

        End Sub

        Private Shared Sub PMBackRepeat_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs)

        End Sub

        Private Shared Sub PMBackRepeatBBIDefault_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            ' Writing novalue lets the default item apply the same marker that StartSelect uses
            ' for "no common value".
            PMBackRepeat._SelectedValue = WebElement.StylesManager.CssItems.CssEnum.Repeat.novalue

            PMBackRepeat.SaveResult()

        End Sub

        Private Shared Sub MenuItemDown(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            Dim Item As DevExpress.XtraBars.BarButtonItem = CType(e.Item, DevExpress.XtraBars.BarButtonItem)

            ' Clicking the value that is already selected does nothing, which avoids a redundant
            ' save and undo snapshot.
            If PMBackRepeat._SelectedValue = Item.Tag Then Exit Sub

            ' The item's Tag is taken only when the click left it pressed, but SaveResult still
            ' runs with the current value either way.
            If Item.Down = True Then : PMBackRepeat._SelectedValue = Item.Tag : End If

            PMBackRepeat.SaveResult()


        End Sub

    End Class

End Namespace
