''' <summary>
''' Holds the localized full name and description shown for a styles zone. Both texts are created
''' lazily, so their getters never return Nothing. ToString returns a fixed placeholder instead of
''' either text.
''' </summary>
<Serializable()>
Public Class GStylesZoneUserInfos

    ''' <summary>
    ''' Reading FullName here triggers its lazy creation, so the default name is set on a fresh
    ''' localizable string.
    ''' </summary>
    Sub New(defaultFullName As String)
        FullName.SetValue(defaultFullName)
    End Sub

    Private _FullName As zenleTro.WebElement.DataType.LocalizableString
    Public Property FullName() As zenleTro.WebElement.DataType.LocalizableString
        Get
            If _FullName Is Nothing Then _FullName = New zenleTro.WebElement.DataType.LocalizableString
            Return _FullName
        End Get
        Set(ByVal value As zenleTro.WebElement.DataType.LocalizableString)
            _FullName = value
        End Set
    End Property

    Private _Description As zenleTro.WebElement.DataType.LocalizableString
    Public Property Description() As zenleTro.WebElement.DataType.LocalizableString
        Get
            If _Description Is Nothing Then _Description = New zenleTro.WebElement.DataType.LocalizableString
            Return _Description
        End Get
        Set(ByVal value As zenleTro.WebElement.DataType.LocalizableString)
            _Description = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return "(UsersInfos)"
    End Function

End Class
