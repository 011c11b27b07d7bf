''' <summary>
''' Block of kind Ressource that names a resource and records whether it is text, an image file or
''' another file. The resource type is fixed at construction, while the name can change.
''' </summary>
<Serializable()>
Public Class GSourceBlockRessourceText
    Inherits GSourceBlockBase


#Region "Properties"
    Private _Name As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property


    Enum EnuResType
        Text
        FileImg
        File
    End Enum

    Private ReadOnly _ResType As EnuResType
    Public ReadOnly Property ResType() As EnuResType
        Get
            Return _ResType
        End Get
    End Property


#End Region

    Sub New(name As String, resType As EnuResType)
        MyBase.New(EnuGBlockType.Ressource)
        _Name = name
        _ResType = resType
    End Sub

End Class
