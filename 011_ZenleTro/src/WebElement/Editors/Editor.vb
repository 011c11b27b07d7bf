Imports System.ComponentModel

Namespace WebElement.Editors
'''-----------------------------------------------------------------------------------------------------------------------
''' <summary>
'''   Namespace:  zenleTro.WebElement.Editors
''' 
'''   Class:  ITypeDescriptorContextImpl
''' 
'''   Implements a class which provides the 
'''   <see href="http://msdn.microsoft.com/en-us/library/system.componentmodel.itypedescriptorcontext(v=vs.110).aspx" target="_blank" alt="ITypeDescriptorContext @ MSDN">ITypeDescriptorContext</see> interface for the zenleTro.
''' </summary>
'''-----------------------------------------------------------------------------------------------------------------------
Friend Class ITypeDescriptorContextImpl
    Implements ITypeDescriptorContext

#Region "Constructor"

    ''' <summary>
    ''' The constructor with the property name and the element instance.
    ''' </summary>
    ''' <param name="element">The element instance as <see cref="Elements.ElementBase">ElementBase</see> as <see href="http://msdn.microsoft.com/en-us/library/4d9s7aey(v=vs.110).aspx" target="_blank" alt="Datatype ByVal @ MSDN">ByVal</see> input parameter.</param>
    ''' <param name="propertyName">The name of the property as <see href="http://msdn.microsoft.com/en-us/library/4d9s7aey(v=vs.110).aspx" target="_blank" alt="Datatype ByVal @ MSDN">ByVal</see> input parameter.</param>
    Public Sub New(ByVal propertyName As String, ByVal element As Elements.ElementBase)
        ' Neither argument is checked here. A missing element or a wrong name only shows up later,
        ' when PropertyDescriptor is read.
        Me._Element = element
        Me._PropertyName = propertyName
    End Sub

#End Region

#Region "Method"
    ''' <summary>
    ''' Returns the service object; no services are provided.
    ''' </summary>
    ''' <param name="serviceType">The serviceType as <see href="http://msdn.microsoft.com/en-us/library/system.type(v=vs.110).aspx" target="_blank" alt="Type object @ MSDN">Type object</see> as <see href="http://msdn.microsoft.com/en-us/library/4d9s7aey(v=vs.110).aspx" target="_blank" alt="Datatype ByVal @ MSDN">ByVal</see> input parameter.</param>
    ''' <returns>
    ''' Always Nothing.
    ''' </returns>
    Friend Function [GetService](ByVal serviceType As Type) As Object _
    Implements IServiceProvider.[GetService]
        ' Editors that ask for a service, such as IWindowsFormsEditorService for a drop-down or
        ' dialog, get Nothing and must fall back or skip that UI.
        Return Nothing
    End Function

    ''' <summary>
    ''' Called after the component has changed (<see href="http://msdn.microsoft.com/en-us/library/system.componentmodel.itypedescriptorcontext.oncomponentchanged(v=vs.110).aspx" target="_blank" alt="OnComponentChanged ITypeDescriptorContext @ MSDN">OnComponentChanged</see>); does nothing.
    ''' </summary>
    Friend Sub OnComponentChanged() _
    Implements ITypeDescriptorContext.OnComponentChanged
    End Sub

    ''' <summary>
    ''' Called before the component changes (<see href="http://msdn.microsoft.com/en-us/library/system.componentmodel.itypedescriptorcontext.oncomponentchanging(v=vs.110).aspx" target="_blank" alt="OnComponentChanging ITypeDescriptorContext @ MSDN">OnComponentChanging</see>).
    ''' </summary>
    ''' <returns>Always <b>False</b>.</returns>
    Friend Function [OnComponentChanging]() As Boolean _
    Implements ITypeDescriptorContext.OnComponentChanging
        ' False tells an editor that honours this call that the element may not be changed. Any
        ' write through this context is therefore refused by such editors.
        Return False
    End Function

#End Region

#Region "Properties"
    ''' <summary>
    ''' Gets the element instance.
    ''' </summary>
    ''' <value>The element instance as <see cref="Elements.ElementBase">ElementBase</see>.</value>
    Friend ReadOnly Property Instance As Object _
    Implements ITypeDescriptorContext.Instance
        Get
            ' This is the same element passed to the constructor, typed as Object. It is Nothing
            ' if the constructor was given Nothing.
            Return Me._Element
        End Get
    End Property

    ''' <summary>
    ''' Gets the <see href="http://msdn.microsoft.com/en-us/library/system.componentmodel.propertydescriptor(v=vs.110).aspx" target="_blank" alt="PropertyDescriptor @ MSDN">PropertyDescriptor</see> for the given property to edit, or a null reference (Nothing in Visual Basic) if the context does not have access to the property.
    ''' </summary>
    ''' <value>The PropertyDescriptor for the selected property, or a null reference (Nothing in Visual Basic) if the context does not have access to the property.</value>
    Friend ReadOnly Property PropertyDescriptor As PropertyDescriptor _
    Implements ITypeDescriptorContext.PropertyDescriptor
        Get
            ' The lookup runs on every read and is not cached, so it follows the element's current
            ' type description. Item(String) matches the name case-sensitively and returns Nothing
            ' when no property of that name exists, so callers must handle Nothing.
            Return TypeDescriptor.GetProperties(Me._Element).Item(Me._PropertyName)
        End Get
    End Property

    ''' <summary>
    ''' Gets the container representing this <see href="https://msdn.microsoft.com/de-de/library/system.componentmodel.itypedescriptorcontext(v=vs.110).aspx" target="_blank" alt="ITypeDescriptorContext @ MSDN">ITypeDescriptorContext</see>, or a null reference (Nothing in Visual Basic) if there is no logical container (a <see href="http://msdn.microsoft.com/en-us/library/system.componentmodel.container(v=vs.110).aspx" target="_blank" alt="Container @ MSDN">Container</see> for example).
    ''' </summary>
    ''' <value>The <see href="http://msdn.microsoft.com/en-us/library/system.componentmodel.icontainer.aspx" target="_blank" alt="IContainer @ MSDN">IContainer</see> or a null reference (Nothing in Visual Basic) if no container is available.</value>
    Friend ReadOnly Property Container As IContainer _
    Implements ITypeDescriptorContext.Container
        Get
            ' This class does not implement IContainer, so the cast yields Nothing unless a
            ' derived class adds that interface. Editors that walk the container therefore find
            ' none.
            Return TryCast(Me, IContainer)
        End Get
    End Property

#End Region

#Region "Members"

    ''' <summary>
    ''' The <see cref="Elements.ElementBase">element</see> instance.
    ''' </summary>
    Private _Element As Elements.ElementBase
    ''' <summary>
    ''' The name of the property as <see cref="String">string</see>.
    ''' </summary>
    Private _PropertyName As String

#End Region
End Class
End Namespace
