' Builds and handles the ribbon's configuration sub-menu: the skin choice list, the database
' engine toggle and the reset of the window layout. Init fills the skin list and sets the database
' button's caption, and BindEvents attaches the handlers to the main form's items. StartSelect has
' nothing to update here. The skin items are created at run time, so their click handler is
' attached when they are built rather than in BindEvents.
Namespace Forms.Main.RibbonCore.App
Public Class BSIAppConfig

#Region "BindEvents"
    Friend Shared Sub BindEvents()
        AddHandler BaseForm.CurrentFrmMain.BSIAppConfigSkin.Popup, AddressOf BSIAppConfigSkin_Popup

        AddHandler BaseForm.CurrentFrmMain.BBI_Reinit.ItemClick, AddressOf BBI_Reinit_ItemClick
        AddHandler BaseForm.CurrentFrmMain.BBI_DB.ItemClick, AddressOf BBI_DB_ItemClick
    End Sub
#End Region

#Region "Init"
    Friend Shared Sub Init()
        LoadBarSubItemListSkin()
        UpdateDBEngine()
    End Sub
#End Region

#Region "Start select"
    Friend Shared Sub StartSelect()
    End Sub
#End Region

    ''' <summary>
    ''' The caption follows the current engine flag, using resource _0377 when it is on and _0378
    ''' when it is off. The button is then set to Never, so it stays hidden whichever caption it
    ''' carries.
    ''' </summary>
    Private Shared Sub UpdateDBEngine()

        If Tools.ApplicationConfig.DBEngine Then
            BaseForm.CurrentFrmMain.BBI_DB.Caption = My.Resources.Text.Control._0377
        Else
            BaseForm.CurrentFrmMain.BBI_DB.Caption = My.Resources.Text.Control._0378
        End If

        BaseForm.CurrentFrmMain.BBI_DB.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
    End Sub

    Private Shared Sub BBI_DB_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' The open site is closed before the engine setting flips, and the caption is refreshed to
        ' match the new value.
        WebSite.WebSite.Close(False)

        If Tools.ApplicationConfig.DBEngine Then
            Tools.ApplicationConfig.DBEngine = False
        Else
            Tools.ApplicationConfig.DBEngine = True
        End If

        UpdateDBEngine()
    End Sub

#Region "Reinit"
    Private Shared Sub BBI_Reinit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        ' The reset stops with an error message when the default dock layout file is missing, and
        ' stops silently when the user answers No.
        If OEIO.File.Exists(zenleTro.Tools.Path.GetStructurePath(Tools.Enu.StructureType.XmlDefaultUserDockManager, "", ""), True, True) <> OESuccess.Yes Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0226, Modules.ModMsgBox.MsgBoxType.Err, "")
            Exit Sub
        End If

        If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0228, Modules.ModMsgBox.MsgBoxType.Question_YesNo, My.Resources.Text.MsgBox._0227) = Modules.ModMsgBox.MsgBoxReturn.No Then
            Exit Sub
        End If

        ' The default layout is applied and then captured and saved as the user's layout. Next the
        ' user's toolbox file is deleted, so the reload falls back to the default elements.
        ' Finally the stored display settings are cleared and the application configuration is
        ' written back to its file.
        Forms.Main.BaseForm.CurrentFrmMain.DockManager.RestoreLayoutFromXml(Tools.Path.GetStructurePath(Tools.Enu.StructureType.XmlDefaultUserDockManager, "", ""))
        Forms.Main.BaseForm.CurrentFrmMain.CaptureDockManagerState()
        Forms.Main.BaseForm.CurrentFrmMain.SaveUserUIConfigDockManager()
        OEIO.File.Delete(Tools.Path.GetStructurePath(Tools.Enu.StructureType.XmlUserToolsBox, "", ""), True, True)
        Forms.Main.BaseForm.CurrentFrmMain.CtlToolsBox.LoadElements()
        Tools.ApplicationConfig.CleanDisplayInfos()
        Dim appconf As New zenleTro.AppConfig.ApplicationConfigConn(Tools.Path.GetStructurePath(zenleTro.Tools.Enu.StructureType.ApplicationConfigFile, "", ""), Tools.ApplicationConfig)
        appconf.Save()
    End Sub

    Private Shared Sub BSIAppConfigSkin_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each time the menu opens, an item is checked only if its Tag matches the active skin
        ' name. If the active skin is not in the list, no item is checked.
        For Each barlink As DevExpress.XtraBars.BarItemLink In BaseForm.CurrentFrmMain.BSIAppConfigSkin.ItemLinks
            CType(barlink.Item, DevExpress.XtraBars.BarCheckItem).Checked = barlink.Item.Tag.Equals(DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName)
        Next
    End Sub

    Private Shared Sub SkinStyleItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' The Tag holds the skin name. It is applied, stored in the application configuration, and
        ' the Like button's colour is updated for the new skin.
        Dim styleName As String = e.Item.Tag.ToString()
        DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(styleName)
        Tools.ApplicationConfig.AppSkinName = styleName
        Forms.Main.BaseForm.CurrentFrmMain.UpdateBBIAppLikeColor()
    End Sub
#End Region

    Private Shared Sub LoadBarSubItemListSkin()
        ' Keys are the skin names stored in each item's Tag, and values are the captions shown.
        ' Only "Foggy" takes its caption from resource _0496. A repeated key would make Add throw.
        Dim listSkin As New Dictionary(Of String, String)
        listSkin.Add("Foggy", My.Resources.Text.Control._0496)
        listSkin.Add("Sharp", "Sharp")
        listSkin.Add("Seven Classic", "Seven Classic")
        listSkin.Add("Seven", "Seven")
        listSkin.Add("Caramel", "Caramel")
        listSkin.Add("Darkroom", "Darkroom")
        Dim newItem As DevExpress.XtraBars.BarCheckItem
        For Each skin As KeyValuePair(Of String, String) In listSkin
            ' Items start unchecked; BSIAppConfigSkin_Popup sets the check marks when the menu
            ' opens.
            newItem = Forms.Main.BaseForm.CurrentFrmMain.RibbonControl.Items.CreateCheckItem(skin.Value, False)
            newItem.Tag = skin.Key
            AddHandler newItem.ItemClick, AddressOf SkinStyleItem_ItemClick
            Forms.Main.BaseForm.CurrentFrmMain.BSIAppConfigSkin.ItemLinks.Add(newItem)
        Next
    End Sub
End Class
End Namespace
