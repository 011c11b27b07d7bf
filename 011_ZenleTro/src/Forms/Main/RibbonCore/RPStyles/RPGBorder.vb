' Border ribbon group: forwards BindEvents and Init to the size and style menus. On selection it
' refreshes size, style and color, passing each the main form button it updates.
Namespace Forms.Main.RibbonCore.RPStyles
    Public NotInheritable Class RPGBorder

        Friend Shared Sub BindEvents()

            PMBorderSize.BindEvents()
            PMBorderStyle.BindEvents()

        End Sub

        Friend Shared Sub Init()

            PMBorderSize.Init()
            PMBorderStyle.Init()

        End Sub

        Friend Shared Sub StartSelect()

            PMBorderSize.StartSelect(CurrentFrmMain.BBIElementBorderSize)
            PMBorderStyle.StartSelect(CurrentFrmMain.BBIElementBorderStyle)
            GDDColor.StartSelect(CurrentFrmMain.BBIElementBorderColor)

        End Sub

    End Class

End Namespace
