' Declares a property attribute that holds a single compatibility flag, fixed by its constructor.
Namespace WebElement.Common.Attributes

    <AttributeUsage(AttributeTargets.Property, Inherited:=True)>
    Public Class MediaCompatibility
        Inherits System.Attribute

        Private _Compatibility As Boolean

        Sub New(compatibility As Boolean)
            _Compatibility = compatibility
        End Sub

        ''' <summary>
        ''' Read-only, so the value given at construction cannot be changed afterwards.
        ''' </summary>
        Public ReadOnly Property Compatibility As Boolean
            Get
                Return _Compatibility
            End Get
        End Property
    End Class

End Namespace
