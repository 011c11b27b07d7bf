Namespace Controls

    ''' <summary>
    ''' Small help mark placed beside a setting. Its Text (set from the form's resources) is shown as
    ''' a tooltip when the pointer rests on it and in a message box when it is clicked.
    ''' </summary>
    Public Class CtlHelp
        Inherits Control

        Private ReadOnly _ToolTip As New ToolTip()

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
            BackColor = Color.Transparent
            Cursor = Cursors.Help
            TabStop = False
            Size = New Size(16, 16)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            _ToolTip.SetToolTip(Me, Text)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            If Not String.IsNullOrEmpty(Text) Then MessageBox.Show(Me.FindForm(), Text, "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim side As Integer = Math.Min(ClientSize.Width, ClientSize.Height) - 1
            If side <= 2 Then Exit Sub
            Dim r As New Rectangle((ClientSize.Width - side) \ 2, (ClientSize.Height - side) \ 2, side, side)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Using b As New SolidBrush(Color.SteelBlue)
                e.Graphics.FillEllipse(b, r)
            End Using
            Using f As New Font(FontFamily.GenericSansSerif, side * 0.6F, FontStyle.Bold, GraphicsUnit.Pixel),
                  sf As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                e.Graphics.DrawString("?", f, Brushes.White, r, sf)
            End Using
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _ToolTip.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
