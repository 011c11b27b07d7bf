' Drives the Styles ribbon page by fanning BindEvents and Init out to each group helper, and by
' refreshing the page when a selection is read from CurrentFrmPageEdit. StartSelect first sets the
' page caption through UpdateTitle. It then picks one of two layouts: a word-processing layout for
' a text range, or the full set of style groups, whose visibility ApplyStylesZoneUIDisabled trims
' to what the selected zone allows. Every method here reads CurrentFrmPageEdit.Selected and
' CurrentFrmMain. The zone lookups index Elements(0), so a selection with at least one element is
' a precondition.
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.ObjectInspector
Imports zenleTro.Common
Imports zenleTro.Tools
Imports zenleTro.WebElement
Imports zenleTro.WebElement.StylesManager
Imports CefSharp
Imports DevExpress.XtraEditors
Imports System.Drawing.Drawing2D
Imports DevExpress.Data.Filtering.Helpers
Imports DevExpress.XtraSpellChecker.Parser
Imports System.Drawing.Text
Imports DevExpress.XtraWizard

Namespace Forms.RibbonCore.RPStyles

    Public NotInheritable Class All

        ''' <summary>
        ''' Each group helper wires its own ribbon handlers. The helpers shown use AddHandler, which
        ''' adds a duplicate delegate on every extra call, so a second BindEvents would make each
        ''' click run twice.
        ''' </summary>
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

        ''' <summary>
        ''' ToolTip is set up before the groups. The group order matches BindEvents, and RPGInsert
        ''' and RPGModels have empty Init bodies.
        ''' </summary>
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

        ''' <summary>
        ''' The Insert group tracks IsTextEdit on its own, so it can stay visible in either branch
        ''' below. The rest of the layout depends on whether the selection is a text range inside an
        ''' edited text.
        ''' </summary>
        Friend Shared Sub StartSelect()
            UpdateTitle()

            If CurrentFrmPageEdit.Selected.IsTextEdit Then
                CurrentFrmMain.RPGElementInsert.Visible = True

            Else
                CurrentFrmMain.RPGElementInsert.Visible = False

            End If

            ' In a text range, only the Text and Link groups are refreshed through their
            ' StartSelectTextEdit variants and shown. The element-level groups (background,
            ' border, spacing, advanced, zone styles) are hidden because they style the whole zone
            ' rather than the selected characters.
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
                ' For a whole-element selection, every group reloads its buttons from the selected
                ' zone.
                RPGText.StartSelect()
                RPGLink.StartSelect()
                RPGZonesStyles.StartSelect()
                RPGAdvanced.StartSelect()
                RPGBackground.StartSelect()
                RPGBorder.StartSelect()
                RPGModels.StartSelect()
                RPGSpacing.StartSelect()
                ' This runs after all the group refreshes, so the zone's disabled flags decide the
                ' visibility it sets.
                ApplyStylesZoneUIDisabled()

            End If

        End Sub

        ''' <summary>
        ''' The caption is built from a resource text plus a bracketed suffix. For a text range the
        ''' suffix is "[Word Processing]". Otherwise it is the zone's Config.FullName, so a zone
        ''' named "Title" gives "&lt;resource&gt; : [Title]". If the first element's skin has no
        ''' zone with the selected ZoneName, the caption becomes "Error".
        ''' </summary>
        Friend Shared Sub UpdateTitle()
            Dim ztyl As StylesZone = CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.GetZone(CurrentFrmPageEdit.Selected.ZoneName)

            If ztyl IsNot Nothing Then
                If CurrentFrmPageEdit.Selected.IsTextEditRange Then
                    CurrentFrmMain.RPStyles.Text = My.Resources.Text.Control._0253 & " : [Word Processing]"
                Else
                    CurrentFrmMain.RPStyles.Text = My.Resources.Text.Control._0253 & " : [" & ztyl.Config.FullName & "]"
                End If


            Else
                CurrentFrmMain.RPStyles.Text = "Error"

            End If
        End Sub

        ''' <summary>
        ''' This uses the same zone lookup as UpdateTitle. If no zone is found, nothing is changed
        ''' and the groups keep whatever visibility they had before.
        ''' </summary>
        Friend Shared Sub ApplyStylesZoneUIDisabled()
            Dim ztyl As StylesZone = CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.GetZone(CurrentFrmPageEdit.Selected.ZoneName)

            If ztyl IsNot Nothing Then
                ' A disabled GroupText hides the whole Text group.
                If ztyl.GetIsUIDisabled(StylesZone.EnuDisabledRibbonType.GroupText) Then
                    CurrentFrmMain.RPGElementText.Visible = False
                Else
                    CurrentFrmMain.RPGElementText.Visible = True
                End If

                ' GroupTextDeco does not hide the Text group. It only disables the seven bold,
                ' italic, underline and alignment buttons, so font controls in the group stay
                ' usable.
                If ztyl.GetIsUIDisabled(StylesZone.EnuDisabledRibbonType.GroupTextDeco) Then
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

                If ztyl.GetIsUIDisabled(StylesZone.EnuDisabledRibbonType.GroupBorder) Then
                    CurrentFrmMain.RPGElementBorder.Visible = False
                Else
                    CurrentFrmMain.RPGElementBorder.Visible = True
                End If

                If ztyl.GetIsUIDisabled(StylesZone.EnuDisabledRibbonType.GroupBackground) Then
                    CurrentFrmMain.RPGElementBackground.Visible = False
                Else
                    CurrentFrmMain.RPGElementBackground.Visible = True
                End If

                ' The Spacing group is hidden only when both Padding and Margin are disabled. If
                ' only Padding is disabled, the group stays visible with the padding button
                ' disabled and the margin button enabled.
                If ztyl.GetIsUIDisabled(StylesZone.EnuDisabledRibbonType.Padding) And
                    ztyl.GetIsUIDisabled(StylesZone.EnuDisabledRibbonType.Margin) Then

                    CurrentFrmMain.RPGElementSpacing.Visible = False
                Else

                    CurrentFrmMain.RPGElementSpacing.Visible = True
                    If ztyl.GetIsUIDisabled(StylesZone.EnuDisabledRibbonType.Padding) Then
                        CurrentFrmMain.BBIElementSpacingPadding.Enabled = False
                    Else
                        CurrentFrmMain.BBIElementSpacingPadding.Enabled = True
                    End If
                    If ztyl.GetIsUIDisabled(StylesZone.EnuDisabledRibbonType.Margin) Then
                        CurrentFrmMain.BBIElementSpacingMargin.Enabled = False
                    Else
                        CurrentFrmMain.BBIElementSpacingMargin.Enabled = True
                    End If
                End If


                ' Whenever a zone is found, Advanced and Zone Styles are shown unconditionally.
                CurrentFrmMain.RPGElementAdvanced.Visible = True
                CurrentFrmMain.RPGElementZonesStyles.Visible = True
            End If

        End Sub

    End Class

End Namespace
