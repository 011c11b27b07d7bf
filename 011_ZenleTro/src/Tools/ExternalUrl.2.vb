Namespace Tools
    ''' <summary>
    ''' Builds the fixed URLs and query strings for the online library and the hosting service.
    ''' </summary>
    Public Class ExternalUrl

        ''' <summary>renvoi l'Url de base du repertoires contenant des ressources utilisables par zenleTro quain il y a connexion internet</summary>
        ''' <returns></returns>
        Friend Shared Function OELibraryBaseUrl() As String
            Return "http://resources.example/OELibrary/"
        End Function

        ''' <summary>renvoi l'Url de base du repertoires qui contiens les skins</summary>
        ''' <returns></returns>
        Friend Shared Function OELibrarySkinBaseUrl() As String
            Return OELibraryBaseUrl() & "Skins/"
        End Function

        ''' <summary>renvoi l'Url de la page du welcome</summary>
        ''' <returns>renvoi l'Url de la page du welcome</returns>
        Friend Shared Function OELibraryWelcomePage() As String
            ' French is the default page and has no culture suffix. Any other culture is inserted
            ' into the name, e.g. "en" gives "Welcome.en.htm".
            If Common.ApplicationConfig.Culture.Equals("fr") Then
                Return OELibraryBaseUrl() & "Welcome.htm"
            Else
                Return OELibraryBaseUrl() & "Welcome." & Common.ApplicationConfig.Culture & ".htm"
            End If
        End Function

        ''' <summary>renvoi l'Url de base du repertoires qui contiens les skins</summary>
        ''' <returns>renvoi l'Url du repertoires qui contiens la galerie des thèmes</returns>
        Friend Shared Function OELibrarySkinModelLibrary() As String
            ' Uses the same culture rule as the welcome page, e.g. "Skins/index.de.htm" for "de".
            If Common.ApplicationConfig.Culture.Equals("fr") Then
                Return OELibraryBaseUrl() & "Skins/index.htm"
            Else
                Return OELibraryBaseUrl() & "Skins/index." & Common.ApplicationConfig.Culture & ".htm"
            End If
        End Function

        ''' <summary>renourne l'URL de BrilavikHost</summary>
        ''' <param name="Https"></param>
        ''' <returns></returns>
        Friend Shared Function BrilavikHostBaseUrl(ByVal Https As Boolean) As String
            Dim ProtocoleUrl As String = "http"
            If Https Then ProtocoleUrl = "https"
            Return ProtocoleUrl & "://" & BrilavikHostDomaine() & "/Private/ZenleTro/Hosting"
        End Function

        ''' <summary>renourne le contenue de domaine</summary>
        ''' <returns></returns>
        Friend Shared Function BrilavikHostDomaine() As String
            Return "accounts.example"
        End Function

        ' #SerialProj(000000)&SerialConn=(00000-000000)&SiteName=(txt)&Up=(000000000)
        ' #SerialProj(000000)&SerialConn=(00000-000000)&SiteName=(txt)&Up=(000000000)
        Friend Shared Function BrilavikHostBaseParam(ByVal GlobalConf As WebSite.Config.GlobalConfig, ByVal FTPConnection As WebSite.Connection.FTPConnection) As String
            ' Only SiteName is URL-encoded, so the other values must stay URL-safe. Up is the
            ' current tick count, which makes every generated query string unique.
            Return "SerialProj=" & GlobalConf.IDProject & _
                "&SerialConn=" & FTPConnection.GetSerialWithPrefix & _
                "&SiteName=" & System.Web.HttpUtility.UrlEncode(GlobalConf.SiteName) & _
                "&Version=" & Various.FormatedOEVersion & _
                "&Active=" & FTPConnection.IsOnlineConn & _
                "&Up=" & Now.Ticks
        End Function

    End Class

End Namespace
