Imports TorlaVio

Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
            ServerConfig.WebSer.Stop()
            My.Forms.FrmMain.NotifyIcon.Dispose()
        End Sub

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            If e.CommandLine.Count > 0 Then
                For Each s As String In e.CommandLine
                    Dim kv() As String = s.Split("="c)
                    ' Arguments must be name=value with exactly one '='; a value containing '=' is
                    ' silently ignored.
                    If kv.Length = 2 Then SetParameter(kv(0), kv(1))
                Next
            Else
                ' Defaults apply only when no arguments are given at all; any argument, even an
                ' unrecognised one, leaves Port at 0 and RootDir Nothing unless set explicitly.
                ServerConfig.Port = 8086
                ServerConfig.RootDir = IO.Path.Combine(Windows.Forms.Application.StartupPath, "www")
            End If
            ' Culture and skin are applied after parsing so command-line values override the
            ' defaults.
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(ServerConfig.Culture)
            DevExpress.UserSkins.BonusSkins.Register()
            DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(ServerConfig.Skin)
            ServerConfig.WebSer.Start()
        End Sub

        Private Sub SetParameter(name As String, value As String)
            ' Quotes are stripped from the value; names are matched case-sensitively and unknown
            ' names are ignored.
            value = value.Replace("""", "")
            Select Case name
                Case "-RootDir"
                    ServerConfig.RootDir = value
                Case "-TempDir"
                    ServerConfig.TempDir = value
                Case "-Port"
                    ' A non-numeric port throws here and surfaces through the unhandled-exception
                    ' message box.
                    ServerConfig.Port = CInt(value)
                Case "-Culture"
                    ServerConfig.Culture = value
                Case "-Skin"
                    ServerConfig.Skin = value
            End Select
        End Sub

        Private Sub MyApplication_StartupNextInstance(sender As Object, e As ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            ' A second launch only feeds its arguments to the running instance, which stays
            ' minimized.
            e.BringToForeground = False
            My.Forms.FrmMain.WindowState = FormWindowState.Minimized
            For Each s As String In e.CommandLine
                Dim kv() As String = s.Split("="c)
                If kv.Length = 2 Then SetParameter(kv(0), kv(1))
            Next
            My.Forms.FrmMain.UpdateInfo()
            ' Start is called again so the server picks up new settings from the second launch.
            ServerConfig.WebSer.Start()
        End Sub

        Private Sub MyApplication_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            MsgBox(e.Exception.Message & vbCrLf & e.Exception.StackTrace, MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxSetForeground)
        End Sub

    End Class

End Namespace
