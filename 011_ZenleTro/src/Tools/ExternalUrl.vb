' Builds the address and query string for the hosting service. The base URL picks http or https
' from the flag and appends a fixed path to the domain. The parameter string joins the project,
' connection, site, version and online state with the current tick count.
Namespace Tools

Public Class ExternalUrl
    Friend Shared Function BrilavikHostBaseUrl(ByVal https As Boolean) As String
        Dim tempHead As String = "http"
        If https Then
            tempHead = "https"
        End If

        Return tempHead & "://" & BrilavikHostDomaine() & "/Private/zenleTro/Hosting"
    End Function

    Friend Shared Function BrilavikHostDomaine() As String
        Return "users.hosting.example"
    End Function

    Friend Shared Function BrilavikHostBaseParam(ByVal globalConf As WebSite.Config.GlobalConfig, ByVal ftpConnection As WebSite.Connection.FTPConnection) As String
        ' Only SiteName is URL-encoded. Up changes on every call.
        Return "SerialProj=" & globalConf.IDProject & _
         "&SerialConn=" & ftpConnection.GetSerialWithPrefix & _
         "&SiteName=" & System.Web.HttpUtility.UrlEncode(globalConf.SiteName) & _
         "&Version=" & Various.FormatedOEVersion() & _
         "&Active=" & ftpConnection.IsOnlineConn & _
         "&Up=" & Date.Now.Ticks
    End Function
End Class

End Namespace
