''' <summary>
''' The small sites the tests read, each analysed once as zenleTro has it analysed when it opens
''' the project. In Site, "index" meets the analyser's rules and "broken" breaks some; Site has no
''' website address, SiteWithUrl has one.
''' </summary>
Public Class SiteFixture

    Friend ReadOnly Site As TestSite
    Friend ReadOnly SiteWithUrl As TestSite

    Private Const Description As String = "Fresh bread baked every morning in our village bakery: crusty loaves, soft rolls and sweet buns, made with organic flour and natural sourdough."

    Public Sub New()
        Dim png As Byte()
        Using bmp As New System.Drawing.Bitmap(2, 2), ms As New MemoryStream()
            bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
            png = ms.ToArray()
        End Using
        Site = New TestSite(New Dictionary(Of String, String) From {
            {"index", "<html><head><title>Fresh bread from the village bakery</title>" &
                      "<meta name=""description"" content=""" & Description & """>" &
                      "<meta name=""keywords"" content=""bread, bakery"">" &
                      "<script src=""js/jquery.js""></script></head>" &
                      "<body><h1>Bread of the bakery</h1><p>Our bakery bakes fresh bread every morning. Each loaf of bread is shaped by hand.</p>" &
                      "<img src=""images/loaf.png"" alt=""A loaf of bread""><a href=""broken.htm"">Our breads</a></body></html>"},
            {"broken", "<html><head><script src=""js/jquery.js""></script><script src=""js/jquery.min.js""></script></head>" &
                       "<body><p>Welcome</p><img src=""images/missing.png""><a href=""index.htm"">Home</a></body></html>"}},
            New Dictionary(Of String, Byte()) From {{"images/loaf.png", png},
                                                    {"js/jquery.js", Text.Encoding.ASCII.GetBytes("var a=1;")},
                                                    {"js/jquery.min.js", Text.Encoding.ASCII.GetBytes("var b=2;")}})
        Site.Open()
        SiteWithUrl = New TestSite(New Dictionary(Of String, String) From {{"index", "<html><head><title>Home</title></head><body><p>Home</p></body></html>"}},
                                   Nothing, "http://localhost/")
        SiteWithUrl.Open()
    End Sub

End Class
