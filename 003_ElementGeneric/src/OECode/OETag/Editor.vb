' Handles editor and else tags. An editor tag needs a state attribute; its inner content is
' extracted recursively with no parent property and wrapped in an editor block. An else tag only
' adds a marker block carrying the optional ifequal value.
Imports HtmlAgilityPack

Namespace OECode.OETag

    Public Class Editor


        Friend Shared Sub Extract(gData As GData, currentNode As HtmlAgilityPack.HtmlNode, ByRef childList As List(Of GSourceBlockBase), ByRef buildResult As BuildResult)
            Dim state As HtmlAgilityPack.HtmlAttribute = currentNode.Attributes("state")
            If state Is Nothing Then
                buildResult = New BuildResult(String.Format(My.Resources.Other._0029, currentNode.Name), currentNode.Line)
                Exit Sub
            End If
            ' The recursive result replaces the caller's buildResult, so a nested error reaches
            ' the caller and stops the editor block from being added.
            buildResult = Builder.ExtractAllBlock(gData, currentNode, Nothing)
            If buildResult.HasError Then Exit Sub
            Dim gBlockEditor As New GSourceBlockEditor(state.Value, buildResult.ChildList)
            childList.Add(gBlockEditor)
        End Sub
    End Class

    Public Class [Else]

        Friend Shared Sub Extract(gData As GData, currentNode As HtmlAgilityPack.HtmlNode, ByRef childList As List(Of GSourceBlockBase), ByRef buildResult As BuildResult)
            'la structure ELSE permet de découper le choice en : 
            'SI valeur du choice = valeur ELSE On affiche ce bloc

            Dim gBlockElse = New GSourceBlockElse()

            Dim ifEqual As HtmlAgilityPack.HtmlAttribute = currentNode.Attributes("ifequal")
            If ifEqual IsNot Nothing Then
                gBlockElse.IfEqual = ifEqual.Value
            End If

            childList.Add(gBlockElse)
            Exit Sub

        End Sub

    End Class

End Namespace
