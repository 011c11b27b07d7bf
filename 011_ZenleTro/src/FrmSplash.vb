''' <summary>
''' Splash window whose label text and opacity can be set from any thread: each public setter checks
''' InvokeRequired and, off the UI thread, sends the private setter to the form's thread, while on
''' the UI thread it calls it directly. Marshalling failures are swallowed silently.
''' </summary>
Friend NotInheritable Class FrmSplash

    Public Delegate Sub DelegateSetText(ByVal Text As String)

    Friend Sub SetText2(ByVal text As String)
        If Me.InvokeRequired Then
            Try
                Dim Delegation As New DelegateSetText(AddressOf InternalSetText)
                ' BeginInvoke only queues the update and returns at once, so the calling thread
                ' never waits for the label to change.
                BeginInvoke(Delegation, New Object() {(text)})
            Catch ex As Exception
                'Impossible d'appeler le réveil, c'est qu'il est presque réveillé
            End Try
        Else
            Me.InternalSetText(text)
        End If
    End Sub

    Private Sub InternalSetText(ByVal text As String)
        Me.LabelTextLoad.Text = text
    End Sub

    Public Delegate Sub DelegateSetOpacity(ByVal Op As Double)

    Friend Sub SetOpacity(ByVal op As Double)
        If Me.InvokeRequired Then
            Try
                Dim Delegation As New DelegateSetOpacity(AddressOf InternalSetOpacity)
                ' Unlike SetText2, Invoke blocks the caller until the UI thread has applied the
                ' opacity.
                Me.Invoke(Delegation, New Object() {(op)})
            Catch ex As Exception
                'Impossible d'appeler le réveil, c'est qu'il est presque réveillé
            End Try
        Else
            Me.InternalSetOpacity(op)
        End If
    End Sub

    Private Sub InternalSetOpacity(ByVal op As Double)
        Me.Opacity = op
    End Sub

    Private Sub FrmSplash_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The year is read from the clock each time the form loads.
        LabelCopyright.Text = "© " & DateTime.Now.Year & " Contoso Software"
        LabelVersion.Text = Tools.Various.FormatedOENameWithVersion()

        ' Fixed size applied at load, 501 wide by 238 high.
        Me.Height = 238
        Me.Width = 501
    End Sub
End Class
