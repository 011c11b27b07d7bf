Namespace WebElement.DataType

    ''' <summary>
    ''' Class Scroll Reveal class
    ''' </summary>
    <Serializable()> Public Class ScrollReveal
        ''' <summary>
        ''' Defaults to False, so the reveal effect stays off until Activated is set.
        ''' </summary>
        Dim _Activated As Boolean
        ''' <summary>
        ''' Get / Set activation
        ''' </summary>
        Public Property Activated As Boolean
            Get
                Return _Activated
            End Get
            Set(value As Boolean)
                _Activated = value
            End Set
        End Property
    End Class

End Namespace
