' Fills the page-language popup with one check item per active language and writes the picked code
' into the current page's Culture. Shared state links the steps. BeforePopup records the ribbon
' button that opened the menu and takes that button's Tag as _SelectedValue. A click stores the
' new code. SaveResult applies it to the page and refreshes. StartSelect then rewrites the
' button's Tag and flag. BindEvents must run before the menu is shown, and Reload builds the
' items.
Namespace Forms.Main.RibbonCore.RPPage

    Friend NotInheritable Class PMLanguage
        ''' <summary>
        ''' Language code shown as checked; set from the activator's Tag before popup and from a
        ''' clicked item.
        ''' </summary>
        Private Shared _SelectedValue As String
        Private Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem
        Public Shared ReadOnly Property SelectedValue() As String
            Get
                Return _SelectedValue
            End Get
        End Property

        ''' <summary>
        ''' Read from FrmMain when this class is first used, so FrmMain.PMLanguage must exist by
        ''' then.
        ''' </summary>
        Private Shared _PMLanguage As DevExpress.XtraBars.PopupMenu = FrmMain.PMLanguage

        Friend Shared Sub BindEvents()
            AddHandler _PMLanguage.CloseUp, AddressOf PMLanguage_CloseUp
            AddHandler _PMLanguage.BeforePopup, AddressOf PMLanguage_BeforePopup
        End Sub
        Friend Shared Sub Init()
        End Sub

        ''' <summary>
        ''' Clearing the activator's Tag makes the next StartSelect treat it as stale and reload its
        ''' caption and flag; the items are then rebuilt from the active language list.
        ''' </summary>
        Friend Shared Sub Reload(ByVal ActivatorItem As DevExpress.XtraBars.BarButtonItem)
            ActivatorItem.Tag = Nothing
            ActivatorItem.LargeGlyph = Nothing

            Dim DefaultLanguage As New WebSite.Config.Language

            FrmMain.ClearAllItemInPopupMenu(_PMLanguage)
            For Each Lang As WebSite.Config.Language In Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage
                _PMLanguage.AddItem(PMNewItem(Lang))
            Next
        End Sub

        Private Shared Sub UpdateCheckItem()
            Dim Item As DevExpress.XtraBars.BarItemLink
            ' Puts down every item whose Language code equals _SelectedValue and puts all others
            ' up; links that aren't button items are skipped.
            For Each Item In _PMLanguage.ItemLinks
                If TypeOf Item.Item Is DevExpress.XtraBars.BarButtonItem Then
                    If CType(Item.Item.Tag, WebSite.Config.Language).Code = _SelectedValue Then
                        CType(Item.Item, DevExpress.XtraBars.BarButtonItem).Down = True
                    Else
                        CType(Item.Item, DevExpress.XtraBars.BarButtonItem).Down = False
                    End If
                End If
            Next
        End Sub


        Private Shared Function PMNewItem(ByVal Language As WebSite.Config.Language) As DevExpress.XtraBars.BarButtonItem
            Dim NewItem As New DevExpress.XtraBars.BarButtonItem
            NewItem.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check

            AddHandler NewItem.ItemClick, AddressOf MenuItemDown

            NewItem.Caption = Language.Name
            If Language.DefaultLanguage Then
                NewItem.Caption &= " " & My.Resources.Text.Control._0132
            End If
            ' The Language object rides in Tag; UpdateCheckItem and MenuItemDown read its Code
            ' from there.
            NewItem.Tag = Language
            NewItem.Glyph = Language.FlagImageSrc

            Return NewItem
        End Function

        Friend Shared Sub StartSelect(ByVal ActivatorItem As DevExpress.XtraBars.BarButtonItem)
            Dim CurrentLanguage As String = BaseForm.CurrentFrmPageEdit.PageConnection.Page.Culture

            ' Caption and large flag are reset only when the stored culture differs, ignoring
            ' case: Tag "fr-fr" with culture "FR-FR" skips this block. OrElse keeps ToUpper off a
            ' Nothing Tag.
            If ActivatorItem.Tag Is Nothing OrElse Not ActivatorItem.Tag.ToUpper = CurrentLanguage.ToUpper Then
                ActivatorItem.Caption = My.Resources.Text.Control._0133

                For Each Lang As WebSite.Config.Language In Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage
                    If Lang.Code.ToUpper = CurrentLanguage.ToUpper Then
                        ActivatorItem.LargeGlyph = Lang.FlagImageSrc32
                        Exit For
                    End If
                Next

            End If
            ActivatorItem.Tag = CurrentLanguage
            FrmMain.UpdateSelectedPageLanguageImage()
        End Sub

        Private Shared Sub SaveResult()
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

            BaseForm.CurrentFrmPageEdit.SelectElements("XBody", "BaseDiv")

            ' The Culture change sits between the Start and End snapshots of the page.
            BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(FrmPageEdit.SnapShoot.EnuSnapShootType.Start)
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.Culture = _SelectedValue
            BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(FrmPageEdit.SnapShoot.EnuSnapShootType.End)

            BaseForm.CurrentFrmPageEdit.RefreshPage()
            ' Brings the ribbon button's Tag and flag up to the new culture.
            StartSelect(_ActivatorItem)
        End Sub


        Private Shared Sub PMLanguage_BeforePopup(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
            _ActivatorItem = _PMLanguage.Activator.item
            _SelectedValue = CStr(_ActivatorItem.Tag)
            UpdateCheckItem()
        End Sub

        Private Shared Sub PMLanguage_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs)
        End Sub

        Private Shared Sub MenuItemDown(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim SenderItem As DevExpress.XtraBars.BarButtonItem = e.Item
            ' Clicking the language already selected does nothing; if the click left the item up,
            ' _SelectedValue keeps its old code and SaveResult reapplies that.
            If _SelectedValue = CType(SenderItem.Tag, WebSite.Config.Language).Code Then Exit Sub
            If SenderItem.Down Then _SelectedValue = CType(SenderItem.Tag, WebSite.Config.Language).Code

            SaveResult()
        End Sub


    End Class

End Namespace
