' Lists every EnuServerSiteScripting value as a check item and writes the clicked value into the
' current page. StartSelect clears and refills the menu, marking the page's current value down.
' The item handler stores the item's Tag back on the page and rebuilds the menu.
Namespace Forms.Main.RibbonCore.RPPage

    Friend NotInheritable Class PMListServerScripts
        Friend Shared Sub BindEvents()
        End Sub
        Friend Shared Sub Init()
        End Sub



        Friend Shared Sub StartSelect()
            FrmMain.ClearAllItemInPopupMenu(FrmMain.PMListServerScripts)

            Dim CurrentServerSiteScripting As WebElement.Page.EnuServerSiteScripting = BaseForm.CurrentFrmPageEdit.PageConnection.Page.ServerSiteScripting
            ' Captions come from TConvServerSiteScripting converting each enum value to text,
            ' while Tag keeps the enum value itself.
            For Each Type As Object In [Enum].GetValues(GetType(WebElement.Page.EnuServerSiteScripting))
                Dim EnumConverter As New WebElement.Editors.Converter.TConvServerSiteScripting
                If CurrentServerSiteScripting = Type Then
                    FrmMain.PMListServerScripts.AddItem(PMNewItem(CStr(EnumConverter.ConvertTo(Type, GetType(String))), CType(Type, WebElement.Page.EnuServerSiteScripting), True))
                Else
                    FrmMain.PMListServerScripts.AddItem(PMNewItem(CStr(EnumConverter.ConvertTo(Type, GetType(String))), CType(Type, WebElement.Page.EnuServerSiteScripting), False))
                End If
            Next

        End Sub



        Private Shared Function PMNewItem(ByVal Caption As String, ByVal ServerSiteScripting As WebElement.Page.EnuServerSiteScripting, ByVal Down As Boolean) As DevExpress.XtraBars.BarButtonItem
            Dim NewItem As New DevExpress.XtraBars.BarButtonItem
            NewItem.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
            ' Sharing one nonzero GroupIndex makes these check items behave as a single group,
            ' separate from the template menu's group.
            NewItem.GroupIndex = 63256
            NewItem.Caption = Caption
            NewItem.Tag = ServerSiteScripting
            NewItem.Down = Down
            AddHandler NewItem.DownChanged, AddressOf MenuItemDown

            Return NewItem
        End Function

        Private Shared Sub MenuItemDown(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Rebuilding makes the down item match the value now stored on the page.
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.ServerSiteScripting = e.Item.Tag
            StartSelect()
        End Sub


    End Class

End Namespace
