' Attaches ribbon tooltips to the page buttons of the main form, each call pairing one button with
' two CoreToolTip text resources. Init reads the buttons from CurrentFrmMain, so it must run after
' the main form and its ribbon items exist.
Namespace Forms.RibbonCore.RPPage
    Friend NotInheritable Class ToolTip


#Region "Init"
        Friend Shared Sub Init()


            'RPProjetHome
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIPageClipboardPaste, My.Resources.Text.CoreToolTip._001, My.Resources.Text.CoreToolTip._002)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIPageDocumentSave, My.Resources.Text.CoreToolTip._003, My.Resources.Text.CoreToolTip._004)

            'RPPage
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIPageDocumentRefresh, My.Resources.Text.CoreToolTip._007, My.Resources.Text.CoreToolTip._008)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIPageDocumentZoom, My.Resources.Text.CoreToolTip._009, My.Resources.Text.CoreToolTip._010)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIDuplicateToTemplate, My.Resources.Text.CoreToolTip._149, My.Resources.Text.CoreToolTip._150)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIPageDocumentGL, My.Resources.Text.CoreToolTip._168, My.Resources.Text.CoreToolTip._169)

            ' These two style buttons get tooltips here, while their click handlers are bound in
            ' RPGStyles.
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIPageStylesWorkSpace, My.Resources.Text.CoreToolTip._011, My.Resources.Text.CoreToolTip._012)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIPageStylesBody, My.Resources.Text.CoreToolTip._013, My.Resources.Text.CoreToolTip._014)

            ' PMTemplate later replaces this button's caption with the current template name.
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIPageTemplateOpen, My.Resources.Text.CoreToolTip._015, My.Resources.Text.CoreToolTip._016)

            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIPageManagementReferencement, My.Resources.Text.CoreToolTip._017, My.Resources.Text.CoreToolTip._018)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIPageManagementLanguage, My.Resources.Text.CoreToolTip._019, My.Resources.Text.CoreToolTip._020)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIPageManagementSecurityAdd, My.Resources.Text.CoreToolTip._101, My.Resources.Text.CoreToolTip._102)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIPageManagementSecurityDelete, My.Resources.Text.CoreToolTip._103, My.Resources.Text.CoreToolTip._104)

            'RPPublication
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIPagePublicationFtp, My.Resources.Text.CoreToolTip._021, My.Resources.Text.CoreToolTip._022)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIPagePublicationPrevisu, My.Resources.Text.CoreToolTip._023, My.Resources.Text.CoreToolTip._024)

        End Sub
#End Region


    End Class
End Namespace
