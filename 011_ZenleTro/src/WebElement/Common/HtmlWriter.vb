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
        ''' Writes into its own buffer, read back with ReadHtml.
        ''' </summary>
        Public Sub New()
            MyBase.New(New System.IO.StringWriter())
        End Sub

        ''' <summary>
        ''' The HTML written so far (writers created without a TextWriter, or on a StringWriter).
        ''' </summary>
        Public Function ReadHtml() As String
            Flush()
            Return InnerWriter.ToString()
        End Function

        ''' <summary>
        ''' "&lt;tag": attributes follow (WriteAttribute), then WriteCloseTag or WriteSelfCloseTag.
        ''' </summary>
        Public Sub WriteOpenTag(ByVal tagName As String)
            WriteBeginTag(tagName)
        End Sub

        Public Sub WriteCloseTag()
            Write(TagRightChar)
        End Sub

        Public Sub WriteSelfCloseTag()
            Write(SelfClosingTagEnd)
        End Sub

        ''' <summary>
        ''' "&lt;/tag&gt;", followed by a line break when lineBreak is True.
        ''' </summary>
        Public Overloads Sub WriteEndTag(ByVal tagName As String, ByVal lineBreak As Boolean)
            WriteEndTag(tagName)
            If lineBreak Then WriteLine()
        End Sub

        ''' <summary>
        ''' Text written as it is, with no encoding and no line break.
        ''' </summary>
        Public Sub WriteInlineText(ByVal text As String)
            Write(text)
        End Sub

        Public Sub WriteNonBreakingSpace()
            Write("&nbsp;")
        End Sub

        Public Sub WriteComment(ByVal text As String)
            WriteLine("<!-- " & text & " -->")
        End Sub

        Public Sub WriteDocType()
            WriteLine("<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">")
        End Sub

        ''' <summary>
        ''' A block of code (HTML, CSS...) written as it is. Each line takes the current indent when
        ''' indentLines; the block ends with a line break unless noLineBreak (blocks written before
        ''' the doctype must add nothing).
        ''' </summary>
        Public Sub WriteHtmlBlock(ByVal code As String, Optional ByVal indentLines As Boolean = True, Optional ByVal noLineBreak As Boolean = False)
            If String.IsNullOrEmpty(code) Then Return
            If indentLines AndAlso Indent > 0 Then
                Dim lines As String() = code.Replace(vbCrLf, vbLf).Split(ChrW(10))
                For i As Integer = 0 To lines.Length - 1
                    If i > 0 Then WriteLine()
                    Write(lines(i))
                Next
            Else
                InnerWriter.Write(code)
            End If
            If Not noLineBreak Then WriteLine()
        End Sub

        Public Sub WriteJsBlock(ByVal code As String)
            WriteHtmlBlock(code, False, False)
        End Sub

        ''' <summary>
        ''' Code put in a PHP block.
        ''' </summary>
        Public Sub WritePhpBlock(ByVal code As String, Optional ByVal endWithLineBreak As Boolean = True)
            InnerWriter.Write("<?php " & code & " ?>")
            If endWithLineBreak Then WriteLine()
        End Sub

        Public Sub WriteBeginConditionalCss(ByVal condition As String)
            WriteLine("<!--[" & condition & "]>")
        End Sub

        Public Sub WriteEndConditionalCss()
            WriteLine("<![endif]-->")
        End Sub

        ''' <summary>
        ''' In source render mode, the place where the code editor inserts new blocks of that
        ''' position.
        ''' </summary>
        Public Sub WriteSourceEditBlock(ByVal scriptPosition As EnuScriptPosition)
            WriteLine("<!--SourceEditBlock|" & Convert.ToInt32(scriptPosition) & "|-->")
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
                WriteAttribute("onclick", Link.GetLink(Nothing))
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

        ''' <summary>
        ''' Writes the HTML held by the element's property (a LocalizableHtml, in the page's culture),
        ''' editable in place in the editor (see ElementBase.RenderBeginTextEdit). Used by the generic
        ''' elements' oe:property:htmledit tag.
        ''' </summary>
        Public Sub WriteHtmlBlockEdit(ByVal element As Elements.ElementBase, ByVal propertyName As String, ByVal multiline As Boolean)
            element.RenderBeginTextEdit(Me, propertyName, multiline)
            Dim prop As Reflection.PropertyInfo = element.GetType().GetProperty(propertyName)
            Dim value As Object = If(prop Is Nothing, Nothing, prop.GetValue(element, Nothing))
            If TypeOf value Is DataType.LocalizableString Then
                Write(CType(value, DataType.LocalizableString).GetValue(element.Page.Culture))
            ElseIf value IsNot Nothing Then
                Write(value.ToString())
            End If
            element.RenderEndTextEdit(Me)
        End Sub

        ''' <summary>
        ''' As WriteHtmlBlockEdit, inside a link to the target of link (a LinksManager.Link) when it has one.
        ''' </summary>
        Public Sub WriteHtmlBlockLinkEdit(ByVal element As Elements.ElementBase, ByVal propertyName As String, ByVal multiline As Boolean, ByVal link As Object, ByVal withTarget As Boolean, Optional ByVal culture As String = "Current")
            Dim lnk As LinksManager.Link = TryCast(link, LinksManager.Link)
            If lnk Is Nothing Then
                WriteHtmlBlockEdit(element, propertyName, multiline)
                Exit Sub
            End If
            WriteOpenTag("a")
            WriteHrefAttribute(element, lnk, withTarget, culture)
            WriteCloseTag()
            WriteHtmlBlockEdit(element, propertyName, multiline)
            WriteEndTag("a")
        End Sub

    End Class

End Namespace
