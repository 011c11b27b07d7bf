Imports System.ComponentModel

Namespace WebElement.DataType.Enum

    ''' <summary>
    ''' Easing of an animation, by the name of the jQuery easing function that the exported script
    ''' passes on (none is no easing). The property grid shows the texts of TConvEnumEasingEffect.
    ''' </summary>
    <TypeConverter(GetType(Editors.Converter.Enum.TConvEnumEasingEffect))>
    Public Enum EnumEasingEffect As Short
        none = 0
        swing
        easeInQuad
        easeOutQuad
        easeInOutQuad
        easeInCubic
        easeOutCubic
        easeInOutCubic
        easeInQuart
        easeOutQuart
        easeInOutQuart
        easeInQuint
        easeOutQuint
        easeInOutQuint
        easeInSine
        easeOutSine
        easeInOutSine
        easeInExpo
        easeOutExpo
        easeInOutExpo
        easeInCirc
        easeOutCirc
        easeInOutCirc
        easeInElastic
        easeOutElastic
        easeInOutElastic
        easeInBack
        easeOutBack
        easeInOutBack
        easeInBounce
        easeOutBounce
        easeInOutBounce
    End Enum

End Namespace
