Namespace WebElement.Common.Attributes

    ''' <summary>
    ''' Placed on an element property: the property grid (Controls.CtlProperty) shows the row only
    ''' while the property OtherPropertyName of every selected element equals Value.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, Inherited:=True)>
    Public Class ConditionalVisibility
        Inherits System.Attribute

        Sub New(otherPropertyName As String, value As Object)
            _OtherPropertyName = otherPropertyName
            _Value = value
        End Sub

        Private _OtherPropertyName As String
        Public ReadOnly Property OtherPropertyName As String
            Get
                Return _OtherPropertyName
            End Get
        End Property

        Private _Value As Object
        Public ReadOnly Property Value As Object
            Get
                Return _Value
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A second condition on the same property; both must hold for the row to show.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, Inherited:=True)>
    Public Class ConditionalVisibility2
        Inherits ConditionalVisibility

        Sub New(otherPropertyName As String, value As Object)
            MyBase.New(otherPropertyName, value)
        End Sub
    End Class

End Namespace
