Namespace PririRio.API.Hosting
''' <summary>
''' Requests to the project's web server (sitemap presence, server parameters through a PHP info
''' page). The server is not reached from this build: nothing is found and no parameters come back.
''' </summary>
Public NotInheritable Class ServerAnalyzer

    ''' <summary>
    ''' Whether the site's sitemap answers on the server; responseHeaders receives the answer's headers.
    ''' </summary>
    Public Shared Function CheckSitemapPresence(ByVal url As String, ByRef responseHeaders As Dictionary(Of String, String)) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The server's parameters as JSON (Nothing when not known); shareWithOthers hands them to the other tools.
    ''' </summary>
    Public Shared Function GetAndShareServerParamsJSON(ByVal url As String, ByVal shareWithOthers As Boolean) As String
        Return Nothing
    End Function

    Public Shared Sub SendRequestPhpInfo()
    End Sub

End Class
End Namespace
