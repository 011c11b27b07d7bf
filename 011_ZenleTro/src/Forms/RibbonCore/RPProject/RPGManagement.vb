' Supplies the BindEvents, Init and StartSelect entry points used by the other RPProject ribbon
' classes; here all three have empty bodies.
Imports zenleTro.WebSite.Config
Imports zenleTro.Forms.UserControls
Imports DevExpress.XtraBars
Imports ZenleTro.My.Resources
Imports zenleTro.WebElement.Common

Imports zenleTro.WebElement.LinksManager

Namespace Forms.RibbonCore.RPProject
Public NotInheritable Class RPGManagement


#Region "InitStartProgramEvent"
    Friend Shared Sub BindEvents()

    End Sub

    Friend Shared Sub Init()

    End Sub

    Friend Shared Sub StartSelect()


    End Sub
#End Region

End Class
End Namespace
