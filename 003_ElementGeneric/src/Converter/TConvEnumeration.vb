' Shows enum properties in a property grid with localized text: the standard values come from the
' edited property's own enum type, and each value is displayed as a string looked up in the "Enum"
' resources.
Imports System.ComponentModel

Namespace Converter
Public Class TConvEnumeration
    Inherits EnumConverter

    Public Sub New()
        MyBase.New(GetType([Enum]))
    End Sub

    Public Overloads Overrides Function GetStandardValues(context As ComponentModel.ITypeDescriptorContext) As StandardValuesCollection
        Return New StandardValuesCollection([Enum].GetValues(context.PropertyDescriptor.PropertyType))
    End Function

    'Cette fonction donne un texte personnalisé pour le const, cette valeur est ensuite convertie en Const 
    Public Overloads Overrides Function ConvertTo(context As System.ComponentModel.ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As System.Type) As Object

        Dim enumName As String
        ' Instances whose direct base class is GElement share the Main prefix, and other instances
        ' use their class name. E.g. property Kind with value Big on class Foo gives the key
        ' Enum_Foo_Kind_Big.
        If context.Instance.GetType.BaseType Is GetType(GElement) Then
            enumName = "Main"
        Else
            enumName = context.Instance.GetType.Name
        End If

        Dim key As String
        key = "Enum_" & enumName & "_" & context.PropertyDescriptor.Name & "_" & value.ToString()
        Dim result As String = ResX.AttTools.GetValue(ResX.AttTools.InitResManagerByAssembly(context.Instance.GetType.AssemblyQualifiedName, "Enum"), key)

        ' A missing or empty resource falls back to the enum value's own name.
        If Not String.IsNullOrEmpty(result) Then
            Return result
        Else
            Return value.ToString
        End If

    End Function

End Class
End Namespace
