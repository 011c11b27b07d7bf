' Forwards the template group's BindEvents, Init and StartSelect calls to the template popup menu.
Namespace Forms.Main.RibbonCore.RPPage

    Public NotInheritable Class RPGTemplate
        Friend Shared Sub BindEvents()
            PMTemplate.BindEvents()
        End Sub
        Friend Shared Sub Init()
            PMTemplate.Init()
        End Sub

        Friend Shared Sub StartSelect()
            PMTemplate.StartSelect()
        End Sub


    End Class

End Namespace
