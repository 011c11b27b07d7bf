Imports DevExpress.XtraBars.Ribbon
Imports ZenleTro

''' <summary>
''' The program's own start: ProgramFixture runs OEApplication.Startup with XDG_DATA_HOME in a temp
''' folder, then shows the main form as the application framework does, so that its Load runs.
''' </summary>
<Collection("Program")>
Public Class StartupTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    <Fact>
    Public Sub StartupOpensTheMainWindowWithItsRibbonAndWritesTheSettings()
        Assert.Same(Global.ZenleTro.My.MyProject.Forms.FrmMain, Fx.Main)
        Assert.True(Fx.Main.Visible)
        ' Load titles the window with the name and version.
        Assert.StartsWith("zenleTro 1.21", Fx.Main.Text)
        Assert.Equal({"RPSite", "RPPage", "RPSelection", "RPStyles"}, Fx.Main.Ribbon.Pages.Cast(Of RibbonPage).Select(Function(p) p.Name).ToArray())
        Assert.True(Fx.Main.RPSite.Visible)
        Dim settings As String = Path.Combine(Fx.Temp, "data", "zenleTro", "1-21-0")
        Assert.True(Directory.Exists(settings))
        Assert.True(File.Exists(Path.Combine(settings, "Config", "Config.cfg")))
    End Sub

End Class
