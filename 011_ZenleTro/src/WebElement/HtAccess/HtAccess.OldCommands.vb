' Older copies of HtCdeErrorDocument, HtCdeFreeScript and HtCdePwdProtect, moved out of HtAccess.vb.
' Left out of the build: the classes build from HtCdeErrorDocument.vb, HtCdeFreeScript.vb and HtCdePwdProtect.vb.
Imports ZenleTro.Tools.Common
Imports ZenleTro.Tools.Path
Imports ZenleTro.WebSite.SiteMap
Imports ZenleTro.WebSite.Config
Imports ZenleTro.Tools.WebService
Imports ZenleTro.Modules.ModMsgBox

Namespace WebElement.HtAccess

    ''' <summary>
    ''' One ErrorDocument line in the root .htaccess. Each setter sets IsUpdate so the file is
    ''' uploaded again.
    ''' </summary>
    <Serializable()> _
    Friend NotInheritable Class HtCdeErrorDocument
        Inherits HtCommand

        Private _ErrorCode As String
        Private _Url As ZenleTro.WebElement.LinksManager.Link

        Friend Property ErrorCode() As String
            Get
                Return _ErrorCode
            End Get
            Set(ByVal value As String)
                _ErrorCode = value
                IsUpdate = True
            End Set
        End Property
        Friend Property Url() As ZenleTro.WebElement.LinksManager.Link
            Get
                Return _Url
            End Get
            Set(ByVal value As ZenleTro.WebElement.LinksManager.Link)
                _Url = value
                IsUpdate = True
            End Set
        End Property

        Sub New(ByVal PErrorCode As String, ByVal PUrl As String, ByVal PTitle As String)
            MyBase.Type = EnuType.ErrorDocument
            MyBase.Title = PTitle
            ErrorCode = PErrorCode
            Url = New ZenleTro.WebElement.LinksManager.Link
            Url.UpdateLink(ZenleTro.WebElement.LinksManager.Link.EnuLinkType.FreeUrl, PUrl)
            IsUpdate = True
        End Sub
        Friend Sub Update(ByVal PErrorCode As String, ByVal PUrl As String, ByVal PTitle As String)
            MyBase.Title = PTitle
            ErrorCode = PErrorCode
            ' Reuses the existing Url object, so Update cannot follow Dispose.
            Url.UpdateLink(ZenleTro.WebElement.LinksManager.Link.EnuLinkType.FreeUrl, PUrl)
            IsUpdate = True
        End Sub
        Friend Overrides Sub Dispose()
            MyBase.Type = EnuType.ErrorDocument
            ErrorCode = Nothing
            Url.Dispose()
            MyBase.Dispose()
        End Sub
        Public Overrides Function ToString() As String
            Return String.Concat(Url.GetLink)
        End Function
        Friend Overrides Function Render() As String
            ' The enum value goes through the Object overload of String.Concat, so its member name
            ' is written as the directive. Renaming EnuType.ErrorDocument changes the output. E.g.
            ' code "404" and a link whose GetLink is "/404.html" give "ErrorDocument 404
            ' /404.html".
            Return String.Concat(MyBase.Type, " ", ErrorCode, " ", Url.GetLink)
        End Function
    End Class
    <Serializable()> _
    Friend NotInheritable Class HtCdeFreeScript
        Inherits HtCommand

        Private _FreeScript As String

        Friend Property FreeScript() As String
            Get
                Return _FreeScript
            End Get
            Set(ByVal value As String)
                _FreeScript = value
                IsUpdate = True
            End Set
        End Property

        Sub New(ByVal script As String)
            MyBase.Type = EnuType.FreeScript
            MyBase.Title = My.Resources.Text.Control._0150
            _FreeScript = script
            IsUpdate = True
        End Sub

        Friend Overrides Sub Dispose()
            _FreeScript = Nothing
            MyBase.Dispose()
        End Sub

        Public Overrides Function ToString() As String
            ' Shows at most the first 30 characters.
            Return Left(_FreeScript, 30)
        End Function

        ''' <summary>
        ''' The script is written verbatim between blank lines, after a "#FreeScript" marker line.
        ''' Nothing is checked, so any text here ends up in the root .htaccess.
        ''' </summary>
        Friend Overrides Function Render() As String
            Return String.Concat(vbCrLf, "#FreeScript", vbCrLf, _FreeScript, vbCrLf)
        End Function
    End Class

    ''' <summary>
    ''' Protection of one page or folder, either by login against a .htpasswd_ file or by a list of
    ''' allowed IPs. Path is fixed at construction.
    ''' </summary>
    <Serializable()> _
    Friend NotInheritable Class HtCdePwdProtect
        Inherits HtCommand

        Friend Enum EnuTypProtect
            User
            IP
        End Enum

        Private _Path As ZenleTro.WebElement.LinksManager.Link
        Private _RootPath As String
        Private _ListIP As List(Of String)
        Private _IdHtpasswd As String
        Private _TypProtect As EnuTypProtect

        Friend Property ListIP() As List(Of String)
            Get
                If _ListIP Is Nothing Then
                    _ListIP = New List(Of String)
                End If
                Return _ListIP
            End Get
            Set(ByVal value As List(Of String))
                _ListIP = value
                IsUpdate = True
            End Set
        End Property

        Friend ReadOnly Property Path() As ZenleTro.WebElement.LinksManager.Link
            Get
                Return _Path
            End Get
        End Property
        Friend Property RootPath() As String
            Get
                ' Filled from the connection's "RootPath" parameter on the first read while empty;
                ' a value that was set explicitly is kept.
                If String.IsNullOrEmpty(_RootPath) AndAlso WorkingSystem.OnlineConnection.ListParam.ContainsKey("RootPath") Then
                    _RootPath = WorkingSystem.OnlineConnection.ListParam("RootPath")
                End If
                Return _RootPath
            End Get
            Set(ByVal value As String)
                _RootPath = value
                IsUpdate = True
            End Set
        End Property


        Friend Property IdHtpasswd() As String
            Get
                Return _IdHtpasswd
            End Get
            Set(ByVal value As String)
                _IdHtpasswd = value
                IsUpdate = True
            End Set
        End Property

        Friend Property TypProtect() As EnuTypProtect
            Get
                Return _TypProtect
            End Get
            Set(ByVal value As EnuTypProtect)
                _TypProtect = value
                IsUpdate = True
            End Set
        End Property

        Sub New(ByVal PPath As ZenleTro.WebElement.LinksManager.Link)
            _Path = PPath
            MyBase.Type = EnuType.Security
            MyBase.Title = My.Resources.Text.Control._0151
            IsUpdate = True
        End Sub
        Friend Overrides Sub Dispose()
            _Path.Dispose()
            _Path = Nothing
            _RootPath = Nothing
            _ListIP.Clear()
            _ListIP = Nothing
            _IdHtpasswd = Nothing
            ' Assigning Nothing resets the enum to its first member, User.
            _TypProtect = Nothing
            MyBase.Dispose()
        End Sub

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If Not MyBase.Equals(obj) Then Return False

            Dim HtPwd As HtCdePwdProtect = TryCast(obj, HtCdePwdProtect)

            If HtPwd Is Nothing Then Return False
            If Path.CompareTo(HtPwd.Path) = -1 Then Return False
            If Not IdHtpasswd = HtPwd.IdHtpasswd Then Return False
            If Not ListIP.Equals(HtPwd.ListIP) Then Return False
            If Not TypProtect = HtPwd.TypProtect Then Return False

            Return True
        End Function

        Public Overrides Function ToString() As String
            Dim typeText As String
            If _TypProtect = EnuTypProtect.IP Then
                typeText = My.Resources.Text.Control._0175
            Else
                typeText = My.Resources.Text.Control._0176
            End If

            Dim link As String = Path.GetBaseLink
            If link = "" Then
                Return String.Concat(typeText, My.Resources.Text.Control._0177)
            End If

            If IsDirectory(link) Then
                Return String.Concat(typeText, My.Resources.Text.Control._0178, link)
            Else
                Return String.Concat(typeText, My.Resources.Text.Control._0179, Path.GetLink)
            End If
        End Function

        ''' <summary>
        ''' Protection needs a non-empty "RootPath" connection parameter, because RenderUser reads
        ''' it without checking and builds the AuthUserFile path from it.
        ''' </summary>
        Friend Shared Function IsPossible() As Boolean
            If Not WorkingSystem.OnlineConnection.ListParam.ContainsKey("RootPath") Then Return False
            If String.IsNullOrEmpty(WorkingSystem.OnlineConnection.ListParam("RootPath")) Then Return False
            Return True
        End Function


        Friend Function ListIPToString() As String
            Dim s As String = String.Empty
            For Each ip As String In ListIP
                If Not String.IsNullOrEmpty(s) Then
                    s = String.Concat(s, ", ")
                End If
                s = String.Concat(s, ip)
            Next
            Return s
        End Function

        Friend Overrides Function Render() As String
            If TypProtect = EnuTypProtect.IP Then
                Return RenderIP()
            Else
                Return RenderUser()
            End If
        End Function

        Private Function RenderIP() As String
            Dim html As String = String.Empty
            Dim htLink As String
            Dim activeLanguage As Language

            ' With no IP in the list nothing is rendered, so the file holds only the header and
            ' the target is not restricted.
            If ListIP.Count <= 0 Then Return html
            If IsDirectory(Path.GetBaseLink) Then
                html = String.Concat(vbCrLf, "order deny,allow", vbCrLf)
                html = html & "Deny from all" & vbCrLf
                For Each ip As String In ListIP
                    html = html & "Allow from " & ip & vbCrLf
                Next
                Return html
            End If

            ' A page has one file name per active language, so each gets its own <Files> block.
            ' The leading "/" is stripped because <Files> matches a bare file name.
            For Each activeLanguage In GlobalConfiguration.ListLanguage.ListOfActiveLanguage
                htLink = GetFileOrFolderName(Path.GetLink(activeLanguage.Code), True)
                If htLink.StartsWith("/") Then htLink = htLink.Substring(1, htLink.Length - 1)

                html = String.Concat(vbCrLf, html, "<Files ", htLink, ">", vbCrLf)
                html = String.Concat(html, "order deny,allow", vbCrLf)
                html = String.Concat(html, "Deny from all", vbCrLf)
                For Each ip As String In ListIP
                    html = html & "Allow from " & ip & vbCrLf
                Next
                html = String.Concat(vbCrLf, html, "</Files>", vbCrLf)

            Next

            Return html
        End Function

        Private Function RenderUser() As String
            ' Read without a key check; see IsPossible.
            Dim serverRootPath As String = WorkingSystem.OnlineConnection.ListParam("RootPath")
            Dim link As String
            Dim header As String = String.Empty
            Dim htLink As String
            Dim activeLanguage As Language

            If Not serverRootPath.EndsWith("/") Then serverRootPath &= "/"

            ' E.g. RootPath "/home/site" and Id "7" give "AuthUserFile /home/site/.htpasswd_7",
            ' the file written by SaveHtPasswrdRender.
            header = String.Concat("AuthUserFile ", serverRootPath, ".htpasswd", "_", IdHtpasswd, vbCrLf)
            ' /dev/null means no group file is used.
            header = String.Concat(header, "AuthGroupFile /dev/null", vbCrLf)
            header = String.Concat(header, "AuthName ", Chr(34), My.Resources.Text.Control._0174, Chr(34), vbCrLf)
            header = String.Concat(header, "AuthType Basic", vbCrLf)
            ' Login is required only for GET and POST requests.
            header = String.Concat(header, "<LIMIT GET POST>", vbCrLf)
            header = String.Concat(header, "Require valid-user", vbCrLf)
            header = String.Concat(header, "</LIMIT>", vbCrLf)

            ' A folder protection applies the header to the whole folder. A page gets it wrapped
            ' in one <Files> block per active language.
            If IsDirectory(Path.GetBaseLink) Then
                Return header
            End If

            link = String.Empty
            For Each activeLanguage In GlobalConfiguration.ListLanguage.ListOfActiveLanguage
                htLink = GetFileOrFolderName(Path.GetLink(activeLanguage.Code), True)
                If htLink.StartsWith("/") Then htLink = htLink.Substring(1, htLink.Length - 1)
                link = String.Concat(vbCrLf, link, "<Files ", Chr(34), htLink, Chr(34), ">", vbCrLf, header)
                link = String.Concat(vbCrLf, link, "</Files>", vbCrLf)
            Next
            Return link
        End Function
    End Class

End Namespace
