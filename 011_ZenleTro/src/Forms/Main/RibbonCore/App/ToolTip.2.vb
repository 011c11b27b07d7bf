' Attaches tooltips to the application-group ribbon items, including the skin submenu, passing two
' localized resource strings for each item. The application group's Init calls this before its
' submenus and browser menu build their items.
Namespace Forms.Main.RibbonCore.App
Friend NotInheritable Class ToolTip

    Friend Shared Sub Init()
        Tools.Frm.CreateToolTip(FrmMain.BBIAppSave, My.Resources.Text.CoreToolTip._003, My.Resources.Text.CoreToolTip._004)
        Tools.Frm.CreateToolTip(FrmMain.BBIAppSaveAll, My.Resources.Text.CoreToolTip._087, My.Resources.Text.CoreToolTip._088)
        Tools.Frm.CreateToolTip(FrmMain.BBIAppUndo, My.Resources.Text.CoreToolTip._113, My.Resources.Text.CoreToolTip._114)
        Tools.Frm.CreateToolTip(FrmMain.BBIAppRedo, My.Resources.Text.CoreToolTip._115, My.Resources.Text.CoreToolTip._116)
        Tools.Frm.CreateToolTip(FrmMain.BBIAppPageRefresh, My.Resources.Text.CoreToolTip._007, My.Resources.Text.CoreToolTip._008)
        Tools.Frm.CreateToolTip(FrmMain.BBIAppPrevisu, My.Resources.Text.CoreToolTip._023, My.Resources.Text.CoreToolTip._024)
        Tools.Frm.CreateToolTip(FrmMain.BSIAppConfig, My.Resources.Text.CoreToolTip._117, My.Resources.Text.CoreToolTip._118)
    End Sub

End Class
End Namespace
