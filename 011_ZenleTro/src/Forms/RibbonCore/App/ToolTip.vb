' Attaches a pair of CoreToolTip resource strings to each of the save, save-all, undo, redo,
' refresh and preview buttons and to the configuration sub-menu of the main form. It runs from
' All.Init before the sub-menus are initialized.
Imports zenleTro.Tools
Imports Settings = ZenleTro.My.Resources.Text

Namespace Forms.RibbonCore.App
    Friend NotInheritable Class ToolTip
        Friend Shared Sub Init()
            ' Each item gets two consecutive resource keys, passed to Frm.CreateToolTip in order
            ' after the bar item.
            Frm.CreateToolTip(CurrentFrmMain.BBIAppSave, Settings.CoreToolTip._003, Settings.CoreToolTip._004)
            Frm.CreateToolTip(CurrentFrmMain.BBIAppSaveAll, Settings.CoreToolTip._087, Settings.CoreToolTip._088)
            Frm.CreateToolTip(CurrentFrmMain.BBIAppUndo, Settings.CoreToolTip._113, Settings.CoreToolTip._114)
            Frm.CreateToolTip(CurrentFrmMain.BBIAppRedo, Settings.CoreToolTip._115, Settings.CoreToolTip._116)
            Frm.CreateToolTip(CurrentFrmMain.BBIAppPageRefresh, Settings.CoreToolTip._007, Settings.CoreToolTip._008)
            Frm.CreateToolTip(CurrentFrmMain.BBIAppPrevisu, Settings.CoreToolTip._023, Settings.CoreToolTip._024)
            Frm.CreateToolTip(CurrentFrmMain.BSIAppConfig, Settings.CoreToolTip._117, Settings.CoreToolTip._118)
        End Sub
    End Class


End Namespace
