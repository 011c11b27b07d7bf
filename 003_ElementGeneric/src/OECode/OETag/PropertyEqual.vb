Imports HtmlAgilityPack

Namespace OECode.OETag

    Public Class PropertyEqual


        ''' <summary>
        ''' Le bloc if Equal permet de vérifier la valeur de Gproperty par rapport à une valeur 
        ''' constante.
        ''' Il se comporte comme un conditionnelle classique (if then)
        ''' </summary>
        Friend Shared Sub Extract(gData As GData, currentNode As HtmlAgilityPack.HtmlNode, ByRef childList As List(Of GSourceBlockBase), ByRef buildResult As BuildResult, Optional ByVal parentProperty As GPropertyBase = Nothing)
            ' When no property is found this stops without adding a block, leaving buildResult as
            ' the lookup left it.
            Dim gProperty As GPropertyBase = Builder.ExtractPropertyByAtt("name", currentNode, gData, parentProperty, buildResult, Nothing)
            If gProperty Is Nothing Then Exit Sub
            Dim value As HtmlAgilityPack.HtmlAttribute = currentNode.Attributes("value")
            ' The value attribute is required, but an empty value is accepted and compared as an
            ' empty string.
            If value Is Nothing Then
                buildResult = New BuildResult(String.Format(My.Resources.Other._0030, currentNode.Name), currentNode.Line)
                Exit Sub
            End If
            ' Children keep the same parent property as this block. On error the nested result
            ' replaces the caller's and nothing is added.
            buildResult = Builder.ExtractAllBlock(gData, currentNode, parentProperty)
            If buildResult.HasError Then Exit Sub
            Dim gBlockVar As New GSourceBlockPropertyEqual(gProperty, parentProperty, value.Value, buildResult.ChildList)
            childList.Add(gBlockVar)
        End Sub

    End Class
End Namespace
