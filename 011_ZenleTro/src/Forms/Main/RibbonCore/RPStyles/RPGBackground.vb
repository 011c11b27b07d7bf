' Background ribbon group: forwards BindEvents and Init to the image picker and the repeat menu.
' On selection it refreshes the repeat and color controls, passing each the ribbon button it
' updates.
Imports zenleTro.WebElement.Elements.ElementBase
Imports zenleTro.WebElement.Elements.ElementsType
Imports zenleTro.WebElement.StylesManager

Namespace Forms.Main.RibbonCore.RPStyles
    Public NotInheritable Class RPGBackground

        Friend Shared Sub BindEvents()

            PCCImage.BindEvents()
            PMBackRepeat.BindEvents()

        End Sub

        Friend Shared Sub Init()

            PCCImage.Init()
            PMBackRepeat.Init()

        End Sub

        Friend Shared Sub StartSelect()

            PMBackRepeat.StartSelect(CurrentFrmMain.BBIElementBackgroundRepeat)
            GDDColor.StartSelect(CurrentFrmMain.BBIElementBackgroundColor)

        End Sub

    End Class

End Namespace
