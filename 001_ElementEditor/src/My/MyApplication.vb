' Prepares the desktop application when it starts and again when a second launch hands over its
' command line. The first argument sets the UI culture and an optional second argument sets a
' forced initial directory. Without arguments, the culture comes from the application config and
' the directory defaults to a zenleTro folder under My Documents. Startup also registers an
' assembly resolver and initializes CEF.
Option Strict Off
Imports CefSharp
Imports zenleTro

Namespace My

    Partial Friend Class MyApplication

        ' ************************************************
        ' *** Main Procedure
        ' ************************************************
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup

            ' *** Run in Desktop Mode
            Common.IsRuntime = True

            ' *** Manage the startup parameters
            '       0 = Culture Info
            '       1 = Initial Directory
            IniCommandLine(e.CommandLine)

            ' *** Long assembly name resolve
            AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf AssemblyResolve

            ' *** Initialize cef
            If Not CEF.Initialize(New Settings() With {.LogSeverity = LogSeverity.Disable}) Then
                ' Startup continues after this critical message; nothing here stops the
                ' application.
                MsgBox(My.Resources.MsgBox._0002, MsgBoxStyle.Critical)
            End If

        End Sub

        ''' <summary>
        ''' Reapplies culture and directory from the arguments of a second launch.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(sender As Object, e As ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance

            ' *** Manage the startup parameters
            '       0 = Culture Info
            '       1 = Initial Directory
            IniCommandLine(e.CommandLine)

        End Sub

        Private Sub IniCommandLine(commandLine As ObjectModel.ReadOnlyCollection(Of String))

            ' *** If command line is set
            If commandLine.Count > 0 Then

                ' *** Culture Info
                Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(commandLine(0))

                ' *** Initial Directory
                If commandLine.Count > 1 Then
                    ' Forward slashes are converted, so "C:/Data/Lib" becomes "C:\Data\Lib".
                    PathCommon.InitialDirectory = commandLine(1).Replace("/", "\")
                    PathCommon.ForceInitialDirectory = True
                End If

                ' Skips the defaults below, so one argument alone leaves the initial directory as
                ' it was.
                Exit Sub

            End If

            ' *** Culture Info
            Try
                ' An invalid or unavailable config culture is ignored, leaving the current UI
                ' culture.
                Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(zenleTro.GlobalConst.GetApplicationConfigCulture)
            Catch ex As Exception
            End Try

            ' *** Initial Directory
            PathCommon.InitialDirectory = IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "zenleTro")

        End Sub

        Friend Function AssemblyResolve(sender As Object, args As ResolveEventArgs) As Reflection.Assembly

            Try

                ' *** Check if is one of the assembly
                Dim assemblyName As String = args.Name.Split(","c)(0)
                For Each assembly In AppDomain.CurrentDomain.GetAssemblies()
                    ' Compares only the simple name, so any already loaded version satisfies the
                    ' request.
                    If assembly.FullName.StartsWith(assemblyName) Then Return assembly
                Next

                ' *** Return nothing
                Return Nothing

            Catch ex As Exception
                ' Returning Nothing lets the runtime report the load failure as usual.
                Return Nothing
            End Try

        End Function

    End Class

End Namespace
