Namespace WebElement.Common
    ''' <summary>
    ''' Gere l'ajout des attributs de liens pour les elements.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class HtmlWriter
        Inherits System.Web.UI.HtmlTextWriter

        Public Sub New(ByVal TextWriter As System.IO.TextWriter)
            MyBase.New(TextWriter)
        End Sub

        ''' <summary>
        ''' In editor render mode the href is a bare "#", and Culture, Param and the target are
        ''' ignored. Clicking in the designer therefore never navigates.
        ''' </summary>
        Public Sub WriteHrefAttribute(ByVal Element As Elements.ElementBase, ByVal Link As ZenleTro.WebElement.LinksManager.Link, ByVal WithTarget As Boolean, Optional ByVal Culture As String = "Current", Optional ByVal Param As String = "")
            If Element.Page.RenderMode = Page.EnuTypeRenderMode.Editor Then
                WriteAttribute("href", "#")
                Exit Sub
            End If

            ' "Current" is a marker for the page's own culture. Any other string is passed on as a
            ' culture name.
            If Culture.Equals("Current") Then Culture = Element.Page.Culture
            Dim HrefUrl As String = Link.GetRelativeLink(Element.Page, Culture)
            ' When the link resolves to nothing, neither href nor onclick is written, so the
            ' anchor has no destination.
            If String.IsNullOrEmpty(HrefUrl) Then
                Exit Sub
            End If

            ' Param is appended as is, with no separator added. For example, "page.html" with
            ' Param "?id=3" gives "page.html?id=3".
            HrefUrl &= Param

            WriteAttribute("href", HrefUrl)

            If WithTarget = True Then
                If Link.Target IsNot Nothing Then
                    Dim _Target As String = Link.Target.Target
                    Select Case _Target
                        ' The popup script gets an empty URL here because the href is already
                        ' written. "return false" stops the browser from also following the href.
                        ' Target values other than these two write no onclick and leave normal
                        ' navigation.
                        Case "_popup"
                            WriteAttribute("onclick", Link.Target.GetJsTarget(String.Empty, "") & ";return false")
                        Case "_blank"
                            WriteAttribute("onclick", "window.open(this.href);return false")
                    End Select
                End If
            End If
        End Sub

        ''' <summary>
        ''' Nothing is written in editor mode, so designer clicks do nothing.
        ''' </summary>
        Public Sub WriteOnClickLinkAttribute(ByVal Element As Elements.ElementBase, ByVal Link As LinksManager.Link, ByVal WithTarget As Boolean, Optional ByVal Culture As String = "Current")
            If Element.Page.RenderMode = Page.EnuTypeRenderMode.Editor Then
                Exit Sub
            End If

            Dim _OnClick As String

            If Culture.Equals("Current") Then Culture = Element.Page.Culture

            ' A preformatted JavaScript link becomes the onclick body unchanged, without "return
            ' false" and regardless of WithTarget.
            If Link.GetLinkType(Culture) = ZenleTro.WebElement.LinksManager.Link.EnuLinkType.JavascriptPreformat Then
                WriteAttribute("onclick", Link.GetBaseLink(Nothing))
            Else

                Dim HrefUrl As String = Link.GetRelativeLink(Element.Page, Culture)
                If String.IsNullOrEmpty(HrefUrl) Then
                    Exit Sub
                End If

                _OnClick = String.Empty

                ' With no target, or an unrecognised one, the click navigates in the same window.
                ' The URL is placed inside single quotes in the script.
                If WithTarget = True And Link.Target IsNot Nothing Then
                    Select Case Link.Target.Target
                        Case "_popup" : _OnClick = Link.Target.GetJsTarget(HrefUrl, "")
                        Case "_blank" : _OnClick = "window.open('" & HrefUrl & "')"
                        Case Else : _OnClick = "document.location = '" & HrefUrl & "'"
                    End Select
                Else
                    _OnClick = "document.location = '" & HrefUrl & "'"
                End If

                WriteAttribute("onclick", _OnClick & ";return false")
            End If
        End Sub

    End Class

End Namespace
