' RPGModels' three entry points all have empty bodies, so the calls made from All change nothing.
Namespace Forms.RibbonCore.RPStyles

    Public NotInheritable Class RPGModels

        Friend Shared Sub BindEvents()
        End Sub

        Friend Shared Sub Init()
        End Sub

        Friend Shared Sub StartSelect()
        End Sub

    End Class

End Namespace
