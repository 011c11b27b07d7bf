Namespace WebElement.StylesManager

    ''' <summary>
    ''' A style property to open in the styles editor, as given by a link of the CSS source view:
    ''' media key, zone name, state name and property name ("DEFAULT|Zone|Normal|Color").
    ''' A media key of "Link" points at the page's font links instead.
    ''' </summary>
    Public Class AutoSelectCss
        Public ReadOnly Property MediaKey As String
        Public ReadOnly Property ZoneName As String
        Public ReadOnly Property StateName As String
        Public ReadOnly Property PropertyName As String

        Public Sub New(mediaKey As String, zoneName As String, stateName As String, propertyName As String)
            Me.MediaKey = mediaKey
            Me.ZoneName = zoneName
            Me.StateName = stateName
            Me.PropertyName = propertyName
        End Sub

        ''' <summary>
        ''' The state named by StateName; Normal when the name is not a state.
        ''' </summary>
        Public ReadOnly Property StyleState As StylesZone.EnuStyleState
            Get
                Dim state As StylesZone.EnuStyleState
                If [Enum].TryParse(StateName, True, state) Then Return state
                Return StylesZone.EnuStyleState.Normal
            End Get
        End Property
    End Class

End Namespace
