' Attribute for element properties that carries a filter string, whether that filter is allowed or
' not, and a unique-ID flag, all set by the constructor.
Namespace WebElement.Common.Attributes
    <System.AttributeUsage(System.AttributeTargets.Property, Inherited:=True)> _
    Public Class ConfigSelectIDElement
        Inherits System.Attribute

        ''' <summary>
        ''' The enum is stored as Short, and notAllowed is 0, so an unset TypeFilter reads as
        ''' notAllowed.
        ''' </summary>
        Public Enum TypeFilterAuthorized As Short
            allowed = 1
            notAllowed = 0
        End Enum

#Region "New"

        Public Sub New(ByVal Filter As String, ByVal TypeSelectIDElement As TypeFilterAuthorized, ByVal IsUniqueID As Boolean)
            _Filter = Filter
            ' The constructor's TypeSelectIDElement argument becomes TypeFilter.
            _TypeFilter = TypeSelectIDElement
            _IsUniqueID = IsUniqueID
        End Sub

#End Region

#Region "Private Parameters"

#End Region

#Region "Public Parameters"

        Private _Filter As String
        Private _TypeFilter As TypeFilterAuthorized
        Private _IsUniqueID As Boolean

        ''' <summary>
        ''' These properties are Public and settable, so an attribute usage can also assign them by
        ''' name after the constructor arguments.
        ''' </summary>
        Public Property Filter() As String
            Get
                Return _Filter
            End Get
            Set(ByVal value As String)
                _Filter = value
            End Set
        End Property

        Public Property TypeFilter() As TypeFilterAuthorized
            Get
                Return _TypeFilter
            End Get
            Set(ByVal value As TypeFilterAuthorized)
                _TypeFilter = value
            End Set
        End Property

        Public Property IsUniqueID() As Boolean
            Get
                Return _IsUniqueID
            End Get
            Set(ByVal value As Boolean)
                _IsUniqueID = value
            End Set
        End Property

#End Region
    End Class

End Namespace
