' Holds the settings for one styles zone: an internal name, a display name, a description, a
' global-event flag and a level, set through three constructors that supply defaults for whatever
' is left out.
Namespace WebElement.StylesManager

    Public NotInheritable Class ConfigStylesZone
        Public Sub New(ByVal Name As String, ByVal FullName As String, ByVal Description As String, ByVal GlobalEvent As Boolean, ByVal Level As StylesZone.EnuLevel)
            _Name = Name
            _FullName = FullName
            _Description = Description
            _GlobalEvent = GlobalEvent
            _Level = Level
        End Sub
        ''' <summary>
        ''' Level is not passed here and defaults to Standard.
        ''' </summary>
        Public Sub New(ByVal Name As String, ByVal FullName As String, ByVal Description As String, ByVal GlobalEvent As Boolean)
            _Name = Name
            _FullName = FullName
            _Description = Description
            _GlobalEvent = GlobalEvent
            _Level = StylesZone.EnuLevel.Standard
        End Sub

        ''' <summary>
        ''' GlobalEvent defaults to True and Level to Standard.
        ''' </summary>
        Public Sub New(ByVal Name As String, ByVal FullName As String, ByVal Description As String)
            _Name = Name
            _FullName = FullName
            _Description = Description
            _GlobalEvent = True
            _Level = StylesZone.EnuLevel.Standard
        End Sub

        Public Property Description() As String
        Public Property FullName() As String
        Public Property GlobalEvent() As Boolean
        Public Property Level() As StylesZone.EnuLevel
        'Nom Logique (Unique, interne)
        Public Property Name() As String

    End Class

End Namespace
