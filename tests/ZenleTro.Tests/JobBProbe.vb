Imports ZenleTro

<Collection("Program")>
Public Class JobBProbe
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub
    <Fact>
    Public Sub Probe()
        Dim root As String = Path.Combine(Fx.Temp, "sitesB")
        Directory.CreateDirectory(root)
        Dim en As New WebSite.Config.Language("English", "en", "en", Nothing, Nothing, True, True)
        Dim ok As Boolean
        Fx.Drive(Sub() ok = WebSite.WebSite.Create(root, "SiteB", en, New List(Of WebSite.Config.Language), Nothing))
        Console.WriteLine("CREATE " & ok & String.Join(vbLf, Fx.Messages))
        For Each f In Directory.GetFileSystemEntries(root, "*", SearchOption.AllDirectories)
            Console.WriteLine(f)
        Next
        Assert.True(ok)
    End Sub
End Class
