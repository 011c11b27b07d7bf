Imports System.Net
Imports System.Net.Http
Imports System.Net.Sockets
Imports TorlaVio

Public Class WebServTests

    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    Private Shared Function MakeSite() As String
        Dim root As String = Path.Combine(Path.GetTempPath(), "torlavio-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(root, "css"))
        File.WriteAllText(Path.Combine(root, "index.htm"), "<html><body>Hello</body></html>")
        File.WriteAllText(Path.Combine(root, "css", "site.css"), "body{color:red}")
        Return root
    End Function

    <Fact>
    Public Sub ServesTheRootFilesAnd404AndStopAllStops()
        Dim root As String = MakeSite()
        Dim temp As String = Path.Combine(root, "tmp")
        Directory.CreateDirectory(temp)
        File.WriteAllText(Path.Combine(temp, "link.htm"), "link")
        ServerConfig.Port = FreePort()
        ServerConfig.RootDir = root
        ServerConfig.TempDir = temp
        Dim server As New WebServ()
        server.Start()
        Try
            Using client As New HttpClient()
                Dim page As HttpResponseMessage = client.GetAsync(ServerConfig.URL & "/index.htm").Result
                Assert.Equal(HttpStatusCode.OK, page.StatusCode)
                Assert.Equal("text/html", page.Content.Headers.ContentType.MediaType)
                Assert.Equal(File.ReadAllBytes(Path.Combine(root, "index.htm")), page.Content.ReadAsByteArrayAsync().Result)

                Dim css As HttpResponseMessage = client.GetAsync(ServerConfig.URL & "/css/site.css").Result
                Assert.Equal("text/css", css.Content.Headers.ContentType.MediaType)
                Assert.Equal("link", client.GetStringAsync(ServerConfig.URL & "/link.htm").Result)
                Assert.Equal(HttpStatusCode.NotFound, client.GetAsync(ServerConfig.URL & "/missing.htm").Result.StatusCode)
            End Using
            server.StopAll()
            Using client As New HttpClient()
                Assert.ThrowsAny(Of Exception)(Function() client.GetAsync(ServerConfig.URL & "/index.htm").Result)
            End Using
        Finally
            server.StopAll()
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub TheTrayWindowShowsPathPortAndUrl()
        ServerConfig.RootDir = "/srv/site"
        ServerConfig.Port = 8091
        Using frm As New FrmMain()
            frm.UpdateInfo()
            Assert.Equal("/srv/site", frm.TextEditPath.Text)
            Assert.Equal("8091", frm.TextEditPort.Text)
            Assert.Equal("http://localhost:8091", frm.LabelUrl.Text)
            Assert.Equal("torlaVio", frm.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheProgramServesTheRootDirGivenOnItsCommandLine()
        Dim root As String = MakeSite()
        Dim port As Integer = FreePort()
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "torlaVio.exe")
        Dim p As Process = Process.Start(New ProcessStartInfo("mono", $"""{exe}"" -RootDir=""{root}"" -Port={port} -Culture=en") With {.UseShellExecute = False})
        Try
            Using client As New HttpClient()
                Dim body As String = Nothing
                For i As Integer = 1 To 150
                    Try
                        body = client.GetStringAsync($"http://localhost:{port}/index.htm").Result
                        Exit For
                    Catch ex As AggregateException
                        Threading.Thread.Sleep(200)
                    End Try
                Next
                Assert.Equal("<html><body>Hello</body></html>", body)
            End Using
        Finally
            If Not p.HasExited Then p.Kill()
            Directory.Delete(root, True)
        End Try
    End Sub

End Class
