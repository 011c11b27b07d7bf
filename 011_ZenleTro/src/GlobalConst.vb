Imports System.ComponentModel
Imports DevExpress.Skins
Imports DevExpress.UserSkins

Public Module GlobalConst
	Public Const [DEFAULT] As String = "DEFAULT"
	Public Const IgnoreCase As StringComparison = StringComparison.OrdinalIgnoreCase

	Public Function GetApplicationConfigCulture() As String
		' The application config is loaded on first use.
		If Tools.Common.ApplicationConfig Is Nothing Then OEApplication.LoadApplicationConfig()
		Return Tools.Common.ApplicationConfig.Culture
	End Function

	Public Sub DisposeObj(obj As IDisposable)
		If obj Is Nothing Then Return
		obj.Dispose()
	End Sub

	Public Sub DisposeList(list As IList)
		If list Is Nothing Then Return
		' Each item must be non-null and implement IDisposable; the list is cleared only after all
		' are disposed.
		For Each obj As IDisposable In list
			obj.Dispose()
		Next obj
		list.Clear()
	End Sub

	''' <summary> Fonction qui s'assure que toute les valeurs d'un objet soient gérés par le gestionnaire de mémoire</summary>
	Friend Sub DestroyLocalRefs(obj As Object)
		' GetFields leaves out private fields of base classes, and value-type fields are never
		' Nothing, so both are left as they are. The fields of the WinForms classes are left too: Mono
		' declares them internal, not private, and a closing form still reads them after Disposed.
		For Each prop As Reflection.FieldInfo In obj.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
			If prop.DeclaringType.Assembly IsNot GetType(Form).Assembly AndAlso prop.GetValue(obj) IsNot Nothing Then prop.SetValue(obj, Nothing)
		Next
	End Sub

	Public Class SkinRegistration
		Inherits Component

		Public Sub New()
			' Registers the ZendeNix skins with DevExpress when this component is created.
			SkinManager.Default.RegisterAssembly(GetType(ZendeNix).Assembly)
		End Sub
	End Class
End Module
