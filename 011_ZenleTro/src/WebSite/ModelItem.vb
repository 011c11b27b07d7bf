' Holds the descriptive data of one model entry as plain string properties backed by private
' fields: title, description, author, version, two dates, and source paths for its file and two
' images. The identifier can only be given through a constructor and cannot change afterwards.
' Every other value is set and read freely.
Namespace WebSite
    Friend NotInheritable Class ModelItem

        ''' <summary>
        ''' Leaves IDModel as Nothing, because that property has no setter and only the other
        ''' constructor assigns it.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' The only way to give the item an identifier.
        ''' </summary>
        Public Sub New(ByVal idModel As String)
            _IDModel = idModel
        End Sub

        Public Property Author() As String
            Get
                Return _Author
            End Get
            Set(ByVal value As String)
                _Author = value
            End Set
        End Property
        ''' <summary>
        ''' Dates are stored as raw strings, so no parsing or format check happens here.
        ''' </summary>
        Public Property CreateDate() As String
            Get
                Return _CreateDate
            End Get
            Set(ByVal value As String)
                _CreateDate = value
            End Set
        End Property
        Public Property Description() As String
            Get
                Return _Description
            End Get
            Set(ByVal value As String)
                _Description = value
            End Set
        End Property
        Public Property FileSrc() As String
            Get
                Return _FileSrc
            End Get
            Set(ByVal value As String)
                _FileSrc = value
            End Set
        End Property
        ''' <summary>
        ''' Read-only, so the identifier keeps its constructor value for the object's lifetime.
        ''' </summary>
        Public ReadOnly Property IDModel() As String
            Get
                Return _IDModel
            End Get
        End Property
        Public Property Image1Src() As String
            Get
                Return _Image1Src
            End Get
            Set(ByVal value As String)
                _Image1Src = value
            End Set
        End Property
        Public Property Image2Src() As String
            Get
                Return _Image2Src
            End Get
            Set(ByVal value As String)
                _Image2Src = value
            End Set
        End Property
        Public Property Title() As String
            Get
                Return _Title
            End Get
            Set(ByVal value As String)
                _Title = value
            End Set
        End Property
        Public Property UpdateDate() As String
            Get
                Return _UpdateDate
            End Get
            Set(ByVal value As String)
                _UpdateDate = value
            End Set
        End Property
        Public Property Version() As String
            Get
                Return _Version
            End Get
            Set(ByVal value As String)
                _Version = value
            End Set
        End Property

#Region "Attributs"
        ''' <summary>
        ''' Every field starts as Nothing, so an unset property returns Nothing rather than an empty
        ''' string.
        ''' </summary>
        Private _IDModel As String
        Private _Image1Src As String
        Private _Image2Src As String
        Private _FileSrc As String
        Private _Title As String
        Private _Description As String
        Private _Author As String
        Private _CreateDate As String
        Private _UpdateDate As String
        Private _Version As String
#End Region
    End Class
End Namespace
