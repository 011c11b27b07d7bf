''' <summary>
''' Represents a conditional block: the referenced property, a constant comparison value kept as
''' text, and the child blocks that the condition governs. PropertyEqual.Extract builds it from the
''' tag's name and value attributes and takes the children from the tag's extracted inner content,
''' passing the same parent property down.
''' </summary>
<Serializable()>
Public Class GSourceBlockPropertyEqual
    Inherits GSourceBlockBaseProperty

#Region "Properties"
    Private _Child As List(Of GSourceBlockBase)
    Public Property Child() As List(Of GSourceBlockBase)
        Get
            Return _Child
        End Get
        Set(ByVal value As List(Of GSourceBlockBase))
            _Child = value
        End Set
    End Property

    Private _CompValue As String
    Public Property CompValue() As String
        Get
            Return _CompValue
        End Get
        Set(ByVal value As String)
            _CompValue = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The comparison value stays a string, such as "true" or "2", whatever the property's own type
    ''' is.
    ''' </summary>
    Sub New(gProperty As GPropertyBase, gPropertyParent As GPropertyBase, compValue As String, child As List(Of GSourceBlockBase))
        MyBase.New(EnuGBlockType.GPropertyEqual, gProperty, gPropertyParent)
        _Child = child
        _CompValue = compValue
    End Sub

    'internal use by editor for add new block (see in native code how constructing)
    Sub New(gProperty As GPropertyBase, gPropertyParent As GPropertyBase, compValue As String, child As List(Of GSourceBlockBase), objItem As String)
        MyBase.New(EnuGBlockType.GPropertyEqual, gProperty, gPropertyParent)
        Me.GProperty = gProperty
        _Child = child
        _CompValue = compValue
    End Sub


End Class
