''' <summary>
''' Holds a literal piece of template code as a block of kind Code, stored exactly as given.
''' </summary>
<Serializable()>
Public Class GSourceBlockCode
    Inherits GSourceBlockBase

    Private _Code As String
    Public Property Code() As String
        Get
            Return _Code
        End Get
        Set(ByVal value As String)
            _Code = value
        End Set
    End Property

    Sub New(code As String)
        MyBase.New(EnuGBlockType.Code)
        _Code = code
    End Sub

End Class
