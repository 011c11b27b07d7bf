' Five EnumConverter subclasses give display texts to the WEFlash enums EnuFlashAlign,
' EnuFlashQuality, EnuFlashScale, EnuFlashSalign and EnuFlashWmode. Each constructor registers its
' enum with EnumConverter, which keeps listing and parsing the members. Each ConvertTo reads the
' value as a number through CShort and maps it to a resource text. Unlike the carrousel
' converters, a value without a Case returns an empty string, so it appears with no caption.
' Culture and destination type are not consulted.
Option Strict On

Imports Microsoft.VisualBasic
Imports WebElement.Elements.Media

Namespace Elements.Media.Editors.Converter


#Region "Align"
  Public Class TConvEnuFlashAlign
    Inherits System.ComponentModel.EnumConverter

    ''' <summary>
    ''' Binding to WEFlash.EnuFlashAlign lets the inherited EnumConverter list and parse its
    ''' members; only the shown text is replaced.
    ''' </summary>
    Public Sub New()
      MyBase.New(GetType(WEFlash.EnuFlashAlign))
    End Sub

    Public Overrides Function ConvertTo( _
          ByVal context As System.ComponentModel.ITypeDescriptorContext, _
          ByVal culture As System.Globalization.CultureInfo, _
          ByVal value As Object,
          ByVal destinationType As Type) As Object

      ' For example, a value equal to absmiddle gives _0042. Nothing converts to 0 and picks
      ' whichever listed member has that number, if any.
      Select Case CShort(value)
        Case WEFlash.EnuFlashAlign._default
          Return My.Resources.text.LocalizableFormAndConverter._0015
        Case WEFlash.EnuFlashAlign.absbottom
          Return My.Resources.text.LocalizableFormAndConverter._0041
        Case WEFlash.EnuFlashAlign.absmiddle
          Return My.Resources.text.LocalizableFormAndConverter._0042
        Case WEFlash.EnuFlashAlign.baseline
          Return My.Resources.text.LocalizableFormAndConverter._0043
        ' Any number not listed above, such as a value cast from an undefined integer, returns an
        ' empty caption.
        Case Else
          Return ""
      End Select


    End Function

  End Class
#End Region

#Region "Quality"
  Public Class TConvEnuFlashQuality
    Inherits System.ComponentModel.EnumConverter

    Public Sub New()
      MyBase.New(GetType(WEFlash.EnuFlashQuality))
    End Sub

    Public Overrides Function ConvertTo( _
          ByVal context As System.ComponentModel.ITypeDescriptorContext, _
          ByVal culture As System.Globalization.CultureInfo, _
          ByVal value As Object,
          ByVal destinationType As Type) As Object

      ' Each of the six quality members listed here gets its own resource, _0044 through _0049.
      Select Case CShort(value)
        Case WEFlash.EnuFlashQuality.autohigh
          Return My.Resources.text.LocalizableFormAndConverter._0044
        Case WEFlash.EnuFlashQuality.autolow
          Return My.Resources.text.LocalizableFormAndConverter._0045
        Case WEFlash.EnuFlashQuality.best
          Return My.Resources.text.LocalizableFormAndConverter._0046
        Case WEFlash.EnuFlashQuality.high
          Return My.Resources.text.LocalizableFormAndConverter._0047
        Case WEFlash.EnuFlashQuality.low
          Return My.Resources.text.LocalizableFormAndConverter._0048
        Case WEFlash.EnuFlashQuality.medium
          Return My.Resources.text.LocalizableFormAndConverter._0049
        Case Else
          Return ""
      End Select


    End Function

  End Class
#End Region

#Region "Scale"

  Public Class TConvEnuFlashScale
    Inherits System.ComponentModel.EnumConverter

    Public Sub New()
      MyBase.New(GetType(WEFlash.EnuFlashScale))
    End Sub

    Public Overrides Function ConvertTo( _
          ByVal context As System.ComponentModel.ITypeDescriptorContext, _
          ByVal culture As System.Globalization.CultureInfo, _
          ByVal value As Object,
          ByVal destinationType As Type) As Object

      ' Here _default maps to _0093, the text the carrousel converters use as their fallback,
      ' while the Align and Salign converters give their _default _0015.
      Select Case CShort(value)
        Case WEFlash.EnuFlashScale._default
          Return My.Resources.text.LocalizableFormAndConverter._0093
        Case WEFlash.EnuFlashScale.exactfit
          Return My.Resources.text.LocalizableFormAndConverter._0053
        Case WEFlash.EnuFlashScale.noborder
          Return My.Resources.text.LocalizableFormAndConverter._0054

        ' String.Empty and "" are the same value, so this behaves like the other Flash converters'
        ' fallback.
        Case Else
          Return String.Empty
      End Select


    End Function

  End Class


#End Region

#Region "Salign"

    Public Class TConvEnuFlashSalign
      Inherits System.ComponentModel.EnumConverter

      Public Sub New()
        MyBase.New(GetType(WEFlash.EnuFlashSalign))
      End Sub

      Public Overrides Function ConvertTo( _
            ByVal context As System.ComponentModel.ITypeDescriptorContext, _
            ByVal culture As System.Globalization.CultureInfo, _
            ByVal value As Object,
            ByVal destinationType As Type) As Object

        ' tl and tr get _0050 and _0051, and any number not listed falls through to an empty
        ' caption.
        Select Case CShort(value)
          Case WEFlash.EnuFlashSalign._default
            Return My.Resources.text.LocalizableFormAndConverter._0015
          Case WEFlash.EnuFlashSalign.l
            Return My.Resources.text.LocalizableFormAndConverter._0041
          Case WEFlash.EnuFlashSalign.r
            Return My.Resources.text.LocalizableFormAndConverter._0042
          Case WEFlash.EnuFlashSalign.t
            Return My.Resources.text.LocalizableFormAndConverter._0043
          Case WEFlash.EnuFlashSalign.tl
            Return My.Resources.text.LocalizableFormAndConverter._0050
          Case WEFlash.EnuFlashSalign.tr
            Return My.Resources.text.LocalizableFormAndConverter._0051

          Case Else
            Return ""
        End Select


      End Function

    End Class


#End Region

#Region "Wmode"

  Public Class TConvEnuFlashWmode
    Inherits System.ComponentModel.EnumConverter

    Public Sub New()
      MyBase.New(GetType(WEFlash.EnuFlashWmode))
    End Sub

    Public Overrides Function ConvertTo( _
          ByVal context As System.ComponentModel.ITypeDescriptorContext, _
          ByVal culture As System.Globalization.CultureInfo, _
          ByVal value As Object,
          ByVal destinationType As Type) As Object

      Select Case CShort(value)
        Case WEFlash.EnuFlashWmode.opaque
          Return My.Resources.text.LocalizableFormAndConverter._0055
        Case WEFlash.EnuFlashWmode.transparent
          Return My.Resources.text.LocalizableFormAndConverter._0056
        Case WEFlash.EnuFlashWmode.window
          Return My.Resources.text.LocalizableFormAndConverter._0057
        ' An unmatched value returns an empty string, as in the other Flash converters.
        Case Else
          Return ""
      End Select


    End Function

  End Class
#End Region

End Namespace
