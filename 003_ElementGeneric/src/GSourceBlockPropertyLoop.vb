''' <summary>
''' Block of kind GPropertyLoop that pairs a property with a list of child blocks. The list is
''' stored as given, may be Nothing, and can be replaced later.
''' </summary>
<Serializable()>
Public Class GSourceBlockPropertyLoop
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
#End Region

    Sub New(gProperty As GPropertyBase, gPropertyParent As GPropertyBase, child As List(Of GSourceBlockBase))
        MyBase.New(EnuGBlockType.GPropertyLoop, gProperty, gPropertyParent)
        _Child = child
    End Sub

End Class
