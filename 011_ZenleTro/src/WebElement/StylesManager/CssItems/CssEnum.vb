' Defines the fixed value sets for style properties as enums nested in one serializable class,
' each stored as a Short. Most sets reserve 0 as novalue, so a new field of that type, which
' starts at zero, reads as no value chosen rather than as a real setting. Each enum except
' PositionMode carries a TypeConverter attribute. System.ComponentModel TypeDescriptor uses that
' attribute to find the matching converter class in the Converter namespace. Values are numbered
' either explicitly or by counting on from the previous member, so inserting or reordering members
' changes the number behind existing names.
Imports System.ComponentModel
Imports ZenleTro.WebElement.StylesManager.CssItems.Converter

Namespace WebElement.StylesManager.CssItems
    '''<summary>
    ''' This class defines the possible values for the properties
    ''' </summary>
    <Serializable()> Public Class CssEnum

        ''' <summary>
        ''' This set has no novalue member and no converter attribute, so a default field is
        ''' relative and TypeDescriptor falls back to its standard enum converter for this type.
        ''' </summary>
        Public Enum PositionMode As Short
            relative = 0
            absolute = 1
        End Enum

        ''' <summary>
        ''' Each converter attribute below names its own converter type, so a new enum needs its
        ''' converter class in the Converter namespace before this attribute will compile.
        ''' </summary>
        <TypeConverter(GetType(TConvCssEnumDirection))>
        Public Enum Direction As Short
            novalue = 0
            ltr = 1
            rtl = 2
        End Enum

        <TypeConverter(GetType(TConvCssEnumPosition))>
        Public Enum Position As Short
            novalue = 0
            top_left = 1
            top_center = 2
            top_right = 3
            center_left = 4
            center_center = 5
            center_right = 6
            bottom_left = 7
            bottom_center = 8
            bottom_right = 9
        End Enum

        <TypeConverter(GetType(TConvCssEnumOverflow))>
        Public Enum Overflow As Short
            novalue = 0
            visible = 1
            hidden = 2
            scroll = 3
            auto = 4
        End Enum

        <TypeConverter(GetType(TConvCssEnumClear))>
        Public Enum Clear As Short
            novalue = 0
            none = 1
            left = 2
            right = 3
            both = 4
        End Enum

        ''' <summary>
        ''' Members are numbered 0 through 21 in a non-alphabetical order. Code that stores or
        ''' compares these numbers depends on that order, so add new cursors at the end.
        ''' </summary>
        <TypeConverter(GetType(TConvCssEnumCursor))>
        Public Enum Cursor As Short
            novalue = 0
            auto = 1
            nwresize = 2
            crosshair = 3
            nresize = 4
            cdefault = 5
            seresize = 6
            pointer = 7
            swresize = 8
            move = 9
            sresize = 10
            eresize = 11
            wresize = 12
            neresize = 13
            text = 14
            help = 15
            wait = 16
            progress = 17
            notallowed = 18
            nodrop = 19
            colresize = 20
            rowresize = 21
        End Enum

        <TypeConverter(GetType(TConvCssEnumWhiteSpace))>
        Public Enum WhiteSpace As Short
            novalue = 0
            normal = 1
            pre = 2
            nowrap = 3
        End Enum

        <TypeConverter(GetType(TConvCssEnumDisplay))>
        Public Enum Display As Short
            novalue = 0
            inline = 1
            block = 2
            none = 3
            inline_block = 4
            table = 5
            table_cell = 6
        End Enum

        <TypeConverter(GetType(TConvCssEnumVisibility))>
        Public Enum Visibility As Short
            novalue = 0
            visible = 1
            hidden = 2
        End Enum

        <TypeConverter(GetType(TConvCssEnumFloat))>
        Public Enum [Float] As Short
            novalue = 0
            none = 1
            left = 2
            right = 3
        End Enum

        <TypeConverter(GetType(TConvCssEnumVerticalAlign))>
        Public Enum VerticalAlign As Short
            novalue = 0
            baseline = 1
            vsub = 2
            super = 3
            texttop = 4
            textbottom = 5
            middle = 6
            top = 7
            bottom = 8
        End Enum

        <TypeConverter(GetType(TConvCssEnumTextAlign))>
        Public Enum TextAlign As Short
            novalue = 0
            left = 1
            center = 2
            right = 3
            justify = 4
        End Enum

        <TypeConverter(GetType(TConvCssEnumFontStyle))>
        Public Enum FontStyle As Short
            novalue = 0
            normal = 1
            italic = 2
            oblique = 3
        End Enum

        ''' <summary>
        ''' Numbers rise from lighter to bolder, so a numeric comparison of two set values follows
        ''' weight order, and novalue at 0 sorts below all of them.
        ''' </summary>
        <TypeConverter(GetType(TConvCssEnumFontWeight))>
        Public Enum FontWeight As Short
            novalue = 0
            lighter = 1
            normal = 2
            bold = 3
            bolder = 4
        End Enum

        ''' <summary>
        ''' The sizes xsmall through xxlarge run from 1 to 6 in size order, so larger numbers mean
        ''' larger sizes.
        ''' </summary>
        <TypeConverter(GetType(TConvCssEnumFontSize))>
        Public Enum FontSize As Short
            novalue = 0
            xsmall = 1
            small = 2
            medium = 3
            large = 4
            xlarge = 5
            xxlarge = 6
        End Enum

        <TypeConverter(GetType(TConvCssEnumTextDecoration))>
        Public Enum TextDecoration As Short
            novalue = 0
            underline = 1
            overline = 2
            linethrough = 3
            none = 4
        End Enum

        <TypeConverter(GetType(TConvCssEnumTextTransform))>
        Public Enum TextTransform As Short
            novalue = 0
            capitalize = 1
            uppercase = 2
            lowercase = 3
            none = 4
        End Enum

        <TypeConverter(GetType(TConvCssEnumFontVariant))>
        Public Enum FontVariant As Short
            novalue = 0
            normal = 1
            smallcaps = 2
        End Enum

        <TypeConverter(GetType(TConvCssEnumBorderStyle))>
        Public Enum BorderStyle As Short
            novalue = 0
            none = 1
            dotted = 2
            dashed = 3
            solid = 4
            dble = 5
            groove = 6
            ridge = 7
            inset = 8
            outset = 9
        End Enum

        ''' <summary>
        ''' The members after novalue have no explicit number, so they count on from 0: fixed is 1
        ''' and scroll is 2.
        ''' </summary>
        <TypeConverter(GetType(TConvCssEnumAttachment))>
        Public Enum Attachment As Short
            novalue = 0
            fixed
            scroll
        End Enum

        ''' <summary>
        ''' Counting on from novalue gives repeat 1, repeat_x 2, repeat_y 3 and no_repeat 4.
        ''' </summary>
        <TypeConverter(GetType(TConvCssEnumRepeat))>
        Public Enum Repeat As Short
            novalue = 0
            repeat
            repeat_x
            repeat_y
            no_repeat
        End Enum

        ''' <summary>
        ''' Unlike most sets there is no novalue: 0 is pixel, so a field of this type that was never
        ''' assigned reads as pixel.
        ''' </summary>
        <TypeConverter(GetType(TConvCssEnumUnit))>
        Public Enum Unit As Short
            pixel = 0
            percentage = 1
            inch = 2
            centimeter = 3
            millimeter = 4
            typography = 5
            xheight = 6
            point = 7
            pica = 8
            root_typo = 9
            viewport_width = 10
            viewport_height = 11
        End Enum

        ''' <summary>
        ''' Implicit numbering gives no 1 and inset 2, which keeps 0 free for an unset value.
        ''' </summary>
        <TypeConverter(GetType(TConvCssEnumInset))>
        Public Enum Inset As Short
            novalue = 0
            no
            inset
        End Enum

        ''' <summary>
        ''' By implicit numbering, cover is 1 and contain is 2.
        ''' </summary>
        <TypeConverter(GetType(TConvCssEnumBackgroundSize))>
        Public Enum BGSize As Short
            novalue = 0
            cover
            contain
        End Enum

        ''' <summary>
        ''' Collapse is 1 and separate is 2, while 0 stays novalue.
        ''' </summary>
        <TypeConverter(GetType(TConvCssEnumBorderCollapse))>
        Public Enum BorderCollapse As Short
            novalue = 0
            collapse
            separate
        End Enum
    End Class
End Namespace
