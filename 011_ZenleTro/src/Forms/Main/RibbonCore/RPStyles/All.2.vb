' Coordinates the styles ribbon page by passing BindEvents, Init and StartSelect on to each of its
' groups. StartSelect sets the page title, picks the text-edit or normal variant of the link and
' font groups, refreshes the remaining groups, and runs ApplyStylesZoneUIDisabled last, so its
' visibility and enabled settings are the last ones applied in that call. The title and the
' disabled-UI rules both come from the styles zone found on the first selected element's skin,
' using the selection's current zone name.
Namespace Forms.Main.RibbonCore.RPStyles

Public NotInheritable Class All

    '--------------------------------------------------------
    'Bind Events
    '--------------------------------------------------------
    Friend Shared Sub BindEvents()
        GDDColor.BindEvents()
        RPGLink.BindEvents()
        RPGAdvanced.BindEvents()
        RPGBackground.BindEvents()
        RPGBorder.BindEvents()
        RPGFont.BindEvents()
        RPGModels.BindEvents()
        RPGSpacing.BindEvents()
        RPGZonesStyles.BindEvents()
    End Sub

    '--------------------------------------------------------
    'INIT
    '--------------------------------------------------------
    Friend Shared Sub Init()
        ' The tooltips are set up before the groups initialise.
        ToolTip.Init()
        GDDColor.Init()
        RPGLink.Init()
        RPGAdvanced.Init()
        RPGBackground.Init()
        RPGBorder.Init()
        RPGFont.Init()
        RPGModels.Init()
        RPGSpacing.Init()
        RPGZonesStyles.Init()
    End Sub

    '--------------------------------------------------------
    'START SELECT
    '--------------------------------------------------------
    Friend Shared Sub StartSelect()
        UpdateTitle()
        ' Only link and font have separate text-edit entry points; every other group uses the same
        ' StartSelect whether or not text is being edited.
        If BaseForm.CurrentFrmPageEdit.Selected.IsTextEdit Then
            RPGLink.StartSelectTextEdit()
            RPGFont.StartSelectTextEdit()
        Else
            RPGLink.StartSelect()
            RPGFont.StartSelect()
        End If
        RPGZonesStyles.StartSelect()
        RPGAdvanced.StartSelect()
        RPGBackground.StartSelect()
        RPGBorder.StartSelect()
        RPGModels.StartSelect()
        RPGSpacing.StartSelect()
        ' This runs after every group has refreshed, so its visibility and enabled choices are the
        ' final ones.
        ApplyStylesZoneUIDisabled()
    End Sub

    Friend Shared Sub UpdateTitle()
        Dim ZoneFullName As String
        ' The zone is looked up on the first selected element's skin by the selection's current
        ' zone name, the same lookup ApplyStylesZoneUIDisabled makes.
        Dim FSZ As WebElement.StylesManager.StylesZone = BaseForm.CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.FindStylesZone(BaseForm.CurrentFrmPageEdit.Selected.ZoneName)
        ZoneFullName = FSZ.FullName
        If BaseForm.CurrentFrmPageEdit.Selected.IsTextEdit Then
            ' While text is being edited, the title shows the literal word "Text" instead of the
            ' zone's full name.
            FrmMain.RPStyles.Text = My.Resources.Text.Control._0253 & " : " & "Text"
        Else
            FrmMain.RPStyles.Text = My.Resources.Text.Control._0253 & " : " & ZoneFullName
        End If
    End Sub

    Friend Shared Sub ApplyStylesZoneUIDisabled()
        'ApplyStylesZoneUIDisabled
        Dim FSZ As WebElement.StylesManager.StylesZone = BaseForm.CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.FindStylesZone(BaseForm.CurrentFrmPageEdit.Selected.ZoneName)
        ' When the zone is not found, every group and button keeps the state it already had.
        If FSZ Is Nothing Then Exit Sub

        ' The zone's "GroupText" flag hides the font group only outside text editing. During text
        ' editing the group is always shown.
        If FSZ.GetIsUIDisabled("GroupText") And BaseForm.CurrentFrmPageEdit.Selected.IsTextEdit = False Then
            FrmMain.RPGElementFont.Visible = False
        Else
            FrmMain.RPGElementFont.Visible = True
        End If

        ' The decoration flag follows the same rule, disabling all seven style and alignment
        ' buttons together.
        If FSZ.GetIsUIDisabled("GroupTextDeco") And BaseForm.CurrentFrmPageEdit.Selected.IsTextEdit = False Then
            FrmMain.BBIElementFontBold.Enabled = False
            FrmMain.BBIElementFontItalic.Enabled = False
            FrmMain.BBIElementFontUnderline.Enabled = False
            FrmMain.BBIElementFontAlignLeft.Enabled = False
            FrmMain.BBIElementFontAlignCenter.Enabled = False
            FrmMain.BBIElementFontAlignRight.Enabled = False
            FrmMain.BBIElementFontJustify.Enabled = False
        Else
            FrmMain.BBIElementFontBold.Enabled = True
            FrmMain.BBIElementFontItalic.Enabled = True
            FrmMain.BBIElementFontUnderline.Enabled = True
            FrmMain.BBIElementFontAlignLeft.Enabled = True
            FrmMain.BBIElementFontAlignCenter.Enabled = True
            FrmMain.BBIElementFontAlignRight.Enabled = True
            FrmMain.BBIElementFontJustify.Enabled = True
        End If

        ' Padding depends only on the zone flag, whatever the text-edit state.
        If FSZ.GetIsUIDisabled("Padding") Then
            FrmMain.BBIElementSpacingPadding.Enabled = False
        Else
            FrmMain.BBIElementSpacingPadding.Enabled = True
        End If

        ' Margin is also disabled for the "BaseDiv" zone whether or not its flag is set.
        If FSZ.GetIsUIDisabled("Margin") Or BaseForm.CurrentFrmPageEdit.Selected.ZoneName.Equals("BaseDiv") Then
            FrmMain.BBIElementSpacingMargin.Enabled = False
        Else
            FrmMain.BBIElementSpacingMargin.Enabled = True
        End If

        ' Text editing hides these six groups. Font visibility is still decided by the check
        ' above, and the link group is not changed here.
        If BaseForm.CurrentFrmPageEdit.Selected.IsTextEdit Then
            FrmMain.RPGElementZonesStyles.Visible = False
            FrmMain.RPGElementModels.Visible = False
            FrmMain.RPGElementBackground.Visible = False
            FrmMain.RPGElementBorder.Visible = False
            FrmMain.RPGElementSpacing.Visible = False
            FrmMain.RPGElementAdvanced.Visible = False
        Else
            FrmMain.RPGElementZonesStyles.Visible = True
            FrmMain.RPGElementModels.Visible = True
            FrmMain.RPGElementBackground.Visible = True
            FrmMain.RPGElementBorder.Visible = True
            FrmMain.RPGElementSpacing.Visible = True
            FrmMain.RPGElementAdvanced.Visible = True
        End If
    End Sub


End Class

End Namespace
