' Three ribbon helpers for the page editor plus a dispatcher. PMMediaQueries rebuilds the
' media-query menu from MediaQueryTools, presses the item whose key matches the page's current
' media, and activates a media's styles when an item changes. All forwards BindEvents, Init and
' StartSelect to each page ribbon group in a fixed order. PMListServerScripts rebuilds the
' server-side scripting menu on every selection, with one check item per enum value and the page's
' current value pressed.
Imports DevExpress.XtraBars
Imports zenleTro.WebElement.Common
Namespace Forms.RibbonCore.RPPage
    Public Class PMMediaQueries

        Friend Shared Sub BindEvents()

        End Sub

        Friend Shared Sub Init()

        End Sub

        Friend Shared Sub StartSelect()
            CheckSelected(CurrentFrmPageEdit.MediaKey)
        End Sub

        ''' <summary>
        ''' Presses the first item whose MediaQuery key equals selectedMediaKey, and String.Equals
        ''' also treats two Nothing keys as equal. When no key matches, no item is changed, and
        ''' without an open page editor nothing happens.
        ''' </summary>
        Friend Shared Sub CheckSelected(selectedMediaKey As String)
            ' Sélection
            If CurrentFrmPageEdit IsNot Nothing Then
                For Each barItem As BarItemLink In CurrentFrmMain.PMMediaQuery.ItemLinks
                    With CType(barItem.Item, BarButtonItem)
                        If String.Equals(CType(.Tag, MediaQuery).Key, selectedMediaKey) Then
                            .Down = True
                            Exit For
                        End If
                    End With
                Next
            End If
        End Sub

        ''' <summary>
        ''' Clears and rebuilds the menu with one check item per known MediaQuery in a single radio
        ''' group, keeping the MediaQuery in Tag.
        ''' </summary>
        Friend Shared Sub LoadMedia(selectedMediaKey As String)
            CurrentFrmMain.ClearAllItemInPopupMenu(CurrentFrmMain.PMMediaQuery)
            For Each mqi As MediaQuery In MediaQueryTools.GetMediaQueries.Values
                Dim itm As New BarButtonItem
                itm.Caption = mqi.FullName
                itm.ButtonStyle = BarButtonStyle.Check
                itm.GroupIndex = 116882235
                itm.Tag = mqi
                AddHandler itm.DownChanged, AddressOf MenuItemDown
                CurrentFrmMain.PMMediaQuery.AddItem(itm)
            Next
            ' Runs before the edit item is added, so every link visited there still carries a
            ' MediaQuery in Tag.
            CheckSelected(selectedMediaKey)
            ' Ajouter, supprimer un média
            Dim barItemModify As New BarButtonItem With {
                .Caption = "Ajouter / modifier un média",
                .ButtonStyle = BarButtonStyle.Default
            }
            AddHandler barItemModify.ItemClick, AddressOf MenuItemEditClick
            ' BeginGroup draws a separator above the edit item, which opens the media-query dialog
            ' instead of selecting a media.
            CurrentFrmMain.PMMediaQuery.AddItem(barItemModify).BeginGroup = True
        End Sub

        Private Shared Sub MenuItemDown(sender As Object, e As ItemClickEventArgs)
            ' Activates the styles of the media whose item raised the event, identified by the key
            ' of the MediaQuery in Tag.
            WebElement.StylesManager.StylesUtils.ActivateStylesMediaQuery(CType(e.Item.Tag, MediaQuery).Key, True)
        End Sub

        Private Shared Sub MenuItemEditClick(sender As Object, e As ItemClickEventArgs)
            FrmMediaQueries.ShowDialog()
        End Sub

    End Class

    Public NotInheritable Class All
        Friend Shared Sub BindEvents()
            RPGClipboard.BindEvents()
            RPGDocument.BindEvents()
            RPGManagement.BindEvents()
            RPGStyles.BindEvents()
            RPGTemplate.BindEvents()
            RPGPublication.BindEvents()
        End Sub

        ''' <summary>
        ''' ToolTip is initialised before the groups, and the group order is the same in all three
        ''' methods.
        ''' </summary>
        Friend Shared Sub Init()
            ToolTip.Init()
            RPGClipboard.Init()
            RPGDocument.Init()
            RPGManagement.Init()
            RPGStyles.Init()
            RPGTemplate.Init()
            RPGPublication.Init()
        End Sub

        Friend Shared Sub StartSelect()
            RPGClipboard.StartSelect()
            RPGDocument.StartSelect()
            RPGManagement.StartSelect()
            RPGStyles.StartSelect()
            RPGTemplate.StartSelect()
            RPGPublication.StartSelect()
        End Sub
    End Class

    Friend NotInheritable Class PMListServerScripts

        Friend Shared Sub BindEvents()

        End Sub

        Friend Shared Sub Init()

        End Sub

        ''' <summary>
        ''' Expects an open page editor. The menu is rebuilt from scratch each time, so the pressed
        ''' item matches the page's current ServerSiteScripting.
        ''' </summary>
        Friend Shared Sub StartSelect()
            CurrentFrmMain.ClearAllItemInPopupMenu(CurrentFrmMain.PMListServerScripts)
            Dim samePage = CurrentFrmPageEdit.PageConnection.Page.ServerSiteScripting
            For Each itm In [Enum].GetValues(GetType(WebElement.Page.EnuServerSiteScripting))
                Dim tConv As New WebElement.Editors.Converter.TConvServerSiteScripting
                ' Captions come from the TConvServerSiteScripting converter; the enum value is
                ' passed as a Short and converted back to the enum parameter.
                If samePage = itm Then
                    ' Actif
                    CurrentFrmMain.PMListServerScripts.AddItem(
                        PMNewItem(CStr(tConv.ConvertTo(itm, GetType(String))),
                                  CShort(itm), True))
                Else
                    CurrentFrmMain.PMListServerScripts.AddItem(
                        PMNewItem(CStr(tConv.ConvertTo(itm, GetType(String))),
                                  CShort(itm), False))
                End If
            Next
        End Sub

        Private Shared Function PMNewItem(ByVal caption As String, serverSiteScripting As WebElement.Page.EnuServerSiteScripting, down As Boolean) As BarButtonItem
            Dim barItem = New BarButtonItem With {
                .ButtonStyle = BarButtonStyle.Check
            }
            barItem.GroupIndex = 63256
            barItem.Caption = caption
            barItem.Tag = serverSiteScripting
            barItem.Down = down
            AddHandler barItem.DownChanged, AddressOf MenuItemDown
            Return barItem
        End Function

        Private Shared Sub MenuItemDown(sender As Object, e As ItemClickEventArgs)
            ' Stores the item's enum value on the page, then rebuilds the menu so the pressed
            ' state reflects it.
            CurrentFrmPageEdit.PageConnection.Page.ServerSiteScripting = CType(e.Item.Tag, WebElement.Page.EnuServerSiteScripting)
            StartSelect()
        End Sub

    End Class

End Namespace
