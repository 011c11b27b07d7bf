' Attribute placed on element properties to carry five on/off flags and an optional list of
' extensions. The constructor sets them all at once, and the Friend properties let code in the
' same assembly read and change them after the attribute is retrieved.
Namespace WebElement.Common.Attributes
    ''' <summary>
    ''' Permet de définir les parametres de la bibliotheque 
    ''' Utilise pour chaque Property de chaque WebEelement
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <System.AttributeUsage(System.AttributeTargets.Property, Inherited:=True)> _
Public Class ConfigBiblio
        Inherits System.Attribute

#Region "New"

        ''' <summary>
        ''' ExtensionFilter may be left out, which stores Nothing; an attribute usage can pass it as
        ''' an array of constant strings.
        ''' </summary>
        Public Sub New(ByVal ActiveImage As Boolean, ByVal ActiveFlash As Boolean, ByVal ActiveVideo As Boolean, ByVal ActiveAudio As Boolean, ByVal ActiveOther As Boolean, Optional ByVal ExtensionFilter() As String = Nothing)
            _ActiveImage = ActiveImage
            _ActiveFlash = ActiveFlash
            _ActiveVideo = ActiveVideo
            _ActiveAudio = ActiveAudio
            _ActiveOther = ActiveOther
            ' The array reference is stored as given, not copied.
            _ExtensionFilter = ExtensionFilter
        End Sub

#End Region

#Region "Private Parameters"

#End Region

#Region "Public Parameters"

        Private _ActiveImage As Boolean
        Private _ActiveFlash As Boolean
        Private _ActiveVideo As Boolean
        Private _ActiveAudio As Boolean
        Private _ActiveOther As Boolean
        Private _ExtensionFilter() As String

        ''' <summary>
        ''' Friend properties cannot be named in an attribute usage, so there the constructor is the
        ''' only way to set these values.
        ''' </summary>
        Friend Property ActiveAudio() As Boolean
            Get
                Return _ActiveAudio
            End Get
            Set(ByVal value As Boolean)
                _ActiveAudio = value
            End Set
        End Property

        Friend Property ActiveFlash() As Boolean
            Get
                Return _ActiveFlash
            End Get
            Set(ByVal value As Boolean)
                _ActiveFlash = value
            End Set
        End Property

        Friend Property ActiveImage() As Boolean
            Get
                Return _ActiveImage
            End Get
            Set(ByVal value As Boolean)
                _ActiveImage = value
            End Set
        End Property

        Friend Property ActiveOther() As Boolean
            Get
                Return _ActiveOther
            End Get
            Set(ByVal value As Boolean)
                _ActiveOther = value
            End Set
        End Property

        Friend Property ActiveVideo() As Boolean
            Get
                Return _ActiveVideo
            End Get
            Set(ByVal value As Boolean)
                _ActiveVideo = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the stored array itself, so changing its elements changes the filter seen by
        ''' every later reader of this attribute instance.
        ''' </summary>
        Friend Property ExtensionFilter() As String()
            Get
                Return _ExtensionFilter
            End Get
            Set(ByVal value As String())
                _ExtensionFilter = value
            End Set
        End Property

#End Region

    End Class

End Namespace
