' Supplies a type-descriptor context that pairs one ElementBase instance with the name of one of
' its properties, so editors and converters that take a context can reach that element and the
' property's descriptor. The descriptor is looked up by name on every read and not cached.
' Services, the container and change notifications all do nothing.
Imports System
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors
Imports ZenleTro.WebElement.Elements
Imports System.Windows.Forms.Design


Namespace WebElement.Editors
    Class ITypeDescriptorContextImpl
        Implements System.ComponentModel.ITypeDescriptorContext

        Private _Element As ZenleTro.WebElement.Elements.ElementBase
        Private _PropertyName As String

        ''' <summary>
        ''' Neither argument is checked here.
        ''' </summary>
        Sub New(ByVal PropertyName As String, ByVal Element As ZenleTro.WebElement.Elements.ElementBase)
            _Element = Element
            _PropertyName = PropertyName
        End Sub

        Friend Sub OnComponentChanged() Implements System.ComponentModel.ITypeDescriptorContext.OnComponentChanged
            ' не нужно
        End Sub

        Friend ReadOnly Property Container() As System.ComponentModel.IContainer Implements System.ComponentModel.ITypeDescriptorContext.Container
            Get
                ' This class does not implement IContainer, so the cast yields Nothing unless a
                ' derived class adds it.
                Return TryCast(Me, System.ComponentModel.IContainer)
            End Get
        End Property

        Friend Function OnComponentChanging() As Boolean Implements System.ComponentModel.ITypeDescriptorContext.OnComponentChanging
            ' By the interface contract, False tells callers the component cannot be changed.
            Return False
        End Function

        Friend ReadOnly Property Instance() As Object Implements System.ComponentModel.ITypeDescriptorContext.Instance
            Get
                Return _Element
            End Get
        End Property

        Friend ReadOnly Property PropertyDescriptor() As System.ComponentModel.PropertyDescriptor Implements System.ComponentModel.ITypeDescriptorContext.PropertyDescriptor
            Get
                ' If the element has no property with that name, the collection's name indexer
                ' returns Nothing.
                Return TypeDescriptor.GetProperties(_Element)(_PropertyName)
            End Get
        End Property

        Friend Function GetService(ByVal serviceType As System.Type) As Object Implements System.IServiceProvider.GetService
            ' Every service request gets Nothing, so callers must work without any service from
            ' this context.
            Return Nothing
        End Function
    End Class
End Namespace
