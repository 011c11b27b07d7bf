' Renders one Apache Redirect line, permanent or temporary, from an old site link to a free-form
' URL. The old link is made absolute from the host root. When the web site URL of the FTP
' connection has a path part, that path is placed in front of the old link, so the rule still
' matches a site living in a subfolder. Update changes the existing target Link in place, while
' the constructor builds a new one.
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.Tools

Namespace WebElement.HtAccess

    <Serializable>
    Friend NotInheritable Class HtCdeRedirect
        Inherits HtCommand

        Private _OdlUrl As Link
        Private _NewUrl As Link
        Private _typeRedirect As EnuTypeRedirect

        Friend Property TypeRedirect() As EnuTypeRedirect
            Get
                Return _typeRedirect
            End Get
            Set(ByVal value As EnuTypeRedirect)
                _typeRedirect = value
                IsUpdate = True
            End Set
        End Property


        ''' <summary>
        ''' Never returns Nothing, because an empty Link is created on first read; the same holds
        ''' for OdlUrl.
        ''' </summary>
        Friend Property NewUrl() As Link
            Get
                If _NewUrl Is Nothing Then
                    _NewUrl = New Link()
                End If
                Return _NewUrl
            End Get
            Set(ByVal value As Link)
                _NewUrl = value
                IsUpdate = True
            End Set
        End Property


        Friend Property OdlUrl() As Link
            Get
                If _OdlUrl Is Nothing Then
                    _OdlUrl = New Link()
                End If
                Return _OdlUrl
            End Get
            Set(ByVal value As Link)
                _OdlUrl = value
                IsUpdate = True
            End Set
        End Property


        Friend Overrides Sub Dispose()
            ' Both Links are treated as owned by the command and disposed with it.
            _NewUrl.Dispose()
            _NewUrl = Nothing

            _OdlUrl.Dispose()
            _OdlUrl = Nothing

            _typeRedirect = Nothing
            MyBase.Dispose()
        End Sub


        Public Sub New(ByVal pTypeRedirect As EnuTypeRedirect, pOdlUrl As Link, pNewUrl As String)
            Type = EnuType.Redirect
            Title = My.Resources.Text.Control._0152
            _OdlUrl = pOdlUrl
            ' The target is stored as a FreeUrl Link built from the given text.
            NewUrl = New Link
            NewUrl.UpdateLink(Link.EnuLinkType.FreeUrl, pNewUrl, Nothing)
            TypeRedirect = pTypeRedirect
            IsUpdate = True
        End Sub


        Friend Sub Update(ByVal pTypeRedirect As EnuTypeRedirect, pOdlUrl As Link, pNewUrl As String)
            OdlUrl = pOdlUrl
            ' Updates the existing target Link in place instead of replacing it, while the old
            ' link is replaced outright.
            NewUrl.UpdateLink(Link.EnuLinkType.FreeUrl, pNewUrl, Nothing)
            TypeRedirect = pTypeRedirect
            IsUpdate = True
        End Sub

        Public Overrides Function ToString() As String
            Return OdlUrl.GetLink & " -> " & NewUrl.GetLink
        End Function


        Friend Overrides Function Render() As String
            Dim _Folder As String = CType(Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection, WebSite.Connection.FTPConnection).DefaultFolder
            Dim _WebSiteUrl As String = CType(Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection, WebSite.Connection.FTPConnection).WebSiteUrl
            ' A site without its web address (see FrmHtRedirect) redirects from the host's root.
            If Not String.IsNullOrEmpty(_WebSiteUrl) AndAlso _WebSiteUrl.EndsWith("/") = False Then
                _WebSiteUrl &= "/"
            End If
            Dim sudURL As String = OdlUrl.GetLink
            ' Without an old link nothing is rendered.
            If String.IsNullOrEmpty(sudURL) Then
                Return ""
            End If
            If DB.DBTools.S1(_WebSiteUrl) Then
                ' urlFind is wrapped in slashes, so a value of "shop" becomes "/shop/", and an old
                ' link "old.html" becomes "/shop/old.html".
                Dim urlFind As String = DB.DBTools.AllExceptFirstInSplit(DB.DBTools.AllExceptFirstInSplit(_WebSiteUrl, "//"), "/")
                If DB.DBTools.S1(urlFind) Then
                    urlFind = "/" & urlFind
                    If urlFind.EndsWith("/") = False Then
                        urlFind &= "/"
                    End If
                    sudURL = urlFind & sudURL
                End If
            End If
            ' Ensures the path starts at the host root: "old.html" becomes "/old.html".
            If sudURL.StartsWith("/") = False Then
                sudURL = "/" & sudURL
            End If

            Dim returnedValue As String = ""
            ' Permanent emits "Redirect permanent"; any other value emits "RedirectTemp".
            If TypeRedirect = EnuTypeRedirect.Permanent Then
                returnedValue = "Redirect permanent " & sudURL & " " & NewUrl.GetLink
            Else
                returnedValue = "RedirectTemp " & sudURL & " " & NewUrl.GetLink
            End If
            Return returnedValue
        End Function

        ''' <summary>
        ''' Temp is the first member, so an unset value means a temporary redirect.
        ''' </summary>
        Friend Enum EnuTypeRedirect
            Temp
            Permanent
        End Enum
    End Class

End Namespace
