' Models one ErrorDocument directive, which pairs an error code with a target link, and turns it
' into a directive line. The constructor and Update store the target as a free-URL link. Every
' property setter and Update set IsUpdate, so any change marks the command as modified. Render
' builds the directive line from Type, ErrorCode and the link, and Dispose releases the link
' before the base cleanup.
Namespace WebElement.HtAccess
    '    # for error eg:
    'ErrorDocument 404 /error/404.html

    <Serializable>
    Friend NotInheritable Class HtCdeErrorDocument
        Inherits HtCommand

        Friend Property ErrorCode As String
            Get
                Return _ErrorCode
            End Get
            Set(value As String)
                _ErrorCode = value
                ' Set on every assignment, even when the value is unchanged.
                IsUpdate = True
            End Set
        End Property

        Friend Property Url As LinksManager.Link
            Get
                Return _Url
            End Get
            Set(value As LinksManager.Link)
                _Url = value
                IsUpdate = True
            End Set
        End Property

        Private _ErrorCode As String
        Private _Url As LinksManager.Link

        Public Sub New(ByVal pErrorCode As String, ByVal pUrl As String, ByVal pTitle As String)
            MyBase.New()
            Type = EnuType.ErrorDocument
            Title = pTitle
            ErrorCode = pErrorCode

            ' Url must exist before Update, Render or ToString, which call it without a Nothing
            ' check.
            Url = New LinksManager.Link
            ' The title is not passed to the link.
            Url.UpdateLink(LinksManager.Link.EnuLinkType.FreeUrl, pUrl, Nothing)

            IsUpdate = True
        End Sub

        Friend Overloads Sub Update(pErrorCode As String, pUrl As String, pTitle As String)
            Title = pTitle

            ErrorCode = pErrorCode

            ' Updates the existing link object in place instead of replacing it.
            Url.UpdateLink(LinksManager.Link.EnuLinkType.FreeUrl, pUrl, Nothing)

            IsUpdate = True
        End Sub

        Friend Overrides Sub Dispose()
            Type = EnuType.ErrorDocument
            ' Going through the property also sets IsUpdate.
            ErrorCode = Nothing

            Url.Dispose()

            MyBase.Dispose()
        End Sub

        Public Overrides Function ToString() As String
            Return String.Concat(Url.GetLink())
        End Function

        Friend Overrides Function Render() As String
            ' The enum is concatenated by its name, so code "404" with a link returning
            ' "/error/404.html" renders "ErrorDocument 404 /error/404.html".
            Return String.Concat(Type, " ", ErrorCode, " ", Url.GetLink())
        End Function

    End Class
End Namespace
