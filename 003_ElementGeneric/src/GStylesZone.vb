' Style zone that exposes its Name through IUniqueName and carries user information edited in the
' property grid. The constructor passes the name to the base as both of its first two arguments,
' with an empty third.
Imports zenleTro.WebElement.StylesManager
<Serializable>
Public Class GStylesZone
    Inherits ConfigStylesZone
    Implements IUniqueName

    Public Sub New(ByVal name As String)

        MyBase.New(name,
                   name,
                   "")

    End Sub

    Public Overrides Property Name As String Implements IUniqueName.Name
        Get
            Return MyBase.Name
        End Get
        Set(ByVal value As String)
            MyBase.Name = value
        End Set
    End Property

    ''' <summary>
    ''' The category, display name and description come from resource keys, and StylesZoneUserInfos
    ''' edits the value. The getter creates it from the current Name on first read, so it is never
    ''' Nothing.
    ''' </summary>
    <ResX.CatAtt("_Att3")>
    <ResX.NameAtt("_014N")>
    <ResX.DescrAtt("_014D")>
    <System.ComponentModel.Editor(GetType(UIType.StylesZoneUserInfos),
                                  GetType(Drawing.Design.UITypeEditor))>
    Public Property UserInfos As GStylesZoneUserInfos
        Get
            If _UserInfos Is Nothing Then
                _UserInfos = New GStylesZoneUserInfos(Name)
            End If
            Return _UserInfos

        End Get
        Set(ByVal value As GStylesZoneUserInfos)
            _UserInfos = value
        End Set
    End Property
    Private _UserInfos As GStylesZoneUserInfos
End Class
