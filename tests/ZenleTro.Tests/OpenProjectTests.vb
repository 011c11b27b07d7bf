Imports ZenleTro

''' <summary>B2: open an existing project (what the open dialog and a .ope on the command line call).</summary>
<Collection("Program")>
Public Class OpenProjectTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    <Fact>
    Public Sub OpenLoadsTheCreatedProject()
        Dim opened As Boolean = Fx.OpenProject()
        Assert.True(opened, String.Join(vbLf, Fx.Messages))
        Assert.Equal("Site1", Tools.Common.GlobalConfiguration.SiteName)
        Assert.Equal(Path.Combine(Fx.Project(), "Site1.ope"), Tools.Common.GlobalConfiguration.LocalSystemConfigPath.Replace("\", "/"))
    End Sub
End Class
