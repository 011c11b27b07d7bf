''' <summary>
''' Holds one culture variant's bytes with a Version that starts at 1 and rises by one on every
''' assignment to Byte, even when the same array is assigned again.
''' </summary>
<Serializable>
Public Class GResXFileData

    Public Sub New(ByVal [byte] As Byte())
        _Byte = [byte]
        _Version = 1
    End Sub

    Private _Byte As Byte()
    Public Property [Byte] As Byte()
        Get
            Return _Byte
        End Get
        Set(ByVal value As Byte())
            _Byte = value
            _Version += 1
        End Set
    End Property

    Private _Version As Integer
    Public ReadOnly Property Version As Integer
        Get
            Return _Version
        End Get
    End Property

End Class
