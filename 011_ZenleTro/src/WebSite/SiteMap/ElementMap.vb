' Holds one element with its parent element and the identifiers of a template zone and a state
' zone. All four values are set together, by the full constructor or later by SetElement. The zone
' ID properties turn a Nothing value into String.Empty when read, so callers never receive Nothing
' from them.
Imports zenleTro.WebElement.Elements

Namespace WebSite.SiteMap

    '--------------------------------------------------------------------------------
    'Classe liant un element à son parent et dans une zone
    '--------------------------------------------------------------------------------
    Friend NotInheritable Class ElementMap

        Private _UpdateElementBase As ElementBase
        Private _UpdateElementBasePere As ElementBase
        Private _TemplateZoneID As String
        Private _StateZoneID As String


        Public ReadOnly Property UpdateElementBase() As ElementBase
            Get
                Return _UpdateElementBase
            End Get
        End Property

        Public ReadOnly Property UpdateElementBasePere() As ElementBase
            Get
                Return _UpdateElementBasePere
            End Get
        End Property

        Public ReadOnly Property TemplateZoneID As String
            Get
                ' Writes String.Empty back into the field, so after the first read the field no
                ' longer holds Nothing.
                If _TemplateZoneID Is Nothing Then _TemplateZoneID = String.Empty
                Return _TemplateZoneID
            End Get
        End Property

        Public ReadOnly Property StateZoneID As String
            Get
                If _StateZoneID Is Nothing Then _StateZoneID = String.Empty
                Return _StateZoneID
            End Get
        End Property

        Public Sub New(ByVal updateElementBase As ElementBase, Optional ByVal updateElementBasePere As ElementBase = Nothing, Optional ByVal templateZoneID As String = Nothing, Optional ByVal stateZoneID As String = Nothing)
            _UpdateElementBase = updateElementBase
            _UpdateElementBasePere = updateElementBasePere
            _TemplateZoneID = templateZoneID
            _StateZoneID = stateZoneID
        End Sub

        ''' <summary>
        ''' Leaves all four fields Nothing; call SetElement before reading UpdateElementBase or
        ''' UpdateElementBasePere.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Replaces all four values on every call. Passing only updateElementBase clears any parent
        ''' and zone IDs set before.
        ''' </summary>
        Public Sub SetElement(ByVal updateElementBase As ElementBase, Optional ByVal updateElementBasePere As ElementBase = Nothing, Optional ByVal templateZoneID As String = Nothing, Optional ByVal stateZoneID As String = Nothing)
            _UpdateElementBase = updateElementBase
            _UpdateElementBasePere = updateElementBasePere
            _TemplateZoneID = templateZoneID
            _StateZoneID = stateZoneID
        End Sub


    End Class
End Namespace
