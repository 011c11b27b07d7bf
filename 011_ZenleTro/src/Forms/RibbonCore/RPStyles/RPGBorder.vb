' Forwards BindEvents and Init to the border size and style helpers; on selection it refreshes the
' size, style and colour buttons, each helper receiving the button it updates, with GDDColor
' shared across groups and set up from All.
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.ObjectInspector
Imports zenleTro.Common
Imports zenleTro.Tools
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement

Namespace Forms.RibbonCore.RPStyles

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
