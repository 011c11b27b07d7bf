Namespace Elements.Form
    <Serializable()> _
    Public Class WERadioButtonListElement
        ''' <summary>
        ''' Each entry is a three-item array of two localizable strings and a Boolean. In the
        ''' default list only the first entry carries True.
        ''' </summary>
        Private _radioList() As Object = {New Object() {New zenleTro.WebElement.DataType.LocalizableString(My.Resources.text.LocalizableFormAndConverter._0032), _
                                                        New zenleTro.WebElement.DataType.LocalizableString(My.Resources.text.LocalizableFormAndConverter._0034), _
                                                        True}, _
                                                New Object() {New zenleTro.WebElement.DataType.LocalizableString(My.Resources.text.LocalizableFormAndConverter._0033), _
                                                        New zenleTro.WebElement.DataType.LocalizableString(My.Resources.text.LocalizableFormAndConverter._0035), _
                                                        False}}

        Private _culture As String

        Public Property RadioList() As Object()
            Get
                ' A Nothing field is rebuilt with the same two defaults as the field initializer,
                ' so the getter never returns Nothing. This also covers the case where
                ' deserialization skips field initializers. Keep both default lists identical.
                If Me._radioList Is Nothing Then
                    Me._radioList = New Object() {New Object() {New zenleTro.WebElement.DataType.LocalizableString(My.Resources.text.LocalizableFormAndConverter._0032), _
                                                                New zenleTro.WebElement.DataType.LocalizableString(My.Resources.text.LocalizableFormAndConverter._0034), _
                                                                True}, _
                                                  New Object() {New zenleTro.WebElement.DataType.LocalizableString(My.Resources.text.LocalizableFormAndConverter._0033), _
                                                                New zenleTro.WebElement.DataType.LocalizableString(My.Resources.text.LocalizableFormAndConverter._0035), _
                                                                False}}
                End If
                Return Me._radioList
            End Get
            Set(ByVal value As Object())
                ' Nothing is accepted here, but the next read replaces it with the default list.
                Me._radioList = value
            End Set
        End Property
    End Class
End Namespace
