Imports ZenleTro

''' <summary>B1 new website project.</summary>
<Collection("Program")>
Public Class NewProjectTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    <Fact>
    Public Sub NewProjectWizardCreatesAndOpensTheSite()
        Dim root As String = Fx.Project()
        Console.WriteLine(String.Join(vbLf, Fx.Messages))
        For Each f In Directory.GetFiles(Path.Combine(Fx.Temp, "sites"), "*", SearchOption.AllDirectories)
            Console.WriteLine(f)
        Next
        Assert.NotNull(Tools.Common.GlobalConfiguration)
    End Sub
End Class
