Namespace WebElement.Common.Attributes
    ''' <summary>
    ''' Marks a field of a generic element (built by ElementEditor) whose value is created when the
    ''' element opens and the field is still empty; Params are the arguments of that default value
    ''' (ElementGeneric.DefaultValues.Build reads them).
    ''' </summary>
    <System.AttributeUsage(System.AttributeTargets.Field Or System.AttributeTargets.Property, Inherited:=True)>
    Public Class MakeDefaultValue
        Inherits System.Attribute

        Private ReadOnly _Params As Object()

        Public Sub New(ParamArray params As Object())
            _Params = params
        End Sub

        Public ReadOnly Property Params As Object()
            Get
                Return _Params
            End Get
        End Property
    End Class
End Namespace
