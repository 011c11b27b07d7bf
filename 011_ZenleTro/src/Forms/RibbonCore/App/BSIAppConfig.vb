' Drives the configuration sub-menu of the main ribbon: the skin picker, the layout reset and the
' database engine toggle. Init builds the skin check items and sets the database button caption,
' BindEvents attaches the handlers, and StartSelect has nothing to refresh. A skin choice is
' written to the shared application configuration and then applied through SkinsManager and each
' SkinsImages object in the shared list. The reset path restores the docking layout from XML files
' and saves the cleaned configuration back to disk.
Imports DevExpress.Data.Utils
Imports DevExpress.Skins
Imports DevExpress.XtraBars
Imports DevExpress.XtraSpellChecker
Imports DevExpress.XtraTreeList.Data
Imports zenleTro.Modules
Imports zenleTro.OEPageCtl.Page.PageSnapShoot
Imports zenleTro.Tools
Imports zenleTro.WebSite
Imports Settings = ZenleTro.My.Resources.Text
Imports System.Windows.Forms

Namespace Forms.RibbonCore.App
    Public Class BSIAppConfig
#Region "Init"
        Friend Shared Sub BindEvents()
            AddHandler CurrentFrmMain.BSIAppConfigSkin.Popup, AddressOf BSIAppConfigSkin_Popup
            AddHandler CurrentFrmMain.BBI_Reinit.ItemClick, AddressOf BBI_Reinit_ItemClick
            AddHandler CurrentFrmMain.BBI_DB.ItemClick, AddressOf BBI_DB_ItemClick
        End Sub

        Friend Shared Sub Init()
            LoadBarSubItemListSkin()
            UpdateDBEngine()
        End Sub

        Friend Shared Sub StartSelect()
        End Sub
#End Region
#Region "Action"
        ''' <summary>
        ''' Picks the caption from the current DBEngine flag, then sets the button hidden whichever
        ''' branch ran.
        ''' </summary>
        Private Shared Sub UpdateDBEngine()
            If Common.ApplicationConfig.DBEngine = True Then
                CurrentFrmMain.BBI_DB.Caption = Settings.Control._0377
            Else
                CurrentFrmMain.BBI_DB.Caption = Settings.Control._0378
            End If
            CurrentFrmMain.BBI_DB.Visibility = BarItemVisibility.Never
        End Sub
        ''' <summary>
        ''' The open website is closed before the engine flag flips, and UpdateDBEngine runs
        ''' afterwards so the caption matches the new value.
        ''' </summary>
        Private Shared Sub BBI_DB_ItemClick(sender As Object, e As ItemClickEventArgs)

            WebSite.WebSite.Close(False)
            If Common.ApplicationConfig.DBEngine = True Then
                Common.ApplicationConfig.DBEngine = False
            Else
                Common.ApplicationConfig.DBEngine = True
            End If
            UpdateDBEngine()

        End Sub

        Private Shared Sub BBI_Reinit_ItemClick(sender As Object, e As ItemClickEventArgs)
            ' Holding Shift restores the user's saved dock layout straight away, with no existence
            ' check or prompt; without Shift the default layout is restored only after a yes/no
            ' confirmation.
            If My.Computer.Keyboard.ShiftKeyDown Then
                CurrentFrmMain.DockManager.RestoreLayoutFromXml(Path.GetStructurePath(Enu.StructureType.XmlUserDockManager))
            Else
                ' Shows an error and stops when the default layout file is not reported as
                ' present.
                If OEIO.File.Exists(Path.GetStructurePath(Enu.StructureType.XmlDefaultUserDockManager), True, True) <> OESuccess.Yes Then
                    ModMsgBox.OEMsgBox(Settings.MsgBox._0226, ModMsgBox.MsgBoxType.Err)
                Else
                    If ModMsgBox.OEMsgBox(Settings.MsgBox._0228, ModMsgBox.MsgBoxType.Question_YesNo, Settings.MsgBox._0227) = ModMsgBox.MsgBoxReturn.Yes Then
                        CurrentFrmMain.DockManager.RestoreLayoutFromXml(Path.GetStructurePath(Enu.StructureType.XmlDefaultUserDockManager))
                        ' After the default layout is restored, its state is captured and saved as
                        ' the user's layout. The user toolbox file is then deleted so LoadElements
                        ' rebuilds the toolbox, and the display information is cleared before the
                        ' configuration is written back to its file.
                        CurrentFrmMain.CaptureDockManagerState()
                        CurrentFrmMain.SaveUserUIConfigDockManager()
                        OEIO.File.Delete(Path.GetStructurePath(Enu.StructureType.XmlUserToolsBox), True, True)
                        CurrentFrmMain.CtlToolsBox.LoadElements()
                        Common.ApplicationConfig.CleanDisplayInfos()
                        Dim ApplicationConfigConn = New AppConfig.ApplicationConfigConn(Path.GetStructurePath(Enu.StructureType.ApplicationConfigFile), Common.ApplicationConfig)
                        ApplicationConfigConn.Save()
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Each time the menu opens, every item's Tag (the skin key) is compared with the active
        ''' skin name, so only the matching item is checked. The cast relies on the links being
        ''' check items like those LoadBarSubItemListSkin adds.
        ''' </summary>
        Private Shared Sub BSIAppConfigSkin_Popup(sender As Object, e As EventArgs)
            For Each BarItemLink As BarItemLink In CurrentFrmMain.BSIAppConfigSkin.ItemLinks
                DirectCast(BarItemLink.Item, DevExpress.XtraBars.BarCheckItem).Checked = BarItemLink.Item.Tag.Equals(DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName)
            Next
        End Sub

        ''' <summary>
        ''' The clicked item's Tag holds the skin key, which is stored in the configuration before
        ''' LoadSkin runs. After that, each SkinsImages in the shared list is told to switch its
        ''' images.
        ''' </summary>
        Private Shared Sub SkinStyleItem_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
            Dim skinName As String = e.Item.Tag.ToString()
            Common.ApplicationConfig.AppSkinName = skinName

            SkinsManager.LoadSkin()

            For Each SkinsImages As SkinsImages In Common.CurrentSkinsImages
                SkinsImages.ChangeSkin()
            Next
        End Sub

        Private Shared Sub LoadBarSubItemListSkin()

            ' Keys are the skin names stored in each item's Tag and matched against the active
            ' skin; values are the captions shown in the menu.
            Dim LDkinControls As New Generic.Dictionary(Of String, String)
            LDkinControls.Add("ZendeNix", "Light")
            LDkinControls.Add("DrabeVia", "Dark")

            For Each Skin As Generic.KeyValuePair(Of String, String) In LDkinControls
                Dim ItemSkin As BarCheckItem = CurrentFrmMain.RibbonControl.Items.CreateCheckItem(Skin.Value, False)
                ItemSkin.Tag = Skin.Key

                AddHandler ItemSkin.ItemClick, AddressOf SkinStyleItem_ItemClick
                CurrentFrmMain.BSIAppConfigSkin.ItemLinks.Add(ItemSkin)
            Next
        End Sub

#End Region
    End Class
End Namespace
