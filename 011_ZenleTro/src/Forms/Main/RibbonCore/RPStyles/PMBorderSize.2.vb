' Builds and runs the border-width popup menu: fixed 1 to 10 px check items, a spin editor for any
' width, and a default item that writes 0. StartSelect reads the selection's common border width,
' where 0 means mixed or unknown, and stores it on the activating button's Tag and caption.
' BeforePopup loads that Tag into the shared value, the spin editor and the check marks. A fixed
' item, a spin edit or the default item each leads to SaveResult, which writes the width to every
' selected element between undo snapshots and then reruns StartSelect.
Namespace Forms.Main.RibbonCore.RPStyles
    Friend NotInheritable Class PMBorderSize

        Private Shared _ZoneName As String
        Private Shared _StyleState As WebElement.StylesManager.StylesZone.EnuStyleState
        ''' <summary>
        ''' Holds the width in pixels, and 0 stands for no single common width.
        ''' </summary>
        Private Shared _SelectedValue As Integer
        Private Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem

        ' Not event
        Private Shared _PMBorderSize As DevExpress.XtraBars.PopupMenu = My.Forms.FrmMain.PMBorderSize
        Private Shared _PMBorderSizeBEISize As DevExpress.XtraBars.BarEditItem = My.Forms.FrmMain.PMBorderSizeBEISize
        Private Shared _PMBorderSizeBBIDefault As DevExpress.XtraBars.BarButtonItem = My.Forms.FrmMain.PMBorderSizeBBIDefault

        ''' <summary>
        ''' The Integer is returned as String through implicit conversion.
        ''' </summary>
        Public Shared ReadOnly Property SelectedValue() As String
            Get
                Return PMBorderSize._SelectedValue
            End Get
        End Property


#Region " Initialized "

        Friend Shared Sub BindEvents()

            AddHandler PMBorderSize._PMBorderSize.CloseUp, AddressOf PMBorderSize_CloseUp
            AddHandler PMBorderSize._PMBorderSize.BeforePopup, AddressOf PMBorderSize_BeforePopup

            AddHandler PMBorderSize._PMBorderSizeBBIDefault.ItemClick, AddressOf PMBorderSizeBBIDefault_ItemClick
            AddHandler PMBorderSize._PMBorderSizeBEISize.Edit.EditValueChanged, AddressOf PMBorderSizeBEISize_EditValueChanged

        End Sub

        Friend Shared Sub Init()

            ' All items exist
            Dim AllItems As New List(Of DevExpress.XtraBars.BarItem)

            ' Save exist items (Exist = not remove at next line)
            For Each ItemLink As DevExpress.XtraBars.BarItemLink In PMBorderSize._PMBorderSize.ItemLinks
                AllItems.Add(ItemLink.Item)
            Next

            ' Clear all
            My.Forms.FrmMain.ClearAllItemInPopupMenu(PMBorderSize._PMBorderSize)
            ' ------------------------------------------------

            For Each Item As String In New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}

                PMBorderSize._PMBorderSize.AddItem(PMBorderSize.PMNewItem(Item))

            Next

            ' Add items exist (Exist = not remove at last line :) )
            For Each Item As DevExpress.XtraBars.BarItem In AllItems
                ' Items that were on the menu before Init, such as the spin editor and the default
                ' item, are re-added after the 1 to 10 px entries.
                PMBorderSize._PMBorderSize.AddItem(Item)
            Next

        End Sub

#End Region

        Private Shared Sub UpdateCheckItem()

            ' Is state or no
            For Each ItemLink As DevExpress.XtraBars.BarItemLink In PMBorderSize._PMBorderSize.ItemLinks

                ' The spin editor is a BarEditItem, so the TypeOf test excludes it from check
                ' marking.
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

        Private Shared Function PMNewItem(ByVal Size As Integer) As DevExpress.XtraBars.BarButtonItem

            Dim Item As New DevExpress.XtraBars.BarButtonItem
            Item.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check

            AddHandler Item.ItemClick, AddressOf PMBorderSize.MenuItemDown

            Item.Caption = Size & " px"
            ' The Tag keeps the Integer width that UpdateCheckItem and MenuItemDown compare with
            ' _SelectedValue.
            Item.Tag = Size

            Return Item

        End Function

