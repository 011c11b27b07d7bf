Imports zenleTro.Tools.Frm

Namespace Forms.Main

Partial Class FrmMainMask

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le concepteur Windows Form.
        InitializeComponent()

        'Ajoutez une initialisation quelconque après l'appel InitializeComponent()

    End Sub

    ''' <summary>
    ''' Matches the mask to the main window's position, size and state so the translucent form
    ''' covers it.
    ''' </summary>
    Friend Sub Init(ByVal waitThreadParam As WaitThreadParam)
        Me.Top = waitThreadParam.MainTop
        Me.Left = waitThreadParam.MaintLeft
        Me.Width = waitThreadParam.MainWidth
        Me.Height = waitThreadParam.MainHeight
        ' Set after the bounds, so a maximized mask keeps them as its restore size.
        Me.WindowState = waitThreadParam.MainState
    End Sub

End Class
End Namespace
