' Wires the application's lifecycle events. Startup registers an assembly resolver, takes a lone
' command-line argument as the project to open, and cancels launch when OEApplication.Startup
' fails. Unhandled exceptions are shown and logged without exiting.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
            OEApplication.Shutdown()
        End Sub

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf MyResolveEventHandler
            ' Only exactly one argument is taken as the project path; no arguments or several are
            ' ignored.
            If e.CommandLine.Count = 1 Then
                Tools.Common.AutoOpenProject = e.CommandLine(0)
            End If
            If OEApplication.Startup = False Then
                e.Cancel = True
            End If
        End Sub

        Friend Function MyResolveEventHandler(sender As Object, args As ResolveEventArgs) As Reflection.Assembly

            ' Keeps the requested name up to and including its first comma, so "Foo,
            ' Version=2.0..." becomes "Foo," and any loaded assembly with that simple name
            ' matches, whatever its version.
            Dim applicationAssembliesPrefixes_ As String = args.Name.Substring(0, args.Name.IndexOf(",") + 1)
            For Each assembly_ As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies
                If assembly_.FullName.StartsWith(applicationAssembliesPrefixes_) Then
                    Return assembly_
                End If
            Next
            Return Nothing

        End Function

        Private Sub MyApplication_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Dim sTrace As String = "UnhandledException"
            ' The application keeps running after the report; a FatalProject exception only
            ' changes the trace label.
            e.ExitApplication = False
            If TypeOf (e.Exception) Is OException.FatalProject Then
                sTrace = "BrilavikFatalProject"
            End If
            OEBug.Show(e.Exception, sTrace, "")
            OEBug.Log(e.Exception)
        End Sub

        ''' <summary>
        ''' Set once the splash window (FrmSplash2) has loaded.
        ''' </summary>
        Friend Shared Property SplashLoaded As Boolean

        Protected Shared ReadOnly Property UseCompatibleTextRendering() As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

End Namespace
