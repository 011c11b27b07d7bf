' Holds one sort entry, made of a property name, an image name and a display name, all set at
' construction and exposed read-only.
Namespace WebElement.Elements

    <Serializable()>
    Public Class SortProperty
        Private _ImageName As String
        Private _PropertyName As String
        Private _Name As String

        Sub New(propertyName As String, imageName As String, name As String)
            _PropertyName = propertyName
            _ImageName = imageName
            _Name = name

        End Sub

        ''' <summary>
        ''' Leaves all three fields Nothing, and nothing in this class can set them afterward.
        ''' </summary>
        Sub New()

        End Sub


        Public ReadOnly Property ImageName As String
            Get
                Return _ImageName
            End Get
        End Property

        Public ReadOnly Property PropertyName As String
            Get
                Return _PropertyName
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return "(SortProperty)"

        End Function

    End Class

End Namespace
