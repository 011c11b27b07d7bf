' Shows the running server's settings from ServerConfig and hides the form to the tray icon when
' it is minimized. Clicking the icon brings the form back. The stop button calls StopAll on
' ServerConfig.WebSer before closing the form.
Imports System.Windows.Forms
Namespace TorlaVio
Public Class FrmMain
    Inherits DevExpress.XtraEditors.XtraForm

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
    End Sub

    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The balloon shows the same URL that UpdateInfo puts into LabelUrl.
        NotifyIcon.ShowBalloonTip(500, My.Resources._0001, ServerConfig.URL, ToolTipIcon.Info)
        UpdateInfo()
    End Sub

    ''' <summary>
    ''' Reads ServerConfig on every call, so calling it again refreshes the shown values.
    ''' </summary>
    Friend Sub UpdateInfo()
        TextEditPath.Text = ServerConfig.RootDir
        TextEditPort.Text = ServerConfig.Port
        LabelUrl.Text = ServerConfig.URL
    End Sub

    Private Sub SBStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SBStop.Click
        ServerConfig.WebSer.StopAll()
        Me.Close()
    End Sub

    Private Sub LabelUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelUrl.Click
        ' Passes the URL text to Process.Start, which hands it to the shell's default handler.
        System.Diagnostics.Process.Start(LabelUrl.Text)
    End Sub

    Private Sub NotifyIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyIcon.DoubleClick, NotifyIcon.Click
        ' Show must come first, because the Resize handler hid the form when it was minimized.
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.Activate()
    End Sub

    Private Sub FrmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Hide()
        End If
    End Sub

    Private Sub LabelDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelDebug.Click
        ' Each click creates a new console and replaces the reference stored in
        ' ServerConfig.Console.
        ServerConfig.Console = New FrmConsole()
        ServerConfig.Console.Show()
    End Sub
End Class
End Namespace
