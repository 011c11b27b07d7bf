' Handles an oe:property:htmledit tag by adding a GSourceBlockPropertyHtmlEdit block. The "name"
' attribute must resolve to a LocalizableHtml property, and an optional "linkname" attribute must
' resolve to a Link property. If the linkname lookup fails, the block is still added, but
' buildResult holds the error and the caller stops there.
Imports HtmlAgilityPack
Imports zenleTro.WebElement
Imports zenleTro.FileManager
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.LinksManager

Namespace OECode.OETag

Public Class PropertyHtmlEdit

#Region "Fudge"
    Friend Shared Sub Extract(ByVal gData As GData, ByVal currentNode As HtmlNode, ByRef childList As List(Of GSourceBlockBase), ByRef buildResult As BuildResult, Optional ByVal parentProperty As GPropertyBase = Nothing)
        Dim propertyWrite As GPropertyBase = Builder.ExtractPropertyByAtt("name", currentNode, gData, parentProperty, buildResult, {GetType(LocalizableHtml)})
        If propertyWrite IsNot Nothing Then
            Dim sBlockPropertyHtmlEdit As New GSourceBlockPropertyHtmlEdit(propertyWrite, parentProperty)

            If currentNode.Attributes("linkname") IsNot Nothing Then
                Dim propertyLink As GPropertyBase = Builder.ExtractPropertyByAtt("linkname", currentNode, gData, parentProperty, buildResult, {GetType(Link)})
                If propertyLink IsNot Nothing Then
                    sBlockPropertyHtmlEdit.GPropertyLink = propertyLink
                End If
            End If

            ' Only the value "no", in any case, turns Multiline off. A missing attribute, an empty
            ' value, or any other value such as "false" leaves Multiline on.
            Dim att As HtmlAttribute = currentNode.Attributes("multiline")
            If att IsNot Nothing AndAlso Not String.IsNullOrEmpty(att.Value) AndAlso att.Value.ToLower.Equals("no") Then
                sBlockPropertyHtmlEdit.Multiline = False
            Else
                sBlockPropertyHtmlEdit.Multiline = True
            End If

            childList.Add(sBlockPropertyHtmlEdit)
        End If
    End Sub

#End Region
End Class
End Namespace
