Namespace PririRio.API.Google
''' <summary>
''' Google OAuth2 access for a project (refresh token kept in the project's Config). The Google
''' service is not reached from this build: no access token is ever given, so callers take their
''' "not connected" path.
''' </summary>
Public Class OAuth2

    Public Function GetAccessToken(ByVal config As Config, ByVal timeoutMilliseconds As Integer) As String
        Return Nothing
    End Function

End Class
End Namespace
