' Attaches tooltips to the project ribbon's buttons on the main form. Each call passes
' Tools.Frm.CreateToolTip a button plus two CoreToolTip resource strings. Init reads the buttons
' from BaseForm.CurrentFrmMain, so it must run after that form exists.
Imports ZenleTro.My.Resources
Imports ZenleTro.My.Resources.Text

Namespace Forms.RibbonCore.RPProject
Friend NotInheritable Class ToolTip
    Friend Shared Sub Init()

        Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectHomeNew, CoreToolTip._077, CoreToolTip._078)
        Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectHomeOpen, CoreToolTip._079, CoreToolTip._080)
        Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectHomeClose, CoreToolTip._081, CoreToolTip._082)
        Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectHomeImport, CoreToolTip._083, CoreToolTip._084)

        Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectPagesNew, CoreToolTip._085, CoreToolTip._086)
        Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectPagesSaveAll, CoreToolTip._087, CoreToolTip._088)

        Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectPagesCloseAll, CoreToolTip._089, CoreToolTip._090)
        Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectPagesRessources, CoreToolTip._091, CoreToolTip._092)
        Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectPagesTrash, CoreToolTip._093, CoreToolTip._094)
        Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectPagesPreference, CoreToolTip._095, CoreToolTip._096)
        Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectPagesHtaccess, CoreToolTip._097, CoreToolTip._098)

        ' The favicon button uses resources _151 and _152, outside the numbering run used by the
        ' surrounding buttons.
        Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectFavIcon, CoreToolTip._151, CoreToolTip._152)

        Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectPublicationFtp, CoreToolTip._099, CoreToolTip._100)

    End Sub
End Class
End Namespace
