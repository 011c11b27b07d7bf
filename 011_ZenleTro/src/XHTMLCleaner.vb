' Two shared functions rewrite stored HTML, one for display and editing in the application and one
' for export. Both parse with HtmlAgilityPack and, on any failure, report through OEBug.Capture
' (shown and logged) and return the input unchanged. The editor path turns font sizes into Fs1 to
' Fs6 classes, strips sizcache and sizset attributes, unwraps bare font tags, turns paragraphs
' into breaks and tidies each line. The export path rewrites matched link anchors with click
' handlers and converts font elements into spans carrying classes and inline styles.
Imports HtmlAgilityPack
Imports System.Text.RegularExpressions
Imports ZenleTro.Tools

Public Class XHTMLCleaner

#Region "Methodes"

    ''' <summary>
    ''' Nettoie le code HTML pour affichage et edition dans l'application
    ''' </summary>
    Public Shared Function CleanLocalizableHtmlEditor(ByVal Value As String) As String

        ' Null or empty input is returned as is, before any parsing.
        If String.IsNullOrEmpty(Value) Then Return Value

        Dim ret As String

        Try

            'traitement des tags 
            Dim HtmlDoc As New HtmlDocument
            HtmlDoc.LoadHtml(Value)
            HtmlDoc.OptionFixNestedTags = True
            ' With OptionWriteEmptyNodes set, empty elements are written in closed form when
            ' OuterHtml is read below.
            HtmlDoc.OptionWriteEmptyNodes = True
            Dim Nodes As HtmlNodeCollection = HtmlDoc.DocumentNode.SelectNodes("//*")
            If Nodes IsNot Nothing Then
                For Each item As HtmlNode In Nodes
                    If item.Name.Equals("font") Then
                        Dim text As String = item.GetAttributeValue("size", String.Empty)
                        ' Sizes "1" to "6" become class FsN and replace any existing class; any
                        ' other value drops size, so size="7" or a font with no size loses the
                        ' attribute.
                        Select Case text
                            Case "1"
                                item.SetAttributeValue("class", "Fs1")
                            Case "2"
                                item.SetAttributeValue("class", "Fs2")
                            Case "3"
                                item.SetAttributeValue("class", "Fs3")
                            Case "4"
                                item.SetAttributeValue("class", "Fs4")
                            Case "5"
                                item.SetAttributeValue("class", "Fs5")
                            Case "6"
                                item.SetAttributeValue("class", "Fs6")
                            Case Else
                                item.Attributes.Remove("size")
                        End Select
                    End If
                    item.Attributes.Remove("sizcache")
                    item.Attributes.Remove("sizset")
                    ' A font left with no attributes, such as <font size="9">x</font>, is removed,
                    ' but its children are kept in the parent, so "x" survives.
                    If item.Attributes.Count = 0 And item.Name.Equals("font") Then item.ParentNode.RemoveChild(item, True)
                Next
            End If
            '----------------------------------------------------------------------------

            ret = HtmlDoc.DocumentNode.OuterHtml
            ' Only bare <p> tags match: "<p>a</p><p>b</p>" becomes "a<br />b<br />", while a <p>
            ' with attributes keeps its opening tag.
            ret = Replace(ret, "<p>", "")
            ret = Replace(ret, "</p>", "<br />")

            ' Runs of whitespace, newlines included, become one space, so lines can be split on
            ' breaks alone.
            Dim objRegEx As New Regex("\s+", RegexOptions.Multiline)
            ret = objRegEx.Replace(ret, " ")

            Dim listTagBR() As String = Split(ret, "<br />")

            Dim listTxtFinal As New List(Of String)
            Dim i As Integer = 0
            For Each str As String In listTagBR
                ' A line that is empty or holds only &nbsp; becomes a single &nbsp;, so blank
                ' lines keep their height. Other lines lose trailing &nbsp; entities, six
                ' characters each, so " a&nbsp;&nbsp; " becomes "a".
                Dim strSansTagHTML As String = str.Replace("&nbsp;", "").Trim
                If String.IsNullOrEmpty(strSansTagHTML) Then
                    str = "&nbsp;"
                Else
                    str = str.Trim
                    While str.EndsWith("&nbsp;")
                        str = str.Substring(0, str.Length - 6)
                        str = str.Trim
                    End While
                End If
                ' A line holding only the pilcrow gets an &nbsp; after it.
                If str.Equals("¶") Then
                    listTxtFinal.Add("¶&nbsp;")
                Else
                    listTxtFinal.Add(str)
                End If
            Next
            ' The lines are rejoined with "<br />". For "a<br />b<br />" the segments are "a", "b"
            ' and "", which gives "a<br />b<br />&nbsp;".
            For Each strText As String In listTxtFinal
                If i = 0 Then
                    ret = strText
                Else
                    ret += "<br />" & strText
                End If
                i += 1
            Next

        Catch ex As Exception
            ' The original Value is returned, so the caller still gets usable text after the error
            ' is reported.
            Call OEBug.Capture(ex, True, True)
            ret = Value
        End Try

        Return ret

    End Function


    Public Shared Function CleanLocalizableHtmlExport(ByVal Element As WebElement.Elements.ElementBase, ByVal Value As String, ByVal Links As Dictionary(Of String, WebElement.LinksManager.Link)) As String

        If String.IsNullOrEmpty(Value) Then Return Value

        Dim ret As String
        Try

            ' Whitespace is collapsed before parsing here, whereas the editor path does it after
            ' serialising.
            Dim objRegEx As New Regex("\s+", RegexOptions.Multiline)
            Value = objRegEx.Replace(Value, " ")

            Dim HtmlDoc As New HtmlDocument
            HtmlDoc.LoadHtml(Value)
            HtmlDoc.OptionFixNestedTags = True
            HtmlDoc.OptionWriteEmptyNodes = True
            Dim Nodes As HtmlNodeCollection

            ''lien href output avec l'appel a la methode JS : 
            Nodes = HtmlDoc.DocumentNode.SelectNodes("//a")
            If Nodes IsNot Nothing Then
                For Each item As HtmlNode In Nodes
                    Dim href As String = item.GetAttributeValue("href", String.Empty)
                    For Each lnk As KeyValuePair(Of String, WebElement.LinksManager.Link) In Links
                        If href.Equals("file:///" & lnk.Key) Then
                            Dim newHref As String = lnk.Value.GetRelativeLink(Element.Page, Element.Page.Culture)
                            item.SetAttributeValue("href", newHref)
                            ' A link without a Target keeps only the new href and gets no click
                            ' handler.
                            If lnk.Value.Target Is Nothing Then Exit For
                            Select Case lnk.Value.Target.Target
                                Case "_popup"
                                    ' The appended "return false" stops the browser following the
                                    ' href; "_popup" uses the link's script, "_blank" opens the
                                    ' href in a new window, and any other target gets no handler.
                                    item.Attributes.Add("onclick", lnk.Value.Target.GetJsTarget(String.Empty, "") & ";return false")
                                Case "_blank"
                                    item.Attributes.Add("onclick", "window.open(this.href);return false")
                            End Select
                            Exit For
                        End If
                    Next
                    'supp attribut unselectable :
                    item.Attributes.Remove("unselectable")
                Next
            End If

            '----------------------------------------------------------------------------------------------------
            'supp des tags FONT : 
            Nodes = HtmlDoc.DocumentNode.SelectNodes("//font")
            If Nodes IsNot Nothing Then
                For Each node As HtmlNode In Nodes

                    Dim style As String = String.Empty
                    Dim color As String = node.GetAttributeValue("color", String.Empty)
                    Dim sizeFt As String = node.GetAttributeValue("size", String.Empty)
                    Dim fontFamily As String = node.GetAttributeValue("face", String.Empty)
                    Dim class1 As String = node.GetAttributeValue("class", String.Empty)
                    If Not String.IsNullOrEmpty(color) Then
                        style &= "color:" & color & ";"
                        node.Attributes.Remove("color")
                    End If

                    ' Size is turned into a class only when the font has no class yet: "1" to "6"
                    ' give FsN, any other value such as "12px" becomes the inline style
                    ' font-size:12px;.
                    If Not String.IsNullOrEmpty(sizeFt) And String.IsNullOrEmpty(class1) Then
                        'classe : 
                        Select Case sizeFt.Trim
                            Case "1"
                                class1 = "Fs1"
                            Case "2"
                                class1 = "Fs2"
                            Case "3"
                                class1 = "Fs3"
                            Case "4"
                                class1 = "Fs4"
                            Case "5"
                                class1 = "Fs5"
                            Case "6"
                                class1 = "Fs6"
                            Case Else
                                style &= "font-size:" & sizeFt & ";"
                        End Select
                        If Not String.IsNullOrEmpty(class1) Then
                            ' This runs only when the font had no class, so a second class
                            ' attribute is not added.
                            node.Attributes.Add("class", class1)
                        End If
                    End If
                    ' Size is removed in every case, including when a class already existed and
                    ' the size was ignored.
                    node.Attributes.Remove("size")

                    If Not String.IsNullOrEmpty(fontFamily) Then
                        'font-family : 
                        Dim lstFF() As String = Split(fontFamily.Trim, ",")
                        Dim strFF As String = String.Empty
                        For Each s As String In lstFF
                            s = s.Trim
                            If s.Contains(" ") Then
                                strFF &= "'" & s & "',"
                            Else
                                strFF &= s & ","
                            End If
                        Next
                        If strFF.EndsWith(",") Then strFF = strFF.Substring(0, strFF.Length - 1)
                        style &= "font-family:" & strFF & ";"
                        node.Attributes.Remove("face")
                    End If
                    ' Renaming keeps the remaining attributes and the children; style is only
                    ' written when color, a non-class size or a face added something.
                    node.Name = "span"
                    If Not String.IsNullOrEmpty(style) Then node.SetAttributeValue("style", style)
                Next
            End If

            ret = HtmlDoc.DocumentNode.OuterHtml

        Catch ex As Exception
            Call OEBug.Capture(ex, True, True)
            ' On failure the whitespace-collapsed Value is returned, not the text the caller
            ' passed in.
            ret = Value
        End Try

        Return ret

    End Function

#End Region

End Class
