' Three EnumConverter subclasses turn carrousel horizontal direction, vertical direction and
' transition effect values into resource texts for display. Each constructor hands its enum type
' to EnumConverter, which keeps supplying the member list and parsing, while the overridden
' ConvertTo only chooses the text. Values are matched by number after CShort. In all three
' classes, every value without its own Case falls back to the same resource, _0093. Culture and
' destination type are not consulted.
Option Strict Off

Imports WebElement.Elements.Media

Namespace Elements.Media.Editors.Converter

#Region "Position horizontale"


  ''' <summary>
  ''' Supplies localized captions for EnuCarrouselHorizontalDirection in the property panel.
  ''' </summary>
  Public Class TConvEnuCarrouselDirection
    Inherits System.ComponentModel.EnumConverter

    ''' <summary>
    ''' Passing the enum type here ties the inherited value list and parsing to
    ''' EnuCarrouselHorizontalDirection.
    ''' </summary>
    Public Sub New()
      MyBase.New(GetType(EnuCarrouselHorizontalDirection))
    End Sub


    Public Overrides Function ConvertTo( _
          ByVal context As System.ComponentModel.ITypeDescriptorContext, _
          ByVal culture As System.Globalization.CultureInfo, _
          ByVal value As Object,
          ByVal destinationType As Type) As Object

      ' CShort reduces the boxed enum to its number. Nothing becomes 0, and a number beyond the
      ' Short range throws OverflowException rather than reaching Case Else.
      Select Case CShort(value)
        Case EnuCarrouselHorizontalDirection.LeftToRigth
          Return My.Resources.text.LocalizableFormAndConverter._0091
        Case EnuCarrouselHorizontalDirection.RigthToLeft
          Return My.Resources.text.LocalizableFormAndConverter._0092
        Case Else
          Return My.Resources.text.LocalizableFormAndConverter._0093
      End Select
    End Function


  End Class

#End Region

#Region "Position verticale"

  ''' <summary>
  ''' Supplies localized captions for EnuCarrouselVerticalDirection.
  ''' </summary>
  Public Class TConvEnuCarrousel_VerticalDirection
    Inherits System.ComponentModel.EnumConverter

    Public Sub New()
      MyBase.New(GetType(EnuCarrouselVerticalDirection))
    End Sub


    Public Overrides Function ConvertTo( _
          ByVal context As System.ComponentModel.ITypeDescriptorContext, _
          ByVal culture As System.Globalization.CultureInfo, _
          ByVal value As Object,
          ByVal destinationType As Type) As Object

      ' This follows the horizontal converter's pattern: TopToBottom and BottomToTop get their own
      ' text, and anything else gets the shared _0093.
      Select Case CShort(value)
        Case EnuCarrouselVerticalDirection.TopToBottom
          Return My.Resources.text.LocalizableFormAndConverter._0126
        Case EnuCarrouselVerticalDirection.BottomToTop
          Return My.Resources.text.LocalizableFormAndConverter._0127
        Case Else
          Return My.Resources.text.LocalizableFormAndConverter._0093
      End Select
    End Function


  End Class

#End Region

#Region "TypeEffect"

  ''' <summary>
  ''' Supplies localized captions for EnuCarrouselTypeEffect; only Translucent and SlideMagicFade
  ''' get their own text.
  ''' </summary>
  Public Class TConvEnuCarrouselTypeEffect
    Inherits System.ComponentModel.EnumConverter

    Public Sub New()
      MyBase.New(GetType(EnuCarrouselTypeEffect))
    End Sub


    Public Overrides Function ConvertTo( _
          ByVal context As System.ComponentModel.ITypeDescriptorContext, _
          ByVal culture As System.Globalization.CultureInfo, _
          ByVal value As Object,
          ByVal destinationType As Type) As Object

      Select Case CShort(value)
        Case EnuCarrouselTypeEffect.Translucent
          Return My.Resources.text.LocalizableFormAndConverter._0123
        Case EnuCarrouselTypeEffect.SlideMagicFade
          Return My.Resources.text.LocalizableFormAndConverter._0125
        Case Else
          Return My.Resources.text.LocalizableFormAndConverter._0093
      End Select
    End Function


  End Class

#End Region

End Namespace
