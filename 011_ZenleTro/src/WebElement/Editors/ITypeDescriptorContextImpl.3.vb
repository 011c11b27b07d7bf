' Supplies a minimal descriptor context that ties one element to one of its property names, so
' type converters or editors can be called outside a property grid. Instance returns the element
' and PropertyDescriptor looks up the named property. The service and change-notification members
' do nothing.
Option Explicit On 
Option Strict On
Imports System.ComponentModel

Namespace WebElement.Editors

    Class ITypeDescriptorContextImpl
        Implements ITypeDescriptorContext, IServiceProvider
        Public Sub New(ByVal propertyName As String, ByVal element As Elements.ElementBase)
            _Element = element
            _PropertyName = propertyName
        End Sub
        Private _Element As Elements.ElementBase
        Private _PropertyName As String
        Friend Sub OnComponentChanged() Implements ITypeDescriptorContext.OnComponentChanged
        End Sub

        Friend ReadOnly Property Container() As IContainer Implements ITypeDescriptorContext.Container
            Get
                ' Yields Nothing unless the runtime object also implements IContainer.
                Return TryCast(Me, IContainer)
            End Get
        End Property
        Friend Function OnComponentChanging() As Boolean Implements ITypeDescriptorContext.OnComponentChanging
            ' False tells callers the component may not be changed.
            Return False
        End Function
        Friend ReadOnly Property Instance() As Object Implements ITypeDescriptorContext.Instance
            Get
                Return _Element
            End Get
        End Property
        Friend ReadOnly Property PropertyDescriptor() As PropertyDescriptor Implements ITypeDescriptorContext.PropertyDescriptor
            Get
                ' Looked up by name on each read, and an unknown name gives Nothing.
                Return TypeDescriptor.GetProperties(_Element)(_PropertyName)
            End Get
        End Property
        Friend Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
            Return Nothing
        End Function
    End Class
End Namespace
