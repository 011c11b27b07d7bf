' Splash window that shows a progress message, the application version and a framed background
' image, and tells the application once it has finished loading.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Public Class FrmSplash2

    Friend Sub SetText(text As String)
        ' A call from a worker thread is marshalled onto the form's UI thread with Invoke; if that
        ' call throws, the exception is caught and the label keeps its old text.
        If Me.InvokeRequired Then
            Try
                Me.Invoke(New Action(Of String)(AddressOf InternalSetText), text)
            Catch ex As Exception

            End Try
        Else
            InternalSetText(text)
        End If

    End Sub

    Private Sub InternalSetText(text As String)
        Me.LabelLog.Text = text
    End Sub

    Private Shared Function FormatedVersion() As String
        Dim v = Tools.Various.GetOEVersion()
        ' A version with Major 3, Minor 2 and Build 5 becomes "3.2 R5"; with Build 0 it becomes
        ' "3.2".
        If (v.Build > 0) Then
            Return $"{v.Major}.{v.Minor} R{v.Build}"
        Else
            Return $"{v.Major}.{v.Minor}"
        End If
    End Function

    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        Dim g = e.Graphics
        g.DrawImage(Me.BackgroundImage, New Rectangle(0, 0, Me.Width, Me.Height))

        ' One pixel is taken off the width and height so that the gray border is drawn inside the
        ' client area and stays visible.
        Dim r = New System.Drawing.Rectangle(0, 0, Me.ClientSize.Width - 1, Me.ClientSize.Height - 1)
        g.DrawRectangle(New System.Drawing.Pen(Color.FromArgb(100, 100, 100)), r)
    End Sub

    Private Sub FrmSplash2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.LabelVersion.Text = FormatedVersion()

        ' The flag is raised only after the version label has been filled.
        My.MyApplication.SplashLoaded = True
    End Sub


End Class
