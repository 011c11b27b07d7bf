' Records a form's window state and, for the normal state only, its size and position as a
' serializable read-only snapshot.
Namespace AppConfig
<System.Serializable()>
Friend NotInheritable Class FormsDisplayInfos
    Private ReadOnly _FormSize As Size
    Public ReadOnly Property FormSize As Size
        Get
            ' Any zero side counts as unset, so 800x0 returns Nothing, the empty Size.
            Return If(Me._FormSize.IsEmpty OrElse Me._FormSize.Height = 0 OrElse Me._FormSize.Width = 0, Nothing, Me._FormSize)
        End Get
    End Property
    Private ReadOnly _FormPosition As Point
    Public ReadOnly Property FormPosition As Point
        Get
            Return Me._FormPosition
        End Get
    End Property
    Private ReadOnly _FormWindowsState As FormWindowState
    Public ReadOnly Property FormWindowsState As FormWindowState
        Get
            Return Me._FormWindowsState
        End Get
    End Property

    Public Sub New(siz As Size, pos As Point, maximum As FormWindowState)
        ' Maximized or minimized states leave size and position at their defaults, empty and the
        ' origin.
        If maximum = FormWindowState.Normal Then
            Me._FormPosition = pos
            Me._FormSize = siz
        End If
        Me._FormWindowsState = maximum
    End Sub
End Class

End Namespace
