''' <summary>
''' Tracks whether a Wait display runs with a counter that is only 0 or 1. Open initialises it on
''' the current main form unless it is already running and UserStop is off. Close terminates it and
''' resets the counter.
''' </summary>
Friend Class WaitChrome
    Inherits Wait

    Private _RunCount As Integer

    Public Overrides ReadOnly Property IsRunning As Boolean
        Get
            If _RunCount > 0 Then
                Return True
            End If
            Return False
        End Get
    End Property

    Friend Sub Open(text1 As String, Optional text2 As String = "", Optional iconType As WaitIconType = WaitIconType.Loading)
        If _RunCount > 0 And Not UserStop Then Exit Sub

        _RunCount = 1
        If Not Me.IsActivated Then
            Me.Init(BaseForm.CurrentFrmMain, False, text1, text2, iconType)
        End If
    End Sub

    Friend Sub Close()
        Me.Terminate()
        _RunCount = 0
    End Sub

End Class
