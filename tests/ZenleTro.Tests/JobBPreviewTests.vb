Imports ZenleTro
Imports ZenleTro.Forms.RibbonCore.App

''' <summary>
''' J1 preview through the local web server: PMNavigator.OpenPrevisu writes the page, starts
''' torlaVio.exe on the port it picks and opens the browser on the page's address.
''' </summary>
<Collection("Program")>
Public Class JobBPreviewTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    <Fact>
    Public Sub PreviewServesThePageFromThePortThePreviewPicked()
        Dim root As String = JobBSite.Open(Fx)
        JobBSite.NewPage(Fx, "index")
        ' The browser chosen in the preview menu: here a program that only takes the address.
        Dim browser As New PMNavigator.Navigator("Test browser", "/bin/true", Nothing)
        Fx.Drive(Sub() PMNavigator.OpenPrevisu(browser))
        Dim port As Integer = Tools.Common.WebServerPort.Value
        Try
            Using client As New Net.WebClient()
                Dim page As String = client.DownloadString($"http://localhost:{port}/index.htm")
                Assert.Equal(File.ReadAllText(Path.Combine(root, "index.htm")), page)
            End Using
        Finally
            ' The program closes the server at exit through a window message (user32, not here):
            ' the server started for this project is ended by its process id.
            ProgramFixture.EndProcesses("torlaVio.exe", root)
        End Try
    End Sub
End Class
