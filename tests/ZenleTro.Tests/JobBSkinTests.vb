Imports ZenleTro
Imports DevExpress.XtraBars

''' <summary>
''' A3 switch the UI skin: application menu > Skin, one check item per skin (BSIAppConfig). The
''' dark skin (DrabeVia) also loads the dark image libraries LibImg16_Dark/LibImg32_Dark, which the
''' tree does not hold, so only the light skin is switched to here.
''' </summary>
<Collection("Program")>
Public Class JobBSkinTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    <Fact>
    Public Sub SkinItemSetsTheSkinAndItsSetting()
        Dim menu = BaseForm.CurrentFrmMain.BSIAppConfigSkin
        Dim items = menu.ItemLinks.Cast(Of BarItemLink).Select(Function(l) l.Item).ToList()
        Assert.Equal({"ZendeNix", "DrabeVia"}, items.Select(Function(i) CStr(i.Tag)).ToArray())
        ' Another skin is active (as a setting from an older version would leave it).
        DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle("Office 2013")
        Tools.Common.ApplicationConfig.AppSkinName = ""
        Dim images = BaseForm.CurrentFrmMain.SkinsImages16.Images.Count
        Fx.Drive(Sub() items(0).PerformClick())
        Assert.Equal("ZendeNix", Tools.Common.ApplicationConfig.AppSkinName)
        Assert.Equal("ZendeNix", DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName)
        Assert.Equal("ZendeNix", BaseForm.CurrentFrmMain.DefaultLook.LookAndFeel.SkinName)
        Assert.Equal(images, BaseForm.CurrentFrmMain.SkinsImages16.Images.Count)
    End Sub
End Class
