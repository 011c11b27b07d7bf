' Splash form that shows load-progress text, the current year and the assembly version. SetText
' can be called from any thread: when InvokeRequired it marshals to the UI thread and silently
' drops failures, such as an Invoke after the form is gone. Load fixes the size at 501 by 238.
Imports System.Drawing
Imports System.Windows.Forms

Friend NotInheritable Class FrmSplash

    Delegate Sub DelegateSetText(ByVal Text As String)

    Friend Sub SetText(ByVal Text As String)
        If (Me.InvokeRequired = True) Then

            Try
                Me.Invoke(New DelegateSetText(AddressOf InternalSetText), New Object() {Text})
            Catch ex As Exception
                Return
            End Try
        Else
            Me.InternalSetText(Text)
        End If
    End Sub

    Private Sub InternalSetText(ByVal Text As String)
        Me.LabelTextLoad.Text = Text
    End Sub
    Protected Overloads Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        ' Draws BackgroundImage stretched to the form's width and height instead of using the
        ' default background painting, so BackgroundImage must be set.
        pevent.Graphics.DrawImage(Me.BackgroundImage, New Rectangle(0, 0, Me.Width, Me.Height))
    End Sub

    Private Sub FrmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim MyVer As Version
        MyVer = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
        Me.LabelCopyright.Text = "© " + DateTime.Now.Year.ToString + " Calredex Production - ixviNix"
        Me.LabelVersion.Text = "version " & MyVer.Major & "." & MyVer.Minor
        Me.Height = 238
        Me.Width = 501
    End Sub


End Class
