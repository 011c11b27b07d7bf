' Stores the localized name, description and category shown to users for a property, plus an ID
' used to build resource keys. Each text is created lazily on first read, so its getter never
' returns Nothing. The category starts as "Various", while the name and description start empty.
' The key helpers put a prefix before the ID, so ID "12" gives "_N12", "_D12" and "_C12".
Imports System.ComponentModel

<Serializable()>
<DefaultPropertyAttribute("Name")>
Public Class GPropertyUserInfos

    Private _ID As String
    Private _Name As zenleTro.WebElement.DataType.LocalizableString
    Private _Description As zenleTro.WebElement.DataType.LocalizableString
    Private _Category As zenleTro.WebElement.DataType.LocalizableString

    Public Sub New()
    End Sub

    Public Property Name() As zenleTro.WebElement.DataType.LocalizableString
        Get
            If _Name Is Nothing Then _Name = New zenleTro.WebElement.DataType.LocalizableString
            Return _Name
        End Get
        Set(ByVal value As zenleTro.WebElement.DataType.LocalizableString)
            _Name = value
        End Set
    End Property

    Public Property Description() As zenleTro.WebElement.DataType.LocalizableString
        Get
            If _Description Is Nothing Then _Description = New zenleTro.WebElement.DataType.LocalizableString
            Return _Description
        End Get
        Set(ByVal value As zenleTro.WebElement.DataType.LocalizableString)
            _Description = value
        End Set
    End Property

    Public Property Category() As zenleTro.WebElement.DataType.LocalizableString
        Get
            ' Only the category gets a non-empty default, so a property with no chosen category
            ' falls under "Various".
            If _Category Is Nothing Then _Category = New zenleTro.WebElement.DataType.LocalizableString("Various")
            Return _Category
        End Get
        Set(ByVal value As zenleTro.WebElement.DataType.LocalizableString)
            _Category = value
        End Set
    End Property

    Public Property ID() As String
        Get
            Return _ID
        End Get
        Set(ByVal value As String)
            _ID = value
        End Set
    End Property

    ''' <summary>
    ''' If ID is still Nothing the result is just the prefix, because concatenation treats Nothing
    ''' as an empty string.
    ''' </summary>
    Public Function GetNameID() As String
        Return "_N" & ID
    End Function

    Public Function GetDescriptionID() As String
        Return "_D" & ID
    End Function

    Public Function GetCategoryID() As String
        Return "_C" & ID
    End Function

    Public Overrides Function ToString() As String
        Return "(UserInfos)"
    End Function

End Class
