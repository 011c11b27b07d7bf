' Type converter that makes the property panel show the fixed text "(HTML)" for any value,
' whatever the culture or the requested destination type.
Option Strict On

Imports Microsoft.VisualBasic

Namespace Elements.Media.Editors.Converter

  Public Class TConvCodeVideoNoPlugin
    Inherits System.ComponentModel.TypeConverter

    Dim _BaseValue As Object

    ''' <summary>
    ''' Typed-back text is not parsed; the stored _BaseValue is returned instead.
    ''' </summary>
    Public Overrides Function ConvertFrom( _
        ByVal context As System.ComponentModel.ITypeDescriptorContext, _
        ByVal culture As System.Globalization.CultureInfo, _
        ByVal value As Object) As Object

      Return _BaseValue

    End Function

    Public Overrides Function ConvertTo( _
          ByVal context As System.ComponentModel.ITypeDescriptorContext, _
          ByVal culture As System.Globalization.CultureInfo, _
          ByVal value As Object,
          ByVal destinationType As Type) As Object

      Return "(HTML)"


    End Function


  End Class
End Namespace
