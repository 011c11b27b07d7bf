' Attaches tooltips to the buttons of the main form's page ribbon. Init calls
' Tools.Frm.CreateToolTip once per button, passing that button and two text resources from
' My.Resources.Text.CoreToolTip. The statements are independent, so adding a tooltip for a new
' button means adding one more call with its own resource pair.
Namespace Forms.Main.RibbonCore.RPPage

    Friend NotInheritable Class ToolTip
        ''' <summary>
        ''' Reads the buttons through My.Forms.FrmMain, so the tooltips attach to the default
        ''' instance of the main form; that form creates itself on first access if it does not exist
        ''' yet. Calling Init twice calls CreateToolTip twice for every button.
        ''' </summary>
        Friend Shared Sub Init()
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIPageClipboardPaste, My.Resources.Text.CoreToolTip._001, My.Resources.Text.CoreToolTip._002)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIPageDocumentSave, My.Resources.Text.CoreToolTip._003, My.Resources.Text.CoreToolTip._004)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIPageDocumentRefresh, My.Resources.Text.CoreToolTip._007, My.Resources.Text.CoreToolTip._008)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIPageDocumentZoom, My.Resources.Text.CoreToolTip._009, My.Resources.Text.CoreToolTip._010)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIDuplicateToTemplate, My.Resources.Text.CoreToolTip._149, My.Resources.Text.CoreToolTip._150)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIPageStylesWorkSpace, My.Resources.Text.CoreToolTip._011, My.Resources.Text.CoreToolTip._012)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIPageStylesBody, My.Resources.Text.CoreToolTip._013, My.Resources.Text.CoreToolTip._014)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIPageTemplateOpen, My.Resources.Text.CoreToolTip._015, My.Resources.Text.CoreToolTip._016)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIPageManagementReferencement, My.Resources.Text.CoreToolTip._017, My.Resources.Text.CoreToolTip._018)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIPageManagementLanguage, My.Resources.Text.CoreToolTip._019, My.Resources.Text.CoreToolTip._020)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIPageManagementSecurityAdd, My.Resources.Text.CoreToolTip._101, My.Resources.Text.CoreToolTip._102)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIPageManagementSecurityDelete, My.Resources.Text.CoreToolTip._103, My.Resources.Text.CoreToolTip._104)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIPagePublicationFtp, My.Resources.Text.CoreToolTip._021, My.Resources.Text.CoreToolTip._022)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIPagePublicationPrevisu, My.Resources.Text.CoreToolTip._023, My.Resources.Text.CoreToolTip._024)

        End Sub
    End Class

End Namespace
