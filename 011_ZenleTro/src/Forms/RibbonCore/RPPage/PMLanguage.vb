' Builds and drives the popup menu that sets the culture of the page open in the editor. Reload
' fills the menu with one check item per active language and then calls StartSelect, which caches
' the page culture in the ribbon button's Tag. BeforePopup reads that Tag into the shared selected
' value and checks the matching item. A click on another language writes it to the page through
' SaveResult, which ends by calling StartSelect again.
Namespace Forms.RibbonCore.RPPage
    Friend NotInheritable Class PMLanguage

        ''' <summary>
        ''' Read from the main form when the class is first used, so CurrentFrmMain must already
        ''' exist before any member here runs.
        ''' </summary>
        Private Shared _PMLanguage As DevExpress.XtraBars.PopupMenu = CurrentFrmMain.PMLanguage
        ''' <summary>
        ''' Language code of the current choice: filled from the activator's Tag before each popup
        ''' and replaced by the clicked item's code.
        ''' </summary>
        Private Shared _SelectedValue As String
        ''' <summary>
        ''' Ribbon button that last opened the menu; SaveResult needs it to redraw the flag after
        ''' the culture changes.
        ''' </summary>
        Private Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem

#Region "Properties"

        Public Shared ReadOnly Property SelectedValue As String
            Get
                Return _SelectedValue
            End Get
        End Property

#End Region

#Region "BindEvents"

        Friend Shared Sub BindEvents()
            AddHandler _PMLanguage.CloseUp, AddressOf PMLanguage_CloseUp
            AddHandler _PMLanguage.BeforePopup, AddressOf PMLanguage_BeforePopup
        End Sub
#End Region

        Friend Shared Sub Init()

        End Sub

        Friend Shared Sub Reload(activatorItem As DevExpress.XtraBars.BarButtonItem)
            ' Clearing the cached culture makes StartSelect redraw the caption and flags even when
            ' the culture has not changed.
            activatorItem.Tag = Nothing
            activatorItem.LargeGlyph = Nothing
            CurrentFrmMain.ClearAllItemInPopupMenu(_PMLanguage)

            For Each Language As WebSite.Config.Language In Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage()
                _PMLanguage.AddItem(PMNewItem(Language))
            Next
            StartSelect(activatorItem)
        End Sub

        Private Shared Sub UpdateCheckItem()
            For Each link As DevExpress.XtraBars.BarItemLink In _PMLanguage.ItemLinks
                If TypeOf link.Item Is DevExpress.XtraBars.BarButtonItem Then
                    ' The code comparison is exact and case-sensitive, so an item is checked only
                    ' if its code matches the stored value character for character.
                    If DirectCast(link.Item.Tag, WebSite.Config.Language).Code = _SelectedValue Then
                        DirectCast(link.Item, DevExpress.XtraBars.BarButtonItem).Down = True
                    Else
                        DirectCast(link.Item, DevExpress.XtraBars.BarButtonItem).Down = False
                    End If

                End If
            Next

        End Sub

        Private Shared Function PMNewItem(language As WebSite.Config.Language) As DevExpress.XtraBars.BarButtonItem

            Dim theBBI As New DevExpress.XtraBars.BarButtonItem
            theBBI.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
            AddHandler theBBI.ItemClick, AddressOf MenuItemDown
            theBBI.Caption = language.Name
            If language.DefaultLanguage = True Then
                theBBI.Caption &= " " & My.Resources.Text.Control._0132
            End If
            theBBI.Tag = language
            theBBI.Glyph = Nothing
            theBBI.Glyph = CType(language.FlagImageSrc.Clone, Image)
            Return theBBI

        End Function

        Friend Shared Sub StartSelect(activatorItem As DevExpress.XtraBars.BarButtonItem)
            If CurrentFrmPageEdit IsNot Nothing Then
                If Tools.Common.GlobalConfiguration IsNot Nothing Then

                    ' With a single active language there is nothing to choose, so the button is
                    ' hidden; with two or more it is shown.
                    If Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage.Count > 1 Then
                        activatorItem.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                    Else
                        activatorItem.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                    End If

                    Dim lang As String = CurrentFrmPageEdit.PageConnection.Page.Culture

                    ' Tag holds the culture last drawn. The flag lookup is skipped while the Tag
                    ' matches the page culture ignoring case, so a Tag of fr-FR and a culture of
                    ' FR-fr count as equal.
                    If activatorItem.Tag Is Nothing OrElse Not activatorItem.Tag.ToUpper = lang.ToUpper Then

                        activatorItem.Caption = My.Resources.Text.Control._0133

                        For Each t As WebSite.Config.Language In Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage
                            If t.Code.ToUpper = lang.ToUpper Then
                                activatorItem.Glyph = Nothing
                                activatorItem.LargeGlyph = Nothing

                                activatorItem.Glyph = CType(t.FlagImageSrc.Clone, Image)
                                activatorItem.LargeGlyph = CType(t.FlagImageSrc32.Clone, Image)
                                Exit For
                            End If
                        Next

                    End If

                    ' The culture is stored even when no active language matched it, so a later
                    ' call with the same culture does nothing.
                    activatorItem.Tag = lang
                End If
            End If
        End Sub

        Private Shared Sub SaveResult()
            If CurrentFrmPageEdit IsNot Nothing Then
                ' Before and After snapshots bracket the culture change. The reloads that follow
                ' redraw the editor and ribbon for the new culture, with the selection emptied.
                CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)
                CurrentFrmPageEdit.PageConnection.Page.Culture = _SelectedValue
                CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)
                CurrentFrmPageEdit.Selected.Elements.Clear()
                CurrentFrmPageEdit.ReloadCurrentEditor()
                CurrentFrmPageEdit.PririRioReload()
                CurrentFrmPageEdit.OpenBarTitle()
                StartSelect(_ActivatorItem)
            End If
        End Sub

        Private Shared Sub PMLanguage_BeforePopup(sender As Object, e As System.ComponentModel.CancelEventArgs)
            _ActivatorItem = _PMLanguage.Activator.Item
            ' StartSelect left the page culture in the Tag, so the menu opens with the page's
            ' current language checked.
            _SelectedValue = _ActivatorItem.Tag
            UpdateCheckItem()
        End Sub

        Private Shared Sub PMLanguage_CloseUp(sender As Object, e As System.EventArgs)


        End Sub

        Private Shared Sub MenuItemDown(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim theBBI As DevExpress.XtraBars.BarButtonItem = CType(e.Item, DevExpress.XtraBars.BarButtonItem)
            ' A click on the language already chosen does nothing. Any other click saves, and the
            ' item's code is taken only if the click left the item pressed.
            If Not _SelectedValue = CType(theBBI.Tag, WebSite.Config.Language).Code Then
                If theBBI.Down Then
                    'appliquer
                    _SelectedValue = CType(theBBI.Tag, WebSite.Config.Language).Code
                End If
                SaveResult()
            End If
        End Sub



    End Class
End Namespace
