' Chooses what the executable does from its argument count. With no arguments it launches the MSI
' uninstall and exits. With one argument it runs the registry cleanup, relaunching itself elevated
' if needed. With two arguments, where the first is "Uninstall", it sets the UI language and lets
' normal startup continue. Any other count ends the process.
Imports System.Globalization
Imports System.Threading

Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown

        End Sub

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup

            If e.CommandLine.Count = 0 Then
                Tools.OpenUninstall()
                End
            End If

            If e.CommandLine.Count = 1 Then
                Dim command As String = e.CommandLine(0).Trim()
                If command = "RegClean" Then
                    If Tools.HasAdminPrivileges() Then
                        Tools.CleanUninstallRegister()
                    Else
                        ' The elevated copy receives RegCleanAdmin, so it cleans without repeating
                        ' the admin check, while this copy ends.
                        Tools.RunWithAdminRight("RegCleanAdmin")
                    End If
                ElseIf command = "RegCleanAdmin" Then
                    Tools.CleanUninstallRegister()
                End If
                End
            End If

            If e.CommandLine.Count = 2 Then
                Dim command As String = e.CommandLine(0).Trim()
                If command = "Uninstall" Then
                    ActivateCulture(e.CommandLine(1))
                End If
            Else
                End
            End If

        End Sub

        Private Sub MyApplication_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException

        End Sub

        Private Sub ActivateCulture(cult As String)
            Try
                If IsNumeric(cult) Then
                    ' A numeric argument is read as a culture identifier and reduced to its
                    ' neutral language, so "1036" gives fr-FR and then "fr". Other text falls back
                    ' to English, and an invalid identifier leaves the culture unchanged.
                    Thread.CurrentThread.CurrentUICulture = New CultureInfo(New CultureInfo(Integer.Parse(cult)).TwoLetterISOLanguageName)
                    Return
                End If
                Thread.CurrentThread.CurrentUICulture = New CultureInfo("en")
            Catch ex As Exception

            End Try
        End Sub

    End Class

End Namespace
