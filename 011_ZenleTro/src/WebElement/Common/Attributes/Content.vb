' Defines two attributes that attach media-library settings to properties. ConfigSelectIDElement
' holds a filter string, an allowed/not-allowed mode and a uniqueness flag. ConfigBiblio switches
' five media categories on or off and can carry an extension list. Both only store what their
' constructors receive; there is no logic here, so how the values are applied depends on whatever
' code reads these attributes through reflection. Inherited:=True means a lookup that asks for
' inherited attributes also finds them on overriding properties.
Namespace WebElement.Common.Attributes
    ''' <summary>
    ''' Attribut filter un media depuis la biblio.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, Inherited:=True)>
    Public Class ConfigSelectIDElement
        Inherits System.Attribute

        ''' <summary>
        ''' Backed by Short, with notAllowed as 0, so notAllowed is also the default value of the
        ''' type.
        ''' </summary>
        Public Enum TypeFilterAuthorized As Short
            allowed = 1
            notAllowed = 0
        End Enum

        Private _Filter As String
        Private _TypeFilter As TypeFilterAuthorized
        Private _IsUniqueID As Boolean

        Public Property Filter As String
            Get
                Return _Filter
            End Get
            Set(value As String)
                _Filter = value
            End Set
        End Property

        Public Property TypeFilter As TypeFilterAuthorized
            Get
                Return _TypeFilter
            End Get
            Set(value As TypeFilterAuthorized)
                _TypeFilter = value
            End Set
        End Property

        Public Property IsUniqueID As Boolean
            Get
                Return _IsUniqueID
            End Get
            Set(value As Boolean)
                _IsUniqueID = value
            End Set
        End Property


        ''' <summary>
        ''' There is no parameterless constructor, so every use of the attribute must give all three
        ''' values in order; the second argument is stored as TypeFilter.
        ''' </summary>
        Public Sub New(filter As String, typeSelectIDElement As TypeFilterAuthorized, isUniqueID As Boolean)
            _Filter = filter
            _TypeFilter = typeSelectIDElement
            _IsUniqueID = isUniqueID
        End Sub
    End Class

    ''' <summary>
    ''' Active/désactive les types de média dans la biblio
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, Inherited:=True)>
    Public Class ConfigBiblio
        Inherits System.Attribute

        Private _ActiveImage As Boolean
        Private _ActiveFlash As Boolean
        Private _ActiveVideo As Boolean
        Private _ActiveAudio As Boolean
        Private _ActiveOther As Boolean
        ''' <summary>
        ''' Nothing means no extension list was supplied, which is what the five-argument
        ''' constructor leaves, so readers must check for Nothing before using it.
        ''' </summary>
        Private _ExtensionFilter As String()

        ''' <summary>
        ''' Builds the settings without an extension list; use the six-argument overload to supply
        ''' one.
        ''' </summary>
        Public Sub New(activeImage As Boolean, activeFlash As Boolean, activeVideo As Boolean, activeAudio As Boolean, activeOther As Boolean)
            _ActiveImage = activeImage
            _ActiveFlash = activeFlash
            _ActiveVideo = activeVideo
            _ActiveAudio = activeAudio
            _ActiveOther = activeOther
            _ExtensionFilter = Nothing
        End Sub

        Public Sub New(activeImage As Boolean, activeFlash As Boolean, activeVideo As Boolean, activeAudio As Boolean, activeOther As Boolean, extensionFilter As String())
            _ActiveImage = activeImage
            _ActiveFlash = activeFlash
            _ActiveVideo = activeVideo
            _ActiveAudio = activeAudio
            _ActiveOther = activeOther
            ' The array reference is kept as passed, with no copy, so later changes to that array
            ' show through ExtensionFilter.
            _ExtensionFilter = extensionFilter
        End Sub

        ''' <summary>
        ''' These properties are Friend, unlike those of ConfigSelectIDElement, so only code in this
        ''' assembly can read or change the values after construction.
        ''' </summary>
        Friend Property ActiveImage As Boolean
            Get
                Return _ActiveImage
            End Get
            Set(value As Boolean)
                _ActiveImage = value
            End Set
        End Property

        Friend Property ActiveFlash As Boolean
            Get
                Return _ActiveFlash
            End Get
            Set(value As Boolean)
                _ActiveFlash = value
            End Set
        End Property

        Friend Property ActiveVideo As Boolean
            Get
                Return _ActiveVideo
            End Get
            Set(value As Boolean)
                _ActiveVideo = value
            End Set
        End Property

        Friend Property ActiveAudio As Boolean
            Get
                Return _ActiveAudio
            End Get
            Set(value As Boolean)
                _ActiveAudio = value
            End Set
        End Property

        Friend Property ActiveOther As Boolean
            Get
                Return _ActiveOther
            End Get
            Set(value As Boolean)
                _ActiveOther = value
            End Set
        End Property

        Friend Property ExtensionFilter As String()
            Get
                Return _ExtensionFilter
            End Get
            Set(value As String())
                _ExtensionFilter = value
            End Set
        End Property
    End Class


End Namespace
