Namespace PririRio.API.Google
''' <summary>
''' The dialog that registers the site in Google Webmaster Tools (add, validate, sitemap) with an
''' access token. Google is not reached from this build: no token is ever given, so the dialog is
''' never opened.
''' </summary>
Friend Class FrmWebmasterTools
    Inherits System.Windows.Forms.Form

    Private ReadOnly _WebmasterTools As WebmasterTools
    Private ReadOnly _AccessToken As String

    Friend Sub New(ByVal webmasterTools As WebmasterTools, ByVal accessToken As String)
        _WebmasterTools = webmasterTools
        _AccessToken = accessToken
    End Sub

End Class
End Namespace
