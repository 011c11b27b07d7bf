Namespace WebElement.Common.Attributes
    ''' <summary>
    ''' Mode de mise à jour de la page
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <System.AttributeUsage(System.AttributeTargets.Property, Inherited:=True)> _
Public Class PageUpdateMode
        Inherits System.Attribute

#Region "New"

        ''' <summary>
        ''' The mode can only be given here when the attribute is declared. The Friend setter is
        ''' reachable only inside this assembly.
        ''' </summary>
        Public Sub New(ByVal UpdateMode As EnuUpdateMode)
            _UpdateMode = UpdateMode
        End Sub

#End Region

#Region "Private Parameters"

#End Region

#Region "Public Parameters"

        ''' <summary> Mode de mise a jour de la page
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EnuUpdateMode As Short
            Element = 0 'Reaffiche uniquement
            Page = 1 'Reaffiche la page
            ElementWithCss = 2 'Reaffiche la page avec generation du css
            OnlyCss = 3 ' Generer uniquement le css
            ''' <summary>
            ''' Like the others, this is an ordinal value, not a flag. ElementWithCss (2) is not
            ''' Element combined with OnlyCss, and None is last at 4.
            ''' </summary>
            None = 4
        End Enum

        Private _UpdateMode As EnuUpdateMode

        Friend Property UpdateMode() As EnuUpdateMode
            Get
                Return _UpdateMode
            End Get
            Set(ByVal value As EnuUpdateMode)
                _UpdateMode = value
            End Set
        End Property


#End Region
    End Class

End Namespace
