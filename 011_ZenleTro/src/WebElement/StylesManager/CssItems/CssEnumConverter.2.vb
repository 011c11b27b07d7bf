' Translates between the members of the CssEnum enumerations and the keyword strings used in CSS
' style text, in both directions. Each property has a ToCss function, which maps a member to its
' keyword, and a FromCss function, which lower-cases a string and matches the whole of it back to
' a member. Most ToCss functions return an empty string for a member they do not list, and most
' FromCss functions return the enum's novalue member for text they do not recognise. Units and
' position mode are the exceptions: they fall back to pixel and relative. The functions share no
' state, so they can be called in any order, and font size is written as fixed pixel lengths
' rather than size keywords.
Imports ZenleTro.WebElement.StylesManager.CssItems.CssEnum

Namespace WebElement.StylesManager.CssItems
    ''' <summary>
    ''' The class holds no fields and every member is Shared, so callers use it without creating an
    ''' instance and no result depends on an earlier call.
    ''' </summary>
    <System.Serializable()> _
    Public NotInheritable Class CssEnumConverter
        ''' <summary>
        ''' Any member without a case, novalue included, yields an empty string, so an unset
        ''' attachment produces no CSS text.
        ''' </summary>
        Public Shared Function AttachmentToCss(ByVal Value As Attachment) As String
            Select Case Value
                Case Attachment.fixed : Return "fixed"
                Case Attachment.scroll : Return "scroll"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' The whole string is compared after ToLower with no trimming, so "FIXED" gives fixed but
        ''' " fixed" or "fixed !important" gives novalue. A Nothing argument throws
        ''' NullReferenceException at the ToLower call, as it does in every FromCss function here.
        ''' </summary>
        Public Shared Function AttachmentFromCss(ByVal Value As String) As Attachment
            Select Case Value.ToLower
                Case "fixed" : Return CssEnum.Attachment.fixed
                Case "scroll" : Return CssEnum.Attachment.scroll
                Case Else : Return CssEnum.Attachment.novalue
            End Select
        End Function

        ''' <summary>
        ''' Member names use underscores where the keyword has hyphens, so no_repeat is written as
        ''' "no-repeat". This case list is the only place where that spelling link is kept.
        ''' </summary>
        Public Shared Function RepeatToCss(ByVal Value As Repeat) As String
            Select Case Value
                Case Repeat.no_repeat : Return "no-repeat"
                Case Repeat.repeat : Return "repeat"
                Case Repeat.repeat_x : Return "repeat-x"
                Case Repeat.repeat_y : Return "repeat-y"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' Reverses RepeatToCss, so writing any of the four listed members and reading it back
        ''' returns the same member. novalue becomes an empty string, and the empty string comes
        ''' back as novalue.
        ''' </summary>
        Public Shared Function RepeatFromCss(ByVal Value As String) As Repeat
            Select Case Value.ToLower
                Case "no-repeat" : Return CssEnum.Repeat.no_repeat
                Case "repeat" : Return CssEnum.Repeat.repeat
                Case "repeat-x" : Return CssEnum.Repeat.repeat_x
                Case "repeat-y" : Return CssEnum.Repeat.repeat_y
                Case Else : Return CssEnum.Repeat.novalue
            End Select
        End Function

        ''' <summary>
        ''' Only the unit suffix is returned, never a number. Unlike most ToCss functions, the
        ''' fallback is "px" rather than an empty string, so an unmapped member is written as pixels
        ''' and reads back as pixel.
        ''' </summary>
        Public Shared Function UnitToCss(ByVal Value As Unit) As String
            Select Case Value
                Case Unit.pixel : Return "px"
                Case Unit.percentage : Return "%"
                Case Unit.centimeter : Return "cm"
                Case Unit.inch : Return "in"
                Case Unit.millimeter : Return "mm"
                Case Unit.pica : Return "pc"
                Case Unit.point : Return "pt"
                ' In CSS, em is relative to the font size and ex to the x-height; the enum calls
                ' these typography and xheight.
                Case Unit.typography : Return "em"
                Case Unit.xheight : Return "ex"
                Case Else : Return "px"
            End Select
        End Function
        ''' <summary>
        ''' Expects the bare suffix. There is no novalue result, so any unmatched text, including an
        ''' empty string or a whole length, resolves to pixel. For example, "EM" lowercases to "em"
        ''' and gives typography, while "12em" matches no case and returns pixel.
        ''' </summary>
        Public Shared Function UnitFromCss(ByVal Value As String) As Unit
            Select Case Value.ToLower
                Case "px" : Return CssEnum.Unit.pixel
                Case "%" : Return CssEnum.Unit.percentage
                Case "cm" : Return CssEnum.Unit.centimeter
                Case "in" : Return CssEnum.Unit.inch
                Case "mm" : Return CssEnum.Unit.millimeter
                Case "pc" : Return CssEnum.Unit.pica
                Case "pt" : Return CssEnum.Unit.point
                Case "em" : Return CssEnum.Unit.typography
                Case "ex" : Return CssEnum.Unit.xheight
                Case Else : Return CssEnum.Unit.pixel
            End Select
        End Function

        ''' <summary>
        ''' Only the nine two-word forms are recognised, with the vertical word first and a single
        ''' space between the words. "Top Left" lowercases to "top left" and gives top_left, while
        ''' "left top", a lone "center", doubled spaces or percentage pairs all give novalue.
        ''' </summary>
        Public Shared Function PositionFromCss(ByVal Value As String) As Position
            Select Case Value.ToLower
                Case "bottom center" : Return CssEnum.Position.bottom_center
                Case "bottom left" : Return CssEnum.Position.bottom_left
                Case "bottom right" : Return CssEnum.Position.bottom_right
                Case "center center" : Return CssEnum.Position.center_center
                Case "center left" : Return CssEnum.Position.center_left
                Case "center right" : Return CssEnum.Position.center_right
                Case "top center" : Return CssEnum.Position.top_center
                Case "top left" : Return CssEnum.Position.top_left
                Case "top right" : Return CssEnum.Position.top_right
                Case Else : Return CssEnum.Position.novalue
            End Select
        End Function
        ''' <summary>
        ''' No As clause is given, so the declared return type is Object even though every branch
        ''' returns a String. A member outside the nine listed gives an empty string.
        ''' </summary>
        Public Shared Function PositionToCss(ByVal Value As Position)
            Select Case Value
                Case Position.bottom_center : Return "bottom center"
                Case Position.bottom_left : Return "bottom left"
                Case Position.bottom_right : Return "bottom right"
                Case Position.center_center : Return "center center"
                Case Position.center_left : Return "center left"
                Case Position.center_right : Return "center right"
                Case Position.top_center : Return "top center"
                Case Position.top_left : Return "top left"
                Case Position.top_right : Return "top right"
                Case Else : Return ""
            End Select
        End Function

        ''' <summary>
        ''' Only absolute has a keyword. Every other PositionMode member gives an empty string, so
        ''' no position text is produced for it.
        ''' </summary>
        Public Shared Function PositionTypeToCss(ByVal Value As PositionMode) As String
            Select Case Value
                Case PositionMode.absolute : Return "absolute"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' The fallback is relative rather than a novalue member. An empty or unknown string, and
        ''' therefore the ToCss output for any non-absolute member, reads back as relative, while
        ''' "Absolute" lowercases to absolute.
        ''' </summary>
        Public Shared Function PositionTypeFromCss(ByVal Value As String) As PositionMode
            Select Case Value.ToLower
                Case "absolute" : Return PositionMode.absolute
                Case Else : Return PositionMode.relative
            End Select
        End Function

        ''' <summary>
        ''' The dble member stands for the "double" keyword. novalue and any other unlisted member
        ''' produce an empty string.
        ''' </summary>
        Public Shared Function BorderStyleToCss(ByVal Value As BorderStyle) As String
            Select Case Value
                Case BorderStyle.dashed : Return "dashed"
                Case BorderStyle.dble : Return "double"
                Case BorderStyle.dotted : Return "dotted"
                Case BorderStyle.groove : Return "groove"
                Case BorderStyle.inset : Return "inset"
                Case BorderStyle.none : Return "none"
                Case BorderStyle.outset : Return "outset"
                Case BorderStyle.ridge : Return "ridge"
                Case BorderStyle.solid : Return "solid"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' Each of the nine keywords maps back to the member that BorderStyleToCss writes it from,
        ''' so writing and then reading keeps the value. Unknown text gives novalue.
        ''' </summary>
        Public Shared Function BorderStyleFromCss(ByVal Value As String) As BorderStyle
            Select Case Value.ToLower
                Case "dashed" : Return BorderStyle.dashed
                Case "double" : Return BorderStyle.dble
                Case "dotted" : Return BorderStyle.dotted
                Case "groove" : Return BorderStyle.groove
                Case "inset" : Return BorderStyle.inset
                Case "none" : Return BorderStyle.none
                Case "outset" : Return BorderStyle.outset
                Case "ridge" : Return BorderStyle.ridge
                Case "solid" : Return BorderStyle.solid
                Case "none" : Return BorderStyle.none
                Case Else : Return BorderStyle.novalue
            End Select
        End Function

        ''' <summary>
        ''' none is a real CSS keyword and separate from novalue: Clear.none writes "none", whereas
        ''' novalue writes nothing at all.
        ''' </summary>
        Public Shared Function ClearToCss(ByVal Value As Clear) As String
            Select Case Value
                Case Clear.both : Return "both"
                Case Clear.left : Return "left"
                Case Clear.right : Return "right"
                Case Clear.none : Return "none"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' "none" gives Clear.none and "" gives novalue, so callers can tell an explicit none apart
        ''' from an absent value.
        ''' </summary>
        Public Shared Function ClearFromCss(ByVal Value As String) As Clear
            Select Case Value.ToLower
                Case "both" : Return Clear.both
                Case "left" : Return Clear.left
                Case "right" : Return Clear.right
                Case "none" : Return Clear.none
                Case Else : Return Clear.novalue
            End Select
        End Function

        ''' <summary>
        ''' Hyphenated keywords map to members with the hyphen removed, for example "col-resize" to
        ''' colresize and "no-drop" to nodrop. The keyword "default" maps to the member cdefault.
        ''' </summary>
        Public Shared Function CursorToCss(ByVal Value As Cursor) As String
            Select Case Value
                Case Cursor.auto : Return "auto"
                Case Cursor.cdefault : Return "default"
                Case Cursor.colresize : Return "col-resize"
                Case Cursor.crosshair : Return "crosshair"
                Case Cursor.eresize : Return "e-resize"
                Case Cursor.help : Return "help"
                Case Cursor.move : Return "move"
                Case Cursor.neresize : Return "ne-resize"
                Case Cursor.nodrop : Return "no-drop"
                Case Cursor.notallowed : Return "not-allowed"
                Case Cursor.nresize : Return "n-resize"
                Case Cursor.nwresize : Return "nw-resize"
                Case Cursor.pointer : Return "pointer"
                Case Cursor.progress : Return "progress"
                Case Cursor.rowresize : Return "row-resize"
                Case Cursor.seresize : Return "se-resize"
                Case Cursor.sresize : Return "s-resize"
                Case Cursor.swresize : Return "sw-resize"
                Case Cursor.text : Return "text"
                Case Cursor.wait : Return "wait"
                Case Cursor.wresize : Return "w-resize"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' Mirrors CursorToCss one for one across all 21 keywords. Anything else, such as a list
        ''' like "url(a.cur), pointer", matches no case and returns novalue.
        ''' </summary>
        Public Shared Function CursorFromCss(ByVal Value As String) As Cursor
            Select Case Value.ToLower
                Case "auto" : Return Cursor.auto
                Case "default" : Return Cursor.cdefault
                Case "col-resize" : Return Cursor.colresize
                Case "crosshair" : Return Cursor.crosshair
                Case "e-resize" : Return Cursor.eresize
                Case "help" : Return Cursor.help
                Case "move" : Return Cursor.move
                Case "ne-resize" : Return Cursor.neresize
                Case "no-drop" : Return Cursor.nodrop
                Case "not-allowed" : Return Cursor.notallowed
                Case "n-resize" : Return Cursor.nresize
                Case "nw-resize" : Return Cursor.nwresize
                Case "pointer" : Return Cursor.pointer
                Case "progress" : Return Cursor.progress
                Case "row-resize" : Return Cursor.rowresize
                Case "se-resize" : Return Cursor.seresize
                Case "s-resize" : Return Cursor.sresize
                Case "sw-resize" : Return Cursor.swresize
                Case "text" : Return Cursor.text
                Case "wait" : Return Cursor.wait
                Case "w-resize" : Return Cursor.wresize
                Case Else : Return Cursor.novalue
            End Select
        End Function

        ''' <summary>
        ''' Only "ltr" and "rtl" are written. An unset direction gives an empty string.
        ''' </summary>
        Public Shared Function DirectionToCss(ByVal Value As Direction) As String
            Select Case Value
                Case Direction.ltr : Return "ltr"
                Case Direction.rtl : Return "rtl"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' Input such as "RTL" lowercases to rtl; any other text gives novalue.
        ''' </summary>
        Public Shared Function DirectionFromCss(ByVal Value As String) As Direction
            Select Case Value.ToLower
                Case "ltr" : Return Direction.ltr
                Case "rtl" : Return Direction.rtl
                Case Else : Return Direction.novalue
            End Select
        End Function

        ''' <summary>
        ''' Only four display keywords are mapped. Other values such as "flex" or "table" read back
        ''' as novalue and so cannot be written out again.
        ''' </summary>
        Public Shared Function DisplayToCss(ByVal Value As Display) As String
            Select Case Value
                Case Display.block : Return "block"
                Case Display.inline : Return "inline"
                Case Display.none : Return "none"
                Case Display.inline_block : Return "inline-block"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' "inline-block" must keep its hyphen to match; "inline block" gives novalue.
        ''' </summary>
        Public Shared Function DisplayFromCss(ByVal Value As String) As Display
            Select Case Value.ToLower
                Case "block" : Return Display.block
                Case "inline" : Return Display.inline
                Case "none" : Return Display.none
                Case "inline-block" : Return Display.inline_block
                Case Else : Return Display.novalue
            End Select
        End Function

        ''' <summary>
        ''' Float shares "left", "right" and "none" with Clear but has no "both". Its own enum keeps
        ''' it as a separate mapping.
        ''' </summary>
        Public Shared Function FloatToCss(ByVal Value As Float) As String
            Select Case Value
                Case Float.left : Return "left"
                Case Float.none : Return "none"
                Case Float.right : Return "right"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' Float.none is distinct from novalue, exactly as with ClearFromCss.
        ''' </summary>
        Public Shared Function FloatFromCss(ByVal Value As String) As Float
            Select Case Value.ToLower
                Case "left" : Return Float.left
                Case "none" : Return Float.none
                Case "right" : Return Float.right
                Case Else : Return Float.novalue
            End Select
        End Function

        ''' <summary>
        ''' Writes the three font-style keywords; novalue gives an empty string.
        ''' </summary>
        Public Shared Function FontStyleToCss(ByVal Value As FontStyle) As String
            Select Case Value
                Case FontStyle.italic : Return "italic"
                Case FontStyle.normal : Return "normal"
                Case FontStyle.oblique : Return "oblique"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' Text such as "oblique 10deg" is not split, so it gives novalue.
        ''' </summary>
        Public Shared Function FontStyleFromCss(ByVal Value As String) As FontStyle
            Select Case Value.ToLower
                Case "italic" : Return FontStyle.italic
                Case "normal" : Return FontStyle.normal
                Case "oblique" : Return FontStyle.oblique
                Case Else : Return FontStyle.novalue
            End Select
        End Function

        ''' <summary>
        ''' smallcaps is written with the hyphen, as "small-caps".
        ''' </summary>
        Public Shared Function FontVariantToCss(ByVal Value As FontVariant) As String
            Select Case Value
                Case FontVariant.normal : Return "normal"
                Case FontVariant.smallcaps : Return "small-caps"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' "smallcaps" without the hyphen does not match and gives novalue.
        ''' </summary>
        Public Shared Function FontVariantFromCss(ByVal Value As String) As FontVariant
            Select Case Value.ToLower
                Case "normal" : Return FontVariant.normal
                Case "small-caps" : Return FontVariant.smallcaps
                Case Else : Return FontVariant.novalue
            End Select
        End Function

        ''' <summary>
        ''' Only keyword weights are written; no member here produces a numeric weight.
        ''' </summary>
        Public Shared Function FontWeightToCss(ByVal Value As FontWeight) As String
            Select Case Value
                Case FontWeight.normal : Return "normal"
                Case FontWeight.bold : Return "bold"
                Case FontWeight.bolder : Return "bolder"
                Case FontWeight.lighter : Return "lighter"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' Numeric weights such as "700" are not recognised and give novalue, so such a weight is
        ''' lost after a read-then-write cycle.
        ''' </summary>
        Public Shared Function FontWeightFromCss(ByVal Value As String) As FontWeight
            Select Case Value.ToLower
                Case "normal" : Return FontWeight.normal
                Case "bold" : Return FontWeight.bold
                Case "bolder" : Return FontWeight.bolder
                Case "lighter" : Return FontWeight.lighter
                Case Else : Return FontWeight.novalue
            End Select
        End Function

        ''' <summary>
        ''' Writes the four overflow keywords; novalue gives an empty string.
        ''' </summary>
        Public Shared Function OverflowToCss(ByVal Value As Overflow) As String
            Select Case Value
                Case Overflow.auto : Return "auto"
                Case Overflow.hidden : Return "hidden"
                Case Overflow.scroll : Return "scroll"
                Case Overflow.visible : Return "visible"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' Compares a single keyword, so a two-value form such as "hidden auto" gives novalue.
        ''' </summary>
        Public Shared Function OverflowFromCss(ByVal Value As String) As Overflow
            Select Case Value.ToLower
                Case "auto" : Return Overflow.auto
                Case "hidden" : Return Overflow.hidden
                Case "scroll" : Return Overflow.scroll
                Case "visible" : Return Overflow.visible
                Case Else : Return Overflow.novalue
            End Select
        End Function

        ''' <summary>
        ''' Writes the four alignment keywords; novalue gives an empty string.
        ''' </summary>
        Public Shared Function TextAlignToCss(ByVal Value As TextAlign) As String
            Select Case Value
                Case TextAlign.center : Return "center"
                Case TextAlign.justify : Return "justify"
                Case TextAlign.left : Return "left"
                Case TextAlign.right : Return "right"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' Keywords outside the four, such as "start", give novalue.
        ''' </summary>
        Public Shared Function TextAlignFromCss(ByVal Value As String) As TextAlign
            Select Case Value.ToLower
                Case "center" : Return TextAlign.center
                Case "justify" : Return TextAlign.justify
                Case "left" : Return TextAlign.left
                Case "right" : Return TextAlign.right
                Case Else : Return TextAlign.novalue
            End Select
        End Function

        ''' <summary>
        ''' linethrough is written with the hyphen, as "line-through". Each member maps to exactly
        ''' one keyword, so combined decorations cannot be produced.
        ''' </summary>
        Public Shared Function TextDecorationToCss(ByVal Value As TextDecoration) As String
            Select Case Value
                Case TextDecoration.linethrough : Return "line-through"
                Case TextDecoration.none : Return "none"
                Case TextDecoration.overline : Return "overline"
                Case TextDecoration.underline : Return "underline"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' A combined value such as "underline overline" matches no single case and gives novalue.
        ''' </summary>
        Public Shared Function TextDecorationFromCss(ByVal Value As String) As TextDecoration
            Select Case Value.ToLower
                Case "line-through" : Return TextDecoration.linethrough
                Case "none" : Return TextDecoration.none
                Case "overline" : Return TextDecoration.overline
                Case "underline" : Return TextDecoration.underline
                Case Else : Return TextDecoration.novalue
            End Select
        End Function

        ''' <summary>
        ''' Writes the four transform keywords; novalue gives an empty string.
        ''' </summary>
        Public Shared Function TextTransformToCss(ByVal Value As TextTransform) As String
            Select Case Value
                Case TextTransform.capitalize : Return "capitalize"
                Case TextTransform.none : Return "none"
                Case TextTransform.lowercase : Return "lowercase"
                Case TextTransform.uppercase : Return "uppercase"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' "none" gives the explicit none member, which is distinct from the novalue used for
        ''' unknown text.
        ''' </summary>
        Public Shared Function TextTransformFromCss(ByVal Value As String) As TextTransform
            Select Case Value.ToLower
                Case "capitalize" : Return TextTransform.capitalize
                Case "none" : Return TextTransform.none
                Case "lowercase" : Return TextTransform.lowercase
                Case "uppercase" : Return TextTransform.uppercase
                Case Else : Return TextTransform.novalue
            End Select
        End Function

        ''' <summary>
        ''' texttop and textbottom are written with hyphens, and vsub is written as "sub".
        ''' </summary>
        Public Shared Function VerticalAlignToCss(ByVal Value As VerticalAlign) As String
            Select Case Value
                Case VerticalAlign.baseline : Return "baseline"
                Case VerticalAlign.bottom : Return "bottom"
                Case VerticalAlign.middle : Return "middle"
                Case VerticalAlign.super : Return "super"
                Case VerticalAlign.textbottom : Return "text-bottom"
                Case VerticalAlign.texttop : Return "text-top"
                Case VerticalAlign.top : Return "top"
                Case VerticalAlign.vsub : Return "sub"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' Length or percentage offsets such as "-2px" are not recognised and give novalue.
        ''' </summary>
        Public Shared Function VerticalAlignFromCss(ByVal Value As String) As VerticalAlign
            Select Case Value.ToLower
                Case "baseline" : Return VerticalAlign.baseline
                Case "bottom" : Return VerticalAlign.bottom
                Case "middle" : Return VerticalAlign.middle
                Case "super" : Return VerticalAlign.super
                Case "text-bottom" : Return VerticalAlign.textbottom
                Case "text-top" : Return VerticalAlign.texttop
                Case "top" : Return VerticalAlign.top
                Case "sub" : Return VerticalAlign.vsub
                Case Else : Return VerticalAlign.novalue
            End Select
        End Function

        ''' <summary>
        ''' Only "hidden" and "visible" are written; other members give an empty string.
        ''' </summary>
        Public Shared Function VisibilityToCss(ByVal Value As Visibility) As String
            Select Case Value
                Case Visibility.hidden : Return "hidden"
                Case Visibility.visible : Return "visible"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' "collapse" is not mapped and gives novalue.
        ''' </summary>
        Public Shared Function VisibilityFromCss(ByVal Value As String) As Visibility
            Select Case Value.ToLower
                Case "hidden" : Return Visibility.hidden
                Case "visible" : Return Visibility.visible
                Case Else : Return Visibility.novalue
            End Select
        End Function

        ''' <summary>
        ''' Only three white-space keywords are written; novalue gives an empty string.
        ''' </summary>
        Public Shared Function WhiteSpaceToCss(ByVal Value As WhiteSpace) As String
            Select Case Value
                Case WhiteSpace.normal : Return "normal"
                Case WhiteSpace.nowrap : Return "nowrap"
                Case WhiteSpace.pre : Return "pre"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' "pre-wrap" and "pre-line" do not match the "pre" case, because the whole string is
        ''' compared, so both give novalue.
        ''' </summary>
        Public Shared Function WhiteSpaceFromCss(ByVal Value As String) As WhiteSpace
            Select Case Value.ToLower
                Case "normal" : Return WhiteSpace.normal
                Case "nowrap" : Return WhiteSpace.nowrap
                Case "pre" : Return WhiteSpace.pre
                Case Else : Return WhiteSpace.novalue
            End Select
        End Function

        ''' <summary>
        ''' Writes fixed pixel lengths instead of the CSS size keywords, so the output is a length
        ''' value. For example, medium writes "16px" and xxlarge writes "32px".
        ''' </summary>
        Public Shared Function FontSizeToCss(ByVal Value As FontSize) As String
            Select Case Value
                Case FontSize.xsmall : Return "10px"
                Case FontSize.small : Return "13px"
                Case FontSize.medium : Return "16px"
                Case FontSize.large : Return "18px"
                Case FontSize.xlarge : Return "24px"
                Case FontSize.xxlarge : Return "32px"
                Case Else : Return ""
            End Select
        End Function
        ''' <summary>
        ''' Only the six exact strings match. "16PX" lowercases to "16px" and gives medium, but the
        ''' keyword "medium", "14px" or "16.0px" all give novalue.
        ''' </summary>
        Public Shared Function FontSizeFromCss(ByVal Value As String) As FontSize
            Select Case Value.ToLower
                Case "10px" : Return FontSize.xsmall
                Case "13px" : Return FontSize.small
                Case "16px" : Return FontSize.medium
                Case "18px" : Return FontSize.large
                Case "24px" : Return FontSize.xlarge
                Case "32px" : Return FontSize.xxlarge
                Case Else : Return FontSize.novalue
            End Select
        End Function

    End Class
End Namespace
