' Fills the skin submenu with one check item for each registered skin and keeps it in step with
' the active look-and-feel. Init creates the items, and BindEvents hooks Popup. Each time the menu
' opens, Popup checks the item whose caption equals the active skin name. Clicking an item applies
' its skin and stores that name in the application configuration. StartSelect has no work.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Items
Imports ZenleTro.Tools
Imports DevExpress.LookAndFeel

Namespace Forms.Main.RibbonCore.App
Public Class BSIAppConfig
    Friend Shared Sub BindEvents()

        AddHandler FrmMain.BSIAppConfigSkin.Popup, AddressOf BSIAppConfigSkin_Popup

    End Sub

    Friend Shared Sub Init()
        LoadBarSubItemListSkin()
    End Sub

    Friend Shared Sub StartSelect()

    End Sub

    Private Shared Sub BSIAppConfigSkin_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim barLink As BarItemLink
        For Each barLink In FrmMain.BSIAppConfigSkin.ItemLinks
            ' The cast relies on every link in this submenu being a BarCheckItem, as
            ' LoadBarSubItemListSkin creates them.
            CType(barLink.Item, BarCheckItem).Checked = (barLink.Item.Caption = UserLookAndFeel.Default.ActiveSkinName)
        Next barLink
    End Sub

    Private Shared Sub SkinStyleItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim StyleName As String = e.Item.Tag.ToString()
        UserLookAndFeel.Default.SetSkinStyle(StyleName)
        ZenleTro.Tools.Common.ApplicationConfig.AppSkinName = StyleName

    End Sub

    Private Shared Sub LoadBarSubItemListSkin()
        Dim BarItemSkin As BarCheckItem

        For Each skinContainer As DevExpress.Skins.SkinContainer In DevExpress.Skins.SkinManager.Default.Skins
            ' Caption and Tag both hold the skin name; Popup compares the caption, and the click
            ' handler reads the Tag.
            BarItemSkin = FrmMain.RibbonControl.Items.CreateCheckItem(skinContainer.SkinName, False)
            BarItemSkin.Tag = skinContainer.SkinName
            AddHandler BarItemSkin.ItemClick, AddressOf SkinStyleItem_ItemClick
            FrmMain.BSIAppConfigSkin.ItemLinks.Add(BarItemSkin)
        Next skinContainer
    End Sub

End Class
End Namespace
