''' <summary>
''' Block of kind GPropertyWrite that holds only a property and its parent.
''' </summary>
<Serializable()>
Public Class GSourceBlockPropertyWrite
    Inherits GSourceBlockBaseProperty

    Sub New(gProperty As GPropertyBase, gPropertyParent As GPropertyBase)
        MyBase.New(EnuGBlockType.GPropertyWrite, gProperty, gPropertyParent)
    End Sub

End Class
