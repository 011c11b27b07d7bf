' An attribute for properties that carries a filter string, whether that filter lists allowed or
' disallowed entries, and an IsUniqueID flag.
Namespace WebElement.Editors.Control

    <AttributeUsage(AttributeTargets.Property, Inherited:=True)>
    Public Class ConfigSelectIDElement
        Inherits Attribute

        Public Property Filter As String
        Public Property TypeFilter As TypeFilterAuthorized
        Public Property IsUniqueID As Boolean

        Public Enum TypeFilterAuthorized As Short
            ''' <summary>
            ''' notAllowed is 0, so it is the enum's default value.
            ''' </summary>
            allowed = 1
            notAllowed = 0
        End Enum

        Public Sub New(filter As String, typeSelectIDElement As TypeFilterAuthorized, isUniqueID As Boolean)
            Me.Filter = filter
            Me.TypeFilter = typeSelectIDElement
            Me.IsUniqueID = isUniqueID
        End Sub


    End Class

End Namespace
