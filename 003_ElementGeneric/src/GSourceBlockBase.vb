''' <summary>
''' Base of the source blocks that the builder produces from a template. Each block carries a kind
''' that is fixed at construction and readable through Type.
''' </summary>
<Serializable()>
Public Class GSourceBlockBase

    Enum EnuGBlockType
        Code

        GPropertyWrite
        GPropertyLoop
        GPropertyEqual

        Editor

        Container
        StylesZone
        HtmlEdit
        [Else]
        Ressource
    End Enum

    Private ReadOnly _Type As EnuGBlockType

    Sub New(type As EnuGBlockType)
        _Type = type
    End Sub

    Public ReadOnly Property Type() As EnuGBlockType
        Get
            Return _Type
        End Get
    End Property

End Class
