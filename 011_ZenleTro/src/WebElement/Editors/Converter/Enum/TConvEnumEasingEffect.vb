' Supplies display text for easing-effect enum values by mapping each named member to its own
' entry in the Other text resources. The class derives from EnumConverter, so the list of standard
' values and conversion from text still come from the base converter. That base conversion works
' on the enum member names, not on these resource strings, and only ConvertTo is replaced.
Imports System.ComponentModel
Imports zenleTro.WebElement.DataType.Enum
Imports zenleTro.WebElement.Page

Namespace WebElement.Editors.Converter.Enum

    Public Class TConvEnumEasingEffect
        Inherits EnumConverter
        ''' <summary>
        ''' Passing the enum type to the base constructor is what lets EnumConverter list the
        ''' members as standard values and parse member names in ConvertFrom.
        ''' </summary>
        Public Sub New()
            MyBase.New(GetType(EnumEasingEffect))
        End Sub
        ''' <summary>
        ''' Returns the resource string for a named member, whatever destinationType asks for. The
        ''' value must be castable to EnumEasingEffect. A value that matches no Case, such as a
        ''' number with no member, is handed to the base converter.
        ''' </summary>
        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
            Select Case CType(value, EnumEasingEffect)
                ' The resource entries run in member order, one per member, from _0144 for none up
                ' to _0175 for easeInOutBounce. A member added to the enum without its own Case
                ' here shows the base converter's text instead.
                Case EnumEasingEffect.none : Return My.Resources.Text.Other._0144
                Case EnumEasingEffect.swing : Return My.Resources.Text.Other._0145
                Case EnumEasingEffect.easeInQuad : Return My.Resources.Text.Other._0146
                Case EnumEasingEffect.easeOutQuad : Return My.Resources.Text.Other._0147
                Case EnumEasingEffect.easeInOutQuad : Return My.Resources.Text.Other._0148
                Case EnumEasingEffect.easeInCubic : Return My.Resources.Text.Other._0149
                Case EnumEasingEffect.easeOutCubic : Return My.Resources.Text.Other._0150
                Case EnumEasingEffect.easeInOutCubic : Return My.Resources.Text.Other._0151
                Case EnumEasingEffect.easeInQuart : Return My.Resources.Text.Other._0152
                Case EnumEasingEffect.easeOutQuart : Return My.Resources.Text.Other._0153
                Case EnumEasingEffect.easeInOutQuart : Return My.Resources.Text.Other._0154
                Case EnumEasingEffect.easeInQuint : Return My.Resources.Text.Other._0155
                Case EnumEasingEffect.easeOutQuint : Return My.Resources.Text.Other._0156
                Case EnumEasingEffect.easeInOutQuint : Return My.Resources.Text.Other._0157
                Case EnumEasingEffect.easeInSine : Return My.Resources.Text.Other._0158
                Case EnumEasingEffect.easeOutSine : Return My.Resources.Text.Other._0159
                Case EnumEasingEffect.easeInOutSine : Return My.Resources.Text.Other._0160
                Case EnumEasingEffect.easeInExpo : Return My.Resources.Text.Other._0161
                Case EnumEasingEffect.easeOutExpo : Return My.Resources.Text.Other._0162
                Case EnumEasingEffect.easeInOutExpo : Return My.Resources.Text.Other._0163
                Case EnumEasingEffect.easeInCirc : Return My.Resources.Text.Other._0164
                Case EnumEasingEffect.easeOutCirc : Return My.Resources.Text.Other._0165
                Case EnumEasingEffect.easeInOutCirc : Return My.Resources.Text.Other._0166
                Case EnumEasingEffect.easeInElastic : Return My.Resources.Text.Other._0167
                Case EnumEasingEffect.easeOutElastic : Return My.Resources.Text.Other._0168
                Case EnumEasingEffect.easeInOutElastic : Return My.Resources.Text.Other._0169
                Case EnumEasingEffect.easeInBack : Return My.Resources.Text.Other._0170
                Case EnumEasingEffect.easeOutBack : Return My.Resources.Text.Other._0171
                Case EnumEasingEffect.easeInOutBack : Return My.Resources.Text.Other._0172
                Case EnumEasingEffect.easeInBounce : Return My.Resources.Text.Other._0173
                Case EnumEasingEffect.easeOutBounce : Return My.Resources.Text.Other._0174
                Case EnumEasingEffect.easeInOutBounce : Return My.Resources.Text.Other._0175
                Case Else : Return MyBase.ConvertTo(context, culture, value, destinationType)
            End Select
        End Function
    End Class
End Namespace
