Namespace WebElement.Editors.Converter

	''' <summary>
	''' Shows the display name of a Page.EnuServerSiteScripting value.
	''' </summary>
	Public Class TConvServerSiteScripting : Inherits ComponentModel.EnumConverter

#Region "New"

		Public Sub New()
			MyBase.New(GetType(Page.EnuServerSiteScripting))
		End Sub

#End Region

		''' <summary>
		''' Permet de convertir une valeur <see cref="Page.EnuServerSiteScripting" /> en un 
		''' <see cref="System.String" />.
		''' </summary>
		''' <param name="context">Information de contexte sur la conversion.</param>
		''' <param name="culture">La culture utilisée lors de la conversion</param>
		''' <param name="value">L'objet à convertir en <see cref="System.String" />.</param>
		''' <param name="destinationType">Le type à convertir.</param>
		''' <returns>Le nom du langage de script serveur.</returns>
		Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

			' The value is read as a Short: only 1, 2 and 3 have names. Anything else, including 0
			' and Nothing, gives Aucun. A string is returned whatever destinationType asks for.
			Select Case CShort(value)

					'PHP Hypertext Preprocessor
				Case 1 : Return "PHP Hypertext Preprocessor"

					'Active Server Page
				Case 2 : Return "ASP Active Server Page"

					'ASP.NET
				Case 3 : Return "ASP.NET"

					'Aucun
				Case Else : Return "Aucun"

			End Select

		End Function

	End Class

End Namespace
