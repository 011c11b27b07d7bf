''' <summary>
''' Marks an else branch inside a choice. IfEqual holds the optional compared value and stays
''' Nothing when the tag has no ifequal attribute.
''' </summary>
<Serializable()>
Public Class GSourceBlockElse
    Inherits GSourceBlockBase

#Region "Properties"
    Private _IfEqual As String
    Public Property IfEqual() As String
        Get
            Return _IfEqual
        End Get
        Set(ByVal value As String)
            _IfEqual = value
        End Set
    End Property
#End Region

    Public Sub New()
        MyBase.New(EnuGBlockType.Else)
    End Sub
End Class
