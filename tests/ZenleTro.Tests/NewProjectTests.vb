Imports ZenleTro

''' <summary>B1: Site > New runs the new-project wizard (solo work, the bundled default model).</summary>
<Collection("Program")>
Public Class NewProjectTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    <Fact>
    Public Sub NewProjectWizardWritesTheSiteFromTheDefaultModel()
        Dim root As String = Fx.Project()
        Assert.True(File.Exists(Path.Combine(root, "Site1.ope")), String.Join(vbLf, Fx.Messages))
        For Each cfg In {"SiteConfig.cfg", "User.cfg", "Lock.cfg", "Garbage.cfg", Path.Combine("GL", "Results.update")}
            Assert.True(File.Exists(Path.Combine(root, "Common", cfg)), cfg)
        Next
        ' The wizard's one visible work type, "Solo work", left as it is: a solo project, made without the team question.
        Assert.DoesNotContain(Fx.Messages, Function(m) m.Contains("team project"))
        Assert.True(Fx.OpenProject(), String.Join(vbLf, Fx.Messages))
        Assert.Equal(WebSite.Config.WorkType.SoloWork, Tools.Common.GlobalConfiguration.WorkType)
    End Sub
End Class
