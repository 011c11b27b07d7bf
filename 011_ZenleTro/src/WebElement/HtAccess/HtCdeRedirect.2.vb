' Models one redirect rule for a server configuration file, pairing an old link with a new target
' and a temporary or permanent kind. The constructor and Update fill both links and the kind, the
' property setters raise the inherited IsUpdate flag, and Render turns the state into one
' directive line prefixed with the FTP connection's default folder. The link getters create an
' empty link on first read, so ToString and Render can run before a link is assigned.
Namespace WebElement.HtAccess

    <Serializable()> Friend NotInheritable Class HtCdeRedirect
        Inherits HtCommand

        Friend Enum EnuTypeRedirect

            Temp ' Temporaire 302  
            Permanent ' Permanent 301

        End Enum

        Private _OdlUrl As WebElement.LinksManager.Link

        Private _NewUrl As WebElement.LinksManager.Link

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
        ''' Reading never raises IsUpdate. Only assigning a new link does, so edits made inside the
        ''' returned Link are not tracked here.
        ''' </summary>
        Friend Property NewUrl() As WebElement.LinksManager.Link
            Get
                If _NewUrl Is Nothing Then
                    _NewUrl = New WebElement.LinksManager.Link
                End If
                Return _NewUrl
            End Get
            Set(ByVal value As WebElement.LinksManager.Link)
                _NewUrl = value
                IsUpdate = True
            End Set
        End Property

        Friend Property OdlUrl() As WebElement.LinksManager.Link
            Get
                If _OdlUrl Is Nothing Then
                    _OdlUrl = New WebElement.LinksManager.Link
                End If
                Return _OdlUrl
            End Get
            Set(ByVal value As WebElement.LinksManager.Link)
                _OdlUrl = value
                IsUpdate = True
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------
        ' Dispose
        '-------------------------------------------------------------------------------------------------- 
        Friend Overrides Sub Dispose()

            _NewUrl.Dispose()
            _NewUrl = Nothing

            _OdlUrl.Dispose()
            _OdlUrl = Nothing

            _typeRedirect = EnuTypeRedirect.Temp

            MyBase.Dispose()

        End Sub

        '-------------------------------------------------------------------------------------------------- 
        ' Initialisation si nouveau
        '-------------------------------------------------------------------------------------------------- 
        Public Sub New(ByVal PTypeRedirect As EnuTypeRedirect, ByVal POdlUrl As WebElement.LinksManager.Link, ByVal PNewUrl As String)
            ' Type and Title use base setters that leave IsUpdate alone, and the old link bypasses
            ' its setter. The TypeRedirect setter and the final line are what mark the new command
            ' as pending.
            Type = EnuType.Redirect
            Title = My.Resources.Text.Control._0152
            _OdlUrl = POdlUrl
            NewUrl = New WebElement.LinksManager.Link
            ' The target is always stored as a FreeUrl link built from the given text.
            NewUrl.UpdateLink(ZenleTro.WebElement.LinksManager.Link.EnuLinkType.FreeUrl, PNewUrl, Nothing)
            TypeRedirect = PTypeRedirect
            IsUpdate = True
        End Sub

        '-------------------------------------------------------------------------------------------------- 
        ' Mise à jour de la zone de redirection
        '-------------------------------------------------------------------------------------------------- 
        Friend Sub Update(ByVal PTypeRedirect As EnuTypeRedirect, ByVal POdlUrl As WebElement.LinksManager.Link, ByVal PNewUrl As String)
            ' The old link reference is replaced by the caller's object, while the existing NewUrl
            ' link is rewritten in place rather than recreated.
            OdlUrl = POdlUrl
            NewUrl.UpdateLink(ZenleTro.WebElement.LinksManager.Link.EnuLinkType.FreeUrl, PNewUrl, Nothing)
            TypeRedirect = PTypeRedirect
            IsUpdate = True
        End Sub

        '--------------------------------------------------------------------------------------------------
        ' ToString
        '--------------------------------------------------------------------------------------------------
        Public Overrides Function ToString() As String
            Return OdlUrl.GetLink(Nothing) & " -> " & NewUrl.GetLink(Nothing)
        End Function

        '-------------------------------------------------------------------------------------------------- 
        ' Retour le rendu
        '-------------------------------------------------------------------------------------------------- 
        Friend Overrides Function Render() As String
            ' CType throws if the online connection is not an FTPConnection. With a default folder
            ' "www", an old link rendering as "a.html" and a new one as "b.html", a permanent rule
            ' gives "Redirect permanent www/a.html b.html" and a temporary one gives "RedirectTemp
            ' www/a.html b.html".
            Dim FtpRoot As String = CType(ZenleTro.Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection, ZenleTro.WebSite.Connection.FTPConnection).DefaultFolder
            If TypeRedirect = EnuTypeRedirect.Permanent Then
                Return "Redirect permanent" & " " & FtpRoot & "/" & OdlUrl.GetLink(Nothing) & " " & NewUrl.GetLink(Nothing)
            Else
                Return "RedirectTemp" & " " & FtpRoot & "/" & OdlUrl.GetLink(Nothing) & " " & NewUrl.GetLink(Nothing)
            End If
        End Function

    End Class

End Namespace
