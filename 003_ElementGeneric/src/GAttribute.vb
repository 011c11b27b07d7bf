' Holds a Type, String by default, together with a list of parameter objects for it.
Imports zenleTro.WebElement.Elements

<Serializable()> _
Public Class GAttribute
    Public Sub New()
        _Type = GetType(String)
    End Sub

    Sub New(attrType As Type)
        Me._Type = attrType
    End Sub

    Private _Type As Type
    Public Property Type As Type
        Get
            Return _Type
        End Get
        Set(ByVal value As Type)
            _Type = value
        End Set
    End Property


    Private _Params As List(Of Object)
    Public Property Params As List(Of Object)
        Get
            ' The list is created on first read, so Params returns Nothing only if Nothing was
            ' assigned through the setter.
            If _Params Is Nothing Then
                _Params = New List(Of Object)
            End If
            Return _Params
        End Get
        Set(ByVal value As List(Of Object))
            _Params = value
        End Set
    End Property

End Class
