Imports System.ComponentModel
Imports System.Globalization

Public Class TConvVersion
	Inherits StringConverter

	Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As CultureInfo, value As Object, destinationType As Type) As Object
		Return MyBase.ConvertTo(context, culture, value, destinationType)
	End Function

	''' <summary>
	''' Text that Version cannot parse keeps the property's current value, e.g. "1.2.3" parses
	''' but "abc" does not.
	''' </summary>
	Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As CultureInfo, value As Object) As Object
		Try
			Return New Version(CStr(value))
		Catch ex As Exception
			' Needs a context with a PropertyDescriptor and Instance.
			Return context.PropertyDescriptor.GetValue(context.Instance)
		End Try

	End Function

End Class
