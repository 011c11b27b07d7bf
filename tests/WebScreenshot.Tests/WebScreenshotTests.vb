Public Class WebScreenshotTests

    <Fact>
    Public Sub WrongArgumentCountWritesNothingAndKeepsThePage()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "webshot-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim page As String = Path.Combine(dir, "page.html")
        Dim jpg As String = Path.Combine(dir, "page.jpg")
        Const html As String = "<html><body><iframe src=""a.html""></iframe></body></html>"
        File.WriteAllText(page, html)
        Try
            Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WebScreenshot.exe")
            Dim p As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ """ & page & """ """ & jpg & """") With {.UseShellExecute = False})
            Assert.True(p.WaitForExit(60000))
            Assert.Equal(0, p.ExitCode)
            Assert.Empty(Directory.GetFiles(dir, "*.jpg*"))
            Assert.Equal(html, File.ReadAllText(page))
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub

End Class
