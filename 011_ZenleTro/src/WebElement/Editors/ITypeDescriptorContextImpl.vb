' Supplies a minimal ITypeDescriptorContext that ties a type editor or converter to one element
' and one property name. Instance returns the element and PropertyDescriptor looks the property up
' by name, while Container, services and change notifications provide nothing.
Namespace WebElement.Editors
    Class ITypeDescriptorContextImpl
        Implements ComponentModel.ITypeDescriptorContext

        Sub New(ByVal propertyName As String, ByVal element As Elements.ElementBase)
            _Element = element
            _PropertyName = propertyName
        End Sub

        Private _Element As WebElement.Elements.ElementBase
        Private _PropertyName As String


        Friend Sub OnComponentChanged() Implements System.ComponentModel.ITypeDescriptorContext.OnComponentChanged
        End Sub

        Friend ReadOnly Property Container() As ComponentModel.IContainer Implements System.ComponentModel.ITypeDescriptorContext.Container
            Get
                ' The class implements no IContainer, so this yields Nothing unless a derived type
                ' adds that interface.
                Return TryCast(Me, ComponentModel.IContainer)
            End Get
        End Property

        Friend Function OnComponentChanging() As Boolean Implements System.ComponentModel.ITypeDescriptorContext.OnComponentChanging
            ' Returning False reports to the caller that the component cannot be changed.
            Return False
        End Function

        Friend ReadOnly Property Instance() As Object Implements System.ComponentModel.ITypeDescriptorContext.Instance
            Get
                Return _Element
            End Get
        End Property

        Friend ReadOnly Property PropertyDescriptor() As System.ComponentModel.PropertyDescriptor Implements System.ComponentModel.ITypeDescriptorContext.PropertyDescriptor
            Get
                ' The lookup runs on every read and yields Nothing when the element has no
                ' property with that name.
                Return System.ComponentModel.TypeDescriptor.GetProperties(_Element)(_PropertyName)
            End Get
        End Property

        Friend Function GetService(ByVal serviceType As System.Type) As Object Implements System.IServiceProvider.GetService
            Return Nothing
        End Function

    End Class

End Namespace
