' Coordinates the style ribbon groups for the current element selection. BindEvents and Init fan
' out to the groups in a fixed order, and Init calls ToolTip.Init before any group. StartSelect
' runs on a selection change: it retitles the styles page and picks which groups are visible. A
' text-range selection limits the ribbon to the text, link and insert tools. Any other selection
' lets each group refresh itself and then applies the selected zone's UI-disabled flags.
' UpdateTitle and ApplyStylesZoneUIDisabled both look up the zone named by the selection in the
' first selected element's styles skin.
Namespace Forms.Main.RibbonCore.RPStyles

    Public NotInheritable Class All


#Region "Public Shared"

        Friend Shared Sub BindEvents()
            GDDColor.BindEvents()
            RPGAdvanced.BindEvents()
            RPGBackground.BindEvents()
            RPGBorder.BindEvents()
            RPGText.BindEvents()
            RPGLink.BindEvents()
            RPGInsert.BindEvents()
            RPGModels.BindEvents()
            RPGSpacing.BindEvents()
            RPGZonesStyles.BindEvents()

        End Sub

#End Region

#Region " Friend Shared Sub Init() "

        Friend Shared Sub Init()
            ToolTip.Init()
            GDDColor.Init()
            RPGAdvanced.Init()
            RPGBackground.Init()
            RPGBorder.Init()
            RPGText.Init()
            RPGLink.Init()
            RPGInsert.Init()
            RPGModels.Init()
            RPGSpacing.Init()
            RPGZonesStyles.Init()
        End Sub


#End Region

#Region " Friend Shared Sub StartSelect() "

        ''' <summary>
        ''' The title is updated first. RPGElementInsert is then shown only while IsTextEdit is
        ''' true, independently of the range branch below.
        ''' </summary>
        Friend Shared Sub StartSelect()
            UpdateTitle()

            If CurrentFrmPageEdit.Selected.IsTextEdit Then
                CurrentFrmMain.RPGElementInsert.Visible = True
            Else
                CurrentFrmMain.RPGElementInsert.Visible = False
            End If
            ' In a text-range selection only RPGText, RPGLink and RPGInsert get
            ' StartSelectTextEdit. The background, border, spacing, advanced and zone-style groups
            ' are hidden, and their StartSelect is not called.
            If CurrentFrmPageEdit.Selected.IsTextEditRange Then
                RPGText.StartSelectTextEdit()
                RPGLink.StartSelectTextEdit()
                RPGInsert.StartSelectTextEdit()

                CurrentFrmMain.RPGElementText.Visible = True
                CurrentFrmMain.RPGElementLink.Visible = True
                CurrentFrmMain.RPGElementZonesStyles.Visible = False

                CurrentFrmMain.RPGElementBackground.Visible = False
                CurrentFrmMain.RPGElementBorder.Visible = False
                CurrentFrmMain.RPGElementSpacing.Visible = False

                CurrentFrmMain.RPGElementAdvanced.Visible = False
                CurrentFrmMain.RPGElementZonesStyles.Visible = False
            Else
                ' Outside a text range each group refreshes itself first.
                ' ApplyStylesZoneUIDisabled runs last, so its settings are the final ones written
                ' for the groups and buttons it touches.
                RPGText.StartSelect()
                RPGLink.StartSelect()
                RPGZonesStyles.StartSelect()
                RPGAdvanced.StartSelect()
                RPGBackground.StartSelect()
                RPGBorder.StartSelect()
                RPGModels.StartSelect()
                RPGSpacing.StartSelect()
                ApplyStylesZoneUIDisabled()
            End If
        End Sub


#End Region


#Region " Friend Shared Sub UpdateTitle() "

        ''' <summary>
        ''' Reads Item(0) unconditionally, so at least one element must be selected. When a zone is
        ''' found, a text range gives the fixed label [Word Processing], and any other selection
        ''' shows the zone's Config.FullName in brackets after the resource prefix. When no zone is
        ''' found, the page text becomes Error.
        ''' </summary>
        Friend Shared Sub UpdateTitle()
            Dim ZoneItem As WebElement.StylesManager.StylesZone = CurrentFrmPageEdit.Selected.Elements.Item(0).StylesSkin.GetZone(CurrentFrmPageEdit.Selected.ZoneName)
            If ZoneItem IsNot Nothing Then
                If CurrentFrmPageEdit.Selected.IsTextEditRange Then
                    CurrentFrmMain.RPStyles.Text = My.Resources.Text.Control._0253 & " : [Word Processing]"
                Else
                    CurrentFrmMain.RPStyles.Text = My.Resources.Text.Control._0253 & " : [" & ZoneItem.Config.FullName & "]"
                End If

            Else
                CurrentFrmMain.RPStyles.Text = "Error"
            End If

        End Sub


