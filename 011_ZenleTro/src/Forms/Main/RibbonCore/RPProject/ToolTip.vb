' Gives a tooltip to each button of the project ribbon page, covering the home, pages, favicon and
' FTP publication buttons of the current main form. Each call passes Tools.Frm.CreateToolTip one
' button and two entries from the CoreToolTip text resources. Init reads BaseForm.CurrentFrmMain,
' so it can only run once the main form exists.
Namespace Forms.Main.RibbonCore.RPProject
    Friend NotInheritable Class ToolTip

        Friend Shared Sub Init()

            ' Most buttons take two consecutive resource entries in button order, starting at
            ' _077/_078 for the first home button and ending at _097/_098 for the htaccess button.
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectHomeNew, My.Resources.Text.CoreToolTip._077, My.Resources.Text.CoreToolTip._078)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectHomeOpen, My.Resources.Text.CoreToolTip._079, My.Resources.Text.CoreToolTip._080)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectHomeClose, My.Resources.Text.CoreToolTip._081, My.Resources.Text.CoreToolTip._082)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectHomeImport, My.Resources.Text.CoreToolTip._083, My.Resources.Text.CoreToolTip._084)

            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectPagesNew, My.Resources.Text.CoreToolTip._085, My.Resources.Text.CoreToolTip._086)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectPagesSaveAll, My.Resources.Text.CoreToolTip._087, My.Resources.Text.CoreToolTip._088)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectPagesCloseAll, My.Resources.Text.CoreToolTip._089, My.Resources.Text.CoreToolTip._090)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectPagesRessources, My.Resources.Text.CoreToolTip._091, My.Resources.Text.CoreToolTip._092)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectPagesTrash, My.Resources.Text.CoreToolTip._093, My.Resources.Text.CoreToolTip._094)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectPagesPreference, My.Resources.Text.CoreToolTip._095, My.Resources.Text.CoreToolTip._096)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectPagesHtaccess, My.Resources.Text.CoreToolTip._097, My.Resources.Text.CoreToolTip._098)


            ' The favicon button takes _151/_152 rather than the next pair in the run. The FTP
            ' button takes _099/_100, so resource numbers here do not follow the order of the
            ' buttons.
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectFavIcon, My.Resources.Text.CoreToolTip._151, My.Resources.Text.CoreToolTip._152)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIProjectPublicationFtp, My.Resources.Text.CoreToolTip._099, My.Resources.Text.CoreToolTip._100)

        End Sub

    End Class
End Namespace
