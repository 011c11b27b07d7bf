''' <summary>
''' Adds to a source block the property it refers to and the enclosing parent property, which can be
''' Nothing when extraction passes no parent. Subclasses fix the kind as write, loop, equal or HTML
''' edit.
''' </summary>
<Serializable()>
Public Class GSourceBlockBaseProperty
    Inherits GSourceBlockBase

#Region "Properties"
    Private _GProperty As GPropertyBase
    Public Property GProperty() As GPropertyBase
        Get
            Return _GProperty
        End Get
        Set(ByVal value As GPropertyBase)
            _GProperty = value
        End Set
    End Property

    Private _GPropertyParent As GPropertyBase
    Public Property GPropertyParent() As GPropertyBase
        Get
            Return _GPropertyParent
        End Get
        Set(ByVal value As GPropertyBase)
            _GPropertyParent = value
        End Set
    End Property
#End Region

    Sub New(type As EnuGBlockType, gProperty As GPropertyBase, gPropertyParent As GPropertyBase)
        MyBase.New(type)
        _GProperty = gProperty
        _GPropertyParent = gPropertyParent
    End Sub

End Class
