' Groups the styles ribbon's page-group wrappers, each exposing Shared Init, StartSelect and
' BindEvents methods that only forward to per-control helpers, so the form can drive every group
' through the same three calls. RPGZonesStyles forwards to the zone-style and current-model
' helpers, and RPGModels has the same shape with empty bodies. RPGSpacing passes the margin and
' padding buttons, plus the zone name and style state of the current page-edit selection, to one
' shared spacing helper. ToolTip attaches resource texts as tooltips to the ribbon items,
' including the spacing buttons that RPGSpacing drives.
Namespace Forms.Main.RibbonCore.RPStyles
    Friend NotInheritable Class RPGZonesStyles
        ''' <summary>
        ''' Calls the zone-style helper before the current-model helper, and StartSelect and
        ''' BindEvents below keep that same order.
        ''' </summary>
        Friend Shared Sub Init()
            PMStylesZones.Init()
            PMCurrentModel.Init()
        End Sub
        Friend Shared Sub StartSelect()
            PMStylesZones.StartSelect()
            PMCurrentModel.StartSelect()
        End Sub
        Friend Shared Sub BindEvents()
            PMStylesZones.BindEvents()
            PMCurrentModel.BindEvents()
        End Sub
    End Class
    ''' <summary>
    ''' Keeps the same entry points as the other groups, but every body is empty, so calling them
    ''' changes nothing.
    ''' </summary>
    Public NotInheritable Class RPGModels
        Friend Shared Sub Init()
        End Sub
        Friend Shared Sub StartSelect()
        End Sub
        Friend Shared Sub BindEvents()
            '' Nothing to do now
        End Sub


    End Class
    Public NotInheritable Class RPGSpacing
        ''' <summary>
        ''' One Init call prepares the spacing helper for both the margin and the padding button.
        ''' </summary>
        Friend Shared Sub Init()
            PCCStyleSpacing.Init()
        End Sub
        Friend Shared Sub StartSelect()
            ' Both calls read CurrentFrmPageEdit.Selected, so a selection must exist before
            ' StartSelect runs. Margin and padding differ only by the ribbon item passed in, while
            ' zone name and style state are the same for both.
            PCCStyleSpacing.StartSelect(CurrentFrmMain.BBIElementSpacingMargin, CurrentFrmPageEdit.Selected.ZoneName, CurrentFrmPageEdit.Selected.StyleState)
            PCCStyleSpacing.StartSelect(CurrentFrmMain.BBIElementSpacingPadding, CurrentFrmPageEdit.Selected.ZoneName, CurrentFrmPageEdit.Selected.StyleState)
        End Sub
        Friend Shared Sub BindEvents()
            ' Events are bound once on the helper, not once per button, so calling this twice may
            ' attach handlers twice.
            PCCStyleSpacing.BindEvents()

        End Sub

    End Class

    ''' <summary>
    ''' Each CreateToolTip call pairs a ribbon item with a first resource text and an optional
    ''' second one.
    ''' </summary>
    Friend NotInheritable Class ToolTip
        Friend Shared Sub Init()
            ' For this first block of font and alignment items the second text is Nothing, so only
            ' one text is supplied.
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementTextFontBold, My.Resources.Text.CoreToolTip._031, Nothing)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementTextFontItalic, My.Resources.Text.CoreToolTip._033, Nothing)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementTextFontUnderline, My.Resources.Text.CoreToolTip._035, Nothing)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementTextJustify, My.Resources.Text.CoreToolTip._037, Nothing)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementTextAlignLeft, My.Resources.Text.CoreToolTip._039, Nothing)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementTextAlignCenter, My.Resources.Text.CoreToolTip._041, Nothing)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementTextAlignRight, My.Resources.Text.CoreToolTip._043, Nothing)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementTextFontColor, My.Resources.Text.CoreToolTip._045, Nothing)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementTextFontName, My.Resources.Text.CoreToolTip._047, Nothing)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementTextFontSize, My.Resources.Text.CoreToolTip._049, Nothing)
            ' From here on every item also gets a second resource text, starting with the format,
            ' indent, list and link buttons.
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementTextRemoveFormat, My.Resources.Text.CoreToolTip._153, My.Resources.Text.CoreToolTip._154)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementTextOutdent, My.Resources.Text.CoreToolTip._156, My.Resources.Text.CoreToolTip._157)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementTextIndent, My.Resources.Text.CoreToolTip._158, My.Resources.Text.CoreToolTip._159)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementTextOrderedList, My.Resources.Text.CoreToolTip._160, My.Resources.Text.CoreToolTip._161)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementTextUnorderedList, My.Resources.Text.CoreToolTip._162, My.Resources.Text.CoreToolTip._163)
            ' The three link buttons here are the same items that RPGLink binds and shows or
            ' hides.
            Tools.Frm.CreateToolTip(CurrentFrmMain.PMTextBBILinkStyles, My.Resources.Text.CoreToolTip._164, My.Resources.Text.CoreToolTip._165)
            Tools.Frm.CreateToolTip(CurrentFrmMain.PMTextBBICreateLink, My.Resources.Text.CoreToolTip._109, My.Resources.Text.CoreToolTip._110)
            Tools.Frm.CreateToolTip(CurrentFrmMain.PMTextBBIUnlink, My.Resources.Text.CoreToolTip._111, My.Resources.Text.CoreToolTip._112)


            ' The advanced, model, zone-style, border, background and spacing items below all
            ' receive both texts.
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementAdvencedOpen, My.Resources.Text.CoreToolTip._051, My.Resources.Text.CoreToolTip._052)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BSIElementAdvencedTools, My.Resources.Text.CoreToolTip._055, My.Resources.Text.CoreToolTip._056)

            Tools.Frm.CreateToolTip(CurrentFrmMain.BSIElementModel, My.Resources.Text.CoreToolTip._166, My.Resources.Text.CoreToolTip._167)

            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementZonesStyles, My.Resources.Text.CoreToolTip._075, My.Resources.Text.CoreToolTip._076)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementZonesStylesState, My.Resources.Text.CoreToolTip._105, My.Resources.Text.CoreToolTip._106)

            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementBorderColor, My.Resources.Text.CoreToolTip._057, My.Resources.Text.CoreToolTip._058)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementBorderSize, My.Resources.Text.CoreToolTip._059, My.Resources.Text.CoreToolTip._060)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementBorderStyle, My.Resources.Text.CoreToolTip._061, My.Resources.Text.CoreToolTip._062)

            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementBackgroundImage, My.Resources.Text.CoreToolTip._063, My.Resources.Text.CoreToolTip._064)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementBackgroundColor, My.Resources.Text.CoreToolTip._065, My.Resources.Text.CoreToolTip._066)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementBackgroundRepeat, My.Resources.Text.CoreToolTip._067, My.Resources.Text.CoreToolTip._068)

            ' These margin and padding items are the same ones RPGSpacing.StartSelect passes to
            ' the spacing helper.
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementSpacingMargin, My.Resources.Text.CoreToolTip._069, My.Resources.Text.CoreToolTip._070)
            Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementSpacingPadding, My.Resources.Text.CoreToolTip._071, My.Resources.Text.CoreToolTip._072)


        End Sub
    End Class
End Namespace
