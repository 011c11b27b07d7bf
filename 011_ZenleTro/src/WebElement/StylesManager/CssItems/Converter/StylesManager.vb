' Supplies type converters that turn CSS enumeration values into display texts taken from
' My.Resources.Text.Style. Each class passes its enum type to EnumConverter in its constructor.
' Its ConvertTo casts the value to that enum and picks a resource string in a Select Case. The
' context, culture and destinationType arguments are not read, so the result is a String whatever
' type is asked for, and the text comes from the resource lookup, not the culture argument.
Namespace WebElement.StylesManager.CssItems.Converter

#Region " Enumeration"


    ''' <summary>
    ''' Attachment: fixed gives _0001 and scroll gives _0002. Any other Attachment value gives an
    ''' empty string.
    ''' </summary>
    Public Class TConvCssEnumAttachment : Inherits ComponentModel.EnumConverter

        Sub New()
            ' The type handed to the base is what EnumConverter uses for its inherited members,
            ' such as the list of standard values. It must match the enum cast to in ConvertTo.
            MyBase.New(GetType(CssEnum.Attachment))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            ' CType unboxes value to the enum. A value of Nothing becomes the enum's zero value,
            ' so it shows as whichever listed member equals 0, or as an empty string when none
            ' does.
            Select Case CType(value, CssEnum.Attachment)
                Case CssEnum.Attachment.fixed : Return My.Resources.Text.Style._0001
                Case CssEnum.Attachment.scroll : Return My.Resources.Text.Style._0002
                ' Returning an empty string instead of deferring to MyBase.ConvertTo means an
                ' unlisted member never shows its enum name. The same holds in every class below.
                Case Else : Return ""
            End Select
        End Function
    End Class

    ''' <summary>
    ''' BorderStyle maps nine members to _0003 through _0011, numbered in the order of the Case
    ''' lines: dashed, double, solid, groove, outset, none, ridge, inset, dotted.
    ''' </summary>
    Public Class TConvCssEnumBorderStyle : Inherits ComponentModel.EnumConverter

        Sub New()
            MyBase.New(GetType(CssEnum.BorderStyle))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            ' Each Case tests one distinct member, so reordering the lines changes nothing. A
            ' member added to the enum needs its own Case, or it shows as an empty string.
            Select Case CType(value, CssEnum.BorderStyle)
                Case CssEnum.BorderStyle.dashed : Return My.Resources.Text.Style._0003
                Case CssEnum.BorderStyle.double : Return My.Resources.Text.Style._0004
                Case CssEnum.BorderStyle.solid : Return My.Resources.Text.Style._0005
                Case CssEnum.BorderStyle.groove : Return My.Resources.Text.Style._0006
                Case CssEnum.BorderStyle.outset : Return My.Resources.Text.Style._0007
                Case CssEnum.BorderStyle.none : Return My.Resources.Text.Style._0008
                Case CssEnum.BorderStyle.ridge : Return My.Resources.Text.Style._0009
                Case CssEnum.BorderStyle.inset : Return My.Resources.Text.Style._0010
                Case CssEnum.BorderStyle.dotted : Return My.Resources.Text.Style._0011
                Case Else : Return ""
            End Select


        End Function
    End Class

    ''' <summary>
    ''' Clear maps both, left, right and inherit to _0012 through _0015. Every other Clear value
    ''' shows as an empty string.
    ''' </summary>
    Public Class TConvCssEnumClear : Inherits ComponentModel.EnumConverter

        Sub New()
            MyBase.New(GetType(CssEnum.Clear))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            Select Case CType(value, CssEnum.Clear)
                Case CssEnum.Clear.both : Return My.Resources.Text.Style._0012
                Case CssEnum.Clear.left : Return My.Resources.Text.Style._0013
                Case CssEnum.Clear.right : Return My.Resources.Text.Style._0014
                Case CssEnum.Clear.inherit : Return My.Resources.Text.Style._0015
                Case Else : Return ""
            End Select
        End Function
    End Class


    ''' <summary>
    ''' Cursor maps 21 members one to one onto _0016 through _0036, in the order of the Case lines.
    ''' For example, CssEnum.Cursor.pointer gives _0021 and col_resize gives _0036.
    ''' </summary>
    Public Class TConvCssEnumCursor : Inherits ComponentModel.EnumConverter

        Sub New()
            MyBase.New(GetType(CssEnum.Cursor))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            Select Case CType(value, CssEnum.Cursor)

                Case CssEnum.Cursor.alias : Return My.Resources.Text.Style._0016
                Case CssEnum.Cursor.cell : Return My.Resources.Text.Style._0017
                Case CssEnum.Cursor.e_resize : Return My.Resources.Text.Style._0018
                Case CssEnum.Cursor.help : Return My.Resources.Text.Style._0019
                Case CssEnum.Cursor.nw_resize : Return My.Resources.Text.Style._0020
                Case CssEnum.Cursor.pointer : Return My.Resources.Text.Style._0021
                Case CssEnum.Cursor.row_resize : Return My.Resources.Text.Style._0022
                Case CssEnum.Cursor.text : Return My.Resources.Text.Style._0023
                Case CssEnum.Cursor.vertical_text : Return My.Resources.Text.Style._0024
                Case CssEnum.Cursor.crosshair : Return My.Resources.Text.Style._0025
                Case CssEnum.Cursor.progress : Return My.Resources.Text.Style._0026
                Case CssEnum.Cursor.all_scroll : Return My.Resources.Text.Style._0027
                Case CssEnum.Cursor.not_allowed : Return My.Resources.Text.Style._0028
                Case CssEnum.Cursor.w_resize : Return My.Resources.Text.Style._0029
                Case CssEnum.Cursor.copy : Return My.Resources.Text.Style._0030
                Case CssEnum.Cursor.no_drop : Return My.Resources.Text.Style._0031
                Case CssEnum.Cursor.move : Return My.Resources.Text.Style._0032
                Case CssEnum.Cursor.sw_resize : Return My.Resources.Text.Style._0033
                Case CssEnum.Cursor.ne_resize : Return My.Resources.Text.Style._0034
                Case CssEnum.Cursor.se_resize : Return My.Resources.Text.Style._0035
                Case CssEnum.Cursor.col_resize : Return My.Resources.Text.Style._0036

                Case Else : Return ""
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Direction: ltr gives _0037 and rtl gives _0038. Nothing else of the enum has a text.
    ''' </summary>
    Public Class TConvCssEnumDirection : Inherits ComponentModel.EnumConverter

        Sub New()
            MyBase.New(GetType(CssEnum.Direction))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            Select Case CType(value, CssEnum.Direction)
                Case CssEnum.Direction.ltr : Return My.Resources.Text.Style._0037
                Case CssEnum.Direction.rtl : Return My.Resources.Text.Style._0038
                Case Else : Return ""

            End Select
        End Function
    End Class

    ''' <summary>
    ''' Display maps inline, block and none to _0039 through _0041.
    ''' </summary>
    Public Class TConvCssEnumDisplay : Inherits ComponentModel.EnumConverter

        Sub New()
            MyBase.New(GetType(CssEnum.Display))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            Select Case CType(value, CssEnum.Display)
                Case CssEnum.Display.inline : Return My.Resources.Text.Style._0039
                Case CssEnum.Display.block : Return My.Resources.Text.Style._0040
                ' _0041 is also returned for TextDecoration.none, so editing that resource changes
                ' both displays.
                Case CssEnum.Display.none : Return My.Resources.Text.Style._0041
                ' inlineblock returns the literal "Ligne-block" written here, so its text does not
                ' follow the resource culture the way the others do.
                Case CssEnum.Display.inlineblock : Return "Ligne-block"
                Case Else : Return ""

            End Select
        End Function
    End Class

    ''' <summary>
    ''' Float: left gives _0042, right gives _0043 and none gives _0044. Other Float values show as
    ''' an empty string.
    ''' </summary>
    Public Class TConvCssEnumFloat : Inherits ComponentModel.EnumConverter

        Sub New()
            MyBase.New(GetType(CssEnum.Float))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            Select Case CType(value, CssEnum.Float)
                Case CssEnum.Float.left : Return My.Resources.Text.Style._0042
                Case CssEnum.Float.right : Return My.Resources.Text.Style._0043
                Case CssEnum.Float.none : Return My.Resources.Text.Style._0044
                Case Else : Return ""

            End Select
        End Function
    End Class

    ''' <summary>
    ''' FontSize maps six members to _0045 through _0050 in Case order. The member spelled smal has
    ''' its own resource, _0048, separate from small's _0047.
    ''' </summary>
    Public Class TConvCssEnumFontSize : Inherits ComponentModel.EnumConverter

        Sub New()
            MyBase.New(GetType(CssEnum.FontSize))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            Select Case CType(value, CssEnum.FontSize)
                Case CssEnum.FontSize.smaller : Return My.Resources.Text.Style._0045
                Case CssEnum.FontSize.x_small : Return My.Resources.Text.Style._0046
                Case CssEnum.FontSize.small : Return My.Resources.Text.Style._0047
                Case CssEnum.FontSize.smal : Return My.Resources.Text.Style._0048
                Case CssEnum.FontSize.medium : Return My.Resources.Text.Style._0049
                Case CssEnum.FontSize.larger : Return My.Resources.Text.Style._0050

                ' Any FontSize member outside these six, for example a size keyword the enum may
                ' add, falls here and shows empty.
                Case Else : Return ""

            End Select
        End Function
    End Class

    ''' <summary>
    ''' FontStyle: italic gives _0051, normal gives _0052 and oblique gives _0053.
    ''' </summary>
    Public Class TConvCssEnumFontStyle : Inherits ComponentModel.EnumConverter

        Sub New()
            MyBase.New(GetType(CssEnum.FontStyle))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            Select Case CType(value, CssEnum.FontStyle)
                Case CssEnum.FontStyle.italic : Return My.Resources.Text.Style._0051
                Case CssEnum.FontStyle.normal : Return My.Resources.Text.Style._0052
                Case CssEnum.FontStyle.oblique : Return My.Resources.Text.Style._0053
                Case Else : Return ""

            End Select
        End Function
    End Class

    ''' <summary>
    ''' FontVariant: normal gives _0054 and small_caps gives _0055. Any other FontVariant value
    ''' shows as an empty string.
    ''' </summary>
    Public Class TConvCssEnumFontVariant : Inherits ComponentModel.EnumConverter

        Sub New()
            MyBase.New(GetType(CssEnum.FontVariant))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            Select Case CType(value, CssEnum.FontVariant)
                Case CssEnum.FontVariant.normal : Return My.Resources.Text.Style._0054
                Case CssEnum.FontVariant.small_caps : Return My.Resources.Text.Style._0055
                Case Else : Return ""
            End Select
        End Function
    End Class

    ''' <summary>
    ''' FontWeight maps bold, bolder, lighter and normal to _0056 through _0059. Any other
    ''' FontWeight member shows as an empty string.
    ''' </summary>
    Public Class TConvCssEnumFontWeight : Inherits ComponentModel.EnumConverter

        Sub New()
            MyBase.New(GetType(CssEnum.FontWeight))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            Select Case CType(value, CssEnum.FontWeight)
                Case CssEnum.FontWeight.bold : Return My.Resources.Text.Style._0056
                Case CssEnum.FontWeight.bolder : Return My.Resources.Text.Style._0057
                Case CssEnum.FontWeight.lighter : Return My.Resources.Text.Style._0058
                Case CssEnum.FontWeight.normal : Return My.Resources.Text.Style._0059
                Case Else : Return ""

            End Select
        End Function
    End Class

    ''' <summary>
    ''' Overflow maps hidden, auto, scroll and visible to _0060 through _0063.
    ''' </summary>
    Public Class TConvCssEnumOverflow : Inherits ComponentModel.EnumConverter

        Sub New()
            MyBase.New(GetType(CssEnum.Overflow))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            Select Case CType(value, CssEnum.Overflow)

                Case CssEnum.Overflow.hidden : Return My.Resources.Text.Style._0060
                Case CssEnum.Overflow.auto : Return My.Resources.Text.Style._0061
                Case CssEnum.Overflow.scroll : Return My.Resources.Text.Style._0062
                Case CssEnum.Overflow.visible : Return My.Resources.Text.Style._0063
                Case Else : Return ""
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Besides absolute, relative and fixed (_0064 to _0066), the Position enum carries left, top,
    ''' width, height, right and bottom, mapped to _0067 through _0072. All nine therefore get a
    ''' text in the same converter.
    ''' </summary>
    Public Class TConvCssEnumPosition : Inherits ComponentModel.EnumConverter

        Sub New()
            MyBase.New(GetType(CssEnum.Position))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            Select Case CType(value, CssEnum.Position)

                Case CssEnum.Position.absolute : Return My.Resources.Text.Style._0064
                Case CssEnum.Position.relative : Return My.Resources.Text.Style._0065
                Case CssEnum.Position.fixed : Return My.Resources.Text.Style._0066
                Case CssEnum.Position.left : Return My.Resources.Text.Style._0067
                Case CssEnum.Position.top : Return My.Resources.Text.Style._0068
                Case CssEnum.Position.width : Return My.Resources.Text.Style._0069
                Case CssEnum.Position.height : Return My.Resources.Text.Style._0070
                Case CssEnum.Position.right : Return My.Resources.Text.Style._0071
                Case CssEnum.Position.bottom : Return My.Resources.Text.Style._0072

                Case Else : Return ""
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Repeat maps no_repeat, repeat_x, repeat_y and repeat to _0073 through _0076. Example:
    ''' CssEnum.Repeat.repeat_y gives _0075.
    ''' </summary>
    Public Class TConvCssEnumRepeat : Inherits ComponentModel.EnumConverter

        Sub New()
            MyBase.New(GetType(CssEnum.Repeat))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            Select Case CType(value, CssEnum.Repeat)
                Case CssEnum.Repeat.no_repeat : Return My.Resources.Text.Style._0073
                Case CssEnum.Repeat.repeat_x : Return My.Resources.Text.Style._0074
                Case CssEnum.Repeat.repeat_y : Return My.Resources.Text.Style._0075
                Case CssEnum.Repeat.repeat : Return My.Resources.Text.Style._0076
                Case Else : Return ""

            End Select
        End Function
    End Class

    ''' <summary>
    ''' TextAlign maps center, right, left and justify to _0077 through _0080 in that Case order.
    ''' </summary>
    Public Class TConvCssEnumTextAlign : Inherits ComponentModel.EnumConverter

        Sub New()
            MyBase.New(GetType(CssEnum.TextAlign))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            Select Case CType(value, CssEnum.TextAlign)
                Case CssEnum.TextAlign.center : Return My.Resources.Text.Style._0077
                Case CssEnum.TextAlign.right : Return My.Resources.Text.Style._0078
                Case CssEnum.TextAlign.left : Return My.Resources.Text.Style._0079
                Case CssEnum.TextAlign.justify : Return My.Resources.Text.Style._0080


                Case Else : Return ""

            End Select
        End Function
    End Class

    ''' <summary>
    ''' TextDecoration maps overline to _0081, line_through to _0083 and underline to _0084.
    ''' </summary>
    Public Class TConvCssEnumTextDecoration : Inherits ComponentModel.EnumConverter

        Sub New()
            MyBase.New(GetType(CssEnum.TextDecoration))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            Select Case CType(value, CssEnum.TextDecoration)
                Case CssEnum.TextDecoration.overline : Return My.Resources.Text.Style._0081
                ' none returns _0041, the same entry that Display.none returns.
                Case CssEnum.TextDecoration.none : Return My.Resources.Text.Style._0041
                Case CssEnum.TextDecoration.line_through : Return My.Resources.Text.Style._0083
                Case CssEnum.TextDecoration.underline : Return My.Resources.Text.Style._0084
                Case Else : Return ""

            End Select
        End Function
    End Class


#End Region



End Namespace
