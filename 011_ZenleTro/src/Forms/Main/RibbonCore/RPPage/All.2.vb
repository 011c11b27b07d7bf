' Passes the page ribbon's three lifecycle calls on to its six groups in a fixed order:
' BindEvents, Init and StartSelect. Init creates the tooltips before any group initializes.
Namespace Forms.Main.RibbonCore.RPPage
Public NotInheritable Class All

    Friend Shared Sub BindEvents()

        RPGClipboard.BindEvents()
        RPGDocument.BindEvents()
        RPGManagement.BindEvents()
        RPGStyles.BindEvents()
        RPGTemplate.BindEvents()
        RPGPublication.BindEvents()
    End Sub

    Friend Shared Sub Init()
        ToolTip.Init()
        RPGClipboard.Init()
        RPGDocument.Init()
        RPGManagement.Init()
        RPGStyles.Init()
        RPGTemplate.Init()
        RPGPublication.Init()
    End Sub

    Friend Shared Sub StartSelect()
        RPGClipboard.StartSelect()
        RPGDocument.StartSelect()
        RPGManagement.StartSelect()
        RPGStyles.StartSelect()
        RPGTemplate.StartSelect()
        RPGPublication.StartSelect()
    End Sub

End Class
End Namespace
