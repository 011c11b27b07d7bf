Option Strict Off

Imports WebElement.Elements.Media

Namespace Elements.Media.Editors.Converter

#Region "Position horizontale"


  ''' <summary>
  ''' Supplies localized captions for EnuCarrousel_HorizontalDirection in the property panel.
  ''' </summary>
  Public Class TConvEnuCarrouselDirection
    Inherits System.ComponentModel.EnumConverter

    Public Sub New()
      MyBase.New(GetType(EnuCarrousel_HorizontalDirection))
    End Sub


    Public Overrides Function ConvertTo( _
          ByVal context As System.ComponentModel.ITypeDescriptorContext, _
          ByVal culture As System.Globalization.CultureInfo, _
          ByVal value As Object,
          ByVal destinationType As Type) As Object

      ' A caption is returned whatever destinationType asks for, and a value outside the Short
      ' range throws here.
      Select Case CShort(value)
        Case EnuCarrousel_HorizontalDirection.LeftToRigth
          Return My.Resources.text.LocalizableFormAndConverter._0091
        Case EnuCarrousel_HorizontalDirection.RigthToLeft
          Return My.Resources.text.LocalizableFormAndConverter._0092
        ' Any unlisted value falls back to the _0093 caption, the same fallback used by the
        ' vertical direction and effect converters.
        Case Else
          Return My.Resources.text.LocalizableFormAndConverter._0093
      End Select
    End Function


  End Class

#End Region

#Region "Position verticale"

  ''' <summary>
  ''' Supplies localized captions for EnuCarrousel_VerticalDirection.
  ''' </summary>
  Public Class TConvEnuCarrousel_VerticalDirection
    Inherits System.ComponentModel.EnumConverter

    Public Sub New()
      MyBase.New(GetType(EnuCarrousel_VerticalDirection))
    End Sub


    Public Overrides Function ConvertTo( _
          ByVal context As System.ComponentModel.ITypeDescriptorContext, _
          ByVal culture As System.Globalization.CultureInfo, _
          ByVal value As Object,
          ByVal destinationType As Type) As Object

      Select Case CShort(value)
        Case EnuCarrousel_VerticalDirection.TopToBottom
          Return My.Resources.text.LocalizableFormAndConverter._0126
        Case EnuCarrousel_VerticalDirection.BottomToTop
          Return My.Resources.text.LocalizableFormAndConverter._0127
        Case Else
          Return My.Resources.text.LocalizableFormAndConverter._0093
      End Select
    End Function


  End Class

#End Region

#Region "TypeEffect"

  ''' <summary>
  ''' Supplies localized captions for EnuCarrousel_TypeEffect; only Translucent and SlideMagicFade
  ''' get their own text.
  ''' </summary>
  Public Class TConvEnuCarrouselTypeEffect
    Inherits System.ComponentModel.EnumConverter

    Public Sub New()
      MyBase.New(GetType(EnuCarrousel_TypeEffect))
    End Sub


    Public Overrides Function ConvertTo( _
          ByVal context As System.ComponentModel.ITypeDescriptorContext, _
          ByVal culture As System.Globalization.CultureInfo, _
          ByVal value As Object,
          ByVal destinationType As Type) As Object

      Select Case CShort(value)
        Case EnuCarrousel_TypeEffect.Translucent
          Return My.Resources.text.LocalizableFormAndConverter._0123
        Case EnuCarrousel_TypeEffect.SlideMagicFade
          Return My.Resources.text.LocalizableFormAndConverter._0125
        Case Else
          Return My.Resources.text.LocalizableFormAndConverter._0093
      End Select
    End Function


  End Class

#End Region

End Namespace
