' Sets hover help on the main form's ribbon items for font, alignment, links, borders, background,
' spacing and models. The single shared Init passes each item to Frm.CreateToolTip with two
' strings from the CoreToolTip resources. The strings are read when Init runs, so a later change
' of resource culture does not reach them through this method.
Imports ZenleTro.Tools

Namespace Forms.Main.RibbonCore.RPStyles
    ''' <summary>
    ''' Holds no state. Init works on the default instance returned by My.Forms.FrmMain, which
    ''' Visual Basic creates on first access. If the program shows a different FrmMain instance,
    ''' that instance gets no tooltips from here.
    ''' </summary>
    Friend NotInheritable Class ToolTip
    
        ''' <summary>
        ''' Ajout des infos bulles.
        ''' </summary>
        Friend Shared Sub Init()
            ' Each item gets a pair of consecutive resource keys, odd then even, here 031 and 032.
            ' Swapping the two keys of a pair swaps the texts passed for that item.
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementFontBold, My.Resources.Text.CoreToolTip._031, My.Resources.Text.CoreToolTip._032)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementFontItalic, My.Resources.Text.CoreToolTip._033, My.Resources.Text.CoreToolTip._034)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementFontUnderline, My.Resources.Text.CoreToolTip._035, My.Resources.Text.CoreToolTip._036)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementFontJustify, My.Resources.Text.CoreToolTip._037, My.Resources.Text.CoreToolTip._038)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementFontAlignLeft, My.Resources.Text.CoreToolTip._039, My.Resources.Text.CoreToolTip._040)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementFontAlignCenter, My.Resources.Text.CoreToolTip._041, My.Resources.Text.CoreToolTip._042)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementFontAlignRight, My.Resources.Text.CoreToolTip._043, My.Resources.Text.CoreToolTip._044)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementFontColor, My.Resources.Text.CoreToolTip._045, My.Resources.Text.CoreToolTip._046)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementFontName, My.Resources.Text.CoreToolTip._047, My.Resources.Text.CoreToolTip._048)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementFontSize, My.Resources.Text.CoreToolTip._049, My.Resources.Text.CoreToolTip._050)
            ' The clear button breaks the numeric run and uses 153 and 154, so a new key cannot be
            ' inferred from the neighbouring lines.
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementFontClear, My.Resources.Text.CoreToolTip._153, My.Resources.Text.CoreToolTip._154)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementAdvencedOpen, My.Resources.Text.CoreToolTip._051, My.Resources.Text.CoreToolTip._052)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementAdvencedSaveModel, My.Resources.Text.CoreToolTip._053, My.Resources.Text.CoreToolTip._054)
            Frm.CreateToolTip(My.Forms.FrmMain.BSIElementAdvencedTools, My.Resources.Text.CoreToolTip._055, My.Resources.Text.CoreToolTip._056)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementZonesStyles, My.Resources.Text.CoreToolTip._075, My.Resources.Text.CoreToolTip._076)
            ' Zone state and the three link items below use 105 through 112, outside the 075 and
            ' 076 pair on the line above.
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementZonesStylesState, My.Resources.Text.CoreToolTip._105, My.Resources.Text.CoreToolTip._106)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementLinkStyles, My.Resources.Text.CoreToolTip._107, My.Resources.Text.CoreToolTip._108)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementLinkUpdate, My.Resources.Text.CoreToolTip._109, My.Resources.Text.CoreToolTip._110)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementLinkDelete, My.Resources.Text.CoreToolTip._111, My.Resources.Text.CoreToolTip._112)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementBorderColor, My.Resources.Text.CoreToolTip._057, My.Resources.Text.CoreToolTip._058)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementBorderSize, My.Resources.Text.CoreToolTip._059, My.Resources.Text.CoreToolTip._060)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementBorderStyle, My.Resources.Text.CoreToolTip._061, My.Resources.Text.CoreToolTip._062)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementBackgroundImage, My.Resources.Text.CoreToolTip._063, My.Resources.Text.CoreToolTip._064)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementBackgroundColor, My.Resources.Text.CoreToolTip._065, My.Resources.Text.CoreToolTip._066)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementBackgroundRepeat, My.Resources.Text.CoreToolTip._067, My.Resources.Text.CoreToolTip._068)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementSpacingMargin, My.Resources.Text.CoreToolTip._069, My.Resources.Text.CoreToolTip._070)
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementSpacingPadding, My.Resources.Text.CoreToolTip._071, My.Resources.Text.CoreToolTip._072)
            ' Models uses 073 and 074, the pair just before zone styles, so with this line every
            ' key from 031 to 076 is used exactly once.
            Frm.CreateToolTip(My.Forms.FrmMain.BBIElementModels, My.Resources.Text.CoreToolTip._073, My.Resources.Text.CoreToolTip._074)
        End Sub

    End Class
End Namespace
