' Holds two helpers for the Page ribbon tab. RPGTemplate hands the template group's wiring, setup
' and refresh to PMTemplate, and it shows that group only while the active editor is WYSIWYG.
' ToolTip attaches tooltips, built from pairs of resource strings, to buttons on the main form.
' Both classes follow the BindEvents/Init/StartSelect split used by the other ribbon group
' classes; ToolTip has only Init.
Namespace Forms.Main.RibbonCore.RPPage
    Public NotInheritable Class RPGTemplate
        '=============================================================================================================================
        '= Gestion événement
        '=============================================================================================================================
        Friend Shared Sub BindEvents()
            PMTemplate.BindEvents()
        End Sub

        '=============================================================================================================================
        '= Gestion 
        '=============================================================================================================================
        Friend Shared Sub Init()
            PMTemplate.Init()
        End Sub

        Friend Shared Sub StartSelect()
            ' For any editor type other than WYSIWYG the group is hidden and
            ' PMTemplate.StartSelect is skipped, so PMTemplate is refreshed only while its group
            ' is visible.
            If BaseForm.CurrentFrmPageEdit.EditorType = FrmPageEdit.EnuEditorType.WYSIWYG Then
                BaseForm.CurrentFrmMain.RPGPageTemplate.Visible = True
            Else
                BaseForm.CurrentFrmMain.RPGPageTemplate.Visible = False
                Exit Sub
            End If
            PMTemplate.StartSelect()
        End Sub

    End Class

    ''' <summary>
    ''' Each call to Tools.Frm.CreateToolTip passes one button and two resource strings. The strings
    ''' come in consecutive pairs, such as _003 and _004 for the save button. Init is meant to run
    ''' once, after the main form's buttons exist.
    ''' </summary>
    Friend NotInheritable Class ToolTip
        '=============================================================================================================================
        '= Gestion 
        '=============================================================================================================================
        Friend Shared Sub Init()
            ' Onglet Page
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIPageClipboardPaste, My.Resources.Text.CoreToolTip._001, My.Resources.Text.CoreToolTip._002)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIPageDocumentSave, My.Resources.Text.CoreToolTip._003, My.Resources.Text.CoreToolTip._004)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIPageDocumentRefresh, My.Resources.Text.CoreToolTip._007, My.Resources.Text.CoreToolTip._008)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIPageDocumentZoom, My.Resources.Text.CoreToolTip._009, My.Resources.Text.CoreToolTip._010)


            ' The list also covers buttons beyond the basic document commands: duplicating to a
            ' template and BBIPageDocumentGL.
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIDuplicateToTemplate, My.Resources.Text.CoreToolTip._149, My.Resources.Text.CoreToolTip._150)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIPageDocumentGL, My.Resources.Text.CoreToolTip._168, My.Resources.Text.CoreToolTip._169)

            ' The workspace and body buttons handled in RPGStyles get their tooltips here. A
            ' button added to a Page group needs its own entry in this list.
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIPageStylesWorkSpace, My.Resources.Text.CoreToolTip._011, My.Resources.Text.CoreToolTip._012)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIPageStylesBody, My.Resources.Text.CoreToolTip._013, My.Resources.Text.CoreToolTip._014)

            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIPageTemplateOpen, My.Resources.Text.CoreToolTip._015, My.Resources.Text.CoreToolTip._016)

            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIPageManagementReferencement, My.Resources.Text.CoreToolTip._017, My.Resources.Text.CoreToolTip._018)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIPageManagementLanguage, My.Resources.Text.CoreToolTip._019, My.Resources.Text.CoreToolTip._020)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIPageManagementSecurityAdd, My.Resources.Text.CoreToolTip._101, My.Resources.Text.CoreToolTip._102)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIPageManagementSecurityDelete, My.Resources.Text.CoreToolTip._103, My.Resources.Text.CoreToolTip._104)

            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIPagePublicationFtp, My.Resources.Text.CoreToolTip._021, My.Resources.Text.CoreToolTip._022)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIPagePublicationPrevisu, My.Resources.Text.CoreToolTip._023, My.Resources.Text.CoreToolTip._024)
        End Sub


    End Class
End Namespace