#End Region


        ''' <summary>
        ''' Returns without changing anything when the zone lookup yields Nothing, leaving whatever
        ''' the groups' own StartSelect calls set. The GroupTextDeco flag only enables or disables
        ''' the formatting and alignment buttons; the text group's visibility comes from GroupText
        ''' alone.
        ''' </summary>
        Friend Shared Sub ApplyStylesZoneUIDisabled()
            Dim ZoneItem As WebElement.StylesManager.StylesZone = CurrentFrmPageEdit.Selected.Elements.Item(0).StylesSkin.GetZone(CurrentFrmPageEdit.Selected.ZoneName)
            If ZoneItem Is Nothing Then Return

            If ZoneItem.GetIsUIDisabled(WebElement.StylesManager.StylesZone.EnuDisabledRibbonType.GroupText) Then
                CurrentFrmMain.RPGElementText.Visible = False
            Else
                CurrentFrmMain.RPGElementText.Visible = True
            End If

            If ZoneItem.GetIsUIDisabled(WebElement.StylesManager.StylesZone.EnuDisabledRibbonType.GroupTextDeco) Then
                CurrentFrmMain.BBIElementTextFontBold.Enabled = False
                CurrentFrmMain.BBIElementTextFontItalic.Enabled = False
                CurrentFrmMain.BBIElementTextFontUnderline.Enabled = False
                CurrentFrmMain.BBIElementTextAlignLeft.Enabled = False
                CurrentFrmMain.BBIElementTextAlignCenter.Enabled = False
                CurrentFrmMain.BBIElementTextAlignRight.Enabled = False
                CurrentFrmMain.BBIElementTextJustify.Enabled = False
            Else
                CurrentFrmMain.BBIElementTextFontBold.Enabled = True
                CurrentFrmMain.BBIElementTextFontItalic.Enabled = True
                CurrentFrmMain.BBIElementTextFontUnderline.Enabled = True
                CurrentFrmMain.BBIElementTextAlignLeft.Enabled = True
                CurrentFrmMain.BBIElementTextAlignCenter.Enabled = True
                CurrentFrmMain.BBIElementTextAlignRight.Enabled = True
                CurrentFrmMain.BBIElementTextJustify.Enabled = True
            End If

            If ZoneItem.GetIsUIDisabled(WebElement.StylesManager.StylesZone.EnuDisabledRibbonType.GroupBorder) Then
                CurrentFrmMain.RPGElementBorder.Visible = False
            Else
                CurrentFrmMain.RPGElementBorder.Visible = True
            End If

            If ZoneItem.GetIsUIDisabled(WebElement.StylesManager.StylesZone.EnuDisabledRibbonType.GroupBackground) Then
                CurrentFrmMain.RPGElementBackground.Visible = False
            Else
                CurrentFrmMain.RPGElementBackground.Visible = True
            End If

            ' Spacing is hidden only when both Padding and Margin are disabled. Example: Padding
            ' disabled with Margin allowed shows the group with the padding button disabled and
            ' the margin button enabled. In the hidden case neither button's Enabled state is
            ' changed.
            If ZoneItem.GetIsUIDisabled(WebElement.StylesManager.StylesZone.EnuDisabledRibbonType.Padding) = True And ZoneItem.GetIsUIDisabled(WebElement.StylesManager.StylesZone.EnuDisabledRibbonType.Margin) = True Then
                CurrentFrmMain.RPGElementSpacing.Visible = False
            Else
                CurrentFrmMain.RPGElementSpacing.Visible = True
                If ZoneItem.GetIsUIDisabled(WebElement.StylesManager.StylesZone.EnuDisabledRibbonType.Padding) = True Then
                    CurrentFrmMain.BBIElementSpacingPadding.Enabled = False
                Else
                    CurrentFrmMain.BBIElementSpacingPadding.Enabled = True
                End If
                If ZoneItem.GetIsUIDisabled(WebElement.StylesManager.StylesZone.EnuDisabledRibbonType.Margin) = True Then
                    CurrentFrmMain.BBIElementSpacingMargin.Enabled = False
                Else
                    CurrentFrmMain.BBIElementSpacingMargin.Enabled = True
                End If
            End If

            ' Once a zone is found, the advanced and zone-style groups are shown whatever the
            ' flags say, since no flag is checked for them.
            CurrentFrmMain.RPGElementAdvanced.Visible = True
            CurrentFrmMain.RPGElementZonesStyles.Visible = True
        End Sub

    End Class

End Namespace
