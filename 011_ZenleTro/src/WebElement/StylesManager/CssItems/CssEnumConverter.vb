' Translates between CssEnum members and the keyword text used in CSS declarations, with one
' shared function per direction for each property family. Each ToCss function walks a Select Case
' table from enum member to the exact lowercase CSS text, and each FromCss function lowercases its
' input and walks the mirror table back. In most pairs an unmatched member becomes an empty string
' and unmatched text becomes the novalue member, so an unset property survives a round trip:
' novalue gives "" and "" falls to Case Else and gives novalue again. The class holds no state, so
' the functions can be called in any order; the Unit, PositionMode, FontSize and Inset pairs
' follow their own rules, noted at each.
Namespace WebElement.StylesManager.CssItems
''' <summary>
''' Every member is Shared, so callers use the class name directly and never need an instance.
''' </summary>
<Serializable()> Public NotInheritable Class CssEnumConverter

    ''' <summary>
    ''' Only fixed and scroll have keywords; novalue and any other Attachment value yield an empty
    ''' string. Example: Attachment.fixed gives "fixed", which AttachmentFromCss turns back into
    ''' fixed.
    ''' </summary>
    Public Shared Function AttachmentToCss(ByVal value As CssEnum.Attachment) As String
        Select Case value
            Case CssEnum.Attachment.fixed
                Return "fixed"
            Case CssEnum.Attachment.scroll
                Return "scroll"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Matching ignores letter case because the input is lowercased first, so "FIXED" and "Fixed"
    ''' both give fixed. There is no trimming, so "fixed " with a trailing space falls through to
    ''' novalue. A Nothing argument throws a NullReferenceException at ToLower. The same holds for
    ''' every FromCss function in the class.
    ''' </summary>
    Public Shared Function AttachmentFromCss(ByVal value As String) As CssEnum.Attachment
        Select Case value.ToLower
            Case "fixed"
                Return CssEnum.Attachment.fixed
            Case "scroll"
                Return CssEnum.Attachment.scroll
            Case Else
                Return CssEnum.Attachment.novalue
        End Select
    End Function

    ''' <summary>
    ''' The enum members use underscores where CSS uses hyphens, so each keyword is written out per
    ''' case rather than taken from the member name. For example, repeat_x becomes "repeat-x".
    ''' Novalue and any other value give "".
    ''' </summary>
    Public Shared Function RepeatToCss(ByVal value As CssEnum.Repeat) As String
        Select Case value
            Case CssEnum.Repeat.no_repeat
                Return "no-repeat"
            Case CssEnum.Repeat.repeat
                Return "repeat"
            Case CssEnum.Repeat.repeat_x
                Return "repeat-x"
            Case CssEnum.Repeat.repeat_y
                Return "repeat-y"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Reverses RepeatToCss keyword for keyword, so each of the four members survives a round trip.
    ''' A two-keyword form such as "repeat no-repeat" is one string to this lookup, matches no case
    ''' and returns novalue.
    ''' </summary>
    Public Shared Function RepeatFromCss(ByVal value As String) As CssEnum.Repeat
        Select Case value.ToLower
            Case "no-repeat"
                Return CssEnum.Repeat.no_repeat
            Case "repeat"
                Return CssEnum.Repeat.repeat
            Case "repeat-x"
                Return CssEnum.Repeat.repeat_x
            Case "repeat-y"
                Return CssEnum.Repeat.repeat_y
            Case Else
                Return CssEnum.Repeat.novalue
        End Select
    End Function

    ''' <summary>
    ''' Maps each of twelve length units to its CSS suffix. Unlike most converters here, the
    ''' fallback is "px" rather than an empty string, so any member not listed still yields a
    ''' suffix. A number 12 followed by the result for an unlisted unit therefore reads "12px".
    ''' </summary>
    Public Shared Function UnitToCss(ByVal value As CssEnum.Unit) As String
        Select Case value
            Case CssEnum.Unit.pixel
                Return "px"
            Case CssEnum.Unit.percentage
                Return "%"
            Case CssEnum.Unit.centimeter
                Return "cm"
            Case CssEnum.Unit.inch
                Return "in"
            Case CssEnum.Unit.millimeter
                Return "mm"
            Case CssEnum.Unit.pica
                Return "pc"
            Case CssEnum.Unit.point
                Return "pt"
            Case CssEnum.Unit.typography
                Return "em"
            Case CssEnum.Unit.root_typo
                Return "rem"
            Case CssEnum.Unit.xheight
                Return "ex"
            Case CssEnum.Unit.viewport_width
                Return "vw"
            Case CssEnum.Unit.viewport_height
                Return "vh"
            Case Else
                Return "px"
        End Select
    End Function

    ''' <summary>
    ''' Input is the unit suffix alone, not a full length, so "12px" matches no case. Because the
    ''' fallback is pixel, an unknown or empty suffix cannot be told apart from an explicit "px".
    ''' For example, "EM" lowers to "em" and gives typography, "pc" gives pica, and both "xyz" and
    ''' "12px" give pixel.
    ''' </summary>
    Public Shared Function UnitFromCss(ByVal value As String) As CssEnum.Unit
        Select Case value.ToLower
            Case "px"
                Return CssEnum.Unit.pixel
            Case "%"
                Return CssEnum.Unit.percentage
            Case "cm"
                Return CssEnum.Unit.centimeter
            Case "in"
                Return CssEnum.Unit.inch
            Case "mm"
                Return CssEnum.Unit.millimeter
            Case "pc"
                Return CssEnum.Unit.pica
            Case "pt"
                Return CssEnum.Unit.point
            Case "em"
                Return CssEnum.Unit.typography
            Case "rem"
                Return CssEnum.Unit.root_typo
            Case "ex"
                Return CssEnum.Unit.xheight
            Case "vw"
                Return CssEnum.Unit.viewport_width
            Case "vh"
                Return CssEnum.Unit.viewport_height
            Case Else
                Return CssEnum.Unit.pixel
        End Select
    End Function

    ''' <summary>
    ''' Recognises the nine two-keyword positions only in vertical-then-horizontal order with
    ''' exactly one space between them. So "Top Left" gives top_left, but "left top", "top  left"
    ''' with two spaces, or a lone "center" give novalue. Percentage or length positions such as
    ''' "50% 50%" also give novalue.
    ''' </summary>
    Public Shared Function PositionFromCss(ByVal value As String) As CssEnum.Position
        Select Case value.ToLower
            Case "bottom center"
                Return CssEnum.Position.bottom_center
            Case "bottom left"
                Return CssEnum.Position.bottom_left
            Case "bottom right"
                Return CssEnum.Position.bottom_right
            Case "center center"
                Return CssEnum.Position.center_center
            Case "center left"
                Return CssEnum.Position.center_left
            Case "center right"
                Return CssEnum.Position.center_right
            Case "top center"
                Return CssEnum.Position.top_center
            Case "top left"
                Return CssEnum.Position.top_left
            Case "top right"
                Return CssEnum.Position.top_right
            Case Else
                Return CssEnum.Position.novalue
        End Select
    End Function

    ''' <summary>
    ''' Mirror of PositionFromCss. Each of the nine members produces the same vertical-first text
    ''' that PositionFromCss accepts, so those members round-trip exactly, and novalue gives "".
    ''' </summary>
    Public Shared Function PositionToCss(ByVal value As CssEnum.Position)
        Select Case value
            Case CssEnum.Position.bottom_center
                Return "bottom center"
            Case CssEnum.Position.bottom_left
                Return "bottom left"
            Case CssEnum.Position.bottom_right
                Return "bottom right"
            Case CssEnum.Position.center_center
                Return "center center"
            Case CssEnum.Position.center_left
                Return "center left"
            Case CssEnum.Position.center_right
                Return "center right"
            Case CssEnum.Position.top_center
                Return "top center"
            Case CssEnum.Position.top_left
                Return "top left"
            Case CssEnum.Position.top_right
                Return "top right"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Only absolute produces a keyword. Relative and every other PositionMode give "", so relative
    ''' is never written out as text.
    ''' </summary>
    Public Shared Function PositionTypeToCss(ByVal value As CssEnum.PositionMode) As String
        Select Case value
            Case CssEnum.PositionMode.absolute
                Return "absolute"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' The fallback is relative, not a novalue member, so any text other than "absolute" in any
    ''' letter case reads as relative, including "", "fixed" and "static". Round trip for relative:
    ''' PositionTypeToCss turns it into "", and "" comes back here as relative.
    ''' </summary>
    Public Shared Function PositionTypeFromCss(ByVal value As String) As CssEnum.PositionMode
        Select Case value.ToLower
            Case "absolute"
                Return CssEnum.PositionMode.absolute
            Case Else
                Return CssEnum.PositionMode.relative
        End Select
    End Function

    ''' <summary>
    ''' Nine border styles are mapped, and dble is the member that writes "double". The member none
    ''' is a real keyword here and writes "none", which stays distinct from novalue, which writes
    ''' "".
    ''' </summary>
    Public Shared Function BorderStyleToCss(ByVal value As CssEnum.BorderStyle) As String
        Select Case value
            Case CssEnum.BorderStyle.dashed
                Return "dashed"
            Case CssEnum.BorderStyle.dble
                Return "double"
            Case CssEnum.BorderStyle.dotted
                Return "dotted"
            Case CssEnum.BorderStyle.groove
                Return "groove"
            Case CssEnum.BorderStyle.inset
                Return "inset"
            Case CssEnum.BorderStyle.none
                Return "none"
            Case CssEnum.BorderStyle.outset
                Return "outset"
            Case CssEnum.BorderStyle.ridge
                Return "ridge"
            Case CssEnum.BorderStyle.solid
                Return "solid"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Mirror table of BorderStyleToCss; "Double" lowers to "double" and reads back as dble.
    ''' Shorthand is not split apart, so "1px solid red" as a whole matches nothing and returns
    ''' novalue.
    ''' </summary>
    Public Shared Function BorderStyleFromCss(ByVal value As String) As CssEnum.BorderStyle
        Select Case value.ToLower
            Case "dashed"
                Return CssEnum.BorderStyle.dashed
            Case "double"
                Return CssEnum.BorderStyle.dble
            Case "dotted"
                Return CssEnum.BorderStyle.dotted
            Case "groove"
                Return CssEnum.BorderStyle.groove
            Case "inset"
                Return CssEnum.BorderStyle.inset
            Case "none"
                Return CssEnum.BorderStyle.none
            Case "outset"
                Return CssEnum.BorderStyle.outset
            Case "ridge"
                Return CssEnum.BorderStyle.ridge
            Case "solid"
                Return CssEnum.BorderStyle.solid
            Case Else
                Return CssEnum.BorderStyle.novalue
        End Select
    End Function

    ''' <summary>
    ''' The member none writes the keyword "none" while novalue writes "". The two stay apart after
    ''' a round trip through ClearFromCss, because "" falls to that function's Case Else.
    ''' </summary>
    Public Shared Function ClearToCss(ByVal value As CssEnum.Clear) As String
        Select Case value
            Case CssEnum.Clear.both
                Return "both"
            Case CssEnum.Clear.left
                Return "left"
            Case CssEnum.Clear.right
                Return "right"
            Case CssEnum.Clear.none
                Return "none"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Accepts the four keywords in any letter case. Any other text returns novalue; for example,
    ''' "inline-start" is not in the table.
    ''' </summary>
    Public Shared Function ClearFromCss(ByVal value As String) As CssEnum.Clear
        Select Case value.ToLower
            Case "both"
                Return CssEnum.Clear.both
            Case "left"
                Return CssEnum.Clear.left
            Case "right"
                Return CssEnum.Clear.right
            Case "none"
                Return CssEnum.Clear.none
            Case Else
                Return CssEnum.Clear.novalue
        End Select
    End Function

    ''' <summary>
    ''' Covers twenty-one cursor keywords. Hyphenated keywords map from members with the hyphen
    ''' dropped, for example nwresize to "nw-resize", and cdefault supplies "default". Any member
    ''' not listed, including novalue, gives "".
    ''' </summary>
    Public Shared Function CursorToCss(ByVal value As CssEnum.Cursor) As String
        Select Case value
            Case CssEnum.Cursor.auto
                Return "auto"
            Case CssEnum.Cursor.cdefault
                Return "default"
            Case CssEnum.Cursor.colresize
                Return "col-resize"
            Case CssEnum.Cursor.crosshair
                Return "crosshair"
            Case CssEnum.Cursor.eresize
                Return "e-resize"
            Case CssEnum.Cursor.help
                Return "help"
            Case CssEnum.Cursor.move
                Return "move"
            Case CssEnum.Cursor.neresize
                Return "ne-resize"
            Case CssEnum.Cursor.nodrop
                Return "no-drop"
            Case CssEnum.Cursor.notallowed
                Return "not-allowed"
            Case CssEnum.Cursor.nresize
                Return "n-resize"
            Case CssEnum.Cursor.nwresize
                Return "nw-resize"
            Case CssEnum.Cursor.pointer
                Return "pointer"
            Case CssEnum.Cursor.progress
                Return "progress"
            Case CssEnum.Cursor.rowresize
                Return "row-resize"
            Case CssEnum.Cursor.seresize
                Return "se-resize"
            Case CssEnum.Cursor.sresize
                Return "s-resize"
            Case CssEnum.Cursor.swresize
                Return "sw-resize"
            Case CssEnum.Cursor.text
                Return "text"
            Case CssEnum.Cursor.wait
                Return "wait"
            Case CssEnum.Cursor.wresize
                Return "w-resize"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Lookup is exact after lowercasing, so "Pointer" gives pointer and "NOT-ALLOWED" gives
    ''' notallowed. A comma-separated list such as "url(x.cur), auto" is compared as one string, so
    ''' it matches nothing and returns novalue rather than auto.
    ''' </summary>
    Public Shared Function CursorFromCss(ByVal value As String) As CssEnum.Cursor
        Select Case value.ToLower
            Case "auto"
                Return CssEnum.Cursor.auto
            Case "default"
                Return CssEnum.Cursor.cdefault
            Case "col-resize"
                Return CssEnum.Cursor.colresize
            Case "crosshair"
                Return CssEnum.Cursor.crosshair
            Case "e-resize"
                Return CssEnum.Cursor.eresize
            Case "help"
                Return CssEnum.Cursor.help
            Case "move"
                Return CssEnum.Cursor.move
            Case "ne-resize"
                Return CssEnum.Cursor.neresize
            Case "no-drop"
                Return CssEnum.Cursor.nodrop
            Case "not-allowed"
                Return CssEnum.Cursor.notallowed
            Case "n-resize"
                Return CssEnum.Cursor.nresize
            Case "nw-resize"
                Return CssEnum.Cursor.nwresize
            Case "pointer"
                Return CssEnum.Cursor.pointer
            Case "progress"
                Return CssEnum.Cursor.progress
            Case "row-resize"
                Return CssEnum.Cursor.rowresize
            Case "se-resize"
                Return CssEnum.Cursor.seresize
            Case "s-resize"
                Return CssEnum.Cursor.sresize
            Case "sw-resize"
                Return CssEnum.Cursor.swresize
            Case "text"
                Return CssEnum.Cursor.text
            Case "wait"
                Return CssEnum.Cursor.wait
            Case "w-resize"
                Return CssEnum.Cursor.wresize
            Case Else
                Return CssEnum.Cursor.novalue
        End Select
    End Function

    ''' <summary>
    ''' Only the two writing directions are mapped; novalue and any other member give "".
    ''' </summary>
    Public Shared Function DirectionToCss(ByVal value As CssEnum.Direction) As String
        Select Case value
            Case CssEnum.Direction.ltr
                Return "ltr"
            Case CssEnum.Direction.rtl
                Return "rtl"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Only "ltr" and "rtl" are recognised, in any letter case. Other text, such as "inherit",
    ''' returns novalue.
    ''' </summary>
    Public Shared Function DirectionFromCss(ByVal value As String) As CssEnum.Direction
        Select Case value.ToLower
            Case "ltr"
                Return CssEnum.Direction.ltr
            Case "rtl"
                Return CssEnum.Direction.rtl
            Case Else
                Return CssEnum.Direction.novalue
        End Select
    End Function

    ''' <summary>
    ''' Six display modes are mapped, and inline_block and table_cell are written as their
    ''' hyphenated keywords. The member none writes "none", while novalue writes "", so the two
    ''' cannot be confused after conversion.
    ''' </summary>
    Public Shared Function DisplayToCss(ByVal value As CssEnum.Display) As String
        Select Case value
            Case CssEnum.Display.block
                Return "block"
            Case CssEnum.Display.inline
                Return "inline"
            Case CssEnum.Display.none
                Return "none"
            Case CssEnum.Display.inline_block
                Return "inline-block"
            Case CssEnum.Display.table
                Return "table"
            Case CssEnum.Display.table_cell
                Return "table-cell"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Example: "Inline-Block" lowers to "inline-block" and gives inline_block. "flex" is not in
    ''' the table and returns novalue.
    ''' </summary>
    Public Shared Function DisplayFromCss(ByVal value As String) As CssEnum.Display
        Select Case value.ToLower
            Case "block"
                Return CssEnum.Display.block
            Case "inline"
                Return CssEnum.Display.inline
            Case "none"
                Return CssEnum.Display.none
            Case "inline-block"
                Return CssEnum.Display.inline_block
            Case "table"
                Return CssEnum.Display.table
            Case "table-cell"
                Return CssEnum.Display.table_cell
            Case Else
                Return CssEnum.Display.novalue
        End Select
    End Function

    ''' <summary>
    ''' Writes left, right or none; novalue and any unlisted member give "".
    ''' </summary>
    Public Shared Function FloatToCss(ByVal value As CssEnum.Float) As String
        Select Case value
            Case CssEnum.Float.left
                Return "left"
            Case CssEnum.Float.none
                Return "none"
            Case CssEnum.Float.right
                Return "right"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' The keywords "left" and "right" also appear in ClearFromCss and TextAlignFromCss. Each
    ''' function consults only its own table, so the enum that results depends solely on which
    ''' function is called.
    ''' </summary>
    Public Shared Function FloatFromCss(ByVal value As String) As CssEnum.Float
        Select Case value.ToLower
            Case "left"
                Return CssEnum.Float.left
            Case "none"
                Return CssEnum.Float.none
            Case "right"
                Return CssEnum.Float.right
            Case Else
                Return CssEnum.Float.novalue
        End Select
    End Function

    ''' <summary>
    ''' Three font styles are mapped; novalue and any other member give "".
    ''' </summary>
    Public Shared Function FontStyleToCss(ByVal value As CssEnum.FontStyle) As String
        Select Case value
            Case CssEnum.FontStyle.italic
                Return "italic"
            Case CssEnum.FontStyle.normal
                Return "normal"
            Case CssEnum.FontStyle.oblique
                Return "oblique"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Reverses FontStyleToCss in any letter case. "oblique 10deg" is one unmatched string and
    ''' returns novalue.
    ''' </summary>
    Public Shared Function FontStyleFromCss(ByVal value As String) As CssEnum.FontStyle
        Select Case value.ToLower
            Case "italic"
                Return CssEnum.FontStyle.italic
            Case "normal"
                Return CssEnum.FontStyle.normal
            Case "oblique"
                Return CssEnum.FontStyle.oblique
            Case Else
                Return CssEnum.FontStyle.novalue
        End Select
    End Function

    ''' <summary>
    ''' The member smallcaps writes the hyphenated "small-caps"; novalue gives "".
    ''' </summary>
    Public Shared Function FontVariantToCss(ByVal value As CssEnum.FontVariant) As String
        Select Case value
            Case CssEnum.FontVariant.normal
                Return "normal"
            Case CssEnum.FontVariant.smallcaps
                Return "small-caps"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' "Small-Caps" lowers to "small-caps" and gives smallcaps. Other variant keywords are not in
    ''' the table and return novalue.
    ''' </summary>
    Public Shared Function FontVariantFromCss(ByVal value As String) As CssEnum.FontVariant
        Select Case value.ToLower
            Case "normal"
                Return CssEnum.FontVariant.normal
            Case "small-caps"
                Return CssEnum.FontVariant.smallcaps
            Case Else
                Return CssEnum.FontVariant.novalue
        End Select
    End Function

    ''' <summary>
    ''' Only the four keyword weights are mapped, with no numeric weights, so novalue and any
    ''' unlisted member give "".
    ''' </summary>
    Public Shared Function FontWeightToCss(ByVal value As CssEnum.FontWeight) As String
        Select Case value
            Case CssEnum.FontWeight.normal
                Return "normal"
            Case CssEnum.FontWeight.bold
                Return "bold"
            Case CssEnum.FontWeight.bolder
                Return "bolder"
            Case CssEnum.FontWeight.lighter
                Return "lighter"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Numeric weights such as "700" or "400" match no case and return novalue, even though CSS
    ''' accepts them. Only the four keywords come back as members.
    ''' </summary>
    Public Shared Function FontWeightFromCss(ByVal value As String) As CssEnum.FontWeight
        Select Case value.ToLower
            Case "normal"
                Return CssEnum.FontWeight.normal
            Case "bold"
                Return CssEnum.FontWeight.bold
            Case "bolder"
                Return CssEnum.FontWeight.bolder
            Case "lighter"
                Return CssEnum.FontWeight.lighter
            Case Else
                Return CssEnum.FontWeight.novalue
        End Select
    End Function

    ''' <summary>
    ''' Four overflow keywords are mapped; novalue gives "".
    ''' </summary>
    Public Shared Function OverflowToCss(ByVal value As CssEnum.Overflow) As String
        Select Case value
            Case CssEnum.Overflow.auto
                Return "auto"
            Case CssEnum.Overflow.hidden
                Return "hidden"
            Case CssEnum.Overflow.scroll
                Return "scroll"
            Case CssEnum.Overflow.visible
                Return "visible"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Single keywords only: a two-value form such as "hidden auto" is one unmatched string and
    ''' returns novalue.
    ''' </summary>
    Public Shared Function OverflowFromCss(ByVal value As String) As CssEnum.Overflow
        Select Case value.ToLower
            Case "auto"
                Return CssEnum.Overflow.auto
            Case "hidden"
                Return CssEnum.Overflow.hidden
            Case "scroll"
                Return CssEnum.Overflow.scroll
            Case "visible"
                Return CssEnum.Overflow.visible
            Case Else
                Return CssEnum.Overflow.novalue
        End Select
    End Function

    ''' <summary>
    ''' Four alignments are mapped; novalue and any other member give "".
    ''' </summary>
    Public Shared Function TextAlignToCss(ByVal value As CssEnum.TextAlign) As String
        Select Case value
            Case CssEnum.TextAlign.center
                Return "center"
            Case CssEnum.TextAlign.justify
                Return "justify"
            Case CssEnum.TextAlign.left
                Return "left"
            Case CssEnum.TextAlign.right
                Return "right"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Reverses TextAlignToCss in any letter case; "start" or "end" return novalue.
    ''' </summary>
    Public Shared Function TextAlignFromCss(ByVal value As String) As CssEnum.TextAlign
        Select Case value.ToLower
            Case "center"
                Return CssEnum.TextAlign.center
            Case "justify"
                Return CssEnum.TextAlign.justify
            Case "left"
                Return CssEnum.TextAlign.left
            Case "right"
                Return CssEnum.TextAlign.right
            Case Else
                Return CssEnum.TextAlign.novalue
        End Select
    End Function

    ''' <summary>
    ''' Each member writes a single keyword, and linethrough gives the hyphenated "line-through".
    ''' Novalue gives "", which stays distinct from none, which writes "none".
    ''' </summary>
    Public Shared Function TextDecorationToCss(ByVal value As CssEnum.TextDecoration) As String
        Select Case value
            Case CssEnum.TextDecoration.linethrough
                Return "line-through"
            Case CssEnum.TextDecoration.none
                Return "none"
            Case CssEnum.TextDecoration.overline
                Return "overline"
            Case CssEnum.TextDecoration.underline
                Return "underline"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Several decorations written together, such as "underline overline", form one string here.
    ''' They match no case and return novalue.
    ''' </summary>
    Public Shared Function TextDecorationFromCss(ByVal value As String) As CssEnum.TextDecoration
        Select Case value.ToLower
            Case "line-through"
                Return CssEnum.TextDecoration.linethrough
            Case "none"
                Return CssEnum.TextDecoration.none
            Case "overline"
                Return CssEnum.TextDecoration.overline
            Case "underline"
                Return CssEnum.TextDecoration.underline
            Case Else
                Return CssEnum.TextDecoration.novalue
        End Select
    End Function

    ''' <summary>
    ''' Four transforms are mapped; none writes "none" while novalue writes "".
    ''' </summary>
    Public Shared Function TextTransformToCss(ByVal value As CssEnum.TextTransform) As String
        Select Case value
            Case CssEnum.TextTransform.capitalize
                Return "capitalize"
            Case CssEnum.TextTransform.none
                Return "none"
            Case CssEnum.TextTransform.lowercase
                Return "lowercase"
            Case CssEnum.TextTransform.uppercase
                Return "uppercase"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Reverses TextTransformToCss in any letter case; "Uppercase" gives uppercase.
    ''' </summary>
    Public Shared Function TextTransformFromCss(ByVal value As String) As CssEnum.TextTransform
        Select Case value.ToLower
            Case "capitalize"
                Return CssEnum.TextTransform.capitalize
            Case "none"
                Return CssEnum.TextTransform.none
            Case "lowercase"
                Return CssEnum.TextTransform.lowercase
            Case "uppercase"
                Return CssEnum.TextTransform.uppercase
            Case Else
                Return CssEnum.TextTransform.novalue
        End Select
    End Function

    ''' <summary>
    ''' Eight keywords are mapped: textbottom and texttop write hyphenated forms, and vsub writes
    ''' "sub". Novalue gives "".
    ''' </summary>
    Public Shared Function VerticalAlignToCss(ByVal value As CssEnum.VerticalAlign) As String
        Select Case value
            Case CssEnum.VerticalAlign.baseline
                Return "baseline"
            Case CssEnum.VerticalAlign.bottom
                Return "bottom"
            Case CssEnum.VerticalAlign.middle
                Return "middle"
            Case CssEnum.VerticalAlign.super
                Return "super"
            Case CssEnum.VerticalAlign.textbottom
                Return "text-bottom"
            Case CssEnum.VerticalAlign.texttop
                Return "text-top"
            Case CssEnum.VerticalAlign.top
                Return "top"
            Case CssEnum.VerticalAlign.vsub
                Return "sub"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Only keywords are parsed. Lengths or percentages such as "-2px" or "10%" return novalue, and
    ''' "sub" reads back as vsub.
    ''' </summary>
    Public Shared Function VerticalAlignFromCss(ByVal value As String) As CssEnum.VerticalAlign
        Select Case value.ToLower
            Case "baseline"
                Return CssEnum.VerticalAlign.baseline
            Case "bottom"
                Return CssEnum.VerticalAlign.bottom
            Case "middle"
                Return CssEnum.VerticalAlign.middle
            Case "super"
                Return CssEnum.VerticalAlign.super
            Case "text-bottom"
                Return CssEnum.VerticalAlign.textbottom
            Case "text-top"
                Return CssEnum.VerticalAlign.texttop
            Case "top"
                Return CssEnum.VerticalAlign.top
            Case "sub"
                Return CssEnum.VerticalAlign.vsub
            Case Else
                Return CssEnum.VerticalAlign.novalue
        End Select
    End Function

    ''' <summary>
    ''' Only visible and hidden are mapped; novalue and any other member give "".
    ''' </summary>
    Public Shared Function VisibilityToCss(ByVal value As CssEnum.Visibility) As String
        Select Case value
            Case CssEnum.Visibility.visible
                Return "visible"
            Case CssEnum.Visibility.hidden
                Return "hidden"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Reverses VisibilityToCss in any letter case; "collapse" is not in the table and returns
    ''' novalue.
    ''' </summary>
    Public Shared Function VisibilityFromCss(ByVal value As String) As CssEnum.Visibility
        Select Case value.ToLower
            Case "hidden"
                Return CssEnum.Visibility.hidden
            Case "visible"
                Return CssEnum.Visibility.visible
            Case Else
                Return CssEnum.Visibility.novalue
        End Select
    End Function

    ''' <summary>
    ''' Three white-space modes are mapped; novalue gives "".
    ''' </summary>
    Public Shared Function WhiteSpaceToCss(ByVal value As CssEnum.WhiteSpace) As String
        Select Case value
            Case CssEnum.WhiteSpace.normal
                Return "normal"
            Case CssEnum.WhiteSpace.nowrap
                Return "nowrap"
            Case CssEnum.WhiteSpace.pre
                Return "pre"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' "pre-wrap" and "pre-line" are absent from the table. They return novalue rather than pre,
    ''' since the match is on the whole string.
    ''' </summary>
    Public Shared Function WhiteSpaceFromCss(ByVal value As String) As CssEnum.WhiteSpace
        Select Case value.ToLower
            Case "normal"
                Return CssEnum.WhiteSpace.normal
            Case "nowrap"
                Return CssEnum.WhiteSpace.nowrap
            Case "pre"
                Return CssEnum.WhiteSpace.pre
            Case Else
                Return CssEnum.WhiteSpace.novalue
        End Select
    End Function

    ''' <summary>
    ''' Unlike the keyword converters, each size member becomes a fixed pixel length rather than a
    ''' CSS size keyword. For example, medium writes "16px", not "medium", and xxlarge writes
    ''' "32px". Novalue and any other member give "".
    ''' </summary>
    Public Shared Function FontSizeToCss(ByVal value As CssEnum.FontSize) As String
        Select Case value
            Case CssEnum.FontSize.xsmall
                Return "10px"
            Case CssEnum.FontSize.small
                Return "13px"
            Case CssEnum.FontSize.medium
                Return "16px"
            Case CssEnum.FontSize.large
                Return "18px"
            Case CssEnum.FontSize.xlarge
                Return "24px"
            Case CssEnum.FontSize.xxlarge
                Return "32px"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Only the six exact pixel strings map back to members. "16PX" lowers to "16px" and gives
    ''' medium, but "15px", "16.0px", "1em" and the keyword "medium" itself all return novalue.
    ''' </summary>
    Public Shared Function FontSizeFromCss(ByVal value As String) As CssEnum.FontSize
        Select Case value.ToLower
            Case "10px"
                Return CssEnum.FontSize.xsmall
            Case "13px"
                Return CssEnum.FontSize.small
            Case "16px"
                Return CssEnum.FontSize.medium
            Case "18px"
                Return CssEnum.FontSize.large
            Case "24px"
                Return CssEnum.FontSize.xlarge
            Case "32px"
                Return CssEnum.FontSize.xxlarge
            Case Else
                Return CssEnum.FontSize.novalue
        End Select
    End Function

    ''' <summary>
    ''' Only inset produces text; every other member, including no, gives "".
    ''' </summary>
    Public Shared Function InsetToCss(ByVal value As CssEnum.Inset) As String
        Select Case value
            Case CssEnum.Inset.inset
                Return "inset"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Empty text reads as no, and "inset" in any letter case reads as inset. So no survives a
    ''' round trip: InsetToCss writes it as "", and "" comes back here as no. Only these two strings
    ''' are matched.
    ''' </summary>
    Public Shared Function InsetFromCss(ByVal value As String) As CssEnum.Inset
        Select Case value.ToLower
            Case ""
                Return CssEnum.Inset.no
            Case "inset"
                Return CssEnum.Inset.inset
        End Select
    End Function

    ''' <summary>
    ''' Writes "collapse" or "separate"; novalue and any other member give "".
    ''' </summary>
    Public Shared Function BorderCollapseToCss(ByVal value As CssEnum.BorderCollapse) As String
        Select Case value
            Case CssEnum.BorderCollapse.collapse
                Return "collapse"
            Case CssEnum.BorderCollapse.separate
                Return "separate"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Reverses BorderCollapseToCss for its two keywords, matching them in any letter case.
    ''' </summary>
    Public Shared Function BorderCollapseFromCss(ByVal value As String) As CssEnum.BorderCollapse
        Select Case value.ToLower
            Case "collapse"
                Return CssEnum.BorderCollapse.collapse
            Case "separate"
                Return CssEnum.BorderCollapse.separate
        End Select
    End Function

    ''' <summary>
    ''' Only the keywords "cover" and "contain" are recognised. Explicit sizes such as "100% auto"
    ''' return novalue.
    ''' </summary>
    Public Shared Function BGSizeFromCss(ByVal value As String) As CssEnum.BGSize
        Select Case value.ToLower
            Case "cover"
                Return CssEnum.BGSize.cover
            Case "contain"
                Return CssEnum.BGSize.contain
            Case Else
                Return CssEnum.BGSize.novalue
        End Select
    End Function

    ''' <summary>
    ''' Mirror of BGSizeFromCss: cover and contain write their keywords, and novalue or any other
    ''' member gives "", which BGSizeFromCss reads back as novalue.
    ''' </summary>
    Public Shared Function BGSizeToCss(ByVal value As CssEnum.BGSize) As String
        Select Case value
            Case CssEnum.BGSize.cover
                Return "cover"
            Case CssEnum.BGSize.contain
                Return "contain"
            Case Else
                Return ""
        End Select
    End Function

End Class
End Namespace