#Region " Now & Save "

        Friend Shared Sub StartSelect(ByVal ActivatorItem As DevExpress.XtraBars.BarButtonItem)

            PMBorderSize._ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            PMBorderSize._StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState

            '------------------------------------------------------------------------------------------

            Dim HeaderValue As Integer = 0

            For Each Element As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements

                ' GetNumber yields the numeric part of the element's border width in the captured
                ' zone and state.
                Dim ElementValue As Integer = Element.StylesSkin.FindStylesZone(PMBorderSize._ZoneName).FindStyles(PMBorderSize._StyleState).Border.Width.GetNumber

                ' 0 acts as "no header yet". For example, widths 2 and 2 give 2 ("2 px"); 2 and 3
                ' give 0 and stop the loop; 0 followed by 3 gives 3.
                If HeaderValue > 0 AndAlso HeaderValue <> ElementValue Then
                    HeaderValue = 0 : Exit For
                End If

                HeaderValue = ElementValue

            Next

            ' Selections
            ActivatorItem.Tag = HeaderValue
            If HeaderValue = 0 Then
                ' A mixed or empty selection shows a generic resource caption with " ..." instead
                ' of a pixel count.
                ActivatorItem.Caption = My.Resources.Text.Control._0064 & " ..."
            Else
                ActivatorItem.Caption = HeaderValue & " px"
            End If

        End Sub

        Private Shared Sub SaveResult()

            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(PMBorderSize._ZoneName, PMBorderSize._StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.BeginInsert)

            For Each Element As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                ' The same width is assigned to Border.Width.Value on every selected element.
                Element.StylesSkin.FindStylesZone(PMBorderSize._ZoneName).FindStyles(PMBorderSize._StyleState).Border.Width.Value = PMBorderSize._SelectedValue
            Next

            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(PMBorderSize._ZoneName, PMBorderSize._StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.EndInsert)
            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(PMBorderSize._ZoneName, PMBorderSize._StyleState)

            StartSelect(PMBorderSize._ActivatorItem)

        End Sub

#End Region

        Private Shared Sub PMBorderSizeBEISize_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

            ' The spin editor's value replaces the selection, the check marks are updated so a
            ' matching fixed item shows pressed, and the value is saved at once.
            PMBorderSize._SelectedValue = CType(sender, DevExpress.XtraEditors.SpinEdit).EditValue
            PMBorderSize.UpdateCheckItem()
            PMBorderSize.SaveResult()

        End Sub

        Private Shared Sub PMBorderSize_BeforePopup(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

            PMBorderSize._ActivatorItem = CType(PMBorderSize._PMBorderSize.Activator.item, DevExpress.XtraBars.BarButtonItem)
            ' StartSelect must have stored the header width in the Tag before the popup opens.
            PMBorderSize._SelectedValue = PMBorderSize._ActivatorItem.Tag
            '-------------------------------------------------------------------------

            PMBorderSize._PMBorderSizeBEISize.EditValue = PMBorderSize._SelectedValue
            PMBorderSize.UpdateCheckItem()

        End Sub

        Private Shared Sub PMBorderSize_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs)


        End Sub

        Private Shared Sub PMBorderSizeBBIDefault_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            ' Writes 0, which is the same value StartSelect uses to mean no common width.
            PMBorderSize._SelectedValue = 0

            PMBorderSize.SaveResult()


        End Sub

        Private Shared Sub MenuItemDown(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            Dim Item As DevExpress.XtraBars.BarButtonItem = CType(e.Item, DevExpress.XtraBars.BarButtonItem)

            ' A click on the width that is already selected causes no save and no undo snapshot.
            If PMBorderSize._SelectedValue = Item.Tag Then Exit Sub

            ' The Tag is adopted only when the click left the item pressed, and SaveResult runs in
            ' both cases.
            If Item.Down = True Then : PMBorderSize._SelectedValue = Item.Tag : End If

            PMBorderSize.SaveResult()

        End Sub


    End Class

End Namespace
