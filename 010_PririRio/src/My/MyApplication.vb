Imports System.Threading
Imports System.Globalization
Imports System.Windows.Forms
Imports System.Reflection

Namespace My
Partial Friend Class MyApplication

#Region " Code A: Esta sección de código se usa automáticamente para: Single Instance y La pantalla Splash "
    ''' ====================================================================================================================================================
    ''' <summary>   Se produce cuando la aplicación se inicia, esto es antes de que se cree el formulario de inicio.</summary>
    ''' <remarks>   Los eventos de inicio de la aplicación no son generados si la aplicación se ha activado desde un acceso directo o por tipo-y-pulsar. </remarks>
    ''' ====================================================================================================================================================
    Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        ' Only the first argument is read, and an empty one keeps the default; any further
        ' arguments are ignored.
        If (e.CommandLine.Count > 0) AndAlso Not String.IsNullOrEmpty(e.CommandLine(0)) Then
            Global.PririRio.Common.UICulture = e.CommandLine(0)
        End If

        With Thread.CurrentThread
            ' An unknown culture name makes the CultureInfo constructor throw, so a bad argument
            ' fails startup.
            .CurrentUICulture = New CultureInfo(Global.PririRio.Common.UICulture)
            ' Formatting stays en-us whatever the UI language, so numbers and dates look the same
            ' on every machine. Only the current thread is set; other threads keep the system
            ' culture.
            .CurrentCulture = New CultureInfo("en-us")
        End With

    End Sub
#End Region

#Region " Code B "
    ''' ====================================================================================================================================================
    ''' <summary>   Find assembly from Common Language Runtime. </summary>
    ''' <remarks>   This event is raised when the ResolveAssembly in the AppDomain is called. </remarks>
    ''' <param name="sender">   The source of the event. </param>
    ''' <param name="args">     Event arguments. </param>
    ''' ====================================================================================================================================================
    Friend Function MyResolveEventHandler(ByVal sender As Object, ByVal args As ResolveEventArgs) As [Assembly]
        ' args.Name holds the full display name of the assembly the runtime failed to load.
        Return Global.PririRio.Tools.Asm.FindAssembly(args.Name)
    End Function
#End Region

#Region " Code Z: Captura de errores no controlados (opcional) "
    ''' =======================================================================================================
    ''' <summary>   Maneja los eventos de excepción no controlados. </summary>
    ''' <remarks>
    ''' Este código se usa para capturar los errores no controlados y mostrarlos en una ventana especial.
    ''' Se puede comentar esta sección del código si no se desea que se capturen estos errores.
    ''' </remarks>
    ''' <param name="sender">   Se produce cuando la aplicación detecta errores no controlados. </param>
    ''' <param name="e">        Argumentos de evento de excepción no controlada.                 </param>
    ''' =======================================================================================================
    Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) _
                                                 Handles Me.UnhandledException
        Dim ex As Exception = e.Exception

        If (ex Is Nothing) Then
            MsgBox(My.Res.Analysis._0220, MsgBoxStyle.Critical, My.Res.Analysis._0035)
        Else
            Dim str As String = ""
            str &= My.Res.Analysis._0221 & Environment.NewLine & ex.Message

            ' Only the first inner exception's message is shown; deeper inner exceptions are not
            ' listed.
            If (ex.InnerException IsNot Nothing) Then
                str &= Environment.NewLine & "Inner Exception:" & Environment.NewLine & ex.InnerException.Message & Environment.NewLine
            End If

            ' StackTrace is empty for an exception that was never thrown, so the section is
            ' skipped.
            If Not String.IsNullOrEmpty(ex.StackTrace) Then
                str &= Environment.NewLine & "Stack Trace:" & Environment.NewLine & ex.StackTrace
            End If

            ' e.ExitApplication is left unchanged, so the application still ends once the box is
            ' closed.
            MsgBox(str, MsgBoxStyle.Critical, My.Res.Analysis._0035)
        End If
    End Sub
#End Region

End Class
End Namespace
