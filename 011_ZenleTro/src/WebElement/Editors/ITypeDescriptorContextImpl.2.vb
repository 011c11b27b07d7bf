' Supplies the ITypeDescriptorContext that type converters and editors receive for one property of
' one ElementBase. Instance is the element, and PropertyDescriptor is looked up by name on each
' access. Change notifications do nothing, and no services are offered.
Imports System.ComponentModel
Imports zenleTro.WebElement.Elements

Namespace WebElement.Editors
Class ITypeDescriptorContextImpl
    Implements ITypeDescriptorContext

    Private ReadOnly _Element As ElementBase
    Private ReadOnly _PropertyName As String

    Public Sub New(ByVal propertyName As String, ByVal element As ElementBase)

        _Element = element
        _PropertyName = propertyName
    End Sub

    Friend Sub OnComponentChanged() Implements ITypeDescriptorContext.OnComponentChanged
    End Sub

    Friend ReadOnly Property Container As System.ComponentModel.IContainer Implements System.ComponentModel.ITypeDescriptorContext.Container
        Get
            ' Nothing unless the object also implements IContainer, which this class does not.
            Return TryCast(Me, IContainer)
        End Get
    End Property

    Friend Function OnComponentChanging() As Boolean Implements ITypeDescriptorContext.OnComponentChanging
        ' Returning False tells the caller the change may not proceed.
        Return False
    End Function

    Friend ReadOnly Property Instance As Object Implements System.ComponentModel.ITypeDescriptorContext.Instance
        Get
            Return Me._Element
        End Get
    End Property


    Friend ReadOnly Property PropertyDescriptor As System.ComponentModel.PropertyDescriptor Implements System.ComponentModel.ITypeDescriptorContext.PropertyDescriptor
        Get
            Dim _PropertyDescriptorCollection As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me._Element)
            ' The collection indexer gives Nothing when the element has no property of that name.
            Return _PropertyDescriptorCollection(Me._PropertyName)
        End Get
    End Property

    Friend Function GetService(ByVal serviceType As System.Type) As Object Implements System.IServiceProvider.GetService
        Return Nothing
    End Function

End Class

End Namespace
