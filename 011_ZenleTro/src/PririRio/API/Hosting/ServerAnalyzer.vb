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

    ''' <summary>
    ''' Turns on GZip compression for the site: the mod_deflate directives are added to the project's
    ''' .htaccess, which is saved.
    ''' </summary>
    Public Shared Sub EnableGZipInHtAccess()
        Dim script As String = "<IfModule mod_deflate.c>" & vbLf &
            "AddOutputFilterByType DEFLATE text/html text/plain text/xml text/css application/javascript application/x-javascript" & vbLf &
            "</IfModule>"
        Global.ZenleTro.Tools.Various.AddHtAccessCommand(New Global.ZenleTro.WebElement.HtAccess.HtCdeFreeScript(script))
    End Sub

End Class
End Namespace
