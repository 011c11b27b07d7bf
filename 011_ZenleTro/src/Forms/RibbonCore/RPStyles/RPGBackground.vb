' Forwards BindEvents and Init to the image and repeat helpers, and on selection refreshes the
' repeat and colour buttons, handing each button to its helper; the shared GDDColor helper is
' bound and initialised from All, not here.
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.ObjectInspector
Imports zenleTro.Common
Imports zenleTro.Tools
Imports zenleTro.WebElement
Imports zenleTro.WebElement.StylesManager

Namespace Forms.RibbonCore.RPStyles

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
